Imports NET.MegaGrid
Imports NET.MegaGrid.EArgs

Imports System.IO
Imports System.Text

Namespace Demo
''' <summary>
''' Form that loads cities from a '|' separated text file into MegaGridEdit and writes every added,
''' changed or deleted row back to the same file. The file is reread on every option change, so it
''' is the only state carried between modes.
''' </summary>
Public Class EditModeForm
    ''' <summary>
    ''' Row tags are handed out from 100 upward on each load and never reused within a load. For
    ''' example, three data rows get tags 100, 101 and 102, and the next added row gets 103.
    ''' </summary>
    Private MaxTag As Integer
    ''' <summary>
    ''' Highest ID seen in the file. A new row is given MaxID + 1.
    ''' </summary>
    Private MaxID As Integer
    Private rowsArr As New ArrayList ' Array to hold all edit rows
    Private N_rowsArr As New ArrayList ' Array to hold all North American Rows in case of sections is allowed
    Private E_rowsArr As New ArrayList ' Array to hold all European Rows in case of sections is allowed
    Dim sFileName As String ' file name whose rows will be shown
    Dim sLocDir As String  ' location of application directory 
    Dim sHeaderRow As String ' header row of the control
    ''' <summary>
    ''' Used when saving to turn the flag image path into one relative to the application directory.
    ''' </summary>
    Declare Auto Function PathRelativePathTo Lib "shlwapi.dll" (ByVal pszPath As StringBuilder, ByVal pszFrom As String, ByVal dwAttrFrom As Integer, _
                                                                           ByVal pszTo As String, ByVal dwAttrTo As Integer) As Boolean ' function to make path relative

    ' This array will be used as the list of countries in case no sections is used 
    Dim CountriesArray() As String = {"Canada", "Denmark", "Finland", "Norway", "Russia", "USA"}
    ' This array will be used as the list of countries in case sections is used for North American countries
    Dim N_CountriesArray() As String = {"Canada", "USA"}
    ' This array will be used as the list of countries in case sections is used for European countries
    Dim E_CountriesArray() As String = {"Denmark", "Finland", "Norway", "Russia"}

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub EditModeForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        sLocDir = AppDomain.CurrentDomain.BaseDirectory
        ' This must be set before the SelectedIndex assignments below. Each of them raises
        ' SelectedIndexChanged and so runs PopulateData, which reads this file.
        sFileName = Path.GetFullPath(Path.Combine(sLocDir, "..\..\misc\")) + "EditCities.txt"
        ' The first reload runs while cbxLangs and cbxGridLayout still have index -1.
        ' ConfigureLang maps -1 to Spanish until the next assignment reloads again.
        cbxEditModes.SelectedIndex = 0 ' InRow
        cbxLangs.SelectedIndex = 2 ' English
        cbxGridLayout.SelectedIndex = 0 ' LakeBaikal
    End Sub

    Private Sub cbxEditModes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxEditModes.SelectedIndexChanged
        PopulateData()
    End Sub

    Private Sub cbxLangs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxLangs.SelectedIndexChanged
        PopulateData()
    End Sub

    Private Sub chkAllowSections_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllowSections.CheckedChanged
        PopulateData()
    End Sub

    Private Sub cbxGridLayout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxGridLayout.SelectedIndexChanged
        PopulateData()
    End Sub

    Private Sub ConfigureLang()
        ' Each case must follow the item order of cbxLangs. Case Else takes index 10 and also -1.
        Select Case cbxLangs.SelectedIndex
            Case 0
                MegaGridEdit.LanguageOption = enumLanguage.ChineseSimplified
            Case 1
                MegaGridEdit.LanguageOption = enumLanguage.ChineseTraditional
            Case 2
                MegaGridEdit.LanguageOption = enumLanguage.English
            Case 3
                MegaGridEdit.LanguageOption = enumLanguage.French
            Case 4
                MegaGridEdit.LanguageOption = enumLanguage.German
            Case 5
                MegaGridEdit.LanguageOption = enumLanguage.Italiano
            Case 6
                MegaGridEdit.LanguageOption = enumLanguage.Japanese
            Case 7
                MegaGridEdit.LanguageOption = enumLanguage.Korean
            Case 8
                MegaGridEdit.LanguageOption = enumLanguage.Portuguese
            Case 9
                MegaGridEdit.LanguageOption = enumLanguage.Russian
            Case Else
                MegaGridEdit.LanguageOption = enumLanguage.Spanish
        End Select

    End Sub

    Private Sub PopulateData()
        Dim sRetStr As String
        Dim rowIndex As Integer
        Dim i As Integer

        Dim k As Integer
        Dim j As Integer

        ' setting misc folder to store icons and append it to file name
        Dim sMiscDir As String = AppDomain.CurrentDomain.BaseDirectory
        sMiscDir = Path.GetFullPath(Path.Combine(sMiscDir, "..\..\misc\"))

        Dim MaxDate As DateTime
        Dim MinDate As DateTime
        Dim linenum As Integer
        Dim lineList As String()
        Dim lineNo As Integer = 0


        ' The first line is kept verbatim in sHeaderRow and written back as the first line by
        ' SaveRows.
        lineList = File.ReadAllLines(sFileName, Encoding.UTF8)
        lineNo = 0

        ' The lists are rebuilt from scratch, so any rows held in memory from the previous mode
        ' are discarded here.
        rowsArr = New ArrayList()
        N_rowsArr = New ArrayList()
        E_rowsArr = New ArrayList()

        MaxTag = 100
        MaxID = 0
        Dim s As String

        For Each s In lineList
            ' Variable s contains each line
            If lineNo = 0 Then
                sHeaderRow = s
            Else
                Dim row As String()

                row = s.Split(New Char() {"|"c})

                ' Create row
                Dim thisRow As New EditRow

                ' Lines without exactly nine fields are skipped and are not written back by the
                ' next save. Convert.ToInt16 throws on an ID that is not a number or lies outside
                ' the Int16 range.
                If row.Length = 9 Then ' all schema must have 9 columns data

                    '////////////////////////////////////////////////////////////////////////////////////////////////////////////////
                    ' In case that RowTags are not known, MegaGrid can allocate RowTags by positive numbers ( tag = 0, 1, 2 , . ...)
                    thisRow.Tag = MaxTag
                    MaxTag = MaxTag + 1

                    '/////////////////////////////////////////////////////////////////////////////////////////////

                    thisRow.ID = Convert.ToInt16(row(0))
                    If thisRow.ID > MaxID Then MaxID = thisRow.ID

                    thisRow.Latitude = row(1).Trim()
                    thisRow.Longitude = row(2).Trim()
                    thisRow.City = row(3).Trim()
                    thisRow.ProvState = row(4).Trim()
                    ' Country is not trimmed. GetCountryIndex needs an exact match, so a padded
                    ' name yields index -1.
                    thisRow.Country = row(5)

                    ' convert relative path to full path
                    Try
                        Dim sTemp = row(6).Trim()
                        ' A relative path is resolved against the application directory, the folder
                        ' that saving makes it relative to. An empty field skips the assignment.
                        If sTemp <> "" Then thisRow.NationalFlagImage = Path.GetFullPath(Path.Combine(Me.sLocDir, sTemp))
                    Catch ex As Exception
                        thisRow.NationalFlagImage = ""
                    End Try
                    ' Only the exact text "YES" counts as North America in the tests below. "yes",
                    ' "Yes" or any other value goes to the Europe section.
                    thisRow.IsNorthAmerica = row(7).Trim()
                    thisRow.LastUpdatedDate = row(8).Trim()

                    rowsArr.Add(thisRow) ' add row to rowsArr
                End If
            End If

            lineNo += 1
        Next s


        MegaGridEdit.ReadOnly = False

        ' Combo index 0 ("InRow") maps to enum value 1, so the items of cbxEditModes must follow
        ' the enumEditMode order starting at 1.
        MegaGridEdit.EditMode = CType(cbxEditModes.SelectedIndex + 1, enumEditMode)

        ConfigureLang()
        ConfigureGridLayout.SetLayout(MegaGridEdit, cbxGridLayout.SelectedIndex)

        ' if section is not allowed then row index and section index will be ignored
        If chkAllowSections.Checked Then
            MegaGridEdit.AllowSections = True
            MegaGridEdit.AllowSectionIcon = True
            MegaGridEdit.SectionIconHeight = 16
            MegaGridEdit.SectionIconWidth = 16
            Dim N_Counter As Integer = 0
            Dim E_Counter As Integer = 0

            ' Sections are sized before any cell is filled. These counts must use the same "YES"
            ' test as the fill loop, or rows land outside their section.
            For k = 0 To (rowsArr.Count - 1)
                Dim row As EditRow
                row = rowsArr(k)
                If (row.IsNorthAmerica.CompareTo("YES") = 0) Then
                    N_Counter += 1
                Else
                    E_Counter += 1
                End If
            Next k
            MegaGridEdit.Sections(0).RowsCount = N_Counter
            ' Image.FromFile throws if the icon is missing from sMiscDir, which aborts the reload.
            ' The previous reload's icons are released first.
            If MegaGridEdit.Sections(0).SectionImage IsNot Nothing Then MegaGridEdit.Sections(0).SectionImage.Dispose()
            If MegaGridEdit.Sections(1).SectionImage IsNot Nothing Then MegaGridEdit.Sections(1).SectionImage.Dispose()
            MegaGridEdit.Sections(0).SectionImage = Image.FromFile(sMiscDir + "Icon_N.png")
            MegaGridEdit.Sections(1).RowsCount = E_Counter
            MegaGridEdit.Sections(1).SectionImage = Image.FromFile(sMiscDir + "Icon_E.png")
        Else
            MegaGridEdit.AllowSections = False
            MegaGridEdit.RowsCount = rowsArr.Count
        End If

        '/////////////////////////////// configure Latitude and Longitude ///////////////////////////////////////////
        MegaGridEdit.ConfigureCellMaskedTextBox(-1, 1, True, System.Windows.Forms.MaskFormat.IncludeLiterals, False, True, "00°00'N", ControlChars.NullChar, "_"c, False, False, True, System.Windows.Forms.RightToLeft.No, System.Windows.Forms.HorizontalAlignment.Left, System.Windows.Forms.MaskFormat.IncludeLiterals, False)
        ' Row -1 applies the mask to every row. With IncludeLiterals the value keeps the degree
        ' sign and quote, e.g. "45°30'W". That puts digits at positions 0, 1, 3 and 4, which are
        ' the positions IsValidMaskedValue checks. Latitude has a fixed N, while longitude's last
        ' character is typed in.
        MegaGridEdit.ConfigureCellMaskedTextBox(-1, 2, True, System.Windows.Forms.MaskFormat.IncludeLiterals, False, True, "00°00'?", ControlChars.NullChar, "_"c, False, False, True, System.Windows.Forms.RightToLeft.No, System.Windows.Forms.HorizontalAlignment.Left, System.Windows.Forms.MaskFormat.IncludeLiterals, False)

        '//////////////////////////configure Country Combobox ////////////////////////////////////////////////////////////////////////////////

        ' if sections are allowed then we have to configure two combobox for N_CountriesArray and E_CountriesArray
        ' sectionIndex = 0 for North American countries
        ' sectionIndex = 1 for European countries
        ' columnIndex = 5 for countries in NorthAmerica and Europe
        ' rowIndex = -1 for sections combobox setting

        If chkAllowSections.Checked Then
            Dim N_list As New ArrayList() ' define arraylist to hold content of N_CountriesArray
            N_list.AddRange(N_CountriesArray) ' put N_CountriesArray into N_list
            ' The country cell stores an index into this list, not the name, so the list order
            ' must match N_CountriesArray as used at the fill step.
            MegaGridEdit.ConfigureCellComboBox(0, 5, N_list) ' define combobox at section 0 and column index 5

            Dim E_list As New ArrayList() ' define arraylist to hold content of E_CountriesArray
            E_list.AddRange(E_CountriesArray) ' put E_CountriesArray into E_list
            MegaGridEdit.ConfigureCellComboBox(1, 5, E_list) ' define combobox at section 1 and column index 5
        Else ' non section
            ' -1 means that Combo box will be allocated at each cell
            Dim AllCountriesList As New ArrayList()
            AllCountriesList.AddRange(CountriesArray)
            MegaGridEdit.ConfigureCellComboBox(-1, 5, AllCountriesList) ' define combobox at all cells in column index 5  
        End If


        ' /////////////////////////////////////////////////////////////////////////////////////////////////////////////
        ' ////////////////////// Configure LastUpdateDate ///////////////////////////////////////////////////////////////
        MaxDate = New DateTime(3000, 12, 1) ' Set a date that will be used to define the maximum selectable date
        ' The picker allows dates up to 3000-12-01, but CheckError rejects any date later than
        ' now.
        MinDate = New DateTime(2000, 12, 1) ' Set a date that will be used to define the minimum selectable date
        ' column index is 8, rowIndex = -1 so it will configure all last dates columns 
        MegaGridEdit.ConfigureCellDatePicker(-1, 8, MaxDate, MinDate, DateTimePickerFormat.Custom, "yyyy-MM-dd") 'Configure Date Time Picker Controls

        ' These calls come after every column, section and cell-type setting and before any cell
        ' value is set.
        MegaGridEdit.ConfigureAllGrids()
        MegaGridEdit.UpdateEditColumns()

        If MegaGridEdit.RowsCount = 0 Then
            MegaGridEdit.ClearGrid()
        Else
            Dim sectionIndex As Integer = 0
            Dim n_count As Integer = 0
            Dim e_count As Integer = 0

            For i = 0 To rowsArr.Count - 1
                ' This code is used to set the right values in the edit grid.
                ' The edit grid works exactely like row editing.

                Dim thisRow As EditRow = rowsArr(i)
                If chkAllowSections.Checked Then
                    Dim NA As Boolean = (thisRow.IsNorthAmerica.CompareTo("YES") = 0)
                    If NA Then
                        N_rowsArr.Add(thisRow)
                        ' Without sections the grid row is i. With sections each row goes to its
                        ' own section at the next free position. For example, rows NA, EU, NA
                        ' become (0,0), (1,0), (0,1).
                        sectionIndex = 0
                        rowIndex = n_count
                    Else
                        E_rowsArr.Add(thisRow)
                        sectionIndex = 1
                        rowIndex = e_count
                    End If
                Else
                    sectionIndex = -1
                    rowIndex = i
                End If

                ' Be sure to configure right values in order to show data get expected results
                MegaGridEdit.ConfigureEditRow(sectionIndex, rowIndex, thisRow.Tag)
                MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 0, Convert.ToString(thisRow.ID))
                MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 1, thisRow.Latitude)
                MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 2, thisRow.Longitude)
                MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 3, thisRow.City)
                MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 4, thisRow.ProvState)

                If sectionIndex = -1 Then
                    ' The cell holds the country's list index as text, or "-1" when the name is
                    ' not in the list for this mode.
                    MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 5, Convert.ToString(GetCountryIndex(CountriesArray, thisRow.Country)))
                ElseIf sectionIndex = 0 Then
                    MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 5, Convert.ToString(GetCountryIndex(N_CountriesArray, thisRow.Country)))
                Else
                    MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 5, Convert.ToString(GetCountryIndex(E_CountriesArray, thisRow.Country)))
                End If

                MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 6, thisRow.NationalFlagImage)
                MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 7, thisRow.IsNorthAmerica.ToUpper())
                MegaGridEdit.ConfigureEditCell(sectionIndex, rowIndex, 8, thisRow.LastUpdatedDate)

                If chkAllowSections.Checked Then
                    If thisRow.IsNorthAmerica.CompareTo("YES") = 0 Then
                        n_count += 1
                    Else
                        e_count += 1
                    End If
                End If


            Next i

        End If
    End Sub

    'In case the CombBox doesn't allowed only a option to allow the user inputing free text, you could
    ' use a function like the one below
    Private Function GetCountryIndex(ByVal CArray() As String, ByVal CountryName As String) As Integer
        Dim iPos As Integer

        ' The match is exact and case-sensitive. The first hit wins, and -1 means not found.
        For iPos = 0 To CArray.Length - 1

            If CountryName = CArray(iPos) Then
                Return iPos
            End If
        Next iPos
        Return -1
    End Function

    ' This function is used to validate latitute and longitute values. For valid numbers, each first 2 characters must be numeric
    Private Function IsValidMaskedValue(ByVal sOrigStr As String)
        ' Positions 2 and 5 hold the mask literals and are not checked. A string shorter than five
        ' characters throws and is reported as invalid.
        Try
            Dim c1 As Char = sOrigStr.Substring(0, 1)
            Dim c2 As Char = sOrigStr.Substring(1, 1)
            Dim c3 As Char = sOrigStr.Substring(3, 1)
            Dim c4 As Char = sOrigStr.Substring(4, 1)

            Return (Char.IsDigit(c1) And Char.IsDigit(c2) And Char.IsDigit(c3) And Char.IsDigit(c4))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' This function return error string if the passed row cotnains any error
    Private Function CheckError(ByVal objEEGR As EventEditGridRow) As String
        Dim sRetStr As String
        Dim sFullStr As String
        Dim objAList As ArrayList

        Dim cRetChar As Char
        Dim bIsNum As Boolean

        Dim ValueDate As DateTime

        Try
            sFullStr = ""
            objAList = objEEGR.CellsList

            Dim iCount As Integer = objAList.Count

            For i As Integer = 0 To iCount - 1

                Dim eegc As NET.MegaGrid.EArgs.EventEditGridCell

                eegc = objAList(i)

                sRetStr = eegc.NewValue ' New value passed for the current cell

                'No Value given -> 0 String
                If (sRetStr = Nothing) Then sRetStr = ""

                ' Each check needs both the column title and the original index to match. Renaming
                ' or reordering a column in the designer silently drops its check.
                If ((eegc.ColumnName = "Latitude") And (eegc.OrigColumnIndex = 1)) Then 'Latitude

                    If (sRetStr.Trim().Length = 0) Then ' If value is empty
                        sFullStr += "Latitude value is empty."
                    ElseIf (Not IsValidMaskedValue(sRetStr)) Then ' reject non-valid latitude value
                        sFullStr += sRetStr + " is not a valid latitude value." + Environment.NewLine
                    End If

                ElseIf ((eegc.ColumnName = "Longitude") And (eegc.OrigColumnIndex = 2)) Then ' longitude  
                    If (sRetStr.Trim().Length = 0) Then
                        sFullStr += "Longitude value is empty."
                    Else
                        ' The hemisphere is the last character and must be E or W.
                        Dim LongitudeW_E = sRetStr.Substring(sRetStr.Length - 1, 1)
                        ' reject non-valid longitude value
                        If (Not IsValidMaskedValue(sRetStr) Or ((Convert.ToChar(LongitudeW_E) <> "E"c) And (Convert.ToChar(LongitudeW_E) <> "W"c))) Then
                            sFullStr += sRetStr + " is not a valid longitude value." + Environment.NewLine
                        End If
                    End If

                ElseIf ((eegc.ColumnName = "City") And (eegc.OrigColumnIndex = 3)) Then  ' City
                    If (sRetStr.Trim().Length = 0) Then ' if value is empty
                        sFullStr += "City is empty." + Environment.NewLine
                    End If
                ElseIf ((eegc.ColumnName = "Province/State") And (eegc.OrigColumnIndex = 4)) Then 'Province/State
                    If (sRetStr.Trim().Length = 0) Then ' if value is empty
                        sFullStr += "Province/State is empty." + Environment.NewLine
                    End If
                ElseIf ((eegc.ColumnName = "Country") And (eegc.OrigColumnIndex = 5)) Then  'Country
                    If (sRetStr.Trim().Length = 0) Then ' if value is empty
                        sFullStr += "Country is empty." + Environment.NewLine
                    End If
                ElseIf ((eegc.ColumnName = "In North America?") And (eegc.OrigColumnIndex = 7)) Then  'in North America?
                    Dim res As String = CheckContinent(objEEGR, sRetStr.Trim())
                    If (res.Length > 0) Then
                        sFullStr += res + Environment.NewLine
                    End If
                ElseIf ((eegc.ColumnName = "Last Updated Date") And (eegc.OrigColumnIndex = 8)) Then  'Last Updated Date
                    If (sRetStr.Trim().Length = 0) Then ' if value is empty
                        sFullStr += "Last Updated Date is empty." + Environment.NewLine
                    Else
                        ' reject non-Date value 
                        Try
                            ' The format matches the date picker's custom format. Now includes the
                            ' time of day, so today's date still passes.
                            Dim ValueDate1 As DateTime = DateTime.ParseExact(sRetStr, "yyyy-MM-dd", Nothing)
                            If ValueDate1 > Now Then
                                sFullStr += "Last Updated Date can not be greater than today." + Environment.NewLine
                            End If
                        Catch ex As Exception
                            sFullStr += "Last Updated Date is invalid." + Environment.NewLine
                        End Try
                    End If
                End If

            Next i

            Return sFullStr

        Catch ex As Exception
            ' On an exception the messages gathered so far are returned. An empty string means the
            ' row is accepted.
            Return sFullStr
        End Try

    End Function


    ' function to copy new date (Control new value) to editmode row
    Private Sub FillEditRow(ByVal objEEGR As EventEditGridRow, ByVal objRow As EditRow)

        Dim objAList = objEEGR.CellsList

        Dim iCount As Integer = objAList.Count
        Dim i As Integer
        Dim sRetStr As String
        For i = 0 To iCount - 1

            Dim eegc As NET.MegaGrid.EArgs.EventEditGridCell

            eegc = objAList(i)

            sRetStr = eegc.NewValue

            If ((eegc.ColumnName = "Latitude") And (eegc.OrigColumnIndex = 1)) Then 'Latitude
                objRow.Latitude = sRetStr
            ElseIf ((eegc.ColumnName = "Longitude") And (eegc.OrigColumnIndex = 2)) Then ' longitude
                objRow.Longitude = sRetStr
            ElseIf ((eegc.ColumnName = "City") And (eegc.OrigColumnIndex = 3)) Then  ' City
                objRow.City = sRetStr
            ElseIf ((eegc.ColumnName = "Province/State") And (eegc.OrigColumnIndex = 4)) Then 'Province/State
                objRow.ProvState = sRetStr
            ElseIf ((eegc.ColumnName = "Country") And (eegc.OrigColumnIndex = 5)) Then  'Country
                ' The cell sends the index of its combo item, so the name comes from the list that
                ' PopulateData gave the combo of this row's section.
                Dim iSection = If(objEEGR.GridIndex = -1, objEEGR.SectionIndex, If(chkAllowSections.Checked, objEEGR.GridIndex, -1))
                objRow.Country = If(iSection = -1, CountriesArray, If(iSection = 0, N_CountriesArray, E_CountriesArray))(Convert.ToInt16(sRetStr))
            ElseIf ((eegc.ColumnName = "National Flag") And (eegc.OrigColumnIndex = 6)) Then  'National Flag
                objRow.NationalFlagImage = sRetStr
            ElseIf ((eegc.ColumnName = "In North America?") And (eegc.OrigColumnIndex = 7)) Then  'In North America?
                objRow.IsNorthAmerica = sRetStr
            ElseIf ((eegc.ColumnName = "Last Updated Date") And (eegc.OrigColumnIndex = 8)) Then  'Last Updated Date
                objRow.LastUpdatedDate = sRetStr
            End If

        Next i

    End Sub
    Private Function CheckContinent(ByVal objEEGR As EventEditGridRow, ByVal sCellValue As String) As String
        Dim sres = ""
        ' Section 0 (North America) rejects "NO" and section 1 rejects "YES". Any other text
        ' passes.
        If (objEEGR.GridIndex = -1) Then ' area no sections is activated
            If ((objEEGR.SectionIndex = 0) And (sCellValue = "NO")) Or ((objEEGR.SectionIndex = 1) And (sCellValue = "YES")) Then
                sres = "Invalid value for [In North America?]"
            End If
        Else
            If (chkAllowSections.Checked = True) Then ' area  sections is activated
                If ((objEEGR.GridIndex = 0) And (sCellValue = "NO")) Or ((objEEGR.GridIndex = 1) And (sCellValue = "YES")) Then
                    sres = "Invalid value for [In North America?]"
                End If
            End If
        End If
        Return sres
    End Function

    Private Function AddRow(ByVal objEEGR As EventEditGridRow) As Boolean

        Dim objAList As ArrayList
        Dim iCount As Integer
        Dim i As Integer

        ' determine wheter a new row is added from NoSection area or section area
        If (objEEGR.OnBorder) Then
            objEEGR.UseNextCopyGrid = True
        End If


        objAList = objEEGR.CellsList
        iCount = objAList.Count

        ' assign ID = (MaxID + 1) for this row

        For i = 0 To iCount - 1
            Dim eegc As NET.MegaGrid.EArgs.EventEditGridCell

            eegc = objAList(i)

            If ((eegc.ColumnName = "ID") And (eegc.OrigColumnIndex = 0)) Then 'ID
                ' Writing the ID into the event cell makes the grid show the same ID that is
                ' stored in thisRow below.
                eegc.NewValue = Convert.ToString(MaxID + 1)
            End If
        Next i

        Dim thisRow As New EditRow
        FillEditRow(objEEGR, thisRow) ' copy values from objEEGR into a new row

        thisRow.ID = MaxID + 1
        MaxID = MaxID + 1
        thisRow.Tag = MaxTag

        ' Set thisRow.Tag to tag value so that it can be used as a RowTag at other modes
        ' This is a really important concept in interactive mode as the tag is used
        '  to track the same row across modes (or to add info to the row)
        objEEGR.Tag = MaxTag

        ' In section mode only N_rowsArr or E_rowsArr is updated, and in plain mode only rowsArr.
        ' An index out of range appends the row instead of inserting it.
        If chkAllowSections.Checked Then
            ' Add row to the right section row (North America or Europe) 
            If objEEGR.GridIndex = -1 Then  ' it belongs to sectionsList
                If objEEGR.SectionIndex = 0 Then ' it belongs to North American section
                    If (objEEGR.MainRowIndex >= 0 And objEEGR.MainRowIndex < N_rowsArr.Count) Then _
                        N_rowsArr.Insert(objEEGR.MainRowIndex, thisRow) _
                    Else N_rowsArr.Add(thisRow)
                Else ' rest of the world
                    If (objEEGR.MainRowIndex >= 0 And objEEGR.MainRowIndex < E_rowsArr.Count) Then _
                    E_rowsArr.Insert(objEEGR.MainRowIndex, thisRow) _
                    Else E_rowsArr.Add(thisRow)
                End If
            Else
                ' it belongs to GridEvent 
                If objEEGR.GridIndex = 0 Then ' it belongs to North American section
                    If (objEEGR.RowIndex >= 0 And objEEGR.RowIndex < N_rowsArr.Count) Then _
                        N_rowsArr.Insert(objEEGR.RowIndex, thisRow) _
                    Else N_rowsArr.Add(thisRow)
                Else ' rest of the world
                    If (objEEGR.RowIndex >= 0 And objEEGR.RowIndex < E_rowsArr.Count) Then _
                            E_rowsArr.Insert(objEEGR.RowIndex, thisRow) _
                    Else E_rowsArr.Add(thisRow)
                End If
            End If
        Else
            If (objEEGR.MainRowIndex >= 0 And objEEGR.MainRowIndex < rowsArr.Count) Then _
                 rowsArr.Insert(objEEGR.MainRowIndex, thisRow) _
            Else rowsArr.Add(thisRow)
        End If

        ' The whole file is rewritten after every single change.
        SaveRows()

        ' The tag is advanced only after it has been stored on both thisRow and objEEGR.
        MaxTag = MaxTag + 1 'to make sure that the next added row has a unique tag 
        Return True

    End Function

    Private Function UpdateRow(ByVal objEEGR As EventEditGridRow)

        Dim iPos As Integer
        Dim thisRow As EditRow
        ' find a target row in the rowsarr arraylist based on the tag on the edited eventeditrow   
        thisRow = SearchRow(objEEGR, iPos)

        If iPos = -1 Then Return False ' row to be updated is not found

        ' data are copied from objEEGR (new values) into thisRow
        FillEditRow(objEEGR, thisRow)
        ' thisRow is the object held in the list, so the update changes it in place without moving
        ' it.
        SaveRows()
        Return True
    End Function

    Private Function DeleteRow(ByVal objEEGR As EventEditGridRow)
        Dim iPos As Integer
        Dim thisRow As EditRow
        ' find a target row in the rowsarr arraylist based on the tag on the edited eventeditrow
        thisRow = SearchRow(objEEGR, iPos)

        If iPos = -1 Then Return False ' row to be deleted is not found 

        ' remove row data from rowsarr arraylist 

        Dim objArrList As ArrayList = rowsArr
        ' The list chosen here must be the one SearchRow searched, because iPos is a position in
        ' that list.
        If chkAllowSections.Checked Then
            If objEEGR.GridIndex = -1 Then
                If objEEGR.SectionIndex = 0 Then
                    objArrList = N_rowsArr
                Else
                    objArrList = E_rowsArr
                End If
            Else
                If objEEGR.GridIndex = 0 Then
                    objArrList = N_rowsArr
                Else
                    objArrList = E_rowsArr
                End If
            End If
        End If
        objArrList.RemoveAt(iPos)
        SaveRows()
        Return True

    End Function


    Private Function SearchRowInList(ByVal editRows As ArrayList, ByVal Tag As Object, ByRef RowPos As Integer) As EditRow

        'Search the rowsarr arraylist and return back the row based on the tag
        Dim count As Integer
        Dim i As Integer
        Dim row As EditRow

        count = editRows.Count

        For i = 0 To count - 1
            row = editRows.Item(i)

            ' Tags are unique within a load, so the first match is the row.
            If (row.Tag = Tag) Then
                RowPos = i
                Return row
            End If
        Next i

        RowPos = -1
        Return Nothing
    End Function

    Private Function SearchRow(ByVal objEEGR As EventEditGridRow, ByRef RowPos As Integer) As EditRow
        If chkAllowSections.Checked Then
            'Search the arraylist and return back the row based on the tag
            Dim objArrList As ArrayList
            If objEEGR.GridIndex = -1 Then
                If objEEGR.SectionIndex = 0 Then
                    objArrList = N_rowsArr
                Else
                    objArrList = E_rowsArr
                End If
            Else
                If objEEGR.GridIndex = 0 Then
                    objArrList = N_rowsArr
                Else
                    objArrList = E_rowsArr
                End If
            End If

            Return SearchRowInList(objArrList, objEEGR.Tag, RowPos)
        Else
            Return SearchRowInList(rowsArr, objEEGR.Tag, RowPos)
        End If
    End Function

    ''' <summary>
    ''' '|' is the field separator of the file. Only City and Province/State pass through here.
    ''' </summary>
    Private Function RemoveBars(ByVal sOrigStr As String) As String
        'Remove all the bars to avoid problems with the definition file format

        Return sOrigStr.Replace("|", "")
    End Function

    ''' <summary>
    ''' Rows are appended to sLines. The header and the final file content come from SaveRows.
    ''' </summary>
    Private Sub CollectRowsInList(ByVal editRows As ArrayList, ByRef sLines As String)
        ' collecting all rows from editRows arraylist in sLines 
        Dim q As Integer

        For q = 0 To editRows.Count - 1
            Dim sLine As String
            Dim thisRow As EditRow

            thisRow = editRows(q)

            sLine = Convert.ToString(thisRow.ID)

            sLine += "|" + thisRow.Latitude
            sLine += "|" + thisRow.Longitude
            sLine += "|" + RemoveBars(thisRow.City)
            sLine += "|" + RemoveBars(thisRow.ProvState)

            sLine += "|" + thisRow.Country
            Try
                ' store the flag image as a relative path
                Dim lpString As New StringBuilder(256)
                ' 16 and 128 are the Win32 directory and normal-file attributes, so the path is
                ' made relative to sLocDir as a folder. When no relative path can be made, or on
                ' an exception, the stored path is kept as it is.
                If PathRelativePathTo(lpString, sLocDir, 16, thisRow.NationalFlagImage, 128) Then
                    sLine += "|" + lpString.ToString()
                Else
                    sLine += "|" + thisRow.NationalFlagImage
                End If
            Catch ex As Exception
                sLine += "|" + thisRow.NationalFlagImage
            End Try
            sLine += "|" + thisRow.IsNorthAmerica
            sLine += "|" + thisRow.LastUpdatedDate + Environment.NewLine

            sLines += sLine

        Next q


        Try
            File.WriteAllText(sFileName, sLines)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' With sections on, all North American rows are written before all European ones, so the file
    ''' order changes to grouped.
    ''' </summary>
    Private Sub SaveRows()
        ' Save all rows (building the full string)

        Dim lineData As String = sHeaderRow + Environment.NewLine

        ' Build data for each row
        If chkAllowSections.Checked = True Then
            ' first North Section
            CollectRowsInList(N_rowsArr, lineData)
            CollectRowsInList(E_rowsArr, lineData)

        Else
            CollectRowsInList(rowsArr, lineData)
        End If
        ' The file is over-written with the latest data
        Try
            ' A failed write is ignored, and the grid keeps showing the change.
            File.WriteAllText(sFileName, lineData)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Flag 1 is an insert and 2 an update. Any other flag is a delete, which is not validated.
    ''' </summary>
    Private Sub MegaGridEdit_MGEditChangeRows(ByVal s As Object, ByVal e As NET.MegaGrid.EArgs.EditChangeRowsEventArgs) Handles MegaGridEdit.MGEditChangeRows
        ' This event is fired when one of more rows are added, updated or deleted in edit mode.

        Dim MessageWithoutTag As String = ""
        Dim MessageWithTag As String = ""
        Dim sErrRet As String
        Dim i As Integer

        ' RowsList is iterated so that all changed rows will be processed.
        For i = 0 To e.RowsList.Count - 1

            'Get a row object.
            Dim EvRow As EventEditGridRow = e.RowsList(i)
            MessageWithoutTag = "Row with index " + Convert.ToString(EvRow.RowIndex)
            MessageWithTag = "Row with index " + Convert.ToString(EvRow.RowIndex) + " and tag " + Convert.ToString(EvRow.Tag)

            ' Take care of update event or insert new row event
            If EvRow.Flag = 1 Or EvRow.Flag = 2 Then
                'Flag = 1 -> Insert Row

                ' Validation
                sErrRet = CheckError(EvRow)

                ' An insert has no row tag yet, so its message omits the tag.
                If sErrRet <> "" Then 'Error found!
                    EvRow.Success = False
                    If EvRow.Flag = 1 Then
                        EvRow.Message = MessageWithoutTag + " - " + sErrRet
                    Else
                        EvRow.Message = MessageWithTag + " - " + sErrRet
                    End If
                Else
                    'Flag = 2 -> Update Row
                    If EvRow.Flag = 1 Then ' new row is added
                        ' AddRow always returns True, so its result is not checked.
                        AddRow(EvRow)
                        EvRow.Success = True
                    Else
                        ' update event
                        If Not UpdateRow(EvRow) Then
                            EvRow.Success = False
                            EvRow.Message = MessageWithTag + " - Can't update a row due to invalid row tag"
                        Else
                            EvRow.Success = True
                        End If
                    End If
                End If

            Else  ' Flag <> 1 and flag <> 2 ==> delete event
                'Flag = -1 -> Delete Row
                If Not DeleteRow(EvRow) Then
                    EvRow.Success = False
                    EvRow.Message = MessageWithTag + " - Can't delete a row due to invalid row tag"
                Else
                    EvRow.Success = True
                End If
            End If
        Next i
        ' Done becomes true so that cells are updated with the last value
        e.Done = True
    End Sub
End Class
End Namespace
