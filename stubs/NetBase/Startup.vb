' Stand-in for the missing TELTANOR framework: start-up (QSSStartup), command-line parsing (QSSCommandLineParser) and the exception manager (QSSExceptionManager).
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.StandIn

Namespace TELTANORSystem.TELTANORNetBase

    Public Class QSSStartup

        Private Shared _clientSocket As TELTANORSocketProxy

        ' "Connects": signs on the user named by env FENVAZO_USER or the USER argument (TESTUSER by default).
        Public Shared Sub QSSStartUp(showSplash As Boolean, retries As Integer, timeout As Integer)
            Dim user = Environment.GetEnvironmentVariable("FENVAZO_USER")
            If String.IsNullOrEmpty(user) AndAlso TELTANORGlobal.CmdLineDictionary.ContainsKey("USER") Then user = TELTANORGlobal.CmdLineDictionary("USER")
            TELTANORClass.SignOn(If(String.IsNullOrEmpty(user), "TESTUSER", user))
            TELTANORGlobal.AddStatus(0, "Signed on " & TELTANORClass.UserName & " district " & TELTANORClass.UserDiNo)
        End Sub

        Public Shared Sub SetupQCC()
        End Sub

        Public Sub SetupComms(ByRef task As ServerTaskInfo, appName As String, moduleName As String)
            ClientSocket.TaskInfo = task
        End Sub

        ' The main socket, bound to the socket callback registered when it was made.
        Public Shared ReadOnly Property ClientSocket As TELTANORSocketProxy
            Get
                If _clientSocket Is Nothing Then _clientSocket = New TELTANORSocketProxy(TELTANORGlobal.SocketCallBack)
                Return _clientSocket
            End Get
        End Property

        ' Hands all settings to the registered XDS callback (synchronously).
        Public Shared Sub GetSettings(user As String, app As String, [module] As String, task As String,
                                      entries As Object, b1 As Boolean, b2 As Boolean)
            Dim list = Store.Rows("SETTINGS").Select(Function(l) l.Split(New Char() {"|"c}, 3)).Where(Function(p) p.Length = 3).
                Select(Function(p) New QSSXDSProxy.SettingsEntryNET With {.Section = p(0), .Key = p(1), .Value = p(2)}).ToArray()
            If TELTANORGlobal.XDSCallBack IsNot Nothing Then TELTANORGlobal.XDSCallBack.OnDoneGettingSettings(Nothing, list)
        End Sub
    End Class

    Public Class QSSCommandLineParser

        Private Shared _pairs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ' Reads key=value / key="a b" pairs; a word without "=" continues the previous value. PORT and SID get defaults.
        Public Shared Function ParseCmdLineString(cmdLine As String) As Boolean
            Dim pairs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim m = System.Text.RegularExpressions.Regex.Matches(If(cmdLine, ""), "(\S+?)=(""[^""]*""|\S*)|(\S+)")
            Dim lastKey As String = Nothing
            For Each x As System.Text.RegularExpressions.Match In m
                If x.Groups(1).Success Then
                    lastKey = x.Groups(1).Value
                    pairs(lastKey) = x.Groups(2).Value.Trim(""""c)
                ElseIf lastKey IsNot Nothing Then
                    pairs(lastKey) &= " " & x.Groups(3).Value
                Else
                    Return False
                End If
            Next
            If pairs.Count = 0 Then Return False
            For Each k In {"PORT", "SID"}
                If Not pairs.ContainsKey(k) Then pairs(k) = TELTANORGlobal.GetQSSStringRes(k)
            Next
            _pairs = pairs
            Return True
        End Function

        Public Shared ReadOnly Property GetCmdLineKeyPairs As Dictionary(Of String, String)
            Get
                Return _pairs
            End Get
        End Property
    End Class

    Public Class QSSExceptionManager

        Public Shared Function GetExceptionDetail(ex As Exception) As String
            If ex Is Nothing Then Return ""
            Return String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} user {2}{3}{4}", Now, TELTANORGlobal.ApplicationFriendlyName,
                                 TELTANORClass.UserName, vbNewLine, ex.ToString())
        End Function

        Private Shared ReadOnly Property LogFile As String
            Get
                Return IO.Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "exceptions.log")
            End Get
        End Property

        Public Shared Sub LogException(ex As Exception, Optional showMessage As Boolean = False)
            Try
                IO.File.AppendAllText(LogFile, GetExceptionDetail(ex) & vbNewLine & vbNewLine)
            Catch
            End Try
        End Sub

        ' No mail host here: the report is written as a file to the user's "mail" folder.
        Public Shared Sub EmailException(ex As Exception)
            Dim folder = IO.Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "mail")
            IO.Directory.CreateDirectory(folder)
            IO.File.WriteAllText(IO.Path.Combine(folder, "exception-" & Now.ToString("yyyyMMdd-HHmmss-fff") & ".txt"), GetExceptionDetail(ex))
        End Sub
    End Class

End Namespace
