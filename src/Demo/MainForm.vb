' Fills a grid control with city rows read from a pipe-separated text file and reports the grid's
' events as text in a status box. PopulateData rebuilds the grid and is reached from the layout
' combo box and from every option check box. It reads each box's state to set grid options before
' loading rows, either into two continent sections or into one flat list. MaxTag is shared between
' PopulateData and the popup-menu handler, which uses it to tag inserted rows. The other handlers
' turn event arguments into text or message boxes, and the two toolbar toggles keep their own
' Boolean state next to their check boxes.
Imports System.IO
Imports NET.MegaGrid
Imports NET.MegaGrid.EArgs
Imports System.Text

Namespace Demo
Partial Public Class MainForm
	Inherits Form
	Public Sub New()
		InitializeComponent()
	End Sub
	''' <summary>
	''' Setting index 0 raises SelectedIndexChanged only when the index actually changes, and that
	''' starts the first PopulateData call; if the combo box is already at 0, no rebuild starts from
	''' here.
	''' </summary>
	Private Sub MegaGrid_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MegaGrid.Load
        cbxGridLayout.SelectedIndex = 0
	End Sub
    ''' <summary>
    ''' Any layout choice triggers a full rebuild, because SetLayout is only called inside
    ''' PopulateData.
    ''' </summary>
    Private Sub cbxGridLayout_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxGridLayout.SelectedIndexChanged
		PopulateData()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
		Close()
	End Sub
    ''' <summary>
    ''' Rebuilds the whole grid from Cities.txt on every call: it reads the file, applies each
    ''' option from the check boxes, then fills either two continent sections or one flat list. It
    ''' rereads the file and resets MaxTag to 2000, so rows added or changed through the popup menu
    ''' do not survive the next rebuild.
    ''' </summary>
    Private Sub PopulateData()
        Dim nRowIndex As Integer
        Dim nNACount As Integer
        Dim nEURCount As Integer
        Dim nSectionIndex As Integer
        Dim path = System.AppDomain.CurrentDomain.BaseDirectory
        ' Goes two folders up from the base directory, so C:\demo\bin\Debug\ gives C:\demo\misc\;
        ' the trailing separator is kept, which lets the file names below be joined by plain
        ' string concatenation.
        path = System.IO.Path.GetFullPath(System.IO.Path.Combine(path, "..\..\misc\"))
        Dim allLines As String() = File.ReadAllLines(path + "Cities.txt", Encoding.Default)
        Dim index As Integer = 0
        Dim rowsArr As New ArrayList()
        ' The first line is skipped as a header; each later line becomes a Row whose cells are its
        ' '|'-separated fields, not yet trimmed.
        For Each line As String In allLines
            If index > 0 Then
                Dim arrCells As String() = line.Split("|"c)
                Dim r As New Row
                r.CellsArr = arrCells
                rowsArr.Add(r)
            End If
            index += 1
        Next
        ' Tags start at 2000 on every rebuild and go up by one for each configured row, so the
        ' first data row gets 2000 and the second 2001; the popup handler continues from wherever
        ' this leaves off.
        MaxTag = 2000
        MegaGrid.PopupMenu = cmsPopup
        ' The layout for the chosen combo index is applied first; the settings below then change
        ' Columns(3) and Columns(4) of that layout.
        ConfigureGridLayout.SetLayout(Me.MegaGrid, cbxGridLayout.SelectedIndex)
        MegaGrid.AllowCheckBox = chkShowCheckBox.Checked
        MegaGrid.AllowSections = chkAllowSections.Checked
        MegaGrid.MoveColumns = chkMoveColumns.Checked
        MegaGrid.ResizeColumns = chkResizeColumns.Checked
        MegaGrid.SelectMultiCells = chkMutSel.Checked
        MegaGrid.SelectRow = chkSelectRow.Checked
        MegaGrid.AllowHeaderGrouping = chkGroupColumns.Checked
        MegaGrid.AllowZebras = chkShadeRows.Checked
        btnGetCheckedRows.Enabled = chkShowCheckBox.Checked
        If chkFixedCol.Checked Then
            MegaGrid.FixedColumns = 1
        Else
            MegaGrid.FixedColumns = 0
        End If
        ' Sections and a fixed row are kept apart: with sections on, the fixed-row box is cleared
        ' and disabled. Clearing a checked box raises CheckedChanged, which HandleCheckBox sends
        ' back into PopulateData, so this call can start a nested rebuild.
        If chkAllowSections.Checked Then
            chkFixedRow.Checked = False
            chkFixedRow.Enabled = False
        Else
            chkFixedRow.Enabled = True

        End If
        If chkFixedRow.Checked Then
            MegaGrid.FixedRows = 1
        Else
            MegaGrid.FixedRows = 0
        End If
        If chkGroupColumns.Checked Then
            MegaGrid.HeaderHeight = 36
        Else
            MegaGrid.HeaderHeight = 22
        End If
        ' Header height depends on two boxes. Grouping alone gives a 36 header. Multi-line alone
        ' gives a 36 header and 36 rows. Neither gives 22 and 22. In the multi-line-off branch the
        ' header drops to 22 only when grouping is also off, so grouping's 36 is kept.
        If chkMutLines.Checked Then
            MegaGrid.Columns(4).ColumnTitle_2 = "Nickname"
            MegaGrid.HeaderHeight = 36
            MegaGrid.RowHeight = 36
        Else
            MegaGrid.Columns(4).ColumnTitle_2 = ""
            If chkGroupColumns.Checked = False Then
                MegaGrid.HeaderHeight = 22
            End If
            MegaGrid.RowHeight = 22
        End If
        ' Thick check lines are enabled only while check boxes are shown, and are cleared
        ' otherwise; as with the fixed-row box, clearing it can re-enter PopulateData.
        If chkShowCheckBox.Checked Then
            chkThickCheckLine.Enabled = True
        Else
            chkThickCheckLine.Enabled = False
            chkThickCheckLine.Checked = False
        End If
        If chkThickCheckLine.Checked Then
            MegaGrid.CheckLineWidth = 2
        Else
            MegaGrid.CheckLineWidth = 1
        End If
        If chkThickElasticCord.Checked Then
            MegaGrid.ElasticCordWidth = 2
        Else
            MegaGrid.ElasticCordWidth = 1
        End If

        Dim nBackColor As Integer
        Dim nForeColor As Integer

        nBackColor = 0
        nForeColor = 0
        ' Column 3 gets its own coral and white colours only when the special-colours box is on;
        ' the cell loops below read these column colours back as ARGB values for column 3 cells.
        If chkSpecialColors.Checked Then
            MegaGrid.Columns(3).UseDefaultBackColor = False
            MegaGrid.Columns(3).UseDefaultForeColor = False
            MegaGrid.Columns(3).BackColor = Color.Coral
            MegaGrid.Columns(3).ForeColor = Color.White

        Else
            MegaGrid.Columns(3).UseDefaultBackColor = True
            MegaGrid.Columns(3).UseDefaultForeColor = True
        End If
        Dim sAnnotate As String = ""
        Dim bBoldAnnotate As Boolean = False
        ' Section mode: section 0 takes North American cities and section 1 takes the rest. Each
        ' section's RowsCount is set first, then ConfigureAllGrids runs, and only after that are
        ' rows written by their index inside the section.
        If chkAllowSections.Checked Then
            chkShowSectionIcon.Enabled = True
            MegaGrid.AllowSectionIcon = chkShowSectionIcon.Checked
            If chkShowSectionIcon.Checked Then
                MegaGrid.SectionIconHeight = 16
                MegaGrid.SectionIconWidth = 16
            End If
            ' Counts rows whose trimmed continent cell (index 6) equals "North America"; lines
            ' with fewer than 7 fields are passed over here and in each later pass.
            nNACount = 0
            For i = 0 To rowsArr.Count - 1
                Dim item As Row = CType(rowsArr(i), Row)
                Dim arrCells As String() = item.CellsArr
                If arrCells.Length < 7 Then
                    Continue For
                End If
                Dim sContinentName As String = arrCells(6)
                sContinentName = sContinentName.Trim()
                If sContinentName.CompareTo("North America") = 0 Then
                    nNACount = nNACount + 1
                End If
            Next
            MegaGrid.Sections(0).RowsCount = nNACount
            ' The previous rebuild's icons are released before new ones are read.
            If MegaGrid.Sections(0).SectionImage IsNot Nothing Then MegaGrid.Sections(0).SectionImage.Dispose()
            If MegaGrid.Sections(1).SectionImage IsNot Nothing Then MegaGrid.Sections(1).SectionImage.Dispose()
            If chkShowSectionIcon.Checked Then
                MegaGrid.Sections(0).SectionImage = Image.FromFile(path + "Icon_N.png")
            Else
                MegaGrid.Sections(0).SectionImage = Nothing
            End If

            ' Second counting pass, reusing nNACount as the counter for rows equal to "Europe";
            ' the result becomes section 1's RowsCount.
            nNACount = 0
            For i = 0 To rowsArr.Count - 1
                Dim item As Row = CType(rowsArr(i), Row)
                Dim arrCells As String() = item.CellsArr
                If arrCells.Length < 7 Then
                    Continue For
                End If
                Dim sContinentName As String = arrCells(6)
                sContinentName = sContinentName.Trim()
                If sContinentName.CompareTo("Europe") = 0 Then
                    nNACount = nNACount + 1
                End If
            Next
            MegaGrid.Sections(1).RowsCount = nNACount
            If chkShowSectionIcon.Checked Then
                MegaGrid.Sections(1).SectionImage = Image.FromFile(path + "Icon_E.png")
            Else
                MegaGrid.Sections(1).SectionImage = Nothing
            End If
            MegaGrid.ConfigureAllGrids()
            ' Both counters restart at 0 so that each holds the next free row index in its own
            ' section.
            nNACount = 0
            nEURCount = 0
            nSectionIndex = 0
            ' nRowIndex holds the row's position inside its section. For example, lines NA, EU, NA
            ' go to (0,0), (1,0) and (0,1).
            For i = 0 To rowsArr.Count - 1
                Dim item As Row = CType(rowsArr(i), Row)
                Dim arrCells As String() = item.CellsArr
                If arrCells.Length < 7 Then
                    Continue For
                End If
                Dim sContinentName As String = arrCells(6)
                sContinentName = sContinentName.Trim()
                ' Any continent other than "North America" is placed in section 1.
                If sContinentName.CompareTo("North America") = 0 Then
                    nSectionIndex = 0
                    nRowIndex = nNACount
                Else
                    nSectionIndex = 1
                    nRowIndex = nEURCount
                End If
                ' Each row gets the current MaxTag before the tag advances, so tags follow file
                ' order across both sections.
                MegaGrid.ConfigureRow(nSectionIndex, nRowIndex, MaxTag, False)
                MaxTag += 1
                ' The loop stops at Length - 2, so the last field (the continent) is not written:
                ' for a 7-field line, columns 0 to 5 are filled.
                For j = 0 To arrCells.Length - 1 - 1
                    Dim strVal As String = arrCells(j)
                    strVal = strVal.Trim()
                    sAnnotate = ""
                    ' Only column 3 passes real ARGB colours taken from the column; every other
                    ' cell passes 1 for both colours.
                    If chkSpecialColors.Checked AndAlso j = 3 Then
                        nBackColor = Me.MegaGrid.Columns(3).BackColor.ToArgb()
                        nForeColor = Me.MegaGrid.Columns(3).ForeColor.ToArgb()
                    Else
                        nBackColor = 1
                        nForeColor = 1
                    End If
                    ' With multi-line rows on, column 4 gets a second line of text: "N/A" by
                    ' default, or a bold annotation when the trimmed value exactly matches one of
                    ' two names.
                    If chkMutLines.Checked AndAlso j = 4 Then
                        sAnnotate = "N/A"
                        bBoldAnnotate = False
                        If strVal.CompareTo("Alaska") = 0 Then
                            sAnnotate = "Last Frontier"
                            bBoldAnnotate = True
                        ElseIf strVal.CompareTo("Nunavut") = 0 Then
                            sAnnotate = "The Land of the Midnight Sun"
                            bBoldAnnotate = True
                        End If

                    End If
                    MegaGrid.ConfigureCellText(-1, nSectionIndex, nRowIndex, j, strVal, False, sAnnotate, bBoldAnnotate, "", False, "", False, nBackColor, nForeColor, -1)
                    If j = 5 Then
                        ' The text in column 5 names a bitmap in the misc folder, so a value of
                        ' Flag loads path + "Flag.bmp"; the cell gets both that text and the
                        ' image.
                        MegaGrid.ConfigureCellImage(-1, nSectionIndex, nRowIndex, j, 0, path + strVal + ".bmp", 20, 15, 5)
                    End If
                Next
                ' The counter advances only after the write, so nRowIndex always equals the number
                ' of rows already placed in that section.
                If sContinentName.CompareTo("North America") = 0 Then
                    nNACount = nNACount + 1
                Else
                    nEURCount = nEURCount + 1

                End If
            Next
        Else
            ' Flat mode: the section-icon box is disabled and cleared, which can also re-enter
            ' PopulateData through HandleCheckBox, and rows are addressed with section -1.
            MegaGrid.ConfigureAllGrids()
            chkShowSectionIcon.Enabled = False
            chkShowSectionIcon.Checked = False

            ' Grid row i matches data line i (file line i + 1), so the grid keeps the file's
            ' order.
            MegaGrid.RowsCount = rowsArr.Count
            For i = 0 To rowsArr.Count - 1
                Dim item As Row = CType(rowsArr(i), Row)
                Dim arrCells As String() = item.CellsArr
                If arrCells.Length < 7 Then
                    Continue For
                End If
                MegaGrid.ConfigureRow(-1, i, MaxTag, False)
                MaxTag += 1
                For j = 0 To arrCells.Length - 1 - 1
                    Dim strVal As String = arrCells(j)
                    strVal = strVal.Trim()
                    sAnnotate = ""
                    ' The non-short-circuit And evaluates both sides; with plain Boolean operands
                    ' it gives the same result as the AndAlso test in the section branch.
                    If chkSpecialColors.Checked And j = 3 Then
                        nBackColor = Me.MegaGrid.Columns(3).BackColor.ToArgb()
                        nForeColor = Me.MegaGrid.Columns(3).ForeColor.ToArgb()
                    Else
                        nBackColor = 1
                        nForeColor = 1
                    End If
                    If chkMutLines.Checked And j = 4 Then
                        sAnnotate = "N/A"
                        bBoldAnnotate = False
                        If strVal.CompareTo("Alaska") = 0 Then
                            sAnnotate = "Last Frontier"
                            bBoldAnnotate = True
                        ElseIf strVal.CompareTo("Nunavut") = 0 Then
                            sAnnotate = "The Land of the Midnight Sun"
                            bBoldAnnotate = True
                        End If

                    End If
                    MegaGrid.ConfigureCellText(-1, -1, i, j, strVal, False, sAnnotate, bBoldAnnotate, "", False, "", False, nBackColor, nForeColor, -1)
                    If j = 5 Then
                        MegaGrid.ConfigureCellImage(-1, -1, i, j, 0, path + strVal + ".bmp", 20, 15, 5)
                    End If
                Next
            Next
        End If
        MegaGrid.ActivateIcon(6)
    End Sub

    ''' <summary>
    ''' One handler for all option boxes: any toggle rebuilds the grid from the file, which resets
    ''' the tags and drops popup-menu edits.
    ''' </summary>
    Private Sub HandleCheckBox(ByVal sender As Object, ByVal e As EventArgs) Handles chkAllowSections.CheckedChanged, chkResizeColumns.CheckedChanged, chkMutSel.CheckedChanged, chkMutLines.CheckedChanged, chkMoveColumns.CheckedChanged, chkSelectRow.CheckedChanged, chkGroupColumns.CheckedChanged, chkFixedCol.CheckedChanged, chkFixedRow.CheckedChanged, chkShadeRows.CheckedChanged, chkThickElasticCord.CheckedChanged, chkThickCheckLine.CheckedChanged, chkShowCheckBox.CheckedChanged, chkSpecialColors.CheckedChanged, chkShowSectionIcon.CheckedChanged
		PopulateData()
	End Sub

    Private Sub MegaGrid_MGChangeGrid(ByVal s As Object, ByVal e As NET.MegaGrid.EArgs.ChangeGridEventArgs) Handles MegaGrid.MGChangeGrid
        Dim infoStr As String = ""

        infoStr = "Switch to grid with index " + Convert.ToString(e.CurrGridIndex)

        txtEventInfo.Text = infoStr
    End Sub
    Private Sub MegaGrid_MGChangeSearchMatch(ByVal s As Object, ByVal e As NET.MegaGrid.EArgs.ChangeSearchMatchEventArgs) Handles MegaGrid.MGChangeSearchMatch
        Dim infoStr As String = ""

        infoStr = "Switch to search match with index " + Convert.ToString(e.CurrMatchIndex)

        txtEventInfo.Text = infoStr
    End Sub
    ''' <summary>
    ''' Reads the indices this way: both -1 means every row was toggled at once; row -1 with
    ''' sections on means a whole section; anything else is a single row, with its section prepended
    ''' when that index is not negative.
    ''' </summary>
    Private Sub MegaGrid_MGClickCheckBox(ByVal s As Object, ByVal e As NET.MegaGrid.CheckBoxEventArgs) Handles MegaGrid.MGClickCheckBox
        Dim infoStr As String = ""

        If e.SectionIndex = -1 AndAlso e.CurrRowIndex = -1 Then
            If e.NewValue Then
                infoStr = "All rows are checked."
            Else
                infoStr = "All rows are unchecked."
            End If
        ElseIf e.CurrRowIndex = -1 AndAlso chkAllowSections.Checked Then
            If e.NewValue Then
                infoStr = "All rows under section " + Convert.ToString(e.SectionIndex) + " are checked."
            Else
                infoStr = "All rows under section " + Convert.ToString(e.SectionIndex) + " are unchecked."
            End If
        Else
            If e.NewValue Then
                infoStr = "Row is checked at"
            Else
                infoStr = "Row is unchecked at"
            End If
            If e.SectionIndex >= 0 Then
                infoStr = infoStr + " section " + Convert.ToString(e.SectionIndex) + " - "
            End If
            If chkSelectRow.Checked Then
                infoStr = infoStr + " row " + Convert.ToString(e.CurrRowIndex) + "."
            Else
                infoStr = infoStr + " row " + Convert.ToString(e.CurrRowIndex) + "."
            End If

        End If
        txtEventInfo.Text = infoStr


    End Sub
    Private Sub MegaGrid_MGClickIcon(ByVal s As Object, ByVal e As NET.MegaGrid.EArgs.ClickIconEventArgs) Handles MegaGrid.MGClickIcon
        Dim infoStr As String = ""

        infoStr = "Icon with index " + Convert.ToString(e.IconFlag) + " was clicked."

        txtEventInfo.Text = infoStr
    End Sub

    ''' <summary>
    ''' With whole-row selection only the row is reported; otherwise the column is added.
    ''' </summary>
    Private Sub MegaGrid_MGClickLink(ByVal s As Object, ByVal e As NET.MegaGrid.ClickLinkEventArgs) Handles MegaGrid.MGClickLink
        Dim infoStr As String = "Click " & e.LinkStr & " at "
        If e.SectionIndex >= 0 Then
            infoStr = infoStr + " section " + Convert.ToString(e.SectionIndex) + " - "
        End If
        If chkSelectRow.Checked Then
            infoStr = infoStr + " row " + Convert.ToString(e.CurrRowIndex)
        Else
            infoStr = infoStr + " row " + Convert.ToString(e.CurrRowIndex) + " - "
            infoStr = infoStr + " column " + Convert.ToString(e.CurrColumnIndex)
        End If
        txtEventInfo.Text = infoStr
    End Sub
    Private Sub MegaGrid_MGClickSectionNode(ByVal s As Object, ByVal e As NET.MegaGrid.NodeEventArgs) Handles MegaGrid.MGClickSectionNode
        Dim infoStr As String = ""

        If e.SectionIndex >= 0 Then
            If e.NewValue Then
                infoStr = "Section " + Convert.ToString(e.SectionIndex) + " is expanded."
            Else
                infoStr = "Section " + Convert.ToString(e.SectionIndex) + " is collapsed."
            End If
        Else
            If e.NewValue Then
                infoStr = "All sections are expanded."
            Else
                infoStr = "All sections are collapsed."
            End If
        End If
        txtEventInfo.Text = infoStr
    End Sub
    ''' <summary>
    ''' Orders rows with culture-sensitive String.CompareTo but maps the result to -1 or 1 only, so
    ''' equal strings give 1 and never 0. Done is set to true after Result is filled in.
    ''' </summary>
    Private Sub MegaGrid_MGCompareRows(ByVal s As Object, ByVal e As NET.MegaGrid.CompareRowsEventArgs) Handles MegaGrid.MGCompareRows


        If e.LeftString.CompareTo(e.RightString) < 0 Then
            e.Result = -1
        Else
            e.Result = 1
        End If
        e.Done = True

    End Sub
    Private Sub MegaGrid_MGExpandGrid(ByVal s As Object, ByVal e As NET.MegaGrid.EArgs.ExpandGridEventArgs) Handles MegaGrid.MGExpandGrid
        Dim infoStr As String = ""

        infoStr = "Grid with title " & e.GridTitle & " and index " & Convert.ToString(e.GridIndex) & " was expanded"

        txtEventInfo.Text = infoStr
    End Sub
    ''' <summary>
    ''' A multi-column move reports the start and end of the source range; a single column reports
    ''' its destination index instead.
    ''' </summary>
    Private Sub MegaGrid_MGMoveColumn(ByVal s As Object, ByVal e As NET.MegaGrid.MoveColumnEventArgs) Handles MegaGrid.MGMoveColumn
        Dim infoStr As String = ""

        If e.SrcStartColumnIndex <> e.SrcEndColumnIndex Then
            infoStr = "Move the columns from " + Convert.ToString(e.SrcStartColumnIndex) + " to " + Convert.ToString(e.SrcEndColumnIndex)
        Else
            infoStr = "Move the column " + Convert.ToString(e.SrcStartColumnIndex) + " to " + Convert.ToString(e.DstColumnIndex)
        End If

        txtEventInfo.Text = infoStr
    End Sub
    Private Sub MegaGrid_MGResizeColumn(ByVal s As Object, ByVal e As NET.MegaGrid.ResizeColumnEventArgs) Handles MegaGrid.MGResizeColumn
        Dim infoStr As String = ""

        ' A RightColumnIndex of -1 is reported as a resize of one column.
        If e.RightColumnIndex = -1 Then
            infoStr = "Resize the column:" + Convert.ToString(e.LeftColumnIndex)
        Else
            infoStr = "Resize the columns:" + Convert.ToString(e.LeftColumnIndex) + " and " + Convert.ToString(e.RightColumnIndex)
        End If

        txtEventInfo.Text = infoStr
    End Sub
    Private Sub MegaGrid_MGSelectCell(ByVal s As Object, ByVal e As NET.MegaGrid.SelectCellEventArgs) Handles MegaGrid.MGSelectCell
        Dim infoStr As String = "Select cell at"
        If e.SectionIndex >= 0 Then
            infoStr = infoStr + " section " + Convert.ToString(e.SectionIndex) + " - "
        End If
        If chkSelectRow.Checked Then
            infoStr = infoStr + " row " + Convert.ToString(e.CurrRowIndex)
        Else
            infoStr = infoStr + " row " + Convert.ToString(e.CurrRowIndex) + " - "
            infoStr = infoStr + " column " + Convert.ToString(e.CurrColumnIndex)
        End If
        txtEventInfo.Text = infoStr
    End Sub
    Private Sub MegaGrid_MGSearchSummary(ByVal s As Object, ByVal e As NET.MegaGrid.EArgs.SearchSummaryEventArgs) Handles MegaGrid.MGSearchSummary
        Dim infoStr As String = ""

        infoStr = "Total Matches: " + Convert.ToString(e.TotalMatches)

        txtEventInfo.Text = infoStr
    End Sub
    ''' <summary>
    ''' Lists the selected cells of the current grid in a message box and returns early when
    ''' GetCurrGridIndex gives -2. Section, row and column come from the arguments passed to
    ''' GetSelectedCellAt, which are read right after each call.
    ''' </summary>
    Private Sub btnGetSelCells_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSelCells.Click
        Dim sInfo As String
        Dim sTitle As String
        Dim nCellsCount As Integer
        Dim nSectionIndex As Integer
        Dim nRowIndex As Integer
        Dim nColumnIndex As Integer
        Dim cellBKColor As Integer
        Dim cellForeColor As Integer
        Dim cellMG As Object
        Dim gridIndex As Integer = Me.MegaGrid.GetCurrGridIndex()
        If (gridIndex = -2) Then Return
        nCellsCount = Me.MegaGrid.GetSelectedCellsCount(gridIndex)

        cellBKColor = 0
        cellForeColor = 0
        nRowIndex = 0
        nColumnIndex = 0
        cellMG = New Object()
        nSectionIndex = 0
        sInfo = ""
        sTitle = "Selected Cells List"
        For i = 0 To nCellsCount - 1
            Me.MegaGrid.GetSelectedCellAt(gridIndex, i, nSectionIndex, nRowIndex, nColumnIndex, cellMG, cellBKColor, cellForeColor)
            ' Only the first 17 entries are listed, although every index is still fetched: with 20
            ' selected cells the box shows 17 lines. An empty list shows "No Data".
            If i >= 17 Then
                Continue For
            End If
            ' With whole-row selection only section and row are listed; the section part is left
            ' out when its index is negative, as in flat mode.
            If (Me.chkSelectRow.Checked) Then
                If nSectionIndex >= 0 Then
                    sInfo = sInfo & "Section " & Convert.ToString(nSectionIndex) & " - Row " & Convert.ToString(nRowIndex) & vbCr & vbLf
                Else
                    sInfo = sInfo & "Row " & Convert.ToString(nRowIndex) & vbCr & vbLf
                End If
            ElseIf nSectionIndex >= 0 Then
                sInfo = sInfo & "Section " & Convert.ToString(nSectionIndex) & " - Row " & Convert.ToString(nRowIndex) & " - Column " & Convert.ToString(nColumnIndex) & vbCr & vbLf
            Else
                sInfo = sInfo & "Row " & Convert.ToString(nRowIndex) & " - Column " & Convert.ToString(nColumnIndex) & vbCr & vbLf
            End If
        Next
        If sInfo = "" Then
            sInfo = "No Data"
        End If
        System.Windows.Forms.MessageBox.Show(sInfo, sTitle, MessageBoxButtons.OK)

    End Sub
    ''' <summary>
    ''' Lists checked rows with the same pattern: early return on -2, the same 17-entry limit and
    ''' "No Data" when empty.
    ''' </summary>
    Private Sub btnGetCheckedRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCheckedRows.Click
        Dim gridIndex As Integer = Me.MegaGrid.GetCurrGridIndex()
        If (gridIndex = -2) Then Return
        Dim nRowsCount As Integer = Me.MegaGrid.GetCheckedRowsCount(gridIndex)

        Dim nSectionIndex As Integer
        Dim nRowIndex As Integer
        Dim checkedValue As Integer
        nSectionIndex = 0
        nRowIndex = 0
        checkedValue = 0
        Dim sInfo As String
        Dim sTitle As String
        sInfo = ""
        sTitle = "Checked Rows List"
        For i = 0 To nRowsCount - 1
            Me.MegaGrid.GetCheckedRowAt(gridIndex, i, nSectionIndex, nRowIndex, checkedValue)
            If i >= 17 Then
                Continue For
            End If
            If nSectionIndex >= 0 Then
                sInfo = sInfo & "Section " & Convert.ToString(nSectionIndex) & " - Row " & Convert.ToString(nRowIndex) & vbCr & vbLf
            Else
                sInfo = sInfo & "Row " & Convert.ToString(nRowIndex) & vbCr & vbLf
            End If
        Next
        If sInfo = "" Then
            sInfo = "No Data"
        End If
        System.Windows.Forms.MessageBox.Show(sInfo, sTitle, MessageBoxButtons.OK)


    End Sub

    ''' <summary>
    ''' Does nothing in section mode; otherwise sub-grid i gets the title number i + 1, so the first
    ''' one becomes "Grid New Title 1".
    ''' </summary>
    Private Sub btnChangeGridTitles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeGridTitles.Click
        If chkAllowSections.Checked Then Return
        Dim nTotalGrids As Integer = Me.MegaGrid.GetTotalSubGrids()
        For i = 0 To nTotalGrids - 1
            Me.MegaGrid.SetSubGridTitle(i, "Grid New Title " & Convert.ToString(i + 1))
        Next
    End Sub
    ''' <summary>
    ''' These hold the state last sent to ShowCtrl and start as shown; they flip on every
    ''' CheckedChanged instead of reading Checked.
    ''' </summary>
    Private bShowTopToolbar As Boolean = True
    Private bShowAnnotationIcon As Boolean = True
    Private Sub chkToggleTopBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkToggleTopBar.CheckedChanged
        bShowTopToolbar = Not bShowTopToolbar
        Me.MegaGrid.ShowCtrl(0, bShowTopToolbar)
        If bShowTopToolbar Then
            chkToggleTopBar.Text = "Hide Top Toolbar"
            chkToggleAnnot.Enabled = True
        Else
            chkToggleTopBar.Text = "Show Top Toolbar"
            chkToggleAnnot.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Ignored while the top toolbar is hidden, and the box is disabled in that state too.
    ''' </summary>
    Private Sub chkToggleAnnot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkToggleAnnot.CheckedChanged
        If Not bShowTopToolbar Then Return
        bShowAnnotationIcon = Not bShowAnnotationIcon
        Me.MegaGrid.ShowCtrl(1, bShowAnnotationIcon)
        If bShowAnnotationIcon Then
            chkToggleAnnot.Text = "Hide Annotation Icon"
        Else
            chkToggleAnnot.Text = "Show Annotation Icon"
        End If
    End Sub

    ''' <summary>
    ''' Show opens the edit form modelessly, so this form stays usable and each click opens a new
    ''' instance.
    ''' </summary>
    Private Sub btnEditGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditGrid.Click
        Dim edFrm As New EditModeForm
        edFrm.Show()
    End Sub

    Private rowsArr As New ArrayList()
    ''' <summary>
    ''' Next tag to hand out; PopulateData sets it to 2000, and each configured or inserted row
    ''' advances it.
    ''' </summary>
    Private MaxTag As Integer

    Private Sub MegaGrid_MGRightClickMouse(ByVal s As Object, ByVal e As ShowPopupEventArgs) Handles MegaGrid.MGRightClickMouse
        Dim gridIndex As Integer = e.GridIndex
        Dim sectionIndex As Integer = e.SectionIndex
        Dim rowIndex As Integer = e.RowIndex
        ' Re-enables the first three popup items each time the grid reports a right click.
        cmsPopup.Items(0).Enabled = True
        cmsPopup.Items(1).Enabled = True
        cmsPopup.Items(2).Enabled = True
    End Sub

    Private Sub MegaGrid_MGClickPopupMenuItem(ByVal s As Object, ByVal e As PopupMenuItemClickedEventArgs) Handles MegaGrid.MGClickPopupMenuItem
        Dim gridIndex As Integer = e.GridIndex
        Dim sectionIndex As Integer = e.SectionIndex
        Dim rowIndex As Integer = e.RowIndex
        Dim lastSelRowIndex As Integer
        Dim lastSelColIndex As Integer
        ' Each action is matched by menu text or by a Tag of 1, 2 or 3. Or evaluates both sides,
        ' so Convert.ToInt16 runs on Tag even when the text already matches; a Nothing Tag
        ' converts to 0.
        If (e.Text = "Add Row") Or Convert.ToInt16(e.Tag) = 1 Then
            ' The new row goes right below the clicked one. It is inserted with the current
            ' MaxTag, then MaxTag advances and is written into column 0: with MaxTag at 2010, the
            ' row's tag is 2010 while its first cell shows 2011.
            Dim rIndex = rowIndex + 1
            Dim bInsertRow As Boolean = MegaGrid.InsertRow(gridIndex, sectionIndex, rIndex, MaxTag, True, lastSelRowIndex, lastSelColIndex)
            If bInsertRow Then
                MaxTag = MaxTag + 1
                MegaGrid.ConfigureCellText(gridIndex, sectionIndex, rIndex, 0, CStr(MaxTag), False, "", False, "", False, "", False, Color.White.ToArgb, Color.Orange.ToArgb, -1)
            End If
        ElseIf (e.Text = "Update Row") Or Convert.ToInt16(e.Tag) = 2 Then
            ' Overwrites column 3 of the clicked row with fixed text in red on white.
            MegaGrid.ConfigureCellText(gridIndex, sectionIndex, rowIndex, 3, "New City", False, "", False, "", False, "", False, Color.White.ToArgb, Color.Red.ToArgb, -1)

        ElseIf e.Text = "Delete Row" Or Convert.ToInt16(e.Tag) = 3 Then
            MegaGrid.DeleteRow(gridIndex, sectionIndex, rowIndex)
        End If


    End Sub
End Class
End Namespace
