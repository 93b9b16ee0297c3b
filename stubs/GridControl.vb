' Stand-in for the third-party grid control, which can't be had. It holds only what the demo's
' forms use. Rows are held and shown by the framework's own DataGridView: one sub-grid without
' sections, one per section with them, each under its title bar, with a plain toolbar on top.
' Appearance settings that only the full renderer would use (layout shapes, margins, arrows,
' cords, line widths, icon colours, the licence code) are stored and not drawn.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports NET.MegaGrid.EArgs

Namespace NET.MegaGrid

    Public Class GridControl
        Inherits UserControl

#Region "Stored settings: the full renderer's appearance, not drawn here"
        Public Property AllowWheelSelection As Boolean
        Public Property AnnotateBorderColor As Color
        Public Property AnnotateBorderMarkerFillColor As Color
        Public Property AnnotateBorderMarkerImage As Image
        Public Property AnnotateBorderMarkerOption As enumAnnotateBorderMarker
        Public Property AnnotateWinFormsIcon As Icon
        Public Property ArchHeight As Integer
        Public Property ArrowColor As Color
        Public Property ArrowLineWidth As enumArrowLineWidth
        Public Property ArrowOpacity As Double
        Public Property ArrowSize As enumArrowSize
        Public Property BorderColor As Color
        Public Property BoxColor As Color
        Public Property BoxSize As Integer
        Public Property BoxStyle As enumBoxStyle
        Public Property BulgePointLocationRatio As Single
        Public Property BulgeSizeRatio As Single
        Public Property CascadeXOffset As Integer
        Public Property CascadeYOffset As Integer
        Public Property CheckColor As Color
        Public Property CheckHalfColor As Color
        Public Property CheckLineWidth As Integer
        Public Property EditIconCancelColor As Color
        Public Property EditIconGrayedoutColor As Color
        Public Property EditIconUpdateColor As Color
        Public Property EditImageCellKeepAspectRatio As Boolean
        Public Property EditPanelBackColor As Color
        Public Property EditPanelControlWidth As Integer
        Public Property EditPanelDividerColor As Color
        Public Property EditPanelImageHeight As Integer
        Public Property EditPanelLeftLabelAlignment As Boolean
        Public Property EditPanelRichTextHeight As Integer
        Public Property EditPanelRowMajorOrder As Boolean
        Public Property EditRowEventTimeout As Long
        Public Property ElasticCordColor As Color
        Public Property ElasticCordType As enumElasticCordType
        Public Property ElasticCordWidth As Integer
        Public Property FixedLeadingPart As Boolean
        Public Property GridLayout As enumGridLayout
        Public Property HeaderHeightRatio As Double
        Public Property IconColor As Color
        Public Property IconCrossColor As Color
        Public Property LanguageOption As enumLanguage
        Public Property LanguageRTL As Boolean
        Public Property LicenseCode As String
        Public Property LinkColor As Color
        Public Property MarginBottomLeft As Single
        Public Property MarginBottomRight As Single
        Public Property MarginTopLeft As Single
        Public Property MarginTopRight As Single
        Public Property MoveColumnBorderColor As Color
        Public Property MoveColumnOpacity As Double
        Public Property NodeColor As Color
        Public Property PaddingBKColor As Color
        Public Property ScrollBarArrowColor As Color
        Public Property ScrollBarBigArrow As Boolean
        Public Property SearchLabelToggleColor As Color
        Public Property SectionIconIsLeft As Boolean
        Public Property SelectCellsInSameColumn As Boolean
        Public Property ShowArrow As Boolean
        Public Property SortingIconColor As Color
        Public Property SubGridSize As Integer
        Public Property SubGridSizesPattern As String
        Public Property UnderlinedLink As Boolean
#End Region

#Region "Settings that ConfigureAllGrids applies to the sub-grids"
        Public Property AllowCheckBox As Boolean
        Public Property AllowHeaderGrouping As Boolean
        Public Property AllowSectionIcon As Boolean
        Public Property AllowSections As Boolean
        Public Property AllowZebras As Boolean
        Public Property CellSelBKColor As Color = Color.Blue
        Public Property CellSelTextColor As Color = Color.White
        Public Property EditBatchDirtyCellBkColor As Color = Color.LightBlue
        Public Property EditMode As enumEditMode = enumEditMode.InRow
        Public Property FixedColor As Color = Color.Silver
        Public Property FixedColumns As Integer
        Public Property FixedRows As Integer
        Public Property GridBackColor As Color = SystemColors.Control
        Public Property GridLineColor As Color = Color.Gray
        Public Property HeaderFont As Font = SystemFonts.DefaultFont
        Public Property HeaderHeight As Integer = 24
        Public Property HeaderTextColor As Color = Color.Black
        Public Property MoveColumns As Boolean
        Public Property [ReadOnly] As Boolean = True
        Public Property ResizeColumns As Boolean
        Public Property RowFont As Font = SystemFonts.DefaultFont
        Public Property RowHeight As Integer = 24
        Public Property RowTextColor As Color = Color.Black
        Public Property SearchHighlightBackColor As Color = Color.Red
        Public Property SearchHighlightTextColor As Color = Color.White
        Public Property SectionIconHeight As Integer = 16
        Public Property SectionIconWidth As Integer = 16
        Public Property SectionTitleFont As Font = SystemFonts.DefaultFont
        Public Property SectionTitleHeight As Integer = 24
        Public Property SelectMultiCells As Boolean
        Public Property SelectRow As Boolean
        Public Property ShowPrintIcon As Boolean
        Public Property ShowSaveScreenShotIcon As Boolean
        Public Property SubGridHeaderBackColor As Color = SystemColors.GradientActiveCaption
        Public Property SubGridHeaderFont As Font = SystemFonts.DefaultFont
        Public Property SubGridHeaderHeight As Integer = 20
        Public Property SubGridHeaderTextColor As Color = Color.Black
        Public Property ZebraColor As Color = Color.LightGray
#End Region

        Public ReadOnly Property Columns As New List(Of Column)
        Public ReadOnly Property Sections As New List(Of Section)

        Public Event MGChangeGrid As EventHandler(Of ChangeGridEventArgs)
        Public Event MGChangeSearchMatch As EventHandler(Of ChangeSearchMatchEventArgs)
        Public Event MGClickCheckBox As EventHandler(Of CheckBoxEventArgs)
        Public Event MGClickIcon As EventHandler(Of ClickIconEventArgs)
        Public Event MGClickLink As EventHandler(Of ClickLinkEventArgs)
        Public Event MGClickPopupMenuItem As EventHandler(Of PopupMenuItemClickedEventArgs)
        Public Event MGClickSectionNode As EventHandler(Of NodeEventArgs)
        Public Event MGCompareRows As EventHandler(Of CompareRowsEventArgs)
        Public Event MGEditChangeRows As EventHandler(Of EditChangeRowsEventArgs)
        Public Event MGExpandGrid As EventHandler(Of ExpandGridEventArgs)
        Public Event MGMoveColumn As EventHandler(Of MoveColumnEventArgs)
        Public Event MGResizeColumn As EventHandler(Of ResizeColumnEventArgs)
        Public Event MGRightClickMouse As EventHandler(Of ShowPopupEventArgs)
        Public Event MGSearchSummary As EventHandler(Of SearchSummaryEventArgs)
        Public Event MGSelectCell As EventHandler(Of SelectCellEventArgs)

        ''' <summary>One block of rows under its title bar.</summary>
        Private Class SubGrid
            Public Title As String
            Public SectionIndex As Integer
            Public Bar As FlowLayoutPanel
            Public TitleLabel As Label
            Public View As DataGridView
            Public Order As List(Of Integer)
        End Class

        ''' <summary>What a cell shows beside its text: an annotation line and an image.</summary>
        Private Class CellExtra
            Public Annotation As String = ""
            Public BoldAnnotation As Boolean
            Public Image As Image
            Public ImageSize As Size
            Public Spacing As Integer
        End Class

        ''' <summary>A row the user added (Flag 1: it has no tag yet), changed (2) or deletes (-1), not yet sent.</summary>
        Private Class PendingRow
            Public Grid As SubGrid
            Public Row As DataGridViewRow
            Public Flag As Integer = 2
            Public Original As Object()
            Public ReadOnly Changed As New List(Of Integer)
        End Class

        Private ReadOnly body As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        Private ReadOnly subGrids As New List(Of SubGrid)
        Private rowsCountValue As Long = 10
        Private checkOffset As Integer
        Private currGrid As Integer = -2
        Private sortColumn As Integer = -1
        Private sortDirection As Integer = 1
        Private quiet As Boolean
        Private movePending As Boolean
        Private pressedHeader As Integer = -1
        Private popupMenuValue As ContextMenuStrip
        Private popupTarget As ShowPopupEventArgs
        Private ReadOnly toolbar As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly searchBox As New TextBox With {.MinimumSize = New Size(120, 0)}
        Private ReadOnly icons As New List(Of ToolStripButton)
        Private ReadOnly updateButton As ToolStripButton
        Private ReadOnly cancelButton As ToolStripButton
        Private ReadOnly matches As New List(Of DataGridViewCell)
        Private currMatch As Integer = -1
        Private ReadOnly pending As New Dictionary(Of DataGridViewRow, PendingRow)
        Private ReadOnly comboLists As New Dictionary(Of String, ArrayList)
        Private ReadOnly editorSettings As New Dictionary(Of String, Object())

        Public Sub New()
            Controls.Add(body)
            AddHandler body.Resize, Sub() FitAll()
            toolbar.Items.Add(New ToolStripLabel("Search"))
            toolbar.Items.Add(New ToolStripControlHost(searchBox))
            AddHandler searchBox.KeyDown, Sub(s, e)
                                              If e.KeyCode = Keys.Enter Then Search(searchBox.Text)
                                          End Sub
            toolbar.Items.Add("<", Nothing, Sub() MoveMatch(-1))
            toolbar.Items.Add(">", Nothing, Sub() MoveMatch(1))
            For Each iconText In {"Print", "Screenshot", "Annotation", "Icon 3", "Icon 4", "Icon 5", "Icon 6"}
                Dim index = icons.Count
                icons.Add(New ToolStripButton(iconText))
                AddHandler icons(index).Click, Sub() RaiseEvent MGClickIcon(Me, New ClickIconEventArgs With {.IconFlag = index})
                toolbar.Items.Add(icons(index))
            Next
            updateButton = New ToolStripButton("Update", Nothing, Sub() SendRows(pending.Values.ToList()))
            cancelButton = New ToolStripButton("Cancel", Nothing, Sub() CancelPending())
            toolbar.Items.Add(updateButton)
            toolbar.Items.Add(cancelButton)
            Controls.Add(toolbar)
        End Sub

        ''' <summary>Rows of the grid without sections; setting it after ConfigureAllGrids resizes them.</summary>
        Public Property RowsCount As Long
            Get
                Return rowsCountValue
            End Get
            Set(value As Long)
                rowsCountValue = value
                If subGrids.Count = 1 AndAlso subGrids(0).SectionIndex = -1 Then SetRowCount(subGrids(0), CInt(value))
            End Set
        End Property

#Region "Layout"
        ''' <summary>Lays out the sub-grids afresh, with empty rows, from the settings, columns and sections.</summary>
        Public Sub ConfigureAllGrids()
            body.SuspendLayout()
            For Each g In subGrids
                g.Bar.Dispose()
                g.View.Dispose()
            Next
            subGrids.Clear()
            pending.Clear()
            matches.Clear()
            currGrid = -2
            sortColumn = -1
            checkOffset = If(AllowCheckBox, 1, 0)
            icons(0).Visible = ShowPrintIcon
            icons(1).Visible = ShowSaveScreenShotIcon
            updateButton.Visible = Not [ReadOnly] AndAlso EditMode = enumEditMode.Batch
            cancelButton.Visible = updateButton.Visible
            If AllowSections Then
                For i = 0 To Sections.Count - 1
                    AddSubGrid(Sections(i).SectionTitle, i, Sections(i))
                Next
            Else
                AddSubGrid("Grid 1", -1, Nothing)
            End If
            body.ResumeLayout()
            FitAll()
        End Sub

        Private Sub AddSubGrid(title As String, sectionIndex As Integer, section As Section)
            Dim g As New SubGrid With {.Title = title, .SectionIndex = sectionIndex}
            g.Bar = New FlowLayoutPanel With {.WrapContents = False, .Margin = Padding.Empty, .BackColor = SubGridHeaderBackColor,
                .Height = If(section Is Nothing, SubGridHeaderHeight, SectionTitleHeight)}
            Dim node As New Button With {.Text = "-", .FlatStyle = FlatStyle.Flat, .Margin = Padding.Empty, .Size = New Size(20, g.Bar.Height - 2)}
            AddHandler node.Click, Sub() ToggleNode(g, node)
            g.Bar.Controls.Add(node)
            If section IsNot Nothing AndAlso AllowCheckBox Then
                Dim box As New CheckBox With {.AutoSize = True}
                AddHandler box.Click, Sub()
                                          currGrid = subGrids.IndexOf(g)
                                          SetChecks(g, box.Checked)
                                          RaiseEvent MGClickCheckBox(Me, New CheckBoxEventArgs With {.SectionIndex = g.SectionIndex, .CurrRowIndex = -1, .NewValue = box.Checked})
                                      End Sub
                g.Bar.Controls.Add(box)
            End If
            If section IsNot Nothing AndAlso AllowSectionIcon AndAlso section.SectionImage IsNot Nothing Then
                g.Bar.Controls.Add(New PictureBox With {.Image = section.SectionImage, .SizeMode = PictureBoxSizeMode.StretchImage,
                    .Size = New Size(SectionIconWidth, SectionIconHeight)})
            End If
            g.TitleLabel = New Label With {.Text = title, .AutoSize = True, .ForeColor = SubGridHeaderTextColor,
                .Font = If(section Is Nothing, SubGridHeaderFont, SectionTitleFont)}
            g.Bar.Controls.Add(g.TitleLabel)

            Dim v As New DataGridView With {.BorderStyle = BorderStyle.None, .Margin = Padding.Empty,
                .ReadOnly = [ReadOnly], .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False,
                .AllowUserToResizeColumns = ResizeColumns, .MultiSelect = SelectMultiCells,
                .RowHeadersVisible = Not [ReadOnly], .SelectionMode = If(SelectRow, DataGridViewSelectionMode.FullRowSelect,
                    If([ReadOnly], DataGridViewSelectionMode.CellSelect, DataGridViewSelectionMode.RowHeaderSelect)),
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing, .ColumnHeadersHeight = HeaderHeight,
                .BackgroundColor = GridBackColor, .GridColor = GridLineColor, .EnableHeadersVisualStyles = False}
            v.RowTemplate.Height = RowHeight
            v.DefaultCellStyle.Font = RowFont
            v.DefaultCellStyle.ForeColor = RowTextColor
            v.DefaultCellStyle.SelectionBackColor = CellSelBKColor
            v.DefaultCellStyle.SelectionForeColor = CellSelTextColor
            v.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            v.ColumnHeadersDefaultCellStyle.Font = HeaderFont
            v.ColumnHeadersDefaultCellStyle.ForeColor = HeaderTextColor
            v.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            If AllowZebras Then v.AlternatingRowsDefaultCellStyle.BackColor = ZebraColor
            If AllowCheckBox Then v.Columns.Add(New DataGridViewCheckBoxColumn With {.Width = 24, .ReadOnly = True, .Resizable = DataGridViewTriState.False, .HeaderText = "✓"})
            For Each c In Columns
                Dim col As New DataGridViewTextBoxColumn With {.HeaderText = HeaderText(c), .Width = c.Width, .SortMode = DataGridViewColumnSortMode.NotSortable}
                col.DefaultCellStyle.Alignment = If(c.Alignment = enumHorAlignment.mCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleLeft)
                If Not c.UseDefaultBackColor Then col.DefaultCellStyle.BackColor = c.BackColor
                If Not c.UseDefaultForeColor Then col.DefaultCellStyle.ForeColor = c.ForeColor
                v.Columns.Add(col)
            Next
            If FixedColumns > 0 AndAlso FixedColumns <= Columns.Count Then
                v.Columns(FixedColumns - 1 + checkOffset).Frozen = True
                For j = checkOffset To FixedColumns - 1 + checkOffset
                    v.Columns(j).DefaultCellStyle.BackColor = FixedColor
                Next
            End If
            AddHandler v.CellPainting, AddressOf PaintCell
            AddHandler v.RowsAdded, Sub() FitAll()
            ' Mono's grid selects its first cell once shown; nothing is selected until the user clicks.
            AddHandler v.HandleCreated, Sub() BeginInvoke(New MethodInvoker(AddressOf v.ClearSelection))
            AddHandler v.RowsRemoved, Sub() FitAll()
            AddHandler v.CellFormatting, Sub(s, e)
                                             If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso matches.Contains(v.Rows(e.RowIndex).Cells(e.ColumnIndex)) Then
                                                 e.CellStyle.BackColor = SearchHighlightBackColor
                                                 e.CellStyle.ForeColor = SearchHighlightTextColor
                                             End If
                                         End Sub
            AddHandler v.CellMouseClick, Sub(s, e) CellClicked(g, e)
            AddHandler v.MouseDown, Sub(s, e)
                                        Dim hit = v.HitTest(e.X, e.Y)
                                        pressedHeader = If(hit.Type = DataGridViewHitTestType.ColumnHeader, hit.ColumnIndex, -1)
                                    End Sub
            AddHandler v.ColumnHeaderMouseClick, Sub(s, e) HeaderClicked(g, e.ColumnIndex)
            AddHandler v.ColumnWidthChanged, Sub(s, e)
                                                 If Not quiet Then RaiseEvent MGResizeColumn(Me, New ResizeColumnEventArgs With {.LeftColumnIndex = e.Column.Index - checkOffset, .RightColumnIndex = -1})
                                             End Sub
            AddHandler v.ColumnDisplayIndexChanged, Sub()
                                                        If quiet OrElse movePending Then Return
                                                        movePending = True
                                                        BeginInvoke(New MethodInvoker(Sub() ReportMove(g)))
                                                    End Sub
            AddHandler v.CellBeginEdit, Sub(s, e) Track(g, v.Rows(e.RowIndex))
            AddHandler v.CellValueChanged, Sub(s, e) CellChanged(v, e.RowIndex, e.ColumnIndex)
            AddHandler v.CurrentCellDirtyStateChanged, Sub()
                                                           If v.IsCurrentCellDirty AndAlso Not TypeOf v.CurrentCell Is DataGridViewTextBoxCell Then v.CommitEdit(DataGridViewDataErrorContexts.Commit)
                                                       End Sub
            AddHandler v.RowLeave, Sub(s, e)
                                       If v.ReadOnly Then Return
                                       Dim row = v.Rows(e.RowIndex)
                                       BeginInvoke(New MethodInvoker(Sub() RowLeft(row)))
                                   End Sub
            AddHandler v.KeyDown, Sub(s, e)
                                      If e.KeyCode <> Keys.Delete OrElse v.ReadOnly OrElse v.IsCurrentCellInEditMode Then Return
                                      ' The selected rows go once MGEditChangeRows lets them, each on its own.
                                      For Each row In v.SelectedRows.Cast(Of DataGridViewRow)().Where(Function(r) r.Index < DataRows(v)).ToList()
                                          If SendRows(New List(Of PendingRow) From {New PendingRow With {.Grid = g, .Row = row, .Flag = -1}}) Then v.Rows.Remove(row)
                                      Next
                                  End Sub
            g.Order = DisplayOrder(v)
            g.View = v
            subGrids.Add(g)
            SetRowCount(g, CInt(If(section Is Nothing, RowsCount, section.RowsCount)))
            body.Controls.Add(g.Bar)
            body.Controls.Add(v)
        End Sub

        ''' <summary>The header's lines: the group title when grouping, the title and a second title when set.</summary>
        Private Function HeaderText(c As Column) As String
            Dim lines As New List(Of String)
            If AllowHeaderGrouping AndAlso c.GroupTitle <> "" Then lines.Add(c.GroupTitle)
            lines.Add(c.ColumnTitle_1)
            If c.ColumnTitle_2 <> "" Then lines.Add(c.ColumnTitle_2)
            Return String.Join(vbLf, lines)
        End Function

        Private Sub SetRowCount(g As SubGrid, count As Integer)
            Dim v = g.View
            Do While DataRows(v) > count
                v.Rows.RemoveAt(DataRows(v) - 1)
            Loop
            If Not v.ReadOnly AndAlso v.Rows.Count = 0 Then v.Rows.Add()
            If DataRows(v) < count Then v.Rows.Insert(DataRows(v), count - DataRows(v))
            For r = 0 To Math.Min(FixedRows, count) - 1
                v.Rows(r).Frozen = True
                v.Rows(r).DefaultCellStyle.BackColor = FixedColor
            Next
            v.ClearSelection()
        End Sub

        ''' <summary>
        ''' The rows, less the blank line that ends an editable sub-grid: typing in it adds a row. The
        ''' stand-in keeps this line itself, as Mono's grid moves away from its own new-row line.
        ''' </summary>
        Private Shared Function DataRows(v As DataGridView) As Integer
            Return v.Rows.Count - If(v.ReadOnly, 0, 1)
        End Function

        ''' <summary>Each bar and sub-grid spans the width; a sub-grid is as tall as its rows, at most its share of the visible height.</summary>
        Private Sub FitAll()
            Dim width = body.ClientSize.Width
            For Each g In subGrids
                g.Bar.Width = width
                Dim v = g.View
                v.Width = width
                Dim h = v.ColumnHeadersHeight + 2
                For Each r As DataGridViewRow In v.Rows
                    h += r.Height
                Next
                If v.Columns.Cast(Of DataGridViewColumn)().Sum(Function(c) c.Width) + If(v.RowHeadersVisible, v.RowHeadersWidth, 0) > width Then h += SystemInformation.HorizontalScrollBarHeight
                v.Height = Math.Min(h, Math.Max(body.ClientSize.Height \ subGrids.Count - g.Bar.Height, 3 * RowHeight))
            Next
        End Sub
#End Region

#Region "Cells"
        ''' <summary>The sub-grid a call addresses: its section when sections are on, else the sub-grid index.</summary>
        Private Function Locate(gridIndex As Integer, sectionIndex As Integer) As SubGrid
            Dim index = If(AllowSections AndAlso sectionIndex >= 0, sectionIndex, Math.Max(gridIndex, 0))
            Return If(index < subGrids.Count, subGrids(index), Nothing)
        End Function

        Private Function GetRow(gridIndex As Integer, sectionIndex As Integer, rowIndex As Integer) As DataGridViewRow
            Dim g = Locate(gridIndex, sectionIndex)
            If g Is Nothing OrElse rowIndex < 0 OrElse rowIndex >= DataRows(g.View) Then Return Nothing
            Return g.View.Rows(rowIndex)
        End Function

        Private Function GetCell(gridIndex As Integer, sectionIndex As Integer, rowIndex As Integer, columnIndex As Integer) As DataGridViewCell
            Dim row = GetRow(gridIndex, sectionIndex, rowIndex)
            If row Is Nothing OrElse columnIndex < 0 OrElse columnIndex >= Columns.Count Then Return Nothing
            Return row.Cells(columnIndex + checkOffset)
        End Function

        Private Shared Function Extra(cell As DataGridViewCell) As CellExtra
            If cell.Tag Is Nothing Then cell.Tag = New CellExtra()
            Return DirectCast(cell.Tag, CellExtra)
        End Function

        Public Sub ConfigureRow(ByVal sectionIndex As Integer, ByVal rowIndex As Integer, ByVal tag As Object, ByVal bReserved As Boolean)
            Dim row = GetRow(-1, sectionIndex, rowIndex)
            If row IsNot Nothing Then row.Tag = tag
        End Sub

        ''' <summary>
        ''' Sets a cell's text and its annotation, shown as a second line. A colour is an ARGB value;
        ''' one with no alpha keeps the default.
        ''' </summary>
        Public Sub ConfigureCellText(ByVal gridIndex As Integer, ByVal sectionIndex As Integer, ByVal rowIndex As Integer, ByVal columnIndex As Integer,
                                     ByVal sText As String, ByVal bLink As Boolean, ByVal sAnnotation As String, ByVal bBoldAnnotation As Boolean,
                                     ByVal sReserved1 As String, ByVal bReserved1 As Boolean, ByVal sReserved2 As String, ByVal bReserved2 As Boolean,
                                     ByVal nBackColor As Integer, ByVal nForeColor As Integer, ByVal nReserved As Integer)
            Dim cell = GetCell(gridIndex, sectionIndex, rowIndex, columnIndex)
            If cell Is Nothing Then Return
            cell.Value = sText
            Extra(cell).Annotation = If(sAnnotation, "")
            Extra(cell).BoldAnnotation = bBoldAnnotation
            If ((nBackColor >> 24) And &HFF) <> 0 Then cell.Style.BackColor = Color.FromArgb(nBackColor)
            If ((nForeColor >> 24) And &HFF) <> 0 Then cell.Style.ForeColor = Color.FromArgb(nForeColor)
        End Sub

        ''' <summary>Shows an image file before the cell's text, at the given size.</summary>
        Public Sub ConfigureCellImage(ByVal gridIndex As Integer, ByVal sectionIndex As Integer, ByVal rowIndex As Integer, ByVal columnIndex As Integer,
                                      ByVal nReserved As Integer, ByVal sImagePath As String, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nSpacing As Integer)
            Dim cell = GetCell(gridIndex, sectionIndex, rowIndex, columnIndex)
            If cell Is Nothing OrElse Not File.Exists(sImagePath) Then Return
            Extra(cell).Image = Image.FromFile(sImagePath)
            Extra(cell).ImageSize = New Size(nWidth, nHeight)
            Extra(cell).Spacing = nSpacing
        End Sub

        Private Sub PaintCell(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim x = TryCast(DirectCast(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, CellExtra)
            If x Is Nothing OrElse (x.Image Is Nothing AndAlso x.Annotation = "") Then Return
            e.PaintBackground(e.ClipBounds, True)
            ' Mono's PaintBackground leaves out the selection colour.
            If (e.State And DataGridViewElementStates.Selected) <> 0 Then
                Using b As New SolidBrush(e.CellStyle.SelectionBackColor)
                    e.Graphics.FillRectangle(b, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width - 1, e.CellBounds.Height - 1)
                End Using
            End If
            Dim r = e.CellBounds
            r.Inflate(-2, -1)
            If x.Image IsNot Nothing Then
                e.Graphics.DrawImage(x.Image, r.X, r.Y + (r.Height - x.ImageSize.Height) \ 2, x.ImageSize.Width, x.ImageSize.Height)
                r.X += x.ImageSize.Width + x.Spacing
                r.Width -= x.ImageSize.Width + x.Spacing
            End If
            Dim fore = If((e.State And DataGridViewElementStates.Selected) <> 0, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor)
            Dim flags = TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis
            Dim text = Convert.ToString(e.Value)
            If x.Annotation = "" Then
                TextRenderer.DrawText(e.Graphics, text, e.CellStyle.Font, r, fore, flags)
            Else
                Dim half = r.Height \ 2
                TextRenderer.DrawText(e.Graphics, text, e.CellStyle.Font, New Rectangle(r.X, r.Y, r.Width, half), fore, flags)
                Using f As New Font(e.CellStyle.Font, If(x.BoldAnnotation, FontStyle.Bold, FontStyle.Regular))
                    TextRenderer.DrawText(e.Graphics, x.Annotation, f, New Rectangle(r.X, r.Y + half, r.Width, r.Height - half), fore, flags)
                End Using
            End If
            e.Handled = True
        End Sub
#End Region

#Region "What the user does in the grid"
        Public Function GetCurrGridIndex() As Integer
            Return currGrid
        End Function

        Public Function GetTotalSubGrids() As Integer
            Return subGrids.Count
        End Function

        Public Sub SetSubGridTitle(ByVal gridIndex As Integer, ByVal sTitle As String)
            subGrids(gridIndex).Title = sTitle
            subGrids(gridIndex).TitleLabel.Text = sTitle
        End Sub

        Private Sub CellClicked(g As SubGrid, e As DataGridViewCellMouseEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= DataRows(g.View) Then Return
            Dim gridIndex = subGrids.IndexOf(g)
            If e.Button = MouseButtons.Right Then
                popupTarget = New ShowPopupEventArgs With {.GridIndex = gridIndex, .SectionIndex = g.SectionIndex, .RowIndex = e.RowIndex}
                RaiseEvent MGRightClickMouse(Me, popupTarget)
                If PopupMenu IsNot Nothing Then PopupMenu.Show(Control.MousePosition)
                Return
            End If
            Dim switched = currGrid >= 0 AndAlso currGrid <> gridIndex
            currGrid = gridIndex
            If e.ColumnIndex < checkOffset Then
                Dim cell = g.View.Rows(e.RowIndex).Cells(0)
                cell.Value = Not CBool(If(cell.Value, False))
                RaiseEvent MGClickCheckBox(Me, New CheckBoxEventArgs With {.SectionIndex = g.SectionIndex, .CurrRowIndex = e.RowIndex, .NewValue = CBool(cell.Value)})
            Else
                RaiseEvent MGSelectCell(Me, New SelectCellEventArgs With {.SectionIndex = g.SectionIndex, .CurrRowIndex = e.RowIndex, .CurrColumnIndex = e.ColumnIndex - checkOffset})
            End If
            If switched Then RaiseEvent MGChangeGrid(Me, New ChangeGridEventArgs With {.CurrGridIndex = gridIndex})
        End Sub

        ''' <summary>The selected cells of a sub-grid, in row order; one a row when whole rows are selected.</summary>
        Private Function SelectedCells(gridIndex As Integer) As List(Of DataGridViewCell)
            Dim result As New List(Of DataGridViewCell)
            If gridIndex < 0 OrElse gridIndex >= subGrids.Count Then Return result
            For Each cell As DataGridViewCell In subGrids(gridIndex).View.SelectedCells
                If cell.ColumnIndex >= checkOffset AndAlso (Not SelectRow OrElse cell.ColumnIndex = checkOffset) Then result.Add(cell)
            Next
            Return result.OrderBy(Function(c) c.RowIndex).ThenBy(Function(c) c.ColumnIndex).ToList()
        End Function

        Public Function GetSelectedCellsCount(ByVal gridIndex As Integer) As Integer
            Return SelectedCells(gridIndex).Count
        End Function

        Public Sub GetSelectedCellAt(ByVal gridIndex As Integer, ByVal index As Integer, ByRef sectionIndex As Integer, ByRef rowIndex As Integer,
                                     ByRef columnIndex As Integer, ByRef cellValue As Object, ByRef backColor As Integer, ByRef foreColor As Integer)
            Dim cell = SelectedCells(gridIndex)(index)
            sectionIndex = subGrids(gridIndex).SectionIndex
            rowIndex = cell.RowIndex
            columnIndex = cell.ColumnIndex - checkOffset
            cellValue = cell.Value
            backColor = cell.InheritedStyle.BackColor.ToArgb()
            foreColor = cell.InheritedStyle.ForeColor.ToArgb()
        End Sub

        Private Function CheckedRows(gridIndex As Integer) As List(Of DataGridViewRow)
            Dim result As New List(Of DataGridViewRow)
            If gridIndex < 0 OrElse gridIndex >= subGrids.Count OrElse checkOffset = 0 Then Return result
            For Each row As DataGridViewRow In subGrids(gridIndex).View.Rows
                If CBool(If(row.Cells(0).Value, False)) Then result.Add(row)
            Next
            Return result
        End Function

        Public Function GetCheckedRowsCount(ByVal gridIndex As Integer) As Integer
            Return CheckedRows(gridIndex).Count
        End Function

        Public Sub GetCheckedRowAt(ByVal gridIndex As Integer, ByVal index As Integer, ByRef sectionIndex As Integer, ByRef rowIndex As Integer, ByRef checkedValue As Integer)
            sectionIndex = subGrids(gridIndex).SectionIndex
            rowIndex = CheckedRows(gridIndex)(index).Index
            checkedValue = 1
        End Sub

        Private Sub SetChecks(g As SubGrid, value As Boolean)
            For r = 0 To DataRows(g.View) - 1
                g.View.Rows(r).Cells(0).Value = value
            Next
        End Sub

        ''' <summary>The check column's header checks or clears every row; another header sorts by its column, or takes a header dragged onto it.</summary>
        Private Sub HeaderClicked(g As SubGrid, columnIndex As Integer)
            If columnIndex < checkOffset Then
                Dim value = subGrids.Any(Function(s) CheckedRows(subGrids.IndexOf(s)).Count < DataRows(s.View))
                currGrid = subGrids.IndexOf(g)
                For Each s In subGrids
                    SetChecks(s, value)
                Next
                RaiseEvent MGClickCheckBox(Me, New CheckBoxEventArgs With {.SectionIndex = -1, .CurrRowIndex = -1, .NewValue = value})
                Return
            End If
            If pressedHeader >= checkOffset AndAlso pressedHeader <> columnIndex Then
                ' A header dragged onto another one takes its place, when columns may move.
                If MoveColumns Then g.View.Columns(pressedHeader).DisplayIndex = g.View.Columns(columnIndex).DisplayIndex
                g.View.Invalidate()
                Return
            End If
            Dim j = columnIndex - checkOffset
            If Not Columns(j).AllowSorting Then Return
            sortDirection = If(sortColumn = j, -sortDirection, 1)
            sortColumn = j
            For Each s In subGrids
                s.View.Sort(Comparer(Of DataGridViewRow).Create(Function(a, b) sortDirection * CompareTexts(CellText(a.Cells(columnIndex)), CellText(b.Cells(columnIndex)))))
            Next
        End Sub

        ''' <summary>Asks MGCompareRows first; an ordinal comparison when no handler is done.</summary>
        Private Function CompareTexts(left As String, right As String) As Integer
            Dim args As New CompareRowsEventArgs With {.LeftString = left, .RightString = right}
            RaiseEvent MGCompareRows(Me, args)
            Return If(args.Done, args.Result, String.CompareOrdinal(left, right))
        End Function

        Private Sub ToggleNode(g As SubGrid, node As Button)
            g.View.Visible = Not g.View.Visible
            node.Text = If(g.View.Visible, "-", "+")
            If g.SectionIndex >= 0 Then
                RaiseEvent MGClickSectionNode(Me, New NodeEventArgs With {.SectionIndex = g.SectionIndex, .NewValue = g.View.Visible})
            ElseIf g.View.Visible Then
                RaiseEvent MGExpandGrid(Me, New ExpandGridEventArgs With {.GridTitle = g.Title, .GridIndex = subGrids.IndexOf(g)})
            End If
        End Sub

        Private Function DisplayOrder(v As DataGridView) As List(Of Integer)
            Return v.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Index >= checkOffset).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Index - checkOffset).ToList()
        End Function

        ''' <summary>Reports a dragged header once: the column that went from one end of the changed run to the other.</summary>
        Private Sub ReportMove(g As SubGrid)
            movePending = False
            If g.View.IsDisposed Then Return
            Dim before = g.Order
            Dim after = DisplayOrder(g.View)
            g.Order = after
            Dim first = 0
            Do While first < after.Count AndAlso after(first) = before(first)
                first += 1
            Loop
            If first = after.Count Then Return
            Dim last = after.Count - 1
            Do While after(last) = before(last)
                last -= 1
            Loop
            Dim moved = If(after(first) = before(last), before(last), before(first))
            RaiseEvent MGMoveColumn(Me, New MoveColumnEventArgs With {.SrcStartColumnIndex = before.IndexOf(moved), .SrcEndColumnIndex = before.IndexOf(moved), .DstColumnIndex = after.IndexOf(moved)})
        End Sub

        Public Property PopupMenu As ContextMenuStrip
            Get
                Return popupMenuValue
            End Get
            Set(value As ContextMenuStrip)
                If value Is popupMenuValue Then Return
                If popupMenuValue IsNot Nothing Then RemoveHandler popupMenuValue.ItemClicked, AddressOf PopupItemClicked
                popupMenuValue = value
                If value IsNot Nothing Then AddHandler value.ItemClicked, AddressOf PopupItemClicked
            End Set
        End Property

        Private Sub PopupItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
            If popupTarget Is Nothing Then Return
            RaiseEvent MGClickPopupMenuItem(Me, New PopupMenuItemClickedEventArgs With {.Text = e.ClickedItem.Text, .Tag = e.ClickedItem.Tag,
                .GridIndex = popupTarget.GridIndex, .SectionIndex = popupTarget.SectionIndex, .RowIndex = popupTarget.RowIndex})
        End Sub

        ''' <summary>Inserts an empty row with the tag at the row index, and gives back the current cell.</summary>
        Public Function InsertRow(ByVal gridIndex As Integer, ByVal sectionIndex As Integer, ByVal rowIndex As Integer, ByVal tag As Object, ByVal bReserved As Boolean,
                                  ByRef lastSelRowIndex As Integer, ByRef lastSelColIndex As Integer) As Boolean
            Dim g = Locate(gridIndex, sectionIndex)
            If g Is Nothing OrElse rowIndex < 0 OrElse rowIndex > DataRows(g.View) Then Return False
            g.View.Rows.Insert(rowIndex, 1)
            g.View.Rows(rowIndex).Tag = tag
            Dim current = g.View.CurrentCell
            lastSelRowIndex = If(current Is Nothing, -1, current.RowIndex)
            lastSelColIndex = If(current Is Nothing, -1, current.ColumnIndex - checkOffset)
            Return True
        End Function

        Public Sub DeleteRow(ByVal gridIndex As Integer, ByVal sectionIndex As Integer, ByVal rowIndex As Integer)
            Dim row = GetRow(gridIndex, sectionIndex, rowIndex)
            If row Is Nothing Then Return
            row.DataGridView.Rows.Remove(row)
        End Sub
#End Region

#Region "Toolbar"
        ''' <summary>Control 0 is the toolbar, control 1 its annotation icon.</summary>
        Public Sub ShowCtrl(ByVal nCtrl As Integer, ByVal bShow As Boolean)
            If nCtrl = 0 Then
                toolbar.Visible = bShow
            ElseIf nCtrl = 1 Then
                icons(2).Visible = bShow
            End If
        End Sub

        Public Sub ActivateIcon(ByVal nIcon As Integer)
            For i = 0 To icons.Count - 1
                icons(i).Checked = (i = nIcon)
            Next
        End Sub

        Private Sub Search(text As String)
            matches.Clear()
            currMatch = -1
            If text.Trim() <> "" Then
                For Each g In subGrids
                    For r = 0 To DataRows(g.View) - 1
                        For j = checkOffset To g.View.Columns.Count - 1
                            Dim cell = g.View.Rows(r).Cells(j)
                            If CellText(cell).IndexOf(text.Trim(), StringComparison.OrdinalIgnoreCase) >= 0 Then matches.Add(cell)
                        Next
                    Next
                    g.View.Invalidate()
                Next
            End If
            RaiseEvent MGSearchSummary(Me, New SearchSummaryEventArgs With {.TotalMatches = matches.Count})
        End Sub

        Private Sub MoveMatch(delta As Integer)
            If matches.Count = 0 Then Return
            currMatch = (currMatch + delta + matches.Count) Mod matches.Count
            If matches(currMatch).DataGridView.Visible Then matches(currMatch).DataGridView.CurrentCell = matches(currMatch)
            RaiseEvent MGChangeSearchMatch(Me, New ChangeSearchMatchEventArgs With {.CurrMatchIndex = currMatch})
        End Sub
#End Region

#Region "Editing"
        Public Sub ConfigureCellComboBox(ByVal sectionIndex As Integer, ByVal columnIndex As Integer, ByVal items As ArrayList)
            comboLists(sectionIndex & ":" & columnIndex) = items
        End Sub

        Public Sub ConfigureCellMaskedTextBox(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal ParamArray settings() As Object)
            editorSettings("mask:" & columnIndex) = settings
        End Sub

        Public Sub ConfigureCellDatePicker(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal ParamArray settings() As Object)
            editorSettings("date:" & columnIndex) = settings
        End Sub

        ''' <summary>Gives the check box and combo box columns their editors; the read-only column takes no edits.</summary>
        Public Sub UpdateEditColumns()
            If [ReadOnly] Then Return
            quiet = True
            For Each g In subGrids
                For j = 0 To Columns.Count - 1
                    Dim old = g.View.Columns(j + checkOffset)
                    Dim col As DataGridViewColumn = Nothing
                    If Columns(j).CellEditType = enumCellEditType.ReadOnly Then
                        old.ReadOnly = True
                    ElseIf Columns(j).CellEditType = enumCellEditType.CheckBox Then
                        col = New DataGridViewCheckBoxColumn
                    ElseIf Columns(j).CellEditType = enumCellEditType.ComboBox Then
                        Dim combo As New DataGridViewComboBoxColumn
                        Dim items As ArrayList = Nothing
                        If comboLists.TryGetValue(g.SectionIndex & ":" & j, items) OrElse comboLists.TryGetValue("-1:" & j, items) Then combo.Items.AddRange(items.ToArray())
                        col = combo
                    End If
                    If col IsNot Nothing Then
                        col.HeaderText = old.HeaderText
                        col.Width = old.Width
                        col.DefaultCellStyle = old.DefaultCellStyle
                        col.SortMode = DataGridViewColumnSortMode.NotSortable
                        g.View.Columns.RemoveAt(j + checkOffset)
                        g.View.Columns.Insert(j + checkOffset, col)
                    End If
                Next
                g.Order = DisplayOrder(g.View)
            Next
            quiet = False
            FitAll()
        End Sub

        Public Sub ConfigureEditRow(ByVal sectionIndex As Integer, ByVal rowIndex As Integer, ByVal tag As Object)
            ConfigureRow(sectionIndex, rowIndex, tag, False)
        End Sub

        ''' <summary>Sets a cell's value; a combo box cell takes the index of its item, a check box YES or NO.</summary>
        Public Sub ConfigureEditCell(ByVal sectionIndex As Integer, ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal sValue As String)
            Dim cell = GetCell(-1, sectionIndex, rowIndex, columnIndex)
            If cell IsNot Nothing Then SetEditText(cell, sValue)
        End Sub

        ''' <summary>Sets a cell from the text that edits use, the text EditText gives back.</summary>
        Private Shared Sub SetEditText(cell As DataGridViewCell, sValue As String)
            Dim combo = TryCast(cell.OwningColumn, DataGridViewComboBoxColumn)
            Dim index As Integer
            If TypeOf cell Is DataGridViewCheckBoxCell Then
                cell.Value = (sValue = "YES")
            ElseIf combo Is Nothing Then
                cell.Value = sValue
            ElseIf Integer.TryParse(sValue, index) AndAlso index >= 0 AndAlso index < combo.Items.Count Then
                cell.Value = combo.Items(index)
            Else
                cell.Value = Nothing
            End If
        End Sub

        Public Sub ClearGrid()
            For Each g In subGrids
                g.View.Rows.Clear()
                If Not g.View.ReadOnly Then g.View.Rows.Add()
            Next
            pending.Clear()
        End Sub

        ''' <summary>The text a cell sends: a check box's YES or NO, "" for no value.</summary>
        Private Shared Function CellText(cell As DataGridViewCell) As String
            If TypeOf cell Is DataGridViewCheckBoxCell Then Return If(CBool(If(cell.Value, False)), "YES", "NO")
            Return Convert.ToString(cell.Value)
        End Function

        ''' <summary>The text a cell sends in an edit: a combo box's item index, else its CellText.</summary>
        Private Shared Function EditText(cell As DataGridViewCell) As String
            Dim combo = TryCast(cell.OwningColumn, DataGridViewComboBoxColumn)
            If combo Is Nothing OrElse cell.Value Is Nothing Then Return CellText(cell)
            Return Convert.ToString(combo.Items.IndexOf(cell.Value))
        End Function

        ''' <summary>Keeps a row's values as they were before the user's first edit in it.</summary>
        Private Sub Track(g As SubGrid, row As DataGridViewRow)
            If Not pending.ContainsKey(row) Then
                pending(row) = New PendingRow With {.Grid = g, .Row = row, .Flag = If(row.Tag Is Nothing, 1, 2),
                    .Original = row.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray()}
            End If
        End Sub

        Private Sub CellChanged(v As DataGridView, rowIndex As Integer, columnIndex As Integer)
            If rowIndex < 0 OrElse columnIndex < checkOffset OrElse Not pending.ContainsKey(v.Rows(rowIndex)) Then Return
            Dim p = pending(v.Rows(rowIndex))
            If Not p.Changed.Contains(columnIndex - checkOffset) Then p.Changed.Add(columnIndex - checkOffset)
            If rowIndex = DataRows(v) Then v.Rows.Add()
            If EditMode = enumEditMode.Batch Then v.Rows(rowIndex).Cells(columnIndex).Style.BackColor = EditBatchDirtyCellBkColor
        End Sub

        ''' <summary>A changed row is sent once the user has left it, except in Batch mode, where it waits for Update.</summary>
        Private Sub RowLeft(row As DataGridViewRow)
            ' Mono's grid also says a row is left when another cell of it is entered.
            Dim v = row.DataGridView
            If v IsNot Nothing AndAlso v.ContainsFocus AndAlso v.CurrentCellAddress.Y = row.Index Then Return
            If Not pending.ContainsKey(row) OrElse pending(row).Changed.Count = 0 Then
                pending.Remove(row)
            ElseIf EditMode <> enumEditMode.Batch Then
                Dim p = pending(row)
                SendRows(New List(Of PendingRow) From {p})
            End If
        End Sub

        ''' <summary>
        ''' Sends the rows in one MGEditChangeRows. When the handler is done, a row with Success keeps
        ''' the tag and values it wrote; any other goes back as it was and its message is shown.
        ''' </summary>
        Private Function SendRows(rows As List(Of PendingRow)) As Boolean
            Dim args As New EditChangeRowsEventArgs
            For Each p In rows
                pending.Remove(p.Row)
                Dim main = p.Row.Index
                For i = 0 To subGrids.IndexOf(p.Grid) - 1
                    main += DataRows(subGrids(i).View)
                Next
                Dim ev As New EventEditGridRow With {.Flag = p.Flag, .Tag = p.Row.Tag, .GridIndex = subGrids.IndexOf(p.Grid), .SectionIndex = p.Grid.SectionIndex,
                    .RowIndex = p.Row.Index, .MainRowIndex = main}
                If p.Flag <> -1 Then
                    For Each j In If(p.Flag = 1, Enumerable.Range(0, Columns.Count), p.Changed.AsEnumerable())
                        ev.CellsList.Add(New EventEditGridCell With {.ColumnName = Columns(j).ColumnTitle_1, .OrigColumnIndex = j, .NewValue = EditText(p.Row.Cells(j + checkOffset))})
                    Next
                End If
                args.RowsList.Add(ev)
            Next
            RaiseEvent MGEditChangeRows(Me, args)
            If Not args.Done Then Return True
            Dim allDone = True
            For i = 0 To rows.Count - 1
                Dim p = rows(i)
                Dim ev = DirectCast(args.RowsList(i), EventEditGridRow)
                Unshade(p)
                If ev.Success Then
                    p.Row.Tag = ev.Tag
                    For Each c As EventEditGridCell In ev.CellsList
                        If EditText(p.Row.Cells(c.OrigColumnIndex + checkOffset)) <> c.NewValue Then SetEditText(p.Row.Cells(c.OrigColumnIndex + checkOffset), c.NewValue)
                    Next
                Else
                    If p.Flag <> -1 Then Revert(p)
                    MessageBox.Show(FindForm(), ev.Message)
                    ' Under Mono the grid takes no keys after the box closes until it is given the focus again.
                    p.Grid.View.Focus()
                    allDone = False
                End If
            Next
            Return allDone
        End Function

        ''' <summary>Takes Batch mode's shading off the row's changed cells.</summary>
        Private Sub Unshade(p As PendingRow)
            For Each j In p.Changed
                p.Row.Cells(j + checkOffset).Style.BackColor = Color.Empty
            Next
            p.Row.DataGridView.InvalidateRow(p.Row.Index)
        End Sub

        ''' <summary>A new row goes away; a changed one takes back its values.</summary>
        Private Sub Revert(p As PendingRow)
            If p.Flag = 1 Then
                p.Row.DataGridView.Rows.Remove(p.Row)
            Else
                For j = 0 To p.Original.Length - 1
                    p.Row.Cells(j).Value = p.Original(j)
                Next
            End If
        End Sub

        Private Sub CancelPending()
            ' Rows leave the list first, so that Revert's writes are not taken as new changes.
            Dim rows = pending.Values.ToList()
            pending.Clear()
            For Each p In rows
                Unshade(p)
                Revert(p)
            Next
        End Sub
#End Region

    End Class

End Namespace
