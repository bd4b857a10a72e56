' Sends one command to a server through a socket proxy and blocks the caller until a matching
' reply or a timeout arrives, then reports success as a Boolean. Settings come either from a
' MESSAGE_COMMAND, with fallbacks for a missing application, module, task or status code, or from
' the individual properties. SearchSocket must be set before either execute method runs. Both
' execute methods attach reply and timeout handlers to _SCB, send, and spin until a handler clears
' _IsProcessing and sets _Error. ExecuteQueryCommand also hands back the records that ProcessData
' gathered on a pass reply, while ExecuteNonQueryCommand reports only the status.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.TELTANORNetBase.BusFunctions

Namespace DataManager
Public Class DataManager

  'member variables
  Private _Application As String
  Private _Module As String
  Private _Task As String

  Private _SearchSocket As TELTANORSocketProxy
  Private _RequestBuffer As String

  Private _MessageCommand As String
  Private _MessageOption As String
  Private _MessageStatusPass As String
  Private _MessageStatusFail As String
  Private _RecordSize As Integer

  Private _MC As MESSAGE_COMMAND
  Private _DataRecords() As String

  Private _IsProcessing As Boolean
  Private _Error As Boolean

  ''' <summary>
  ''' This constructor leaves SearchSocket as Nothing, so it must be assigned before executing. "03"
  ''' and "04" are the codes that reply statuses are compared with.
  ''' </summary>
  Public Sub New()
    _Application = "HRE"
    _Module = "HRPPMN"
    _Task = "GENERAL"
    _SearchSocket = Nothing
    _RequestBuffer = ""
    _RecordSize = 0
    _MessageCommand = ""
    _MessageOption = ""
    _MessageStatusPass = "03"
    _MessageStatusFail = "04"
  End Sub

  Public Sub New(command As MESSAGE_COMMAND)
    PrepareServerCommand(command)
  End Sub

  Private Sub PrepareServerCommand(command As MESSAGE_COMMAND)
    _MC = command

    ' IIf evaluates both branches, so a Nothing field falls back to the literal default.
    ' RequestBuffer is converted with ToString below and so must not be Nothing.
    _Application = IIf(command.Application Is Nothing, "HRE", command.Application).ToString()
    _Module = IIf(command.Module Is Nothing, "HRPPMN", command.Module).ToString()
    _Task = IIf(command.Task Is Nothing, "GENERAL", command.Task).ToString()
    _SearchSocket = command.SearchSocket
    _RequestBuffer = command.RequestBuffer.ToString()
    _RecordSize = command.RecordSize
    _MessageCommand = command.MessageCommand
    _MessageOption = command.MessageOption
    _MessageStatusPass = IIf(command.MessageStatusPass Is Nothing, "03", command.MessageStatusPass).ToString()
    _MessageStatusFail = IIf(command.MessageStatusFail Is Nothing, "04", command.MessageStatusFail).ToString()
  End Sub

  ''' <summary>
  ''' Reapplies every setting from a new command, including the fallbacks, so one instance can be
  ''' reused for different requests.
  ''' </summary>
  Public Sub SetServerCommand(command As MESSAGE_COMMAND)
    PrepareServerCommand(command)
  End Sub

  Public Function ExecuteNonQueryCommand() As Boolean
    Return GetCommandStatus()
  End Function

  Public ReadOnly Property MC() As MESSAGE_COMMAND
    Get
      Return _MC
    End Get
  End Property

  Public Property [Module]() As String
    Get
      Return _Module
    End Get
    Set
      _Module = Value
    End Set
  End Property

  Public Property Application() As String
    Get
      Return _Application
    End Get
    Set
      _Application = Value
    End Set
  End Property
  Public Property MessageCommand() As String
    Get
      Return _MessageCommand
    End Get
    Set
      _MessageCommand = Value
    End Set
  End Property
  Public Property MessageOption() As String
    Get
      Return _MessageOption
    End Get
    Set
      _MessageOption = Value
    End Set
  End Property

  Public Property MessageStatusPass() As String
    Get
      Return _MessageStatusPass
    End Get
    Set
      _MessageStatusPass = Value
    End Set
  End Property

  Public Property MessageStatusFail() As String
    Get
      Return _MessageStatusFail
    End Get
    Set
      _MessageStatusFail = Value
    End Set
  End Property

  ''' <summary>
  ''' Has no declared type, so it returns Object. It can only be set through a MESSAGE_COMMAND.
  ''' </summary>
  Public ReadOnly Property RequestBuffer()
    Get
      Return _RequestBuffer
    End Get
  End Property

  Public Property SearchSocket() As TELTANORSocketProxy
    Get
      Return _SearchSocket
    End Get
    Set
      _SearchSocket = Value
    End Set
  End Property
  Public Property Task() As String
    Get
      Return _Task
    End Get
    Set
      _Task = Value
    End Set
  End Property
  Public Property RecordSize() As Integer
    Get
      Return _RecordSize
    End Get
    Set
      _RecordSize = Value
    End Set
  End Property


  Public Function ExecuteQueryCommand(ByRef records() As String) As Boolean
    'Cache data -- CACHE_RECORDS only caches data
    ' up until the SPLIT_CHARACTER (if found)
    Dim stSendBuffer As String
    stSendBuffer = _RequestBuffer.ToString()

    _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    Call _SCB.ResetRecords()
    _SCB.SuppressStatus = True

    ' Handlers are attached on each call and detached both by the callback that ends the wait and
    ' again after the loop. This keeps repeated calls from stacking subscriptions, and the later
    ' removals are wrapped in Try.
    AddHandler _SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessData)

    AddHandler _SCB.NotifyServerTimeout, New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)

    ' TaskInfo is rebuilt from the current Application, Module and Task on every send, so property
    ' changes made after construction take effect.
    SearchSocket.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo(_Application, _Module, _Task)
    Dim command As New ServerCommandInfo(SearchSocket.TaskInfo, _MessageCommand, _MessageOption, "00", "N", stSendBuffer)

    ' _IsProcessing is the only signal that ends the wait below. _Error is not reset here because
    ' every path that clears _IsProcessing also sets it.
    _IsProcessing = True
    _DataRecords = Nothing

    With SearchSocket
      .CommandInfo = command
      .SendCommand(.TaskInfo, .CommandInfo)
    End With

    ' Busy-waits, pumping Windows Forms messages on each pass, until ProcessData or HandleTimeout
    ' clears _IsProcessing. If neither runs, this never returns, and other UI events can run in
    ' the meantime.
    While _IsProcessing
      System.Windows.Forms.Application.DoEvents()
    End While
    Try
      RemoveHandler _SCB.NotifyReceiveComplete,
        New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessData)
    Catch ex As Exception
    End Try
    Try
      RemoveHandler _SCB.NotifyServerTimeout,
        New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)
    Catch ex As Exception
    End Try

    ' Nothing after a fail reply, a timeout, a reading error, or a pass whose first cached entry
    ' was empty.
    records = _DataRecords

    Return Not (_Error)
  End Function


  ''' <summary>
  ''' Clears _DataRecords on every call, matching or not. Only a reply whose command and option
  ''' equal the ones sent can end the wait.
  ''' </summary>
  Private Sub ProcessData(sender As Object,
                          ByRef MH As MessageHeaderNET,
                          strInfo As String,
                          ServerReqStatus As ServerRequestStatus)

    'Raises the event when the socket detects the start of 
    ' a bundle of records
    _DataRecords = Nothing

    'Only process if expected message arrives
    ' All other messages should be ignored (not processed)
    If MH.strCmd = _MessageCommand AndAlso MH.strOption = _MessageOption Then

      ' Only a pass or fail reply, or an error reading it, ends the wait; any other status keeps it.
      Try
        Dim records() As String

        ' Compares against the configured pass and fail codes; with the defaults, "03" ends the
        ' wait with records and "04" ends it with an error.
        Select Case MH.strStatus
          Case _MessageStatusPass
            'No more data is expected. We have a complete data set.
            RemoveHandler _SCB.NotifyReceiveComplete,
                          New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessData)
            RemoveHandler _SCB.NotifyServerTimeout,
                          New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)

            ' If the first cached entry is filled, SplitRecords gets the array with _RecordSize. A
            ' Nothing cache makes LBound throw, which the Catch turns into an error result.
            records = _SCB.Records
            If records(LBound(records)) IsNot Nothing Then
              _DataRecords = SplitRecords(records, _RecordSize)
            End If

            ' Falls back to the raw cached array when SplitRecords returned Nothing. And evaluates
            ' both sides, which does no harm here because records was already indexed above.
            If ((_DataRecords Is Nothing) And (records IsNot Nothing)) AndAlso records(LBound(records)) IsNot Nothing Then
              _DataRecords = records
            End If
            _Error = False
            _IsProcessing = False
          Case _MessageStatusFail
            RemoveHandler _SCB.NotifyReceiveComplete,
                          New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessData)
            RemoveHandler _SCB.NotifyServerTimeout,
                          New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)
            _Error = True
            _IsProcessing = False
        End Select
      Catch ex As Exception
        _Error = True
        _IsProcessing = False
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Follows the same send-and-wait sequence as ExecuteQueryCommand but is wired to ProcessStatus,
  ''' so only the pass or fail code matters and no records are kept.
  ''' </summary>
  Private Function GetCommandStatus() As Boolean
    Dim stSendBuffer As String
    stSendBuffer = _RequestBuffer.ToString()

    _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    Call _SCB.ResetRecords()
    _SCB.SuppressStatus = True

    AddHandler _SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessStatus)

    AddHandler _SCB.NotifyServerTimeout, New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)

    SearchSocket.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo(_Application, _Module, _Task)
    Dim command As New ServerCommandInfo(SearchSocket.TaskInfo, _MessageCommand, _MessageOption, "00", "N", stSendBuffer)

    _IsProcessing = True

    With SearchSocket
      .CommandInfo = command
      .SendCommand(.TaskInfo, .CommandInfo)
    End With

    While _IsProcessing
      System.Windows.Forms.Application.DoEvents()
    End While
    Try
      RemoveHandler _SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessStatus)
    Catch ex As Exception
    End Try
    Try
      RemoveHandler _SCB.NotifyServerTimeout, New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)
    Catch ex As Exception
    End Try

    Return Not (_Error)
  End Function

  ''' <summary>
  ''' A reply for another command or option, or any status other than the pass or fail code, leaves
  ''' _IsProcessing set and the wait going.
  ''' </summary>
  Private Sub ProcessStatus(sender As Object,
                            ByRef MH As MessageHeaderNET,
                            strInfo As String,
                            ServerReqStatus As ServerRequestStatus)

    'Only process if expected message arrives
    ' All other messages should be ignored (not processed)
    If MH.strCmd = _MessageCommand AndAlso MH.strOption = _MessageOption Then

      Try

        Select Case MH.strStatus
          Case _MessageStatusPass
            'No more data is expected. We have a complete data set.
            RemoveHandler _SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessStatus)
            RemoveHandler _SCB.NotifyServerTimeout, New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)

            _Error = False
            _IsProcessing = False
          Case _MessageStatusFail
            RemoveHandler _SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessStatus)
            RemoveHandler _SCB.NotifyServerTimeout, New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)

            _Error = True
            _IsProcessing = False
        End Select
      Catch ex As Exception
        _Error = True
        _IsProcessing = False
      End Try

    End If
  End Sub

  ''' <summary>
  ''' Removes only the timeout handler; the waiting method detaches the reply handler once its loop
  ''' ends. _Error is set before the removal, and Finally clears _IsProcessing even if removal
  ''' throws, so a timeout always ends the wait as a failure.
  ''' </summary>
  Private Sub HandleTimeout(sender As Object)
    Try
      _Error = True
      RemoveHandler _SCB.NotifyServerTimeout,
                    New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)
    Catch ex As Exception
    Finally
      _IsProcessing = False
    End Try
  End Sub

End Class
End Namespace
