' Stand-in for the missing application server: job submission (QCC/QJS 03/01 from the job menu, HRE/HRXSUB 04/01 job streams) and the user's employee lists (HRE/HRELST 01/01).
Namespace TELTANORSystem.StandIn

    Public Class JobRoutes
        ' JOBS: one line per submitted job, "number|yyyy-MM-dd HH:mm:ss|user|route|stream|request text"
        Const TBL = "JOBS", LINE = 128

        ' The fields of each report stream's request after the common head (name, width, count), as the screens build them.
        Private Shared ReadOnly Layouts As New Dictionary(Of String, Object()())(StringComparer.OrdinalIgnoreCase) From {
            {"T95070ST", {({"TITLE", 30, 1}), ({"FORMAT", 1, 1}), ({"EXTRACT", 1, 1}), ({"FORMFLAG", 1, 1})}},
            {"T95050ST", {({"TITLE", 30, 1}), ({"INCLUDE", 1, 1}), ({"FORMAT", 1, 1}), ({"CLASS", 9, 10}), ({"BU", 2, 10}), ({"EMPTYPE", 2, 10}),
                          ({"PAYCODE", 2, 10}), ({"EMPLIST", 8, 1}), ({"EMPID", 9, 20}), ({"EXTRACT", 1, 1}), ({"FORMFLAG", 1, 1})}},
            {"T95060ST", {({"TITLE", 30, 1}), ({"IGNOREBEFORE", 10, 1}), ({"LASTPAID", 1, 1}), ({"PAYROLL", 1, 1}), ({"BENEFITS", 1, 1}),
                          ({"CLASS", 9, 10}), ({"BU", 2, 10}), ({"EMPTYPE", 2, 10}), ({"PAYCODE", 2, 10}), ({"EMPLIST", 8, 1}), ({"EMPID", 9, 20})}}}

        ' The fields a stream cannot run without (name, what the user sees).
        Private Shared ReadOnly Required As New Dictionary(Of String, String(,))(StringComparer.OrdinalIgnoreCase) From {
            {"T95070ST", {{"FORMAT", "Report format"}, {"EXTRACT", "Extract"}}},
            {"T95050ST", {{"FORMAT", "Report format"}, {"EXTRACT", "Extract"}, {"FORMFLAG", "Form flag"}}}}

        Public Shared Sub RegisterRoutes()
            Server.Register("QCC", "QJS", "03", "01", AddressOf MenuJob)
            Server.Register("HRE", "HRXSUB", "04", "01", AddressOf StreamJob)
            Server.Register("HRE", "HRELST", "01", "01", Sub(q, r)
                                                              r.Records(Store.Rows("EMPLIST"), 80)
                                                              r.Done()
                                                          End Sub)
        End Sub

        ' Records the job and gives it the next number.
        Private Shared Function NewJob(q As ServerRequest, stream As String) As String
            Dim rows = Store.Rows(TBL), n As Integer = 1000
            For Each r In rows
                Dim k As Integer
                If Integer.TryParse(r.Split("|"c)(0), k) Then n = Math.Max(n, k)
            Next
            Dim num = (n + 1).ToString()
            rows.Add(String.Join("|", num, Now.ToString("yyyy-MM-dd HH:mm:ss"), q.User, q.App & "/" & q.Module & " " & q.Cmd & "/" & q.Option,
                                 stream, If(q.Message, "").TrimEnd()))
            Store.Save(TBL)
            Return num
        End Function

        Private Shared Function Script(num As String, q As ServerRequest, stream As String, vars As List(Of (Key As String, Value As String))) As List(Of String)
            Dim s As New List(Of String) From {
                "!JOB " & If(stream = "", "QJSMENU", stream) & "," & q.User & ".ACA",
                "!COMMENT JOB " & num & " SUBMITTED " & Now.ToString("yyyy-MM-dd HH:mm") & " BY " & q.User}
            For Each v In vars
                If v.Value.Trim() <> "" Then s.Add("!SETVAR " & v.Key.PadRight(14) & """" & v.Value.Trim() & """")
            Next
            If stream <> "" Then s.Add("!RUN " & stream)
            s.Add("!EOJ")
            Return s
        End Function

        ' Job menu launch (payload: the menu entry, may be empty): 03/00 with the job number, the script as 03/01 02 blocks, then 03.
        Shared Sub MenuJob(q As ServerRequest, r As ServerReply)
            Dim u = Store.Rows("USERS").Select(Function(x) (x & "||||").Split("|"c)).FirstOrDefault(Function(p) String.Equals(p(0).Trim(), q.User, StringComparison.OrdinalIgnoreCase))
            Dim vars As New List(Of (Key As String, Value As String)) From {("MENUENTRY", If(Trim(q.Message) = "", "(none)", q.Message))}
            If u IsNot Nothing Then vars.AddRange({("DIST", u(1)), ("YEAR", u(2)), ("SITE", u(3))})
            Dim num = NewJob(q, "")
            r.Message("02", num.PadRight(10), 10, 1, "00")
            r.Records(Script(num, q, "", vars), LINE)
            r.Done()
        End Sub

        ' Job stream (a report request: dist 3, year 4, site 4, stream 30, selected district 3, reporting year 4, then the
        ' stream's own fields): 03 with the job number, the script as 02 blocks before it.
        Shared Sub StreamJob(q As ServerRequest, r As ServerReply)
            Dim m = If(q.Message, "").PadRight(4000)
            Dim stream = Trim(m.Substring(11, 30)), name = stream.Split({".!"}, StringSplitOptions.None)(0)
            If name = "" Then r.Fail("No job stream in the request.") : Return
            Dim vars As New List(Of (Key As String, Value As String)) From {
                ("USERDIST", m.Substring(0, 3)), ("USERYEAR", m.Substring(3, 4)), ("SITE", m.Substring(7, 4)), ("DIST", m.Substring(41, 3)), ("YEAR", m.Substring(44, 4))}
            Dim layout As Object()() = Nothing, pos = 48
            If Layouts.TryGetValue(name, layout) Then
                For Each f In layout
                    For i = 1 To CInt(f(2))
                        vars.Add((CStr(f(0)) & If(CInt(f(2)) > 1, i.ToString(), ""), m.Substring(pos, CInt(f(1)))))
                        pos += CInt(f(1))
                    Next
                Next
            Else
                vars.Add(("PARMS", m.Substring(pos).TrimEnd()))
            End If
            Dim req As String(,) = Nothing
            If Required.TryGetValue(name, req) Then
                For i = 0 To req.GetUpperBound(0)
                    Dim k = req(i, 0)
                    If vars.First(Function(v) v.Key = k).Value.Trim() = "" Then r.Fail(req(i, 1) & " is required for " & name & ".") : Return
                Next
            End If
            Dim num = NewJob(q, stream)
            r.Records(Script(num, q, name, vars), LINE)
            r.Done(num.PadRight(10))
        End Sub

    End Class

End Namespace
