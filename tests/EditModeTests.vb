Imports NET.MegaGrid

''' <summary>The Edit Mode window: changes made in the grid, checked by EditModeForm and written to its file.</summary>
Public Class EditModeTests
    Implements IDisposable

    ''' <summary>
    ''' Each row is pipe-separated, with the ID first, then latitude, longitude, city, province or
    ''' state, country, an empty field, YES or NO for the North America flag, and the last updated
    ''' date.
    ''' </summary>
    Private Const Anchorage = "1|61°13'N|149°54'W|Anchorage|Alaska|USA||YES|2019-03-02"
    Private Const Copenhagen = "2|55°40'N|12°34'E|Copenhagen|Capital Region|Denmark||NO|2017-09-08"
    Private Const Iqaluit = "3|63°45'N|68°31'W|Iqaluit|Nunavut|Canada||YES|2018-07-21"
    ''' <summary>
    ''' xUnit creates a new instance for each Fact, so every test opens fresh forms on these three
    ''' rows, and Dispose closes them afterwards.
    ''' </summary>
    Private ReadOnly main As Demo.MainForm = OpenMain()
    Private ReadOnly edit As Demo.EditModeForm = OpenEditMode(main, Anchorage, Copenhagen, Iqaluit)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The edit form is closed before the main form it was opened from.
        edit.Dispose()
        main.Dispose()
    End Sub

    ''' <summary>
    ''' Index 0 is the only grid without sections; with sections on, 0 holds North America and 1
    ''' holds Europe.
    ''' </summary>
    Private Function Grid(Optional index As Integer = 0) As DataGridView
        Return Views(Member(Of GridControl)(edit, "MegaGridEdit"))(index)
    End Function

    ''' <summary>Fills the blank line that ends a sub-grid.</summary>
    Private Sub FillNewRow(v As DataGridView, city As String, country As String, northAmerica As Boolean, updated As String)
        ' The last row is the blank new row, so its index equals the number of data rows, for
        ' example 3 here.
        Dim row = v.Rows.Count - 1
        TypeInto(v, row, "Latitude", "45°30'N")
        TypeInto(v, row, "Longitude", "73°35'W")
        TypeInto(v, row, "City", city)
        TypeInto(v, row, "Province/State", "Quebec")
        TypeInto(v, row, "Country", country)
        ' The North America cell is only clicked when wanted; a new row left unclicked is written
        ' as NO.
        If northAmerica Then ClickCell(v, row, ColumnOf(v, "In North America?"))
        TypeInto(v, row, "Last Updated Date", updated)
    End Sub

    <Fact>
    Public Sub ChangedRowIsWrittenWhenLeft()
        Dim v = Grid()
        TypeInto(v, 1, "City", "Kobenhavn")
        TypeInto(v, 1, "Country", "Finland")
        ' Typing alone writes nothing while the row is still being edited.
        Assert.Equal({Anchorage, Copenhagen, Iqaluit}, EditLines())
        ClickCell(v, 0, ColumnOf(v, "City"))
        ' Moving to row 0 commits row 1, and only the city and country fields change.
        Assert.Equal({Anchorage, "2|55°40'N|12°34'E|Kobenhavn|Capital Region|Finland||NO|2017-09-08", Iqaluit}, EditLines())
    End Sub

    <Fact>
    Public Sub AddedRowIsWrittenWithTheNextId()
        Dim v = Grid()
        FillNewRow(v, "Montreal", "Canada", True, "2020-01-01")
        ClickCell(v, 0, ColumnOf(v, "City"))
        ' The new row gets ID 4, one past the highest ID, 3.
        Assert.Equal({Anchorage, Copenhagen, Iqaluit, "4|45°30'N|73°35'W|Montreal|Quebec|Canada||YES|2020-01-01"}, EditLines())
        Assert.Equal("4", Texts(v, "ID")(3))
    End Sub

    <Fact>
    Public Sub DeletedRowLeavesTheFile()
        Dim v = Grid()
        ' x = 5 at row 1's height lands on the row's left edge, so the whole row is selected for
        ' Delete.
        ClickAt(v, New Drawing.Point(5, v.GetCellDisplayRectangle(1, 1, False).Y + 5))
        PressKey(v, Keys.Delete)
        Assert.Equal({Anchorage, Iqaluit}, EditLines())
        ' The IDs are not renumbered: 1 and 3 stay, and the blank new row shows an empty ID.
        Assert.Equal({"1", "3", ""}, Texts(v, "ID"))
    End Sub

    <Fact>
    Public Sub RefusedAddShowsItsMessageAndWritesNothing()
        Dim v = Grid()
        FillNewRow(v, "", "Canada", True, "2020-01-01")
        Dim message = MessageOf(Sub() ClickCell(v, 0, ColumnOf(v, "City")))
        ' LF becomes CRLF, then the CR CR LF left from an original CRLF collapses back, so either
        ' line ending compares equal. Index 3 is the new row's zero-based index.
        Assert.Equal("Row with index 3 - City is empty." & vbCrLf, message.Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        Assert.Equal({Anchorage, Copenhagen, Iqaluit}, EditLines())
        ' The refused row keeps its empty ID.
        Assert.Equal({"1", "2", "3", ""}, Texts(v, "ID"))
    End Sub

    <Fact>
    Public Sub CheckErrorRefusesEmptyAndMalformedFieldsAndLaterDates()
        Dim v = Grid()
        TypeInto(v, 1, "Latitude", "5°40'N")
        TypeInto(v, 1, "Longitude", "12°34'X")
        TypeInto(v, 1, "Province/State", " ")
        ' Two days ahead stays later than today whatever the time of day.
        TypeInto(v, 1, "Last Updated Date", DateTime.Now.AddDays(2).ToString("yyyy-MM-dd"))
        Dim message = MessageOf(Sub() ClickCell(v, 0, ColumnOf(v, "City")))
        Assert.Contains("5°40'N is not a valid latitude value.", message)
        Assert.Contains("12°34'X is not a valid longitude value.", message)
        Assert.Contains("Province/State is empty.", message)
        Assert.Contains("Last Updated Date can not be greater than today.", message)
        ' The refused row takes back its values.
        Assert.Equal("55°40'N", Texts(v, "Latitude")(1))
        ' Month 13 fails the date parse rather than the later-than-today check.
        TypeInto(v, 1, "Last Updated Date", "2020-13-01")
        Assert.Contains("Last Updated Date is invalid.", MessageOf(Sub() ClickCell(v, 0, ColumnOf(v, "City"))))
        Assert.Equal({Anchorage, Copenhagen, Iqaluit}, EditLines())
    End Sub

    <Fact>
    Public Sub WithSectionsARowMustMatchItsContinentAndLandsInItsPart()
        Member(Of CheckBox)(edit, "chkAllowSections").Checked = True
        Dim northAmerica = Grid(0)
        Dim europe = Grid(1)
        ' Copenhagen, marked NO, is absent from the North America grid.
        Assert.Equal({"Anchorage", "Iqaluit", ""}, Texts(northAmerica, "City"))
        ' Unchecking Anchorage's flag puts it at odds with its section, so leaving the row is
        ' refused.
        ClickCell(northAmerica, 0, ColumnOf(northAmerica, "In North America?"))
        Assert.Contains("Invalid value for [In North America?]", MessageOf(Sub() ClickCell(northAmerica, 1, ColumnOf(northAmerica, "City"))))
        ' Oslo reuses the fixed coordinates and province, and still takes the next ID, 4.
        FillNewRow(europe, "Oslo", "Norway", False, "2016-06-03")
        ClickCell(europe, 0, ColumnOf(europe, "City"))
        ' North America first, then Europe, each in its grid's order.
        Assert.Equal({Anchorage, Iqaluit, Copenhagen, "4|45°30'N|73°35'W|Oslo|Quebec|Norway||NO|2016-06-03"}, EditLines())
    End Sub

    <Fact>
    Public Sub BatchModeSavesTheChangedRowsTogetherOnUpdateAndTakesThemBackOnCancel()
        ' The fifth choice is the batch mode this test relies on.
        Member(Of ComboBox)(edit, "cbxEditModes").SelectedIndex = 4
        Dim v = Grid()
        Dim megaGridEdit = Member(Of GridControl)(edit, "MegaGridEdit")
        TypeInto(v, 0, "City", "Anchorage Bowl")
        TypeInto(v, 2, "City", "Frobisher Bay")
        ' Leaving the edited rows writes nothing in this mode.
        ClickCell(v, 1, ColumnOf(v, "City"))
        Assert.Equal({Anchorage, Copenhagen, Iqaluit}, EditLines())
        ToolbarItem(megaGridEdit, "Update").PerformClick()
        ' The trailing pipe keeps the replacement to the city field.
        Dim updated = {Anchorage.Replace("Anchorage|", "Anchorage Bowl|"), Copenhagen, Iqaluit.Replace("Iqaluit", "Frobisher Bay")}
        Assert.Equal(updated, EditLines())
        TypeInto(v, 0, "Province/State", "Alaska Region")
        TypeInto(v, 1, "City", "Kobenhavn")
        ClickCell(v, 2, ColumnOf(v, "City"))
        ' Cancel drops the edits made since the last Update, not the already saved ones.
        ToolbarItem(megaGridEdit, "Cancel").PerformClick()
        Assert.Equal({"Anchorage Bowl", "Copenhagen", "Frobisher Bay", ""}, Texts(v, "City"))
        Assert.Equal("Alaska", Texts(v, "Province/State")(0))
        Assert.Equal(updated, EditLines())
        ' No cell keeps a changed-row back color after Cancel.
        Assert.All(v.Rows.Cast(Of DataGridViewRow)().SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)()), Sub(c) Assert.Equal(Drawing.Color.Empty, c.Style.BackColor))
    End Sub

    <Fact>
    Public Sub ChoicesReloadTheFile()
        ' The file is replaced with a single row so that a reload can be seen.
        IO.File.WriteAllLines(EditFile, {EditHeader, Iqaluit})
        Member(Of ComboBox)(edit, "cbxLangs").SelectedIndex = 3
        ' The blank new row is filtered out before comparing.
        Assert.Equal({"Iqaluit"}, Texts(Grid(), "City").Where(Function(c) c <> "").ToArray())
    End Sub
End Class
