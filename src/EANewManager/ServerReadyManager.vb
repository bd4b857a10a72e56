' Sends start and end notifications to the server over the shared socket proxy and blocks the
' caller until a reply or a timeout arrives. Each public function attaches a reply handler and
' HandleTimeout to the shared callback object _SCB, then sends command 11 with option 23 or 24. It
' then pumps Windows messages with DoEvents while _IsProcessing stays True. A reply handler
' records the result and ends the wait on status "03" (True) or "04" (False). All state is shared,
' so two notifications must not run at the same time.
#Region " Imports "


Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.DataAccessLayer.ConstantsAndStructures

#End Region

Namespace EANewManager

#Region " ServerReadyManager Class "

    Public Class ServerReadyManager

#Region " NotifyStart "

        ''' <summary>
        ''' Set True before sending; a reply handler or HandleTimeout clears it to end the DoEvents
        ''' wait loop.
        ''' </summary>
        Private Shared _IsProcessing As Boolean
        Private Shared _NotifyStartResult As Boolean
        Private Shared _NotifyEndResult As Boolean


        ''' <summary>
        ''' True while either notification is sending and waiting.
        ''' </summary>
        Shared _IsBusy As Boolean

        Public Shared Function NotifyStart() As Boolean

            Dim theRequestBuffer As String = ""
            _IsBusy = True

            ' Callback settings are reset before the handlers are attached and the command is
            ' sent, so the reply is processed under these settings.
            _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            _SCB.ResetRecords()
            _SCB.SuppressStatus = False

            ' Handlers are attached before SendCommand; a reply arriving with no handler attached
            ' would leave _IsProcessing True and the loop would never end.
            AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessNotifyStart
            AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            _IsProcessing = True
            ' The result defaults to False, so a timeout makes NotifyStart return False.
            _NotifyStartResult = False
            _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
            _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo() _
                                , "11", "23", "00", "N", theRequestBuffer))

            ' DoEvents lets the socket callbacks run while this loop waits; the loop has no limit
            ' of its own and ends only when a handler clears _IsProcessing.
            Do While _IsProcessing
                System.Windows.Forms.Application.DoEvents()
            Loop

            ' Each removal is wrapped separately so an error detaching one handler does not
            ' prevent detaching the other; HandleTimeout may already have detached itself.
            Try
                RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessNotifyStart
            Catch ex As Exception
            End Try

            Try
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception
            End Try

            _IsBusy = False

            Return _NotifyStartResult

        End Function

        ''' <summary>
        ''' Status "03" yields True and "04" yields False, and both end the wait. Any other status
        ''' is ignored, which keeps NotifyStart waiting for a later message.
        ''' </summary>
        Private Shared Sub ProcessNotifyStart(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
            Select Case MH.strStatus
                Case "03"
                    _NotifyStartResult = True
                    _IsProcessing = False
                Case "04"
                    _NotifyStartResult = False
                    _IsProcessing = False
                Case Else
            End Select
        End Sub

#End Region

#Region " NotifyEnd "

        ''' <summary>
        ''' Follows the same flow as NotifyStart with option 24. The buffer is the key followed by
        ''' 20 spaces, so a 9-character key gives a 29-character buffer.
        ''' </summary>
        Public Shared Function NotifyEnd(ByVal theDI0SSNKey As String) As Boolean

            Dim theRequestBuffer As String = theDI0SSNKey + Space(20)
            _IsBusy = True

            _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            _SCB.ResetRecords()
            _SCB.SuppressStatus = False

            AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessNotifyEnd
            AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            _IsProcessing = True
            _NotifyEndResult = False
            _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
            _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo() _
                                , "11", "24", "00", "N", theRequestBuffer))

            Do While _IsProcessing
                System.Windows.Forms.Application.DoEvents()
            Loop

            Try
                RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessNotifyEnd
            Catch ex As Exception
            End Try

            Try
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception
            End Try

            _IsBusy = False

            Return _NotifyEndResult

        End Function

        Private Shared Sub ProcessNotifyEnd(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
            Select Case MH.strStatus
                Case "03"
                    _NotifyEndResult = True
                    _IsProcessing = False
                Case "04"
                    _NotifyEndResult = False
                    _IsProcessing = False
                Case Else
            End Select
        End Sub

        ''' <summary>
        ''' Ends the wait without setting a result, so the waiting function returns the False it set
        ''' beforehand. It detaches only itself; the caller removes the reply handler after the
        ''' loop.
        ''' </summary>
        Private Shared Sub HandleTimeout(ByVal sender As Object)
            Try
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception

            End Try
            _IsProcessing = False
        End Sub

#End Region

    End Class

#End Region

End Namespace
