' Holds the record layouts and search settings nested inside Employee. EMP_DATA cuts a
' 285-character fixed-position employee record into fields, sorts by a built "Last, First M" name
' and builds a district-plus-SSN key. EMPLOYEE_NAME_HISTORY entries sort newest first, and
' EMPLOYEE_LIST reads an 80-character list header. The enums and EMPLOYEE_SEARCH_SPEC_EX describe
' what a search targets, how it matches and which term status and population it covers.
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Partial Public Class Employee
    Inherits Person
    Implements IComparer(Of Person)
    Implements ICloneable

#Region "Member Data Structures Exposed to the Outside World"
    Structure EMP_DATA
        Implements IComparable(Of EMP_DATA)

        Public District As String
        Public Filler As Char
        Public SSN As String
        Public ExtRef As String
        Public Title As String
        Public FName As String
        Public MName As String
        Public LName As String
        Public PName As String
        Public HFName As String
        Public HMName As String
        Public HLName As String
        Public EmpType As String
        Public TermFlag As String
        Public TermDate As Date
        Public TermReason As String
        Public Gender As TELTANOREnumerations.GENDERINFO
        Public WorkLocation As String
        Public WorkPhone As PHONEINFO
        Public byte261_1 As String
        Public BargainingUnit As String
        Public ReportCode As String
        Public LeaveGroup As String
        Public SEIDFlag As String
        Public SEID As String
        Public OKToRehireFlag As String
        Public OKToPayFlag As String
        ''' <summary>
        ''' FromString never sets this, so a parsed record starts with Nothing here; copying the
        ''' structure copies only the reference, so copies share one dictionary.
        ''' </summary>
        Private _AdditionalFieldsDictionary As Dictionary(Of String, String)
        Public Property AdditionalFieldsDictionary() As Dictionary(Of String, String)
            Get
                Return _AdditionalFieldsDictionary
            End Get
            Set(ByVal value As Dictionary(Of String, String))
                _AdditionalFieldsDictionary = value
            End Set
        End Property
        Public RFU As String

        ''' <summary>
        ''' Mid is 1-based, so Mid(stringData, 4, 9) takes characters 4 through 12; the layout ends
        ''' at character 285 with OKToPayFlag.
        ''' </summary>
        Public Shared Function FromString(ByVal stringData As String) As EMP_DATA
            Dim emp As New EMP_DATA
            ' An exception from any conversion stops parsing: fields assigned before it keep their
            ' values, later ones stay at their defaults, and the caller gets no error.
            Try
                emp.District = Mid(stringData, 1, 2)
                emp.Filler = CChar(Mid(stringData, 3, 1))
                emp.SSN = Mid(stringData, 4, 9)
                emp.ExtRef = Mid(stringData, 13, 6)
                ' The record stores last, first, middle and preferred names in that order, and the
                ' H-prefixed names follow as last, first, middle, each 30 characters wide.
                emp.LName = Mid(stringData, 19, 30)
                emp.FName = Mid(stringData, 49, 30)
                emp.MName = Mid(stringData, 79, 30)
                emp.PName = Mid(stringData, 109, 30)
                emp.HLName = Mid(stringData, 139, 30)
                emp.HFName = Mid(stringData, 169, 30)
                emp.HMName = Mid(stringData, 199, 30)
                emp.EmpType = Mid(stringData, 229, 2)
                emp.TermFlag = Mid(stringData, 231, 1)
                ' Eight characters at 232 through 239 go to CoreRoutines.DateFromYrMoDyStr;
                ' whatever it returns or throws decides TermDate.
                emp.TermDate = CoreRoutines.DateFromYrMoDyStr(Mid(stringData, 232, 8))
                emp.TermReason = Mid(stringData, 240, 2)
                emp.Gender = modGlobal.StringToGenderInfo(Mid(stringData, 242, 1))
                emp.WorkLocation = Mid(stringData, 243, 4)
                ' Three slices of 3, 7 and 10 characters, covering 247 through 266, are combined
                ' into one PHONEINFO.
                emp.WorkPhone = modGlobal.StringToPhoneInfo _
                    (Mid(stringData, 247, 3), Mid(stringData, 250, 7), Mid(stringData, 257, 10))
                emp.BargainingUnit = Mid(stringData, 267, 2)
                emp.ReportCode = Mid(stringData, 269, 2)
                emp.LeaveGroup = Mid(stringData, 271, 2)
                emp.SEIDFlag = Mid(stringData, 273, 1)
                emp.SEID = Mid(stringData, 274, 10)
                emp.OKToRehireFlag = Mid(stringData, 284, 1)
                emp.OKToPayFlag = Mid(stringData, 285, 1)
            Catch
            End Try
            Return emp
        End Function

        ''' <summary>
        ''' Uses culture-sensitive String.Compare on the built names, so sorting orders by last name
        ''' first: "Doe, Jane" comes before "Doe, John Q".
        ''' </summary>
        Public Function CompareTo(ByVal other As EMP_DATA) As Integer Implements IComparable(Of EMP_DATA).CompareTo
            Return String.Compare(getDisplayedName(), other.getDisplayedName())
        End Function

        ''' <summary>
        ''' Trims each part, so padded fields such as LName "Doe  ", FName "Jane " and MName "Q    "
        ''' give "Doe, Jane Q"; with both names blank the result is ", ".
        ''' </summary>
        Private Function getDisplayedName() As String
            ' We are saving this field as Last name, First name format.

            Dim theBuilder As New StringBuilder()
            theBuilder.Append(Trim(LName))

            theBuilder.Append(",")
            theBuilder.Append(Space(1))

            theBuilder.Append(Trim(FName))

            ' VB Trim turns Nothing into "", so a Nothing or all-blank middle name adds no
            ' initial.
            If Trim(MName) <> "" Then ' add middle initial
                theBuilder.Append(Space(1))
                theBuilder.Append(Trim(MName.Substring(0, 1)))
            End If

            Return theBuilder.ToString
        End Function

        Public ReadOnly Property IsValidEmployee As Boolean
            Get
                ' A SSN that is Nothing, empty or only spaces makes the record invalid.
                Return Not String.IsNullOrEmpty(Trim(SSN))
            End Get
        End Property

        Public ReadOnly Property DI0SSNKey As String
            Get
                Try
                    Dim key As String
                    ' District is brought to two characters with '0' as the fill, then a literal
                    ' "0" and the SSN follow; District "12" and SSN "123456789" give
                    ' "120123456789".
                    key = CoreRoutines.GetFixedLengthString(District, 2, "0"c, False) & "0" & SSN
                    Return key
                Catch ex As Exception
                    ' Any failure while building the key yields Nothing, so callers must check for
                    ' it.
                    Return Nothing
                End Try
            End Get
        End Property

    End Structure

    <System.Serializable()> Public Structure EMPLOYEE_NAME_HISTORY
        Implements IComparable(Of EMPLOYEE_NAME_HISTORY)
        Dim LastName As String
        Dim FirstName As String
        Dim MidInit As String
        Dim Type As String
        Dim LastUsed As Date
        Dim Comment As String
        Dim Source As String
        Dim AuditID As String
        Dim AuditDate As Date
        Dim AuditTime As Integer
        Dim RecordNumber As String
        Dim RFU As String

        ''' <summary>
        ''' Reversed order so a sort puts the most recent LastUsed first: the entry with the later
        ''' date returns -1 and moves ahead.
        ''' </summary>
        Public Function CompareTo(ByVal other As EMPLOYEE_NAME_HISTORY) As Integer Implements IComparable(Of EMPLOYEE_NAME_HISTORY).CompareTo
            If Me.LastUsed = other.LastUsed Then
                Return 0
            ElseIf Me.LastUsed < other.LastUsed Then
                Return 1
            Else
                Return -1
            End If
        End Function
    End Structure

    Public Structure EMPLOYEE_LIST
        Dim ListFileName As String
        Dim ListDefinitionFileName As String
        Dim Description As String
        Dim ListType As String
        Dim DateListCreated As String
        Dim TimeListCreated As String
        Dim TotalNoOfRecords As String
        Dim RFU As String

        ''' <summary>
        ''' Equals the total of the slice widths below: 8+8+30+2+8+8+9+7 = 80.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 80

        Shared Function FromString(ByVal theString As String) As EMPLOYEE_LIST
            Dim employeeList As New EMPLOYEE_LIST

            If String.IsNullOrEmpty(theString) Then
                Return employeeList
            End If

            ' Null, empty or short input returns a structure with every field Nothing; characters
            ' past 80 are ignored.
            If theString.Length < BUFFERSIZE Then
                Return employeeList
            End If

            Try
                employeeList.ListFileName = theString.Substring(0, 8)
                employeeList.ListDefinitionFileName = theString.Substring(8, 8)
                employeeList.Description = theString.Substring(16, 30)
                employeeList.ListType = theString.Substring(46, 2)
                employeeList.DateListCreated = theString.Substring(48, 8)
                employeeList.TimeListCreated = theString.Substring(56, 8)
                employeeList.TotalNoOfRecords = theString.Substring(64, 9)
                employeeList.RFU = theString.Substring(73, 7)
            Catch ex As Exception
            End Try

            Return employeeList
        End Function
    End Structure

#End Region ' member data structures

#Region "Specification Objects for Searching Employees"
    Protected Friend Enum EMP_SEARCH_CATEGORY As Integer
        SearchByExternalReference
        SearchBySSN
        SearchByLastName
        SearchByFirstName
        SearchByAlternateID
    End Enum

    Protected Friend Enum EMP_SEARCH_TYPE As Integer
        Simple
        Advanced
        DISTRICT_ONLY
    End Enum

    Protected Friend Enum EMP_TERM_FLAG As Integer
        ActiveOnly
        TerminatedOnly
        Both
        ''' Unspecified = Active and Terminated Employees
        Unspecified
    End Enum

    Protected Friend Enum EMP_SEARCH_COVERAGE As Integer
        Applicants
        Employees
        Both
    End Enum

    Partial Protected Friend Class EMPLOYEE_SEARCH_SPEC_EX
        Implements ICloneable

        ''' <summary>
        ''' MemberwiseClone makes a shallow copy, so any reference-type fields end up shared by the
        ''' clone and the original.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function

        Public Enum SearchOperator As Integer
            EQ
            NE
            IB
            NI
            ''' <summary>
            ''' Set to -1 explicitly so it stays apart from EQ through NI, which take 0 through 3.
            ''' </summary>
            Undefined = -1
        End Enum

    End Class

#End Region

End Class
