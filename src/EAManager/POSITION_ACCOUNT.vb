' Handles the position-account query. A request buffer lays out the district, the fiscal years,
' the position and the assignment dates. A record type parses one 114-column reply row, and a
' collection runs a MESSAGE_COMMAND and fills itself with those records.
' POSITION_ACCOUNT_RECORDS.GetData clears the collection, runs the query, skips rows that have "Y"
' at column 95 and adds the rest through Add. The record can also load rows itself through
' GetDataFromDB, which returns a plain array instead of filling a collection.
Imports TELTANORSystem
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetDatabases
Imports TELTANORSystem.DB

Namespace EAManager
    Public Class POSITION_ACCOUNT_REQUEST_BUFFER
        Private _theBuffer As String
        Private _theDINO As String    'This is the 2-digit District ID
        Private _theFY As String    'This is the selected Fiscal Year (future)
        Private _thePositionNo As String
        Private _theLogonFY As String    'This is the Logged-on Fiscal Year (current)
        Private _theAssignStart As String
        Private _theAssignEnd As String
        Private _RFU As String

        ''' <summary>
        ''' The widths 2+2+6+2+8+8 plus 2 blanks give 30. The value only sets the builder's starting
        ''' capacity.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 30
        Public Sub New(ByVal theDINO As String, ByVal theFY As String, ByVal thePositionNo As String, ByVal theLogonFY As String, ByVal theAssignStart As String, ByVal theAssignEnd As String)
            _theDINO = theDINO
            _theFY = theFY
            _thePositionNo = thePositionNo
            _theLogonFY = theLogonFY
            _theAssignStart = theAssignStart
            _theAssignEnd = theAssignEnd
        End Sub
        Public Overrides Function ToString() As String
            Dim theBuf As New Text.StringBuilder(BUFFERSIZE)
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theDINO, 2, Space(1), False))  '2
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theFY, 2, Space(1), False))  '2
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_thePositionNo, 6, Space(1), False))  '6
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theLogonFY, 2, Space(1), False))  '2
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theAssignStart, 8, Space(1), False))  '8
            theBuf.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(_theAssignEnd, 8, Space(1), False))  '8
            theBuf.Append(Space(2))  '2
            Return (theBuf.ToString)
        End Function
    End Class

    ''' <summary>
    ''' One account row. FromString, GetDataFromString and BUFFERSIZE all depend on the same column
    ''' layout and must change together.
    ''' </summary>
    Public Class POSITION_ACCOUNT_RECORD
        Private _FormattedAccountClass As String    '46
        Private _Pseudocode As String    '12
        Private _AccountDescription As String    '30
        Private _Percent As String    '6
        Private _InactiveFlag As String    '  Either Space or 'I'. (1)
        Private _MDAAcctStart As String    '6           (Could also be 8)
        Private _MDAAcctEnd As String    '6           (Could also be 8)
        Private _RFU As String
        Private _MC As DataManager.MESSAGE_COMMAND
        ''' <summary>
        ''' The parsed columns run 46+12+30+6+1+8+8 = 111, and RFU is set to 3 blanks for the rest
        ''' of the 114; a shorter row is ignored entirely.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 114
        Private Sub Initialize()
            _FormattedAccountClass = ""
            _Pseudocode = ""
            _AccountDescription = ""
            _Percent = ""
            _InactiveFlag = ""
            _MDAAcctStart = ""
            _MDAAcctEnd = ""
            _RFU = ""
        End Sub
        ''' <summary>
        ''' Leaves every field Nothing, because Initialize is not called.
        ''' </summary>
        Public Sub New()
        End Sub
        Public Sub New(ByVal theString As String)
            GetDataFromString(theString)
        End Sub
        ''' <summary>
        ''' A public copy of the parse that lets an existing instance be refilled. When the row is
        ''' rejected, the earlier values stay in place.
        ''' </summary>
        Public Sub FromString(ByVal theString As String)
            Dim theData As String = theString
            If Not String.IsNullOrEmpty(Trim(theData)) AndAlso theData.Length >= BUFFERSIZE Then
                _FormattedAccountClass = theData.Substring(0, 46).Trim
                _Pseudocode = theData.Substring(46, 12).Trim
                _AccountDescription = theData.Substring(58, 30).Trim
                _Percent = theData.Substring(88, 6).Trim
                _InactiveFlag = theData.Substring(94, 1).Trim
                ' Both account dates are read as 8 columns, at 95–102 and 103–110, whatever their
                ' width comments say.
                _MDAAcctStart = theData.Substring(95, 8).Trim
                _MDAAcctEnd = theData.Substring(103, 8).Trim
                _RFU = Space(3)
            End If
        End Sub
        ''' <summary>
        ''' Same layout as FromString, so keep the two identical when a column moves.
        ''' </summary>
        Private Sub GetDataFromString(ByVal theString As String)
            Dim theData As String = theString
            If Not String.IsNullOrEmpty(Trim(theData)) AndAlso theData.Length >= BUFFERSIZE Then
                _FormattedAccountClass = theData.Substring(0, 46).Trim
                _Pseudocode = theData.Substring(46, 12).Trim
                _AccountDescription = theData.Substring(58, 30).Trim
                _Percent = theData.Substring(88, 6).Trim
                _InactiveFlag = theData.Substring(94, 1).Trim
                _MDAAcctStart = theData.Substring(95, 8).Trim
                _MDAAcctEnd = theData.Substring(103, 8).Trim
                _RFU = Space(3)
            End If
        End Sub
        ''' <summary>
        ''' Resets this instance, then runs the command held in _MC. It returns one new record per
        ''' row, or Nothing when the query returns False or no rows come back.
        ''' </summary>
        Public Function GetDataFromDB() As POSITION_ACCOUNT_RECORD()
            Initialize()
            Dim _DM As New DataManager.DataManager(_MC)
            Dim theResult As POSITION_ACCOUNT_RECORD() = Nothing
            Dim theBuffer As String() = Nothing
            If _DM.ExecuteQueryCommand(theBuffer) And Not theBuffer Is Nothing AndAlso theBuffer.Length > 0 Then
                ReDim theResult(UBound(theBuffer))
                Dim i As Integer = 0
                For Each buf As String In theBuffer
                    theResult(i) = New POSITION_ACCOUNT_RECORD(buf)
                    i += 1
                Next
            End If
            Return theResult
        End Function

        Public Property FormattedAccountClass() As String
            Get
                Return _FormattedAccountClass
            End Get
            Set(ByVal Value As String)
                _FormattedAccountClass = Value
            End Set
        End Property
        Public Property Pseudocode() As String
            Get
                Return _Pseudocode
            End Get
            Set(ByVal Value As String)
                _Pseudocode = Value
            End Set
        End Property
        Public Property AccountDescription() As String
            Get
                Return _AccountDescription
            End Get
            Set(ByVal Value As String)
                _AccountDescription = Value
            End Set
        End Property
        Public Property Percent() As String
            Get
                Return _Percent
            End Get
            Set(ByVal Value As String)
                _Percent = Value
            End Set
        End Property
        Public Property InactiveFlag() As String  '  Either Space or 'I'.
            Get
                Return _InactiveFlag
            End Get
            Set(ByVal Value As String)
                _InactiveFlag = Value
            End Set
        End Property
        Public Property MDAAcctStart() As String    ' '6           (Could also be 8)
            Get
                Return _MDAAcctStart
            End Get
            Set(ByVal Value As String)
                _MDAAcctStart = Value
            End Set
        End Property
        Public Property MDAAcctEnd() As String    ' '6           (Could also be 8)
            Get
                Return _MDAAcctEnd
            End Get
            Set(ByVal Value As String)
                _MDAAcctEnd = Value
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

    ''' <summary>
    ''' Typed collection over CCollection. Both Item overloads cast with CType, which throws
    ''' InvalidCastException for an entry that is not a POSITION_ACCOUNT_RECORD.
    ''' </summary>
    Public Class POSITION_ACCOUNT_RECORDS
        Inherits CCollection
        Private _MC As DataManager.MESSAGE_COMMAND
        Private Shared _IsProcessing As Boolean
        Private Shared _IsBusy As Boolean
        Private _SaveDataErr As String
        Private _saveDataResult As Boolean

        Default Public ReadOnly Property Item(ByVal Index As Integer) As POSITION_ACCOUNT_RECORD
            Get
                Return CType(BaseItem(Index), POSITION_ACCOUNT_RECORD)
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal Key As String) As POSITION_ACCOUNT_RECORD
            Get
                Return CType(BaseItem(Key), POSITION_ACCOUNT_RECORD)
            End Get
        End Property
        Public Sub New()
        End Sub
        Public Overloads Sub Add(ByRef objPOSITION_ACCOUNT_RECORD As POSITION_ACCOUNT_RECORD)
            ' create a new object
            Dim obj As Object
            ' put in param array
            obj = objPOSITION_ACCOUNT_RECORD
            BaseAdd(obj, Nothing, Nothing, Nothing)
        End Sub
        ''' <summary>
        ''' Sets only five fields. InactiveFlag and the two account dates stay Nothing, because the
        ''' parameterless constructor does not call Initialize.
        ''' </summary>
        Public Overloads Function Add(ByVal FormattedAccountClass As String, ByVal Pseudocode As String, ByVal AccountDescription As String, ByVal Percent As String, ByVal RFU As String) As POSITION_ACCOUNT_RECORD
            ' create a new object
            Dim objNewMember As POSITION_ACCOUNT_RECORD
            objNewMember = New POSITION_ACCOUNT_RECORD
            Try
                objNewMember.FormattedAccountClass = FormattedAccountClass
                objNewMember.Pseudocode = Pseudocode
                objNewMember.AccountDescription = AccountDescription
                objNewMember.Percent = Percent
                objNewMember.RFU = RFU
                ' put in param array
                Dim obj As Object
                obj = objNewMember
                BaseAdd(obj, Nothing, Nothing, Nothing)
                ' return created object
                Return objNewMember
            Catch ex As Exception
                ' The new Exception carries the caught message and that exception's
                ' InnerException, not the caught exception itself, so callers see a plain
                ' Exception type.
                Throw New Exception(ex.Message, ex.InnerException)
            Finally
                ' The return value is already fixed when Finally runs, so clearing the local does
                ' not change what the caller receives.
                objNewMember = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns False only when an exception is thrown. A query that returns False or gives no
        ''' rows still yields True with an empty collection, because Clear has already run.
        ''' </summary>
        Public Function GetData(ByVal MC As DataManager.MESSAGE_COMMAND) As Boolean
            ' create a new object
            Dim theSuccess As Boolean = False
            Dim _DM As New DataManager.DataManager(MC)
            Dim objMember As POSITION_ACCOUNT_RECORD
            Dim theBuffer As String() = Nothing
            Try
                ' Clear runs before the query so that earlier results never mix with new ones; _MC
                ' then keeps the command that was used last.
                Clear()
                _MC = MC
                theSuccess = True   'Presumes success until proven otherwise
                If _DM.ExecuteQueryCommand(theBuffer) And Not theBuffer Is Nothing AndAlso theBuffer.Length > 0 Then
                    ' RowIndex is raised only for kept rows, so after the loop it equals the
                    ' number of records added.
                    RowIndex = 0
                    For Each buf As String In theBuffer
                        ' Mid is 1-based, so position 95 is index 94, the column the parser reads
                        ' as InactiveFlag. A row with "Y" there is dropped, while one with "I" or
                        ' a blank there is kept.
                        If Mid(buf, 95, 1) <> "Y" Then  ' Skip lines at MDA if not included for other districts
                            objMember = New POSITION_ACCOUNT_RECORD(buf)
                            Add(objMember)
                            RowIndex += 1
                        End If
                    Next
                End If
            Catch ex As Exception
                theSuccess = False
            Finally
                objMember = Nothing
            End Try
            Return theSuccess
        End Function
    End Class
End Namespace
