Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Receives every reply message of the socket proxy it is registered with. With CACHE_RECORDS the
''' data blocks (status 02) of a reply are gathered, and when its final message (03 or 04) comes
''' they become Records, one block per element, and NotifyReceiveComplete is raised once with that
''' final header. A reply without data blocks leaves Records = {Nothing}. With NO_CACHING each
''' message is passed on at once through NotifyProcessCommand.
''' </summary>
Public Class MySocketCallBack
    Implements ISocketCallBack

    Public Enum CACHING_MODE
        CACHE_RECORDS
        NO_CACHING
    End Enum

    Public Event NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Public Event NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Public Event NotifyServerTimeout(ByVal sender As Object)
    Public Event NotifyErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String)

    ''' <summary>
    ''' Names kept for tracing which variable and which form use this callback.
    ''' </summary>
    Public _MyLocalName As String = ""
    Public _MyConsumerFormName As String = ""

    Public Property Caching As CACHING_MODE = CACHING_MODE.NO_CACHING
    ''' <summary>
    ''' When False, the main window's status strip tells how many blocks have arrived.
    ''' </summary>
    Public Property SuppressStatus As Boolean = False

    Private _Records() As String = {Nothing}
    ''' <summary>
    ''' Blocks of the reply still arriving. They become Records only when its final message comes,
    ''' so a handler that sends the next request from NotifyReceiveComplete reads its own reply.
    ''' </summary>
    Private _Pending As New List(Of String)

    Public ReadOnly Property Records() As String()
        Get
            Return _Records
        End Get
    End Property

    Public Sub ResetRecords()
        _Records = New String() {Nothing}
        _Pending.Clear()
    End Sub

    Public Function CallbackNotifyProcessCommandEventHandlerCount() As Integer
        If NotifyProcessCommandEvent Is Nothing Then Return 0
        Return NotifyProcessCommandEvent.GetInvocationList.Length
    End Function

    Public Sub ProcessMessage(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal status As TELTANORSocketProxy.ServerRequestStatus) Implements ISocketCallBack.ProcessMessage
        If Caching = CACHING_MODE.NO_CACHING Then
            RaiseEvent NotifyProcessCommand(sender, MH, strInfo, status)
            Exit Sub
        End If

        If Trim(MH.strStatus) = "02" Then
            _Pending.Add(strInfo)
            If Not SuppressStatus Then ShowStatus("Receiving data (" & _Pending.Count.ToString & ")...")
        Else
            _Records = If(_Pending.Count = 0, New String() {Nothing}, _Pending.ToArray)
            _Pending.Clear()
            If Not SuppressStatus Then ShowStatus(Nothing)
            RaiseEvent NotifyReceiveComplete(sender, MH, strInfo, status)
        End If
    End Sub

    Public Sub ServerTimeout(ByVal sender As Object) Implements ISocketCallBack.ServerTimeout
        RaiseEvent NotifyServerTimeout(sender)
    End Sub

    Public Sub ErrorInfo(ByVal sender As Object, ByVal errorNumber As Integer, ByVal info As String) Implements ISocketCallBack.ErrorInfo
        RaiseEvent NotifyErrorInfo(sender, errorNumber, info)
    End Sub

    Private Sub ShowStatus(ByVal msg As String)
        Try
            If EntryPoint._mainForm IsNot Nothing AndAlso EntryPoint._mainForm.IsHandleCreated Then EntryPoint._mainForm.DisplayStatus(msg)
        Catch ex As Exception
        End Try
    End Sub

End Class
