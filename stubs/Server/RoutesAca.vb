' Stand-in for the missing application server: HRE/HRACA employer (ALE), 1095-C, covered-individual and benefit-table routes.
Namespace TELTANORSystem.StandIn

    Public Class AcaRoutes
        ' tables in the program's own layouts: The1095ALERecord (749), The1095CRecord (1009),
        ' OP09CIManager.ACA1095C_CI_TABLE (271), OP5Manager.ACA_BEN_TABLE (525)
        Friend Const ALE = "ACAALE", C95 = "ACA1095C", CI = "ACA1095CCI", BEN = "ACABENTABLE"

        Public Shared Sub RegisterRoutes()
            Server.Register("HRE", "HRACA", "07", "01", AddressOf GetAle)
            Server.Register("HRE", "HRACA", "07", "02", AddressOf PutAle)
            Server.Register("HRE", "HRACA", "07", "10", AddressOf TransInfo)
            Server.Register("HRE", "HRACA", "05", "01", AddressOf Get1095C)
            Server.Register("HRE", "HRACA", "05", "02", AddressOf Put1095C)
            Server.Register("HRE", "HRACA", "06", "01", AddressOf GetCovered)
            Server.Register("HRE", "HRACA", "06", "02", AddressOf PutCovered)
            Server.Register("HRE", "HRACA", "04", "03", AddressOf ListBenTables)
            Server.Register("HRE", "HRACA", "04", "01", AddressOf GetBenTable)
            Server.Register("HRE", "HRACA", "04", "02", AddressOf PutBenTable)
        End Sub

        ' 07/01: district(3) year(4); a blank district lists every district of the year, an unknown one is 04
        Shared Sub GetAle(q As ServerRequest, r As ServerReply)
            Dim d = Fld(q.Message, 1, 3), y = Fld(q.Message, 4, 4)
            Dim hits = Pick(ALE, True, 1, 3, d, 4, 4, y)
            If hits.Count = 0 AndAlso d.Trim() <> "" Then r.Fail("No employer record for district " & d & ", year " & y.Trim() & ".") : Return
            SendList(r, hits, 749)
        End Sub

        ' 07/02: district(3) year(4) .. mode(18), record from 39
        Shared Sub PutAle(q As ServerRequest, r As ServerReply)
            Dim m = q.Message, d = Fld(m, 1, 3), y = Fld(m, 4, 4)
            Dim rec = Stamp(Put(Put(Fld(m, 39, 749), 1, 3, d), 4, 4, y), q.User, 8)
            If Write(ALE, Find(ALE, 1, 3, d, 4, 4, y), Fld(m, 18, 1), rec, r) Then r.Done()
        End Sub

        ' 07/10: year(4) -> per district: district, name, year, authoritative 1094-C receipt and SID, last 1094-B and
        ' 1094-C receipt/SID/status, 1094-C and 1094-B options (97)
        Shared Sub TransInfo(q As ServerRequest, r As ServerReply)
            Dim rows = Pick(ALE, False, 4, 4, Fld(q.Message, 1, 4)).Select(Function(a) Fld(a, 1, 3) & Fld(a, 52, 50) & Fld(a, 4, 4) &
                Fld(a, 712, 12) & Fld(a, 724, 13) & Fld(a, 737, 13) & Fld(a, 41, 1) & Fld(a, 42, 1))
            SendList(r, rows, 97)
        End Sub

        ' 05/01: district(3) "EM" SSN(10) year(4); not found is 04
        Shared Sub Get1095C(q As ServerRequest, r As ServerReply)
            Dim m = q.Message, i = Find(C95, 1, 3, Fld(m, 1, 3), 6, 9, Fld(m, 6, 10), 16, 4, Fld(m, 16, 4))
            If i < 0 Then r.Fail("No 1095-C record for this employee in " & Fld(m, 16, 4).Trim() & ".") : Return
            SendList(r, Store.Rows(C95).GetRange(i, 1), 1009)
        End Sub

        ' 05/02: district(3) SSN(9) year(4) mode(17), record from 38
        Shared Sub Put1095C(q As ServerRequest, r As ServerReply)
            Dim m = q.Message, d = Fld(m, 1, 3), ssn = Fld(m, 4, 9), y = Fld(m, 13, 4)
            Dim rec = Keyed(Fld(m, 38, 1009), d, 9, ssn, y)
            If Write(C95, Find(C95, 1, 3, d, 6, 9, ssn, 16, 4, y), Fld(m, 17, 1), Stamp(rec, q.User, 20), r) Then r.Done()
        End Sub

        ' 06/01: district(3) "EM" SSN(10) year(4) -> the employee's covered individuals
        Shared Sub GetCovered(q As ServerRequest, r As ServerReply)
            Dim m = q.Message
            SendList(r, Pick(CI, False, 1, 3, Fld(m, 1, 3), 6, 10, Fld(m, 6, 10), 16, 4, Fld(m, 16, 4)), 271)
        End Sub

        ' 06/02: district(3) SSN(9) year(4) count(2) .. records from 39; the set sent replaces the stored set
        Shared Sub PutCovered(q As ServerRequest, r As ServerReply)
            Dim m = q.Message, d = Fld(m, 1, 3), ssn = Fld(m, 4, 9), y = Fld(m, 13, 4), n As Integer
            If Not Integer.TryParse(Fld(m, 17, 2), n) Then r.Fail("Bad record count '" & Fld(m, 17, 2) & "'.") : Return
            n = Math.Min(n, (m.Length - 38) \ 271)
            Dim keys() As Object = {1, 3, d, 6, 10, ssn, 16, 4, y}
            Dim old = Pick(CI, False, keys), rows = Store.Rows(CI), recs As New List(Of String)
            For i = 0 To n - 1
                Dim rec = Keyed(Fld(m, 39 + i * 271, 271), d, 10, ssn, y)
                ' an unchanged individual keeps its audit fields
                Dim same = old.FirstOrDefault(Function(o) Fld(o, 44, 228) = Fld(rec, 44, 228))
                recs.Add(If(same, Stamp(rec, q.User, 20)))
            Next
            rows.RemoveAll(Function(x) Hit(x, False, keys))
            rows.AddRange(recs)
            Store.Save(CI)
            SendText(r, n & " covered individual(s) saved.")
        End Sub

        ' a 1095-C or covered-individual record with its key: district(3), record type(2, "EM" when blank), SSN(9 or 10), year(4) at 16
        Friend Shared Function Keyed(rec As String, d As String, ssnLen As Integer, ssn As String, y As String) As String
            rec = Put(Put(Put(rec, 1, 3, d), 6, ssnLen, ssn), 16, 4, y)
            Return If(Fld(rec, 4, 2).Trim() = "", Put(rec, 4, 2, "EM"), rec)
        End Function

        ' 04/03: district(3) year(4) -> table id, EE pays, prorate base, prorate flag (51)
        Shared Sub ListBenTables(q As ServerRequest, r As ServerReply)
            Dim rows = Pick(BEN, False, 1, 3, Fld(q.Message, 1, 3), 4, 4, Fld(q.Message, 4, 4))
            SendList(r, rows.Select(Function(b) Fld(b, 8, 6) & Fld(b, 58, 24) & Fld(b, 38, 1)), 51)
        End Sub

        ' 04/01: district(3) year(4) table id(6)
        Shared Sub GetBenTable(q As ServerRequest, r As ServerReply)
            Dim m = q.Message, i = Find(BEN, 1, 3, Fld(m, 1, 3), 4, 4, Fld(m, 4, 4), 8, 6, Fld(m, 8, 6))
            If i < 0 Then r.Fail("Benefit table " & Fld(m, 8, 6).Trim() & " not found.") : Return
            SendList(r, Store.Rows(BEN).GetRange(i, 1), 525)
        End Sub

        ' 04/02: district(3) year(4) table id(6) mode(14), record from 35; answers a result text
        Shared Sub PutBenTable(q As ServerRequest, r As ServerReply)
            Dim m = q.Message, d = Fld(m, 1, 3), y = Fld(m, 4, 4), t = Fld(m, 8, 6), mode = Fld(m, 14, 1)
            Dim rec = Stamp(Put(Put(Put(Fld(m, 35, 525), 1, 3, d), 4, 4, y), 8, 6, t), q.User, 14)
            ' EE pays, prorate base and the 24 FTE bounds/values (12 each from 58) are kept as numbers: "0000001.0000" -> "      1.0000"
            For i = 0 To 25
                rec = Put(rec, 58 + 12 * i, 12, Amount(Fld(rec, 58 + 12 * i, 12)))
            Next
            If Write(BEN, Find(BEN, 1, 3, d, 4, 4, y, 8, 6, t), mode, rec, r) Then
                SendText(r, "Benefit table " & t.Trim() & If(mode = "A", " added.", If(mode = "D", " deleted.", " changed.")))
            End If
        End Sub

        ' a zero-filled number as the server shows it: leading zeros dropped, decimals kept, right-aligned; other text as it is
        Private Shared Function Amount(s As String) As String
            Dim t = s.Trim(), v As Decimal
            If Not Decimal.TryParse(t, Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, v) Then Return s
            Return v.ToString("F" & If(t.Contains("."), t.Length - t.IndexOf(".") - 1, 0), Globalization.CultureInfo.InvariantCulture).PadLeft(s.Length)
        End Function

    End Class

End Namespace
