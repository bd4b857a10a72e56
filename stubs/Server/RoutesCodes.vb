' Stand-in for the missing application server: HRE/HRACA 08/01-08/06 class codes (by district), offer-of-coverage and safe-harbor codes (by year).
Namespace TELTANORSystem.StandIn

    Public Class CodeRoutes
        ' Tables in the layouts of TXI_M_ACA_CLASS_CODE, TXI_M_ACA_OFF_OF_COV and TXI_M_ACA_SAF_HARBOR: key 1 (district or tax
        ' year, zero-filled), key 2 (the code; a class code zero-filled), name 30, abbreviation 8, audit id, date, time (8 each).
        Friend Const OFFER = "ACAOFFEROFCOV", SAFE = "ACASAFEHARBOR"
        Private Shared ReadOnly Kinds As New Dictionary(Of String, (Len1 As Integer, Len2 As Integer, Zero2 As Boolean)) From {
            {"ACACLASSCODE", (3, 4, True)}, {OFFER, (4, 2, False)}, {SAFE, (4, 2, False)}}

        Public Shared Sub RegisterRoutes()
            For Each t In {({"ACACLASSCODE", "01", "02"}), ({OFFER, "03", "04"}), ({SAFE, "05", "06"})}
                Dim table = t(0)
                Server.Register("HRE", "HRACA", "08", t(1), Sub(q, r) List(table, q, r))
                Server.Register("HRE", "HRACA", "08", t(2), Sub(q, r) Change(table, q, r))
            Next
        End Sub

        ' key 1 equal, and key 2 equal unless blank
        Private Shared Function Matches(table As String, rec As String, key1 As String, key2 As String) As Boolean
            Dim k = Kinds(table)
            Return Hit(rec, False, {1, k.Len1, key1}) AndAlso (key2.Trim() = "" OrElse Hit(rec, False, {1 + k.Len1, k.Len2, key2}))
        End Function

        ' is the offer-of-coverage / safe-harbor code defined for the year (used by the upload checks)
        Friend Shared Function HasCode(table As String, year As String, code As String) As Boolean
            Return Store.Rows(table).Any(Function(x) Matches(table, x, year, code))
        End Function

        ' request: key 1, key 2 (blank = every code of key 1)
        Private Shared Sub List(table As String, q As ServerRequest, r As ServerReply)
            Dim k = Kinds(table), key1 = Fld(q.Message, 1, k.Len1), key2 = Fld(q.Message, 1 + k.Len1, k.Len2)
            SendList(r, Store.Rows(table).Where(Function(x) Matches(table, x, key1, key2)), k.Len1 + k.Len2 + 62)
        End Sub

        ' request: key 1, key 2, mode (A/U/D), 20 blank, then the record
        Private Shared Sub Change(table As String, q As ServerRequest, r As ServerReply)
            Dim m = q.Message, k = Kinds(table), key1 = Fld(m, 1, k.Len1), key2 = Fld(m, 1 + k.Len1, k.Len2), at = k.Len1 + k.Len2 + 1
            If key2.Trim() = "" Then r.Fail("A code is required.") : Return
            Dim zeros = Function(s As String) If(s.Trim() = "", "", s.Trim().PadLeft(s.Length, "0"c))
            Dim rec = Put(Put(Fld(m, at + 21, at + 61), 1, k.Len1, zeros(key1)), 1 + k.Len1, k.Len2, If(k.Zero2, zeros(key2), key2))
            Dim idx = Store.Rows(table).FindIndex(Function(x) Matches(table, x, key1, key2))
            If Write(table, idx, Fld(m, at, 1), Stamp(rec, q.User, at + 38), r) Then r.Done()
        End Sub

    End Class

End Namespace
