' Stand-in for the missing application server: helpers shared by the ACA data routes (fixed-width slices, key search, A/U/D writes, audit stamps).
Namespace TELTANORSystem.StandIn

    Friend Module RouteKit

        ' 1-based slice of a fixed-width record, space-filled past its end
        Function Fld(s As String, start As Integer, len As Integer) As String
            s = If(s, "")
            Return If(start > s.Length, "", Mid(s, start, len)).PadRight(len)
        End Function

        ' the record with value written (space-filled or cut) at start..start+len-1
        Function Put(s As String, start As Integer, len As Integer, value As String) As String
            s = If(s, "").PadRight(start + len - 1)
            Return s.Substring(0, start - 1) & If(value, "").PadRight(len).Substring(0, len) & s.Substring(start + len - 1)
        End Function

        Function IsDigits(s As String) As Boolean
            Return s <> "" AndAlso s.All(Function(c) c >= "0"c AndAlso c <= "9"c)
        End Function

        ' key value as compared: trimmed, upper case, all-digit values without leading zeros ("001" = "01" = "1")
        Function Norm(s As String) As String
            s = If(s, "").Trim().ToUpperInvariant()
            If IsDigits(s) Then s = s.TrimStart("0"c) : If s = "" Then s = "0"
            Return s
        End Function

        ' keys are (start, length, value) triples; with wild a blank value matches anything
        Function Hit(r As String, wild As Boolean, keys() As Object) As Boolean
            For i = 0 To keys.Length - 1 Step 3
                Dim v = CStr(keys(i + 2))
                If wild AndAlso v.Trim() = "" Then Continue For
                If Norm(Fld(r, CInt(keys(i)), CInt(keys(i + 1)))) <> Norm(v) Then Return False
            Next
            Return True
        End Function

        Function Pick(table As String, wild As Boolean, ParamArray keys() As Object) As List(Of String)
            Return Store.Rows(table).Where(Function(r) Hit(r, wild, keys)).ToList()
        End Function

        Function Find(table As String, ParamArray keys() As Object) As Integer
            Return Store.Rows(table).FindIndex(Function(r) Hit(r, False, keys))
        End Function

        ' who and when: user (8), date CCYYMMDD, time HHMMSShh, back to back from pos
        Function Stamp(rec As String, user As String, pos As Integer) As String
            Dim n = Now
            Return Put(rec, pos, 24, If(user, "").PadRight(8).Substring(0, 8) & n.ToString("yyyyMMdd") & n.ToString("HHmmssff"))
        End Function

        ' mode A adds (refused if the key exists), U replaces, D deletes (refused if it does not); a refusal answers 04
        Function Write(table As String, idx As Integer, mode As String, rec As String, reply As ServerReply) As Boolean
            Dim rows = Store.Rows(table)
            Select Case mode
                Case "A"
                    If idx >= 0 Then reply.Fail("Record already exists.") : Return False
                    rows.Add(rec)
                Case "U", "D"
                    If idx < 0 Then reply.Fail("Record not found.") : Return False
                    If mode = "U" Then rows(idx) = rec Else rows.RemoveAt(idx)
                Case Else
                    reply.Fail("Unknown update mode '" & mode & "'.") : Return False
            End Select
            Store.Save(table)
            Return True
        End Function

        ' whole records in one 02 block, then 03 carrying the record size and count (cache-mode callers split on it)
        Sub SendList(reply As ServerReply, recs As IEnumerable(Of String), size As Integer)
            reply.Records(recs, size)
            reply.Message("03", "", size, recs.Count())
        End Sub

        ' a result text as the only record (Records(0) of a cache-mode caller), then 03
        Sub SendText(reply As ServerReply, text As String)
            SendList(reply, {text}, text.Length)
        End Sub

    End Module

End Namespace
