' Requests benefit rows for a district, fiscal year and salary schedule, and turns each
' fixed-width reply row into a BENEFIT_RECORD. BENEFIT_REQUEST_BUFFER produces a 26-column request
' string. A BENEFIT_RECORD built with a MESSAGE_COMMAND acts as a loader: GetDataFromDB runs that
' command and returns an array of new records. Each of those records is parsed by the string
' constructor.
Imports TELTANORSystem

Namespace EAManager
    Public Class BENEFIT_REQUEST_BUFFER
        Private _theBuffer As String
        Private _theDINO As String    'This is the 2-digit District ID
        Private _theFY As String    'This is the Logged-on Fiscal Year (current)
        Private _theSSchedNo As String    'This is the Salary Schedule number
        Private _RFU As String
        ''' <summary>
        ''' The 2 + 2 + 2 data columns plus 20 blanks give 26. The value only sets the builder's
        ''' starting capacity.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 26
        Public Sub New(ByVal theDINO As String, ByVal theFY As String, ByVal theSSchedNo As String)
            _theDINO = theDINO
            _theFY = theFY
            _theSSchedNo = theSSchedNo
        End Sub
        Public Overrides Function ToString() As String
            ' 2 chars    DINO
            ' 2 chars   FY
            ' 2 chars   SSchedNo
            ' RFU
            Dim theBuf As New Text.StringBuilder(BUFFERSIZE)
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theDINO, 2, Space(1), False))
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theFY, 2, Space(1), False))
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theSSchedNo, 2, Space(1), False))
            theBuf.Append(Space(20))  'RFU
            Return (theBuf.ToString)
        End Function
    End Class

    ''' <summary>
    ''' Holds one parsed benefit row. An instance made with the MESSAGE_COMMAND constructor serves
    ''' to call GetDataFromDB, while the rows it returns are built by the string constructor.
    ''' </summary>
    Public Class BENEFIT_RECORD
        Private _SlotNumber As String
        Private _Name As String    ' 8
        Private _Type As String    ' 1
        Private _BaseAmount As String    '11
        Private _LimitAmount As String    ' 9
        Private _RefNumber As String    ' 2
        Private _RefName As String    ' 8
        Private _Schedule As String    ' 1      'I = Indistrct
        Private _RFU As String
        Private _MC As DataManager.MESSAGE_COMMAND
        ''' <summary>
        ''' The parsed columns cover 2+8+1+11+9+2+8+1 = 42, and the other 20 of the 62 are the tail
        ''' for which RFU is set to 20 blanks; any row shorter than 62 is not parsed.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 62
        Private Sub Initialize()
            _SlotNumber = ""
            _Name = ""
            _Type = ""
            _BaseAmount = ""
            _LimitAmount = ""
            _RefNumber = ""
            _RefName = ""
            _Schedule = ""
            _RFU = ""
        End Sub
        ''' <summary>
        ''' Does not call Initialize, so the data fields stay Nothing until GetDataFromDB resets
        ''' them to empty strings.
        ''' </summary>
        Public Sub New(ByVal MC As DataManager.MESSAGE_COMMAND)
            _MC = MC
        End Sub
        ''' <summary>
        ''' No Initialize here either, so a blank, Nothing or under-62-column row leaves every
        ''' property Nothing rather than "".
        ''' </summary>
        Public Sub New(ByVal theString As String)
            GetDataFromString(theString)
        End Sub
        Private Sub GetDataFromString(ByVal theString As String)
            Dim theData As String = theString
            If Not String.IsNullOrEmpty(Trim(theData)) AndAlso theData.Length >= BUFFERSIZE Then
                _SlotNumber = theData.Substring(0, 2).Trim
                _Name = theData.Substring(2, 8).Trim
                _Type = theData.Substring(10, 1).Trim
                ' BaseAmount, the widest field at 11 columns, starts at 2 + 8 + 1 = 11 and ends at
                ' 21.
                _BaseAmount = theData.Substring(11, 11).Trim
                _LimitAmount = theData.Substring(22, 9).Trim
                _RefNumber = theData.Substring(31, 2).Trim
                _RefName = theData.Substring(33, 8).Trim
                _Schedule = theData.Substring(41, 1).Trim
                _RFU = Space(20)    'RFU
            End If
        End Sub
        Public Function GetDataFromDB() As BENEFIT_RECORD()
            ' Clears only this loader's own fields; the returned records are separate instances
            ' and are not affected.
            Initialize()
            Dim _DM As New DataManager.DataManager(_MC)
            Dim theResult As BENEFIT_RECORD() = Nothing
            Dim theBuffer As String() = Nothing
            ' And and AndAlso have equal precedence, so this reads as (query And buffer not
            ' Nothing) AndAlso Length > 0, and Length is read only when the buffer is set; the
            ' result stays Nothing otherwise.
            If _DM.ExecuteQueryCommand(theBuffer) And Not theBuffer Is Nothing AndAlso theBuffer.Length > 0 Then
                ' There is no blank-first-row check here, so every returned row becomes a record,
                ' even a blank one, which keeps Nothing fields.
                ReDim theResult(UBound(theBuffer))
                Dim i As Integer = 0
                For Each buf As String In theBuffer
                    theResult(i) = New BENEFIT_RECORD(buf)
                    i += 1
                Next
            End If
            Return theResult
        End Function
        Public Property SlotNumber() As String
            Get
                Return _SlotNumber
            End Get
            Set(ByVal Value As String)
                _SlotNumber = Value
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
        Public Property Type() As String
            Get
                Return _Type
            End Get
            Set(ByVal Value As String)
                _Type = Value
            End Set
        End Property
        Public Property BaseAmount() As String
            Get
                Return _BaseAmount
            End Get
            Set(ByVal Value As String)
                _BaseAmount = Value
            End Set
        End Property
        Public Property LimitAmount() As String
            Get
                Return _LimitAmount
            End Get
            Set(ByVal Value As String)
                _LimitAmount = Value
            End Set
        End Property
        Public Property RefName() As String
            Get
                Return _RefName
            End Get
            Set(ByVal Value As String)
                _RefName = Value
            End Set
        End Property
        Public Property RefNumber() As String
            Get
                Return _RefNumber
            End Get
            Set(ByVal Value As String)
                _RefNumber = Value
            End Set
        End Property
        Public Property Schedule() As String
            Get
                Return _Schedule
            End Get
            Set(ByVal Value As String)
                _Schedule = Value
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
