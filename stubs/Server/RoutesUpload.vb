' Stand-in for the missing application server: HRE/HRACA 03/01 and 03/02 bulk uploads (validate "N" or commit "Y").
Namespace TELTANORSystem.StandIn

    Public Class UploadRoutes
        Public Shared Sub RegisterRoutes()
            Server.Register("HRE", "HRACA", "03", "01", AddressOf MonthlyUpload)
            Server.Register("HRE", "HRACA", "03", "02", AddressOf CoveredUpload)
        End Sub

        ' header: count(2) mode(3) .. details from 24; Nothing (and a 04) when the header is bad
        Shared Function Details(q As ServerRequest, size As Integer, r As ServerReply) As List(Of String)
            Dim m = q.Message, n As Integer
            If Not Integer.TryParse(Fld(m, 1, 2), n) OrElse (Fld(m, 3, 1) <> "Y" AndAlso Fld(m, 3, 1) <> "N") Then
                r.Fail("Bad upload header '" & Fld(m, 1, 3) & "'.") : Return Nothing
            End If
            n = Math.Min(n, (m.Length - 23) \ size)
            Return Enumerable.Range(0, Math.Max(n, 0)).Select(Function(i) Fld(m, 24 + i * size, size)).ToList()
        End Function

        Shared Function Common(x As String, emp As String) As String
            If emp Is Nothing Then Return "Employee " & Fld(x, 4, 10).Trim() & " not found in district " & Fld(x, 1, 3)
            If Not IsDigits(Fld(x, 14, 4)) Then Return "Bad tax year '" & Fld(x, 14, 4) & "'"
            Return ""
        End Function

        Shared Function Dec(s As String, fmt As String) As String
            Return If(s = "", "", CDec(Val(s)).ToString(fmt, Globalization.CultureInfo.InvariantCulture))
        End Function

        ' 03/01 detail (531): district(3) EmpID(10) year(4) plan start(2), 12 months of 41: update flag(2, "X" = not
        ' supplied) Box 14(2) Box 15 amount(12) benefit table(6) FTE(12) Box 16(2) Box 17 zip(5)
        Shared Sub MonthlyUpload(q As ServerRequest, r As ServerReply)
            Dim rows = Details(q, 531, r)
            If rows Is Nothing Then Return
            Dim res As New List(Of String)
            For Each x In rows
                Dim emp = EmployeeRoutes.Employee(Fld(x, 1, 3), Fld(x, 4, 10)), msg = Common(x, emp)
                If msg = "" Then msg = CheckMonths(x)
                If msg = "" Then msg = If(Fld(q.Message, 3, 1) = "Y", ApplyMonths(x, emp, q.User), "Validate OK")
                res.Add(Fld(x, 4, 10) & msg)
            Next
            If Fld(q.Message, 3, 1) = "Y" Then Store.Save(AcaRoutes.C95)
            r.Records(res, 90)
            r.Done()
        End Sub

        Shared Function CheckMonths(x As String) As String
            Dim d = Fld(x, 1, 3), y = Fld(x, 14, 4), ps = Fld(x, 18, 2).Trim()
            If ps <> "" AndAlso Not (IsDigits(ps) AndAlso CInt(ps) <= 12) Then Return "Bad plan start month '" & ps & "'"
            For mo = 1 To 12
                Dim b = Fld(x, 20 + (mo - 1) * 41, 41), nm = MonthName(mo, True)
                Dim c14 = Fld(b, 3, 2).Trim(), amt = Fld(b, 5, 12).Trim(), tbl = Fld(b, 17, 6).Trim()
                Dim fte = Fld(b, 23, 12).Trim(), c16 = Fld(b, 35, 2).Trim(), zip = Fld(b, 37, 5).Trim()
                If Fld(b, 1, 2).Trim() = "X" Then Continue For
                If Fld(b, 1, 2).Trim() <> "" Then Return "Bad month flag '" & Fld(b, 1, 2) & "' for " & nm
                If c14 <> "" AndAlso Not CodeRoutes.HasCode(CodeRoutes.OFFER, y, c14) Then Return "Unknown offer of coverage code " & c14 & " for " & nm
                If c16 <> "" AndAlso Not CodeRoutes.HasCode(CodeRoutes.SAFE, y, c16) Then Return "Unknown safe harbor code " & c16 & " for " & nm
                If amt <> "" AndAlso Not IsNumeric(amt) Then Return "Bad Box 15 amount '" & amt & "' for " & nm
                If fte <> "" AndAlso Not IsNumeric(fte) Then Return "Bad FTE '" & fte & "' for " & nm
                If tbl <> "" AndAlso Find(AcaRoutes.BEN, 1, 3, d, 4, 4, y, 8, 6, tbl) < 0 Then Return "Unknown benefit table " & tbl & " for " & nm
                If zip <> "" AndAlso Not (zip.Length = 5 AndAlso IsDigits(zip)) Then Return "Bad Box 17 zip code '" & zip & "' for " & nm
            Next
            Return ""
        End Function

        ' writes the supplied months into the employee's 1095-C record, creating it from the employee when missing
        Shared Function ApplyMonths(x As String, emp As String, user As String) As String
            Dim d = Fld(x, 1, 3), y = Fld(x, 14, 4), ssn = Fld(emp, 4, 9), rows = Store.Rows(AcaRoutes.C95)
            Dim i = Find(AcaRoutes.C95, 1, 3, d, 6, 9, ssn, 16, 4, y), rec As String
            If i >= 0 Then
                rec = rows(i)
            Else
                rec = Put(AcaRoutes.Keyed(Space(1009), d, 9, ssn, y), 74, 2, "00")
                ' names and address from the employee: record position, employee position, length
                Dim f() As Integer = {532, 19, 30, 568, 49, 30, 604, 79, 30, 660, 286, 36, 696, 322, 36, 732, 358, 22, 754, 380, 2, 756, 382, 10}
                For j = 0 To f.Length - 1 Step 3
                    rec = Put(rec, f(j), f(j + 2), Fld(emp, f(j + 1), f(j + 2)))
                Next
                rec = Put(Put(rec, 942, 2, "00"), 944, 5, "00000")
            End If
            If Fld(x, 18, 2).Trim() <> "" Then rec = Put(rec, 74, 2, Fld(x, 18, 2))
            For k = 0 To 11
                Dim b = Fld(x, 20 + k * 41, 41)
                If Fld(b, 1, 2).Trim() = "X" Then Continue For
                rec = Put(Put(Put(rec, 76 + 2 * k, 2, Fld(b, 3, 2)), 100 + 2 * k, 2, Fld(b, 35, 2)), 124 + 12 * k, 12, Dec(Fld(b, 5, 12).Trim(), "0.00").PadLeft(12))
                rec = Put(Put(Put(rec, 268 + 6 * k, 6, Fld(b, 17, 6)), 340 + 12 * k, 12, Dec(Fld(b, 23, 12).Trim(), "0.0000").PadLeft(12)), 950 + 5 * k, 5, Fld(b, 37, 5))
            Next
            rec = Stamp(rec, user, 20)
            If i >= 0 Then rows(i) = rec : Return "record updated in db successfully"
            rows.Add(rec)
            Return "record imported to db successfully"
        End Function

        ' 03/02 detail (197): district(3) EmpID(10) year(4) last(36) first(36) middle(36) suffix(20) covered SSN(10)
        ' birth date(10, as imported) Jan..Dec flags(12); an employee's rows are written all or none
        Shared Sub CoveredUpload(q As ServerRequest, r As ServerReply)
            Dim rows = Details(q, 197, r)
            If rows Is Nothing Then Return
            Dim msgs = rows.Select(Function(x) CheckCovered(x)).ToList()
            For i = 0 To rows.Count - 1
                ' the screen shows one result per EmpID, so an employee's first failure stands for all its rows
                Dim id = Norm(Fld(rows(i), 4, 10))
                Dim bad = msgs.Where(Function(t, j) t <> "" AndAlso Norm(Fld(rows(j), 4, 10)) = id).FirstOrDefault()
                If bad IsNot Nothing Then msgs(i) = bad
            Next
            For i = 0 To rows.Count - 1
                If msgs(i) = "" Then msgs(i) = If(Fld(q.Message, 3, 1) = "Y", ApplyCovered(rows(i), q.User), "Validate OK")
            Next
            If Fld(q.Message, 3, 1) = "Y" Then Store.Save(AcaRoutes.CI)
            r.Records(rows.Select(Function(x, i) Fld(x, 4, 10) & msgs(i)), 90)
            r.Done()
        End Sub

        ' CCYYMMDD, "" when blank, Nothing when not a date
        Shared Function BirthDate(s As String) As String
            Dim dt As Date
            s = s.Trim()
            If s = "" Then Return ""
            If Date.TryParseExact(s, {"MM/dd/yyyy", "M/d/yyyy", "yyyy-MM-dd", "yyyyMMdd", "MMddyyyy", "MM-dd-yyyy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then Return dt.ToString("yyyyMMdd")
            Return Nothing
        End Function

        Shared Function CheckCovered(x As String) As String
            Dim msg = Common(x, EmployeeRoutes.Employee(Fld(x, 1, 3), Fld(x, 4, 10))), ssn = Fld(x, 146, 10).Trim(), dob = BirthDate(Fld(x, 156, 10))
            If msg <> "" Then Return msg
            If Fld(x, 18, 36).Trim() = "" OrElse Fld(x, 54, 36).Trim() = "" Then Return "Covered individual needs a first and last name"
            If ssn <> "" AndAlso Not IsDigits(ssn) Then Return "Bad covered SSN '" & ssn & "'"
            If dob Is Nothing Then Return "Bad birth date '" & Fld(x, 156, 10).Trim() & "'"
            If ssn.Trim("0"c) = "" AndAlso dob = "" Then Return "Covered individual needs an SSN or a birth date"
            For mo = 1 To 12
                If " YNX".IndexOf(Fld(x, 165 + mo, 1).ToUpperInvariant()) < 0 Then Return "Bad month flag '" & Fld(x, 165 + mo, 1) & "' for " & MonthName(mo, True)
            Next
            Return ""
        End Function

        ' adds the individual to the employee's set, or updates the one with the same SSN (or name and birth date)
        Shared Function ApplyCovered(x As String, user As String) As String
            Dim d = Fld(x, 1, 3), y = Fld(x, 14, 4), emp = EmployeeRoutes.Employee(d, Fld(x, 4, 10)), ssn = Fld(x, 146, 10).Trim()
            Dim rec = AcaRoutes.Keyed(Space(271), d, 10, Fld(emp, 4, 9), y)
            rec = Put(Put(Put(Put(rec, 64, 36, Fld(x, 18, 36)), 100, 36, Fld(x, 54, 36)), 136, 36, Fld(x, 90, 36)), 172, 20, Fld(x, 126, 20))
            rec = Put(Put(Put(rec, 192, 10, If(ssn = "", "", ssn.PadLeft(10, "0"c))), 202, 8, BirthDate(Fld(x, 156, 10))), 210, 12, Fld(x, 166, 12).ToUpperInvariant())
            Dim rows = Store.Rows(AcaRoutes.CI), i = rows.FindIndex(Function(o) Hit(o, False, {1, 3, d, 6, 10, Fld(emp, 4, 9), 16, 4, y}) AndAlso
                If(ssn.Trim("0"c) <> "", Norm(Fld(o, 192, 10)) = Norm(ssn), Norm(Fld(o, 64, 72)) = Norm(Fld(rec, 64, 72)) AndAlso Fld(o, 202, 8) = Fld(rec, 202, 8)))
            rec = Stamp(rec, user, 20)
            If i >= 0 Then rows(i) = Put(rec, 44, 1, Fld(rows(i), 44, 1)) : Return "record updated in db successfully"
            rows.Add(rec)
            Return "record imported to db successfully"
        End Function

    End Class

End Namespace
