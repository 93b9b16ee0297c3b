Namespace Demo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim col1 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim col2 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim col3 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim col4 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim col5 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim col6 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim col7 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim col8 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim col9 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim Section1 As NET.MegaGrid.Section = New NET.MegaGrid.Section
        Dim Section2 As NET.MegaGrid.Section = New NET.MegaGrid.Section
        Me.btnGetCheckedRows = New System.Windows.Forms.Button
        Me.btnGetSelCells = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtEventInfo = New System.Windows.Forms.TextBox
        Me.Opt = New System.Windows.Forms.GroupBox
        Me.chkShowSectionIcon = New System.Windows.Forms.CheckBox
        Me.chkSpecialColors = New System.Windows.Forms.CheckBox
        Me.chkFixedRow = New System.Windows.Forms.CheckBox
        Me.chkFixedCol = New System.Windows.Forms.CheckBox
        Me.chkMoveColumns = New System.Windows.Forms.CheckBox
        Me.chkResizeColumns = New System.Windows.Forms.CheckBox
        Me.chkMutLines = New System.Windows.Forms.CheckBox
        Me.chkGroupColumns = New System.Windows.Forms.CheckBox
        Me.chkThickElasticCord = New System.Windows.Forms.CheckBox
        Me.chkMutSel = New System.Windows.Forms.CheckBox
        Me.chkSelectRow = New System.Windows.Forms.CheckBox
        Me.chkAllowSections = New System.Windows.Forms.CheckBox
        Me.chkShadeRows = New System.Windows.Forms.CheckBox
        Me.chkThickCheckLine = New System.Windows.Forms.CheckBox
        Me.chkShowCheckBox = New System.Windows.Forms.CheckBox
        Me.btnChangeGridTitles = New System.Windows.Forms.Button
        Me.chkToggleAnnot = New System.Windows.Forms.CheckBox
        Me.chkToggleTopBar = New System.Windows.Forms.CheckBox
        Me.btnEditGrid = New System.Windows.Forms.Button
        Me.cmsPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.deleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblGridLayout = New System.Windows.Forms.Label
        Me.cbxGridLayout = New System.Windows.Forms.ComboBox
        Me.MegaGrid = New NET.MegaGrid.GridControl
        Me.Opt.SuspendLayout()
        Me.cmsPopup.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGetCheckedRows
        '
        Me.btnGetCheckedRows.Location = New System.Drawing.Point(50, 415)
        Me.btnGetCheckedRows.Name = "btnGetCheckedRows"
        Me.btnGetCheckedRows.Size = New System.Drawing.Size(169, 24)
        Me.btnGetCheckedRows.TabIndex = 11
        Me.btnGetCheckedRows.Text = "Get Data for Checked Row(s)"
        Me.btnGetCheckedRows.UseVisualStyleBackColor = True
        '
        'btnGetSelCells
        '
        Me.btnGetSelCells.Location = New System.Drawing.Point(254, 415)
        Me.btnGetSelCells.Name = "btnGetSelCells"
        Me.btnGetSelCells.Size = New System.Drawing.Size(169, 24)
        Me.btnGetSelCells.TabIndex = 12
        Me.btnGetSelCells.Text = "Get Data for Selected Cell(s)"
        Me.btnGetSelCells.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(766, 414)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'txtEventInfo
        '
        Me.txtEventInfo.Location = New System.Drawing.Point(214, 18)
        Me.txtEventInfo.Name = "txtEventInfo"
        Me.txtEventInfo.Size = New System.Drawing.Size(705, 20)
        Me.txtEventInfo.TabIndex = 13
        '
        'Opt
        '
        Me.Opt.Controls.Add(Me.chkShowSectionIcon)
        Me.Opt.Controls.Add(Me.chkSpecialColors)
        Me.Opt.Controls.Add(Me.chkFixedRow)
        Me.Opt.Controls.Add(Me.chkFixedCol)
        Me.Opt.Controls.Add(Me.chkMoveColumns)
        Me.Opt.Controls.Add(Me.chkResizeColumns)
        Me.Opt.Controls.Add(Me.chkMutLines)
        Me.Opt.Controls.Add(Me.chkGroupColumns)
        Me.Opt.Controls.Add(Me.chkThickElasticCord)
        Me.Opt.Controls.Add(Me.chkMutSel)
        Me.Opt.Controls.Add(Me.chkSelectRow)
        Me.Opt.Controls.Add(Me.chkAllowSections)
        Me.Opt.Controls.Add(Me.chkShadeRows)
        Me.Opt.Controls.Add(Me.chkThickCheckLine)
        Me.Opt.Controls.Add(Me.chkShowCheckBox)
        Me.Opt.Location = New System.Drawing.Point(12, 17)
        Me.Opt.Name = "Opt"
        Me.Opt.Size = New System.Drawing.Size(177, 373)
        Me.Opt.TabIndex = 14
        Me.Opt.TabStop = False
        Me.Opt.Text = "Options"
        '
        'chkShowSectionIcon
        '
        Me.chkShowSectionIcon.AutoSize = True
        Me.chkShowSectionIcon.Location = New System.Drawing.Point(23, 249)
        Me.chkShowSectionIcon.Name = "chkShowSectionIcon"
        Me.chkShowSectionIcon.Size = New System.Drawing.Size(116, 17)
        Me.chkShowSectionIcon.TabIndex = 15
        Me.chkShowSectionIcon.Text = "Show Section Icon"
        Me.chkShowSectionIcon.UseVisualStyleBackColor = True
        '
        'chkSpecialColors
        '
        Me.chkSpecialColors.AutoSize = True
        Me.chkSpecialColors.Location = New System.Drawing.Point(23, 295)
        Me.chkSpecialColors.Name = "chkSpecialColors"
        Me.chkSpecialColors.Size = New System.Drawing.Size(128, 17)
        Me.chkSpecialColors.TabIndex = 14
        Me.chkSpecialColors.Text = "Special Colors for City"
        Me.chkSpecialColors.UseVisualStyleBackColor = True
        '
        'chkFixedRow
        '
        Me.chkFixedRow.AutoSize = True
        Me.chkFixedRow.Location = New System.Drawing.Point(23, 111)
        Me.chkFixedRow.Name = "chkFixedRow"
        Me.chkFixedRow.Size = New System.Drawing.Size(91, 17)
        Me.chkFixedRow.TabIndex = 13
        Me.chkFixedRow.Text = "Fixed Row - 1"
        Me.chkFixedRow.UseVisualStyleBackColor = True
        '
        'chkFixedCol
        '
        Me.chkFixedCol.AutoSize = True
        Me.chkFixedCol.Location = New System.Drawing.Point(23, 88)
        Me.chkFixedCol.Name = "chkFixedCol"
        Me.chkFixedCol.Size = New System.Drawing.Size(104, 17)
        Me.chkFixedCol.TabIndex = 12
        Me.chkFixedCol.Text = "Fixed Column - 1"
        Me.chkFixedCol.UseVisualStyleBackColor = True
        '
        'chkMoveColumns
        '
        Me.chkMoveColumns.AutoSize = True
        Me.chkMoveColumns.Location = New System.Drawing.Point(23, 42)
        Me.chkMoveColumns.Name = "chkMoveColumns"
        Me.chkMoveColumns.Size = New System.Drawing.Size(136, 17)
        Me.chkMoveColumns.TabIndex = 11
        Me.chkMoveColumns.Text = "Allow to Move Columns"
        Me.chkMoveColumns.UseVisualStyleBackColor = True
        '
        'chkResizeColumns
        '
        Me.chkResizeColumns.AutoSize = True
        Me.chkResizeColumns.Location = New System.Drawing.Point(23, 65)
        Me.chkResizeColumns.Name = "chkResizeColumns"
        Me.chkResizeColumns.Size = New System.Drawing.Size(141, 17)
        Me.chkResizeColumns.TabIndex = 10
        Me.chkResizeColumns.Text = "Allow to Resize Columns"
        Me.chkResizeColumns.UseVisualStyleBackColor = True
        '
        'chkMutLines
        '
        Me.chkMutLines.AutoSize = True
        Me.chkMutLines.Location = New System.Drawing.Point(23, 157)
        Me.chkMutLines.Name = "chkMutLines"
        Me.chkMutLines.Size = New System.Drawing.Size(90, 17)
        Me.chkMutLines.TabIndex = 9
        Me.chkMutLines.Text = "Multiple Lines"
        Me.chkMutLines.UseVisualStyleBackColor = True
        '
        'chkGroupColumns
        '
        Me.chkGroupColumns.AutoSize = True
        Me.chkGroupColumns.Location = New System.Drawing.Point(23, 134)
        Me.chkGroupColumns.Name = "chkGroupColumns"
        Me.chkGroupColumns.Size = New System.Drawing.Size(98, 17)
        Me.chkGroupColumns.TabIndex = 8
        Me.chkGroupColumns.Text = "Group Columns"
        Me.chkGroupColumns.UseVisualStyleBackColor = True
        '
        'chkThickElasticCord
        '
        Me.chkThickElasticCord.AutoSize = True
        Me.chkThickElasticCord.Location = New System.Drawing.Point(23, 341)
        Me.chkThickElasticCord.Name = "chkThickElasticCord"
        Me.chkThickElasticCord.Size = New System.Drawing.Size(112, 17)
        Me.chkThickElasticCord.TabIndex = 7
        Me.chkThickElasticCord.Text = "Thick Elastic Cord"
        Me.chkThickElasticCord.UseVisualStyleBackColor = True
        '
        'chkMutSel
        '
        Me.chkMutSel.AutoSize = True
        Me.chkMutSel.Location = New System.Drawing.Point(23, 180)
        Me.chkMutSel.Name = "chkMutSel"
        Me.chkMutSel.Size = New System.Drawing.Size(114, 17)
        Me.chkMutSel.TabIndex = 6
        Me.chkMutSel.Text = "Multiple Selections"
        Me.chkMutSel.UseVisualStyleBackColor = True
        '
        'chkSelectRow
        '
        Me.chkSelectRow.AutoSize = True
        Me.chkSelectRow.Location = New System.Drawing.Point(23, 272)
        Me.chkSelectRow.Name = "chkSelectRow"
        Me.chkSelectRow.Size = New System.Drawing.Size(81, 17)
        Me.chkSelectRow.TabIndex = 5
        Me.chkSelectRow.Text = "Select Row"
        Me.chkSelectRow.UseVisualStyleBackColor = True
        '
        'chkAllowSections
        '
        Me.chkAllowSections.AutoSize = True
        Me.chkAllowSections.Location = New System.Drawing.Point(23, 19)
        Me.chkAllowSections.Name = "chkAllowSections"
        Me.chkAllowSections.Size = New System.Drawing.Size(95, 17)
        Me.chkAllowSections.TabIndex = 3
        Me.chkAllowSections.Text = "Allow Sections"
        Me.chkAllowSections.UseVisualStyleBackColor = True
        '
        'chkShadeRows
        '
        Me.chkShadeRows.AutoSize = True
        Me.chkShadeRows.Location = New System.Drawing.Point(23, 203)
        Me.chkShadeRows.Name = "chkShadeRows"
        Me.chkShadeRows.Size = New System.Drawing.Size(132, 17)
        Me.chkShadeRows.TabIndex = 2
        Me.chkShadeRows.Text = "Shade Alternate Rows"
        Me.chkShadeRows.UseVisualStyleBackColor = True
        '
        'chkThickCheckLine
        '
        Me.chkThickCheckLine.AutoSize = True
        Me.chkThickCheckLine.Location = New System.Drawing.Point(23, 318)
        Me.chkThickCheckLine.Name = "chkThickCheckLine"
        Me.chkThickCheckLine.Size = New System.Drawing.Size(110, 17)
        Me.chkThickCheckLine.TabIndex = 1
        Me.chkThickCheckLine.Text = "Thick Check Line"
        Me.chkThickCheckLine.UseVisualStyleBackColor = True
        '
        'chkShowCheckBox
        '
        Me.chkShowCheckBox.AutoSize = True
        Me.chkShowCheckBox.Location = New System.Drawing.Point(23, 226)
        Me.chkShowCheckBox.Name = "chkShowCheckBox"
        Me.chkShowCheckBox.Size = New System.Drawing.Size(108, 17)
        Me.chkShowCheckBox.TabIndex = 0
        Me.chkShowCheckBox.Text = "Show Check Box"
        Me.chkShowCheckBox.UseVisualStyleBackColor = True
        '
        'btnChangeGridTitles
        '
        Me.btnChangeGridTitles.Location = New System.Drawing.Point(478, 415)
        Me.btnChangeGridTitles.Name = "btnChangeGridTitles"
        Me.btnChangeGridTitles.Size = New System.Drawing.Size(122, 23)
        Me.btnChangeGridTitles.TabIndex = 15
        Me.btnChangeGridTitles.Text = "Change Grid Titles"
        Me.btnChangeGridTitles.UseVisualStyleBackColor = True
        '
        'chkToggleAnnot
        '
        Me.chkToggleAnnot.AutoSize = True
        Me.chkToggleAnnot.Location = New System.Drawing.Point(387, 49)
        Me.chkToggleAnnot.Name = "chkToggleAnnot"
        Me.chkToggleAnnot.Size = New System.Drawing.Size(126, 17)
        Me.chkToggleAnnot.TabIndex = 19
        Me.chkToggleAnnot.Text = "Hide Annotation Icon"
        Me.chkToggleAnnot.UseVisualStyleBackColor = True
        '
        'chkToggleTopBar
        '
        Me.chkToggleTopBar.AutoSize = True
        Me.chkToggleTopBar.Location = New System.Drawing.Point(214, 49)
        Me.chkToggleTopBar.Name = "chkToggleTopBar"
        Me.chkToggleTopBar.Size = New System.Drawing.Size(109, 17)
        Me.chkToggleTopBar.TabIndex = 18
        Me.chkToggleTopBar.Text = "Hide Top Toolbar"
        Me.chkToggleTopBar.UseVisualStyleBackColor = True
        '
        'btnEditGrid
        '
        Me.btnEditGrid.Location = New System.Drawing.Point(655, 414)
        Me.btnEditGrid.Name = "btnEditGrid"
        Me.btnEditGrid.Size = New System.Drawing.Size(75, 24)
        Me.btnEditGrid.TabIndex = 20
        Me.btnEditGrid.Text = "Edit Mode"
        Me.btnEditGrid.UseVisualStyleBackColor = True
        '
        'cmsPopup
        '
        Me.cmsPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripMenuItem1, Me.toolStripMenuItem2, Me.deleteRowToolStripMenuItem})
        Me.cmsPopup.Name = "contextMenuStrip1"
        Me.cmsPopup.Size = New System.Drawing.Size(139, 70)
        Me.cmsPopup.Text = "aaa"
        '
        'toolStripMenuItem1
        '
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        Me.toolStripMenuItem1.Size = New System.Drawing.Size(138, 22)
        Me.toolStripMenuItem1.Tag = "1"
        Me.toolStripMenuItem1.Text = "Insert Row"
        '
        'toolStripMenuItem2
        '
        Me.toolStripMenuItem2.Name = "toolStripMenuItem2"
        Me.toolStripMenuItem2.Size = New System.Drawing.Size(138, 22)
        Me.toolStripMenuItem2.Tag = "2"
        Me.toolStripMenuItem2.Text = "Update Row"
        '
        'deleteRowToolStripMenuItem
        '
        Me.deleteRowToolStripMenuItem.Name = "deleteRowToolStripMenuItem"
        Me.deleteRowToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.deleteRowToolStripMenuItem.Tag = "3"
        Me.deleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'lblGridLayout
        '
        Me.lblGridLayout.AutoSize = True
        Me.lblGridLayout.Location = New System.Drawing.Point(553, 49)
        Me.lblGridLayout.Name = "lblGridLayout"
        Me.lblGridLayout.Size = New System.Drawing.Size(100, 13)
        Me.lblGridLayout.TabIndex = 26
        Me.lblGridLayout.Text = "Choose Grid Layout"
        '
        'cbxGridLayout
        '
        Me.cbxGridLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxGridLayout.FormattingEnabled = True
        Me.cbxGridLayout.Items.AddRange(New Object() {"Lake Baikal", "Lake Como - 1", "Lake Como - 2", "Lake Como - 3", "Lake Como - 4", "Lake Como - 5", "Lake Como - 6", "Lake Como - 7", "Lake Como - 8", "Lake Geneva - 1", "Lake Geneva - 2", "Lake Geneva - 3", "Lake Saimaa - 1", "Lake Saimaa - 2", "Lake Saimaa - 3", "Moraine Lake - 1", "Moraine Lake - 2", "Moraine Lake - 3", "Plitvice Lakes - 1", "Plitvice Lakes - 2", "Plitvice Lakes - 3"})
        Me.cbxGridLayout.Location = New System.Drawing.Point(655, 44)
        Me.cbxGridLayout.Name = "cbxGridLayout"
        Me.cbxGridLayout.Size = New System.Drawing.Size(186, 21)
        Me.cbxGridLayout.TabIndex = 25
        '
        'MegaGrid
        '
        Me.MegaGrid.AllowCheckBox = True
        Me.MegaGrid.AllowHeaderGrouping = True
        Me.MegaGrid.AllowSectionIcon = True
        Me.MegaGrid.AllowSections = True
        Me.MegaGrid.AllowWheelSelection = True
        Me.MegaGrid.AllowZebras = False
        Me.MegaGrid.AnnotateBorderColor = System.Drawing.Color.Black
        Me.MegaGrid.AnnotateBorderMarkerFillColor = System.Drawing.Color.White
        Me.MegaGrid.AnnotateBorderMarkerImage = Nothing
        Me.MegaGrid.AnnotateBorderMarkerOption = NET.MegaGrid.enumAnnotateBorderMarker.mTriangleBorderMarker
        Me.MegaGrid.AnnotateWinFormsIcon = Nothing
        Me.MegaGrid.ArchHeight = 10
        Me.MegaGrid.ArrowColor = System.Drawing.Color.Red
        Me.MegaGrid.ArrowLineWidth = NET.MegaGrid.enumArrowLineWidth.mNormalArrowLineWidth
        Me.MegaGrid.ArrowOpacity = 0.5
        Me.MegaGrid.ArrowSize = NET.MegaGrid.enumArrowSize.mNormalArrow
        Me.MegaGrid.BorderColor = System.Drawing.Color.Gray
        Me.MegaGrid.BoxColor = System.Drawing.Color.Black
        Me.MegaGrid.BoxSize = 16
        Me.MegaGrid.BoxStyle = NET.MegaGrid.enumBoxStyle.mGridShape
        Me.MegaGrid.BulgePointLocationRatio = 50.0!
        Me.MegaGrid.BulgeSizeRatio = 10.0!
        Me.MegaGrid.CascadeXOffset = 30
        Me.MegaGrid.CascadeYOffset = 30
        Me.MegaGrid.CellSelBKColor = System.Drawing.Color.Blue
        Me.MegaGrid.CellSelTextColor = System.Drawing.Color.White
        Me.MegaGrid.CheckColor = System.Drawing.Color.Red
        Me.MegaGrid.CheckHalfColor = System.Drawing.Color.Green
        Me.MegaGrid.CheckLineWidth = 1
        col1.Alignment = NET.MegaGrid.enumHorAlignment.mCenter
        col1.AllowSorting = True
        col1.BackColor = System.Drawing.Color.LightGray
        col1.CellEditType = NET.MegaGrid.enumCellEditType.mMultilineEditBox
        col1.ColumnTitle_1 = "ID"
        col1.ColumnTitle_2 = ""
        col1.ColumnTitle_3 = ""
        col1.ColumnTitle_4 = ""
        col1.ForeColor = System.Drawing.Color.Black
        col1.GroupTitle = ""
        col1.UseDefaultBackColor = True
        col1.UseDefaultForeColor = True
        col1.Width = 61
        col2.Alignment = NET.MegaGrid.enumHorAlignment.mLeft
        col2.AllowSorting = True
        col2.BackColor = System.Drawing.Color.LightGray
        col2.CellEditType = NET.MegaGrid.enumCellEditType.mDoubleEditBox
        col2.ColumnTitle_1 = "Latitude"
        col2.ColumnTitle_2 = ""
        col2.ColumnTitle_3 = ""
        col2.ColumnTitle_4 = ""
        col2.ForeColor = System.Drawing.Color.Black
        col2.GroupTitle = "GeoPosition"
        col2.UseDefaultBackColor = True
        col2.UseDefaultForeColor = True
        col2.Width = 80
        col3.Alignment = NET.MegaGrid.enumHorAlignment.mLeft
        col3.AllowSorting = True
        col3.BackColor = System.Drawing.Color.LightGray
        col3.CellEditType = NET.MegaGrid.enumCellEditType.mDoubleEditBox
        col3.ColumnTitle_1 = "Longitude"
        col3.ColumnTitle_2 = ""
        col3.ColumnTitle_3 = ""
        col3.ColumnTitle_4 = ""
        col3.ForeColor = System.Drawing.Color.Black
        col3.GroupTitle = "GeoPosition"
        col3.UseDefaultBackColor = True
        col3.UseDefaultForeColor = True
        col3.Width = 80
        col4.Alignment = NET.MegaGrid.enumHorAlignment.mLeft
        col4.AllowSorting = True
        col4.BackColor = System.Drawing.Color.LightGray
        col4.CellEditType = NET.MegaGrid.enumCellEditType.mRichTextBox
        col4.ColumnTitle_1 = "City"
        col4.ColumnTitle_2 = ""
        col4.ColumnTitle_3 = ""
        col4.ColumnTitle_4 = ""
        col4.ForeColor = System.Drawing.Color.Black
        col4.GroupTitle = ""
        col4.UseDefaultBackColor = True
        col4.UseDefaultForeColor = True
        col4.Width = 100
        col5.Alignment = NET.MegaGrid.enumHorAlignment.mLeft
        col5.AllowSorting = True
        col5.BackColor = System.Drawing.Color.LightGray
        col5.CellEditType = NET.MegaGrid.enumCellEditType.mRichTextBox
        col5.ColumnTitle_1 = "Province/State"
        col5.ColumnTitle_2 = ""
        col5.ColumnTitle_3 = ""
        col5.ColumnTitle_4 = ""
        col5.ForeColor = System.Drawing.Color.Black
        col5.GroupTitle = ""
        col5.UseDefaultBackColor = True
        col5.UseDefaultForeColor = True
        col5.Width = 122
        col6.Alignment = NET.MegaGrid.enumHorAlignment.mLeft
        col6.AllowSorting = True
        col6.BackColor = System.Drawing.Color.LightGray
        col6.CellEditType = NET.MegaGrid.enumCellEditType.mComboBoxText
        col6.ColumnTitle_1 = "Country"
        col6.ColumnTitle_2 = ""
        col6.ColumnTitle_3 = ""
        col6.ColumnTitle_4 = ""
        col6.ForeColor = System.Drawing.Color.Black
        col6.GroupTitle = ""
        col6.UseDefaultBackColor = True
        col6.UseDefaultForeColor = True
        col6.Width = 100
        col7.Alignment = NET.MegaGrid.enumHorAlignment.mLeft
        col7.AllowSorting = True
        col7.BackColor = System.Drawing.Color.LightGray
        col7.CellEditType = NET.MegaGrid.enumCellEditType.mImageBox
        col7.ColumnTitle_1 = "National Flag"
        col7.ColumnTitle_2 = ""
        col7.ColumnTitle_3 = ""
        col7.ColumnTitle_4 = ""
        col7.ForeColor = System.Drawing.Color.Black
        col7.GroupTitle = ""
        col7.UseDefaultBackColor = True
        col7.UseDefaultForeColor = True
        col7.Width = 100
        col8.Alignment = NET.MegaGrid.enumHorAlignment.mLeft
        col8.AllowSorting = True
        col8.BackColor = System.Drawing.Color.LightGray
        col8.CellEditType = NET.MegaGrid.enumCellEditType.mCheckBox
        col8.ColumnTitle_1 = "In North America?"
        col8.ColumnTitle_2 = ""
        col8.ColumnTitle_3 = ""
        col8.ColumnTitle_4 = ""
        col8.ForeColor = System.Drawing.Color.Black
        col8.GroupTitle = ""
        col8.UseDefaultBackColor = True
        col8.UseDefaultForeColor = True
        col8.Width = 100
        col9.Alignment = NET.MegaGrid.enumHorAlignment.mLeft
        col9.AllowSorting = True
        col9.BackColor = System.Drawing.Color.LightGray
        col9.CellEditType = NET.MegaGrid.enumCellEditType.mDateTimePicker
        col9.ColumnTitle_1 = "Last Updated Date"
        col9.ColumnTitle_2 = ""
        col9.ColumnTitle_3 = ""
        col9.ColumnTitle_4 = ""
        col9.ForeColor = System.Drawing.Color.Black
        col9.GroupTitle = ""
        col9.UseDefaultBackColor = True
        col9.UseDefaultForeColor = True
        col9.Width = 100
        Me.MegaGrid.Columns.Add(col1)
        Me.MegaGrid.Columns.Add(col2)
        Me.MegaGrid.Columns.Add(col3)
        Me.MegaGrid.Columns.Add(col4)
        Me.MegaGrid.Columns.Add(col5)
        Me.MegaGrid.Columns.Add(col6)
        Me.MegaGrid.Columns.Add(col7)
        Me.MegaGrid.Columns.Add(col8)
        Me.MegaGrid.Columns.Add(col9)
        Me.MegaGrid.EditBatchDirtyCellBkColor = System.Drawing.Color.LightBlue
        Me.MegaGrid.EditIconCancelColor = System.Drawing.Color.Red
        Me.MegaGrid.EditIconGrayedoutColor = System.Drawing.SystemColors.ControlDark
        Me.MegaGrid.EditIconUpdateColor = System.Drawing.Color.Green
        Me.MegaGrid.EditImageCellKeepAspectRatio = True
        Me.MegaGrid.EditMode = NET.MegaGrid.enumEditMode.mInCellEditMode
        Me.MegaGrid.EditPanelBackColor = System.Drawing.SystemColors.ControlLight
        Me.MegaGrid.EditPanelControlWidth = 120
        Me.MegaGrid.EditPanelDividerColor = System.Drawing.Color.Orange
        Me.MegaGrid.EditPanelImageHeight = 60
        Me.MegaGrid.EditPanelLeftLabelAlignment = True
        Me.MegaGrid.EditPanelRichTextHeight = 40
        Me.MegaGrid.EditPanelRowMajorOrder = False
        Me.MegaGrid.EditRowEventTimeout = 50000
        Me.MegaGrid.ElasticCordColor = System.Drawing.Color.Red
        Me.MegaGrid.ElasticCordType = NET.MegaGrid.enumElasticCordType.mDottedLine
        Me.MegaGrid.ElasticCordWidth = 1
        Me.MegaGrid.FixedColor = System.Drawing.Color.Silver
        Me.MegaGrid.FixedColumns = 0
        Me.MegaGrid.FixedLeadingPart = True
        Me.MegaGrid.FixedRows = 0
        Me.MegaGrid.GridBackColor = System.Drawing.SystemColors.Control
        Me.MegaGrid.GridLayout = NET.MegaGrid.enumGridLayout.GridGrayLayout
        Me.MegaGrid.GridLineColor = System.Drawing.Color.Gray
        Me.MegaGrid.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.MegaGrid.HeaderHeight = 24
        Me.MegaGrid.HeaderHeightRatio = 1.0R
        Me.MegaGrid.HeaderTextColor = System.Drawing.Color.Black
        Me.MegaGrid.IconColor = System.Drawing.Color.DarkOrange
        Me.MegaGrid.IconCrossColor = System.Drawing.Color.BlueViolet
        Me.MegaGrid.LanguageOption = NET.MegaGrid.enumLanguage.mLanguage_English
        Me.MegaGrid.LanguageRTL = False
        Me.MegaGrid.LicenseCode = "TrialVersion"
        Me.MegaGrid.LinkColor = System.Drawing.Color.Yellow
        Me.MegaGrid.Location = New System.Drawing.Point(214, 82)
        Me.MegaGrid.MarginBottomLeft = 0
        Me.MegaGrid.MarginBottomRight = 0
        Me.MegaGrid.MarginTopLeft = 0
        Me.MegaGrid.MarginTopRight = 0
        Me.MegaGrid.MoveColumnBorderColor = System.Drawing.Color.Red
        Me.MegaGrid.MoveColumnOpacity = 0.5
        Me.MegaGrid.MoveColumns = True
        Me.MegaGrid.Name = "MegaGrid"
        Me.MegaGrid.NodeColor = System.Drawing.Color.Purple
        Me.MegaGrid.PaddingBKColor = System.Drawing.SystemColors.ControlLight
        Me.MegaGrid.PopupMenu = Nothing
        Me.MegaGrid.ReadOnly = True
        Me.MegaGrid.ResizeColumns = True
        Me.MegaGrid.RowFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.MegaGrid.RowHeight = 24
        Me.MegaGrid.RowsCount = 10
        Me.MegaGrid.RowTextColor = System.Drawing.Color.Black
        Me.MegaGrid.ScrollBarArrowColor = System.Drawing.Color.Gray
        Me.MegaGrid.ScrollBarBigArrow = False
        Me.MegaGrid.SearchHighlightBackColor = System.Drawing.Color.Red
        Me.MegaGrid.SearchHighlightTextColor = System.Drawing.Color.White
        Me.MegaGrid.SearchLabelToggleColor = System.Drawing.Color.Red
        Me.MegaGrid.SectionIconHeight = 16
        Me.MegaGrid.SectionIconIsLeft = True
        Me.MegaGrid.SectionIconWidth = 16
        Section1.BackColor = System.Drawing.Color.LightGray
        Section1.ForeColor = System.Drawing.Color.Black
        Section1.RowsCount = 1
        Section1.SectionImage = Nothing
        Section1.SectionTitle = "North America"
        Section1.UseDefaultBackColor = True
        Section1.UseDefaultForeColor = True
        Section2.BackColor = System.Drawing.Color.LightGray
        Section2.ForeColor = System.Drawing.Color.Black
        Section2.RowsCount = 1
        Section2.SectionImage = Nothing
        Section2.SectionTitle = "Europe"
        Section2.UseDefaultBackColor = True
        Section2.UseDefaultForeColor = True
        Me.MegaGrid.Sections.Add(Section1)
        Me.MegaGrid.Sections.Add(Section2)
        Me.MegaGrid.SectionTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MegaGrid.SectionTitleHeight = 24
        Me.MegaGrid.SelectCellsInSameColumn = True
        Me.MegaGrid.SelectMultiCells = False
        Me.MegaGrid.SelectRow = False
        Me.MegaGrid.ShowArrow = True
        Me.MegaGrid.ShowPrintIcon = True
        Me.MegaGrid.ShowSaveScreenShotIcon = True
        Me.MegaGrid.Size = New System.Drawing.Size(705, 308)
        Me.MegaGrid.SortingIconColor = System.Drawing.Color.Green
        Me.MegaGrid.SubGridHeaderBackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.MegaGrid.SubGridHeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MegaGrid.SubGridHeaderHeight = 20
        Me.MegaGrid.SubGridHeaderTextColor = System.Drawing.Color.Black
        Me.MegaGrid.SubGridSize = 2
        Me.MegaGrid.SubGridSizesPattern = "7, 3, 2, 5"
        Me.MegaGrid.TabIndex = 27
        Me.MegaGrid.UnderlinedLink = True
        Me.MegaGrid.ZebraColor = System.Drawing.Color.LightGray
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(946, 456)
        Me.Controls.Add(Me.MegaGrid)
        Me.Controls.Add(Me.lblGridLayout)
        Me.Controls.Add(Me.cbxGridLayout)
        Me.Controls.Add(Me.btnEditGrid)
        Me.Controls.Add(Me.chkToggleAnnot)
        Me.Controls.Add(Me.chkToggleTopBar)
        Me.Controls.Add(Me.btnChangeGridTitles)
        Me.Controls.Add(Me.Opt)
        Me.Controls.Add(Me.btnGetCheckedRows)
        Me.Controls.Add(Me.btnGetSelCells)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtEventInfo)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MegaGrid VB.NET Demo"
        Me.Opt.ResumeLayout(False)
        Me.Opt.PerformLayout()
        Me.cmsPopup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents btnGetCheckedRows As Button
    Private WithEvents btnGetSelCells As Button
    Private WithEvents btnClose As Button
    Private WithEvents txtEventInfo As TextBox
    Private WithEvents Opt As GroupBox
    Private WithEvents chkShowSectionIcon As CheckBox
    Private WithEvents chkSpecialColors As CheckBox
    Private WithEvents chkFixedRow As CheckBox
    Private WithEvents chkFixedCol As CheckBox
    Private WithEvents chkMoveColumns As CheckBox
    Private WithEvents chkResizeColumns As CheckBox
    Private WithEvents chkMutLines As CheckBox
    Private WithEvents chkGroupColumns As CheckBox
    Private WithEvents chkThickElasticCord As CheckBox
    Private WithEvents chkMutSel As CheckBox
    Private WithEvents chkSelectRow As CheckBox
    Private WithEvents chkAllowSections As CheckBox
    Private WithEvents chkShadeRows As CheckBox
    Private WithEvents chkThickCheckLine As CheckBox
    Private WithEvents chkShowCheckBox As CheckBox
    Friend WithEvents btnChangeGridTitles As Button
    Private WithEvents chkToggleAnnot As CheckBox
    Private WithEvents chkToggleTopBar As CheckBox
    Friend WithEvents btnEditGrid As Button
    Private WithEvents cmsPopup As ContextMenuStrip
    Private WithEvents toolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents toolStripMenuItem2 As ToolStripMenuItem
    Private WithEvents deleteRowToolStripMenuItem As ToolStripMenuItem
    Private WithEvents lblGridLayout As Label
    Private WithEvents cbxGridLayout As ComboBox
    Friend WithEvents MegaGrid As NET.MegaGrid.GridControl

End Class
End Namespace
