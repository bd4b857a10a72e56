Option Strict Off
Option Explicit On

Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports System.Collections.Generic

Partial Public Class Employee
    Inherits Person
    Implements IComparer(Of Person), ICloneable

    'this class contains search specifications as used by MSA employee searches
    '-------------------------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------------------------
    Partial Protected Friend Class EMPLOYEE_SEARCH_SPEC_EX
        Implements ICloneable

        '-------------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------
        Public Function ToString(ByVal forServerCall As Boolean) As String


            ' Builds the positional search record. Field order and widths are the layout the
            ' server reads, so adding, moving or resizing a field must be matched on the server
            ' side. A primary search ends after the fiscal year; every other search type goes on
            ' to append all the secondary fields. forServerCall changes only the District " a"
            ' case and the TermFlag "-" case.
            Dim sRtn As String


            Dim sb As New System.Text.StringBuilder


            With sb


                'add the SearchType
                .Append(SearchTypeToString(SearchType))

                'add the District filter
                Dim tmp As String = District
                'Jump if string is " a"
                If forServerCall = True AndAlso tmp = " a" Then
                    tmp = " A"
                End If

                'Jump if string is "AS"
                If Not (IsNumeric(tmp)) AndAlso tmp <> " A" AndAlso tmp <> "AS" Then
                    ' Any District that is not numeric and is neither " A" nor "AS" is sent as "
                    ' A". This runs whether or not forServerCall is set.
                    tmp = " A"
                End If
                ' District is appended as it stands, with no fixed width, unlike the fields after
                ' it. A District of another length moves every later position in the record.
                .Append(tmp)

                'add the search type
                '2015-04-14;
                .Append(SearchCategoryToString(SearchCategory))

                'add the basic value required by all searches (except primary search, of course")
                'if it's all spaces, is okay
                .Append(GetFixedLengthString(Value, 40, CChar(Space(1)), True))

                'add the employee type
                '4/1/01 - VisualAge thinks that an EmpType search of "-" is not a "blank" or
                '   "empty" string because it contains a character. In fact, VisualAge is
                '   using the "-" character to check whether the EmpType is BLANK or ACTIVE.
                '   Therefore, if EmpType is "ALL"...it's really "-"!
                'add the Termination Flag Indicator
                tmp = TermFlagToString(TermFlag)
                If forServerCall = True AndAlso tmp = "-" Then
                    ' A single space replaces the single "-", so the field width is kept. Callers
                    ' that are not making a server call still get "-".
                    tmp = Space(1)
                End If
                .Append(tmp)

                'add the Coverage Indicator
                '2009-12-08;
                .Append(SearchCoverageToString(SearchCoverage))

                'add the fiscal year
                .Append(GetFixedLengthString(FiscalYear, 2, CChar(Space(1)), True))

                'if a primary search, then we are done
                If SearchType = modGlobal.enumSearchType.SEARCH_TYPE_PRIMARY Then

                    'return this string
                    sRtn = sb.ToString

                Else

                    'add the gender
                    .Append(GetFixedLengthString(GenderInfoToString(Gender), 1, CChar(Space(1)), True))

                    'add the employee type(s)
                    Dim s, t As String
                    t = Join(EmpTypes, "")
                    ' IIf evaluates both of its arguments, so the operator's ToString runs even
                    ' when the list is blank, and only its result is dropped. A list that joins to
                    ' nothing but spaces, or to nothing, gets two spaces in the operator slot
                    ' instead.
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), EmpTypeOperator.ToString)
                    .Append(s)
                    ' The codes are appended even when blank, so an all-space list still keeps its
                    ' width. They are joined with no separator and no count, so the server can
                    ' only split them if each element already has the width it expects; nothing
                    ' here pads or checks the elements.
                    .Append(t)

                    'add the work locations
                    t = Join(WorkLocations, "")
                    ' Work locations follow the same rule as employee types: two spaces for the
                    ' operator when the list is blank, and the joined codes appended regardless.
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), WorkLocOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the hire date start/end
                    .Append(GetFixedLengthString(HireDateStart, 10, CChar(Space(1)), True))
                    ' Every full date range in this record is written as start and then end, 10
                    ' characters each. Swapping the two keeps the length but changes which bound
                    ' the server reads.
                    .Append(GetFixedLengthString(HireDateEnd, 10, CChar(Space(1)), True))

                    'add the rehire date start/end
                    .Append(GetFixedLengthString(RehireDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(RehireDateEnd, 10, CChar(Space(1)), True))

                    'add the original start/end
                    .Append(GetFixedLengthString(OrigDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(OrigDateEnd, 10, CChar(Space(1)), True))

                    'add the birth date range
                    .Append(GetFixedLengthString(BirthDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(BirthDateEnd, 10, CChar(Space(1)), True))

                    'add the birth date range (MONTH-DAY only!)
                    .Append(GetFixedLengthString(BirthDateMDStart, 5, CChar(Space(1)), True))
                    ' The month-day ranges use 5 characters each, so each pair takes 10 characters
                    ' instead of the 20 used by a full date pair.
                    .Append(GetFixedLengthString(BirthDateMDEnd, 5, CChar(Space(1)), True))

                    'add the longevity pay base start/end
                    .Append(GetFixedLengthString(LongBaseDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(LongBaseDateEnd, 10, CChar(Space(1)), True))

                    'add the longevity pay base start/end (MONTH-DAY only!)
                    .Append(GetFixedLengthString(LongBaseDateMDStart, 5, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(LongBaseDateMDEnd, 5, CChar(Space(1)), True))

                    'add the anniversary Date start/end
                    .Append(GetFixedLengthString(AnniversaryBaseDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(AnniversaryBaseDateEnd, 10, CChar(Space(1)), True))

                    'add the anniversary Date start/end (MONTH-DAY only!)
                    .Append(GetFixedLengthString(AnniversaryBaseDateMDStart, 5, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(AnniversaryBaseDateMDEnd, 5, CChar(Space(1)), True))

                    'add the TB Expire start/end
                    .Append(GetFixedLengthString(TBExpirationDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TBExpirationDateEnd, 10, CChar(Space(1)), True))

                    'add the evaluation due start/end
                    .Append(GetFixedLengthString(EvalDueDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(EvalDueDateEnd, 10, CChar(Space(1)), True))

                    'add the seniorityDate start/end
                    .Append(GetFixedLengthString(SeniorityDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(SeniorityDateEnd, 10, CChar(Space(1)), True))

                    'add the PseniorityDate start/end
                    .Append(GetFixedLengthString(PSenirotyDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(PSeniorityDateEnd, 10, CChar(Space(1)), True))

                    'add the miscDate start/end
                    .Append(GetFixedLengthString(MiscDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(MiscDateEnd, 10, CChar(Space(1)), True))

                    'add the job codes
                    t = Join(JobCodes, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), JobCodeOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the job cats
                    t = Join(JobCats, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), JobCatOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the pay location
                    t = Join(PayLocs, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), PayLocOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the retirement system codes
                    t = Join(RetSys, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), RetSysOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the paycodes
                    t = Join(PayCodes, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), PayCodeOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the control group code (formerly known as view groups)
                    t = Join(CtrlGroups, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), CtrlGroupOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the representaive codes
                    t = Join(RepCodes, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), RepCodeOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add Business Unit Codes
                    t = Join(BU, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), BUOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the fingerprint start/end
                    .Append(GetFixedLengthString(FingerPrintDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(FingerPrintDateEnd, 10, CChar(Space(1)), True))

                    'add the Ethnic codes
                    t = Join(EthnicCodes, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), EthnicOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the bank transit, routing and credit union (ABA) numbers
                    t = Join(BankTRCodes, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), BankTROperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the Employee's street address
                    .Append(GetFixedLengthString(EmplStreetAddress, 30, CChar(Space(1)), True))


                    'add the Employees City
                    .Append(GetFixedLengthString(EmplCity, 18, CChar(Space(1)), True))


                    'add the Employees State
                    .Append(GetFixedLengthString(EmplState, 2, CChar(Space(1)), True))

                    'add the Employees Zip Code
                    .Append(GetFixedLengthString(EmplZip, 10, CChar(Space(1)), True))

                    'add the Employees Area Code
                    .Append(GetFixedLengthString(EmplHomeAreaCode, 3, CChar(Space(1)), True))

                    'add the Employee's Phone Number
                    .Append(GetFixedLengthString(EmplPhoneNumber, 7, CChar(Space(1)), True))

                    'add the Employee's Work Area Code
                    .Append(GetFixedLengthString(EmplWorkAreaCode, 3, CChar(Space(1)), True))

                    'add the Employee's Work Phone Number
                    .Append(GetFixedLengthString(EmplWorkPhoneNumber, 7, CChar(Space(1)), True))

                    'add the Employee's Work Extension
                    .Append(GetFixedLengthString(EmplWorkExtension, 10, CChar(Space(1)), True))


                    'SearchParameters
                    .Append(GetFixedLengthString(LastCheckDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(LastCheckDateEnd, 10, CChar(Space(1)), True))

                    ' There are five tax authority groups in fixed order, each with status 1,
                    ' exemption start 2, exemption end 2 and exempt code 1 character. That is 6
                    ' characters per group and 30 in all.
                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_1, 1, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_1, 2, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_1, 2, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_1, 1, CChar(Space(1)), True))

                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_2, 1, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_2, 2, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_2, 2, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_2, 1, CChar(Space(1)), True))

                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_3, 1, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_3, 2, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_3, 2, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_3, 1, CChar(Space(1)), True))

                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_4, 1, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_4, 2, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_4, 2, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_4, 1, CChar(Space(1)), True))

                    .Append(GetFixedLengthString(TaxAuthorityStatusCode_5, 1, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_5, 2, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_5, 2, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_5, 1, CChar(Space(1)), True))

                    'add the lifeguard codes
                    '160510   New
                    t = Join(LGCodes, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), LGOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'Know what Entities to filter on so the their can be searched on when we have more then one entity in a client database
                    .Append(GetFixedLengthString(DistrictFilter, 1, CChar(Space(1)), True))

                    'added 09/01/2013 for Date Range ability and Term code range
                    .Append(GetFixedLengthString(TerminationDateStart, 10, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(TerminationDateEnd, 10, CChar(Space(1)), True))

                    ' Termination codes come right after the termination date range and follow the
                    ' same blank-operator rule.
                    t = Join(TermCodes, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), TermOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the bank abanumber (NEW VERSION 5.3.01)
                    .Append(GetFixedLengthString(BankABANumber, 10, CChar(Space(1)), True))

                    'add the race codes 1/24/2011
                    t = Join(RaceEthnicCodes, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), RaceEthnicOperator.ToString)
                    .Append(s)
                    .Append(t)

                    t = Join(RaceCodes, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), RaceOperator.ToString)
                    .Append(s)
                    .Append(t)


                    'add the Work calendars 9/30/2013
                    t = Join(WorkCalendars, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), WorkCalendarOperator.ToString)
                    .Append(s)
                    .Append(t)


                    'add the salary schedules 9/30/2013
                    t = Join(SalarySchedules, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), SalaryScheduleOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the pay schedules 9/30/2013
                    t = Join(PaySchedules, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), PayScheduleOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the Stat Ded flags check
                    t = Join(StatDeds, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), StatDedOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'add the DPO (Direct Permanent Override) search criteria 21,09,2014
                    t = Join(DPOFlags, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), DPOFlagOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'Add the Fiscal Year for pays selection 12/29/2014
                    .Append(GetFixedLengthString(FYForPayrollSelect, 4, CChar(Space(1)), True))

                    'Add the Pay Name for pays selection
                    .Append(GetFixedLengthString(PayNameForPayrollSelect, 6, CChar(Space(1)), True))

                    'Aug 1, 2016 Adding Date paid
                    .Append(GetFixedLengthString(DatePaidForPayrollSelect, 10, CChar(Space(1)), True))

                    'Stores the EmpID 2017-02-08
                    .Append(GetFixedLengthString(EmpID, 4, CChar(Space(1)), True))

                    'ACA Screen
                    .Append(GetFixedLengthString(ACAFieldFrom, 4, CChar(Space(1)), True))
                    ' The ACA range takes 4 characters for each end, and the assignment flag after
                    ' it takes 1.
                    .Append(GetFixedLengthString(ACAFieldTo, 4, CChar(Space(1)), True))
                    .Append(GetFixedLengthString(ACAAssignment, 1, CChar(Space(1)), True))

                    'we need to make sure we are able to add in the necessary columns for ACA. This means we have a system flag (isAcaNoACA) and a new screen which is attached to ACAReport.
                    'We have the selection criteria from ACANoOption which will indicate "Who have no coverage etc.."
                    'An array we need to add called AdditionalFieldIDArray which contains all the Column ID's we want to add (this list will be able to grow as more requirements come to light)
                    'We should make the actual column name in the database the same as the one found in the datadict so that we can utilize a LOOP to add the columns so we do not have to add "Columns" for each "Column" the
                    'user adds. An unique column ID will be used to identify the additional column just like in the SP
                    'We should take care to exclude the additional columns from the CSV File.
                    .Append(GetFixedLengthString(NoOfAdditionalFieldsRequested.ToString(), 2, "0"c, False))


                    ' The voluntary deduction list sits between the additional-field count and RFU
                    ' rather than with the other code lists. Its place is part of the layout, and
                    ' it uses the same blank-operator rule as the other lists.
                    t = Join(VolDeds, "")
                    s = IIf(String.IsNullOrEmpty(Trim(t)), Space(2), VolDedOperator.ToString)
                    .Append(s)
                    .Append(t)

                    'Added code to add "Additional" columns
                    'NOTE: THIS PROBABLY WILL BE ADDED TO AMMEND 3B3 The TINS "New" Altered Code (We need to make sure their parameters file is altered to match so that when we parse the file we re-add the information. Else TINS will
                    'NOTE: be unable to parse the file!)
                    .Append(RFU)
                    ' RFU is appended just before this at its own length, not cut to a fixed
                    ' width. NoOfAdditionalFieldsRequested, written earlier with '0' fill, is not
                    ' taken from this array, and nothing here keeps that count equal to the number
                    ' of IDs that follow. When the array is Nothing, no IDs are appended.
                    If (AdditionalFieldIDArray IsNot Nothing) Then
                        ' Each ID takes 4 characters, so three IDs add 12 characters after RFU.
                        For Each iTMP As String In AdditionalFieldIDArray
                            'PREPEND THE REPORTFIELDID.ID
                            .Append(GetFixedLengthString(iTMP, 4, CChar(Space(1)), True))
                        Next

                    End If

                    ' Both branches set sRtn inside the With block, so the value returned is
                    ' always the finished record for the search type given.
                    sRtn = sb.ToString

                End If

            End With

            'return the obtained string
            Return sRtn

        End Function

    End Class

End Class
