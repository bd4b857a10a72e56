' Builds an EMPLOYEE_SEARCH_SPEC_EX from one fixed-width text record by cutting the string at
' hard-coded character offsets, each field starting where the previous one ends. A Nothing, empty
' or wrong-length input returns a freshly constructed spec with nothing parsed. Most list criteria
' are stored as a two-character operator followed by a block of equal-width codes. Each block is
' cut into pieces with SplitStringIntoFixedSizeStringArray and copied slot by slot into the
' matching array of the spec. Two private overloads create or refill string arrays in which every
' element is a run of spaces of a chosen width.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Partial Public Class Employee
    Inherits Person
    Implements IComparer(Of Person), ICloneable

    Partial Protected Friend Class EMPLOYEE_SEARCH_SPEC_EX
        Implements ICloneable

        ''' <summary>
        ''' Reads every field at a fixed position, so the layout here must match whatever produced
        ''' the string character for character. The last slice ends at character 1243, so BUFFERSIZE
        ''' must be at least 1244 or a valid-length string would make Substring throw
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Shared Function fromString(theString As String) As EMPLOYEE_SEARCH_SPEC_EX
            ' Holds each two-character operator slice in turn and is overwritten before each
            ' operator field is set.
            Dim cOP As String = Nothing

            ' Created before validation so that every path returns a usable object and never
            ' Nothing; callers get default values when the input is rejected.
            Dim b As New EMPLOYEE_SEARCH_SPEC_EX()

            ' Nothing, an empty string and any length other than BUFFERSIZE all lead to the same
            ' default spec without an exception. A record that is one character short or long is
            ' rejected outright rather than padded or trimmed.
            If theString Is Nothing Then
                Return b
            ElseIf String.IsNullOrEmpty(theString) Then
                Return b
            ElseIf theString.Length <> BUFFERSIZE Then
                Return b
            Else
                ' Each comment below gives the inclusive character range, and each Substring call
                ' takes the range start as its offset and the field width as its length; for
                ' example Chars 5 - 44 is Substring(5, 40).
                With b
                    ' Start at 0.

                    ' Chars 0 - 0
                    .SearchType = StringToSearchType(theString.Substring(0, 1))
                    ' Chars 1 - 2
                    .District = theString.Substring(1, 2)

                    ' Chars 3 - 4
                    .SearchCategory = StringToSearchCategory(theString.Substring(3, 2))
                    ' Chars 5 - 44
                    .Value = theString.Substring(5, 40)

                    ' Chars 45 - 45
                    .TermFlag = StringToTermFlag(theString.Substring(45, 1))
                    '  Chars 46 -  46
                    .SearchCoverage = StringToSearchCoverage(theString.Substring(46, 1))

                    '  Chars 47 - 48
                    .FiscalYear = theString.Substring(47, 2)

                    '  Char  49
                    .Gender = StringToGenderInfo(theString.Substring(49, 1))

                    '   Chars 50 - 51
                    cOP = theString.Substring(50, 2)
                    ' IIf is an ordinary function, so SearchOPStringToInteger(cOP) is evaluated
                    ' whatever the test gives. Its Object result is converted on assignment to
                    ' EmpTypeOperator, and the same pattern repeats for every operator field
                    ' below.
                    .EmpTypeOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 52 - 71
                    Dim types = SplitStringIntoFixedSizeStringArray(theString.Substring(52, 4 * 5), 2)
                    ' The loop bound comes from the split result, not from EmpTypes, so EmpTypes
                    ' needs at least as many slots as pieces returned or an
                    ' IndexOutOfRangeException follows. The 20-character block in 2-character
                    ' chunks gives 10 codes when the helper returns one entry per chunk.
                    For i As Integer = 0 To types.Length - 1
                        .EmpTypes(i) = types(i)
                    Next

                    ' Chars 72 - 73
                    cOP = theString.Substring(72, 2)
                    ' Operator for the work-location list that follows at 74; same conversion as
                    ' the other operators.
                    .WorkLocOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 74 - 113
                    Dim locs = SplitStringIntoFixedSizeStringArray(theString.Substring(74, 40), 4)
                    ' The 40-character block cut into 4-character pieces gives 10 work locations.
                    For i As Integer = 0 To locs.Length - 1
                        .WorkLocations(i) = locs(i)
                    Next

                    ' Chars 114 -123
                    .HireDateStart = theString.Substring(114, 10)

                    ' Chars 124 -133
                    .HireDateEnd = theString.Substring(124, 10)

                    ' Chars 134 - 143
                    .RehireDateStart = theString.Substring(134, 10)

                    '  Chars 144 - 153
                    .RehireDateEnd = theString.Substring(144, 10)

                    ' Chars 154 - 163
                    .OrigDateStart = theString.Substring(154, 10)

                    ' Chars 164 - 173
                    .OrigDateEnd = theString.Substring(164, 10)

                    ' Chars 174 - 183
                    .BirthDateStart = theString.Substring(174, 10)

                    ' Chars 184 - 193
                    .BirthDateEnd = theString.Substring(184, 10)

                    ' Chars 194 - 198
                    .BirthDateMDStart = theString.Substring(194, 5)

                    ' Chars 199 - 203
                    .BirthDateMDEnd = theString.Substring(199, 5)

                    ' Chars 204 - 213
                    .LongBaseDateStart = theString.Substring(204, 10)

                    ' Chars 214 - 223
                    .LongBaseDateEnd = theString.Substring(214, 10)

                    ' Chars 224 - 228
                    .LongBaseDateMDStart = theString.Substring(224, 5)

                    ' Chars 229 - 233
                    .LongBaseDateMDEnd = theString.Substring(229, 5)

                    ' Chars 234 - 243
                    .AnniversaryBaseDateStart = theString.Substring(234, 10)

                    ' Chars 244 - 253
                    .AnniversaryBaseDateEnd = theString.Substring(244, 10)

                    ' Chars 254 - 258
                    .AnniversaryBaseDateMDStart = theString.Substring(254, 5)

                    ' Chars 259 - 263
                    .AnniversaryBaseDateMDEnd = theString.Substring(259, 5)

                    ' Chars 264 - 273
                    .TBExpirationDateStart = theString.Substring(264, 10)

                    ' Chars 274 - 283
                    .TBExpirationDateEnd = theString.Substring(274, 10)

                    ' Chars 284 - 293
                    .EvalDueDateStart = theString.Substring(284, 10)

                    ' Chars 294 - 303
                    .EvalDueDateEnd = theString.Substring(294, 10)

                    ' Chars 304 - 313
                    .SeniorityDateStart = theString.Substring(304, 10)

                    ' Chars 314 - 323
                    .SeniorityDateEnd = theString.Substring(314, 10)

                    ' Chars 324 - 333
                    .PSenirotyDateStart = theString.Substring(324, 10)

                    ' Chars 334 - 343
                    .PSeniorityDateEnd = theString.Substring(334, 10)

                    ' Chars 344 - 353
                    .MiscDateStart = theString.Substring(344, 10)

                    ' Chars 354 - 363
                    .MiscDateEnd = theString.Substring(354, 10)

                    ' Chars 364 - 365
                    cOP = theString.Substring(364, 2)
                    ' Operator for job codes, the widest code list in the record.
                    .JobCodeOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 366 - 425
                    Dim jobCodes = SplitStringIntoFixedSizeStringArray(theString.Substring(366, 60), 6)
                    ' 60 characters in 6-character pieces gives 10 job codes copied into JobCodes.
                    For i As Integer = 0 To jobCodes.Length - 1
                        .JobCodes(i) = jobCodes(i)
                    Next

                    ' Chars 426 - 427
                    cOP = theString.Substring(426, 2)
                    ' Operator governing the job-category list read from 428.
                    .JobCatOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 428 - 467
                    Dim jobCats = SplitStringIntoFixedSizeStringArray(theString.Substring(428, 40), 4)
                    ' 40 / 4 = 10 job categories.
                    For i As Integer = 0 To jobCats.Length - 1
                        .JobCats(i) = jobCats(i)
                    Next

                    ' Chars 468 - 469
                    cOP = theString.Substring(468, 2)
                    ' Operator governing the pay-location list read from 470.
                    .PayLocOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 470 - 509
                    Dim paylocs = SplitStringIntoFixedSizeStringArray(theString.Substring(470, 40), 4)
                    ' 40 / 4 = 10 pay locations.
                    For i As Integer = 0 To paylocs.Length - 1
                        .PayLocs(i) = paylocs(i)
                    Next

                    ' Chars 510 - 511
                    cOP = theString.Substring(510, 2)
                    ' Operator governing the retirement-system list read from 512.
                    .RetSysOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 512 - 531
                    Dim retsys = SplitStringIntoFixedSizeStringArray(theString.Substring(512, 2 * 10), 2)
                    ' Unlike most loops here, this one has a fixed bound of 0 To 9. It needs
                    ' retsys to hold at least 10 entries and RetSys to have 10 slots; 20
                    ' characters at width 2 gives exactly 10.
                    For i As Integer = 0 To 9
                        .RetSys(i) = retsys(i)
                    Next

                    ' Chars 532 - 533
                    cOP = theString.Substring(532, 2)
                    ' Operator for the pay-code list read from 534.
                    .PayCodeOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 534 - 553
                    Dim paycodes = SplitStringIntoFixedSizeStringArray(theString.Substring(534, 2 * 10), 2)
                    ' 20 / 2 = 10 pay codes.
                    For i As Integer = 0 To paycodes.Length - 1
                        .PayCodes(i) = paycodes(i)
                    Next

                    ' Chars 554 - 555
                    cOP = theString.Substring(554, 2)
                    ' Operator for the control-group list read from 556.
                    .CtrlGroupOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 556 - 595
                    Dim ctrlgrps = SplitStringIntoFixedSizeStringArray(theString.Substring(556, 4 * 10), 4)
                    ' Fixed bound of 0 To 9 again. The 40 / 4 = 10 pieces must all exist, because
                    ' a shorter split result would fail on indexing.
                    For i As Integer = 0 To 9
                        .CtrlGroups(i) = ctrlgrps(i)
                    Next

                    ' Chars 596 - 597
                    cOP = theString.Substring(596, 2)
                    ' Operator for the report-code list read from 598.
                    .RepCodeOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 598 - 617
                    Dim rcodes = SplitStringIntoFixedSizeStringArray(theString.Substring(598, 2 * 10), 2)
                    ' 20 / 2 = 10 codes copied into RepCodes.
                    For i As Integer = 0 To rcodes.Length - 1
                        .RepCodes(i) = rcodes(i)
                    Next

                    ' Chars 618 - 619
                    cOP = theString.Substring(618, 2)
                    ' Operator for the BU list read from 620.
                    .BUOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 620 - 639
                    Dim bues = SplitStringIntoFixedSizeStringArray(theString.Substring(620, 2 * 10), 2)
                    ' 20 / 2 = 10 entries into BU.
                    For i As Integer = 0 To bues.Length - 1
                        .BU(i) = bues(i)
                    Next

                    ' Chars 640 - 649
                    .FingerPrintDateStart = theString.Substring(640, 10)

                    ' Chars 650 - 659
                    .FingerPrintDateEnd = theString.Substring(650, 10)

                    ' Chars 660 - 661
                    cOP = theString.Substring(660, 2)
                    ' Operator for the ethnic-code list read from 662.
                    .EthnicOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 662 - 681
                    Dim ethnicCodes = SplitStringIntoFixedSizeStringArray(theString.Substring(662, 2 * 10), 2)
                    ' 20 / 2 = 10 ethnic codes.
                    For i As Integer = 0 To ethnicCodes.Length - 1
                        .EthnicCodes(i) = ethnicCodes(i)
                    Next

                    ' Chars 682 - 683
                    cOP = theString.Substring(682, 2)
                    ' Operator for the bank TR list read from 684.
                    .BankTROperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 684 - 695
                    Dim btrCodes = SplitStringIntoFixedSizeStringArray(theString.Substring(684, 2 * 6), 2)
                    ' This block is shorter than the others: 12 characters at width 2 gives 6
                    ' codes, so BankTRCodes needs only 6 slots.
                    For i As Integer = 0 To btrCodes.Length - 1
                        .BankTRCodes(i) = btrCodes(i)
                    Next

                    ' Chars 696 - 725
                    .EmplStreetAddress = theString.Substring(696, 30)
                    ' Chars 726 - 743
                    .EmplCity = theString.Substring(726, 18)
                    ' Chars 744 - 745
                    .EmplState = theString.Substring(744, 2)
                    ' Chars 746 - 755
                    .EmplZip = theString.Substring(746, 10)
                    ' Chars 756 - 758
                    .EmplHomeAreaCode = theString.Substring(756, 3)
                    ' Chars 759 - 765
                    .EmplPhoneNumber = theString.Substring(759, 7)
                    ' Chars 766 - 768
                    .EmplWorkAreaCode = theString.Substring(766, 3)
                    ' Chars 769 - 775
                    .EmplWorkPhoneNumber = theString.Substring(769, 7)
                    ' Chars 776 - 785
                    .EmplWorkExtension = theString.Substring(776, 10)
                    ' Chars 786 - 795
                    .LastCheckDateStart = theString.Substring(786, 10)
                    ' Chars 796 - 805
                    .LastCheckDateEnd = theString.Substring(796, 10)

                    ' Chars 806 - 811
                    .TaxAuthorityStatusCode_1 = theString.Substring(806, 1)
                    ' Each tax authority occupies 6 characters: status 1, start code 2, end code
                    ' 2, exemption code 1. Authority n starts at 806 + 6 × (n − 1), so authority 3
                    ' starts at 818.
                    .TaxAuthorityExemptionStartCode_1 = theString.Substring(807, 2)
                    ' Starts two characters past the status character of its block.
                    .TaxAuthorityExemptionEndCode_1 = theString.Substring(809, 2)
                    ' Last character of the first 6-character block, just before the next block at
                    ' 812.
                    .taxAuthorityExemptionExempCode_1 = theString.Substring(811, 1)

                    ' Chars 812 - 817
                    .TaxAuthorityStatusCode_2 = theString.Substring(812, 1)
                    ' Authority 2 begins at 812; start code at 813 to 814.
                    .TaxAuthorityExemptionStartCode_2 = theString.Substring(813, 2)
                    ' End code at 815 to 816.
                    .TaxAuthorityExemptionEndCode_2 = theString.Substring(815, 2)
                    ' Exemption code at 817 closes block 2.
                    .taxAuthorityExemptionExempCode_2 = theString.Substring(817, 1)

                    ' Chars 818 - 823
                    .TaxAuthorityStatusCode_3 = theString.Substring(818, 1)
                    ' Authority 3 begins at 818, and its start code occupies 819 to 820.
                    .TaxAuthorityExemptionStartCode_3 = theString.Substring(819, 2)
                    ' End code at 821 to 822.
                    .TaxAuthorityExemptionEndCode_3 = theString.Substring(821, 2)
                    ' Exemption code at 823 closes block 3.
                    .taxAuthorityExemptionExempCode_3 = theString.Substring(823, 1)

                    ' Chars 824 - 829
                    .TaxAuthorityStatusCode_4 = theString.Substring(824, 1)
                    ' Authority 4 begins at 824, and its start code occupies 825 to 826.
                    .TaxAuthorityExemptionStartCode_4 = theString.Substring(825, 2)
                    ' End code at 827 to 828.
                    .TaxAuthorityExemptionEndCode_4 = theString.Substring(827, 2)
                    ' Exemption code at 829 closes block 4.
                    .taxAuthorityExemptionExempCode_4 = theString.Substring(829, 1)

                    ' Chars 830 - 835
                    .TaxAuthorityStatusCode_5 = theString.Substring(830, 1)
                    ' Authority 5 begins at 830, and its start code occupies 831 to 832.
                    .TaxAuthorityExemptionStartCode_5 = theString.Substring(831, 2)
                    ' End code at 833 to 834.
                    .TaxAuthorityExemptionEndCode_5 = theString.Substring(833, 2)
                    ' Exemption code at 835 ends the tax area; the next field starts at 836.
                    .taxAuthorityExemptionExempCode_5 = theString.Substring(835, 1)

                    ' Chars 836 - 837
                    cOP = theString.Substring(836, 2)
                    ' Operator for the LG code list read from 838.
                    .LGOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))
                    ' Chars 838 - 857
                    Dim lgCodes = SplitStringIntoFixedSizeStringArray(theString.Substring(838, 2 * 10), 2)
                    ' 20 / 2 = 10 LG codes.
                    For i As Integer = 0 To lgCodes.Length - 1
                        .LGCodes(i) = lgCodes(i)
                    Next
                    ' Char 858 - 858
                    .DistrictFilter = theString.Substring(858, 1)
                    ' Chars 859 - 868
                    .TerminationDateStart = theString.Substring(859, 10)
                    ' Chars 869 - 878
                    .TerminationDateEnd = theString.Substring(869, 10)

                    ' Chars 879 - 880
                    cOP = theString.Substring(879, 2)
                    ' Operator for the termination-code list read from 881.
                    .TermOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 881 - 900
                    Dim termCodes = SplitStringIntoFixedSizeStringArray(theString.Substring(881, 2 * 10), 2)
                    ' 20 / 2 = 10 termination codes.
                    For i As Integer = 0 To termCodes.Length - 1
                        .TermCodes(i) = termCodes(i)
                    Next

                    ' Char 901 - 910
                    .BankABANumber = theString.Substring(901, 10)

                    ' Chars 911 - 912
                    cOP = theString.Substring(911, 2)
                    ' Operator for the race/ethnic list read from 913.
                    .RaceEthnicOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 913 - 932
                    Dim raceEthnicCodes = SplitStringIntoFixedSizeStringArray(theString.Substring(913, 2 * 10), 2)
                    ' 20 / 2 = 10 race/ethnic codes.
                    For i As Integer = 0 To raceEthnicCodes.Length - 1
                        .RaceEthnicCodes(i) = raceEthnicCodes(i)
                    Next

                    ' Chars 933 - 934
                    cOP = theString.Substring(933, 2)
                    ' Operator for the race-code list read from 935.
                    .RaceOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 935 - 964
                    Dim raceCodes = SplitStringIntoFixedSizeStringArray(theString.Substring(935, 3 * 10), 3)
                    ' This is the only 3-character code list: 30 characters at width 3 gives 10
                    ' race codes.
                    For i As Integer = 0 To raceCodes.Length - 1
                        .RaceCodes(i) = raceCodes(i)
                    Next

                    ' Char 965 - 966
                    cOP = theString.Substring(965, 2)
                    ' Operator for the work-calendar list read from 967.
                    .WorkCalendarOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))

                    ' Chars 967 - 1006
                    Dim wkcals = SplitStringIntoFixedSizeStringArray(theString.Substring(967, 40), 4)
                    ' 40 / 4 = 10 work calendars.
                    For i As Integer = 0 To wkcals.Length - 1
                        .WorkCalendars(i) = wkcals(i)
                    Next

                    ' Chars 1007 - 1008
                    cOP = theString.Substring(1007, 2)
                    ' Operator for the salary-schedule list read from 1009.
                    .SalaryScheduleOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))
                    ' Chars 1009 - 1028
                    Dim salsched = SplitStringIntoFixedSizeStringArray(theString.Substring(1009, 20), 2)
                    ' 20 / 2 = 10 salary schedules.
                    For i As Integer = 0 To salsched.Length - 1
                        .SalarySchedules(i) = salsched(i)
                    Next

                    ' Chars 1029 - 1030
                    cOP = theString.Substring(1029, 2)
                    ' Operator for the pay-schedule list read from 1031.
                    .PayScheduleOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))
                    ' Chars 1031 - 1090
                    Dim paysched = SplitStringIntoFixedSizeStringArray(theString.Substring(1031, 60), 6)
                    ' 60 / 6 = 10 pay schedules.
                    For i As Integer = 0 To paysched.Length - 1
                        .PaySchedules(i) = paysched(i)
                    Next

                    ' Chars 1091 - 1092
                    cOP = theString.Substring(1091, 2)
                    ' Operator for the statutory-deduction list read from 1093.
                    .StatDedOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))
                    ' Chars 1093 - 1152
                    Dim statDeds = SplitStringIntoFixedSizeStringArray(theString.Substring(1093, 60), 6)
                    ' 60 / 6 = 10 entries into StatDeds.
                    For i As Integer = 0 To statDeds.Length - 1
                        .StatDeds(i) = statDeds(i)
                    Next

                    ' Chars 1153 - 1154
                    cOP = theString.Substring(1153, 2)
                    ' Operator for the DPO flag list read from 1155.
                    .DPOFlagOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))
                    ' Chars 1155 - 1166
                    Dim tfs = SplitStringIntoFixedSizeStringArray(theString.Substring(1155, 2 * 6), 2)
                    ' 12 / 2 = 6 flags, matching the shorter block width used for BankTRCodes.
                    For i As Integer = 0 To tfs.Length - 1
                        .DPOFlags(i) = tfs(i)
                    Next

                    ' Chars 1167 - 1170
                    .FYForPayrollSelect = theString.Substring(1167, 4)
                    ' Chars 1171 - 1176
                    .PayNameForPayrollSelect = theString.Substring(1171, 6)
                    ' Chars 1177 - 1186
                    .DatePaidForPayrollSelect = theString.Substring(1177, 10)
                    ' Chars 1187 - 1190
                    .EmpID = theString.Substring(1187, 4)

                    ' Chars 1191 - 1194 ACAFieldFrom
                    .ACAFieldFrom = theString.Substring(1191, 4)
                    ' Chars 1195 - 1198 ACAFieldTo
                    .ACAFieldTo = theString.Substring(1195, 4)
                    ' Chars 1199 - 1199 ACA Assignment
                    .ACAAssignment = theString.Substring(1199, 1)


                    ' Chars 1200 - 1201
                    Dim numFieldsStr = theString.Substring(1200, 2)
                    ' TryParse writes 0 when the text is not a number, so blanks or letters give 0
                    ' rather than an exception. For example "05" gives 5, " 7" gives 7 because
                    ' surrounding white space is allowed, and "  " gives 0. The return value is
                    ' ignored.
                    Integer.TryParse(numFieldsStr, .NoOfAdditionalFieldsRequested)

                    ' Chars 1202 - 1203
                    cOP = theString.Substring(1202, 2)
                    ' Operator for the voluntary-deduction list, the final block of the record.
                    .VolDedOperator = IIf(String.IsNullOrEmpty(cOP), SearchOperator.EQ, SearchOPStringToInteger(cOP))
                    ' Chars 1204 - 1243
                    Dim volDeds = SplitStringIntoFixedSizeStringArray(theString.Substring(1204, 4 * 10), 4)
                    ' 40 / 4 = 10 voluntary deductions. The block ends at character 1243, the
                    ' furthest offset read anywhere in the method.
                    For i As Integer = 0 To volDeds.Length - 1
                        .VolDeds(i) = volDeds(i)
                    Next
                End With

                ' Returns the same instance created at the top, now filled from the record.
                Return b
            End If
        End Function


        ''' <summary>
        ''' Builds a new array of length elements, each set to size spaces. For length 3 and size 2
        ''' the result is three strings of two spaces. A length of 0 or less returns Nothing rather
        ''' than an empty array, so callers must check for Nothing.
        ''' </summary>
        Private Function GetSpaceInitializedArray(length As Integer, size As Integer) As String()
            If length <= 0 Then
                Return Nothing
            End If
            ' VB array bounds are inclusive, so length - 1 gives exactly length elements.
            Dim arr(length - 1) As String
            ' A size of 0 or less leaves every element Nothing instead of an empty string.
            Dim spc As String = IIf(size <= 0, Nothing, Space(size))

            ' Every slot receives the same string instance, which is harmless because strings are
            ' immutable.
            For i As Integer = 0 To arr.Length - 1
                arr(i) = spc
            Next

            Return arr
        End Function

        ''' <summary>
        ''' Overwrites every element of the given array in place and returns that same reference, so
        ''' the caller's array changes too. A Nothing array returns Nothing, and an empty array is
        ''' returned unchanged.
        ''' </summary>
        Private Function GetSpaceInitializedArray(arr As String(), size As Integer) As String()
            If arr Is Nothing Then
                Return Nothing
            End If
            ' Same width rule as the other overload: a size of 0 or less fills with Nothing.
            Dim spc As String = IIf(size <= 0, Nothing, Space(size))

            ' The array's own length sets the loop range, so no slot keeps an earlier value.
            For i As Integer = 0 To arr.Length - 1
                arr(i) = spc
            Next
            Return arr
        End Function

    End Class
End Class
