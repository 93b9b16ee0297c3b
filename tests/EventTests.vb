Imports NET.MegaGrid

''' <summary>The main window's grid events, driven as a user drives the grid.</summary>
Public Class EventTests
    ''' <summary>
    ''' Member looks the name up first as a property and then as a field, public or not, so the
    ''' designer's private text box is reached by its field name.
    ''' </summary>
    Private Shared Function EventText(form As Form) As String
        Return Member(Of TextBox)(form, "txtEventInfo").Text
    End Function

    <Fact>
    Public Sub SelectedCellIsReportedAndListedByItsColumn()
        Using form = OpenMain()
            ' Single fails the test unless sections are off and the grid holds exactly one
            ' sub-grid view.
            Dim v = Views(Member(Of GridControl)(form, "MegaGrid")).Single()
            ' ClickCell sends the button messages to the view's own WndProc at the cell's centre,
            ' so the grid raises its select event as it does for a real click.
            ClickCell(v, 2, ColumnOf(v, "City"))
            Assert.Equal("Select cell at row 2 -  column 3", EventText(form))
            ' The button shows a modal message box, and MessageOf's timer closes it and returns
            ' its text, so PerformClick does not block the test.
            Assert.Equal("Row 2 - Column 3" & vbCrLf, MessageOf(Sub() Member(Of Button)(form, "btnGetSelCells").PerformClick()))
        End Using
    End Sub

    <Fact>
    Public Sub CheckedRowsAreReportedAndListed()
        Using form = OpenMain()
            ' Both toggles are set before the views are read, because sections change how many
            ' sub-grid views the grid holds.
            Member(Of CheckBox)(form, "chkShowCheckBox").Checked = True
            Member(Of CheckBox)(form, "chkAllowSections").Checked = True
            ' Views lists the sections top to bottom, so index 1 is the second section, whose rows
            ' are Oslo and Helsinki.
            Dim europe = Views(Member(Of GridControl)(form, "MegaGrid"))(1)
            Dim getChecked = Sub() Member(Of Button)(form, "btnGetCheckedRows").PerformClick()
            ' Column 0 holds the row's check box, and a click on it toggles the check for row 1 of
            ' section 1.
            ClickCell(europe, 1, 0)
            Assert.Equal("Row is checked at section 1 -  row 1.", EventText(form))
            Assert.Equal("Section 1 - Row 1" & vbCrLf, MessageOf(getChecked))
            ' A second click on the same cell clears the check, and the checked list then comes
            ' back as "No Data".
            ClickCell(europe, 1, 0)
            Assert.Equal("Row is unchecked at section 1 -  row 1.", EventText(form))
            Assert.Equal("No Data", MessageOf(getChecked))
            ' Row -1 is the header, so this click checks every row of the section, and both rows 0
            ' and 1 are listed.
            ClickCell(europe, -1, 0)
            Assert.Equal("All rows are checked.", EventText(form))
            Assert.Equal("Section 1 - Row 0" & vbCrLf & "Section 1 - Row 1" & vbCrLf, MessageOf(getChecked))
        End Using
    End Sub

    <Fact>
    Public Sub HeaderClicksSortTheRowsOneWayThenTheOther()
        Using form = OpenMain()
            Dim v = Views(Member(Of GridControl)(form, "MegaGrid")).Single()
            ' The first header click sorts ascending, which puts the row with an empty City first,
            ' and the second click reverses it.
            ClickCell(v, -1, ColumnOf(v, "City"))
            Assert.Equal({"", "Anchorage", "Helsinki", "Iqaluit", "Oslo"}, Texts(v, "City"))
            ClickCell(v, -1, ColumnOf(v, "City"))
            Assert.Equal({"Oslo", "Iqaluit", "Helsinki", "Anchorage", ""}, Texts(v, "City"))
        End Using
    End Sub

    <Fact>
    Public Sub SectionNodesCollapseAndExpandTheirSection()
        Using form = OpenMain()
            Member(Of CheckBox)(form, "chkAllowSections").Checked = True
            Dim grid = Member(Of GridControl)(form, "MegaGrid")
            ' The first button found two control levels below the grid's children is section 0's
            ' node.
            Dim node = grid.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.Cast(Of Control)()).SelectMany(Function(c) c.Controls.Cast(Of Control)()).OfType(Of Button)().First()
            node.PerformClick()
            Assert.Equal("Section 0 is collapsed.", EventText(form))
            Assert.False(Views(grid)(0).Visible)
            node.PerformClick()
            Assert.Equal("Section 0 is expanded.", EventText(form))
        End Using
    End Sub

    <Fact>
    Public Sub ChangeGridTitlesRenamesTheSubGrid()
        Using form = OpenMain()
            Member(Of Button)(form, "btnChangeGridTitles").PerformClick()
            Assert.Contains("Grid New Title 1", Labels(Member(Of GridControl)(form, "MegaGrid")))
        End Using
    End Sub

    <Fact>
    Public Sub PopupMenuInsertsUpdatesAndDeletesRows()
        Using form = OpenMain()
            Dim v = Views(Member(Of GridControl)(form, "MegaGrid")).Single()
            Dim menu = Member(Of ContextMenuStrip)(form, "cmsPopup")
            ' A right click on row 1 picks the row that the menu's items act on, and the new row
            ' lands just below it.
            ClickCell(v, 1, ColumnOf(v, "City"), MouseButtons.Right)
            ' ChooseItem raises the menu's item-clicked handler directly, so the menu never has to
            ' be shown.
            ChooseItem(menu, "Insert Row")
            ' Four rows were configured, tags 2000 to 2003; the new row takes 2004 and shows 2005.
            Assert.Equal({"1", "2", "2005", "3", "", "5"}, Texts(v, "ID"))
            ClickCell(v, 0, ColumnOf(v, "City"), MouseButtons.Right)
            ChooseItem(menu, "Update Row")
            Assert.Equal("New City", Texts(v, "City")(0))
            ClickCell(v, 0, ColumnOf(v, "City"), MouseButtons.Right)
            ' Deleting row 0 takes out the row with ID 1 and leaves every other row in place.
            ChooseItem(menu, "Delete Row")
            Assert.Equal({"2", "2005", "3", "", "5"}, Texts(v, "ID"))
        End Using
    End Sub
End Class
