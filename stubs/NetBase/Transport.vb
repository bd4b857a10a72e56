' Stand-in for the missing TELTANOR framework: the socket transport (callback interfaces, TELTANORSocketProxy) bound to the in-process stand-in server.
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    Public Interface ISocketCallBack
        Sub ProcessMessage(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, status As TELTANORSocketProxy.ServerRequestStatus)
        Sub ServerTimeout(sender As Object)
        Sub ErrorInfo(sender As Object, errorNumber As Integer, info As String)
    End Interface

    Public Interface IXDSCallBack
        Sub OnDoneGettingSettings(sender As Object, entries() As QSSXDSProxy.SettingsEntryNET)
        Sub OnDoneGettingMF(sender As Object)
    End Interface

    Public Interface IServerTimerCallBack
    End Interface

    Public Interface IClientServerStatusCallBack
    End Interface

    Public Class TELTANORSocketProxy

        Public Class MessageHeaderNET
            Public strTask_App As String = "", strTask_Module As String = "", strTask_Task As String = ""
            Public strCmd As String = "", strOption As String = "", strStatus As String = ""
            Public strRec_Size As String = "0000", strNum_Recs As String = "0000"
        End Class

        ' Handed on with every message; the program reads nothing of it.
        Public Class ServerRequestStatus
        End Class

        Public Property Name As String = "MAINSOCKET"
        Public Property TaskInfo As ServerTaskInfo
        Public Property CommandInfo As ServerCommandInfo
        Public Property ServerDataType As String = "QDBI"
        Public Property MyCallBack As ISocketCallBack

        Public Sub New(callback As ISocketCallBack)
            MyCallBack = callback
        End Sub

        Public Sub SendCommand(cmd As ServerCommandInfo)
            SendCommand(cmd.TaskInfo, cmd)
        End Sub

        ' Hands the request to the stand-in server and delivers every reply message, in order, to MyCallBack.
        Public Sub SendCommand(task As ServerTaskInfo, cmd As ServerCommandInfo)
            Dim req As New StandIn.ServerRequest With {
                .App = Trim(task.Task_App), .Module = Trim(task.Task_Module), .Task = Trim(task.Task_Task),
                .Cmd = Trim(cmd.Command), .Option = Trim(cmd.Option), .Status = If(cmd.Status, "00"), .Message = If(cmd.Message, ""),
                .RecordSize = If(String.IsNullOrEmpty(cmd.RecordSize), If(cmd.Message, "").Length.ToString("0000"), cmd.RecordSize),
                .User = TELTANORClass.UserName}
            Dim reply = StandIn.Server.Handle(req)
            TELTANORGlobal.AddStatus(1, String.Format("{0} {1}/{2} {3}/{4} -> {5}", Name, req.App, req.Module, req.Cmd, req.Option,
                                                      If(reply.Messages.Count = 0, "(none)", reply.Messages.Last().Status)))
            If MyCallBack Is Nothing Then Return
            For Each m In reply.Messages
                Dim mh As New MessageHeaderNET With {
                    .strTask_App = req.App, .strTask_Module = req.Module, .strTask_Task = req.Task,
                    .strCmd = req.Cmd, .strOption = If(m.Option, req.Option), .strStatus = m.Status,
                    .strRec_Size = m.RecSize.ToString("0000"), .strNum_Recs = m.NumRecs.ToString("0000")}
                MyCallBack.ProcessMessage(Me, mh, m.Info, New ServerRequestStatus)
            Next
        End Sub

        ' Every request is answered before SendCommand returns: there is no wait to reset.
        Public Sub ResetServerRespondFlag(value As Boolean)
        End Sub

        ' Server and port are not used: the stand-in server runs in this process.
        Public Shared Function GetAdditionalSocket(name As String, task As ServerTaskInfo, server As String, port As String, callback As ISocketCallBack) As TELTANORSocketProxy
            Return New TELTANORSocketProxy(callback) With {.Name = name, .TaskInfo = task}
        End Function
    End Class

End Namespace
