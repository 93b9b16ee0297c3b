Namespace Demo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditModeForm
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
        Dim Column1 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim Column2 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim Column3 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim Column4 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim Column5 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim Column6 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim Column7 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim Column8 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim Column9 As NET.MegaGrid.Column = New NET.MegaGrid.Column
        Dim Section1 As NET.MegaGrid.Section = New NET.MegaGrid.Section
        Dim Section2 As NET.MegaGrid.Section = New NET.MegaGrid.Section
        Me.MegaGridEdit = New NET.MegaGrid.GridControl
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblEditMode = New System.Windows.Forms.Label
        Me.cbxEditModes = New System.Windows.Forms.ComboBox
        Me.cbxLangs = New System.Windows.Forms.ComboBox
        Me.lblChooseLang = New System.Windows.Forms.Label
        Me.chkAllowSections = New System.Windows.Forms.CheckBox
        Me.lblGridLayout = New System.Windows.Forms.Label
        Me.cbxGridLayout = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'MegaGridEdit
        '
        Me.MegaGridEdit.AllowCheckBox = True
        Me.MegaGridEdit.AllowHeaderGrouping = True
        Me.MegaGridEdit.AllowSectionIcon = True
        Me.MegaGridEdit.AllowSections = True
        Me.MegaGridEdit.AllowWheelSelection = True
        Me.MegaGridEdit.AllowZebras = False
        Me.MegaGridEdit.AnnotateBorderColor = System.Drawing.Color.Black
        Me.MegaGridEdit.AnnotateBorderMarkerFillColor = System.Drawing.Color.White
        Me.MegaGridEdit.AnnotateBorderMarkerImage = Nothing
        Me.MegaGridEdit.AnnotateBorderMarkerOption = NET.MegaGrid.enumAnnotateBorderMarker.Rectangle
        Me.MegaGridEdit.AnnotateWinFormsIcon = Nothing
        Me.MegaGridEdit.ArchHeight = 10
        Me.MegaGridEdit.ArrowColor = System.Drawing.Color.Red
        Me.MegaGridEdit.ArrowLineWidth = NET.MegaGrid.enumArrowLineWidth.Medium
        Me.MegaGridEdit.ArrowOpacity = 0.5
        Me.MegaGridEdit.ArrowSize = NET.MegaGrid.enumArrowSize.Medium
        Me.MegaGridEdit.BorderColor = System.Drawing.Color.Gray
        Me.MegaGridEdit.BoxColor = System.Drawing.Color.Black
        Me.MegaGridEdit.BoxSize = 16
        Me.MegaGridEdit.BoxStyle = NET.MegaGrid.enumBoxStyle.ThreeD
        Me.MegaGridEdit.BulgePointLocationRatio = 50.0!
        Me.MegaGridEdit.BulgeSizeRatio = 10.0!
        Me.MegaGridEdit.CascadeXOffset = 30
        Me.MegaGridEdit.CascadeYOffset = 30
        Me.MegaGridEdit.CellSelBKColor = System.Drawing.Color.Blue
        Me.MegaGridEdit.CellSelTextColor = System.Drawing.Color.White
        Me.MegaGridEdit.CheckColor = System.Drawing.Color.Red
        Me.MegaGridEdit.CheckHalfColor = System.Drawing.Color.Green
        Me.MegaGridEdit.CheckLineWidth = 1
        Column1.Alignment = NET.MegaGrid.enumHorAlignment.Central
        Column1.AllowSorting = True
        Column1.BackColor = System.Drawing.Color.LightGray
        Column1.CellEditType = NET.MegaGrid.enumCellEditType.ReadOnly
        Column1.ColumnTitle_1 = "ID"
        Column1.ColumnTitle_2 = ""
        Column1.ColumnTitle_3 = ""
        Column1.ColumnTitle_4 = ""
        Column1.ForeColor = System.Drawing.Color.Black
        Column1.GroupTitle = ""
        Column1.UseDefaultBackColor = True
        Column1.UseDefaultForeColor = True
        Column1.Width = 61
        Column2.Alignment = NET.MegaGrid.enumHorAlignment.Left
        Column2.AllowSorting = True
        Column2.BackColor = System.Drawing.Color.LightGray
        Column2.CellEditType = NET.MegaGrid.enumCellEditType.MaskedTextBox
        Column2.ColumnTitle_1 = "Latitude"
        Column2.ColumnTitle_2 = ""
        Column2.ColumnTitle_3 = ""
        Column2.ColumnTitle_4 = ""
        Column2.ForeColor = System.Drawing.Color.Black
        Column2.GroupTitle = ""
        Column2.UseDefaultBackColor = True
        Column2.UseDefaultForeColor = True
        Column2.Width = 80
        Column3.Alignment = NET.MegaGrid.enumHorAlignment.Left
        Column3.AllowSorting = True
        Column3.BackColor = System.Drawing.Color.LightGray
        Column3.CellEditType = NET.MegaGrid.enumCellEditType.MaskedTextBox
        Column3.ColumnTitle_1 = "Longitude"
        Column3.ColumnTitle_2 = ""
        Column3.ColumnTitle_3 = ""
        Column3.ColumnTitle_4 = ""
        Column3.ForeColor = System.Drawing.Color.Black
        Column3.GroupTitle = ""
        Column3.UseDefaultBackColor = True
        Column3.UseDefaultForeColor = True
        Column3.Width = 80
        Column4.Alignment = NET.MegaGrid.enumHorAlignment.Left
        Column4.AllowSorting = True
        Column4.BackColor = System.Drawing.Color.LightGray
        Column4.CellEditType = NET.MegaGrid.enumCellEditType.RTFTextBox
        Column4.ColumnTitle_1 = "City"
        Column4.ColumnTitle_2 = ""
        Column4.ColumnTitle_3 = ""
        Column4.ColumnTitle_4 = ""
        Column4.ForeColor = System.Drawing.Color.Black
        Column4.GroupTitle = ""
        Column4.UseDefaultBackColor = True
        Column4.UseDefaultForeColor = True
        Column4.Width = 100
        Column5.Alignment = NET.MegaGrid.enumHorAlignment.Left
        Column5.AllowSorting = True
        Column5.BackColor = System.Drawing.Color.LightGray
        Column5.CellEditType = NET.MegaGrid.enumCellEditType.RTFTextBox
        Column5.ColumnTitle_1 = "Province/State"
        Column5.ColumnTitle_2 = ""
        Column5.ColumnTitle_3 = ""
        Column5.ColumnTitle_4 = ""
        Column5.ForeColor = System.Drawing.Color.Black
        Column5.GroupTitle = ""
        Column5.UseDefaultBackColor = True
        Column5.UseDefaultForeColor = True
        Column5.Width = 122
        Column6.Alignment = NET.MegaGrid.enumHorAlignment.Left
        Column6.AllowSorting = True
        Column6.BackColor = System.Drawing.Color.LightGray
        Column6.CellEditType = NET.MegaGrid.enumCellEditType.ComboBox
        Column6.ColumnTitle_1 = "Country"
        Column6.ColumnTitle_2 = ""
        Column6.ColumnTitle_3 = ""
        Column6.ColumnTitle_4 = ""
        Column6.ForeColor = System.Drawing.Color.Black
        Column6.GroupTitle = ""
        Column6.UseDefaultBackColor = True
        Column6.UseDefaultForeColor = True
        Column6.Width = 100
        Column7.Alignment = NET.MegaGrid.enumHorAlignment.Left
        Column7.AllowSorting = True
        Column7.BackColor = System.Drawing.Color.LightGray
        Column7.CellEditType = NET.MegaGrid.enumCellEditType.ImageOrIcon
        Column7.ColumnTitle_1 = "National Flag"
        Column7.ColumnTitle_2 = ""
        Column7.ColumnTitle_3 = ""
        Column7.ColumnTitle_4 = ""
        Column7.ForeColor = System.Drawing.Color.Black
        Column7.GroupTitle = ""
        Column7.UseDefaultBackColor = True
        Column7.UseDefaultForeColor = True
        Column7.Width = 100
        Column8.Alignment = NET.MegaGrid.enumHorAlignment.Left
        Column8.AllowSorting = True
        Column8.BackColor = System.Drawing.Color.LightGray
        Column8.CellEditType = NET.MegaGrid.enumCellEditType.CheckBox
        Column8.ColumnTitle_1 = "In North America?"
        Column8.ColumnTitle_2 = ""
        Column8.ColumnTitle_3 = ""
        Column8.ColumnTitle_4 = ""
        Column8.ForeColor = System.Drawing.Color.Black
        Column8.GroupTitle = ""
        Column8.UseDefaultBackColor = True
        Column8.UseDefaultForeColor = True
        Column8.Width = 100
        Column9.Alignment = NET.MegaGrid.enumHorAlignment.Left
        Column9.AllowSorting = True
        Column9.BackColor = System.Drawing.Color.LightGray
        Column9.CellEditType = NET.MegaGrid.enumCellEditType.DateTimePicker
        Column9.ColumnTitle_1 = "Last Updated Date"
        Column9.ColumnTitle_2 = ""
        Column9.ColumnTitle_3 = ""
        Column9.ColumnTitle_4 = ""
        Column9.ForeColor = System.Drawing.Color.Black
        Column9.GroupTitle = ""
        Column9.UseDefaultBackColor = True
        Column9.UseDefaultForeColor = True
        Column9.Width = 100
        Me.MegaGridEdit.Columns.Add(Column1)
        Me.MegaGridEdit.Columns.Add(Column2)
        Me.MegaGridEdit.Columns.Add(Column3)
        Me.MegaGridEdit.Columns.Add(Column4)
        Me.MegaGridEdit.Columns.Add(Column5)
        Me.MegaGridEdit.Columns.Add(Column6)
        Me.MegaGridEdit.Columns.Add(Column7)
        Me.MegaGridEdit.Columns.Add(Column8)
        Me.MegaGridEdit.Columns.Add(Column9)
        Me.MegaGridEdit.EditBatchDirtyCellBkColor = System.Drawing.Color.LightBlue
        Me.MegaGridEdit.EditIconCancelColor = System.Drawing.Color.Red
        Me.MegaGridEdit.EditIconGrayedoutColor = System.Drawing.SystemColors.ControlDark
        Me.MegaGridEdit.EditIconUpdateColor = System.Drawing.Color.Green
        Me.MegaGridEdit.EditImageCellKeepAspectRatio = True
        Me.MegaGridEdit.EditMode = NET.MegaGrid.enumEditMode.[InRow]
        Me.MegaGridEdit.EditPanelBackColor = System.Drawing.SystemColors.ControlLight
        Me.MegaGridEdit.EditPanelControlWidth = 120
        Me.MegaGridEdit.EditPanelDividerColor = System.Drawing.Color.Orange
        Me.MegaGridEdit.EditPanelImageHeight = 60
        Me.MegaGridEdit.EditPanelLeftLabelAlignment = True
        Me.MegaGridEdit.EditPanelRichTextHeight = 40
        Me.MegaGridEdit.EditPanelRowMajorOrder = False
        Me.MegaGridEdit.EditRowEventTimeout = CType(50000, Long)
        Me.MegaGridEdit.ElasticCordColor = System.Drawing.Color.Red
        Me.MegaGridEdit.ElasticCordType = NET.MegaGrid.enumElasticCordType.Dash
        Me.MegaGridEdit.ElasticCordWidth = 1
        Me.MegaGridEdit.FixedColor = System.Drawing.Color.Silver
        Me.MegaGridEdit.FixedColumns = 0
        Me.MegaGridEdit.FixedLeadingPart = True
        Me.MegaGridEdit.FixedRows = 0
        Me.MegaGridEdit.GridBackColor = System.Drawing.SystemColors.Control
        Me.MegaGridEdit.GridLayout = NET.MegaGrid.enumGridLayout.Vertical_None
        Me.MegaGridEdit.GridLineColor = System.Drawing.Color.Gray
        Me.MegaGridEdit.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.MegaGridEdit.HeaderHeight = 24
        Me.MegaGridEdit.HeaderHeightRatio = 1.0R
        Me.MegaGridEdit.HeaderTextColor = System.Drawing.Color.Black
        Me.MegaGridEdit.IconColor = System.Drawing.Color.DarkOrange
        Me.MegaGridEdit.IconCrossColor = System.Drawing.Color.BlueViolet
        Me.MegaGridEdit.LanguageOption = NET.MegaGrid.enumLanguage.ChineseSimplified
        Me.MegaGridEdit.LanguageRTL = False
        Me.MegaGridEdit.LicenseCode = "TrialVersion"
        Me.MegaGridEdit.LinkColor = System.Drawing.Color.Yellow
        Me.MegaGridEdit.Location = New System.Drawing.Point(27, 56)
        Me.MegaGridEdit.MarginBottomLeft = 0.0!
        Me.MegaGridEdit.MarginBottomRight = 0.0!
        Me.MegaGridEdit.MarginTopLeft = 0.0!
        Me.MegaGridEdit.MarginTopRight = 0.0!
        Me.MegaGridEdit.MoveColumnBorderColor = System.Drawing.Color.Red
        Me.MegaGridEdit.MoveColumnOpacity = 0.5
        Me.MegaGridEdit.MoveColumns = True
        Me.MegaGridEdit.Name = "MegaGridEdit"
        Me.MegaGridEdit.NodeColor = System.Drawing.Color.Purple
        Me.MegaGridEdit.PaddingBKColor = System.Drawing.SystemColors.ControlLight
        Me.MegaGridEdit.PopupMenu = Nothing
        Me.MegaGridEdit.ReadOnly = False
        Me.MegaGridEdit.ResizeColumns = True
        Me.MegaGridEdit.RowFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.MegaGridEdit.RowHeight = 24
        Me.MegaGridEdit.RowsCount = CType(10, Long)
        Me.MegaGridEdit.RowTextColor = System.Drawing.Color.Black
        Me.MegaGridEdit.ScrollBarArrowColor = System.Drawing.Color.Gray
        Me.MegaGridEdit.ScrollBarBigArrow = False
        Me.MegaGridEdit.SearchHighlightBackColor = System.Drawing.Color.Red
        Me.MegaGridEdit.SearchHighlightTextColor = System.Drawing.Color.White
        Me.MegaGridEdit.SearchLabelToggleColor = System.Drawing.Color.Red
        Me.MegaGridEdit.SectionIconHeight = 16
        Me.MegaGridEdit.SectionIconIsLeft = True
        Me.MegaGridEdit.SectionIconWidth = 16
        Section1.BackColor = System.Drawing.Color.LightGray
        Section1.ForeColor = System.Drawing.Color.Black
        Section1.RowsCount = CType(1, Long)
        Section1.SectionImage = Nothing
        Section1.SectionTitle = "North America"
        Section1.UseDefaultBackColor = True
        Section1.UseDefaultForeColor = True
        Section2.BackColor = System.Drawing.Color.LightGray
        Section2.ForeColor = System.Drawing.Color.Black
        Section2.RowsCount = CType(1, Long)
        Section2.SectionImage = Nothing
        Section2.SectionTitle = "Europe"
        Section2.UseDefaultBackColor = True
        Section2.UseDefaultForeColor = True
        Me.MegaGridEdit.Sections.Add(Section1)
        Me.MegaGridEdit.Sections.Add(Section2)
        Me.MegaGridEdit.SectionTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MegaGridEdit.SectionTitleHeight = 24
        Me.MegaGridEdit.SelectCellsInSameColumn = True
        Me.MegaGridEdit.SelectMultiCells = False
        Me.MegaGridEdit.SelectRow = False
        Me.MegaGridEdit.ShowArrow = True
        Me.MegaGridEdit.ShowPrintIcon = True
        Me.MegaGridEdit.ShowSaveScreenShotIcon = True
        Me.MegaGridEdit.Size = New System.Drawing.Size(900, 344)
        Me.MegaGridEdit.SortingIconColor = System.Drawing.Color.Green
        Me.MegaGridEdit.SubGridHeaderBackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.MegaGridEdit.SubGridHeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MegaGridEdit.SubGridHeaderHeight = 20
        Me.MegaGridEdit.SubGridHeaderTextColor = System.Drawing.Color.Black
        Me.MegaGridEdit.SubGridSize = 2
        Me.MegaGridEdit.SubGridSizesPattern = "7, 3, 2, 5"
        Me.MegaGridEdit.TabIndex = 0
        Me.MegaGridEdit.UnderlinedLink = True
        Me.MegaGridEdit.ZebraColor = System.Drawing.Color.LightGray
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(439, 412)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblEditMode
        '
        Me.lblEditMode.AutoSize = True
        Me.lblEditMode.Location = New System.Drawing.Point(24, 11)
        Me.lblEditMode.Name = "lblEditMode"
        Me.lblEditMode.Size = New System.Drawing.Size(94, 13)
        Me.lblEditMode.TabIndex = 11
        Me.lblEditMode.Text = "Choose Edit Mode"
        '
        'cbxEditModes
        '
        Me.cbxEditModes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxEditModes.FormattingEnabled = True
        Me.cbxEditModes.Items.AddRange(New Object() {"InRow", "EditPanel", "EditPanelAndShowRow", "PopupEditWindow", "Batch"})
        Me.cbxEditModes.Location = New System.Drawing.Point(123, 8)
        Me.cbxEditModes.Name = "cbxEditModes"
        Me.cbxEditModes.Size = New System.Drawing.Size(152, 21)
        Me.cbxEditModes.TabIndex = 12
        '
        'cbxLangs
        '
        Me.cbxLangs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLangs.FormattingEnabled = True
        Me.cbxLangs.Items.AddRange(New Object() {"Chinese (Simplified)", "Chinese (Traditional)", "English", "French", "German", "Italian", "Japanese", "Korean", "Portuguese", "Russian", "Spanish"})
        Me.cbxLangs.Location = New System.Drawing.Point(398, 10)
        Me.cbxLangs.Name = "cbxLangs"
        Me.cbxLangs.Size = New System.Drawing.Size(152, 21)
        Me.cbxLangs.TabIndex = 23
        '
        'lblChooseLang
        '
        Me.lblChooseLang.AutoSize = True
        Me.lblChooseLang.Location = New System.Drawing.Point(300, 13)
        Me.lblChooseLang.Name = "lblChooseLang"
        Me.lblChooseLang.Size = New System.Drawing.Size(94, 13)
        Me.lblChooseLang.TabIndex = 22
        Me.lblChooseLang.Text = "Choose Language"
        '
        'chkAllowSections
        '
        Me.chkAllowSections.AutoSize = True
        Me.chkAllowSections.Location = New System.Drawing.Point(180, 35)
        Me.chkAllowSections.Name = "chkAllowSections"
        Me.chkAllowSections.Size = New System.Drawing.Size(95, 17)
        Me.chkAllowSections.TabIndex = 24
        Me.chkAllowSections.Text = "Allow Sections"
        Me.chkAllowSections.UseVisualStyleBackColor = True
        '
        'lblGridLayout
        '
        Me.lblGridLayout.AutoSize = True
        Me.lblGridLayout.Location = New System.Drawing.Point(578, 15)
        Me.lblGridLayout.Name = "lblGridLayout"
        Me.lblGridLayout.Size = New System.Drawing.Size(100, 13)
        Me.lblGridLayout.TabIndex = 30
        Me.lblGridLayout.Text = "Choose Grid Layout"
        '
        'cbxGridLayout
        '
        Me.cbxGridLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxGridLayout.FormattingEnabled = True
        Me.cbxGridLayout.Items.AddRange(New Object() {"Lake Baikal", "Lake Como - 1", "Lake Como - 2", "Lake Como - 3", "Lake Como - 4", "Lake Como - 5", "Lake Como - 6", "Lake Como - 7", "Lake Como - 8", "Lake Geneva - 1", "Lake Geneva - 2", "Lake Geneva - 3", "Lake Saimaa - 1", "Lake Saimaa - 2", "Lake Saimaa - 3", "Moraine Lake - 1", "Moraine Lake - 2", "Moraine Lake - 3", "Plitvice Lakes - 1", "Plitvice Lakes - 2", "Plitvice Lakes - 3"})
        Me.cbxGridLayout.Location = New System.Drawing.Point(683, 11)
        Me.cbxGridLayout.Name = "cbxGridLayout"
        Me.cbxGridLayout.Size = New System.Drawing.Size(152, 21)
        Me.cbxGridLayout.TabIndex = 29
        '
        'EditModeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(943, 445)
        Me.Controls.Add(Me.lblGridLayout)
        Me.Controls.Add(Me.cbxGridLayout)
        Me.Controls.Add(Me.chkAllowSections)
        Me.Controls.Add(Me.cbxLangs)
        Me.Controls.Add(Me.lblChooseLang)
        Me.Controls.Add(Me.cbxEditModes)
        Me.Controls.Add(Me.lblEditMode)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.MegaGridEdit)
        Me.Name = "EditModeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Mode"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MegaGridEdit As NET.MegaGrid.GridControl
    Private WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblEditMode As System.Windows.Forms.Label
    Friend WithEvents cbxEditModes As System.Windows.Forms.ComboBox
    Friend WithEvents cbxLangs As System.Windows.Forms.ComboBox
    Friend WithEvents lblChooseLang As System.Windows.Forms.Label
    Private WithEvents chkAllowSections As System.Windows.Forms.CheckBox
    Private WithEvents lblGridLayout As System.Windows.Forms.Label
    Private WithEvents cbxGridLayout As System.Windows.Forms.ComboBox
End Class
End Namespace
