' Stand-in for the missing application server: the lookups the employee search screens load (job codes, salary schedules, pay names, linked pay schedules / deduction profiles / pay codes, work calendars, search-field definitions).
Namespace TELTANORSystem.StandIn

    ' Table LOOKUPS, one code a line: KIND|DISTRICT|FY|CODE|NAME|ABBREVIATION (district / FY blank = any).
    ' Kinds: JOBCODE, SALSCHED (code = schedule + model), PAYNAME, PAYSCHED, STATDED, PAYCODE, WORKCAL,
    ' SEARCHFLD (code = record type + field id, abbreviation = field type + length).
    Public Class SearchRoutes
        Const TBL = "LOOKUPS"

        Public Shared Sub RegisterRoutes()
            Server.Register("HRE", "PCTSUB", "12", "03", Sub(q, r) Reply(r, Find("JOBCODE", F(q, 1, 2), "", F(q, 3, 6)), 46, Function(c) c(1).PadLeft(2, "0"c) & P(c(3), 6) & P(c(4), 30) & P(c(5), 8)))
            Server.Register("HRE", "PCTSUB", "12", "01", Sub(q, r) Reply(r, Find("SALSCHED", F(q, 1, 2), F(q, 3, 2), ""), 89, Function(c) c(1).PadLeft(2, "0"c) & Right(c(2), 2) & P(c(3), 4) & P(c(4), 30) & P(c(5), 1)))
            Server.Register("HRE", "HRXSUB", "12", "01", Sub(q, r) Reply(r, Find("PAYNAME", "", F(q, 1, 2), ""), 58, Function(c) Right(c(2), 2) & P(c(3), 6)))
            Server.Register("HRE", "HRPPMN", "12", "13", Sub(q, r) Reply(r, Find("PAYSCHED", F(q, 1, 2), F(q, 3, 2), F(q, 6, 6)), 905, Function(c) P(c(3), 6) & P(c(4), 30)))
            Server.Register("HRE", "HRPPMN", "12", "14", Sub(q, r) Reply(r, Find("STATDED", F(q, 1, 2), F(q, 3, 2), F(q, 6, 6)), 230, Function(c) P(c(3), 6) & P(c(4), 30)))
            Server.Register("HRE", "HRPPMN", "12", "15", Sub(q, r) Reply(r, Find("PAYCODE", F(q, 1, 2), "", ""), 92, Function(c) P(c(3), 2) & P(c(4), 30) & P(c(5), 8) & P(c(3), 2) & P(c(4), 30)))
            Server.Register("HRE", "HRPPMN", "12", "17", Sub(q, r) Reply(r, Find("WORKCAL", F(q, 1, 2), F(q, 3, 2), ""), 88, Function(c) c(1).PadLeft(2, "0"c) & Right(c(2), 2) & P(c(3), 4) & P(c(4), 30)))
            Server.Register("HRE", "HRELSX", "02", "10", Sub(q, r) Reply(r, Find("SEARCHFLD", "", "", ""), 100, Function(c) P(c(3), 8) & P(c(4), 30) & P(c(4), 20) & P(c(5), 5)))
        End Sub

        Private Shared Function F(q As ServerRequest, start As Integer, len As Integer) As String
            Dim m = If(q.Message, "")
            Return If(start > m.Length, "", Mid(m, start, len)).Trim()
        End Function

        Private Shared Function P(s As String, len As Integer) As String
            Return If(s, "").PadRight(len).Substring(0, len)
        End Function

        ' Codes of the kind for the district and fiscal year asked (numbers compare without leading zeros; the
        ' year by its last two digits), starting with the code asked, in code order.
        Private Shared Function Find(kind As String, district As String, fy As String, code As String) As List(Of String())
            Dim same = Function(stored As String, asked As String) asked = "" OrElse stored = "" OrElse stored.TrimStart("0"c) = asked.TrimStart("0"c)
            Return Store.Rows(TBL).Select(Function(l) l.Split("|"c)).
                Where(Function(c) c.Length >= 6 AndAlso c(0) = kind AndAlso same(c(1), district) AndAlso
                          (fy = "" OrElse c(2) = "" OrElse Right(c(2), 2) = Right(fy, 2)) AndAlso c(3).StartsWith(code)).
                OrderBy(Function(c) c(3)).ToList()
        End Function

        ' Whole records of the size the caller splits by, in one block, then 03; nothing found is 03 without data.
        Private Shared Sub Reply(r As ServerReply, found As List(Of String()), size As Integer, record As Func(Of String(), String))
            r.Records(found.Select(record), size)
            r.Message("03", "", size, found.Count)
        End Sub
    End Class

End Namespace
