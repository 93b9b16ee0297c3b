Imports NET.MegaGrid

Public Class MainWindowTests
    <Fact>
    Public Sub StartShowsTheCitiesOfTheDataFile()
        Using form = OpenMain()
            Dim grid = Member(Of GridControl)(form, "MegaGrid")
            ' With sections off by default, the grid shows one view in the file's order.
            Dim v = Views(grid).Single()
            ' The short line keeps its row, with no cells.
            Assert.Equal({"Anchorage", "Oslo", "Iqaluit", "", "Helsinki"}, Texts(v, "City"))
            ' The Country column lines up row by row, and the short line's row is blank here too.
            Assert.Equal({"USA", "Norway", "Canada", "", "Finland"}, Texts(v, "Country"))
        End Using
    End Sub

    <Fact>
    Public Sub AllowSectionsPutsEachCityUnderItsContinent()
        Using form = OpenMain()
            Member(Of CheckBox)(form, "chkAllowSections").Checked = True
            Dim grid = Member(Of GridControl)(form, "MegaGrid")
            Dim sections = Views(grid)
            ' Sections split the rows into two views, with North America first, and each keeps the
            ' file's order.
            Assert.Equal(2, sections.Count)
            Assert.Equal({"Anchorage", "Iqaluit"}, Texts(sections(0), "City"))
            Assert.Equal({"Oslo", "Helsinki"}, Texts(sections(1), "City"))
            ' Section titles are shown as labels inside the grid.
            Assert.Contains("North America", Labels(grid))
            Assert.Contains("Europe", Labels(grid))
        End Using
    End Sub
End Class
