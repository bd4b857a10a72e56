' Stand-in for the missing application server: request/reply objects, the route table and the dispatcher.
Namespace TELTANORSystem.StandIn

    Public Class ServerRequest
        Public App As String = "", [Module] As String = "", Task As String = ""
        Public Cmd As String = "", [Option] As String = "", Status As String = "00"
        Public Message As String = "", RecordSize As String = "0000", User As String = ""
    End Class

    Public Class ServerReply
        Public Class Msg
            Public Status As String, Info As String, RecSize As Integer, NumRecs As Integer
            Public [Option] As String   ' Nothing: the header echoes the request's option
        End Class
        Public ReadOnly Messages As New List(Of Msg)

        ' opt: a header option other than the request's (the job menu's 03/00 job number)
        Public Sub Message(status As String, info As String, recSize As Integer, numRecs As Integer, Optional opt As String = Nothing)
            Messages.Add(New Msg With {.Status = status, .Info = If(info, ""), .RecSize = recSize, .NumRecs = numRecs, .Option = opt})
        End Sub
        Public Sub Data(info As String, recSize As Integer, numRecs As Integer)
            Message("02", info, recSize, numRecs)
        End Sub
        Public Sub Records(recs As IEnumerable(Of String), recSize As Integer)
            Dim l = recs.Select(Function(r) Fld(r, 1, recSize)).ToList()
            If l.Count > 0 Then Data(String.Concat(l), recSize, l.Count)
        End Sub
        ' The final header carries the record size of the data sent before it (callers split the records by it).
        Private Function LastSize() As Integer
            Dim d = Messages.LastOrDefault(Function(m) m.Status = "02")
            Return If(d Is Nothing, 0, d.RecSize)
        End Function
        Public Sub Done(Optional info As String = "")
            Message("03", info, LastSize(), 0)
        End Sub
        Public Sub Fail(info As String)
            Message("04", info, LastSize(), 0)
        End Sub
    End Class

    Public Delegate Sub RouteHandler(req As ServerRequest, reply As ServerReply)

    Public Class Server
        Private Shared ReadOnly Routes As New Dictionary(Of String, RouteHandler)(StringComparer.OrdinalIgnoreCase)

        Shared Sub New()
            ' each route file's RegisterRoutes is listed here
            XdsRoutes.RegisterRoutes()
            AcaRoutes.RegisterRoutes()
            UploadRoutes.RegisterRoutes()
            CodeRoutes.RegisterRoutes()
            ProsetRoutes.RegisterRoutes()
            EmployeeRoutes.RegisterRoutes()
            JobRoutes.RegisterRoutes()
            SearchRoutes.RegisterRoutes()
        End Sub

        Private Shared Function Key(app As String, [module] As String, cmd As String, opt As String) As String
            Return Trim(app) & "/" & Trim([module]) & "/" & Trim(cmd) & "/" & Trim(opt)
        End Function

        Public Shared Sub Register(app As String, [module] As String, cmd As String, opt As String, handler As RouteHandler)
            Routes(Key(app, [module], cmd, opt)) = handler
        End Sub

        Public Shared Function Handle(req As ServerRequest) As ServerReply
            Dim reply As New ServerReply
            Dim h As RouteHandler = Nothing
            If Routes.TryGetValue(Key(req.App, req.Module, req.Cmd, req.Option), h) Then
                Try
                    h(req, reply)
                Catch ex As Exception
                    reply.Fail("server error: " & ex.Message)
                End Try
            Else
                reply.Fail("no route " & Key(req.App, req.Module, req.Cmd, req.Option))
            End If
            Return reply
        End Function
    End Class

    Public Class Store
        Private Shared ReadOnly Tables As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)

        Public Shared ReadOnly Property DataFolder As String
            Get
                Dim env = Environment.GetEnvironmentVariable("FENVAZO_DATA")
                If Not String.IsNullOrEmpty(env) Then Return env
                Dim asm = If(Reflection.Assembly.GetEntryAssembly(), GetType(Store).Assembly)
                Return IO.Path.Combine(IO.Path.GetDirectoryName(asm.Location), "data")
            End Get
        End Property

        Private Shared Function FileOf(table As String) As String
            Return IO.Path.Combine(DataFolder, table & ".txt")
        End Function

        Public Shared Function Rows(table As String) As List(Of String)
            SyncLock Tables
                Dim l As List(Of String) = Nothing
                If Not Tables.TryGetValue(table, l) Then
                    l = New List(Of String)
                    If IO.File.Exists(FileOf(table)) Then
                        l.AddRange(IO.File.ReadAllLines(FileOf(table)).Where(Function(s) s.Trim() <> ""))
                    End If
                    Tables(table) = l
                End If
                Return l
            End SyncLock
        End Function

        Public Shared Sub Save(table As String)
            SyncLock Tables
                IO.Directory.CreateDirectory(DataFolder)
                IO.File.WriteAllLines(FileOf(table), Rows(table))
            End SyncLock
        End Sub

    End Class
End Namespace
