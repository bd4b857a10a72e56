' Stand-in for the missing application server: the lookups the employee search screens load (job codes, salary schedules, pay names, linked pay schedules / deduction profiles / pay codes, work calendars, search-field definitions).
Namespace TELTANORSystem.StandIn

    ' Table LOOKUPS, one code a line: KIND|DISTRICT|FY|CODE|NAME|ABBREVIATION (district / FY blank = any).
    ' Kinds: JOBCODE, SALSCHED (code = schedule + model), PAYNAME, PAYSCHED, STATDED, PAYCODE, WORKCAL,
    ' SEARCHFLD (code = record type + field id, abbreviation = field type + length).
    Public Class SearchRoutes
        Const TBL = "LOOKUPS"

        Public Shared Sub RegisterRoutes()
            Server.Register("HRE", "PCTSUB", "12", "03", Sub(q, r) SendList(r, Find("JOBCODE", F(q, 1, 2), "", F(q, 3, 6)).Select(Function(c) c(1).PadLeft(2, "0"c) & Fld(c(3), 1, 6) & Fld(c(4), 1, 30) & Fld(c(5), 1, 8)), 46))
            Server.Register("HRE", "PCTSUB", "12", "01", Sub(q, r) SendList(r, Find("SALSCHED", F(q, 1, 2), F(q, 3, 2), "").Select(Function(c) c(1).PadLeft(2, "0"c) & Right(c(2), 2) & Fld(c(3), 1, 4) & Fld(c(4), 1, 30) & Fld(c(5), 1, 1)), 89))
            Server.Register("HRE", "HRXSUB", "12", "01", Sub(q, r) SendList(r, Find("PAYNAME", "", F(q, 1, 2), "").Select(Function(c) Right(c(2), 2) & Fld(c(3), 1, 6)), 58))
            Server.Register("HRE", "HRPPMN", "12", "13", Sub(q, r) SendList(r, Find("PAYSCHED", F(q, 1, 2), F(q, 3, 2), F(q, 6, 6)).Select(Function(c) Fld(c(3), 1, 6) & Fld(c(4), 1, 30)), 905))
            Server.Register("HRE", "HRPPMN", "12", "14", Sub(q, r) SendList(r, Find("STATDED", F(q, 1, 2), F(q, 3, 2), F(q, 6, 6)).Select(Function(c) Fld(c(3), 1, 6) & Fld(c(4), 1, 30)), 230))
            Server.Register("HRE", "HRPPMN", "12", "15", Sub(q, r) SendList(r, Find("PAYCODE", F(q, 1, 2), "", "").Select(Function(c) Fld(c(3), 1, 2) & Fld(c(4), 1, 30) & Fld(c(5), 1, 8) & Fld(c(3), 1, 2) & Fld(c(4), 1, 30)), 92))
            Server.Register("HRE", "HRPPMN", "12", "17", Sub(q, r) SendList(r, Find("WORKCAL", F(q, 1, 2), F(q, 3, 2), "").Select(Function(c) c(1).PadLeft(2, "0"c) & Right(c(2), 2) & Fld(c(3), 1, 4) & Fld(c(4), 1, 30)), 88))
            Server.Register("HRE", "HRELSX", "02", "10", Sub(q, r) SendList(r, Find("SEARCHFLD", "", "", "").Select(Function(c) Fld(c(3), 1, 8) & Fld(c(4), 1, 30) & Fld(c(4), 1, 20) & Fld(c(5), 1, 5)), 100))
        End Sub

        Private Shared Function F(q As ServerRequest, start As Integer, len As Integer) As String
            Return Fld(q.Message, start, len).Trim()
        End Function

        ' Codes of the kind for the district and fiscal year asked (numbers compare without leading zeros; the
        ' year by its last two digits), starting with the code asked, in code order.
        Private Shared Function Find(kind As String, district As String, fy As String, code As String) As List(Of String())
            Dim same = Function(stored As String, asked As String) asked = "" OrElse stored = "" OrElse Norm(stored) = Norm(asked)
            Return Store.Rows(TBL).Select(Function(l) l.Split("|"c)).
                Where(Function(c) c.Length >= 6 AndAlso c(0) = kind AndAlso same(c(1), district) AndAlso
                          (fy = "" OrElse c(2) = "" OrElse Right(c(2), 2) = Right(fy, 2)) AndAlso c(3).StartsWith(code)).
                OrderBy(Function(c) c(3)).ToList()
        End Function
    End Class

End Namespace
