/*
 * Loads pipe-separated city records from a text file into in-memory lists, shows them in an
 * editable MegaGrid, applies the grid's add, update and delete requests to those lists, and writes
 * the lists back to the same file after each change. PopulateData is the single reload path. The
 * grid's Load handler sets the three combo boxes, and each combo or the sections check box re-runs
 * it, which re-reads the file, reconfigures the grid and refills the cells. When sections are on,
 * rows are split into a North America list and a Europe list by the exact text YES in their eighth
 * field; otherwise rowsArr alone is used. The MGEditChangeRows handler sends each changed row
 * through CheckError, then AddRow, UpdateRow or DeleteRow, which find rows by their Tag and finish
 * with SaveRows.
 */
using NET.MegaGrid.EArgs;
using NET.MegaGrid;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using System.IO;

namespace Demo
{
    public partial class EditForm : Form
    {
        /// <summary>
        /// Win32 shell call that writes into pszPath the relative path leading from pszFrom to
        /// pszTo, and returns false when no relative path exists, such as between different drives;
        /// CollectRowsInList uses it to store flag image paths relative to sLocDir.
        /// </summary>
        [DllImport("shlwapi.dll",CharSet=CharSet.Auto)]
        private static extern bool PathRelativePathTo([Out]StringBuilder pszPath, [In] string pszFrom, [In]int dwAttrFrom, [In] string pszTo, [In]int dwAttrTo);
            

        // This table simulates a database table that holds data which is shown in a MegaGrid control.
        //In a real case, each row on the table below would represent just one row in a database table, not one row in a MegaGrid control.
        ArrayList rowsArr = new ArrayList();
        /// <summary>
        /// Rows of the North America section in display order. PopulateData rebuilds it only while
        /// sections are on, and it is then used instead of rowsArr by searches, inserts, deletes
        /// and saves.
        /// </summary>
        ArrayList N_rowsArr = new ArrayList();
        /// <summary>
        /// Rows of the Europe section, built and used the same way as N_rowsArr, for every row
        /// whose North America field is not exactly YES.
        /// </summary>
        ArrayList E_rowsArr = new ArrayList();
        /// <summary>
        /// A name's position in this array is what the unsectioned Country cell stores; for example
        /// USA is stored as 5.
        /// </summary>
        String[] CountriesArray = { "Canada", "Denmark", "Finland", "Norway", "Russia", "USA" };
        /// <summary>
        /// Country list for section 0, where USA is stored as 1; the same name gets a different
        /// index depending on which array GetCountryIndex and SetCountryName use.
        /// </summary>
        String[] N_CountriesArray = { "Canada", "USA" };
        /// <summary>
        /// Country list for section 1; for example Finland is stored as 1 here but as 2 in
        /// CountriesArray.
        /// </summary>
        String[] E_CountriesArray = { "Denmark", "Finland", "Norway", "Russia" };

        /// <summary>
        /// PopulateData does not reset it, so tags keep rising across reloads and a tag is not
        /// handed out twice while the form is open.
        /// </summary>
        int MaxTag; //Unique identifier for each row in the grid.
        /// <summary>
        /// Reset on each load and raised to the largest ID read, so the next new row gets one more;
        /// with IDs 3, 9 and 4 in the file, the next new row gets ID 10.
        /// </summary>
        int MaxID; //Unique identifier for each row in the table.
        /// <summary>
        /// Set on each PopulateData call and used by SaveRows, which overwrites this same file.
        /// </summary>
        string sFileName;
        /// <summary>
        /// First line of the file, kept unchanged so SaveRows can write it back ahead of the data
        /// lines.
        /// </summary>
        string sHeaderRow;
        /// <summary>
        /// Application base directory; flag paths are resolved against it on load and made relative
        /// to it on save, so both steps depend on the same value.
        /// </summary>
        string sLocDir;

        public EditForm()
        {
            // Only builds the controls and wires their handlers; data is loaded later, when the
            // grid's Load event sets the combo selections.
            InitializeComponent();
        }

        /// <summary>
        /// Maps the language combo index to the grid's enum in the combo's item order. Index 10,
        /// and any value that no branch matches, including -1 before anything is selected, falls
        /// through to ESP, so adding an item to the combo means shifting the branches to match.
        /// </summary>
        void ConfigureLang()
        {
            int iIdxLang = cbxLangs.SelectedIndex;
            if (iIdxLang == 0)
                MegaGridCtrl.LanguageOption = enumLanguage.CHS;
            else if (iIdxLang == 1)
                MegaGridCtrl.LanguageOption = enumLanguage.CHT;
            else if (iIdxLang == 2)
                MegaGridCtrl.LanguageOption = enumLanguage.ENU;
            else if (iIdxLang == 3)
                MegaGridCtrl.LanguageOption = enumLanguage.FRA;
            else if (iIdxLang == 4)
                MegaGridCtrl.LanguageOption = enumLanguage.DEU;
            else if (iIdxLang == 5)
                MegaGridCtrl.LanguageOption = enumLanguage.ITA;
            else if (iIdxLang == 6)
                MegaGridCtrl.LanguageOption = enumLanguage.JPN;
            else if (iIdxLang == 7)
                MegaGridCtrl.LanguageOption = enumLanguage.KOR;
            else if (iIdxLang == 8)
                MegaGridCtrl.LanguageOption = enumLanguage.PTG;
            else if (iIdxLang == 9)
                MegaGridCtrl.LanguageOption = enumLanguage.RUS;
            else
                MegaGridCtrl.LanguageOption = enumLanguage.ESP;
        }

        /// <summary>
        /// Each assignment moves a combo off -1 and raises its SelectedIndexChanged, so
        /// PopulateData runs three times here. The first run happens while the language and layout
        /// combos are still at -1, and only the last run sees all three selections.
        /// </summary>
        private void MegaGridEdit_Load(object sender, EventArgs e)
        {
            cbxEditModes.SelectedIndex = 0; //InRow
            cbxLangs.SelectedIndex = 2; //ENG
            cbxGridLayout.SelectedIndex = 0; //Lake Baikal
        }

        /// <summary>
        /// Any option change refills the grid from the file, so the grid then shows what SaveRows
        /// last wrote.
        /// </summary>
        private void cbxLangs_SelectedIndexChanged(object sender, EventArgs e)
        {
            PopulateData();
        }

        /// <summary>
        /// EditMode is applied only inside PopulateData, so changing the mode needs the full
        /// reload.
        /// </summary>
        private void cbxEditModes_SelectedIndexChanged(object sender, EventArgs e)
        {            
            PopulateData();
        }

        /// <summary>
        /// Toggling sections re-splits the rows into the section lists, which happens only during
        /// the reload.
        /// </summary>
        private void chkAllowSections_CheckedChanged(object sender, EventArgs e)
        {
            PopulateData();
        }

        /// <summary>
        /// PopulateData passes the layout index straight to ConfigureGridLayout.SetLayout.
        /// </summary>
        private void cbxGridLayout_SelectedIndexChanged(object sender, EventArgs e)
        {
            PopulateData();
        }

        /// <summary>
        /// Rebuilds every in-memory list from the file and reconfigures the grid. Exceptions from
        /// reading the file, or from an ID that Convert.ToInt16 cannot parse or that falls outside
        /// Int16, propagate to the caller.
        /// </summary>
        private void PopulateData()
        {
            sLocDir = AppDomain.CurrentDomain.BaseDirectory;
            // GetFullPath collapses the two parent steps; for example a base directory
            // X\bin\Debug\ resolves to X\misc\EditCities.txt.
            sFileName = Path.GetFullPath(Path.Combine(sLocDir, @"..\..\misc\")) + "EditCities.txt";
            
            //Then we need to populate the table in memory from the file.
            String[] sLines = File.ReadAllLines(sFileName, Encoding.UTF8);
            int iLine = 0;
            // New lists drop everything loaded before, including rows added since the last load
            // that were held only in the section lists.
            rowsArr = new ArrayList();
            N_rowsArr = new ArrayList();
            E_rowsArr = new ArrayList();
            // Starting at -1 means that, with no data rows, the first added row gets ID 0.
            MaxID = -1;
            foreach (String sLine in sLines)
            {
                if (iLine == 0)
                    sHeaderRow = sLine;
                else
                {
                    // Only lines with exactly nine pipe-separated fields become rows. Any other
                    // line, blank ones included, is dropped here and is therefore absent from the
                    // file after the next save.
                    String[] cols = sLine.Split('|');
                    EditRow editRow = new EditRow();
                    if (cols.Length == 9)
                    {
                        // Tag and ID differ: Tag is the key the grid sends back with updates and
                        // deletes, while ID is the value shown and saved.
                        editRow.Tag = MaxTag;
                        MaxTag++;
                        editRow.ID = Convert.ToInt16(cols[0]);
                        if (editRow.ID > MaxID)
                            MaxID = editRow.ID;
                        editRow.Latitude = cols[1].Trim();
                        editRow.Longitude = cols[2].Trim();
                        editRow.City = cols[3].Trim();
                        editRow.ProvState = cols[4].Trim();
                        // Country is not trimmed; GetCountryIndex needs an exact match against the
                        // country arrays, and a name it does not find gives the cell -1.
                        editRow.Country = cols[5];

                        String sNationalFlagImage;
                        try
                        {
                            sNationalFlagImage = cols[6].Trim();
                            // A relative flag path is resolved against sLocDir, the folder that
                            // saving makes it relative to.
                            if (sNationalFlagImage != "")
                                editRow.NationalFlagImage = Path.GetFullPath(Path.Combine(sLocDir, sNationalFlagImage));
                        }
                        catch (Exception)
                        {
                            // A path that GetFullPath rejects, for example one with invalid
                            // characters, leaves the flag cell empty and the load continues.
                            editRow.NationalFlagImage = "";
                        }
                        // Kept as written; only the exact text YES puts a row in the North America
                        // section below.
                        editRow.IsNorthAmerica = cols[7].Trim();
                        editRow.LastUpdatedDate = cols[8].Trim();

                        rowsArr.Add(editRow);
                    }
                }
                iLine++;
            }
            
            // The grid is made editable again on every reload.
            MegaGridCtrl.ReadOnly = false;

            //Reset the EditMode property on the MegaGrid control according to the combo selection
            MegaGridCtrl.EditMode = (enumEditMode)(cbxEditModes.SelectedIndex + 1);

            //Configures the UI language for the edit widgets
            ConfigureLang();

            //Configures the grid layout based on what is selected in the grid layout combo box 
            ConfigureGridLayout.SetLayout(MegaGridCtrl, cbxGridLayout.SelectedIndex);

            // With sections on, each section's row count comes from counting YES rows against all
            // other rows; for example 3 YES rows out of 10 give section 0 three rows and section 1
            // seven.
            if (chkAllowSections.Checked)
            {
                MegaGridCtrl.AllowSections = true;
                MegaGridCtrl.AllowSectionIcon = true;
                MegaGridCtrl.SectionIconHeight = 16;
                MegaGridCtrl.SectionIconWidth = 16;

                //Find out how many NA there are and how many EA are...
                int iNA = 0;
                int iEA = 0;
                for (int iRow = 0; iRow <= rowsArr.Count - 1; iRow++)
                {
                    EditRow editRow = (EditRow)rowsArr[iRow];
                    if (editRow.IsNorthAmerica.CompareTo("YES") == 0)
                        iNA = iNA + 1;
                    else
                        iEA = iEA + 1;
                }

                MegaGridCtrl.Sections[0].RowsCount = iNA;
                // The previous reload's icons are released before new ones are read.
                if (MegaGridCtrl.Sections[0].SectionImage != null) MegaGridCtrl.Sections[0].SectionImage.Dispose();
                if (MegaGridCtrl.Sections[1].SectionImage != null) MegaGridCtrl.Sections[1].SectionImage.Dispose();
                // Icons are read from the same misc folder as the data file, and Image.FromFile
                // throws if either file is missing.
                MegaGridCtrl.Sections[0].SectionImage = Image.FromFile(Path.GetFullPath(Path.Combine(sLocDir, @"..\..\misc\")) + "Icon_N.png");
                MegaGridCtrl.Sections[1].RowsCount = iEA;
                MegaGridCtrl.Sections[1].SectionImage = Image.FromFile(Path.GetFullPath(Path.Combine(sLocDir, @"..\..\misc\")) + "Icon_E.png");
            }
            else
            {
                MegaGridCtrl.AllowSections = false;
                // Without sections the grid holds exactly one row per loaded record.
                MegaGridCtrl.RowsCount = rowsArr.Count;
            }

            //Configure masks for Latitude and Longitude.
            MegaGridCtrl.ConfigureCellMaskedTextBox(-1, 1, true, MaskFormat.IncludeLiterals, false, true, "00°00'N", '\0', '_', false, false, true, RightToLeft.No, HorizontalAlignment.Left, MaskFormat.IncludeLiterals, false);
            // The latitude mask above ends in the literal N, while this one ends in ?, an optional
            // letter in MaskedTextBox masks, which CheckError limits to E or W. Both masks place
            // digits at positions 0, 1, 3 and 4, which are the positions IsValidMaskedValue tests.
            MegaGridCtrl.ConfigureCellMaskedTextBox(-1, 2, true, MaskFormat.IncludeLiterals, false, true, "00°00'?", '\0', '_', false, false, true, RightToLeft.No, HorizontalAlignment.Left, MaskFormat.IncludeLiterals, false);

            //Configure combo boxes for Country column.
            if (chkAllowSections.Checked)
            {                
                // Each section's Country cell offers only that section's countries, so the stored
                // index refers to N_CountriesArray or E_CountriesArray.
                ArrayList N_List = new ArrayList(); //North American countries
                N_List.AddRange(N_CountriesArray);
                MegaGridCtrl.ConfigureCellComboBox(0, 5, N_List);

                ArrayList E_List = new ArrayList(); //European countries
                E_List.AddRange(E_CountriesArray);
                MegaGridCtrl.ConfigureCellComboBox(1, 5, E_List);
            }
            else
            {
                // Section index -1 gives the unsectioned grid the full country list.
                ArrayList sList = new ArrayList(); //All countries
                sList.AddRange(CountriesArray);
                MegaGridCtrl.ConfigureCellComboBox(-1, 5, sList);
            }

            //Configure date picker for the Last Updated Date column.
            DateTime MaxAllowedDate = new DateTime(3000, 12, 1);
            // Allowed range is 2000-12-01 to 3000-12-01. The yyyy-MM-dd format here matches the
            // format CheckError parses and the text saved to the file.
            DateTime MinAllowedDate = new DateTime(2000, 12, 1);
            MegaGridCtrl.ConfigureCellDatePicker(-1, 8, MaxAllowedDate, MinAllowedDate, DateTimePickerFormat.Custom, "yyyy-MM-dd");

            // Called after every column editor is configured and before any cell is filled.
            MegaGridCtrl.ConfigureAllGrids();
            MegaGridCtrl.UpdateEditColumns();

            // With no rows the grid is cleared instead of filled.
            if (MegaGridCtrl.RowsCount == 0)
                MegaGridCtrl.ClearGrid();
            else
            {
                //Fill the grid with all records from the table on the RowsArr array.
                int iRowInNAList = 0;
                int iRowInEAList = 0;
                // iSectionIndex -1 selects the unsectioned grid, while 0 and 1 select the North
                // America and Europe sections, in the order they were added in the designer.
                int iSectionIndex = 0;
                int iPos = 0;

                //Fill the grid.
                for (int iRowInTable = 0; iRowInTable <= rowsArr.Count - 1; iRowInTable++)
                {
                    // Walking rowsArr in file order keeps each section in file order; rows YES,
                    // NO, YES go to section 0 position 0, section 1 position 0 and section 0
                    // position 1.
                    EditRow editRow = (EditRow)rowsArr[iRowInTable];
                    if (chkAllowSections.Checked)
                    {
                        if (editRow.IsNorthAmerica.CompareTo("YES") == 0)
                        {
                            // The section lists hold the same EditRow objects as rowsArr, so an
                            // in-place update changes the row in both lists.
                            N_rowsArr.Add(editRow);
                            iSectionIndex = 0;
                            iPos = iRowInNAList;
                        }
                        else
                        {
                            E_rowsArr.Add(editRow);
                            iSectionIndex = 1;
                            iPos = iRowInEAList;
                        }
                    }
                    else
                    {
                        iSectionIndex = -1;
                        iPos = iRowInTable;
                    }

                    //Configure row's Tag
                    MegaGridCtrl.ConfigureEditRow(iSectionIndex, iPos, editRow.Tag);
                    
                    //Configure row's cells
                    MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 0, Convert.ToString(editRow.ID));
                    MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 1, editRow.Latitude);
                    MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 2, editRow.Longitude);
                    MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 3, editRow.City);
                    MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 4, editRow.ProvState);
                    // The Country cell holds an index, not a name, and which array it indexes
                    // depends on the section; SetCountryName turns edited indexes back into names.
                    if (iSectionIndex == -1)
                        MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 5, Convert.ToString(GetCountryIndex(CountriesArray, editRow.Country)));
                    else if (iSectionIndex == 0)
                        MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 5, Convert.ToString(GetCountryIndex(N_CountriesArray, editRow.Country)));
                    else
                        MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 5, Convert.ToString(GetCountryIndex(E_CountriesArray, editRow.Country)));

                    MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 6, editRow.NationalFlagImage);
                    // The check column receives the stored text upper-cased.
                    MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 7, editRow.IsNorthAmerica.ToUpper());
                    MegaGridCtrl.ConfigureEditCell(iSectionIndex, iPos, 8, editRow.LastUpdatedDate);

                    // The counters advance only after the row is written, so each section's
                    // positions start at 0 and rise by one.
                    if (chkAllowSections.Checked)
                    {
                        if (editRow.IsNorthAmerica.CompareTo("YES") == 0)
                            iRowInNAList = iRowInNAList + 1;
                        else
                            iRowInEAList = iRowInEAList + 1;
                    }
                }
            }            
        }

        /// <summary>
        /// Linear, exact, case-sensitive search that returns the position of the first match, or -1
        /// when the name is absent or the array is empty.
        /// </summary>
        int GetCountryIndex(String[] CArray, String CountryName)
        {
            int iRow = 0;
            while (iRow < CArray.Length)
            {
                if (CountryName == CArray[iRow])
                    return iRow;
                iRow++;
            }
            return -1;
        }
        /// <summary>
        /// Tests the two characters before and the two after the third character of a masked value;
        /// for 45°30'N it tests 4, 5, 3 and 0 and skips the degree sign. Requires at least five
        /// characters, or Substring throws.
        /// </summary>
        bool IsValidMaskedValue(String sOrigStr)
        {
            char c4 = Convert.ToChar(sOrigStr.Substring(0, 1));
            char c5 = Convert.ToChar(sOrigStr.Substring(1, 1));
            char c2 = Convert.ToChar(sOrigStr.Substring(3, 1));
            char c3 = Convert.ToChar(sOrigStr.Substring(4, 1));            
            return (char.IsDigit(c4) && char.IsDigit(c5) && char.IsDigit(c2) && char.IsDigit(c3));
        }
        /// <summary>
        /// Validates only the cells the grid reports as changed and collects one line per problem;
        /// an empty result means the row passes. Each cell is matched by both its column title and
        /// its original column index, so a cell whose title or index differs from these pairs is
        /// not checked.
        /// </summary>
        string CheckError(EventEditGridRow objEEGR)
        {
            String sErrorStr = "";
            ArrayList ChangesList = objEEGR.CellsList;
            int iNum = ChangesList.Count;
            int iPos = 0;
            while (iPos <= iNum - 1)
            {
                EventEditGridCell changedCell = (EventEditGridCell)ChangesList[iPos];
                String sNewValue = changedCell.NewValue;

                if (changedCell.ColumnName == "Latitude" && changedCell.OrigColumnIndex == 1)
                {
                    if (!IsValidMaskedValue(sNewValue))
                        sErrorStr = sErrorStr + sNewValue + " is not a valid latitude value." + Environment.NewLine;
                }
                else if (changedCell.ColumnName == "Longitude" && changedCell.OrigColumnIndex == 2)
                {
                    char c;
                    // The last character is the optional letter of the longitude mask; 12°30'E
                    // passes and 12°30'X fails.
                    c = Convert.ToChar(sNewValue.Substring(sNewValue.Length - 1, 1));
                    if (!IsValidMaskedValue(sNewValue) || (Convert.ToChar(c) != 'E' && Convert.ToChar(c) != 'W'))
                        sErrorStr = sErrorStr + sNewValue + " is not a valid longitude value." + Environment.NewLine;
                }
                else if (changedCell.ColumnName == "City" && changedCell.OrigColumnIndex == 3)
                {
                    if (sNewValue.Trim().Length == 0)
                        sErrorStr = sErrorStr + "City is empty." + Environment.NewLine;
                }
                else if (changedCell.ColumnName == "Province/State" && changedCell.OrigColumnIndex == 4)
                {
                    if (sNewValue.Trim().Length == 0)
                        sErrorStr = sErrorStr + "Province/State is empty." + Environment.NewLine;
                }
                else if (changedCell.ColumnName == "Country" && changedCell.OrigColumnIndex == 5)
                {
                    if (sNewValue.Trim().Length == 0)
                        sErrorStr = sErrorStr + "Country is empty." + Environment.NewLine;
                }
                else if (changedCell.ColumnName == "North America?" && changedCell.OrigColumnIndex == 7)
                {
                    // The YES or NO value is checked against the section or grid the row belongs
                    // to, through CheckContinent.
                    String sErrorContinent = CheckContinent(objEEGR, sNewValue.Trim());
                    if (sErrorContinent != "")
                        sErrorStr = sErrorStr + sErrorContinent + Environment.NewLine;
                }
                else if (changedCell.ColumnName == "Last Updated Date" && changedCell.OrigColumnIndex == 8)
                {
                    // An empty date is reported. A value that does not parse as yyyy-MM-dd adds no
                    // message, and only a parsed date later than the current local time is
                    // rejected.
                    if (sNewValue == "")
                    {
                        sErrorStr = sErrorStr + "Last Updated Date was not specified" + Environment.NewLine;
                    }
                    else
                    {
                        try
                        {
                            DateTime dateValue = DateTime.ParseExact(sNewValue, "yyyy-MM-dd", null);
                            if (dateValue > DateTime.Now)
                                sErrorStr = sErrorStr + "Last Updated Date can not be greater than today." + Environment.NewLine;
                        }
                        catch (Exception) { }
                    }
                }
                iPos = iPos + 1;
            }
            return sErrorStr;
        }
               
        /// <summary>
        /// Returns an error when YES or NO contradicts where the row sits: section 0 or index 0
        /// must be YES, and section 1 or index 1 must be NO. With GridIndex -1 the SectionIndex
        /// decides; otherwise GridIndex decides, and only while sections are on, so without
        /// sections any value passes.
        /// </summary>
        string CheckContinent(EventEditGridRow objEEGR, String sCellValue)
        {
            if (objEEGR.GridIndex == -1)
            {
                if ((objEEGR.SectionIndex == 0 && sCellValue == "NO") || (objEEGR.SectionIndex == 1 && sCellValue == "YES"))
                    return "Invalid value for \"In North America?\"";
            }
            else
            {
                if (chkAllowSections.Checked)
                {
                    if ((objEEGR.GridIndex == 0 && sCellValue == "NO") || (objEEGR.GridIndex == 1 && sCellValue == "YES"))
                        return "Invalid value for \"In North America?\"";
                }
            }
            return "";
        }

        /// <summary>
        /// Turns the index held by the Country cell back into a name, choosing the array by the
        /// same section and grid rules as CheckContinent; for example value 1 in section 0 gives
        /// USA. Expects an index that lies inside the chosen array.
        /// </summary>
        void SetCountryName(EventEditGridRow objEEGR, EditRow objRow, String sCellValue)
        {
            if (objEEGR.GridIndex == -1)
            {
                if (objEEGR.SectionIndex == -1)
                    objRow.Country = CountriesArray[Convert.ToInt16(sCellValue)];
                else if (objEEGR.SectionIndex == 0)
                    objRow.Country = N_CountriesArray[Convert.ToInt16(sCellValue)];
                else
                    objRow.Country = E_CountriesArray[Convert.ToInt16(sCellValue)];
            }
            else
            {
                if (chkAllowSections.Checked)
                {
                    if (objEEGR.GridIndex == 0)
                        objRow.Country = N_CountriesArray[Convert.ToInt16(sCellValue)];
                    else
                        objRow.Country = E_CountriesArray[Convert.ToInt16(sCellValue)];
                }
                else
                {
                    objRow.Country = CountriesArray[Convert.ToInt16(sCellValue)];
                }
            }
        }
        
        /// <summary>
        /// Copies only the changed cells into the row, matching them by title and index the same
        /// way CheckError does. ID is not copied, and Country goes through SetCountryName so that
        /// the row stores a name.
        /// </summary>
        void FillEditRow(EventEditGridRow objEEGR, EditRow objRow)
        {
            String sNewValue;
            ArrayList ChangesList = objEEGR.CellsList;
            int iNum = ChangesList.Count;
            int iPos = 0;
            while (iPos <= iNum - 1)
            {
                EventEditGridCell changedCell = (EventEditGridCell)ChangesList[iPos];
                sNewValue = changedCell.NewValue;
                if (changedCell.ColumnName == "Latitude" && changedCell.OrigColumnIndex == 1)
                    objRow.Latitude = sNewValue;
                else if (changedCell.ColumnName == "Longitude" && changedCell.OrigColumnIndex == 2)
                    objRow.Longitude = sNewValue;
                else if (changedCell.ColumnName == "City" && changedCell.OrigColumnIndex == 3)
                    objRow.City = sNewValue;
                else if (changedCell.ColumnName == "Province/State" && changedCell.OrigColumnIndex == 4)
                    objRow.ProvState = sNewValue;
                else if (changedCell.ColumnName == "Country" && changedCell.OrigColumnIndex == 5)
                    SetCountryName(objEEGR, objRow, sNewValue);
                else if (changedCell.ColumnName == "National Flag" && changedCell.OrigColumnIndex == 6)
                    objRow.NationalFlagImage = sNewValue;
                else if (changedCell.ColumnName == "North America?" && changedCell.OrigColumnIndex == 7)
                    objRow.IsNorthAmerica = sNewValue;
                else if (changedCell.ColumnName == "Last Updated Date" && changedCell.OrigColumnIndex == 8)
                    objRow.LastUpdatedDate = sNewValue;
                iPos = iPos + 1;
            }
        }
        
        /// <summary>
        /// The pipe is the file's field separator, so a pipe typed into City or Province/State
        /// would split the saved line into more than nine fields and the next load would drop it;
        /// for example Saint|Paul is saved as SaintPaul.
        /// </summary>
        string RemoveBars(String sOrigStr)
        {
            return sOrigStr.Replace("|","");
        }

        /// <summary>
        /// Appends one file line per row to sLines, with the fields in the order PopulateData reads
        /// them.
        /// </summary>
        void CollectRowsInList(ArrayList editRows, ref String sLines)
        {
            String sCompStr;
            for (int iPos = 0; iPos <= editRows.Count - 1; iPos++)
            {
                EditRow editRow = (EditRow)editRows[iPos];

                sCompStr = Convert.ToString(editRow.ID);
                sCompStr = sCompStr + "|" + editRow.Latitude;
                sCompStr = sCompStr + "|" + editRow.Longitude;
                sCompStr = sCompStr + "|" + RemoveBars(editRow.City);
                sCompStr = sCompStr + "|" + RemoveBars(editRow.ProvState);
                sCompStr = sCompStr + "|" + editRow.Country;

                try
                {
                    StringBuilder sPath = new StringBuilder(256);
                    // The arguments 16 and 128 are the Win32 directory and normal-file attributes,
                    // so the flag path is stored relative to the base directory. When no relative
                    // path can be made, the stored path is kept as it is.
                    if (PathRelativePathTo(sPath, sLocDir, 16, editRow.NationalFlagImage, 128))
                        sCompStr = sCompStr + "|" + sPath;
                    else
                        sCompStr = sCompStr + "|" + editRow.NationalFlagImage;
                }
                catch (Exception)
                {
                    // If the native call throws, the path is written unchanged.
                    sCompStr = sCompStr + "|" + editRow.NationalFlagImage;
                }

                sCompStr = sCompStr + "|" + editRow.IsNorthAmerica;
                sCompStr = sCompStr + "|" + editRow.LastUpdatedDate + Environment.NewLine;
                sLines = sLines + sCompStr;
            }
        }

        /// <summary>
        /// Rewrites the whole file from the header and the current lists. With sections on, all
        /// North America rows are written before all Europe rows, so the file can lose its original
        /// interleaving. Write errors are ignored, and the in-memory lists keep the change.
        /// </summary>
        void SaveRows()
        {
            String sLines = sHeaderRow + Environment.NewLine;

            if (chkAllowSections.Checked)
            {
                CollectRowsInList(N_rowsArr, ref sLines);
                CollectRowsInList(E_rowsArr, ref sLines);
            }
            else
            {
                CollectRowsInList(rowsArr, ref sLines);
            }

            try
            {
                File.WriteAllText(sFileName, sLines);
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Tags are compared as strings because the grid passes its tag as an object. RowPos
        /// returns the position of the match, or -1 together with a null result.
        /// </summary>
        EditRow SearchRowInList(ArrayList editRows, Object Tag, ref int RowPos)
        {
            int iCount = editRows.Count;
            int iPos = 0;            
            while (iPos <= iCount - 1)
            {
                EditRow editRow = (EditRow)editRows[iPos];
                if (Convert.ToString(editRow.Tag) == Convert.ToString(Tag))
                {
                    RowPos = iPos;
                    return editRow;
                }
                iPos = iPos + 1;
            }
            RowPos = -1;
            return null;
        }

        /// <summary>
        /// Picks the list the same way AddRow and DeleteRow do: with sections on, section 0 or
        /// index 0 means N_rowsArr and anything else means E_rowsArr; without sections rowsArr is
        /// searched.
        /// </summary>
        EditRow SearchRow(EventEditGridRow objEEGR, ref int RowPos)
        {
            ArrayList rows;
            if (chkAllowSections.Checked)
            {
                if (objEEGR.GridIndex == -1)
                {
                    if (objEEGR.SectionIndex == 0)
                        rows = N_rowsArr;
                    else
                        rows = E_rowsArr;
                }
                else
                {
                    if (objEEGR.GridIndex == 0)
                        rows = N_rowsArr;
                    else
                        rows = E_rowsArr;
                }
                return SearchRowInList(rows, objEEGR.Tag, ref RowPos);
            }
            else //Regular case
            {
                return SearchRowInList(rowsArr, objEEGR.Tag, ref RowPos);
            }
        }

        /// <summary>
        /// Inserts a new row that has passed validation, then saves; always returns true.
        /// </summary>
        bool AddRow(EventEditGridRow objEEGR)
        {
            if(objEEGR.OnBorder)
                objEEGR.UseNextCopyGrid = true;

            ArrayList ChangesList = objEEGR.CellsList;
            int iNum = ChangesList.Count;
            int iPos = 0;
            while (iPos <= iNum - 1)
            {                
                EventEditGridCell changedCell = (EventEditGridCell)ChangesList[iPos];
                // Writing the new ID into the changed ID cell passes it back to the grid, since
                // FillEditRow does not copy the ID.
                if (changedCell.ColumnName == "ID" && changedCell.OrigColumnIndex == 0)
                    changedCell.NewValue = Convert.ToString(MaxID + 1);                
                iPos = iPos + 1;
            }

            EditRow editRow = new EditRow();
            FillEditRow(objEEGR, editRow);
            // With MaxID 12 the row gets ID 13, and MaxID becomes 13.
            editRow.ID = MaxID + 1;
            MaxID = MaxID + 1;            

            editRow.Tag = MaxTag;
            // Handing the tag back to the grid lets later update and delete events for this row
            // find it through SearchRow.
            objEEGR.Tag = MaxTag;

            // The insert position comes from MainRowIndex when GridIndex is -1 and from RowIndex
            // otherwise; a position outside the list, including one equal to its count, appends
            // instead.
            if (chkAllowSections.Checked)
            {
                if (objEEGR.GridIndex == -1)
                {
                    if (objEEGR.SectionIndex == 0)
                    {
                        if (objEEGR.MainRowIndex >= 0 && objEEGR.MainRowIndex < N_rowsArr.Count)
                            N_rowsArr.Insert(Convert.ToInt32(objEEGR.MainRowIndex), editRow);
                        else
                            N_rowsArr.Add(editRow);
                    }
                    else
                    {
                        if (objEEGR.MainRowIndex >= 0 && objEEGR.MainRowIndex < E_rowsArr.Count)
                            E_rowsArr.Insert(Convert.ToInt32(objEEGR.MainRowIndex), editRow);
                        else
                            E_rowsArr.Add(editRow);
                    }
                }
                else
                {
                    if (objEEGR.GridIndex == 0)
                    {
                        if (objEEGR.RowIndex >= 0 && objEEGR.RowIndex < N_rowsArr.Count)
                            N_rowsArr.Insert(Convert.ToInt32(objEEGR.RowIndex), editRow);
                        else
                            N_rowsArr.Add(editRow);
                    }
                    else
                    {
                        if (objEEGR.RowIndex >= 0 && objEEGR.RowIndex < E_rowsArr.Count)
                            E_rowsArr.Insert(Convert.ToInt32(objEEGR.RowIndex), editRow);
                        else
                            E_rowsArr.Add(editRow);
                    }
                }
            }
            else //Regular Case
            {
                // Without sections the row goes into rowsArr only.
                if (objEEGR.MainRowIndex >= 0 && objEEGR.MainRowIndex < rowsArr.Count)
                    rowsArr.Insert(Convert.ToInt32(objEEGR.MainRowIndex), editRow);
                else
                    rowsArr.Add(editRow);
            }

            SaveRows();

            // Raised only after saving, so the tag just used is not handed out again.
            MaxTag = MaxTag + 1;

            return true;
        }

        /// <summary>
        /// Edits the found row in place and saves; returns false when the tag matches no row in the
        /// chosen list.
        /// </summary>
        bool UpdateRow(EventEditGridRow objEEGR)
        {
            int RowPos = 0;
            EditRow editRow = SearchRow(objEEGR, ref RowPos);
            if (RowPos == -1)
            {
                return false;
            }
            
            FillEditRow(objEEGR, editRow);
            SaveRows();

            return true;
        }

        /// <summary>
        /// Removes the found row from the list SearchRow searched, choosing that list again by the
        /// same rules, then saves; returns false when the tag is unknown.
        /// </summary>
        bool DeleteRow(EventEditGridRow objEEGR)
        {
            int RowPos = 0;
            EditRow editRow = SearchRow(objEEGR, ref RowPos);
            if (RowPos == -1)
            {
                return false;
            }

            ArrayList rows = rowsArr;
            if (chkAllowSections.Checked)
            {
                if (objEEGR.GridIndex == -1)
                {
                    if (objEEGR.SectionIndex == 0)
                        rows = N_rowsArr;
                    else
                        rows = E_rowsArr;
                }
                else
                {
                    if (objEEGR.GridIndex == 0)
                        rows = N_rowsArr;
                    else
                        rows = E_rowsArr;
                }                
            }
            // Under sections only the section list loses the row. rowsArr keeps it until the next
            // reload, but SaveRows does not read rowsArr while sections are on.
            rows.RemoveAt(RowPos);
            SaveRows();

            return true;
        }

        /// <summary>
        /// Handles each row the grid reports and sets Success on it, plus Message on failure, for
        /// the grid to read. Flag 1 adds and flag 2 updates, both after validation; any other Flag
        /// is handled as a delete without validation.
        /// </summary>
        private void MegaGridEdit_MGEditChangeRows(object s, EditChangeRowsEventArgs e)
        {
            int RowNum = e.RowsList.Count;

            String sMessageWithoutTag;
            String sMessageWithTag;
            String sErrorMsg;

            int iPos = 0;
            while (iPos <= RowNum - 1)
            {
                EventEditGridRow objEEGR = (EventEditGridRow)e.RowsList[iPos];

                //The sMessageWithoutTag and sMessageWithTag objects below are here to allow for a very friendly message in the
                //case the user atempted an action that caused a fail.
                sMessageWithoutTag = "Row with index " + Convert.ToString(objEEGR.RowIndex);                
                // New rows have no tag yet, so their messages use only the row index.
                sMessageWithTag = "Row with index " + Convert.ToString(objEEGR.RowIndex) + " and tag " + Convert.ToString(objEEGR.Tag);
                
                //Flag 1 = added new row, 2 = updated row
                if (objEEGR.Flag == 1 ||
                    objEEGR.Flag == 2)
                {
                    sErrorMsg = CheckError(objEEGR);
                    if (sErrorMsg != "")
                    {
                        objEEGR.Success = false;
                        if (objEEGR.Flag == 1)
                            objEEGR.Message = sMessageWithoutTag + " - " + sErrorMsg;
                        else
                            objEEGR.Message = sMessageWithTag + " - " + sErrorMsg;
                    }
                    else
                    {
                        if (objEEGR.Flag == 1)
                        {
                            // AddRow always reports true, so its result is not checked.
                            AddRow(objEEGR);
                            objEEGR.Success = true;
                        }
                        else//Updated
                        {
                            if(!UpdateRow(objEEGR))
                            {
                                objEEGR.Success = false;
                                objEEGR.Message = sMessageWithTag + " - " + "Can't update current row due to invalid row tag";
                            }
                            else
                            {
                                objEEGR.Success = true;
                            }
                        }                        
                    }
                }
                else
                {
                    if (!DeleteRow(objEEGR))
                    {
                        objEEGR.Success = false;
                        objEEGR.Message = sMessageWithTag + " - " + "Can't delete current row due to invalid row tag";
                    }
                    else
                    {
                        objEEGR.Success = true;
                    }
                }
                iPos = iPos + 1;
            }

            //Don't remove the line below.
            //It should be called when all data manipulation is over on the event MGEditChangeRows!
            e.Done = true;
        }

        private void button1_Click(object sender, EventArgs e)
        {
            // Closes the form.
            this.Close();
        }        
    }
}
