Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.GUI.Controls

' Members of the older search that its code calls and the first commit lacks: GetData (the fields
' into _SearchSpec, the reverse of DisplayData), DeleteData, CloseForm, CurrentDataObject, and the
' saved-search and month/day helpers that frmEmployeeAdvancedSearchEx also has.
Partial Public Class frmEmployeeAdvancedSearch

    ''' <summary>
    ''' Sets the flag before calling Close, so it is already true while the form's closing events
    ''' run.
    ''' </summary>
    Public Sub CloseForm(ByVal caller As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.CloseForm
        _CloseFormCompletely = True
        Close()
    End Sub

    ''' <summary>
    ''' Exposes the current search spec through IDataForm; GetData refreshes it from the fields, and
    ''' the saved-search handler replaces it with a stored slot.
    ''' </summary>
    Public Property CurrentDataObject() As Object Implements TELTANORSystem.TELTANORNetBase.IDataForm.CurrentDataObject
        Get
            Return _SearchSpec
        End Get
        Set(ByVal value As Object)
            ' Anything that is not an employee search spec, Nothing included, is ignored, and the
            ' current spec stays as it was.
            If TypeOf value Is Employee.EMPLOYEE_SEARCH_SPEC Then _SearchSpec = CType(value, Employee.EMPLOYEE_SEARCH_SPEC)
        End Set
    End Property

    ' Combo item n is saved search slot n - 1 (item 0 is the blank entry).
    Public Sub DeleteData(ByVal data As Object)
        Dim idx As Integer = tscmbSavedSearches.SelectedIndex
        ' Index 0 is the blank entry and -1 means no selection, so neither one deletes anything.
        If idx <= 0 Then Return
        tscmbSavedSearches.Items.RemoveAt(idx)
        ' Shifts every later slot down one so the arrays still line up with the combo after
        ' RemoveAt. For example, deleting combo index 3 removes slot 2, moves slots 3 through 9
        ' into slots 2 through 8, and leaves slot 9 to be cleared.
        For slot As Integer = idx - 1 To _SavedSearchesNamesArray.Length - 2
            _SavedSearchesNamesArray(slot) = _SavedSearchesNamesArray(slot + 1)
            _SavedSearchesValuesArray(slot) = _SavedSearchesValuesArray(slot + 1)
        Next
        ' The last slot is cleared after the shift, because its old contents now also sit one slot
        ' lower.
        _SavedSearchesNamesArray(_SavedSearchesNamesArray.Length - 1) = Nothing
        _SavedSearchesValuesArray(_SavedSearchesValuesArray.Length - 1) = Nothing
        ' Returns the combo to the blank entry, because the removed item's index now points at a
        ' different saved search or past the end of the list.
        tscmbSavedSearches.SelectedIndex = 0
        ' Marks the saved searches as changed after a deletion.
        _HasStuffChanged = True
    End Sub

    ''' <summary>
    ''' Fills the spec in place from every field, so values set earlier by DisplayData or by a saved
    ''' search are overwritten one field at a time. The search is always an advanced last-name
    ''' search over employees for the user's fiscal year.
    ''' </summary>
    Public Sub GetData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.GetData
        With _SearchSpec
            .SearchType = Employee.EMP_SEARCH_TYPE.Advanced
            .SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            .SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
            ' A blank name becomes "*", so an empty box still sends a value; otherwise the name is
            ' sent trimmed.
            .Value = If(Trim(txtName.Text) = "", "*", Trim(txtName.Text))
            .FiscalYear = TELTANORClass.UserYear
            ' Dropdowns go through SelectedTag, which gives one space when nothing is selected or
            ' the item has no tag.
            .District = CStr(SelectedTag(qcbDistricts))
            ' Any district tag other than " A" turns the district filter on with "Y"; that exact
            ' tag turns it off with "N".
            .DistrictFilter = If(.District <> " A", "Y", "N")
            .EmplStreetAddress = txtStreetAddress.Text
            .EmplCity = txtCity.Text
            .EmplZip = txtZIP.Text
            ' Each masked phone is parsed into an area code and a number. The work extension is
            ' taken as typed, and the home phone has no extension field.
            Dim phone As PHONENUMBER = PHONENUMBER.Parse(mskPhoneWork.Text)
            .EmplWorkAreaCode = phone.AreaCode
            .EmplWorkPhoneNumber = phone.Number
            .EmplWorkExtension = mskExtensionWork.Text
            phone = PHONENUMBER.Parse(mskHomePhone.Text)
            .EmplHomeAreaCode = phone.AreaCode
            .EmplPhoneNumber = phone.Number
            .EmpType = CStr(SelectedTag(cmbEmpType))
            .JobCode = CStr(SelectedTag(cmbJobCode))
            .ReportCode = CStr(SelectedTag(cmbReportCode))
            .LeaveGroup = CStr(SelectedTag(cmbLeaveGroup))
            ' Termination and gender tags are converted to their typed values rather than stored
            ' as strings.
            .TermFlag = Employee.StringToTermFlag(CStr(SelectedTag(cmbTerminated)))
            .Gender = modGlobal.StringToGenderInfo(CStr(SelectedTag(cmbGender)))
            .EmplState = CStr(SelectedTag(cmbState))
            .EthnicCode = CStr(SelectedTag(cmbEthnicCode))
            .WorkLocation = CStr(SelectedTag(cmbWorkLocation))
            .JobCategory = CStr(SelectedTag(cmbJobCategory))
            .BargainingUnit = CStr(SelectedTag(cmbBargainingUnit))
            .TerminationReasonCode = CStr(SelectedTag(cmbTerminationReason))
            ' Each date range is stored as a start/end pair of text dates, one from each of the
            ' two pickers.
            .HireDateStart = DateText(dtpHireDateStart) : .HireDateEnd = DateText(dtpHireDateEnd)
            .OrigDateStart = DateText(dtpOriginalHireDateStart) : .OrigDateEnd = DateText(dtpOriginalHireDateEnd)
            .RehireDateStart = DateText(dtpRehireDateStart) : .RehireDateEnd = DateText(dtpRehireDateEnd)
            .TerminationDateStart = DateText(dtpTerminationDateStart) : .TerminationDateEnd = DateText(dtpTerminationDateEnd)
            .TBExpirationDateStart = DateText(dtpTBExpirationDateStart) : .TBExpirationDateEnd = DateText(dtpTBExpirationDateEnd)
            .FingerPrintDateStart = DateText(dtpFingerprintDateStart) : .FingerPrintDateEnd = DateText(dtpFingerprintDateEnd)
            .EvalDueDateStart = DateText(dtpEvaluationDueDateStart) : .EvalDueDateEnd = DateText(dtpEvaluationDueDateEnd)
            .LastCheckDateStart = DateText(dtpLastCheckDateStart) : .LastCheckDateEnd = DateText(dtpLastCheckDateEnd)
            .SeniorityDateStart = DateText(dtpSeniorityDateStart) : .SeniorityDateEnd = DateText(dtpSeniorityDateEnd)
            .PSenirotyDateStart = DateText(dtpPSeniorityDateStart) : .PSeniorityDateEnd = DateText(dtpPSeniorityDateEnd)
            .MiscDateStart = DateText(dtpMiscDateStart) : .MiscDateEnd = DateText(dtpMiscDateEnd)
            .BirthDateStart = DateText(dtpBirthDateStart) : .BirthDateEnd = DateText(dtpBirthDateEnd)
            .LongBaseDateStart = DateText(dtpLongBaseDateStart) : .LongBaseDateEnd = DateText(dtpLongBaseDateEnd)
            .AnniversaryBaseDateStart = DateText(dtpAnnBaseDateStart) : .AnniversaryBaseDateEnd = DateText(dtpAnnBaseDateEnd)
            ' Month/day ranges go through MDText, so "3/5" is stored as "03/05" and a half-filled
            ' mask as five spaces.
            .BirthDateMDStart = MDText(mskBirthDateMDStart) : .BirthDateMDEnd = MDText(mskBirthDateMDEnd)
            .LongBaseDateMDStart = MDText(mskLongBaseDateMDStart) : .LongBaseDateMDEnd = MDText(mskLongBaseDateMDEnd)
            .AnniversaryBaseDateMDStart = MDText(mskAnnBaseDateMDStart) : .AnniversaryBaseDateMDEnd = MDText(mskAnnBaseDateMDEnd)
            .PayLocation = CStr(SelectedTag(cmbPayLocation))
            .PayCode = CStr(SelectedTag(cmbPayCode))
            .ControlGroup = CStr(SelectedTag(cmbControlGroup))
            .RetirementSystem = CStr(SelectedTag(cmbRetirementSystem))
            .BankTRType = CStr(SelectedTag(cmbBankTransactionType))
            .BankABANumber = txtBankABANumber.Text
            ' Status codes are stored as typed, while the exemption range bounds are trimmed. All
            ' five tax authorities follow this pattern, with suffixes 1 to 5.
            .TaxAuthorityStatusCode_1 = txtFederalStatus.Text
            .TaxAuthorityExemptionStartCode_1 = Trim(mskFederalExemptionRangeFrom.Text)
            .TaxAuthorityExemptionEndCode_1 = Trim(mskFederalExemptionRangeTo.Text)
            .taxAuthorityExemptionExempCode_1 = CStr(SelectedTag(cmbFederalExempt))
            .TaxAuthorityStatusCode_2 = txtStateStatus.Text
            .TaxAuthorityExemptionStartCode_2 = Trim(mskStateExemptionRangeFrom.Text)
            .TaxAuthorityExemptionEndCode_2 = Trim(mskStateExemptionRangeTo.Text)
            .taxAuthorityExemptionExempCode_2 = CStr(SelectedTag(cmbStateExempt))
            .TaxAuthorityStatusCode_3 = txtCountyStatus.Text
            .TaxAuthorityExemptionStartCode_3 = Trim(mskCountyExemptionRangeFrom.Text)
            .TaxAuthorityExemptionEndCode_3 = Trim(mskCountyExemptionRangeTo.Text)
            .taxAuthorityExemptionExempCode_3 = CStr(SelectedTag(cmbCountyExempt))
            .TaxAuthorityStatusCode_4 = txtCityStatus.Text
            .TaxAuthorityExemptionStartCode_4 = Trim(mskCityExemptionRangeFrom.Text)
            .TaxAuthorityExemptionEndCode_4 = Trim(mskCityExemptionRangeTo.Text)
            .taxAuthorityExemptionExempCode_4 = CStr(SelectedTag(cmbCityExempt))
            .TaxAuthorityStatusCode_5 = txtLocalStatus.Text
            .TaxAuthorityExemptionStartCode_5 = Trim(mskLocalExemptionRangeFrom.Text)
            .TaxAuthorityExemptionEndCode_5 = Trim(mskLocalExemptionRangeTo.Text)
            .taxAuthorityExemptionExempCode_5 = CStr(SelectedTag(cmbLocalExempt))
        End With
    End Sub

    ' Slot n of the arrays is saved search n + 1 (settings ADVSEARCHNAMn / ADVSEARCHVALn); a slot without a name stays empty.
    Private Sub InitializeSavedSearchesArrays()
        ' Names and values are read from the module settings as they stand at call time, so the
        ' ADVSEARCHVAL strings need to be loaded beforehand for the values to show.
        Dim names() As String = {SettingsAdvancedSearch1Name, SettingsAdvancedSearch2Name, SettingsAdvancedSearch3Name, SettingsAdvancedSearch4Name, SettingsAdvancedSearch5Name,
                                 SettingsAdvancedSearch6Name, SettingsAdvancedSearch7Name, SettingsAdvancedSearch8Name, SettingsAdvancedSearch9Name, SettingsAdvancedSearch10Name}
        Dim values() As String = {SettingsAdvancedSearch1Value, SettingsAdvancedSearch2Value, SettingsAdvancedSearch3Value, SettingsAdvancedSearch4Value, SettingsAdvancedSearch5Value,
                                  SettingsAdvancedSearch6Value, SettingsAdvancedSearch7Value, SettingsAdvancedSearch8Value, SettingsAdvancedSearch9Value, SettingsAdvancedSearch10Value}
        ' Fresh arrays replace any previous ones, so slots left over from an earlier load or
        ' deletion do not survive.
        _SavedSearchesNamesArray = New String(9) {}
        _SavedSearchesValuesArray = New Employee.EMPLOYEE_SEARCH_SPEC(9) {}
        For i As Integer = 0 To 9
            ' A slot is filled only when its name is set; a value without a name is never parsed.
            If String.IsNullOrEmpty(names(i)) Then Continue For
            _SavedSearchesNamesArray(i) = names(i)
            ' The stored setting string is turned back into a search spec by fromString.
            _SavedSearchesValuesArray(i) = Employee.EMPLOYEE_SEARCH_SPEC.fromString(values(i))
        Next
    End Sub

    ' Districts are the same district when their numbers are.
    Private Function IsDuplicateDistrict(ByVal theDist As TELTANORSystem.Databases.PERPAY.DISTRICT) As Boolean
        ' With no districts loaded yet, nothing can be a duplicate.
        If _DistrictsArray Is Nothing Then Return False
        Return _DistrictsArray.Any(Function(d) d.No = theDist.No)
    End Function

    ' A month/day mask: blank, or a valid month and day (February up to the 28th); says what is wrong.
    Private Function ValidateMMDDMask(ByVal theMskCtrl As MaskedTextBox) As Boolean
        ' Split always returns at least one part, so parts(0) exists even for an empty mask, and
        ' the day is blank when there is no "/".
        Dim parts() As String = Split(Trim(theMskCtrl.Text), "/")
        Dim mm As String = Trim(parts(0)), dd As String = If(parts.Length > 1, Trim(parts(1)), "")
        ' A fully blank mask means no month/day filter and passes.
        If mm = "" AndAlso dd = "" Then Return True
        ' For example, "13/01" fails here with Invalid Month, while "02/" passes the month check
        ' but stops at the missing day.
        If mm = "" OrElse Integer.Parse(mm) > 12 Then
            MsgBox("Invalid Month", MsgBoxStyle.Critical)
            Return False
        End If
        If dd = "" Then
            MsgBox("Please specify the day", MsgBoxStyle.Critical)
            Return False
        End If
        ' The pair reaches ValidateMonthDateCombination only when both parts are present. Each
        ' failure shows a message box and returns False so the caller can stop.
        If Not ValidateMonthDateCombination(Integer.Parse(mm), Integer.Parse(dd)) Then
            MsgBox("Illegal month/day combination", MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the tag of the selected item as an Object, so callers convert it with CStr.
    ''' </summary>
    Private Shared Function SelectedTag(theCombo As TELTANORComboBox) As Object
        ' No selection gives one space, the same tag as the blank entries of most dropdowns.
        If theCombo.SelectedIndex < 0 Then Return Space(1)
        ' An item whose tag is Nothing also gives one space. An empty-string tag, such as the
        ' blank row of cmbTerminated, is returned as it is.
        Return If(theCombo.ListItemTag(theCombo.SelectedIndex), Space(1))
    End Function

    Private Shared Function DateText(theDatePicker As TELTANORDateTimePicker) As String
        ' Formats the date the picker shows through modGlobal's month/day/year helper.
        Return modGlobal.getMMDDYYYYDateFromDate(theDatePicker.DateOnScreen)
    End Function

    ' "MM/dd" with both parts zero-filled, or blanks when either part is missing.
    Private Shared Function MDText(theMask As MaskedTextBox) As String
        Dim parts() As String = Split(Trim(theMask.Text), "/")
        ' A missing "/" or a blank month or day gives five spaces, the width of "MM/dd".
        If parts.Length < 2 OrElse Trim(parts(0)) = "" OrElse Trim(parts(1)) = "" Then Return Space(5)
        ' Each part is zero-filled to two digits, so "3/15" becomes "03/15".
        Return Trim(parts(0)).PadLeft(2, "0"c) & "/" & Trim(parts(1)).PadLeft(2, "0"c)
    End Function

End Class
