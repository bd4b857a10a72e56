' Fills the employee advanced search form from an employee search spec and wires its toolbar
' buttons and menu items to the form's search, clear, save, delete and sort actions. DisplayData
' stores the spec in _SearchSpec and spreads its values over text boxes, masked boxes, combos and
' date pickers through three helpers that select a combo item by tag, set a date or set a
' month/day value. Changing the sort mode reloads every dropdown and then shows _SearchSpec again,
' so the user's selections survive the rebuilt lists. PerformSearch hands the same _SearchSpec,
' with the form itself, to the main form. Two nested structures build and parse fixed-width job
' code strings.
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.ConstantsAndStructures.TELTANORConstants
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetDatabases
Imports TELTANORSystem.QSSNETShared

Partial Public Class frmEmployeeAdvancedSearch
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm
#Region "Private Variables"
#End Region

    ''' <summary>
    ''' The IDataForm overload with no arguments does nothing; the form is filled only through the
    ''' overloads that take a search spec.
    ''' </summary>
    Public Sub DisplayData() Implements TELTANORSystem.TELTANORNetBase.IDataForm.DisplayData
        'Not Supported for this data form
    End Sub
    ''' <summary>
    ''' Select the specified item in the specified combo
    ''' </summary>
    ''' <param name="theCombo"></param>
    ''' <param name="theListItemTag"></param>
    ''' <remarks></remarks>
    Private Sub SelectByListItemTag(ByVal theCombo As TELTANORComboBox, ByVal theListItemTag As Object)
        ' A missing or empty combo is left untouched, so the loop below always has at least one
        ' item to check.
        If (theCombo Is Nothing) OrElse (theCombo.ListCount = 0) Then Return
        ' Index 0 is the fallback, so a tag with no match selects the first item rather than
        ' leaving an old selection.
        Dim idxToSelect As Integer = 0
        For idx As Integer = 0 To theCombo.ListCount - 1
            ' Tags are compared as strings, so a stored number 5 matches a tag "5"; the first
            ' match wins if tags repeat.
            If theCombo.ListItemTag(idx).ToString = _
                    theListItemTag.ToString Then
                idxToSelect = idx
                Exit For
            End If
        Next idx
        ' Any exception raised while changing the selection is ignored, so one bad combo does not
        ' stop the form from filling.
        Try
            theCombo.SelectedIndex = idxToSelect
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Populate the form with the supplied search spec.
    ''' </summary>
    ''' <param name="data"></param>
    ''' <param name="dontChangeDistrict">Pass True to have the current selected district
    ''' remain selected.
    ''' </param>
    ''' <remarks></remarks>
    Public Sub DisplayData(ByVal [data] As Object, ByVal [dontChangeDistrict] As Boolean)
        ' Only an object whose runtime type is exactly EMPLOYEE_SEARCH_SPEC is shown; any other
        ' object leaves the form and _SearchSpec unchanged.
        If [data].GetType Is GetType(Employee.EMPLOYEE_SEARCH_SPEC) Then
            ' The spec is kept in _SearchSpec so a later sort change can show it again and
            ' PerformSearch can pass it on.
            _SearchSpec = DirectCast([data], Employee.EMPLOYEE_SEARCH_SPEC)
            With _SearchSpec
                'Populate name field
                Me.txtName.Text = .Value

                ' When dontChangeDistrict is True the district combo keeps its current selection
                ' even if the spec names another district.
                If Not [dontChangeDistrict] Then
                    'select the district from the search spec (district filter drop down)
                    SelectByListItemTag(Me.qcbDistricts, .District)
                End If

                'populate the address fields
                Me.txtStreetAddress.Text = Trim(.EmplStreetAddress)
                Me.txtCity.Text = Trim(.EmplCity)
                Me.txtZIP.Text = Trim(.EmplZip)
                ' One PHONENUMBER value is built first for the work phone and then reused for the
                ' home phone, so every part is set again before its second use.
                Dim thePhone As PHONENUMBER = Nothing

                'populate the work information
                thePhone.AreaCode = Trim(.EmplWorkAreaCode)
                ' The work values are trimmed before they are formatted; the home values below are
                ' not.
                thePhone.Extension = Trim(.EmplWorkExtension)
                thePhone.Number = Trim(.EmplWorkPhoneNumber)
                ' If formatting the number or setting the mask fails, the exception is ignored and
                ' the remaining fields are still filled.
                Try
                    Me.mskPhoneWork.Text = thePhone.ToString
                Catch ex As Exception
                End Try
                ' The work extension is also shown in its own masked box, apart from the combined
                ' phone text.
                Me.mskExtensionWork.Text = Trim(.EmplWorkExtension)
                SelectByListItemTag(Me.cmbEmpType, .EmpType)
                'Job Code
                SelectByListItemTag(Me.cmbJobCode, .JobCode)
                'Report Code
                SelectByListItemTag(Me.cmbReportCode, .ReportCode)
                'Leave Group
                SelectByListItemTag(Me.cmbLeaveGroup, .LeaveGroup)
                ' The termination flag and the gender are converted to strings before matching,
                ' because SelectByListItemTag compares tags by their string forms.
                SelectByListItemTag(Me.cmbTerminated, Employee.TermFlagToString(.TermFlag))
                SelectByListItemTag(Me.cmbGender, modGlobal.GenderInfoToString(.Gender))
                SelectByListItemTag(Me.cmbState, .EmplState)
                thePhone.AreaCode = .EmplHomeAreaCode
                ' The home phone has no extension, so the extension part is set to four spaces.
                thePhone.Extension = Space(4)
                thePhone.Number = .EmplPhoneNumber
                Try
                    Me.mskHomePhone.Text = thePhone.ToString
                Catch ex As Exception
                End Try
                'populate the "Additional Employee Information Fields"
                SelectByListItemTag(Me.cmbEthnicCode, .EthnicCode)
                SelectByListItemTag(Me.cmbWorkLocation, .WorkLocation)
                SelectByListItemTag(Me.cmbJobCategory, .JobCategory)
                SelectByListItemTag(Me.cmbBargainingUnit, .BargainingUnit)
                SelectByListItemTag(Me.cmbTerminationReason, .TerminationReasonCode)
                ' Each date range is set one end at a time; a value that IsDate rejects clears
                ' that picker instead of leaving an older date.
                TryToSelectDate(Me.dtpHireDateStart, .HireDateStart)
                TryToSelectDate(Me.dtpHireDateEnd, .HireDateEnd)
                TryToSelectDate(Me.dtpOriginalHireDateStart, .OrigDateStart)
                TryToSelectDate(Me.dtpOriginalHireDateEnd, .OrigDateEnd)
                TryToSelectDate(Me.dtpRehireDateStart, .RehireDateStart)
                TryToSelectDate(Me.dtpRehireDateEnd, .RehireDateEnd)
                TryToSelectDate(Me.dtpTerminationDateStart, .TerminationDateStart)
                TryToSelectDate(Me.dtpTerminationDateEnd, .TerminationDateEnd)
                TryToSelectDate(Me.dtpTBExpirationDateStart, .TBExpirationDateStart)
                TryToSelectDate(Me.dtpTBExpirationDateEnd, .TBExpirationDateEnd)
                TryToSelectDate(Me.dtpFingerprintDateStart, .FingerPrintDateStart)
                TryToSelectDate(Me.dtpFingerprintDateEnd, .FingerPrintDateEnd)
                TryToSelectDate(Me.dtpEvaluationDueDateStart, .EvalDueDateStart)
                TryToSelectDate(Me.dtpEvaluationDueDateEnd, .EvalDueDateEnd)
                TryToSelectDate(Me.dtpLastCheckDateStart, .LastCheckDateStart)
                TryToSelectDate(Me.dtpLastCheckDateEnd, .LastCheckDateEnd)
                TryToSelectDate(Me.dtpSeniorityDateStart, .SeniorityDateStart)
                TryToSelectDate(Me.dtpSeniorityDateEnd, .SeniorityDateEnd)
                TryToSelectDate(Me.dtpPSeniorityDateStart, .PSenirotyDateStart)
                TryToSelectDate(Me.dtpPSeniorityDateEnd, .PSeniorityDateEnd)
                TryToSelectDate(Me.dtpMiscDateStart, .MiscDateStart)
                TryToSelectDate(Me.dtpMiscDateEnd, .MiscDateEnd)
                TryToSelectDate(Me.dtpBirthDateStart, .BirthDateStart)
                TryToSelectDate(Me.dtpBirthDateEnd, .BirthDateEnd)

                ' Month/day ranges go to masked boxes, not date pickers, because they carry no
                ' year.
                TryToSelectMD(Me.mskBirthDateMDStart, .BirthDateMDStart)
                TryToSelectMD(Me.mskBirthDateMDEnd, .BirthDateMDEnd)
                TryToSelectDate(Me.dtpLongBaseDateStart, .LongBaseDateStart)
                TryToSelectDate(Me.dtpLongBaseDateEnd, .LongBaseDateEnd)

                TryToSelectMD(Me.mskLongBaseDateMDStart, .LongBaseDateMDStart)
                TryToSelectMD(Me.mskLongBaseDateMDEnd, .LongBaseDateMDEnd)
                TryToSelectDate(Me.dtpAnnBaseDateStart, .AnniversaryBaseDateStart)
                TryToSelectDate(Me.dtpAnnBaseDateEnd, .AnniversaryBaseDateEnd)

                TryToSelectMD(Me.mskAnnBaseDateMDStart, .AnniversaryBaseDateMDStart)
                TryToSelectMD(Me.mskAnnBaseDateMDEnd, .AnniversaryBaseDateMDEnd)
                SelectByListItemTag(Me.cmbPayLocation, .PayLocation)
                'Pay Code
                SelectByListItemTag(Me.cmbPayCode, .PayCode)
                'Control Group
                SelectByListItemTag(Me.cmbControlGroup, .ControlGroup)
                'Retirement System
                SelectByListItemTag(Me.cmbRetirementSystem, .RetirementSystem)
                'Bank Trans. Type
                SelectByListItemTag(Me.cmbBankTransactionType, .BankTRType)
                ' Free-text fields are trimmed, while the exemption range values below go to their
                ' masks as stored.
                Me.txtBankABANumber.Text = Trim(.BankABANumber)
                Me.txtFederalStatus.Text = Trim(.TaxAuthorityStatusCode_1)
                ' Each of the five tax authorities (federal, state, county, city, local) uses the
                ' numbered fields 1 to 5 in that order: a status, a from/to exemption range and an
                ' exempt code.
                Me.mskFederalExemptionRangeFrom.Text = .TaxAuthorityExemptionStartCode_1
                Me.mskFederalExemptionRangeTo.Text = .TaxAuthorityExemptionEndCode_1
                SelectByListItemTag(Me.cmbFederalExempt, .taxAuthorityExemptionExempCode_1)

                Me.txtStateStatus.Text = Trim(.TaxAuthorityStatusCode_2)
                Me.mskStateExemptionRangeFrom.Text = .TaxAuthorityExemptionStartCode_2
                Me.mskStateExemptionRangeTo.Text = .TaxAuthorityExemptionEndCode_2
                SelectByListItemTag(Me.cmbStateExempt, .taxAuthorityExemptionExempCode_2)

                Me.txtCountyStatus.Text = Trim(.TaxAuthorityStatusCode_3)
                Me.mskCountyExemptionRangeFrom.Text = .TaxAuthorityExemptionStartCode_3
                Me.mskCountyExemptionRangeTo.Text = .TaxAuthorityExemptionEndCode_3
                SelectByListItemTag(Me.cmbCountyExempt, .taxAuthorityExemptionExempCode_3)

                Me.txtCityStatus.Text = Trim(.TaxAuthorityStatusCode_4)
                Me.mskCityExemptionRangeFrom.Text = .TaxAuthorityExemptionStartCode_4
                Me.mskCityExemptionRangeTo.Text = .TaxAuthorityExemptionEndCode_4
                SelectByListItemTag(Me.cmbCityExempt, .taxAuthorityExemptionExempCode_4)

                Me.txtLocalStatus.Text = Trim(.TaxAuthorityStatusCode_5)
                Me.mskLocalExemptionRangeFrom.Text = .TaxAuthorityExemptionStartCode_5
                Me.mskLocalExemptionRangeTo.Text = .TaxAuthorityExemptionEndCode_5
                SelectByListItemTag(Me.cmbLocalExempt, .taxAuthorityExemptionExempCode_5)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Passing False means a spec shown through IDataForm always sets the district combo from its
    ''' own district value.
    ''' </summary>
    Public Sub DisplayData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.DisplayData
        DisplayData(data, False)
    End Sub

    ''' <summary>
    ''' Parses a fixed-width job code reply: characters 0-1 hold the district, 2-7 the job code,
    ''' 8-37 the name and 38-45 the abbreviation.
    ''' </summary>
    Friend Structure JobCodeResponse
        Public DistrictCode As String
        Public JobCode As String
        Public JobCodeName As String
        Public JobCodeAbbrev As String

        Public Shared Function FromString(ByVal theString As String) As JobCodeResponse
            Dim jcr As New JobCodeResponse
            ' Each field is cut in its own Try, so a short or missing string still gives the
            ' fields it fully covers; a 20-character string fills district and job code, while the
            ' name (which needs 38 characters) and the abbreviation come back as blanks.
            Try
                With jcr
                    .DistrictCode = theString.Substring(0, 2)
                End With
            Catch ex As Exception
                ' A field that cannot be cut is set to spaces of its full width, so every field
                ' keeps a fixed length.
                jcr.DistrictCode = Space(2)
            End Try
            Try
                jcr.JobCode = theString.Substring(2, 6)
            Catch ex As Exception
                jcr.JobCode = Space(6)
            End Try
            Try
                jcr.JobCodeName = theString.Substring(8, 30)
            Catch ex As Exception
                jcr.JobCodeName = Space(30)
            End Try
            Try
                jcr.JobCodeAbbrev = theString.Substring(38, 8)
            Catch ex As Exception
                jcr.JobCodeAbbrev = Space(8)
            End Try
            Return jcr
        End Function
    End Structure
    ''' <summary>
    ''' Builds the request text for a district and job code, eight characters laid out like the
    ''' first two fields of JobCodeResponse.
    ''' </summary>
    Friend Structure JobCodeRequest
        Public DistrictCode As String
        Public JobCode As String
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            ' The district is fitted to two characters with a "0" fill and the job code to six
            ' with a space fill, so the second field always starts at character 2.
            sb.Append(GetFixedLengthString(Me.DistrictCode, 2, "0"c))
            sb.Append(GetFixedLengthString(Me.JobCode, 6, Space(1)))

            Return sb.ToString

        End Function
    End Structure
    ''' <summary>
    ''' Put the specified month/day value into the specified mask, or clear the mask
    ''' if the value is not a valid month/day pair
    ''' </summary>
    Private Sub TryToSelectMD(ByVal theMaskedTB As MaskedTextBox, ByVal theMDValue As String)
        ' A missing value clears the mask.
        If theMDValue Is Nothing Then
            theMaskedTB.Clear()
            Exit Sub
        End If
        Dim theMDs As String() = Split(theMDValue, "/")
        If theMDs Is Nothing Then
            theMaskedTB.Clear()
            Exit Sub
        End If
        ' Exactly one slash is required: "12/25" splits into two parts and passes, while "12" or
        ' "1/2/3" clears the mask.
        If UBound(theMDs, 1) <> 1 Then
            theMaskedTB.Clear()
            Exit Sub
        End If

        Dim theMonth As String = Nothing
        Dim theDay As String = Nothing
        ' Both the month and the day must be non-empty, so "12/" clears the mask.
        If Not String.IsNullOrEmpty(theMDs(0)) AndAlso Not String.IsNullOrEmpty(theMDs(1)) Then
            ' Each part is fitted to two characters with a "0" fill and the month comes first, so
            ' "12/25" becomes "1225".
            theMonth = GetFixedLengthString(theMDs(0), 2, "0"c)
            theDay = GetFixedLengthString(theMDs(1), 2, "0"c)
            Dim theMD As String = (theMonth & theDay)
            theMaskedTB.Text = theMD
        Else
            theMaskedTB.Clear()
        End If


    End Sub
    ''' <summary>
    ''' If the specified date is a valid date set it to the selected value in the
    ''' specified date picker, otherwise clear the date
    ''' </summary>
    ''' <param name="theDatePicker"></param>
    ''' <param name="theDateString"></param>
    ''' <remarks></remarks>
    Private Sub TryToSelectDate(ByVal theDatePicker As TELTANORDateTimePicker, ByVal theDateString As String)
        ' IsDate is False for Nothing, empty or unparseable text, and such values clear the picker
        ' rather than throwing in CDate.
        If Not IsDate(theDateString) Then
            theDatePicker.ClearDate()
            Exit Sub
        End If
        ' CDate reads the text using the current culture's date rules.
        theDatePicker.Value = CDate(theDateString)
    End Sub
    ''' <summary>
    ''' Sort the dropdown data by code
    ''' </summary>
    Private Sub tsbSortByCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSortByCode.Click
        ' Clicking the mode that is already active skips the reload.
        If _sortMode <> SortMode.ByCode Then
            HandleSortModeChange(SortMode.ByCode)
        End If
    End Sub

    ''' <summary>
    ''' The current dropdown order is held in _sortMode and read when the dropdowns are rebuilt.
    ''' </summary>
    Private Enum SortMode
        ByCode
        ByName
        ''' <summary>
        ''' Code has the same value as ByCode, so a test against either name matches the same mode.
        ''' </summary>
        Code = ByCode ' the spelling frmEmployeeAdvancedSearch.MasterFileFiltering.vb compares with
    End Enum
    Private Sub HandleSortModeChange(ByVal theSortMode As SortMode)
        ' The form stays disabled while the lists are rebuilt so no input reaches half-loaded
        ' combos.
        Me.Enabled = False
        DisplayMessage("Sorting dropdown data. Please wait...")
        ' The new mode is stored before any list is loaded so that every list is built in the new
        ' order.
        _sortMode = theSortMode
        ' The fixed lists are loaded first, then the master files are filtered to the selected
        ' district and their data loaded into the combos.
        LoadHardCodedDropDowns()
        FilterMasterFilesByDistrict(_selectedDist)
        LoadMasterFileData()
        ClearMessage()
        ' Rebuilt combos lose their selections, so the stored spec is shown again; this overload
        ' also selects the spec's district again.
        DisplayData(_SearchSpec)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Sort the dropdown data by name
    ''' </summary>
    Private Sub tsbSortByName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSortByName.Click
        ' Same check as the sort-by-code button, for the name order.
        If _sortMode <> SortMode.ByName Then
            HandleSortModeChange(SortMode.ByName)
        End If
    End Sub

    ''' <summary>
    ''' The toolbar button and the menu item both run the same search.
    ''' </summary>
    Private Sub tsbPerformSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPerformSearch.Click
        PerformSearch()
    End Sub

    ''' <summary>
    ''' Each time the form is shown, _CloseFormCompletely is reset to False.
    ''' </summary>
    Private Sub frmEmployeeAdvancedSearch_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        _CloseFormCompletely = False
    End Sub

    Private Sub tsmClearFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClearFields.Click
        ClearForm()
    End Sub

    Private Sub tsmPerformSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPerformSearch.Click
        PerformSearch()
    End Sub
    Private Sub PerformSearch()
        ' The form is hidden only after validation passes, so an invalid entry keeps the form open
        ' for correction.
        If Not ValidateData() Then Return
        ' The form is hidden rather than closed, so it keeps its state for the next time it is
        ' shown.
        Me.Hide()
        ' GetData runs before _SearchSpec is read, and the form passes both itself and the spec to
        ' the main form's InvokeSearch.
        GetData(Nothing)
        EntryPoint._mainForm.Activate()
        EntryPoint._mainForm.InvokeSearch(Me, _SearchSpec)

    End Sub

    ''' <summary>
    ''' The menu items for sorting repeat the toolbar checks so both routes behave the same.
    ''' </summary>
    Private Sub tsmSortByCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSortByCode.Click
        If _sortMode <> SortMode.ByCode Then
            HandleSortModeChange(SortMode.ByCode)
        End If
    End Sub

    Private Sub tsmSortByName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSortByName.Click
        If _sortMode <> SortMode.ByName Then
            HandleSortModeChange(SortMode.ByName)
        End If
    End Sub

    ''' <summary>
    ''' The clear button and the clear menu item both call ClearForm.
    ''' </summary>
    Private Sub tsbClearFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClearFields.Click
        ClearForm()
    End Sub

    ''' <summary>
    ''' The save button and menu item both call SaveData with Nothing.
    ''' </summary>
    Private Sub tsbSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSaveSettings.Click
        SaveData(Nothing)
    End Sub

    Private Sub tsmSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveSettings.Click
        SaveData(Nothing)
    End Sub

    ''' <summary>
    ''' The delete button and menu item both call DeleteData with Nothing.
    ''' </summary>
    Private Sub tsbDeleteSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDeleteSettings.Click
        DeleteData(Nothing)
    End Sub

    Private Sub tsmDeleteSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDeleteSettings.Click
        DeleteData(Nothing)
    End Sub
End Class
