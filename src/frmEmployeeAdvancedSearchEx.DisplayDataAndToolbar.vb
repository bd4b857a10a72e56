Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.GUI.Controls

' The advanced search's toolbar and menu handlers, which the first commit joined to nothing (the
' older frmEmployeeAdvancedSearch.DisplayDataAndToolbar.vb holds their pattern), and the DisplayData members: DisplayDataEx
' fills the fields from a search spec, the reverse of GetDataEx.
Partial Public Class frmEmployeeAdvancedSearchEx

    ''' <summary>
    ''' The Shared flag is reset on every show, so a later close of this form hides it again unless
    ''' CloseForm or application shutdown sets the flag.
    ''' </summary>
    Private Sub frmEmployeeAdvancedSearchEx_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        _CloseFormCompletely = False
    End Sub

    Private Sub tabSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabSearch.SelectedIndexChanged
        ' The search starts from the page itself and goes forward through tab stops, nested
        ' controls included, so focus lands on the first tab-stop control inside the newly
        ' selected page.
        If tabSearch.SelectedTab IsNot Nothing Then tabSearch.SelectedTab.SelectNextControl(tabSearch.SelectedTab, True, True, True, True)
    End Sub

    ''' <summary>
    ''' Each toolbar button shares its handler with the matching menu item, so both routes run the
    ''' same code.
    ''' </summary>
    Private Sub tsbClearFields_Click(sender As Object, e As EventArgs) Handles tsbClearFields.Click, tsmClearFields.Click
        ClearForm()
    End Sub

    Private Sub tsbPerformSearch_Click(sender As Object, e As EventArgs) Handles tsbPerformSearch.Click, tsmPerformSearch.Click
        PerformSearch()
    End Sub

    Private Sub tsbSaveSettings_Click(sender As Object, e As EventArgs) Handles tsbSaveSettings.Click, tsmSaveSettings.Click
        SaveData(Nothing)
    End Sub

    Private Sub tsbDeleteSettings_Click(sender As Object, e As EventArgs) Handles tsbDeleteSettings.Click, tsmDeleteSettings.Click
        ' DeleteData ignores its argument and removes whatever is selected in the saved-search
        ' list, so with the blank entry at index 0 selected nothing is deleted.
        DeleteData(Nothing)
    End Sub

    Private Sub tsbSortByCode_Click(sender As Object, e As EventArgs) Handles tsbSortByCode.Click, tsmSortByCode.Click
        HandleSortModeChange(MasterfileSortMode.ByCode)
    End Sub

    Private Sub tsbSortByName_Click(sender As Object, e As EventArgs) Handles tsbSortByName.Click, tsmSortByName.Click
        HandleSortModeChange(MasterfileSortMode.ByName)
    End Sub

    ' The month/day ranges are checked first; the form hides and frmMain runs the search.
    Private Sub PerformSearch()
        ' If any of the six month/day boxes fails, it gets focus and the search is abandoned while
        ' the form is still visible.
        For Each msk As MaskedTextBox In {mskBirthDateMDStart, mskBirthDateMDEnd, mskLongBaseDateMDStart, mskLongBaseDateMDEnd, mskAnnBaseDateMDStart, mskAnnBaseDateMDEnd}
            If Not ValidateMMDDMask(msk) Then msk.Focus() : Return
        Next
        Me.Hide()
        ' GetData runs after validation and before InvokeSearch, so the spec handed over reflects
        ' the fields as they are now.
        GetData(Nothing)
        _mainForm.Activate()
        ' This form is passed as the caller along with the spec, after the main form has been
        ' brought forward.
        _mainForm.InvokeSearch(Me, SearchSpec)
    End Sub

    ' The dropdowns and code pickers are rebuilt in the new order; what was on screen is kept.
    Private Sub HandleSortModeChange(theSortMode As MasterfileSortMode)
        ' If the mode is already selected, nothing is rebuilt and the form is never disabled.
        If SortMode = theSortMode Then Exit Sub
        ' The form is disabled so no input can reach the controls while their lists are being
        ' replaced; it is re-enabled only at the end.
        Me.Enabled = False
        DisplayMessage("Sorting dropdown data. Please wait...")
        ' The screen is read into SearchSpec before any list is reloaded, because reloading
        ' repopulates the controls that hold the current choices.
        GetData(Nothing)
        ' The new mode is set before the reloads so that they, and the pay name sort below, use
        ' it.
        SortMode = theSortMode
        LoadHardCodedDropDowns()
        ' Pay names are held in their own DataTable, so their view is sorted here directly: ByCode
        ' sorts on the Value column and any other mode on the D column.
        Paynamecdt.DefaultView.Sort = IIf(SortMode = MasterfileSortMode.ByCode, "Value ASC", "D ASC")
        LoadMasterFileDataEx(False, False, True)
        ' Passing True skips reselecting the district, which has not changed, so the just-reloaded
        ' code lists are not cleared.
        DisplayDataEx(SearchSpec, True)
        ClearMessage()
        Me.Enabled = True
    End Sub

    Public Sub DisplayData() Implements TELTANORSystem.TELTANORNetBase.IDataForm.DisplayData
        ' Redisplays the current SearchSpec without touching the district combo.
        DisplayDataEx(SearchSpec, True)
    End Sub

    Public Sub DisplayData(data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.DisplayData
        ' Passing False makes the spec's own district be selected before anything else is filled.
        DisplayDataEx(data, False)
    End Sub

    ' Fills the fields from an EMPLOYEE_SEARCH_SPEC_EX; the district is chosen first (a district
    ' change reloads and clears the district's code lists) unless sameDistrict says it is already set.
    Friend Sub DisplayDataEx(data As Object, sameDistrict As Boolean)
        ' For anything other than this spec type, including Nothing, TryCast yields Nothing and
        ' the fields keep their contents.
        Dim spec As Employee.EMPLOYEE_SEARCH_SPEC_EX = TryCast(data, Employee.EMPLOYEE_SEARCH_SPEC_EX)
        If spec Is Nothing Then Exit Sub
        ' A copy: GetDataEx later writes into SearchSpec, which must not change a saved search.
        SearchSpec = CType(spec.Clone, Employee.EMPLOYEE_SEARCH_SPEC_EX)
        With SearchSpec
            If Not sameDistrict Then SelectByTag(cmbDistrict, .District)
            ' A name of "*" is shown as an empty box. For example, "  *  " trims to "*" and shows
            ' as blank, while " Smith" shows as "Smith".
            txtName.Text = If(Trim(.Value) = "*", "", Trim(.Value))
            txtStreetAddress.Text = Trim(.EmplStreetAddress)
            txtCity.Text = Trim(.EmplCity)
            txtZIP.Text = Trim(.EmplZip)
            ' Inside the object initializer, .AreaCode and .Number refer to the new PHONENUMBER,
            ' so the spec's fields must be named through SearchSpec.
            mskPhoneWork.Text = New PHONENUMBER With {.AreaCode = SearchSpec.EmplWorkAreaCode, .Number = SearchSpec.EmplWorkPhoneNumber}.ToString
            txtExtensionWork.Text = Trim(.EmplWorkExtension)
            mskHomePhone.Text = New PHONENUMBER With {.AreaCode = SearchSpec.EmplHomeAreaCode, .Number = SearchSpec.EmplPhoneNumber}.ToString
            ' The flag is turned into text first because SelectByTag compares the string form of
            ' each item's tag.
            SelectByTag(cmbTerminated, Employee.TermFlagToString(.TermFlag))
            SelectByTag(cmbGender, modGlobal.GenderInfoToString(.Gender))
            SelectByTag(cmbState, .EmplState)

            ' Each call pairs an operator combo and a picker's SetValues with the spec's code
            ' array for that list.
            ShowCodes(cmbEmpTypeOP, .EmpTypeOperator, AddressOf ucEmpType.SetValues, .EmpTypes)
            ShowCodes(cmbJobCodeOP, .JobCodeOperator, AddressOf ucJobCode.SetValues, .JobCodes)
            ShowCodes(cmbRepCodeOP, .RepCodeOperator, AddressOf ucRepCode.SetValues, .RepCodes)
            ShowCodes(cmbLeaveGrpOP, .LGOperator, AddressOf ucLeaveGrp.SetValues, .LGCodes)
            ShowCodes(cmbEthnicCodeOP, .EthnicOperator, AddressOf ucEthnicCode.SetValues, .EthnicCodes)
            ShowCodes(cmbRaceEthnicOP, .RaceEthnicOperator, AddressOf ucRaceEthnic.SetValues, .RaceEthnicCodes)
            ShowCodes(cmbRaceOP, .RaceOperator, AddressOf ucRace.SetValues, .RaceCodes)
            ShowCodes(cmbWorkLocOP, .WorkLocOperator, AddressOf ucWorkLocation.SetValues, .WorkLocations)
            ShowCodes(cmbJobCatOP, .JobCatOperator, AddressOf ucJobCategory.SetValues, .JobCats)
            ShowCodes(cmbBargainingUnitOP, .BUOperator, AddressOf ucBargainingUnit.SetValues, .BU)
            ShowCodes(cmbTerminationReasonOP, .TermOperator, AddressOf ucTerminationReason.SetValues, .TermCodes)
            ShowCodes(cmbPayLocOP, .PayLocOperator, AddressOf ucPayLocation.SetValues, .PayLocs)
            ShowCodes(cmbPayCodeOP, .PayCodeOperator, AddressOf ucPayCode.SetValues, .PayCodes)
            ShowCodes(cmbControlGrpOP, .CtrlGroupOperator, AddressOf ucControlGroup.SetValues, .CtrlGroups)
            ShowCodes(cmbRetSysOP, .RetSysOperator, AddressOf ucRetSys.SetValues, .RetSys)
            ShowCodes(cmbBankTRTypeOP, .BankTROperator, AddressOf ucBankTRType.SetValues, .BankTRCodes)
            ShowCodes(cmbWorkCalendarOP, .WorkCalendarOperator, AddressOf ucWorkCalendar.SetValues, .WorkCalendars)
            ShowCodes(cmbSalaryScheduleOP, .SalaryScheduleOperator, AddressOf ucSalarySchedule.SetValues, .SalarySchedules)
            ShowCodes(cmbPayScheduleOP, .PayScheduleOperator, AddressOf ucPaySchedule.SetValues, .PaySchedules)
            ShowCodes(cmbStatDedProfileOP, .StatDedOperator, AddressOf ucStatDedProfile.SetValues, .StatDeds)
            ShowCodes(cmbDPOOP, .DPOFlagOperator, AddressOf ucDPO.SetValues, .DPOFlags)
            ShowCodes(cmbVolDedOP, .VolDedOperator, AddressOf ucVolDed.SetValues, .VolDeds)

            ' Each start/end pair goes through ShowDate, so a stored value that is not a date
            ' clears the picker instead of leaving an old value behind.
            ShowDate(dtpHireDateStart, .HireDateStart) : ShowDate(dtpHireDateEnd, .HireDateEnd)
            ShowDate(dtpOriginalHireDateStart, .OrigDateStart) : ShowDate(dtpOriginalHireDateEnd, .OrigDateEnd)
            ShowDate(dtpRehireDateStart, .RehireDateStart) : ShowDate(dtpRehireDateEnd, .RehireDateEnd)
            ShowDate(dtpTerminationDateStart, .TerminationDateStart) : ShowDate(dtpTerminationDateEnd, .TerminationDateEnd)
            ShowDate(dtpTBExpirationDateStart, .TBExpirationDateStart) : ShowDate(dtpTBExpirationDateEnd, .TBExpirationDateEnd)
            ShowDate(dtpFingerprintDateStart, .FingerPrintDateStart) : ShowDate(dtpFingerprintDateEnd, .FingerPrintDateEnd)
            ShowDate(dtpEvaluationDueDateStart, .EvalDueDateStart) : ShowDate(dtpEvaluationDueDateEnd, .EvalDueDateEnd)
            ShowDate(dtpLastCheckDateStart, .LastCheckDateStart) : ShowDate(dtpLastCheckDateEnd, .LastCheckDateEnd)
            ShowDate(dtpSeniorityDateStart, .SeniorityDateStart) : ShowDate(dtpSeniorityDateEnd, .SeniorityDateEnd)
            ShowDate(dtpPSeniorityDateStart, .PSenirotyDateStart) : ShowDate(dtpPSeniorityDateEnd, .PSeniorityDateEnd)
            ShowDate(dtpMiscDateStart, .MiscDateStart) : ShowDate(dtpMiscDateEnd, .MiscDateEnd)
            ShowDate(dtpBirthDateStart, .BirthDateStart) : ShowDate(dtpBirthDateEnd, .BirthDateEnd)
            ShowDate(dtpLongBaseDateStart, .LongBaseDateStart) : ShowDate(dtpLongBaseDateEnd, .LongBaseDateEnd)
            ShowDate(dtpAnnBaseDateStart, .AnniversaryBaseDateStart) : ShowDate(dtpAnnBaseDateEnd, .AnniversaryBaseDateEnd)
            ' The month/day text is copied as stored; it is checked only when a search is run.
            mskBirthDateMDStart.Text = Trim(.BirthDateMDStart) : mskBirthDateMDEnd.Text = Trim(.BirthDateMDEnd)
            mskLongBaseDateMDStart.Text = Trim(.LongBaseDateMDStart) : mskLongBaseDateMDEnd.Text = Trim(.LongBaseDateMDEnd)
            mskAnnBaseDateMDStart.Text = Trim(.AnniversaryBaseDateMDStart) : mskAnnBaseDateMDEnd.Text = Trim(.AnniversaryBaseDateMDEnd)

            txtBankABANumber.Text = Trim(.BankABANumber)
            ' The single pay name is wrapped in a one-element array because SetValues takes an
            ' array.
            ucPayName.SetValues({.PayNameForPayrollSelect})
            txtFY.Text = Trim(.FYForPayrollSelect)
            ShowDate(qdtDatePaid, .DatePaidForPayrollSelect)
            ' Suffixes 1 to 5 on the tax fields line up with the federal, state, county, city and
            ' local rows.
            ShowTax(txtFederalStatus, mskFederalExemptionRangeFrom, mskFederalExemptionRangeTo, cmbFederalExempt, .TaxAuthorityStatusCode_1, .TaxAuthorityExemptionStartCode_1, .TaxAuthorityExemptionEndCode_1, .taxAuthorityExemptionExempCode_1)
            ShowTax(txtStateStatus, mskStateExemptionRangeFrom, mskStateExemptionRangeTo, cmbStateExempt, .TaxAuthorityStatusCode_2, .TaxAuthorityExemptionStartCode_2, .TaxAuthorityExemptionEndCode_2, .taxAuthorityExemptionExempCode_2)
            ShowTax(txtCountyStatus, mskCountyExemptionRangeFrom, mskCountyExemptionRangeTo, cmbCountyExempt, .TaxAuthorityStatusCode_3, .TaxAuthorityExemptionStartCode_3, .TaxAuthorityExemptionEndCode_3, .taxAuthorityExemptionExempCode_3)
            ShowTax(txtCityStatus, mskCityExemptionRangeFrom, mskCityExemptionRangeTo, cmbCityExempt, .TaxAuthorityStatusCode_4, .TaxAuthorityExemptionStartCode_4, .TaxAuthorityExemptionEndCode_4, .taxAuthorityExemptionExempCode_4)
            ShowTax(txtLocalStatus, mskLocalExemptionRangeFrom, mskLocalExemptionRangeTo, cmbLocalExempt, .TaxAuthorityStatusCode_5, .TaxAuthorityExemptionStartCode_5, .TaxAuthorityExemptionEndCode_5, .taxAuthorityExemptionExempCode_5)
            txtACAClassFrom.Text = Trim(.ACAFieldFrom)
            txtACAClassTo.Text = Trim(.ACAFieldTo)
            ' A blank assignment becomes one space, so the exact-match pass can find an item whose
            ' tag is a single space.
            SelectByTag(cmbACAClassAssignment, If(Trim(.ACAAssignment) = "", Space(1), Trim(.ACAAssignment)))
        End With
    End Sub

    ' Selects the item whose tag is the value (exactly, else trimmed); the first item when none is.
    Private Shared Sub SelectByTag(theCombo As TELTANORComboBox, theTag As Object)
        ' An empty or missing combo is left with its current selection.
        If theCombo Is Nothing OrElse theCombo.ListCount = 0 Then Return
        ' A Nothing tag is compared as the empty string.
        Dim wanted As String = If(theTag Is Nothing, "", theTag.ToString)
        Dim found As Integer = -1
        ' An exact match wins and ends the scan, while only the first trimmed match is remembered.
        ' For example, with tags "A " and "A" and a wanted value of "A", index 0 is remembered
        ' first, then index 1 matches exactly and is chosen.
        For idx As Integer = 0 To theCombo.ListCount - 1
            Dim t As String = If(theCombo.ListItemTag(idx) Is Nothing, "", theCombo.ListItemTag(idx).ToString)
            If t = wanted Then found = idx : Exit For
            If found < 0 AndAlso Trim(t) = Trim(wanted) Then found = idx
        Next
        Try
            ' With no match, found stays -1 and Math.Max selects index 0; any exception from
            ' setting the index, such as one raised by a change handler, is swallowed.
            theCombo.SelectedIndex = Math.Max(found, 0)
        Catch ex As Exception
        End Try
    End Sub

    ' The operator first: its combo switches the picker between value and range mode.
    Private Shared Sub ShowCodes(opCombo As TELTANORComboBox, op As Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator, setValues As Action(Of String()), codes() As String)
        ' Undefined is shown as tag 0, and any other operator by its integer value, so Undefined
        ' looks for the tag "0".
        SelectByTag(opCombo, CInt(If(op = Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator.Undefined, 0, op)))
        ' Nothing codes are passed through as Nothing; otherwise each code is trimmed into a new
        ' array, and VB's Trim turns a Nothing element into an empty string.
        setValues(If(codes Is Nothing, Nothing, codes.Select(Function(c) Trim(c)).ToArray()))
    End Sub

    Private Shared Sub ShowDate(theDatePicker As TELTANORDateTimePicker, theDateString As String)
        ' IsDate uses the current culture and is False for Nothing or blank text, and in those
        ' cases the picker is cleared.
        If IsDate(theDateString) Then theDatePicker.Value = CDate(theDateString) Else theDatePicker.ClearDate()
    End Sub

    Private Shared Sub ShowTax(status As TELTANORTextBox, fromMsk As MaskedTextBox, toMsk As MaskedTextBox, exempt As TELTANORComboBox,
                               statusCode As String, fromCode As String, toCode As String, exemptCode As String)
        status.Text = Trim(statusCode)
        fromMsk.Text = Trim(fromCode)
        toMsk.Text = Trim(toCode)
        ' Unlike the other tax fields, the exemption code is not trimmed, so an exact tag match is
        ' tried first and the trimmed match is the fallback.
        SelectByTag(exempt, If(String.IsNullOrEmpty(exemptCode), Space(1), exemptCode))
    End Sub

End Class
