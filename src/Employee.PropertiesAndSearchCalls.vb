#Region " Imports "

Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

#End Region

Partial Public Class Employee
    Inherits Person

#Region " Constructors "

    Public Sub New(ByVal District As String, ByVal SSN As String)
        Me.District = District
        Me.SSN = SSN
    End Sub

#End Region

#Region " Employee Data "

    Public Property District As String
    Public Property ExternalRefNumber As String
    Public Property PreferredName As String
    Public Property HasNameHistory As Boolean
    Public Property TermFlag As String
    Public Property WorkLocation As String
    Public Property LeaveGroup As String

    Public Property WorkPhone As PHONEINFO
    Public Property OtherPhone As PHONEINFO
    Public Property RestrictAddress As Boolean
    Public Property RestrictPhone As Boolean
    Public Property StateMail As String
    Public Property StateResi As String

    Public Property HireDate As Date
    Public Property RehireDate As Date
    Public Property OrigDate As Date
    Public Property LongBaseDate As Date
    Public Property AnnBaseDate As Date
    Public Property TerminationDate As Date
    Public Property TerminationReason As String
    Public Property TBExDate As Date
    Public Property EVDueDate As Date
    Public Property FingerPrintDate As Date
    Public Property FingerPrintFlag As String
    Public Property SeniorityDate As Date
    Public Property PSeniorityDate As Date
    Public Property MiscDate As Date

    Public Property OKtoPay As String
    Public Property ElligibleForRehire As String
    Public Property SEIDFlag As String
    Public Property SEID As String
    Public Property EmployeeType As String
    Public Property Group As String
    Public Property I9_1 As String
    Public Property I9_2 As String
    Public Property BargainingUnit As String
    Public Property Ethnicity As String
    Public Property RaceEthnic As String
    Public Property Race As String
    Public Property HispanicLatino As Boolean
    Public Property ReportCode As String
    Public Property Lang_1 As String
    Public Property Lang_2 As String
    Public Property Lang_3 As String
    Public Property Citizenship As String
    Public Property Disabled As Boolean
    Public Property Fringe As Boolean
    Public Property Veteran As Boolean
    Public Property NoOfDependants As Integer
    Public Property Loyalty As Boolean

    ''' <summary>The raw records GetEmployee read, kept beside the mapped fields.</summary>
    Public Property PPPerpayData As PER_PAY
    Public Property PPEXData As M_EMP_PP_EX
    Private _EmerData As M_EMP_EMER_DATA
    Public Property PEmerData As M_EMP_EMER_DATA
        Get
            Return _EmerData
        End Get
        Set(ByVal value As M_EMP_EMER_DATA)
            _EmerData = value
        End Set
    End Property

    ''' <summary>
    ''' The 2-character district, a literal "0", then the SSN, the same key EMP_DATA.DI0SSNKey
    ''' gives.
    ''' </summary>
    Public ReadOnly Property DI0SSNKey As String
        Get
            Return CoreRoutines.GetFixedLengthString(District, 2, "0"c, False) & "0" & SSN
        End Get
    End Property

    ''' <summary>
    ''' When set, the employee lookups leave the progress display alone (bulk loads set it).
    ''' </summary>
    Public Shared SuppressProgressForEmpData As Boolean = False

#End Region

#Region " Conversions "

    ''' <summary>
    ''' An Employee from a search result. Names are trimmed; district and SSN are kept as sent,
    ''' so two conversions of the same record compare equal.
    ''' </summary>
    Public Shared Function FromStructure(ByVal ed As EMP_DATA) As Employee
        Dim emp As New Employee(ed.District, ed.SSN)
        With emp
            .ExternalRefNumber = Trim(ed.ExtRef)
            .Title = Trim(ed.Title)
            .LastName = Trim(ed.LName)
            .FirstName = Trim(ed.FName)
            .MiddleName = Trim(ed.MName)
            .PreferredName = Trim(ed.PName)
            .EmployeeType = ed.EmpType
            .TermFlag = ed.TermFlag
            .TerminationDate = ed.TermDate
            .TerminationReason = ed.TermReason
            .Gender = ed.Gender
            .WorkLocation = ed.WorkLocation
            .WorkPhone = ed.WorkPhone
            .BargainingUnit = ed.BargainingUnit
            .ReportCode = ed.ReportCode
            .LeaveGroup = ed.LeaveGroup
            .SEIDFlag = ed.SEIDFlag
            .SEID = ed.SEID
            .ElligibleForRehire = ed.OKToRehireFlag
            .OKtoPay = ed.OKToPayFlag
            .HasNameHistory = Trim(ed.HLName) <> ""
        End With
        Return emp
    End Function

    ''' <summary>
    ''' The search-result form of an Employee; the reverse of FromStructure.
    ''' </summary>
    Public Shared Function ToStructure(ByVal emp As Employee) As EMP_DATA
        Dim ed As New EMP_DATA
        If emp Is Nothing Then Return ed
        With ed
            .District = emp.District
            .Filler = "0"c
            .SSN = emp.SSN
            .ExtRef = emp.ExternalRefNumber
            .Title = emp.Title
            .LName = emp.LastName
            .FName = emp.FirstName
            .MName = emp.MiddleName
            .PName = emp.PreferredName
            .EmpType = emp.EmployeeType
            .TermFlag = emp.TermFlag
            .TermDate = emp.TerminationDate
            .TermReason = emp.TerminationReason
            .Gender = emp.Gender
            .WorkLocation = emp.WorkLocation
            .WorkPhone = emp.WorkPhone
            .BargainingUnit = emp.BargainingUnit
            .ReportCode = emp.ReportCode
            .LeaveGroup = emp.LeaveGroup
            .SEIDFlag = emp.SEIDFlag
            .SEID = emp.SEID
            .OKToRehireFlag = emp.ElligibleForRehire
            .OKToPayFlag = emp.OKtoPay
        End With
        Return ed
    End Function

    ''' <summary>
    ''' "Last, First M": the middle initial only when there is a middle name.
    ''' </summary>
    Public Shared Function getDisplayedName(ByVal emp As Employee) As String
        If emp Is Nothing Then Return ""
        Dim theName As String = Trim(emp.LastName) & ", " & Trim(emp.FirstName)
        If Trim(emp.MiddleName) <> "" Then
            theName &= " " & Trim(emp.MiddleName).Substring(0, 1)
        End If
        Return theName
    End Function

    Public Shared Function getDisplayedName(ByVal ed As EMP_DATA) As String
        Return getDisplayedName(FromStructure(ed))
    End Function

    ''' <summary>
    ''' The one-character wire form of the terminated-employee flag: " " active only, "I" active
    ''' and terminated, "O" terminated only, "-" not specified (sent to the server as " ").
    ''' </summary>
    Friend Shared Function TermFlagToString(ByVal flag As EMP_TERM_FLAG) As String
        Select Case flag
            Case EMP_TERM_FLAG.ActiveOnly
                Return Space(1)
            Case EMP_TERM_FLAG.Both
                Return "I"
            Case EMP_TERM_FLAG.TerminatedOnly
                Return "O"
            Case Else
                Return "-"
        End Select
    End Function

    Friend Shared Function StringToTermFlag(ByVal theString As String) As EMP_TERM_FLAG
        Select Case UCase(theString)
            Case Space(1)
                Return EMP_TERM_FLAG.ActiveOnly
            Case "I"
                Return EMP_TERM_FLAG.Both
            Case "O"
                Return EMP_TERM_FLAG.TerminatedOnly
            Case Else
                Return EMP_TERM_FLAG.Unspecified
        End Select
    End Function

#End Region

#Region " Duplicate check "

    ''' <summary>
    ''' What the server needs to tell whether an employee may be added: DI0SSN key 12, last name
    ''' 30, first name 30, middle initial 1, date of birth CCYYMMDD 8.
    ''' </summary>
    Public Structure EMPLOYEE_DUPLICATE_CHECK_BUFFER
        Public DI0SSN As String
        Public LastName As String
        Public FirstName As String
        Public MiddleInitial As String
        Public DOB As Date

        Public Overrides Function ToString() As String
            Dim dobString As String = Space(8)
            If Not isZeroDate(DOB) Then dobString = DOB.ToString("yyyyMMdd")
            Return CoreRoutines.GetFixedLengthString(DI0SSN, 12, " "c, True) &
                   CoreRoutines.GetFixedLengthString(LastName, 30, " "c, True) &
                   CoreRoutines.GetFixedLengthString(FirstName, 30, " "c, True) &
                   CoreRoutines.GetFixedLengthString(MiddleInitial, 1, " "c, True) & dobString
        End Function
    End Structure

#End Region

#Region " Server calls: employee search (HRE/HRELSX 02/01-03) "

    ''' <summary>Length of one EMP_DATA record in a search reply.</summary>
    Private Const EMP_DATA_SIZE As Integer = 285

    Private Shared _IsSearching As Boolean
    Private Shared _SearchResult() As EMP_DATA
    Private Shared _SearchOK As Boolean
    Private Shared _SearchMessage As String

    ''' <summary>
    ''' Sends the spec to the server (02/01) and returns the matching employees, or Nothing when
    ''' none match; the server's message is then shown on the status bar.
    ''' </summary>
    Friend Shared Function Search(ByRef SearchSocket As TELTANORSocketProxy, ByVal SearchSpec As EMPLOYEE_SEARCH_SPEC) As EMP_DATA()
        Return SendEmployeeRequest(SearchSocket, "01", SearchSpec.ToString(True))
    End Function

    Friend Shared Function Search(ByRef SearchSocket As TELTANORSocketProxy, ByVal SearchSpec As EMPLOYEE_SEARCH_SPEC_EX) As EMP_DATA()
        Return SendEmployeeRequest(SearchSocket, "01", SearchSpec.ToString(True))
    End Function

    ''' <summary>
    ''' Reads the employees whose DI0SSN keys are given (02/02). The request is the fiscal year
    ''' (4), the list type (2), the key count (4), then the 12-character keys.
    ''' </summary>
    Public Shared Function getEmployeeArray(ByRef SearchSocket As TELTANORSocketProxy, ByVal FiscalYear As String, ByVal DI0SSNKeys() As String,
                                            ByVal ListType As String, ByVal SuppressProgress As Boolean) As EMP_DATA()
        If DI0SSNKeys Is Nothing OrElse DI0SSNKeys.Length = 0 Then Return Nothing
        Dim sb As New System.Text.StringBuilder
        sb.Append(CoreRoutines.GetFixedLengthString(FiscalYear, 4, " "c, True))
        sb.Append(CoreRoutines.GetFixedLengthString(ListType, 2, " "c, True))
        sb.Append(DI0SSNKeys.Length.ToString("0000"))
        For Each key As String In DI0SSNKeys
            sb.Append(CoreRoutines.GetFixedLengthString(key, 12, " "c, True))
        Next
        Dim keepSuppress As Boolean = SuppressProgressForEmpData
        SuppressProgressForEmpData = SuppressProgress
        Try
            Return SendEmployeeRequest(SearchSocket, "02", sb.ToString)
        Finally
            SuppressProgressForEmpData = keepSuppress
        End Try
    End Function

    ''' <summary>
    ''' Asks the server whether the employee may be added (02/03). False with the server's text
    ''' in errStr when it may not, e.g. "Error:  SSN entered already exists.".
    ''' </summary>
    Public Shared Function ValidateEmployeeForAdd(ByRef SearchSocket As TELTANORSocketProxy, ByVal DupCheck As EMPLOYEE_DUPLICATE_CHECK_BUFFER, ByRef errStr As String) As Boolean
        SendEmployeeRequest(SearchSocket, "03", DupCheck.ToString)
        errStr = _SearchMessage
        Return _SearchOK
    End Function

    ''' <summary>
    ''' Sends one HRELSX 02 request and waits, pumping messages, until ProcessEmployeeRequest or
    ''' HandleTimeout clears _IsSearching.
    ''' </summary>
    Private Shared Function SendEmployeeRequest(ByRef SearchSocket As TELTANORSocketProxy, ByVal theOption As String, ByVal theMessage As String) As EMP_DATA()
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = SuppressProgressForEmpData

        _SearchResult = Nothing
        _SearchOK = False
        _SearchMessage = ""

        ' Handlers and the flag are set before sending, so a reply that comes at once is not missed.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf Employee.ProcessEmployeeRequest
        AddHandler _SCB.NotifyServerTimeout, AddressOf Employee.HandleTimeout
        _IsSearching = True

        Dim TI As New ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        SearchSocket.SendCommand(TI, New ServerCommandInfo(TI, "02", theOption, "00", "N", theMessage))

        Do While _IsSearching
            Application.DoEvents()
        Loop

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf Employee.ProcessEmployeeRequest
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf Employee.HandleTimeout
        Catch ex As Exception
        End Try

        Return _SearchResult
    End Function

    ''' <summary>
    ''' 03 = done: the cached blocks hold EMP_DATA records back to back. 04 = nothing found or
    ''' refused: strInfo is the server's text.
    ''' </summary>
    Private Shared Sub ProcessEmployeeRequest(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd <> "02" OrElse Not {"01", "02", "03"}.Contains(MH.strOption) Then Return

        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf Employee.ProcessEmployeeRequest
        RemoveHandler _SCB.NotifyServerTimeout, AddressOf Employee.HandleTimeout

        Try
            If MH.strStatus = "03" Then
                _SearchOK = True
                Dim found() As String = SplitRecords(_SCB.Records, EMP_DATA_SIZE)
                If found IsNot Nothing Then _SearchResult = Array.ConvertAll(found, AddressOf EMP_DATA.FromString)
            Else
                _SearchMessage = Trim(strInfo)
                If Not SuppressProgressForEmpData Then _mainForm.DisplayStatus(_SearchMessage)
            End If
        Catch ex As Exception
            _SearchResult = Nothing
        End Try

        _IsSearching = False
    End Sub

    ''' <summary>
    ''' A server timeout ends whichever employee request is waiting.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf Employee.HandleTimeout
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf Employee.ProcessEmployeeRequest
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf Employee.ProcessGetEmployee
        Catch ex As Exception
        End Try
        _mainForm.DisplayStatus("Server timed out")
        _SearchMessage = "Server timed out"
        _WaitingForPerPay = False
        _WaitingForPPEX = False
        _WaitingForPEmerData = False
        _WaitingForHasNameHistory = False
        _IsProcessing = False
        _IsSearching = False
    End Sub

#End Region

End Class
