Imports NET.MegaGrid

''' <summary>The grid's top toolbar: search, icons, and the main window's two toggles.</summary>
Public Class ToolbarTests
    <Fact>
    Public Sub SearchReportsItsTotalAndMovesBetweenMatches()
        Using form = OpenMain()
            Dim grid = Member(Of GridControl)(form, "MegaGrid")
            Dim events = Member(Of TextBox)(form, "txtEventInfo")
            ' The grid's only text box is its toolbar search box.
            Dim box = Descendants(grid).OfType(Of TextBox)().Single()
            box.Text = "oslo"
            ' PressKey sends key down and key up through the box's WndProc, and Enter runs the
            ' search and reports the match count.
            PressKey(box, Keys.Enter)
            ' The city and its province.
            Assert.Equal("Total Matches: 2", events.Text)
            ' The first ">" click goes to match 0, the next to match 1, and a third wraps back to
            ' 0 because there are two matches.
            ToolbarItem(grid, ">").PerformClick()
            Assert.Equal("Switch to search match with index 0", events.Text)
            ToolbarItem(grid, ">").PerformClick()
            Assert.Equal("Switch to search match with index 1", events.Text)
            ToolbarItem(grid, ">").PerformClick()
            Assert.Equal("Switch to search match with index 0", events.Text)
            ' "<" from match 0 wraps back to the last match, index 1.
            ToolbarItem(grid, "<").PerformClick()
            Assert.Equal("Switch to search match with index 1", events.Text)
        End Using
    End Sub

    <Fact>
    Public Sub IconsReportTheirIndex()
        Using form = OpenMain()
            ' ToolbarItem finds the icon by its text, so "Annotation" must match the item's Text
            ' exactly.
            ToolbarItem(Member(Of GridControl)(form, "MegaGrid"), "Annotation").PerformClick()
            Assert.Equal("Icon with index 2 was clicked.", Member(Of TextBox)(form, "txtEventInfo").Text)
        End Using
    End Sub

    <Fact>
    Public Sub TogglesHideAndShowTheToolbarAndItsAnnotationIcon()
        Using form = OpenMain()
            Dim grid = Member(Of GridControl)(form, "MegaGrid")
            Dim toolbar = Descendants(grid).OfType(Of ToolStrip)().Single()
            Dim topBar = Member(Of CheckBox)(form, "chkToggleTopBar")
            Dim annotation = Member(Of CheckBox)(form, "chkToggleAnnot")
            annotation.Checked = True
            ' Available is checked rather than Visible because it reflects the item's own setting,
            ' whether or not the strip is shown.
            Assert.False(ToolbarItem(grid, "Annotation").Available)
            topBar.Checked = True
            Assert.False(toolbar.Visible)
            ' While the top bar is hidden, the annotation toggle is disabled, and showing the bar
            ' enables it again.
            Assert.False(annotation.Enabled)
            topBar.Checked = False
            Assert.True(toolbar.Visible)
            Assert.True(annotation.Enabled)
            annotation.Checked = False
            Assert.True(ToolbarItem(grid, "Annotation").Available)
        End Using
    End Sub
End Class
