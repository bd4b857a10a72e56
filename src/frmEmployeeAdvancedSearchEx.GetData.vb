' Collects every criterion on the advanced employee search form into the shared SearchSpec object,
' so other code can run the search from it. GetDataEx fills the spec one criterion at a time from
' text boxes, masked boxes, combo tags, date pickers and paired operator/value-list controls. It
' normalises input as it goes: a blank name becomes "*", empty phones become fixed-width blanks,
' and a start date with no end date gets a far-future end. ExtractMMDDValueFromMask turns the
' month/day masked boxes into "MM/DD" text or five spaces.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.ListUtilities
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

    ''' <summary>
    ''' Reads the form state into SearchSpec and returns nothing; the data argument is not read. An
    ''' existing SearchSpec is reused and overwritten in place, and a new one is created only when
    ''' none exists yet.
    ''' </summary>
    Public Sub GetDataEx(ByVal data As Object)
        ' With Resume Next, a statement that raises an error is skipped and filling carries on
        ' with the next criterion. The property that statement was setting keeps whatever value it
        ' had before this call.
        On Error Resume Next

        If SearchSpec Is Nothing Then
            SearchSpec = New Employee.EMPLOYEE_SEARCH_SPEC_EX()
        End If

        ' Type, coverage and category are fixed constants here, so this form always produces an
        ' advanced, employee-coverage, by-last-name search whatever the user enters.
        With SearchSpec
            .SearchType = Employee.EMP_SEARCH_TYPE.Advanced
            .SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            .SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByLastName

            ' A name that is blank after trimming is sent as "*", so Value is never empty. For
            ' example, "  " becomes "*", while " Smith " becomes "Smith".
            Dim value As String = Trim(txtName.Text)
            If String.IsNullOrEmpty(value) Then
                value = "*"
            End If
            .Value = value
            .FiscalYear = UserYear
            .District = cmbDistrict.ListItemTag(cmbDistrict.SelectedIndex).ToString
            ' DistrictFilter is "N" only when the selected district tag is exactly " A", with its
            ' leading space; any other tag, including an empty one, gives "Y".
            .DistrictFilter = IIf(.District <> " A", "Y", "N")

            ' Address criteria
            .EmplStreetAddress = txtStreetAddress.Text
            .EmplCity = txtCity.Text
            .EmplZip = txtZIP.Text

            ' Work phone criteria
            Dim phone As New TELTANORDataStructures.PHONENUMBER
            ' A blank work phone is stored as 3-, 4- and 7-space fields rather than empty strings,
            ' which keeps the area code and number at fixed width.
            If String.IsNullOrEmpty(mskPhoneWork.Text) Then
                phone.AreaCode = Space(3)
                phone.Extension = Space(4)
                phone.Number = Space(7)
            Else
                phone = phone.Parse(mskPhoneWork.Text)
            End If
            .EmplWorkAreaCode = phone.AreaCode
            .EmplWorkPhoneNumber = phone.Number
            ' The work extension comes from its own text box, not from the parsed phone, so the
            ' Extension filled above is not used for the work phone.
            .EmplWorkExtension = txtExtensionWork.Text

            ' Each list criterion is a pair: an operator taken from the selected combo item's tag
            ' and cast to SearchOperator, plus the values chosen in the matching picker control.
            ' The same pattern repeats for every operator/list pair below.
            .EmpTypeOperator = CType(modGlobal.GetSelectedListItemTag(cmbEmpTypeOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .EmpTypes = ucEmpType.GetValues(False)

            .JobCodeOperator = CType(modGlobal.GetSelectedListItemTag(cmbJobCodeOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .JobCodes = ucJobCode.GetValues(False)

            .RepCodeOperator = CType(modGlobal.GetSelectedListItemTag(cmbRepCodeOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .RepCodes = ucRepCode.GetValues(False)

            .LGOperator = CType(modGlobal.GetSelectedListItemTag(cmbLeaveGrpOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .LGCodes = ucLeaveGrp.GetValues(False)

            ' Terminated status and gender are stored as converted values, not raw text. The
            ' selected combo tag is turned into a string first and then passed to its converter.
            .TermFlag = Employee.StringToTermFlag(cmbTerminated.ListItemTag(cmbTerminated.SelectedIndex).ToString())

            .Gender = modGlobal.StringToGenderInfo(cmbGender.ListItemTag(cmbGender.SelectedIndex).ToString())

            .EmplState = cmbState.ListItemTag(cmbState.SelectedIndex).ToString

            ' The same phone variable is reused for the home phone. When the home box is blank,
            ' all three parts are reset to spaces, so no work-phone digits carry over.
            If String.IsNullOrEmpty(mskHomePhone.Text) Then
                phone.AreaCode = Space(3)
                phone.Extension = Space(4)
                phone.Number = Space(7)
            Else
                phone = phone.Parse(mskHomePhone.Text)
            End If

            .EmplHomeAreaCode = phone.AreaCode
            .EmplPhoneNumber = phone.Number

            .EthnicOperator = CType(modGlobal.GetSelectedListItemTag(cmbEthnicCodeOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .EthnicCodes = ucEthnicCode.GetValues(False)

            .RaceEthnicOperator = CType(modGlobal.GetSelectedListItemTag(cmbRaceEthnicOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .RaceEthnicCodes = ucRaceEthnic.GetValues(False)

            .RaceOperator = CType(modGlobal.GetSelectedListItemTag(cmbRaceOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .RaceCodes = ucRace.GetValues(False)

            .WorkLocOperator = CType(modGlobal.GetSelectedListItemTag(cmbWorkLocOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .WorkLocations = ucWorkLocation.GetValues(False)

            .JobCatOperator = CType(modGlobal.GetSelectedListItemTag(cmbJobCatOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .JobCats = ucJobCategory.GetValues(False)

            .BUOperator = CType(modGlobal.GetSelectedListItemTag(cmbBargainingUnitOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .BU = ucBargainingUnit.GetValues(False)

            .TermOperator = CType(modGlobal.GetSelectedListItemTag(cmbTerminationReasonOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .TermCodes = ucTerminationReason.GetValues(False)

            ' Each date range follows the same rule. If the start is set but the end is blank or
            ' whitespace, the end becomes 12/31/2999, which turns "from this date" into an
            ' open-ended range. A blank start with a set end is left unchanged.
            .HireDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpHireDateStart.DateOnScreen)
            .HireDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpHireDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.HireDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.HireDateEnd)) Then
                .HireDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .OrigDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpOriginalHireDateStart.DateOnScreen)
            .OrigDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpOriginalHireDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.OrigDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.OrigDateEnd)) Then
                .OrigDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .RehireDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpRehireDateStart.DateOnScreen)
            .RehireDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpRehireDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.RehireDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.RehireDateEnd)) Then
                .RehireDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .TerminationDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpTerminationDateStart.DateOnScreen)
            .TerminationDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpTerminationDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.TerminationDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.TerminationDateEnd)) Then
                .TerminationDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .TBExpirationDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpTBExpirationDateStart.DateOnScreen)
            .TBExpirationDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpTBExpirationDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.TBExpirationDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.TBExpirationDateEnd)) Then
                .TBExpirationDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .FingerPrintDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpFingerprintDateStart.DateOnScreen)
            .FingerPrintDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpFingerprintDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.FingerPrintDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.FingerPrintDateEnd)) Then
                .FingerPrintDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .EvalDueDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpEvaluationDueDateStart.DateOnScreen)
            .EvalDueDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpEvaluationDueDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.EvalDueDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.EvalDueDateEnd)) Then
                .EvalDueDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .LastCheckDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpLastCheckDateStart.DateOnScreen)
            .LastCheckDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpLastCheckDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.LastCheckDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.LastCheckDateEnd)) Then
                .LastCheckDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .SeniorityDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpSeniorityDateStart.DateOnScreen)
            .SeniorityDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpSeniorityDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.SeniorityDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.SeniorityDateEnd)) Then
                .SeniorityDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            ' The start property here is spelled PSenirotyDateStart, and the range check below
            ' uses that same spelling. The filling follows the same pattern as the other ranges.
            .PSenirotyDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpPSeniorityDateStart.DateOnScreen)
            .PSeniorityDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpPSeniorityDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.PSenirotyDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.PSeniorityDateEnd)) Then
                .PSeniorityDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .MiscDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpMiscDateStart.DateOnScreen)
            .MiscDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpMiscDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.MiscDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.MiscDateEnd)) Then
                .MiscDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .BirthDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpBirthDateStart.DateOnScreen)
            .BirthDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpBirthDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.BirthDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.BirthDateEnd)) Then
                .BirthDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            ' Month/day ranges come from masked text, not date pickers, and are converted by
            ' ExtractMMDDValueFromMask. A blank side comes back as five spaces, so Trim makes it
            ' read as empty in the check below.
            .BirthDateMDStart = ExtractMMDDValueFromMask(mskBirthDateMDStart.Text)
            .BirthDateMDEnd = ExtractMMDDValueFromMask(mskBirthDateMDEnd.Text)

            If Not String.IsNullOrEmpty(Trim(.BirthDateMDStart)) AndAlso
               String.IsNullOrEmpty(Trim(.BirthDateMDEnd)) Then
                ' For month/day ranges the open end is "12/31", the last day of any year, instead
                ' of a full date.
                .BirthDateMDEnd = "12/31"
            End If

            .LongBaseDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpLongBaseDateStart.DateOnScreen)
            .LongBaseDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpLongBaseDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.LongBaseDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.LongBaseDateEnd)) Then
                .LongBaseDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .LongBaseDateMDStart = ExtractMMDDValueFromMask(mskLongBaseDateMDStart.Text)
            .LongBaseDateMDEnd = ExtractMMDDValueFromMask(mskLongBaseDateMDEnd.Text)

            If Not String.IsNullOrEmpty(Trim(.LongBaseDateMDStart)) AndAlso
               String.IsNullOrEmpty(Trim(.LongBaseDateMDEnd)) Then
                .LongBaseDateMDEnd = "12/31"
            End If

            .AnniversaryBaseDateStart = modGlobal.getMMDDYYYYDateFromDate(dtpAnnBaseDateStart.DateOnScreen)
            .AnniversaryBaseDateEnd = modGlobal.getMMDDYYYYDateFromDate(dtpAnnBaseDateEnd.DateOnScreen)

            If Not String.IsNullOrEmpty(Trim(.AnniversaryBaseDateStart)) AndAlso
               String.IsNullOrEmpty(Trim(.AnniversaryBaseDateEnd)) Then
                .AnniversaryBaseDateEnd = modGlobal.getMMDDYYYYDateFromDate(CDate("12/31/2999"))
            End If

            .AnniversaryBaseDateMDStart = ExtractMMDDValueFromMask(mskAnnBaseDateMDStart.Text)
            .AnniversaryBaseDateMDEnd = ExtractMMDDValueFromMask(mskAnnBaseDateMDEnd.Text)

            If Not String.IsNullOrEmpty(Trim(.AnniversaryBaseDateMDStart)) AndAlso
               String.IsNullOrEmpty(Trim(.AnniversaryBaseDateMDEnd)) Then
                .AnniversaryBaseDateMDEnd = "12/31"
            End If

            ' The pay, control group, retirement, bank, calendar, schedule, statutory deduction
            ' and DPO criteria use the same operator/list pairing as the earlier ones.
            .PayLocOperator = CType(modGlobal.GetSelectedListItemTag(cmbPayLocOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .PayLocs = ucPayLocation.GetValues(False)

            .PayCodeOperator = CType(modGlobal.GetSelectedListItemTag(cmbPayCodeOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .PayCodes = ucPayCode.GetValues(False)

            .CtrlGroupOperator = CType(modGlobal.GetSelectedListItemTag(cmbControlGrpOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .CtrlGroups = ucControlGroup.GetValues(False)

            .RetSysOperator = CType(modGlobal.GetSelectedListItemTag(cmbRetSysOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .RetSys = ucRetSys.GetValues(False)

            .BankTROperator = CType(modGlobal.GetSelectedListItemTag(cmbBankTRTypeOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .BankTRCodes = ucBankTRType.GetValues(False)

            .WorkCalendarOperator = CType(modGlobal.GetSelectedListItemTag(cmbWorkCalendarOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .WorkCalendars = ucWorkCalendar.GetValues(False)

            .SalaryScheduleOperator = CType(modGlobal.GetSelectedListItemTag(cmbSalaryScheduleOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .SalarySchedules = ucSalarySchedule.GetValues(False)

            .PayScheduleOperator = CType(modGlobal.GetSelectedListItemTag(cmbPayScheduleOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .PaySchedules = ucPaySchedule.GetValues(False)

            .StatDedOperator = CType(modGlobal.GetSelectedListItemTag(cmbStatDedProfileOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .StatDeds = ucStatDedProfile.GetValues(False)

            .DPOFlagOperator = CType(modGlobal.GetSelectedListItemTag(cmbDPOOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .DPOFlags = ucDPO.GetValues(False)

            ' The ABA number is copied untrimmed, unlike the exemption ranges below.
            .BankABANumber = txtBankABANumber.Text

            ' Get pay name for payroll select
            Dim names() As String = ucPayName.GetValues(False)
            ' Only the first pay name returned by the picker is used. When the picker returns
            ' Nothing, the previous value of PayNameForPayrollSelect is left as it was.
            If Not IsNothing(names) Then
                .PayNameForPayrollSelect = names(0)
            End If

            ' The FY box is formatted before it is read, so the spec receives the formatted text
            ' rather than the raw text the user typed.
            FormatNumericTextBox(txtFY)
            .FYForPayrollSelect = txtFY.Text
            .DatePaidForPayrollSelect = modGlobal.getMMDDYYYYDateFromDate(qdtDatePaid.DateOnScreen)

            ' Exemptions, if populated.
            .TaxAuthorityStatusCode_1 = txtFederalStatus.Text

            ' Tax authority suffixes 1 to 5 follow the federal, state, county, city and local
            ' controls, in that order. Each authority gets a status, a trimmed from/to exemption
            ' range and an exempt flag taken from its combo tag.
            .TaxAuthorityExemptionStartCode_1 = Trim(mskFederalExemptionRangeFrom.Text)

            .TaxAuthorityExemptionEndCode_1 = Trim(mskFederalExemptionRangeTo.Text)

            .taxAuthorityExemptionExempCode_1 = cmbFederalExempt.ListItemTag(cmbFederalExempt.SelectedIndex).ToString

            .TaxAuthorityStatusCode_2 = txtStateStatus.Text

            .TaxAuthorityExemptionStartCode_2 = Trim(mskStateExemptionRangeFrom.Text)

            .TaxAuthorityExemptionEndCode_2 = Trim(mskStateExemptionRangeTo.Text)

            .taxAuthorityExemptionExempCode_2 = cmbStateExempt.ListItemTag(cmbStateExempt.SelectedIndex).ToString

            .TaxAuthorityStatusCode_3 = txtCountyStatus.Text

            .TaxAuthorityExemptionStartCode_3 = Trim(mskCountyExemptionRangeFrom.Text)

            .TaxAuthorityExemptionEndCode_3 = Trim(mskCountyExemptionRangeTo.Text)

            .taxAuthorityExemptionExempCode_3 = cmbCountyExempt.ListItemTag(cmbCountyExempt.SelectedIndex).ToString

            .TaxAuthorityStatusCode_4 = txtCityStatus.Text

            .TaxAuthorityExemptionStartCode_4 = Trim(mskCityExemptionRangeFrom.Text)

            .TaxAuthorityExemptionEndCode_4 = Trim(mskCityExemptionRangeTo.Text)

            .taxAuthorityExemptionExempCode_4 = cmbCityExempt.ListItemTag(cmbCityExempt.SelectedIndex).ToString

            .TaxAuthorityStatusCode_5 = txtLocalStatus.Text

            .TaxAuthorityExemptionStartCode_5 = Trim(mskLocalExemptionRangeFrom.Text)

            .TaxAuthorityExemptionEndCode_5 = Trim(mskLocalExemptionRangeTo.Text)

            .taxAuthorityExemptionExempCode_5 = cmbLocalExempt.ListItemTag(cmbLocalExempt.SelectedIndex).ToString

            ' The ACA class bounds are trimmed, and the assignment comes from the combo tag.
            .ACAFieldFrom = Trim(txtACAClassFrom.Text)

            .ACAFieldTo = Trim(txtACAClassTo.Text)

            .ACAAssignment = cmbACAClassAssignment.ListItemTag(cmbACAClassAssignment.SelectedIndex).ToString

            ' The voluntary deduction pair is the last criterion filled.
            .VolDedOperator = CType(modGlobal.GetSelectedListItemTag(cmbVolDedOP), Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator)
            .VolDeds = ucVolDed.GetValues(False)

        End With

    End Sub

    ''' <summary>
    ''' Converts month/day masked text into "MM/DD", or into five spaces when either the month or
    ''' the day is missing. The five spaces match the width of a filled value, and callers treat
    ''' them as blank because they trim before checking.
    ''' </summary>
    Private Function ExtractMMDDValueFromMask(ByVal theMaskText As String) As String

        Dim result As String
        ' The whole text is trimmed first, so an empty mask that shows only its separator reduces
        ' to "/".
        Dim maskText As String = Trim(theMaskText)

        ' The lone separator is tested directly as the empty-mask case.
        If maskText = "/" Then
            result = Space(5)
        Else
            ' After splitting on "/", an empty month or an empty day makes the whole value blank.
            ' For example, "/12" has an empty month and "12/" has an empty day, and both give five
            ' spaces.
            Dim parts As String() = Split(maskText, "/")
            ' if any part empty then return 5 spaces
            If String.IsNullOrEmpty(parts(0)) Then
                result = Space(5)
            Else
                If String.IsNullOrEmpty(parts(1)) Then
                    result = Space(5)
                Else
                    ' Each part is fixed to length 2 with '0' as the fill character, and the two
                    ' parts are joined with "/".
                    Dim month As String = GetFixedLengthString(parts(0), 2, "0"c, False)
                    Dim day As String = GetFixedLengthString(parts(1), 2, "0"c, False)
                    result = month + "/" + day
                End If
            End If
        End If

        ' The result is either the joined month and day or five spaces; nothing else is returned.
        Return result

    End Function

End Class
