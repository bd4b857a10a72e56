' Packs an employee search request into one fixed-width text record and unpacks it again.
' ToString(forServerCall) appends every criterion in a fixed order at a fixed width. fromString
' slices the same fields back out by character offset, so the two methods share one layout: any
' change to a field's width or position in one must be made in the other. A district-only search
' writes only the 49-character header, and the full record is BUFFERSIZE characters long. The
' forServerCall flag changes only two header values, a District of " a" and a "-" termination
' flag.
#Region " Imports "

Imports System.ComponentModel
Imports System.Text
Imports FenvaZo.DistrictBase
Imports TELTANORSystem.ACAGlobal
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsExtensions
Imports TELTANORSystem.DateTimeExtensions
Imports TELTANORSystem.EnumExtensions
Imports FenvaZo.HelperFunctions
Imports TELTANORSystem.ProjectGlobals
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.TELTANORApplication
Imports TELTANORSystem.StringExtensions
Imports ConstantsAndStructures = TELTANORSystem.ConstantsAndStructures
Imports Defaults = TELTANORSystem.Defaults

#End Region

Partial Public Class Employee
    Inherits Person

#Region " Declarations "

    Partial Protected Friend Structure EMPLOYEE_SEARCH_SPEC

#Region " Search Category "

        ''' <summary>
        ''' Written as the single character at offset 0. A DISTRICT_ONLY value makes ToString stop
        ''' after the header.
        ''' </summary>
        Dim SearchType As EMP_SEARCH_TYPE
        ''' <summary>
        ''' Occupies offsets 1-2. ToString appends it without padding, so it must already be exactly
        ''' two characters or every later offset shifts.
        ''' </summary>
        Dim District As String
        ''' <summary>
        ''' Two characters at offsets 3-4, appended exactly as SearchCategoryToString returns them.
        ''' </summary>
        Dim SearchCategory As EMP_SEARCH_CATEGORY
        ''' <summary>
        ''' The 40-character free-text slot at offsets 5-44. fromString keeps its padding and does
        ''' no trimming.
        ''' </summary>
        Dim Value As String

        ' terminated employee flag section
        Dim TermFlag As EMP_TERM_FLAG
        ' relevant only for terminated searches
        Dim SearchCoverage As EMP_SEARCH_COVERAGE
        ''' <summary>
        ''' Offsets 47-48, appended unpadded like District, and the last field of the 49-character
        ''' header.
        ''' </summary>
        Dim FiscalYear As String

#End Region

#Region " Member Data "

        ''' <summary>
        ''' First field after the header: one character at offset 49, written only for searches that
        ''' are not district-only.
        ''' </summary>
        Dim Gender As GENDERINFO
        Dim EmpType As String
        Dim WorkLocation As String
        ''' <summary>
        ''' Full-date bounds use 10-character slots. HireDateStart begins at 56, which is 49 header
        ''' characters plus 1 for Gender, 2 for EmpType and 4 for WorkLocation.
        ''' </summary>
        Dim HireDateStart As String
        Dim HireDateEnd As String
        Dim RehireDateStart As String
        Dim RehireDateEnd As String
        Dim OrigDateStart As String
        Dim OrigDateEnd As String
        Dim BirthDateStart As String
        Dim BirthDateEnd As String
        ''' <summary>
        ''' The MD bounds use 5-character slots, half the full-date width, for example offsets
        ''' 136-140 and 141-145 for the birth pair.
        ''' </summary>
        Dim BirthDateMDStart As String
        Dim BirthDateMDEnd As String
        Dim LongBaseDateStart As String
        Dim LongBaseDateEnd As String
        Dim LongBaseDateMDStart As String
        Dim LongBaseDateMDEnd As String
        Dim AnniversaryBaseDateStart As String
        Dim AnniversaryBaseDateEnd As String
        Dim AnniversaryBaseDateMDStart As String
        Dim AnniversaryBaseDateMDEnd As String
        Dim TBExpirationDateStart As String
        Dim TBExpirationDateEnd As String
        Dim EvalDueDateStart As String
        Dim EvalDueDateEnd As String
        Dim SeniorityDateStart As String
        Dim SeniorityDateEnd As String
        Dim PSenirotyDateStart As String
        Dim PSeniorityDateEnd As String
        Dim MiscDateStart As String
        Dim MiscDateEnd As String
        ''' <summary>
        ''' JobCode through BargainingUnit form one 26-character block at offsets 306-331
        ''' (6+4+4+2+2+4+2+2).
        ''' </summary>
        Dim JobCode As String
        Dim JobCategory As String
        Dim PayLocation As String
        Dim RetirementSystem As String
        Dim PayCode As String
        Dim ControlGroup As String
        Dim ReportCode As String
        Dim BargainingUnit As String
        'Sub Sys u
        Dim FingerPrintDateStart As String
        ''' <summary>
        ''' The fingerprint range covers offsets 332-351, followed by the two-character EthnicCode
        ''' at 352.
        ''' </summary>
        Dim FingerPrintDateEnd As String
        Dim EthnicCode As String
        'sub sys v
        Dim BankTRType As String
        'sub sys w
        Dim EmplStreetAddress As String
        ''' <summary>
        ''' Together with EmplStreetAddress, the address and phone fields span 90 characters,
        ''' offsets 356-445 (30+18+2+10+3+7+3+7+10).
        ''' </summary>
        Dim EmplCity As String
        Dim EmplState As String
        Dim EmplZip As String
        Dim EmplHomeAreaCode As String
        Dim EmplPhoneNumber As String
        Dim EmplWorkAreaCode As String
        Dim EmplWorkPhoneNumber As String
        Dim EmplWorkExtension As String
        'sub sys d
        Dim LastCheckDateStart As String
        Dim LastCheckDateEnd As String

        'Marital Tax Authority
        Dim TaxAuthorityStatusCode_1 As String
        ''' <summary>
        ''' There are five groups of four codes, each six characters wide (1+2+2+1). Group n starts
        ''' at 466 + 6×(n−1), so group 3 starts at 478 and group 5 at 490. ToString labels them
        ''' federal, state, local, other 1 and other 2 in that order.
        ''' </summary>
        Dim TaxAuthorityExemptionStartCode_1 As String
        Dim TaxAuthorityExemptionEndCode_1 As String
        Dim taxAuthorityExemptionExempCode_1 As String
        Dim TaxAuthorityStatusCode_2 As String
        Dim TaxAuthorityExemptionStartCode_2 As String
        Dim TaxAuthorityExemptionEndCode_2 As String
        Dim taxAuthorityExemptionExempCode_2 As String
        Dim TaxAuthorityStatusCode_3 As String
        Dim TaxAuthorityExemptionStartCode_3 As String
        Dim TaxAuthorityExemptionEndCode_3 As String
        Dim taxAuthorityExemptionExempCode_3 As String
        Dim TaxAuthorityStatusCode_4 As String
        Dim TaxAuthorityExemptionStartCode_4 As String
        Dim TaxAuthorityExemptionEndCode_4 As String
        Dim taxAuthorityExemptionExempCode_4 As String
        Dim TaxAuthorityStatusCode_5 As String
        Dim TaxAuthorityExemptionStartCode_5 As String
        Dim TaxAuthorityExemptionEndCode_5 As String
        Dim taxAuthorityExemptionExempCode_5 As String
        'T
        Dim LeaveGroup As String
        ''' <summary>
        ''' A single character at offset 498, written between LeaveGroup and the termination range.
        ''' </summary>
        Dim DistrictFilter As String
        Dim TerminationDateStart As String
        Dim TerminationDateEnd As String
        Dim TerminationReasonCode As String
        ''' <summary>
        ''' Ten characters at offset 521, followed by the four-character EmpID at 531.
        ''' </summary>
        Dim BankABANumber As String
        Dim EmpID As String
        ''' <summary>
        ''' The final field. fromString takes everything from offset 535 on, which the length check
        ''' makes exactly 11 characters, and ToString writes an 11-character slot.
        ''' </summary>
        Dim RFU As String

#End Region

        ''' <summary>
        ''' 546 equals RFU's start offset 535 plus its width of 11. fromString requires the input
        ''' length to equal this value exactly.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 546 ' the full record ToString writes (no value was set, so fromString accepted nothing)

        ''' <summary>
        ''' Rebuilds a spec by slicing its input at fixed offsets. Input that is Nothing, empty or
        ''' the wrong length returns a default spec instead of raising an error. In a default spec
        ''' the string fields are Nothing and the enum fields hold their zero value.
        ''' </summary>
        Public Shared Function fromString(ByVal theString As String) As EMPLOYEE_SEARCH_SPEC

            ' Starts as the default value, so each early return below hands back an untouched
            ' spec.
            Dim retVal As New EMPLOYEE_SEARCH_SPEC

            If (theString Is Nothing) Then
                Return retVal
            End If

            If String.IsNullOrEmpty(theString) Then
                Return retVal
            End If

            ' Only a full-length record is parsed. A shorter or longer string, such as the
            ' 49-character header that ToString writes for a district-only search, comes back as
            ' the default spec.
            If theString.Length <> BUFFERSIZE Then
                Return retVal
            End If

            ' The four enum fields and Gender go through their string-to-enum converters. Every
            ' other field is copied as raw text, padding included.
            retVal.SearchType = StringToSearchType(theString.Substring(0, 1))
            retVal.District = theString.Substring(1, 2)
            retVal.SearchCategory = StringToSearchCategory(theString.Substring(3, 2))

            ' The Value slot is taken whole, so trailing pad characters remain in the field.
            retVal.Value = theString.Substring(5, 40)

            retVal.TermFlag = StringToTermFlag(theString.Substring(45, 1))

            retVal.SearchCoverage = StringToSearchCoverage(theString.Substring(46, 1))
            ' FiscalYear at 47-48 ends the header. Every offset from 49 onward exists only in a
            ' full record.
            retVal.FiscalYear = theString.Substring(47, 2)

            retVal.Gender = StringToGenderInfo(theString.Substring(49, 1))
            retVal.EmpType = theString.Substring(50, 2)
            retVal.WorkLocation = theString.Substring(52, 4)
            ' Each 10-character date slot starts where the previous one ended, e.g. 56, 66, 76,
            ' and so on up to MiscDateEnd at 296.
            retVal.HireDateStart = theString.Substring(56, 10)
            retVal.HireDateEnd = theString.Substring(66, 10)
            retVal.RehireDateStart = theString.Substring(76, 10)
            retVal.RehireDateEnd = theString.Substring(86, 10)
            retVal.OrigDateStart = theString.Substring(96, 10)
            retVal.OrigDateEnd = theString.Substring(106, 10)
            retVal.BirthDateStart = theString.Substring(116, 10)
            retVal.BirthDateEnd = theString.Substring(126, 10)
            retVal.BirthDateMDStart = theString.Substring(136, 5)
            retVal.BirthDateMDEnd = theString.Substring(141, 5)
            retVal.LongBaseDateStart = theString.Substring(146, 10)
            retVal.LongBaseDateEnd = theString.Substring(156, 10)
            retVal.LongBaseDateMDStart = theString.Substring(166, 5)
            retVal.LongBaseDateMDEnd = theString.Substring(171, 5)
            retVal.AnniversaryBaseDateStart = theString.Substring(176, 10)
            retVal.AnniversaryBaseDateEnd = theString.Substring(186, 10)
            retVal.AnniversaryBaseDateMDStart = theString.Substring(196, 5)
            retVal.AnniversaryBaseDateMDEnd = theString.Substring(201, 5)
            retVal.TBExpirationDateStart = theString.Substring(206, 10)
            retVal.TBExpirationDateEnd = theString.Substring(216, 10)
            retVal.EvalDueDateStart = theString.Substring(226, 10)
            retVal.EvalDueDateEnd = theString.Substring(236, 10)
            retVal.SeniorityDateStart = theString.Substring(246, 10)
            retVal.SeniorityDateEnd = theString.Substring(256, 10)
            retVal.PSenirotyDateStart = theString.Substring(266, 10)
            retVal.PSeniorityDateEnd = theString.Substring(276, 10)
            retVal.MiscDateStart = theString.Substring(286, 10)
            retVal.MiscDateEnd = theString.Substring(296, 10)
            retVal.JobCode = theString.Substring(306, 6)
            retVal.JobCategory = theString.Substring(312, 4)
            retVal.PayLocation = theString.Substring(316, 4)
            retVal.RetirementSystem = theString.Substring(320, 2)
            retVal.PayCode = theString.Substring(322, 2)
            retVal.ControlGroup = theString.Substring(324, 4)
            retVal.ReportCode = theString.Substring(328, 2)
            retVal.BargainingUnit = theString.Substring(330, 2)
            retVal.FingerPrintDateStart = theString.Substring(332, 10)
            retVal.FingerPrintDateEnd = theString.Substring(342, 10)
            retVal.EthnicCode = theString.Substring(352, 2)
            retVal.BankTRType = theString.Substring(354, 2)
            retVal.EmplStreetAddress = theString.Substring(356, 30)
            retVal.EmplCity = theString.Substring(386, 18)
            retVal.EmplState = theString.Substring(404, 2)
            retVal.EmplZip = theString.Substring(406, 10)
            retVal.EmplHomeAreaCode = theString.Substring(416, 3)
            retVal.EmplPhoneNumber = theString.Substring(419, 7)
            retVal.EmplWorkAreaCode = theString.Substring(426, 3)
            retVal.EmplWorkPhoneNumber = theString.Substring(429, 7)
            retVal.EmplWorkExtension = theString.Substring(436, 10)
            retVal.LastCheckDateStart = theString.Substring(446, 10)
            retVal.LastCheckDateEnd = theString.Substring(456, 10)

            ' Tax group 1 covers offsets 466-471: status at 466, start at 467-468, end at 469-470,
            ' exemption at 471.
            retVal.TaxAuthorityStatusCode_1 = theString.Substring(466, 1)
            retVal.TaxAuthorityExemptionStartCode_1 = theString.Substring(467, 2)
            retVal.TaxAuthorityExemptionEndCode_1 = theString.Substring(469, 2)
            retVal.taxAuthorityExemptionExempCode_1 = theString.Substring(471, 1)

            retVal.TaxAuthorityStatusCode_2 = theString.Substring(472, 1)
            retVal.TaxAuthorityExemptionStartCode_2 = theString.Substring(473, 2)
            retVal.TaxAuthorityExemptionEndCode_2 = theString.Substring(475, 2)
            retVal.taxAuthorityExemptionExempCode_2 = theString.Substring(477, 1)

            retVal.TaxAuthorityStatusCode_3 = theString.Substring(478, 1)
            retVal.TaxAuthorityExemptionStartCode_3 = theString.Substring(479, 2)
            retVal.TaxAuthorityExemptionEndCode_3 = theString.Substring(481, 2)
            retVal.taxAuthorityExemptionExempCode_3 = theString.Substring(483, 1)

            retVal.TaxAuthorityStatusCode_4 = theString.Substring(484, 1)
            retVal.TaxAuthorityExemptionStartCode_4 = theString.Substring(485, 2)
            retVal.TaxAuthorityExemptionEndCode_4 = theString.Substring(487, 2)
            retVal.taxAuthorityExemptionExempCode_4 = theString.Substring(489, 1)

            retVal.TaxAuthorityStatusCode_5 = theString.Substring(490, 1)
            retVal.TaxAuthorityExemptionStartCode_5 = theString.Substring(491, 2)
            retVal.TaxAuthorityExemptionEndCode_5 = theString.Substring(493, 2)
            retVal.taxAuthorityExemptionExempCode_5 = theString.Substring(495, 1)

            ' LeaveGroup starts at 496, directly after the five tax groups (466 + 5×6).
            retVal.LeaveGroup = theString.Substring(496, 2)
            retVal.DistrictFilter = theString.Substring(498, 1)
            retVal.TerminationDateStart = theString.Substring(499, 10)
            retVal.TerminationDateEnd = theString.Substring(509, 10)
            retVal.TerminationReasonCode = theString.Substring(519, 2)
            retVal.BankABANumber = theString.Substring(521, 10)
            retVal.EmpID = theString.Substring(531, 4)
            ' Substring without a length takes the rest of the string. After the length check,
            ' that rest is always 11 characters.
            retVal.RFU = theString.Substring(535)

            Return retVal

        End Function


        ''' <summary>
        ''' Builds the record by appending fields in the same order and widths that fromString
        ''' reads. With forServerCall False, District and the termination flag are written
        ''' unchanged. This is an overload taking a Boolean, separate from the parameterless
        ''' Object.ToString.
        ''' </summary>
        Public Function ToString(ByVal forServerCall As Boolean) As String

            ' Each Append advances the write position by that field's width, so the order of the
            ' Appends below is the layout.
            Dim sb As New System.Text.StringBuilder

            With sb
                'SearchType
                .Append(SearchTypeToString(SearchType))

                '
                'Do not change the following two lines.
                '
                Dim s As String = Me.District
                ' Only the exact value " a" (a space then a lowercase a) is rewritten, and only
                ' for server calls. Any other District passes through as-is.
                If forServerCall AndAlso s = " a" Then
                    s = " A"
                End If
                ' Appended raw, so a District that is not two characters long moves every later
                ' field.
                .Append(s)

                'SearchCategory
                .Append(SearchCategoryToString(SearchCategory))

                'Value
                .Append(CoreRoutines.GetFixedLengthString(Value, 40, Space(1), True))

                'Emp Term flag
                Dim terminationFlagString As String = Employee.TermFlagToString(TermFlag)
                'If the flag is -, then convert to a space.
                If forServerCall AndAlso terminationFlagString = "-" Then
                    ' Replacing "-" with one space keeps the flag exactly one character wide at
                    ' offset 45.
                    terminationFlagString = Space(1)
                End If
                ' The flag is appended without a width call, so TermFlagToString's result must be
                ' one character to keep SearchCoverage at offset 46.
                .Append(terminationFlagString)

                'Search coverage
                .Append(SearchCoverageToString(SearchCoverage))
                'Fiscal Year
                .Append(FiscalYear)

                '
                'If this is a district only search, return now.
                '
                If SearchType = EMP_SEARCH_TYPE.DISTRICT_ONLY Then
                    ' The early return yields 1+2+2+40+1+1+2 = 49 characters, and nothing from
                    ' Gender onward is written.
                    Return sb.ToString
                End If

                'Gender
                .Append(CoreRoutines.GetFixedLengthString(GenderInfoToString(Gender), 1, Space(1), True))
                '-----------------
                '2 stuff
                '-----------------
                'EmpType
                .Append(CoreRoutines.GetFixedLengthString(EmpType, 2, Space(1), True))
                'WorkLocation
                .Append(CoreRoutines.GetFixedLengthString(WorkLocation, 4, Space(1), True))

                '-----------------
                'Date Ranges
                '-----------------
                'HireDateStart
                .Append(CoreRoutines.GetFixedLengthString(HireDateStart, 10, Space(1), True))
                'HireDateEnd
                .Append(CoreRoutines.GetFixedLengthString(HireDateEnd, 10, Space(1), True))
                'RehireDateStart
                .Append(CoreRoutines.GetFixedLengthString(RehireDateStart, 10, Space(1), True))
                'RehireDateEnd
                .Append(CoreRoutines.GetFixedLengthString(RehireDateEnd, 10, Space(1), True))
                'OrigDateStart
                .Append(CoreRoutines.GetFixedLengthString(OrigDateStart, 10, Space(1), True))
                'OrigDateEnd
                .Append(CoreRoutines.GetFixedLengthString(OrigDateEnd, 10, Space(1), True))
                'BirthDateStart
                .Append(CoreRoutines.GetFixedLengthString(BirthDateStart, 10, Space(1), True))
                'BirthDateEnd
                .Append(CoreRoutines.GetFixedLengthString(BirthDateEnd, 10, Space(1), True))
                'BirthDateMDStart
                .Append(CoreRoutines.GetFixedLengthString(BirthDateMDStart, 5, Space(1), True))
                'BirthDateMDEnd
                .Append(CoreRoutines.GetFixedLengthString(BirthDateMDEnd, 5, Space(1), True))
                'LongBaseDateStart
                .Append(CoreRoutines.GetFixedLengthString(LongBaseDateStart, 10, Space(1), True))
                'LongBaseDateEnd
                .Append(CoreRoutines.GetFixedLengthString(LongBaseDateEnd, 10, Space(1), True))
                'LongBaseDateMDStart
                .Append(CoreRoutines.GetFixedLengthString(LongBaseDateMDStart, 5, Space(1), True))
                'LongBaseDateMDEnd
                .Append(CoreRoutines.GetFixedLengthString(LongBaseDateMDEnd, 5, Space(1), True))
                'AnniversaryBaseDateStart
                .Append(CoreRoutines.GetFixedLengthString(AnniversaryBaseDateStart, 10, Space(1), True))
                'AnniversaryBaseDateEnd
                .Append(CoreRoutines.GetFixedLengthString(AnniversaryBaseDateEnd, 10, Space(1), True))
                'AnniversaryBaseDateMDStart
                .Append(CoreRoutines.GetFixedLengthString(AnniversaryBaseDateMDStart, 5, Space(1), True))
                'AnniversaryBaseDateMDEnd
                .Append(CoreRoutines.GetFixedLengthString(AnniversaryBaseDateMDEnd, 5, Space(1), True))
                'TBExpirationDateStart
                .Append(CoreRoutines.GetFixedLengthString(TBExpirationDateStart, 10, Space(1), True))
                'TBExpirationDateEnd
                .Append(CoreRoutines.GetFixedLengthString(TBExpirationDateEnd, 10, Space(1), True))
                'EvalDueDateStart
                .Append(CoreRoutines.GetFixedLengthString(EvalDueDateStart, 10, Space(1), True))
                'EvalDueDateEnd
                .Append(CoreRoutines.GetFixedLengthString(EvalDueDateEnd, 10, Space(1), True))
                'SeniorityDateStart
                .Append(CoreRoutines.GetFixedLengthString(SeniorityDateStart, 10, Space(1), True))
                'SeniorityDateEnd
                .Append(CoreRoutines.GetFixedLengthString(SeniorityDateEnd, 10, Space(1), True))
                'PSenirotyDateStart
                .Append(CoreRoutines.GetFixedLengthString(PSenirotyDateStart, 10, Space(1), True))
                'PSeniorityDateEnd
                .Append(CoreRoutines.GetFixedLengthString(PSeniorityDateEnd, 10, Space(1), True))
                'MiscDateStart
                .Append(CoreRoutines.GetFixedLengthString(MiscDateStart, 10, Space(1), True))
                'MiscDateEnd
                .Append(CoreRoutines.GetFixedLengthString(MiscDateEnd, 10, Space(1), True))

                '-----------------
                'POSHR2 (8)
                '-----------------
                'JobCode
                .Append(CoreRoutines.GetFixedLengthString(JobCode, 6, Space(1), True))
                'JobCategory
                .Append(CoreRoutines.GetFixedLengthString(JobCategory, 4, Space(1), True))
                'PayLocation
                .Append(CoreRoutines.GetFixedLengthString(PayLocation, 4, Space(1), True))
                'RetirementSystem
                .Append(CoreRoutines.GetFixedLengthString(RetirementSystem, 2, Space(1), True))
                'PayCode
                .Append(CoreRoutines.GetFixedLengthString(PayCode, 2, Space(1), True))
                'ControlGroup
                .Append(CoreRoutines.GetFixedLengthString(ControlGroup, 4, Space(1), True))
                'ReportCode
                .Append(CoreRoutines.GetFixedLengthString(ReportCode, 2, Space(1), True))
                'BargainingUnit
                .Append(CoreRoutines.GetFixedLengthString(BargainingUnit, 2, Space(1), True))

                '-----------------
                'Sub Sys u
                '-----------------
                'FingerPrintDateStart
                .Append(CoreRoutines.GetFixedLengthString(FingerPrintDateStart, 10, Space(1), True))
                'FingerPrintDateEnd
                .Append(CoreRoutines.GetFixedLengthString(FingerPrintDateEnd, 10, Space(1), True))
                'EthnicCode
                .Append(CoreRoutines.GetFixedLengthString(EthnicCode, 2, Space(1), True))
                '-----------------
                'Sub Sys v
                '-----------------
                'BankTRType
                .Append(CoreRoutines.GetFixedLengthString(BankTRType, 2, Space(1), True))

                '-----------------
                'Sub Sys w
                '-----------------
                'EmplStreetAddress
                .Append(CoreRoutines.GetFixedLengthString(EmplStreetAddress, 30, Space(1), True))
                'EmplCity
                .Append(CoreRoutines.GetFixedLengthString(EmplCity, 18, Space(1), True))
                'EmplState
                .Append(CoreRoutines.GetFixedLengthString(EmplState, 2, Space(1), True))
                'EmplZip
                .Append(CoreRoutines.GetFixedLengthString(EmplZip, 10, Space(1), True))
                'EmplHomeAreaCode
                .Append(CoreRoutines.GetFixedLengthString(EmplHomeAreaCode, 3, Space(1), True))
                'EmplPhoneNumber
                .Append(CoreRoutines.GetFixedLengthString(EmplPhoneNumber, 7, Space(1), True))
                'EmplWorkAreaCode
                .Append(CoreRoutines.GetFixedLengthString(EmplWorkAreaCode, 3, Space(1), True))
                'EmplWorkPhoneNumber
                .Append(CoreRoutines.GetFixedLengthString(EmplWorkPhoneNumber, 7, Space(1), True))
                'EmplWorkExtension
                .Append(CoreRoutines.GetFixedLengthString(EmplWorkExtension, 10, Space(1), True))

                '-----------------
                'Sub Sys d
                '-----------------
                'LastCheckDateStart
                .Append(CoreRoutines.GetFixedLengthString(LastCheckDateStart, 10, Space(1), True))
                'LastCheckDateEnd
                .Append(CoreRoutines.GetFixedLengthString(LastCheckDateEnd, 10, Space(1), True))


                'Federal Filter g
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityStatusCode_1, 1, Space(1), True))
                ' Each tax group requests widths 1, 2, 2 and 1. For group 1 these match
                ' fromString's slices at 466, 467, 469 and 471.
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityExemptionStartCode_1, 2, Space(1), True))
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityExemptionEndCode_1, 2, Space(1), True))
                .Append(CoreRoutines.GetFixedLengthString(taxAuthorityExemptionExempCode_1, 1, Space(1), True))

                'State Filter h
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityStatusCode_2, 1, Space(1), True))
                ' The state group fills offsets 472-477.
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityExemptionStartCode_2, 2, Space(1), True))
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityExemptionEndCode_2, 2, Space(1), True))
                .Append(CoreRoutines.GetFixedLengthString(taxAuthorityExemptionExempCode_2, 1, Space(1), True))

                ' local filter i
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityStatusCode_3, 1, Space(1), True))
                ' The local group fills offsets 478-483.
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityExemptionStartCode_3, 2, Space(1), True))
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityExemptionEndCode_3, 2, Space(1), True))
                .Append(CoreRoutines.GetFixedLengthString(taxAuthorityExemptionExempCode_3, 1, Space(1), True))

                'other 1 filter j
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityStatusCode_4, 1, Space(1), True))
                ' The "other 1" group fills offsets 484-489.
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityExemptionStartCode_4, 2, Space(1), True))
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityExemptionEndCode_4, 2, Space(1), True))
                .Append(CoreRoutines.GetFixedLengthString(taxAuthorityExemptionExempCode_4, 1, Space(1), True))

                'other 2 filter k
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityStatusCode_5, 1, Space(1), True))
                ' The "other 2" group fills offsets 490-495, ending just before LeaveGroup at 496.
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityExemptionStartCode_5, 2, Space(1), True))
                .Append(CoreRoutines.GetFixedLengthString(TaxAuthorityExemptionEndCode_5, 2, Space(1), True))
                .Append(CoreRoutines.GetFixedLengthString(taxAuthorityExemptionExempCode_5, 1, Space(1), True))

                'leave group filter t
                .Append(CoreRoutines.GetFixedLengthString(LeaveGroup, 2, Space(1), True))

                '-------------------
                'district filter R
                '-------------------
                .Append(CoreRoutines.GetFixedLengthString(DistrictFilter, 1, Space(1), True))

                '----------------------------------
                ' Termination Cycle Filters  S, M, Y
                '----------------------------------
                .Append(CoreRoutines.GetFixedLengthString(TerminationDateStart, 10, Space(1), True))
                ' The termination range is start at 499-508 and end at 509-518, with the reason
                ' code following at 519-520.
                .Append(CoreRoutines.GetFixedLengthString(TerminationDateEnd, 10, Space(1), True))
                ' The two-character reason code ends at offset 520, and BankABANumber begins at
                ' 521.
                .Append(CoreRoutines.GetFixedLengthString(TerminationReasonCode, 2, Space(1), True))

                '--------------
                ' Payments D, V
                '--------------
                .Append(CoreRoutines.GetFixedLengthString(BankABANumber, 10, Space(1), True))

                '-------------
                ' EmpID
                '-------------
                .Append(CoreRoutines.GetFixedLengthString(EmpID, 4, Space(1), True))

                ' RFU requests 11 characters, covering offsets 535-545, so the full record totals
                ' BUFFERSIZE (546).
                .Append(CoreRoutines.GetFixedLengthString(RFU, 11, Space(1), True))
            End With
            ' The result is BUFFERSIZE long only when District, FiscalYear and the four
            ' enum-to-string results have the widths fromString expects (2, 2, 1, 2, 1 and 1).
            Return sb.ToString

        End Function

    End Structure

#End Region

End Class
