' Declares the field set of a cloneable employee search specification nested inside the partial
' Employee class. It holds plain string and enum criteria, many code lists each paired with a
' SearchOperator that starts as EQ, five numbered tax-authority groups and a private reserved
' filler. Every list is built at construction by GetSpaceInitializedArray, while plain String
' fields stay Nothing until a caller sets them. The shared SearchOPStringToInteger turns an
' operator's text into its position in a fixed four-entry table.
Option Strict Off
Option Explicit On

Imports QSSNETBase.EnterpriseDatabases
Imports TELTANOR.Utilities
Imports System.Runtime.CompilerServices
Imports TELTANORSystem.ConstantsAndStructures

Partial Public Class Employee
    Inherits Person
    Implements IComparer(Of Person), ICloneable

    Partial Protected Friend Class EMPLOYEE_SEARCH_SPEC_EX
        Implements System.ICloneable
        ''' <summary>
        ''' Shared and read-only, so every instance sees the same value of 1288 and it cannot be
        ''' changed after class initialization.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 1288 ' the record ToString writes: 1244 read by fromString + 44 RFU (was 1201, which fromString never accepted)
        ''' <summary>
        ''' SearchType, SearchCategory, TermFlag, SearchCoverage and Gender are enum fields, so each
        ''' starts at its enum's zero value rather than Nothing when a spec is created.
        ''' </summary>
        Public SearchType As EMP_SEARCH_TYPE
        Public District As String
        Public SearchCategory As EMP_SEARCH_CATEGORY
        Public Value As String
        Public TermFlag As EMP_TERM_FLAG
        Public SearchCoverage As EMP_SEARCH_COVERAGE
        Public FiscalYear As String
        Public Gender As TELTANOREnumerations.GENDERINFO
        ''' <summary>
        ''' Each code list below is preceded by its own operator field, and every operator starts as
        ''' SearchOperator.EQ, so a list that no caller configures keeps the equality operator.
        ''' </summary>
        Public EmpTypeOperator As SearchOperator = SearchOperator.EQ
        ''' <summary>
        ''' Lists are created by GetSpaceInitializedArray when the instance is constructed. The
        ''' first argument is 10 for most lists and 6 for BankTRCodes and DPOFlags, while the second
        ''' differs per list (2, 3, 4 or 6).
        ''' </summary>
        Public EmpTypes() As String = GetSpaceInitializedArray(10, 2)
        Public WorkLocOperator As SearchOperator = SearchOperator.EQ
        Public WorkLocations() As String = GetSpaceInitializedArray(10, 4)
        ''' <summary>
        ''' Date criteria come as Start/End string pairs; as plain Strings they remain Nothing until
        ''' assigned, so readers must allow for a missing bound.
        ''' </summary>
        Public HireDateStart As String
        Public HireDateEnd As String
        Public RehireDateStart As String
        Public RehireDateEnd As String
        Public OrigDateStart As String
        Public OrigDateEnd As String
        Public BirthDateStart As String ' YYYY format
        Public BirthDateEnd As String ' YYYY format
        Public BirthDateMDStart As String ' MMDD format
        Public BirthDateMDEnd As String ' MMDD format
        Public LongBaseDateStart As String
        Public LongBaseDateEnd As String
        Public LongBaseDateMDStart As String
        Public LongBaseDateMDEnd As String
        Public AnniversaryBaseDateStart As String
        Public AnniversaryBaseDateEnd As String
        Public AnniversaryBaseDateMDStart As String
        Public AnniversaryBaseDateMDEnd As String
        Public TBExpirationDateStart As String
        Public TBExpirationDateEnd As String
        Public EvalDueDateStart As String
        Public EvalDueDateEnd As String
        Public SeniorityDateStart As String
        Public SeniorityDateEnd As String
        ''' <summary>
        ''' PSenirotyDateStart is spelled differently from its partner PSeniorityDateEnd, so any
        ''' code that refers to these fields by name must use each spelling exactly as written.
        ''' </summary>
        Public PSenirotyDateStart As String
        Public PSeniorityDateEnd As String
        Public MiscDateStart As String
        Public MiscDateEnd As String 'Misc Date (DN 98205)
        Public JobCodeOperator As SearchOperator = SearchOperator.EQ
        Public JobCodes() As String = GetSpaceInitializedArray(10, 6)
        Public JobCatOperator As SearchOperator = SearchOperator.EQ
        Public JobCats() As String = GetSpaceInitializedArray(10, 4)
        Public PayLocOperator As SearchOperator = SearchOperator.EQ
        Public PayLocs() As String = GetSpaceInitializedArray(10, 4)
        Public RetSysOperator As SearchOperator = SearchOperator.EQ
        Public RetSys() As String = GetSpaceInitializedArray(10, 2)
        Public PayCodeOperator As SearchOperator = SearchOperator.EQ
        Public PayCodes() As String = GetSpaceInitializedArray(10, 2)
        Public CtrlGroupOperator As SearchOperator = SearchOperator.EQ
        Public CtrlGroups() As String = GetSpaceInitializedArray(10, 4)
        Public RepCodeOperator As SearchOperator = SearchOperator.EQ
        Public RepCodes() As String = GetSpaceInitializedArray(10, 2)
        Public BUOperator As SearchOperator = SearchOperator.EQ
        Public BU() As String = GetSpaceInitializedArray(10, 2)
        Public FingerPrintDateStart As String
        Public FingerPrintDateEnd As String
        Public EthnicOperator As SearchOperator = SearchOperator.EQ
        Public EthnicCodes() As String = GetSpaceInitializedArray(10, 2)
        Public BankTROperator As SearchOperator = SearchOperator.EQ
        ''' <summary>
        ''' BankTRCodes is built with a first argument of 6 rather than the 10 used by most
        ''' neighbouring lists.
        ''' </summary>
        Public BankTRCodes() As String = GetSpaceInitializedArray(6, 2)
        Public EmplStreetAddress As String
        Public EmplCity As String
        Public EmplState As String
        Public EmplZip As String
        Public EmplHomeAreaCode As String
        Public EmplPhoneNumber As String
        Public EmplWorkAreaCode As String
        Public EmplWorkPhoneNumber As String
        Public EmplWorkExtension As String
        Public LastCheckDateStart As String
        Public LastCheckDateEnd As String


        ''' <summary>
        ''' Five numbered tax-authority groups follow, each with the same four strings. The Exemp
        ''' field in every group begins with a lowercase letter, which matters wherever member names
        ''' are matched case-sensitively, such as through reflection.
        ''' </summary>
        Public TaxAuthorityStatusCode_1 As String
        Public TaxAuthorityExemptionStartCode_1 As String
        Public TaxAuthorityExemptionEndCode_1 As String
        Public taxAuthorityExemptionExempCode_1 As String

        Public TaxAuthorityStatusCode_2 As String
        Public TaxAuthorityExemptionStartCode_2 As String
        Public TaxAuthorityExemptionEndCode_2 As String
        Public taxAuthorityExemptionExempCode_2 As String

        Public TaxAuthorityStatusCode_3 As String
        Public TaxAuthorityExemptionStartCode_3 As String
        Public TaxAuthorityExemptionEndCode_3 As String
        Public taxAuthorityExemptionExempCode_3 As String

        Public TaxAuthorityStatusCode_4 As String
        Public TaxAuthorityExemptionStartCode_4 As String
        Public TaxAuthorityExemptionEndCode_4 As String
        Public taxAuthorityExemptionExempCode_4 As String

        Public TaxAuthorityStatusCode_5 As String
        Public TaxAuthorityExemptionStartCode_5 As String
        Public TaxAuthorityExemptionEndCode_5 As String
        Public taxAuthorityExemptionExempCode_5 As String

        Public LGOperator As SearchOperator = SearchOperator.EQ
        Public LGCodes() As String = GetSpaceInitializedArray(10, 2)

        Public DistrictFilter As String

        Public TerminationDateStart As String
        Public TerminationDateEnd As String
        Public TermOperator As SearchOperator = SearchOperator.EQ
        Public TermCodes() As String = GetSpaceInitializedArray(10, 2)

        Public BankABANumber As String

        Public RaceEthnicOperator As SearchOperator = SearchOperator.EQ
        Public RaceEthnicCodes() As String = GetSpaceInitializedArray(10, 2)

        Public RaceOperator As SearchOperator = SearchOperator.EQ
        ''' <summary>
        ''' RaceCodes is the only list built with a second argument of 3.
        ''' </summary>
        Public RaceCodes() As String = GetSpaceInitializedArray(10, 3)

        Public WorkCalendarOperator As SearchOperator = SearchOperator.EQ
        Public WorkCalendars() As String = GetSpaceInitializedArray(10, 4)

        Public SalaryScheduleOperator As SearchOperator = SearchOperator.EQ
        Public SalarySchedules() As String = GetSpaceInitializedArray(10, 2)


        Public PayScheduleOperator As SearchOperator = SearchOperator.EQ
        Public PaySchedules() As String = GetSpaceInitializedArray(10, 6)

        Public StatDedOperator As SearchOperator = SearchOperator.EQ
        Public StatDeds() As String = GetSpaceInitializedArray(10, 6)

        '(DN: 116839) Added new operator for multi D selection
        Public DPOFlagOperator As SearchOperator = SearchOperator.EQ
        ''' <summary>
        ''' Like BankTRCodes, DPOFlags is built with a first argument of 6 instead of 10.
        ''' </summary>
        Public DPOFlags() As String = GetSpaceInitializedArray(6, 2)

        Public FYForPayrollSelect As String
        Public PayNameForPayrollSelect As String
        Public DatePaidForPayrollSelect As String
        Public EmpID As String
        Public ACAFieldFrom As String
        Public ACAFieldTo As String
        Public ACAAssignment As String
        ''' <summary>
        ''' As an Integer, this count starts at 0 when no caller sets it.
        ''' </summary>
        Public NoOfAdditionalFieldsRequested As Integer

        Public VolDedOperator As SearchOperator = SearchOperator.EQ
        Public VolDeds() As String = GetSpaceInitializedArray(10, 4)

        ''' <summary>
        ''' Being private, this filler cannot be assigned from outside the class, and Space(44)
        ''' makes it a string of exactly 44 blanks from construction.
        ''' </summary>
        Private RFU As String = Space(44)

        ''' <summary>
        ''' Unlike the code lists, this array has no initializer and is Nothing until assigned, so
        ''' code reading it must check for Nothing before indexing it.
        ''' </summary>
        Public AdditionalFieldIDArray() As String

        ''' <summary>
        ''' Returns the zero-based position of op in the table EQ, NE, IB, NI, so "EQ" gives 0 and
        ''' "IB" gives 2. Any other text, including lowercase "eq" or Nothing, gives -1 because
        ''' Array.IndexOf compares strings with ordinal equality.
        ''' </summary>
        Public Shared Function SearchOPStringToInteger(ByVal op As String) As Integer
            ' A new four-element table is built on each call, and its order defines the returned
            ' numbers, so reordering it would change every result callers depend on.
            Return Array.IndexOf(Of String)(New String() {"EQ", "NE", "IB", "NI"}, op)
        End Function

    End Class

End Class
