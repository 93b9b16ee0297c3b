namespace Demo
{
    partial class EditForm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            NET.MegaGrid.Column column1 = new NET.MegaGrid.Column();
            NET.MegaGrid.Column column2 = new NET.MegaGrid.Column();
            NET.MegaGrid.Column column3 = new NET.MegaGrid.Column();
            NET.MegaGrid.Column column4 = new NET.MegaGrid.Column();
            NET.MegaGrid.Column column5 = new NET.MegaGrid.Column();
            NET.MegaGrid.Column column6 = new NET.MegaGrid.Column();
            NET.MegaGrid.Column column7 = new NET.MegaGrid.Column();
            NET.MegaGrid.Column column8 = new NET.MegaGrid.Column();
            NET.MegaGrid.Column column9 = new NET.MegaGrid.Column();
            NET.MegaGrid.Section section1 = new NET.MegaGrid.Section();
            NET.MegaGrid.Section section2 = new NET.MegaGrid.Section();
            this.cbxEditModes = new System.Windows.Forms.ComboBox();
            this.lblEditMode = new System.Windows.Forms.Label();
            this.btnClose = new System.Windows.Forms.Button();
            this.button1 = new System.Windows.Forms.Button();
            this.cbxLangs = new System.Windows.Forms.ComboBox();
            this.lblChooseLang = new System.Windows.Forms.Label();
            this.chkAllowSections = new System.Windows.Forms.CheckBox();
            this.lblGridLayout = new System.Windows.Forms.Label();
            this.cbxGridLayout = new System.Windows.Forms.ComboBox();
            this.MegaGridCtrl = new NET.MegaGrid.GridControl();
            this.SuspendLayout();
            // 
            // cbxEditModes
            // 
            this.cbxEditModes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbxEditModes.FormattingEnabled = true;
            this.cbxEditModes.Items.AddRange(new object[] {
            "InRow",
            "EditPanel",
            "EditPanelAndShowRow",
            "PopupEditWindow",
            "Batch"});
            this.cbxEditModes.Location = new System.Drawing.Point(108, 8);
            this.cbxEditModes.Name = "cbxEditModes";
            this.cbxEditModes.Size = new System.Drawing.Size(136, 21);
            this.cbxEditModes.TabIndex = 17;
            this.cbxEditModes.SelectedIndexChanged += new System.EventHandler(this.cbxEditModes_SelectedIndexChanged);
            // 
            // lblEditMode
            // 
            this.lblEditMode.AutoSize = true;
            this.lblEditMode.Location = new System.Drawing.Point(10, 11);
            this.lblEditMode.Name = "lblEditMode";
            this.lblEditMode.Size = new System.Drawing.Size(94, 13);
            this.lblEditMode.TabIndex = 16;
            this.lblEditMode.Text = "Choose Edit Mode";
            // 
            // btnClose
            // 
            this.btnClose.Location = new System.Drawing.Point(318, 329);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 24);
            this.btnClose.TabIndex = 15;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = true;
            // 
            // button1
            // 
            this.button1.Location = new System.Drawing.Point(250, 418);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(75, 24);
            this.button1.TabIndex = 19;
            this.button1.Text = "Close";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // cbxLangs
            // 
            this.cbxLangs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbxLangs.FormattingEnabled = true;
            this.cbxLangs.Items.AddRange(new object[] {
            "Chinese (Simplified)",
            "Chinese (Traditional)",
            "English",
            "French",
            "German",
            "Italian",
            "Japanese",
            "Korean",
            "Portuguese",
            "Russian",
            "Spanish"});
            this.cbxLangs.Location = new System.Drawing.Point(400, 8);
            this.cbxLangs.Name = "cbxLangs";
            this.cbxLangs.Size = new System.Drawing.Size(152, 21);
            this.cbxLangs.TabIndex = 21;
            this.cbxLangs.SelectedIndexChanged += new System.EventHandler(this.cbxLangs_SelectedIndexChanged);
            // 
            // lblChooseLang
            // 
            this.lblChooseLang.AutoSize = true;
            this.lblChooseLang.Location = new System.Drawing.Point(302, 11);
            this.lblChooseLang.Name = "lblChooseLang";
            this.lblChooseLang.Size = new System.Drawing.Size(94, 13);
            this.lblChooseLang.TabIndex = 20;
            this.lblChooseLang.Text = "Choose Language";
            // 
            // chkAllowSections
            // 
            this.chkAllowSections.AutoSize = true;
            this.chkAllowSections.Location = new System.Drawing.Point(146, 34);
            this.chkAllowSections.Name = "chkAllowSections";
            this.chkAllowSections.Size = new System.Drawing.Size(95, 17);
            this.chkAllowSections.TabIndex = 22;
            this.chkAllowSections.Text = "Allow Sections";
            this.chkAllowSections.UseVisualStyleBackColor = true;
            this.chkAllowSections.CheckedChanged += new System.EventHandler(this.chkAllowSections_CheckedChanged);
            // 
            // lblGridLayout
            // 
            this.lblGridLayout.AutoSize = true;
            this.lblGridLayout.Location = new System.Drawing.Point(295, 37);
            this.lblGridLayout.Name = "lblGridLayout";
            this.lblGridLayout.Size = new System.Drawing.Size(100, 13);
            this.lblGridLayout.TabIndex = 30;
            this.lblGridLayout.Text = "Choose Grid Layout";
            // 
            // cbxGridLayout
            // 
            this.cbxGridLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbxGridLayout.FormattingEnabled = true;
            this.cbxGridLayout.Items.AddRange(new object[] {
            "Lake Baikal",
            "Lake Como - 1",
            "Lake Como - 2",
            "Lake Como - 3",
            "Lake Como - 4",
            "Lake Como - 5",
            "Lake Como - 6",
            "Lake Como - 7",
            "Lake Como - 8",
            "Lake Geneva - 1",
            "Lake Geneva - 2",
            "Lake Geneva - 3",
            "Lake Saimaa - 1",
            "Lake Saimaa - 2",
            "Lake Saimaa - 3",
            "Moraine Lake - 1",
            "Moraine Lake - 2",
            "Moraine Lake - 3",
            "Plitvice Lakes - 1",
            "Plitvice Lakes - 2",
            "Plitvice Lakes - 3"});
            this.cbxGridLayout.Location = new System.Drawing.Point(400, 33);
            this.cbxGridLayout.Name = "cbxGridLayout";
            this.cbxGridLayout.Size = new System.Drawing.Size(152, 21);
            this.cbxGridLayout.TabIndex = 29;
            this.cbxGridLayout.SelectedIndexChanged += new System.EventHandler(this.cbxGridLayout_SelectedIndexChanged);
            // 
            // MegaGridCtrl
            // 
            this.MegaGridCtrl.AllowCheckBox = true;
            this.MegaGridCtrl.AllowHeaderGrouping = true;
            this.MegaGridCtrl.AllowSectionIcon = true;
            this.MegaGridCtrl.AllowSections = false;
            this.MegaGridCtrl.AllowWheelSelection = true;
            this.MegaGridCtrl.AllowZebras = false;
            this.MegaGridCtrl.AnnotateBorderColor = System.Drawing.Color.Black;
            this.MegaGridCtrl.AnnotateBorderMarkerFillColor = System.Drawing.Color.White;
            this.MegaGridCtrl.AnnotateBorderMarkerImage = null;
            this.MegaGridCtrl.AnnotateBorderMarkerOption = NET.MegaGrid.enumAnnotateBorderMarker.Circle;
            this.MegaGridCtrl.AnnotateWinFormsIcon = null;
            this.MegaGridCtrl.ArchHeight = 10;
            this.MegaGridCtrl.ArrowColor = System.Drawing.Color.Red;
            this.MegaGridCtrl.ArrowLineWidth = NET.MegaGrid.enumArrowLineWidth.Thin;
            this.MegaGridCtrl.ArrowOpacity = 0.5D;
            this.MegaGridCtrl.ArrowSize = NET.MegaGrid.enumArrowSize.Small;
            this.MegaGridCtrl.BorderColor = System.Drawing.Color.Gray;
            this.MegaGridCtrl.BoxColor = System.Drawing.Color.Black;
            this.MegaGridCtrl.BoxSize = 16;
            this.MegaGridCtrl.BoxStyle = NET.MegaGrid.enumBoxStyle.Rounded;
            this.MegaGridCtrl.BulgePointLocationRatio = 50F;
            this.MegaGridCtrl.BulgeSizeRatio = 10F;
            this.MegaGridCtrl.CascadeXOffset = 30;
            this.MegaGridCtrl.CascadeYOffset = 30;
            this.MegaGridCtrl.CellSelBKColor = System.Drawing.Color.Blue;
            this.MegaGridCtrl.CellSelTextColor = System.Drawing.Color.White;
            this.MegaGridCtrl.CheckColor = System.Drawing.Color.Red;
            this.MegaGridCtrl.CheckHalfColor = System.Drawing.Color.Green;
            this.MegaGridCtrl.CheckLineWidth = 1;
            column1.Alignment = NET.MegaGrid.enumHorAlignment.Right;
            column1.AllowSorting = true;
            column1.BackColor = System.Drawing.Color.LightGray;
            column1.CellEditType = NET.MegaGrid.enumCellEditType.Label;
            column1.ColumnTitle_1 = "ID";
            column1.ColumnTitle_2 = "";
            column1.ColumnTitle_3 = "";
            column1.ColumnTitle_4 = "";
            column1.ForeColor = System.Drawing.Color.Black;
            column1.GroupTitle = "";
            column1.UseDefaultBackColor = true;
            column1.UseDefaultForeColor = true;
            column1.Width = 61;
            column2.Alignment = NET.MegaGrid.enumHorAlignment.Left;
            column2.AllowSorting = true;
            column2.BackColor = System.Drawing.Color.LightGray;
            column2.CellEditType = NET.MegaGrid.enumCellEditType.MaskedTextBox;
            column2.ColumnTitle_1 = "Latitude";
            column2.ColumnTitle_2 = "";
            column2.ColumnTitle_3 = "";
            column2.ColumnTitle_4 = "";
            column2.ForeColor = System.Drawing.Color.Black;
            column2.GroupTitle = "";
            column2.UseDefaultBackColor = true;
            column2.UseDefaultForeColor = true;
            column2.Width = 80;
            column3.Alignment = NET.MegaGrid.enumHorAlignment.Left;
            column3.AllowSorting = true;
            column3.BackColor = System.Drawing.Color.LightGray;
            column3.CellEditType = NET.MegaGrid.enumCellEditType.MaskedTextBox;
            column3.ColumnTitle_1 = "Longitude";
            column3.ColumnTitle_2 = "";
            column3.ColumnTitle_3 = "";
            column3.ColumnTitle_4 = "";
            column3.ForeColor = System.Drawing.Color.Black;
            column3.GroupTitle = "";
            column3.UseDefaultBackColor = true;
            column3.UseDefaultForeColor = true;
            column3.Width = 80;
            column4.Alignment = NET.MegaGrid.enumHorAlignment.Left;
            column4.AllowSorting = true;
            column4.BackColor = System.Drawing.Color.LightGray;
            column4.CellEditType = NET.MegaGrid.enumCellEditType.TextBox;
            column4.ColumnTitle_1 = "City";
            column4.ColumnTitle_2 = "";
            column4.ColumnTitle_3 = "";
            column4.ColumnTitle_4 = "";
            column4.ForeColor = System.Drawing.Color.Black;
            column4.GroupTitle = "";
            column4.UseDefaultBackColor = true;
            column4.UseDefaultForeColor = true;
            column4.Width = 100;
            column5.Alignment = NET.MegaGrid.enumHorAlignment.Left;
            column5.AllowSorting = true;
            column5.BackColor = System.Drawing.Color.LightGray;
            column5.CellEditType = NET.MegaGrid.enumCellEditType.TextBox;
            column5.ColumnTitle_1 = "Province/State";
            column5.ColumnTitle_2 = "";
            column5.ColumnTitle_3 = "";
            column5.ColumnTitle_4 = "";
            column5.ForeColor = System.Drawing.Color.Black;
            column5.GroupTitle = "";
            column5.UseDefaultBackColor = true;
            column5.UseDefaultForeColor = true;
            column5.Width = 122;
            column6.Alignment = NET.MegaGrid.enumHorAlignment.Left;
            column6.AllowSorting = true;
            column6.BackColor = System.Drawing.Color.LightGray;
            column6.CellEditType = NET.MegaGrid.enumCellEditType.ComboBox;
            column6.ColumnTitle_1 = "Country";
            column6.ColumnTitle_2 = "";
            column6.ColumnTitle_3 = "";
            column6.ColumnTitle_4 = "";
            column6.ForeColor = System.Drawing.Color.Black;
            column6.GroupTitle = "";
            column6.UseDefaultBackColor = true;
            column6.UseDefaultForeColor = true;
            column6.Width = 100;
            column7.Alignment = NET.MegaGrid.enumHorAlignment.Center;
            column7.AllowSorting = true;
            column7.BackColor = System.Drawing.Color.LightGray;
            column7.CellEditType = NET.MegaGrid.enumCellEditType.Image;
            column7.ColumnTitle_1 = "National Flag";
            column7.ColumnTitle_2 = "";
            column7.ColumnTitle_3 = "";
            column7.ColumnTitle_4 = "";
            column7.ForeColor = System.Drawing.Color.Black;
            column7.GroupTitle = "";
            column7.UseDefaultBackColor = true;
            column7.UseDefaultForeColor = true;
            column7.Width = 100;
            column8.Alignment = NET.MegaGrid.enumHorAlignment.Center;
            column8.AllowSorting = true;
            column8.BackColor = System.Drawing.Color.LightGray;
            column8.CellEditType = NET.MegaGrid.enumCellEditType.CheckBox;
            column8.ColumnTitle_1 = "North America?";
            column8.ColumnTitle_2 = "";
            column8.ColumnTitle_3 = "";
            column8.ColumnTitle_4 = "";
            column8.ForeColor = System.Drawing.Color.Black;
            column8.GroupTitle = "";
            column8.UseDefaultBackColor = true;
            column8.UseDefaultForeColor = true;
            column8.Width = 100;
            column9.Alignment = NET.MegaGrid.enumHorAlignment.Left;
            column9.AllowSorting = true;
            column9.BackColor = System.Drawing.Color.LightGray;
            column9.CellEditType = NET.MegaGrid.enumCellEditType.DatePicker;
            column9.ColumnTitle_1 = "Last Updated Date";
            column9.ColumnTitle_2 = "";
            column9.ColumnTitle_3 = "";
            column9.ColumnTitle_4 = "";
            column9.ForeColor = System.Drawing.Color.Black;
            column9.GroupTitle = "";
            column9.UseDefaultBackColor = true;
            column9.UseDefaultForeColor = true;
            column9.Width = 100;
            this.MegaGridCtrl.Columns.Add(column1);
            this.MegaGridCtrl.Columns.Add(column2);
            this.MegaGridCtrl.Columns.Add(column3);
            this.MegaGridCtrl.Columns.Add(column4);
            this.MegaGridCtrl.Columns.Add(column5);
            this.MegaGridCtrl.Columns.Add(column6);
            this.MegaGridCtrl.Columns.Add(column7);
            this.MegaGridCtrl.Columns.Add(column8);
            this.MegaGridCtrl.Columns.Add(column9);
            this.MegaGridCtrl.EditBatchDirtyCellBkColor = System.Drawing.Color.LightBlue;
            this.MegaGridCtrl.EditIconCancelColor = System.Drawing.Color.Red;
            this.MegaGridCtrl.EditIconGrayedoutColor = System.Drawing.SystemColors.ControlDark;
            this.MegaGridCtrl.EditIconUpdateColor = System.Drawing.Color.Green;
            this.MegaGridCtrl.EditImageCellKeepAspectRatio = true;
            this.MegaGridCtrl.EditMode = NET.MegaGrid.enumEditMode.InRow;
            this.MegaGridCtrl.EditPanelBackColor = System.Drawing.Color.Gainsboro;
            this.MegaGridCtrl.EditPanelControlWidth = 120;
            this.MegaGridCtrl.EditPanelDividerColor = System.Drawing.Color.Orange;
            this.MegaGridCtrl.EditPanelImageHeight = 30;
            this.MegaGridCtrl.EditPanelLeftLabelAlignment = false;
            this.MegaGridCtrl.EditPanelRichTextHeight = 40;
            this.MegaGridCtrl.EditPanelRowMajorOrder = true;
            this.MegaGridCtrl.EditRowEventTimeout = 5000000;
            this.MegaGridCtrl.ElasticCordColor = System.Drawing.Color.Red;
            this.MegaGridCtrl.ElasticCordType = NET.MegaGrid.enumElasticCordType.Curve;
            this.MegaGridCtrl.ElasticCordWidth = 1;
            this.MegaGridCtrl.FixedColor = System.Drawing.Color.Silver;
            this.MegaGridCtrl.FixedColumns = 0;
            this.MegaGridCtrl.FixedLeadingPart = true;
            this.MegaGridCtrl.FixedRows = 0;
            this.MegaGridCtrl.GridBackColor = System.Drawing.SystemColors.Control;
            this.MegaGridCtrl.GridLayout = NET.MegaGrid.enumGridLayout.Regular;
            this.MegaGridCtrl.GridLineColor = System.Drawing.Color.Gray;
            this.MegaGridCtrl.HeaderFont = new System.Drawing.Font("Microsoft Sans Serif", 9F);
            this.MegaGridCtrl.HeaderHeight = 24;
            this.MegaGridCtrl.HeaderHeightRatio = 1D;
            this.MegaGridCtrl.HeaderTextColor = System.Drawing.Color.Black;
            this.MegaGridCtrl.IconColor = System.Drawing.Color.DarkOrange;
            this.MegaGridCtrl.IconCrossColor = System.Drawing.Color.BlueViolet;
            this.MegaGridCtrl.LanguageOption = NET.MegaGrid.enumLanguage.ENU;
            this.MegaGridCtrl.LanguageRTL = false;
            this.MegaGridCtrl.LicenseCode = "TrialVersion";
            this.MegaGridCtrl.LinkColor = System.Drawing.Color.Yellow;
            this.MegaGridCtrl.Location = new System.Drawing.Point(10, 64);
            this.MegaGridCtrl.MarginBottomLeft = 0F;
            this.MegaGridCtrl.MarginBottomRight = 0F;
            this.MegaGridCtrl.MarginTopLeft = 0F;
            this.MegaGridCtrl.MarginTopRight = 0F;
            this.MegaGridCtrl.MoveColumnBorderColor = System.Drawing.Color.Red;
            this.MegaGridCtrl.MoveColumnOpacity = 0.5D;
            this.MegaGridCtrl.MoveColumns = true;
            this.MegaGridCtrl.Name = "MegaGridCtrl";
            this.MegaGridCtrl.NodeColor = System.Drawing.Color.Purple;
            this.MegaGridCtrl.PaddingBKColor = System.Drawing.SystemColors.ActiveCaption;
            this.MegaGridCtrl.PopupMenu = null;
            this.MegaGridCtrl.ReadOnly = false;
            this.MegaGridCtrl.ResizeColumns = true;
            this.MegaGridCtrl.RowFont = new System.Drawing.Font("Microsoft Sans Serif", 9F);
            this.MegaGridCtrl.RowHeight = 24;
            this.MegaGridCtrl.RowsCount = 0;
            this.MegaGridCtrl.RowTextColor = System.Drawing.Color.Black;
            this.MegaGridCtrl.ScrollBarArrowColor = System.Drawing.Color.Gray;
            this.MegaGridCtrl.ScrollBarBigArrow = false;
            this.MegaGridCtrl.SearchHighlightBackColor = System.Drawing.Color.Red;
            this.MegaGridCtrl.SearchHighlightTextColor = System.Drawing.Color.White;
            this.MegaGridCtrl.SearchLabelToggleColor = System.Drawing.Color.Red;
            this.MegaGridCtrl.SectionIconHeight = 16;
            this.MegaGridCtrl.SectionIconIsLeft = true;
            this.MegaGridCtrl.SectionIconWidth = 16;
            section1.BackColor = System.Drawing.Color.LightGray;
            section1.ForeColor = System.Drawing.Color.Black;
            section1.RowsCount = 1;
            section1.SectionImage = null;
            section1.SectionTitle = "North America";
            section1.UseDefaultBackColor = true;
            section1.UseDefaultForeColor = true;
            section2.BackColor = System.Drawing.Color.LightGray;
            section2.ForeColor = System.Drawing.Color.Black;
            section2.RowsCount = 1;
            section2.SectionImage = null;
            section2.SectionTitle = "Europe";
            section2.UseDefaultBackColor = true;
            section2.UseDefaultForeColor = true;
            this.MegaGridCtrl.Sections.Add(section1);
            this.MegaGridCtrl.Sections.Add(section2);
            this.MegaGridCtrl.SectionTitleFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.MegaGridCtrl.SectionTitleHeight = 24;
            this.MegaGridCtrl.SelectCellsInSameColumn = true;
            this.MegaGridCtrl.SelectMultiCells = false;
            this.MegaGridCtrl.SelectRow = false;
            this.MegaGridCtrl.ShowArrow = true;
            this.MegaGridCtrl.ShowPrintIcon = true;
            this.MegaGridCtrl.ShowSaveScreenShotIcon = true;
            this.MegaGridCtrl.Size = new System.Drawing.Size(542, 346);
            this.MegaGridCtrl.SortingIconColor = System.Drawing.Color.Green;
            this.MegaGridCtrl.SubGridHeaderBackColor = System.Drawing.SystemColors.GradientActiveCaption;
            this.MegaGridCtrl.SubGridHeaderFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.MegaGridCtrl.SubGridHeaderHeight = 20;
            this.MegaGridCtrl.SubGridHeaderTextColor = System.Drawing.Color.Black;
            this.MegaGridCtrl.SubGridSize = 2;
            this.MegaGridCtrl.SubGridSizesPattern = "7, 3, 2, 5";
            this.MegaGridCtrl.TabIndex = 18;
            this.MegaGridCtrl.UnderlinedLink = true;
            this.MegaGridCtrl.ZebraColor = System.Drawing.Color.LightGray;
            this.MegaGridCtrl.Load += new System.EventHandler(this.MegaGridEdit_Load);
            this.MegaGridCtrl.MGEditChangeRows += new NET.MegaGrid.EditGridChangeRows(this.MegaGridEdit_MGEditChangeRows);
            // 
            // EditForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(574, 454);
            this.Controls.Add(this.lblGridLayout);
            this.Controls.Add(this.cbxGridLayout);
            this.Controls.Add(this.chkAllowSections);
            this.Controls.Add(this.cbxLangs);
            this.Controls.Add(this.lblChooseLang);
            this.Controls.Add(this.button1);
            this.Controls.Add(this.MegaGridCtrl);
            this.Controls.Add(this.cbxEditModes);
            this.Controls.Add(this.lblEditMode);
            this.Controls.Add(this.btnClose);
            this.Name = "EditForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Edit Grid";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal System.Windows.Forms.ComboBox cbxEditModes;
        internal System.Windows.Forms.Label lblEditMode;
        private System.Windows.Forms.Button btnClose;
        internal NET.MegaGrid.GridControl MegaGridCtrl;
        private System.Windows.Forms.Button button1;
        internal System.Windows.Forms.ComboBox cbxLangs;
        internal System.Windows.Forms.Label lblChooseLang;
        private System.Windows.Forms.CheckBox chkAllowSections;
        private System.Windows.Forms.Label lblGridLayout;
        private System.Windows.Forms.ComboBox cbxGridLayout;
    }
}
