' Sends an offer-of-coverage update to the server and blocks the caller until a callback reports
' the outcome, by pumping the Windows message loop while a shared processing flag stays set. The
' request, the reply and the error text all pass through shared fields (_IsProcessing,
' _hadDBError, _holdDBError, _holdOfferOfCovData), so only one such call can be in flight at a
' time. The rest defines EID records: fixed-width request and value layouts, a value table keyed
' by code type, and rows that join a definition with access rights to decide masking, action text
' and edit mode. EIDTable builds one row per definition and fills rows from a value table whenever
' one is assigned.
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports FenvaZo.UserSecurityManager

Partial Public NotInheritable Class GlobalServerCalls

#Region "Update Offer of Cov Masterfile"

    ''' <summary>
    ''' Returns True when the server reported no database error. On failure it copies the server's
    ''' text into holdData.DBError. holdData is written back from the shared holder after the reply
    ''' arrives.
    ''' </summary>
    Friend Shared Function UpdateOfferOfCovMasterfile(ByRef holdData As OfferOfCovData) As Boolean

        ' Waits out any earlier call that still holds the shared flag, letting queued callbacks
        ' run meanwhile. Without this wait, a second call would overwrite the shared holders while
        ' the first is still waiting for its reply.
        Do While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        Loop

        _holdOfferOfCovData = holdData

        ' Clears error state from a previous call so that an old failure is not reported for this
        ' one.
        _holdDBError = ""
        _hadDBError = False

        ' Set before sending so the wait loop below cannot exit before the callback has seen a
        ' final status.
        _IsProcessing = True

        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING

        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        ' Handlers added here are removed after the wait. Otherwise later replies on _SCB would
        ' run this callback again, and repeated calls would stack duplicate handlers.
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdateOfferOfCovMasterfile
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _mySocket = _MySocketProxy

        _mySocket.TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRACA", "GENERAL")

        ' Command "08" with option STR_04 carries holdData.UpdateData. The callback reacts only to
        ' replies carrying this same command and option pair.
        Dim c As New TELTANORDataStructures.ServerCommandInfo(_mySocket.TaskInfo, "08", STR_04, "00", "N", holdData.UpdateData)

        With _mySocket

            .CommandInfo = c

            .SendCommand(.TaskInfo, .CommandInfo)

        End With

        ' Keeps pumping messages for as long as _IsProcessing stays True, which is until a handler
        ' records a final status.
        Do While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        Loop

        ' Each RemoveHandler has its own Try, so a failure removing one handler does not skip
        ' removing the other.
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdateOfferOfCovMasterfile
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        holdData = _holdOfferOfCovData

        If _hadDBError Then

            holdData.DBError = _holdDBError

        End If

        Return Not (_hadDBError)

    End Function

    ''' <summary>
    ''' Ignores replies for any other command or option. Status "01" or "02" keeps the caller
    ''' waiting. STR_03 ends the wait as a success. STR_04 and every other status end it as a
    ''' failure and keep strInfo as the error text.
    ''' </summary>
    Private Shared Sub ProcessUpdateOfferOfCovMasterfile(ByVal sender As Object, _
                        ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
                        ByVal strInfo As String, _
                        ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If MH.strCmd = "08" And MH.strOption = STR_04 Then

            Select Case MH.strStatus

                Case "01"

                    _IsProcessing = True

                Case "02"

                    _IsProcessing = True

                Case STR_03

                    _IsProcessing = False
                    _hadDBError = False

                Case STR_04

                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False

                Case Else

                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False

            End Select

        End If

    End Sub

#End Region

    ''' <summary>
    ''' AsString yields the LENGTH (8) character key: the pseudocode fitted to 6 characters, then
    ''' "01" or, when the pseudocode is blank, two spaces. For example, a blank pseudocode gives 6 +
    ''' 2 = 8 characters with no sequence number.
    ''' </summary>
    Public Class M_RCA_PSEUDOCODESearchParms
        Public Const LENGTH As Integer = 8
        Private Const _C_PSEUDOCODE_LEN As Integer = 6
        Private Const _C_SEQNO_LEN As Integer = 2
        Public Function AsString() As String

            Dim myStringBuilder As New StringBuilder

            myStringBuilder.Append(Pseudocode)

            ' Tests the trimmed fixed-length value, so a pseudocode made only of spaces counts as
            ' blank.
            If Trim(Pseudocode) = "" Then
                myStringBuilder.Append(Space(_C_SEQNO_LEN))
            Else
                myStringBuilder.Append("01")
            End If

            Return myStringBuilder.ToString()

        End Function

        Private _Pseudocode As String = ""
        Public Property Pseudocode() As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_Pseudocode), _C_PSEUDOCODE_LEN)
            End Get
            Set(ByVal Value As String)
                _Pseudocode = Value
            End Set
        End Property

        Private _SeqNo As String = ""

    End Class

#Region "EIDRow"

    ''' <summary>
    ''' Joins one definition record with its access spec and the current code value. Every display
    ''' and edit decision is derived from these three. The private parameterless constructor forces
    ''' callers to supply a definition and access spec.
    ''' </summary>
    Public Class EIDRow
        Inherits Object
        Implements ICloneable

#Region "Private Members"

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Indexed by ActionString: 0 when the row is not editable, 1 when the access does not
        ''' permit the needed action, 2 for assign, 3 for change.
        ''' </summary>
        Private Shared ReadOnly ActionStrings() As String = {"N/A", "Unavailable", "Assign", "Change"}

#End Region

#Region "Internal API"

        Friend Sub New(ByVal eidDef As USERSEC_EIDEF_REC, ByVal eidCTLAccess As USERSEC_EIDACCESS_SPEC)
            Me.EIDDef = eidDef
            Me.EIDCTLAccess = eidCTLAccess
            ' Starts with a value whose CodeType is the definition's ID and whose code is Nothing.
            ' IsValueAssigned therefore stays False until a table value is copied in.
            CurrEIDCodeValue = New EIDCodeValue(ID, Nothing)
        End Sub

        Public Property CurrEIDCodeValue As EIDCodeValue

        ''' <summary>
        ''' Gives Nothing when there is no value object and "N/A" when no value is assigned.
        ''' Otherwise it joins the trimmed AuditID, AuditDate and AuditTime with dashes, falling
        ''' back to "Unavailable" if building the text throws.
        ''' </summary>
        Public ReadOnly Property AuditInfoString As String
            Get
                If CurrEIDCodeValue Is Nothing Then
                    Return Nothing
                ElseIf IsValueAssigned() = False Then
                    Return "N/A"
                Else
                    Dim s As String = "Unavailable"
                    Try
                        Dim sb As New StringBuilder
                        sb.Append(Trim(CurrEIDCodeValue.AuditID))
                        sb.Append("-")
                        sb.Append(CurrEIDCodeValue.AuditDate)
                        sb.Append("-")
                        sb.Append(CurrEIDCodeValue.AuditTime)
                        s = sb.ToString
                    Catch ex As Exception
                    End Try

                    Return s
                End If
            End Get
        End Property

        Friend Property EIDCTLAccess As USERSEC_EIDACCESS_SPEC

        Private _EIDDef As USERSEC_EIDEF_REC
        Friend Property EIDDef As USERSEC_EIDEF_REC
            Get
                Return _EIDDef
            End Get
            Private Set(value As USERSEC_EIDEF_REC)
                _EIDDef = value
            End Set
        End Property

        Public ReadOnly Property ID As String
            Get
                If EIDDef Is Nothing Then
                    Return Nothing
                Else
                    Return EIDDef.ID
                End If
            End Get
        End Property

        Public ReadOnly Property MaxLength As Integer
            Get
                If EIDDef Is Nothing Then
                    Return 0
                Else
                    Return EIDDef.MaxIDLen
                End If
            End Get
        End Property

        Public ReadOnly Property OwningDist As String
            Get
                If EIDDef Is Nothing Then
                    Return Nothing
                Else
                    Return EIDDef.OwningDistrict
                End If
            End Get
        End Property

        Public ReadOnly Property Desc As String
            Get
                If EIDDef Is Nothing Then
                    Return Nothing
                Else
                    Return EIDDef.Desc
                End If
            End Get
        End Property

        Public ReadOnly Property Editable As Boolean
            Get
                If EIDDef Is Nothing Then
                    Return False
                Else
                    Return EIDDef.Editable
                End If
            End Get
        End Property

        Public ReadOnly Property IsValidForDistrict(ByVal dist As String) As Boolean
            Get
                If EIDDef Is Nothing Then
                    Return False
                Else
                    Return EIDDef.IsValidForDistrict(dist)
                End If
            End Get
        End Property

        ''' <summary>
        ''' A row with no access spec is treated as NoView, so its assigned value is shown masked.
        ''' </summary>
        Friend ReadOnly Property Access As EIDAccess
            Get
                If EIDCTLAccess Is Nothing Then
                    Return EIDAccess.NoView
                Else
                    Return EIDCTLAccess.Access
                End If
            End Get
        End Property

        ''' <summary>
        ''' An unassigned code shows "N/A" whatever the access. An assigned code under NoView is
        ''' replaced by asterisks over its full length, and any other access shows the code as
        ''' stored.
        ''' </summary>
        Public ReadOnly Property DisplayVal As String
            Get
                Dim s As String = CurrEIDCodeValue.EIDCode
                If IsValueAssigned() = False Then
                    Return "N/A"
                Else
                    Select Case Access
                        Case EIDAccess.NoView
                            Return GetMaskedExpression(s, "*", s.Length, True)
                    End Select
                End If
                Return s
            End Get
        End Property

        ''' <summary>
        ''' Example: an editable row with code "123" and AssignOnly access is assigned but lacks
        ''' change rights, so i = 1 and the text is "Unavailable". The same row with no code gives i
        ''' = 2, "Assign".
        ''' </summary>
        Public ReadOnly Property ActionString As String
            Get
                Dim i As Integer = 0
                If Editable = False Then
                    i = 0
                ElseIf IsValueAssigned() Then
                    If Access = EIDAccess.ChangeOnly OrElse Access = EIDAccess.AssignAndChange Then
                        i = 3
                    Else
                        i = 1
                    End If
                Else
                    If Access = EIDAccess.AssignOnly OrElse Access = EIDAccess.AssignAndChange Then
                        i = 2
                    Else
                        i = 1
                    End If
                End If
                Return ActionStrings(i)
            End Get
        End Property

        ''' <summary>
        ''' Follows the same branches as ActionString: change rights on an assigned value give
        ''' CHANGE_MODE, assign rights on an unassigned value give ADD_MODE, and every other case
        ''' gives NONE.
        ''' </summary>
        Public ReadOnly Property EditMode() As DATA_FORM_MODE
            Get
                If Editable = False Then
                    Return DATA_FORM_MODE.NONE
                Else
                    If IsValueAssigned() Then
                        If Access = EIDAccess.ChangeOnly OrElse Access = EIDAccess.AssignAndChange Then
                            Return DATA_FORM_MODE.CHANGE_MODE
                        Else
                            Return DATA_FORM_MODE.NONE
                        End If
                    Else
                        If Access = EIDAccess.AssignOnly OrElse Access = EIDAccess.AssignAndChange Then
                            Return DATA_FORM_MODE.ADD_MODE
                        Else
                            Return DATA_FORM_MODE.NONE
                        End If
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' A code counts as assigned only if it parses to a number greater than zero. For example,
        ''' "ABC" fails TryParse and leaves d at 0, so it is False, and an all-zero code is also
        ''' False.
        ''' </summary>
        Public Function IsValueAssigned() As Boolean
            If String.IsNullOrEmpty(Trim(CurrEIDCodeValue.EIDCode)) Then
                Return False
            End If
            Dim d As Double = 0
            Double.TryParse(CurrEIDCodeValue.EIDCode, d)
            Return d > 0
        End Function

        ''' <summary>
        ''' Produces "district.ID", for example an owning district "001" and ID "AB12" give
        ''' "001.AB12".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return OwningDist & "." & ID
        End Function

        ''' <summary>
        ''' The clone shares the same definition and access spec objects but gets its own copy of
        ''' the current value. Changing the clone's value fields therefore does not alter this row.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim r As New EIDRow(EIDDef, EIDCTLAccess)
            r.CurrEIDCodeValue = CType(CurrEIDCodeValue.Clone, EIDCodeValue)
            Return r
        End Function

#End Region

    End Class

#End Region

#Region "EIDTable"

    ''' <summary>
    ''' The constructor makes one row for each definition in EIDEFXX, pairing it with the access
    ''' spec that EIDCTL returns for that definition's ID. With no definitions, Rows stays Nothing
    ''' and RowCount is 0. An exception ends the loop silently, keeping only the rows built so far.
    ''' </summary>
    Public Class EIDTable
        Implements System.ICloneable

        Public Sub New()
            Try
                If EIDEFXX.Count <= 0 Then Exit Sub
                Dim ed As USERSEC_EIDEF_REC = Nothing
                Dim ea As USERSEC_EIDACCESS_SPEC = Nothing
                Dim k As Integer = 0
                For Each ed In EIDEFXX.ItemsArray
                    ea = EIDCTL(ed.ID)
                    Dim r As New EIDRow(ed, ea)
                    ' Grows the array by one element per definition, preserving the rows already
                    ' added.
                    ReDim Preserve Rows(k)
                    Rows(k) = r
                    k += 1
                Next
            Catch ex As Exception
            End Try
        End Sub

        Public Property Rows As EIDRow()

        Public ReadOnly Property RowCount As Integer
            Get
                If Rows Is Nothing Then Return 0 Else Return Rows.Length
            End Get
        End Property

        ''' <summary>
        ''' Assigning a table immediately refreshes every row's current value from it.
        ''' </summary>
        Public Property ValueTable As EIDCodeValueTable
            Get
                Return _valueTable
            End Get
            Set(value As EIDCodeValueTable)
                _valueTable = value
                UpdateEIDCodeValues()
            End Set
        End Property
        Private _valueTable As EIDCodeValueTable

        Public Sub ClearEIDCodeValues()
            On Error Resume Next
            If RowCount <= 0 Then Return
            For Each r As EIDRow In Rows
                If r.CurrEIDCodeValue Is Nothing Then Return
                r.CurrEIDCodeValue = New EIDCodeValue(r.ID, Nothing)
            Next
        End Sub

        ''' <summary>
        ''' Clears first so that rows whose ID is absent from the new table do not keep values from
        ''' the previous table. Matching rows then receive the table's own EIDCodeValue object, not
        ''' a copy.
        ''' </summary>
        Private Sub UpdateEIDCodeValues()
            ClearEIDCodeValues()
            If RowCount > 0 Then
                If ValueTable IsNot Nothing Then
                    If ValueTable.Count > 0 Then
                        For Each row As EIDRow In Rows
                            If ValueTable.IsIDValid(row.ID) Then
                                row.CurrEIDCodeValue = ValueTable(row.ID)
                            End If
                        Next
                    End If
                End If
            End If
        End Sub


        ''' <summary>
        ''' Shallow copy: the clone shares the same Rows array and value table as the original.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function

    End Class

#End Region

#Region "EMP ID Requests and Response"

    ''' <summary>
    ''' ToString builds the SIZE (36) character request: district fitted to 3 characters with '0' as
    ''' the fill, SSN to 9, type code to 4, then 20 spaces of RFU. That is 3 + 9 + 4 + 20 = 36.
    ''' </summary>
    Public Class GetEMPIDRequest

        Public Sub New(ByVal dist As String, ByVal ssn As String, ByVal eidTypeCode As String)
            Me.Dist = dist
            Me.SSN = ssn
            Me.EIDTypeCode = eidTypeCode
        End Sub

        Public Overrides Function ToString() As String
            Dim s As New StringBuilder(SIZE)
            Try
                With s
                    .Append(GetFixedLengthString(Dist, 3, "0"c, False))
                    .Append(GetFixedLengthString(SSN, 9))
                    .Append(GetFixedLengthString(EIDTypeCode, 4))
                    .Append(RFU)
                End With
            Catch ex As Exception
            End Try
            Return s.ToString
        End Function

        Public Shared ReadOnly SIZE As Integer = 36

        Public Property Dist As String

        Public Property EIDTypeCode As String

        Private _RFU As String = Space(20)
        Public Property RFU As String
            Get
                Return _RFU
            End Get
            Private Set(value As String)
                _RFU = value
            End Set
        End Property

        Public Property SSN As String

    End Class

#End Region

#Region "EMP ID Codes and Values"

    ''' <summary>
    ''' Models one 70-character record: CodeType at 0 (4 characters), EIDCode at 4 (20), AuditDate
    ''' at 24 (10), AuditID at 34 (8) and AuditTime at 42 (8). These fields end at 50, and the
    ''' trailing 20 characters are not read.
    ''' </summary>
    Public Class EIDCodeValue
        Implements ICloneable

        Public CodeType As String
        Public EIDCode As String
        Public AuditDate As String
        Public AuditID As String
        Public AuditTime As String

        Public Shared ReadOnly SIZE As Integer = 70
        Public Shared ReadOnly RFU As String = Space(20)

        Public Sub New(ByVal codeType As String, ByVal eidCode As String)
            Me.CodeType = codeType
            Me.EIDCode = eidCode
        End Sub

        Public Shared Function Parse(ByVal str As String) As EIDCodeValue
            ' Returns Nothing if the record cannot be parsed.
            Dim r As New EIDCodeValue(Nothing, Nothing)

            Try
                ' Fits the input to SIZE before slicing, so the offsets below are applied to a
                ' record of the expected width.
                str = GetFixedLengthString(str, SIZE)
                r.CodeType = str.Substring(0, 4)
                r.EIDCode = str.Substring(4, 20)
                r.AuditDate = str.Substring(24, 10)
                r.AuditID = str.Substring(34, 8)
                r.AuditTime = str.Substring(42, 8)
                Return r

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone
        End Function
    End Class

#End Region

#Region "EIDCodeValueTable"

    ''' <summary>
    ''' Holds parsed values keyed by their 4-character CodeType exactly as sliced, untrimmed.
    ''' EIDTable looks values up by each row's ID, so a row finds its value only when its ID matches
    ''' the key exactly.
    ''' </summary>
    Public Class EIDCodeValueTable
        Implements ICloneable

        Public ItemDic As Dictionary(Of String, EIDCodeValue)

        Public Sub New()
            ItemDic = New Dictionary(Of String, EIDCodeValue)
        End Sub

        ''' <summary>
        ''' A null, empty or all-space id is never valid, so the indexer returns Nothing for it
        ''' rather than throwing.
        ''' </summary>
        Public Function IsIDValid(ByVal id As String) As Boolean
            If String.IsNullOrEmpty(Trim(id)) Then Return False
            If ItemDic.Count > 0 Then
                Return ItemDic.ContainsKey(id)
            Else
                Return False
            End If
        End Function

        Default Public ReadOnly Property Item(ByVal id As String) As EIDCodeValue
            Get
                If IsIDValid(id) = False Then Return Nothing
                Return ItemDic(id)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return ItemDic.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing rather than an empty array when the table holds no values.
        ''' </summary>
        Public ReadOnly Property ItemsArray As EIDCodeValue()
            Get
                If Count <= 0 Then Return Nothing
                Dim result() As EIDCodeValue

                ReDim result(Count - 1)
                ItemDic.Values.CopyTo(result, 0)

                Return result
            End Get
        End Property

        ''' <summary>
        ''' Re-splits the input into records of EIDCodeValue.SIZE characters. Existing entries are
        ''' cleared only after that split yields a result, so a Nothing input or a failed split
        ''' leaves the table unchanged. Records that fail to parse are skipped, and for a repeated
        ''' CodeType the first record is kept.
        ''' </summary>
        Public Sub Parse(ByVal str() As String)
            If str Is Nothing Then Return
            str = SplitRecords(str, EIDCodeValue.SIZE)
            If str Is Nothing Then Return

            ItemDic.Clear()
            Dim e As EIDCodeValue
            For Each s In str
                e = EIDCodeValue.Parse(s)
                If e Is Nothing Then
                ElseIf ItemDic.ContainsKey(e.CodeType) Then

                Else
                    ItemDic.Add(e.CodeType, e)
                End If

            Next

        End Sub

        ''' <summary>
        ''' Shallow copy: the clone shares the same ItemDic dictionary, so adding or removing
        ''' entries in one also changes the other.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

#End Region

    Partial Public Class RetUploadData

    End Class

End Class
