' Sends one server command, built from a CommandKey, through a shared socket proxy. For
' retrievals, it turns the cached reply strings into record arrays and hands them to a
' caller-supplied insert delegate. GetData registers ProcessData, HandleTimeout and
' ProcessErrorData on _SCB, sends the command, then spins on the shared _IsProcessing flag until
' one of those callbacks clears it. The DataActions setting decides whether ProcessData parses
' records or only reports the server status to a send delegate. Properties must be set before
' GetData, because it clears the command key and the insert delegates once the wait ends.
Imports TELTANORSystem
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' The Shared fields are common to all instances, so overlapping GetData calls share one wait flag
''' and one socket.
''' </summary>
Public Class DataprocessorX

    Dim _ParentForm As TELTANORNetBase.IDataForm
    Dim _CommandKey As CommandKey
    Dim _InsertRecordDelegate As InsertRecordDelegate
    Private _SendRecDelegate As SendRecordDelegate
    Private _InsertRecordMessageDelegate As InsertRecordsMessageDelegate
    ''' <summary>
    ''' When True, ProcessData splits the cached strings by their two-character prefixes instead of
    ''' using the fixed-buffer path.
    ''' </summary>
    Private _UseDynamicBuffer As Boolean
    ''' <summary>
    ''' Defaults to RetrieveData. SendData makes ProcessData forward only the server status and skip
    ''' record parsing.
    ''' </summary>
    Private _DatAction As DataActions = DataActions.RetrieveData
    ''' <summary>
    ''' Maps a two-character record prefix to the full length of that record, prefix included. It is
    ''' read only when _UseDynamicBuffer is True.
    ''' </summary>
    Private _PositionLenDict As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Polled by GetData's wait loop. Because it is Shared, a callback on any instance ends the
    ''' wait of every instance.
    ''' </summary>
    Private Shared _IsProcessing As Boolean
    Private Shared _IsSearching As Boolean
    ''' <summary>
    ''' In this class, _WaitingForPerPay and _IsSearching are only ever cleared, and only by
    ''' HandleTimeout.
    ''' </summary>
    Private Shared _WaitingForPerPay As Boolean
    ''' <summary>
    ''' Shared, so each constructor call replaces the socket for every existing instance.
    ''' </summary>
    Private Shared _SearchSocket As TELTANORNetBase.TELTANORSocketProxy
    ''' <summary>
    ''' Describes an optional count header at the front of the first cached record. It is consulted
    ''' only on the fixed-buffer path.
    ''' </summary>
    Private _RecordTracker As RecordNumberOf
    Private _SendRecMessageDelegate As SendRecordMessageDelegate

    Public Enum DataActions
        RetrieveData '= 0 default value '04
        SendData   ' = 1 '05
    End Enum

    ''' <summary>
    ''' Dynamic buffering starts off, so fixed-buffer parsing applies unless UseDynamicBuffer is set
    ''' afterwards.
    ''' </summary>
    Public Sub New(ByVal frm As TELTANORNetBase.IDataForm, ByVal ck As CommandKey, ByVal InsertRecDelegate As InsertRecordDelegate, ByRef SSocket As TELTANORNetBase.TELTANORSocketProxy)
        _ParentForm = frm
        _CommandKey = ck
        _InsertRecordDelegate = InsertRecDelegate
        _SearchSocket = SSocket
        _UseDynamicBuffer = False
    End Sub

    ''' <summary>
    ''' Runs the same send-and-wait as GetData. For status-only handling, the caller must first call
    ''' SetDatAction(SendData), because SaveData leaves _DatAction as it is.
    ''' </summary>
    Public Sub SaveData()
        GetData()
    End Sub

    Public Sub SetDatAction(ByVal value As DataActions)
        _DatAction = value
    End Sub
    Public Sub GetData()

        ' Caches incoming records and drops any left over from an earlier reply, so ProcessData
        ' sees only this command's data.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = False

        _mainForm.DisplayStatus("Registering Callback Delegate..")
        ' The handlers are attached before the command is sent, so a quick reply still reaches
        ' them.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessData
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler _SCB.NotifyErrorInfo, AddressOf ProcessErrorData
        ' With CK_BypassWait the flag starts False, the wait loop below is skipped, and the
        ' handlers are detached right after sending, so later replies reach none of them.
        If _CommandKey.CK_BypassWait = True Then
            _IsProcessing = False
        Else
            _IsProcessing = True
        End If

        _mainForm.DisplayStatus("Sending query to server..")

        _SearchSocket.TaskInfo = New ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo(_CommandKey.CK_TaskApp, _CommandKey.CK_TaskModule, _CommandKey.CK_TaskTask)
        Dim sci As New ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_SearchSocket.TaskInfo, _CommandKey.CK_Command, _CommandKey.CK_Option, _CommandKey.CK_ipStatus, _CommandKey.CK_ipEncrypt, _CommandKey.CK_Key)
        ' For ipStatus "02" the command also carries the record count and the record size, each
        ' passed through GetFixedLengthString with a length of four.
        If _CommandKey.CK_ipStatus = "02" Then
            sci.NumberOfRecords = TELTANORNetBase.CoreRoutines.GetFixedLengthString(_CommandKey.CK_NumberofRecords.ToString(), 4)
            sci.RecordSize = TELTANORNetBase.CoreRoutines.GetFixedLengthString(_CommandKey.CK_RecordSize, 4) 'Adding Record Size to CommandKey
        End If
        With _SearchSocket
            .CommandInfo = sci
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        _mainForm.DisplayStatus("Query sent waiting for server..")

        ' ParentForm must be a Windows Forms Form; any other IDataForm makes this cast throw.
        SetFormDisplayStatus(CType(_ParentForm, Form), "Query sent waiting for server..")

        ' Busy-waits while pumping window messages, which keeps the UI responsive and lets the
        ' callbacks run and clear _IsProcessing. A server that never answers keeps this loop
        ' spinning until HandleTimeout runs.
        While _IsProcessing = True
            System.Windows.Forms.Application.DoEvents()

        End While
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessData
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            RemoveHandler _SCB.NotifyErrorInfo, AddressOf ProcessErrorData
        Catch ex As Exception
            ' do nothing
        End Try

        ' The command and insert delegates are cleared here, so CommandKey and an insert delegate
        ' must be assigned again before this instance sends another command.
        _CommandKey = Nothing
        _InsertRecordMessageDelegate = Nothing
        _InsertRecordDelegate = Nothing

    End Sub
    ''' <summary>
    ''' Reports the error text, calls only InsertRecordDelegate with a Nothing array and False,
    ''' detaches the handlers, and ends the wait in GetData.
    ''' </summary>
    Private Sub ProcessErrorData(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strError As String)
        Static _SendDelegateDone As Boolean
        Dim sa As String()
        _mainForm.DisplayStatus(_CommandKey.CK_StatusMessageFail)
        AddStatus(0, strError)


        _SendDelegateDone = True

        If _InsertRecordDelegate IsNot Nothing Then
            _InsertRecordDelegate.Invoke(sa, False)
        End If
        _SendDelegateDone = True
        remAccumEventHandels()
        _IsProcessing = False
    End Sub
    ''' <summary>
    ''' In SendData mode only the status is forwarded. Otherwise status "03" yields parsed records,
    ''' "04" reports a failure, and any other status simply ends the wait.
    ''' </summary>
    Private Sub ProcessData(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)

        Static _SendDelegateDone As Boolean
        Dim s As String()
        Dim s2 As String()
        Dim lngRecSize As Integer
        Dim tempStr As String
        Dim lngBufSize As Integer = _CommandKey.CK_BufferSize


        ' SendRecMessageDelegate wins when both send delegates are set. The Finally block detaches
        ' the handlers and ends the wait even if the delegate throws, and that exception is
        ' discarded.
        If _DatAction = DataActions.SendData Then
            Try
                If _SendRecMessageDelegate IsNot Nothing Then
                    _SendRecMessageDelegate.Invoke(MH.strStatus, strInfo)
                ElseIf _SendRecDelegate IsNot Nothing Then
                    _SendRecDelegate.Invoke(MH.strStatus)

                End If


            Catch ex As Exception
                Return
            Finally
                ' these steps need to be placed in the calling routine when the don't want to wait for return data
                _SendDelegateDone = True
                remAccumEventHandels()
                _IsProcessing = False
            End Try

            Return
        End If

        If _SendDelegateDone = Nothing Then
            _SendDelegateDone = False
        End If

        lngRecSize = CInt(MH.strRec_Size)
        tempStr = MH.strStatus

        Select Case (tempStr)
            Case "03"
                Dim hasRecord As Boolean = False
                ' A cache that is empty or holds only Nothing counts as no data: the insert
                ' delegate gets a Nothing array with True, and parsing is skipped.
                For Each rec As String In _SCB.Records
                    If rec IsNot Nothing Then
                        hasRecord = True
                        Exit For
                    End If
                Next rec
                If Not hasRecord Then
                    _IsProcessing = False
                    If _InsertRecordMessageDelegate IsNot Nothing Then

                        _InsertRecordMessageDelegate.Invoke(s2, strInfo.Trim(), True)
                    ElseIf _InsertRecordDelegate IsNot Nothing Then
                        _InsertRecordDelegate.Invoke(s2, True)
                    End If
                    remAccumEventHandels()
                    Exit Sub
                End If

                s = _SCB.Records

                If _UseDynamicBuffer = False Then
                    ' Everything up to StartIndex+Length is cut from the first record after the
                    ' count is read. For example, StartIndex 0, Length 4 and "0012ABC" give Count
                    ' 12 and a first record of "ABC". A non-numeric header makes CType throw.
                    If _RecordTracker.UseRecordHeader Then
                        _RecordTracker.Count = CType(s(0).Substring(RecordTracker.StartIndex, RecordTracker.Length), Integer)
                        s(0) = s(0).Substring(RecordTracker.StartIndex + RecordTracker.Length)
                    End If
                    ' A positive CK_BufferSize sends the cached strings through SplitRecords; zero
                    ' or less passes them on unchanged.
                    If lngBufSize > 0 Then
                        s2 = SplitRecords(s, lngBufSize)
                    Else
                        s2 = s
                    End If

                Else
                    Dim senRec As String() = Nothing
                    Dim strLen As String
                    Dim SentenceRec As String
                    Dim RecLen As Integer
                    For lngRecCount As Integer = LBound(s) To UBound(s)
                        ' Consumes each cached string from the front. The first two characters
                        ' select a length from _PositionLenDict, and that many characters, prefix
                        ' included, become one record.
                        Do While s(lngRecCount).Length > 0

                            strLen = Mid(s(lngRecCount), 1, 2)

                            ' A prefix with fewer than two non-blank characters ends parsing of
                            ' this string, and the rest of it is discarded.
                            If strLen.Trim.Length < 2 Then
                                s(lngRecCount) = ""
                            ElseIf _PositionLenDict.ContainsKey(strLen) Then
                                RecLen = _PositionLenDict.Item(strLen)

                                ' A last record shorter than its table length is taken as it is.
                                ' For example, with "A1" mapped to 10, "A1xxxxxxxxA1yy" yields
                                ' "A1xxxxxxxx" and then "A1yy", clamped to 4 characters.
                                If RecLen > (s(lngRecCount).Length) Then
                                    RecLen = s(lngRecCount).Length
                                End If

                                SentenceRec = Mid(s(lngRecCount), 1, RecLen)
                                If RecLen <> s(lngRecCount).Length Then
                                    s(lngRecCount) = s(lngRecCount).Remove(0, RecLen)
                                Else
                                    s(lngRecCount) = ""
                                End If

                                ' senRec grows by one slot for each record found.
                                If senRec Is Nothing Then
                                    ReDim senRec(0)
                                Else
                                    ReDim Preserve senRec(senRec.Length)
                                End If
                                senRec(senRec.Length - 1) = SentenceRec
                            Else
                                ' An unknown prefix stops parsing this string, and its remaining
                                ' text is not passed on.
                                Exit Do
                            End If

                        Loop
                    Next lngRecCount

                    ' Remains Nothing if no cached string produced a record.
                    s2 = senRec
                End If


                ' Only one delegate is called. InsertRecordMessDelegate takes precedence and also
                ' receives the trimmed server message.
                If _InsertRecordMessageDelegate IsNot Nothing Then

                    _InsertRecordMessageDelegate.Invoke(s2, strInfo.Trim(), True)
                ElseIf _InsertRecordDelegate IsNot Nothing Then
                    _InsertRecordDelegate.Invoke(s2, True)
                End If


                _mainForm.DisplayStatus(_CommandKey.CK_StatusMessageSuccess)
                remAccumEventHandels()
            ' On failure the delegate still receives True, with s2 as Nothing, so receivers must
            ' check the array rather than the flag.
            Case "04"
                _mainForm.DisplayStatus(_CommandKey.CK_StatusMessageFail)
                AddStatus(0, strInfo)

                _SendDelegateDone = True

                If _InsertRecordMessageDelegate IsNot Nothing Then

                    _InsertRecordMessageDelegate.Invoke(s2, strInfo.Trim(), True)
                ElseIf _InsertRecordDelegate IsNot Nothing Then
                    _InsertRecordDelegate.Invoke(s2, True)
                End If

                _SendDelegateDone = True

                remAccumEventHandels()
            Case Else

        End Select
        ' Reached for every reply except an empty "03", so an unrecognised status still releases
        ' GetData without calling any delegate.
        _IsProcessing = False

    End Sub
    ''' <summary>
    ''' Detaches only the receive and timeout handlers; ProcessErrorData stays attached until
    ''' GetData removes it after its wait loop.
    ''' </summary>
    Private Sub remAccumEventHandels()
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessData
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Each RemoveHandler has its own Try, so a failure in one does not skip the other. The Shared
    ''' search and wait flags are then cleared for all instances.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessData
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
        _WaitingForPerPay = False
        _IsSearching = False
        _IsProcessing = False
        _mainForm.DisplayStatus("Server timed out")
        Try
            ' if supppress process then the error displaying the process being displayed will not be closed
            ' and the program hangs, just need to close the process here
            ' if procress is opened it will be closed in this call
            ' if not opened it will return without any action
            If Not Employee.SuppressProgressForEmpData Then
                TELTANORGlobal.CloseProgress()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' ProcessData reads UseRecordHeader, StartIndex and Length from this value when
    ''' UseDynamicBuffer is False.
    ''' </summary>
    Property RecordTracker As RecordNumberOf
        Get
            Return _RecordTracker
        End Get
        Set(ByVal value As RecordNumberOf)
            _RecordTracker = value
        End Set
    End Property
    ''' <summary>
    ''' Used in SendData mode: ProcessData passes it the header status and the raw server text.
    ''' </summary>
    Public Delegate Sub SendRecordMessageDelegate(ByVal Status As String, ByVal strInfo As String) 'Status Of Action - When sending update from client to server
    Property SendRecMessageDelegate As SendRecordMessageDelegate
        Get
            Return _SendRecMessageDelegate
        End Get
        Set(ByVal value As SendRecordMessageDelegate)
            _SendRecMessageDelegate = value
        End Set
    End Property

    ''' <summary>
    ''' The SendData fallback, called only when SendRecMessageDelegate is Nothing.
    ''' </summary>
    Public Delegate Sub SendRecordDelegate(ByVal Status As String) 'Status Of Action - When sending update from client to server
    Property SendRecDelegate() As SendRecordDelegate
        Get
            Return _SendRecDelegate
        End Get
        Set(ByVal value As SendRecordDelegate)
            _SendRecDelegate = value
        End Set
    End Property

    Property UseDynamicBuffer As Boolean
        Get
            Return _UseDynamicBuffer
        End Get
        Set(ByVal value As Boolean)
            _UseDynamicBuffer = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the whole table. Keys must match the first two characters of each remaining record
    ''' string exactly, spaces included.
    ''' </summary>
    Property PositionLenDict As Dictionary(Of String, Integer)
        Get
            Return _PositionLenDict
        End Get
        Set(ByVal value As Dictionary(Of String, Integer))
            _PositionLenDict = value
        End Set
    End Property

    ''' <summary>
    ''' Must reference a Form, because GetData casts it to one for its status display.
    ''' </summary>
    WriteOnly Property ParentForm() As TELTANORNetBase.IDataForm
        Set(ByVal Value As TELTANORNetBase.IDataForm)
            _ParentForm = Value
        End Set
    End Property
    WriteOnly Property InsertRecordDelegate() As InsertRecordDelegate
        Set(ByVal Value As InsertRecordDelegate)
            _InsertRecordDelegate = Value
        End Set
    End Property
    WriteOnly Property InsertRecordMessDelegate() As InsertRecordsMessageDelegate
        Set(ByVal Value As InsertRecordsMessageDelegate)
            _InsertRecordMessageDelegate = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by GetData to build the command and by ProcessData for the buffer size and the status
    ''' messages.
    ''' </summary>
    WriteOnly Property CommandKey() As CommandKey
        Set(ByVal Value As CommandKey)
            _CommandKey = Value
        End Set
    End Property

End Class
