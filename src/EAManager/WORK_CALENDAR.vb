' Loads the work calendars for a district and fiscal year. GetDataFromDB builds a
' WORK_CALENDAR_REQUEST_BUFFER and wraps it in a MESSAGE_COMMAND with command "12" and option
' "17". It runs the command through a new DataManager and parses each 88-column reply row with the
' string constructor.
Imports TELTANORSystem

Namespace EAManager
    Public Class WORK_CALENDAR_REQUEST_BUFFER
        Private _theBuffer As String
        Private _theDINO As String    'This is the 2-digit District ID
        Private _theFY As String    'This is the Logged-on Fiscal Year (current)
        Private _RFU As String
        ''' <summary>
        ''' The 2 + 2 data columns and 50 blanks give 54.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 54
        Public Sub New(ByVal theDINO As String, ByVal theFY As String)
            _theDINO = theDINO
            _theFY = theFY
        End Sub
        Public Overrides Function ToString() As String
            Dim theBuf As New Text.StringBuilder(BUFFERSIZE)
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theDINO, 2, Space(1), False))
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theFY, 2, Space(1), False))
            theBuf.Append(Space(50))  'RFU
            Return (theBuf.ToString)
        End Function
    End Class

    Public Class WORK_CALENDAR_RECORD
        Private _District As String    '2
        Private _FiscalYear As String    '2
        Private _Code As String    '4
        Private _Name As String    '30
        Private _RFU As String    '50
        ''' <summary>
        ''' The parsed columns cover 2+2+4+30 = 38, and RFU holds 50 blanks for the rest of the 88;
        ''' a row shorter than 88 is not parsed.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 88
        Private Sub Initialize()
            _District = ""    'char(2)
            _FiscalYear = ""    '2
            _Code = ""    'char(4)
            _Name = ""    'varchar(30)
            _RFU = ""
        End Sub
        ''' <summary>
        ''' Sets the same empty defaults as Initialize.
        ''' </summary>
        Public Sub New()
            _District = ""    'char(2)
            _FiscalYear = ""
            _Code = ""    'char(4)
            _Name = ""    'varchar(30)
            _RFU = ""
        End Sub
        ''' <summary>
        ''' Does not call Initialize, so a rejected row leaves every field Nothing.
        ''' </summary>
        Public Sub New(ByVal theString As String)
            GetDataFromString(theString)
        End Sub
        Private Sub GetDataFromString(ByVal theString As String)
            Dim theData As String = theString
            If Not String.IsNullOrEmpty(Trim(theData)) AndAlso theData.Length >= BUFFERSIZE Then
                _District = theData.Substring(0, 2).Trim
                _FiscalYear = theData.Substring(2, 2).Trim
                _Code = theData.Substring(4, 4).Trim
                _Name = theData.Substring(8, 30).Trim
                _RFU = Space(50)    'RFU
            End If
        End Sub

        ''' <summary>
        ''' Initialize clears only the calling instance. The result is Nothing when the query
        ''' returns False or gives no rows; otherwise there is one record per row, with no check for
        ''' blank rows.
        ''' </summary>
        Public Function GetDataFromDB(ByVal District As String, ByVal FY As String) As WORK_CALENDAR_RECORD()
            Initialize()
            Dim theRequestBuf As New WORK_CALENDAR_REQUEST_BUFFER(District, FY)
            Dim theCommand As New DataManager.MESSAGE_COMMAND
            theCommand.SearchSocket = EntryPoint._MySocketProxy
            theCommand.RequestBuffer = theRequestBuf.ToString
            theCommand.MessageCommand = "12"
            theCommand.MessageOption = "17"
            theCommand.RecordSize = BUFFERSIZE
            ' A new DataManager is built from the command on each call, whereas the assignment
            ' queries share one DataManager.
            Dim _DM As New DataManager.DataManager(theCommand)
            Dim theResult As WORK_CALENDAR_RECORD() = Nothing
            Dim theBuffer As String() = Nothing
            If _DM.ExecuteQueryCommand(theBuffer) And Not theBuffer Is Nothing AndAlso theBuffer.Length > 0 Then
                ReDim theResult(UBound(theBuffer))
                Dim i As Integer = 0
                For Each buf As String In theBuffer
                    theResult(i) = New WORK_CALENDAR_RECORD(buf)
                    i += 1
                Next
            End If
            Return theResult
        End Function

        Public Property District() As String
            Get
                Return _District
            End Get
            Set(ByVal Value As String)
                _District = Value
            End Set
        End Property
        Public Property FiscalYear() As String
            Get
                Return _FiscalYear
            End Get
            Set(ByVal Value As String)
                _FiscalYear = Value
            End Set
        End Property
        Public Property Code() As String
            Get
                Return _Code
            End Get
            Set(ByVal Value As String)
                _Code = Value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal Value As String)
                _Name = Value
            End Set
        End Property
        Public Property RFU() As String
            Get
                Return _RFU
            End Get
            Set(ByVal Value As String)
                _RFU = Value
            End Set
        End Property
    End Class
End Namespace
