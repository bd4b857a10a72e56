' Fetches an employee's assignment rows from the server and turns each fixed-width reply row into
' an EMPLOYEE_ASSIGNMENT_RECORD. GetAssignments and GetAssignmentsStd each build a request string
' from one of the two request-buffer classes and put it in a MESSAGE_COMMAND with a command/option
' code pair. They run that command through one DataManager that the whole class shares, and the
' rows come back through the buffer argument. Each row goes to the string constructor, which
' parses it only when the row is long enough. The two nested comparers order records by
' PositionNumber or by PositionName.
Imports TELTANORSystem
Imports TELTANORSystem.GUI.Controls

Namespace EAManager
    ''' <summary>
    ''' Request layout for option "12": the value passed as theDISSN at width 12, the fiscal year at
    ''' width 2, then 20 blanks, so 12 + 2 + 20 = 34 = BUFFERSIZE.
    ''' </summary>
    Public Class EMPLOYEE_ASSIGNMENT_REQUEST_BUFFER
        Private _theBuffer As String
        Private _theDISSN As String    'This is the 12-digit Employee code
        Private _theFY As String    'This is the Logged-on Fiscal Year (current) that must be retrieved from the TELTANORNetGlobalInfo... class
        Private _RFU As String
        ''' <summary>
        ''' Used only as the StringBuilder's starting capacity, and a StringBuilder can grow past
        ''' its capacity, so changing this value does not pad or cut the output; the field widths
        ''' below set the layout.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 34
        Public Sub New(ByVal theDISSN As String, ByVal theFY As String)
            _theDISSN = theDISSN
            _theFY = theFY
        End Sub
        Public Overrides Function ToString() As String
            Dim theBuf As New Text.StringBuilder(BUFFERSIZE)
            ' The last GetFixedLengthString argument is True here but False for the year; keep
            ' each as it is when editing, because the two fields are not formatted alike.
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theDISSN, 12, Space(1), True))
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theFY, 2, Space(1), False))
            ' Twenty blank columns follow the 14 data columns to complete the 34.
            theBuf.Append(Space(20))
            Return (theBuf.ToString)
        End Function
    End Class

    ''' <summary>
    ''' Request layout used by GetAssignmentsStd: no blank tail, and the fiscal year goes through
    ''' getFullYear and is given width 4 instead of 2, so 12 + 4 = 16 = BUFFERSIZE.
    ''' </summary>
    Public Class EMPLOYEE_ASSIGNMENT_REQUEST_BUFFER_STD
        Private _theBuffer As String
        Private _theDISSN As String    'This is the 12-digit Employee code
        Private _theFY As String    'This is the Logged-on Fiscal Year (current) that must be retrieved from the TELTANORNetGlobalInfo... class
        Public Shared ReadOnly BUFFERSIZE As Integer = 16
        Public Sub New(ByVal theDISSN As String, ByVal theFY As String)
            _theDISSN = theDISSN
            _theFY = theFY
        End Sub
        Public Overrides Function ToString() As String
            Dim theBuf As New Text.StringBuilder(BUFFERSIZE)
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theDISSN, 12, Space(1), True))
            ' The pad here is the Char " "c, whereas the other calls pass Space(1); both are a
            ' single space.
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(getFullYear(_theFY), 4, " "c, True))
            Return (theBuf.ToString)
        End Function
    End Class

    ''' <summary>
    ''' One assignment row. The width comments on the fields must agree with the offsets in
    ''' GetDataFromString, so a column change has to be made in both places.
    ''' </summary>
    Public Class EMPLOYEE_ASSIGNMENT_RECORD
        Private _PositionNumber As String    '6-char string
        Private _FiscalYear As String    '2-char string
        Private _SequenceNumber As String
        Private _PositionName As String    '30-char
        Private _PositionNameAbbr As String    '8-char string
        Private _Salary As String    '9-char string    (i.e. 999999.99)
        Private _ProjectedSalary As String    '9-char string     (i.e. 999999.99)
        Private _Rate As String    '7-char string
        Private _FTE As String    '6-char string    (i.e. 100.00)
        Private _PrimaryPosition As String    '1-char string
        Private _PositionStart As Date    '8-char date string      (ie 20000131)
        Private _PositionEnd As Date    '8-char date string      (ie 20000131)
        Private _RFU As String    'Reserved for Future Use.
        ''' <summary>
        ''' The parsed columns add up to 6+2+2+30+8+9+9+7+6+1+8+8 = 96. The 3 columns from 96 to 98
        ''' are not read, and RFU is set to 3 blanks in their place; any row shorter than 99 is
        ''' rejected as a whole.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 99
        ''' <summary>
        ''' Shared by all instances and by both query methods. Each query first installs its own
        ''' command with SetServerCommand, so that call must come before ExecuteQueryCommand.
        ''' </summary>
        Private Shared _DM As New DataManager.DataManager

        ''' <summary>
        ''' Gives every field a defined empty value, with both dates at ZERO_DATE, so a record built
        ''' from a rejected row returns "" or ZERO_DATE rather than Nothing.
        ''' </summary>
        Private Sub Initialize()
            _PositionNumber = ""
            _FiscalYear = ""
            _SequenceNumber = ""
            _PositionName = ""
            _PositionNameAbbr = ""    '8-char string
            _Salary = ""
            _ProjectedSalary = ""
            _Rate = ""
            _FTE = ""
            _PrimaryPosition = ""    '1-char string
            _PositionStart = TELTANORDateTimePicker.ZERO_DATE    '8-char date string      (YYYYMMDD)
            _PositionEnd = TELTANORDateTimePicker.ZERO_DATE    '8-char date string      (YYYYMMDD)
            _RFU = ""   'Reserved for Future Use.
        End Sub
        ''' <summary>
        ''' Initialize runs first so that any field a rejected row leaves unset keeps its empty
        ''' default.
        ''' </summary>
        Public Sub New(ByVal theString As String)
            Initialize()
            GetDataFromString(theString)
        End Sub
        Public Sub New()
            Initialize()
        End Sub
        Private Sub GetDataFromString(ByVal theString As String)
            Dim theData As String = theString
            ' Trim turns Nothing into an empty string, so IsNullOrEmpty rejects null, empty and
            ' all-blank rows alike; AndAlso keeps Length from being read on Nothing, and the
            ' length test keeps every Substring below in range, since the last field ends at index
            ' 95.
            If Not String.IsNullOrEmpty(Trim(theData)) AndAlso theData.Length >= BUFFERSIZE Then
                _PositionNumber = theData.Substring(0, 6).Trim
                _FiscalYear = theData.Substring(6, 2).Trim
                _SequenceNumber = theData.Substring(8, 2).Trim
                ' The offsets are running totals of the widths: PositionName starts at 6 + 2 + 2 =
                ' 10 and spans 30 columns, so PositionNameAbbr starts at 40.
                _PositionName = theData.Substring(10, 30).Trim
                _PositionNameAbbr = theData.Substring(40, 8).Trim  '8-char string
                _Salary = theData.Substring(48, 9).Trim   '9-char string    ( 999999.99)
                ' This field and the three after it are stored without Trim, so they keep whatever
                ' padding the row has; for example, a 6-character value in this 9-column field
                ' keeps its 3 blanks.
                _ProjectedSalary = theData.Substring(57, 9)  '9-char string    ( 999999.99)
                _Rate = theData.Substring(66, 7) '7-char string
                _FTE = theData.Substring(73, 6)   '6-char string    ( 100.00)
                _PrimaryPosition = theData.Substring(79, 1)   '1-char string
                ' Each 8-column date goes through getDateFromCCYYMMDDString, the start date at
                ' 80–87 and the end date at 88–95.
                _PositionStart = getDateFromCCYYMMDDString(theData.Substring(80, 8))   '8-char date string      (ie 20000131)
                _PositionEnd = getDateFromCCYYMMDDString(theData.Substring(88, 8))   '8-char date string      (ie 20000131)
                _RFU = Space(3)
            End If
        End Sub

        ''' <summary>
        ''' Returns Nothing when ExecuteQueryCommand returns False, when no rows come back, or when
        ''' the first row is blank; otherwise it returns one record per row, in reply order. Only
        ''' the first row is checked for blanks, so a later blank or short row still becomes a
        ''' record holding the Initialize defaults.
        ''' </summary>
        Public Shared Function GetAssignments(ByVal DISSN As String, ByVal FY As String) As EMPLOYEE_ASSIGNMENT_RECORD()
            Dim theRequestBuf As New EMPLOYEE_ASSIGNMENT_REQUEST_BUFFER(DISSN, FY)
            Dim theCommand As New DataManager.MESSAGE_COMMAND
            theCommand.SearchSocket = EntryPoint._MySocketProxy
            theCommand.RequestBuffer = theRequestBuf.ToString
            ' The pair "11"/"12" selects this query; GetAssignmentsStd differs only in option "27"
            ' and in the request layout.
            theCommand.MessageCommand = "11"
            theCommand.MessageOption = "12"
            ' Passes the 99-column BUFFERSIZE as RecordSize, which is the row length
            ' GetDataFromString requires.
            theCommand.RecordSize = BUFFERSIZE
            Dim tmpAssignment As New EMPLOYEE_ASSIGNMENT_RECORD()
            ' Must come before ExecuteQueryCommand, because the shared _DM runs whatever command
            ' was set last.
            _DM.SetServerCommand(theCommand)
            Dim theAssignments As EMPLOYEE_ASSIGNMENT_RECORD() = Nothing
            Dim theBuffer As String() = Nothing
            If _DM.ExecuteQueryCommand(theBuffer) Then
                If Not theBuffer Is Nothing AndAlso theBuffer.Length > 0 Then
                    If Not String.IsNullOrEmpty(Trim(theBuffer(0))) Then
                        ' UBound gives the last index, so the array has exactly one slot per row;
                        ' i advances in step with the For Each to fill it.
                        ReDim theAssignments(UBound(theBuffer))
                        Dim i As Integer = 0
                        For Each buf As String In theBuffer
                            theAssignments(i) = New EMPLOYEE_ASSIGNMENT_RECORD(buf)
                            i += 1
                        Next
                    End If
                End If
            End If

            Return theAssignments
        End Function

        ''' <summary>
        ''' Same flow and the same Nothing-on-failure, empty or blank-first-row result as
        ''' GetAssignments, but it sends the 16-column request with option "27". The reply rows are
        ''' still parsed with the 99-column layout.
        ''' </summary>
        Public Shared Function GetAssignmentsStd(ByVal DISSN As String, ByVal FY As String) As EMPLOYEE_ASSIGNMENT_RECORD()
            Dim theRequestBuf As New EMPLOYEE_ASSIGNMENT_REQUEST_BUFFER_STD(DISSN, FY)
            Dim theCommand As New DataManager.MESSAGE_COMMAND
            theCommand.SearchSocket = EntryPoint._MySocketProxy
            theCommand.RequestBuffer = theRequestBuf.ToString
            theCommand.MessageCommand = "11"
            theCommand.MessageOption = "27"
            theCommand.RecordSize = BUFFERSIZE
            Dim tmpAssignment As New EMPLOYEE_ASSIGNMENT_RECORD()
            _DM.SetServerCommand(theCommand)
            Dim theAssignments As EMPLOYEE_ASSIGNMENT_RECORD() = Nothing
            Dim theBuffer As String() = Nothing
            If _DM.ExecuteQueryCommand(theBuffer) Then
                If Not theBuffer Is Nothing AndAlso theBuffer.Length > 0 Then
                    If Not String.IsNullOrEmpty(Trim(theBuffer(0))) Then
                        ReDim theAssignments(UBound(theBuffer))
                        Dim i As Integer = 0
                        For Each buf As String In theBuffer
                            theAssignments(i) = New EMPLOYEE_ASSIGNMENT_RECORD(buf)
                            i += 1
                        Next
                    End If
                End If
            End If

            Return theAssignments
        End Function

        Public Property PositionNumber() As String
            Get
                Return _PositionNumber
            End Get
            Set(ByVal Value As String)
                _PositionNumber = Value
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
        Public Property SequenceNumber() As String
            Get
                Return _SequenceNumber
            End Get
            Set(ByVal Value As String)
                _SequenceNumber = Value
            End Set
        End Property
        Public Property PositionName() As String
            Get
                Return _PositionName
            End Get
            Set(ByVal Value As String)
                _PositionName = Value
            End Set
        End Property
        Public Property PositionNameAbbr() As String
            Get
                Return _PositionNameAbbr
            End Get
            Set(ByVal Value As String)
                _PositionNameAbbr = Value
            End Set
        End Property
        Public Property Salary() As String
            Get
                Return _Salary
            End Get
            Set(ByVal Value As String)
                _Salary = Value
            End Set
        End Property
        Public Property ProjectedSalary() As String
            Get
                Return _ProjectedSalary
            End Get
            Set(ByVal Value As String)
                _ProjectedSalary = Value
            End Set
        End Property
        Public Property Rate() As String
            Get
                Return _Rate
            End Get
            Set(ByVal Value As String)
                _Rate = Value
            End Set
        End Property
        Public Property FTE() As String
            Get
                Return _FTE
            End Get
            Set(ByVal Value As String)
                _FTE = Value
            End Set
        End Property
        Public Property PrimaryPosition() As String
            Get
                Return _PrimaryPosition
            End Get
            Set(ByVal Value As String)
                _PrimaryPosition = Value
            End Set
        End Property
        Public Property PositionStart() As Date
            Get
                Return _PositionStart
            End Get
            Set(ByVal Value As Date)
                _PositionStart = Value
            End Set
        End Property
        Public Property PositionEnd() As Date
            Get
                Return _PositionEnd
            End Get
            Set(ByVal Value As Date)
                _PositionEnd = Value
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

        ''' <summary>
        ''' Sorts by PositionNumber using String.Compare, which is culture-sensitive and
        ''' case-sensitive; a Nothing value sorts before any string.
        ''' </summary>
        Friend Class SorterByCode
            Implements IComparer(Of EMPLOYEE_ASSIGNMENT_RECORD)
            Public Sub New()
            End Sub
            Public Function Compare(ByVal x As EMPLOYEE_ASSIGNMENT_RECORD, ByVal y As EMPLOYEE_ASSIGNMENT_RECORD) As Integer Implements IComparer(Of EMPLOYEE_ASSIGNMENT_RECORD).Compare
                Return String.Compare(x.PositionNumber, y.PositionNumber)
            End Function
        End Class
        ''' <summary>
        ''' Same comparison rules as SorterByCode, applied to the trimmed PositionName.
        ''' </summary>
        Friend Class SorterByName
            Implements IComparer(Of EMPLOYEE_ASSIGNMENT_RECORD)
            Public Sub New()
            End Sub
            Public Function Compare(ByVal x As EMPLOYEE_ASSIGNMENT_RECORD, ByVal y As EMPLOYEE_ASSIGNMENT_RECORD) As Integer Implements IComparer(Of EMPLOYEE_ASSIGNMENT_RECORD).Compare
                Return String.Compare(x.PositionName, y.PositionName)
            End Function
        End Class
    End Class
End Namespace
