' Stand-in for the missing application server: employee search, employees by key and the add-duplicate check (HRE/HRELSX 02/01-03).
Namespace TELTANORSystem.StandIn

    ''' <summary>
    ''' Table EMPLOYEES, one employee a line (positions 1-based):
    ''' 1-285 the program's Employee.EMP_DATA reply record: district 1-2, "0" 3, SSN 4-12, external
    ''' reference 13-18, last/first/middle/preferred name 19/49/79/109, previous last/first/middle
    ''' name 139/169/199 (30 each), employee type 229-230, terminated flag 231 ("T" = terminated),
    ''' termination date 232-239 (CCYYMMDD), termination reason 240-241, gender 242, work location
    ''' 243-246, work phone area 247-249 / number 250-256 / extension 257-266, bargaining unit
    ''' 267-268, report code 269-270, leave group 271-272, SEID flag 273, SEID 274-283, rehire flag
    ''' 284, pay flag 285;
    ''' then address 1 286-321, address 2 322-357, city 358-379, state 380-381, zip 382-391;
    ''' then hire 392-399, rehire 400-407, original hire 408-415, birth 416-423 (CCYYMMDD), ACA class
    ''' current 424-427 / previous 428-431 / model 432-435, job code 436-441, job category 442-445,
    ''' pay location 446-449, retirement system 450-451, pay code 452-453, control group 454-457,
    ''' ethnic 458-459, race/ethnic 460-461, race 462-464, home phone area 465-467 / number 468-474.
    ''' </summary>
    Public Class EmployeeRoutes
        Friend Const EMP = "EMPLOYEES", REPLY_SIZE = 285

        Public Shared Sub RegisterRoutes()
            Server.Register("HRE", "HRELSX", "02", "01", AddressOf SearchRoute)
            Server.Register("HRE", "HRELSX", "02", "02", AddressOf ByKeysRoute)
            Server.Register("HRE", "HRELSX", "02", "03", AddressOf DuplicateCheckRoute)
        End Sub

        ' code criteria: spec operator position (0 = none, always "equals"), first value, count, width; EMPLOYEES position, width
        Private Shared ReadOnly CodesEx(,) As Integer = {
            {51, 53, 10, 2, 229, 2}, {73, 75, 10, 4, 243, 4}, {365, 367, 10, 6, 436, 6}, {427, 429, 10, 4, 442, 4},
            {469, 471, 10, 4, 446, 4}, {511, 513, 10, 2, 450, 2}, {533, 535, 10, 2, 452, 2}, {555, 557, 10, 4, 454, 4},
            {597, 599, 10, 2, 269, 2}, {619, 621, 10, 2, 267, 2}, {661, 663, 10, 2, 458, 2}, {837, 839, 10, 2, 271, 2},
            {880, 882, 10, 2, 240, 2}, {912, 914, 10, 2, 460, 2}, {934, 936, 10, 3, 462, 3}}
        Private Shared ReadOnly CodesOld(,) As Integer = {
            {0, 51, 1, 2, 229, 2}, {0, 53, 1, 4, 243, 4}, {0, 307, 1, 6, 436, 6}, {0, 313, 1, 4, 442, 4},
            {0, 317, 1, 4, 446, 4}, {0, 321, 1, 2, 450, 2}, {0, 323, 1, 2, 452, 2}, {0, 325, 1, 4, 454, 4},
            {0, 329, 1, 2, 269, 2}, {0, 331, 1, 2, 267, 2}, {0, 353, 1, 2, 458, 2}, {0, 497, 1, 2, 271, 2},
            {0, 520, 1, 2, 240, 2}}
        ' date ranges MM/dd/yyyy (or MM/dd when the last column is 1): spec start, spec end; EMPLOYEES date position
        Private Shared ReadOnly DatesEx(,) As Integer = {
            {115, 125, 392, 0}, {135, 145, 400, 0}, {155, 165, 408, 0}, {175, 185, 416, 0}, {195, 200, 416, 1}, {860, 870, 232, 0}}
        Private Shared ReadOnly DatesOld(,) As Integer = {
            {57, 67, 392, 0}, {77, 87, 400, 0}, {97, 107, 408, 0}, {117, 127, 416, 0}, {137, 142, 416, 1}, {500, 510, 232, 0}}
        ' text that must begin the stored value: spec position, width; EMPLOYEES position, width
        Private Shared ReadOnly TextsEx(,) As Integer = {
            {697, 30, 286, 36}, {727, 18, 358, 22}, {745, 2, 380, 2}, {747, 10, 382, 10}, {757, 3, 465, 3},
            {760, 7, 468, 7}, {767, 3, 247, 3}, {770, 7, 250, 7}, {777, 10, 257, 10}}
        Private Shared ReadOnly TextsOld(,) As Integer = {
            {357, 30, 286, 36}, {387, 18, 358, 22}, {405, 2, 380, 2}, {407, 10, 382, 10}, {417, 3, 465, 3},
            {420, 7, 468, 7}, {427, 3, 247, 3}, {430, 7, 250, 7}, {437, 10, 257, 10}}

        ' the employee of district d whose SSN (an id of 9 characters) or else external reference is id; Nothing when none
        Friend Shared Function Employee(d As String, id As String) As String
            id = id.Trim()
            Return Store.Rows(EMP).FirstOrDefault(Function(e) Hit(e, False, {1, 2, d, If(id.Length = 9, 4, 13), If(id.Length = 9, 9, 6), id}))
        End Function

        ' whole records, at most 28 (7980 characters) a block, then 03 with the record size and count
        Private Shared Sub SendEmployees(reply As ServerReply, rows As List(Of String), empty As String)
            If rows.Count = 0 Then reply.Fail(empty) : Return
            For i As Integer = 0 To rows.Count - 1 Step 28
                reply.Records(rows.Skip(i).Take(28), REPLY_SIZE)
            Next
            reply.Message("03", "", REPLY_SIZE, rows.Count)
        End Sub

        ' 02/01: message = the program's EMPLOYEE_SEARCH_SPEC(_EX).ToString(True): type 1, district 2, category 2
        ' (ER/SS/NM/FN), value 40, terminated flag 1 (" " active, "I" all, "O" terminated only), coverage 1,
        ' FY 2 = 49 characters; longer specs add the advanced filters (546 = the older spec, 1244+ = _EX).
        Private Shared Sub SearchRoute(req As ServerRequest, reply As ServerReply)
            Dim spec = If(req.Message, "")
            Dim hits = Store.Rows(EMP).Where(Function(r) Matches(r, spec)).ToList()
            hits.Sort(Function(a, b) String.Compare(Fld(a, 19, 60) & Fld(a, 1, 12), Fld(b, 19, 60) & Fld(b, 1, 12), StringComparison.OrdinalIgnoreCase))
            SendEmployees(reply, hits, "No employees match the search.")
        End Sub

        Private Shared Function Matches(r As String, spec As String) As Boolean
            Dim dist = Fld(spec, 2, 2)
            If dist.Trim() <> "" AndAlso dist.Trim().ToUpperInvariant() <> "A" AndAlso dist.ToUpperInvariant() <> "AS" AndAlso Norm(dist) <> Norm(Fld(r, 1, 2)) Then Return False
            Dim terminated = Fld(r, 231, 1) = "T"
            Select Case Fld(spec, 46, 1)
                Case "I"
                Case "O" : If Not terminated Then Return False
                Case Else : If terminated Then Return False
            End Select
            Dim value = Fld(spec, 6, 40).Trim().ToUpperInvariant()
            Select Case Fld(spec, 4, 2)
                Case "SS" : If value <> "" AndAlso value.Replace("-", "") <> Fld(r, 4, 9) Then Return False
                Case "ER" : If value <> "" AndAlso Norm(value) <> Norm(Fld(r, 13, 6)) Then Return False
                Case "FN" : If Not NameStarts(Fld(r, 49, 30), value) AndAlso Not NameStarts(Fld(r, 169, 30), value) Then Return False
                Case Else
                    ' "Last" or "Last, First"; "*" or blank matches every name; previous names count too
                    Dim parts = value.Split(","c)
                    Dim first = If(parts.Length > 1, parts(1), "")
                    If Not (NameStarts(Fld(r, 19, 30), parts(0)) AndAlso NameStarts(Fld(r, 49, 30), first)) AndAlso
                       Not (NameStarts(Fld(r, 139, 30), parts(0)) AndAlso NameStarts(Fld(r, 169, 30), first)) Then Return False
            End Select
            If spec.Length <= 49 Then Return True

            Dim isEx = spec.Length > 546
            If Fld(spec, 50, 1).Trim() <> "" AndAlso Fld(spec, 50, 1) <> Fld(r, 242, 1) Then Return False
            Dim codes = If(isEx, CodesEx, CodesOld)
            For i As Integer = 0 To codes.GetUpperBound(0)
                Dim c = i, op = If(codes(c, 0) = 0, "EQ", Fld(spec, codes(c, 0), 2))
                Dim wanted = Enumerable.Range(0, codes(c, 2)).Select(Function(k) Norm(Fld(spec, codes(c, 1) + k * codes(c, 3), codes(c, 3)))).Where(Function(v) v <> "").ToList()
                If Not CodeOK(Norm(Fld(r, codes(i, 4), codes(i, 5))), op, wanted) Then Return False
            Next
            Dim dates = If(isEx, DatesEx, DatesOld)
            For i As Integer = 0 To dates.GetUpperBound(0)
                Dim w = If(dates(i, 3) = 1, 5, 10)
                If Not DateOK(Fld(r, dates(i, 2), 8), Fld(spec, dates(i, 0), w), Fld(spec, dates(i, 1), w), dates(i, 3) = 1) Then Return False
            Next
            Dim texts = If(isEx, TextsEx, TextsOld)
            For i As Integer = 0 To texts.GetUpperBound(0)
                If Not NameStarts(Fld(r, texts(i, 2), texts(i, 3)), Fld(spec, texts(i, 0), texts(i, 1)).Trim().ToUpperInvariant()) Then Return False
            Next
            Return Not isEx OrElse AcaOK(r, Fld(spec, 1192, 4), Fld(spec, 1196, 4), Fld(spec, 1200, 1))
        End Function

        Private Shared Function NameStarts(stored As String, wanted As String) As Boolean
            wanted = wanted.Trim().TrimEnd("*"c).Trim()
            Return wanted = "" OrElse stored.Trim().StartsWith(wanted, StringComparison.OrdinalIgnoreCase)
        End Function

        ' EQ in the list, NE not in it, IB between the first two values, NI outside them; no values = no filter
        Private Shared Function CodeOK(v As String, op As String, wanted As List(Of String)) As Boolean
            If wanted.Count = 0 Then Return True
            Select Case op
                Case "NE" : Return Not wanted.Contains(v)
                Case "IB", "NI"
                    Dim hi = If(wanted.Count > 1, wanted(1), wanted(0))
                    Dim inside = Cmp(v, wanted(0)) >= 0 AndAlso Cmp(v, hi) <= 0
                    Return inside = (op = "IB")
                Case Else : Return wanted.Contains(v)
            End Select
        End Function

        ' numbers compare as numbers, other codes as text
        Private Shared Function Cmp(a As String, b As String) As Integer
            Dim x, y As Long
            If Long.TryParse(a, x) AndAlso Long.TryParse(b, y) Then Return x.CompareTo(y)
            Return String.Compare(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

        ' stored CCYYMMDD within "MM/dd/yyyy" bounds (either may be blank); md compares month and day only
        Private Shared Function DateOK(stored As String, fromText As String, toText As String, md As Boolean) As Boolean
            Dim lo = Bound(fromText, md), hi = Bound(toText, md)
            If lo = "" AndAlso hi = "" Then Return True
            Dim v = If(md, Fld(stored, 5, 4), stored)
            If v.Trim() = "" OrElse v.Trim("0"c) = "" Then Return False
            Return (lo = "" OrElse String.CompareOrdinal(v, lo) >= 0) AndAlso (hi = "" OrElse String.CompareOrdinal(v, hi) <= 0)
        End Function

        Private Shared Function Bound(t As String, md As Boolean) As String
            Dim p = t.Trim().Split("/"c)
            If md Then Return If(p.Length >= 2, p(0).PadLeft(2, "0"c) & p(1).PadLeft(2, "0"c), "")
            Return If(p.Length = 3, p(2) & p(0).PadLeft(2, "0"c) & p(1).PadLeft(2, "0"c), "")
        End Function

        ' ACA class from..to (to blank = from only) against the class the assignment names:
        ' 1 (or blank) current, 2 previous, 3 model, 4 model or current
        Private Shared Function AcaOK(r As String, fromCode As String, toCode As String, assignment As String) As Boolean
            If fromCode.Trim() = "" AndAlso toCode.Trim() = "" Then Return True
            Dim lo = Norm(If(fromCode.Trim() = "", toCode, fromCode)), hi = Norm(If(toCode.Trim() = "", fromCode, toCode))
            Dim positions As Integer() = {424}
            Select Case assignment
                Case "2" : positions = {428}
                Case "3" : positions = {432}
                Case "4" : positions = {432, 424}
            End Select
            Return positions.Any(Function(p) Fld(r, p, 4).Trim() <> "" AndAlso Cmp(Norm(Fld(r, p, 4)), lo) >= 0 AndAlso Cmp(Norm(Fld(r, p, 4)), hi) <= 0)
        End Function

        ' 02/02: fiscal year 4, list type 2, key count 4, then DI0SSN keys of 12; the employees found, in key order
        Private Shared Sub ByKeysRoute(req As ServerRequest, reply As ServerReply)
            Dim m = If(req.Message, ""), count As Integer
            Integer.TryParse(Fld(m, 7, 4), count)
            Dim found As New List(Of String)
            For i As Integer = 0 To count - 1
                Dim key = Fld(m, 11 + i * 12, 12)
                Dim row = Employee(Fld(key, 1, 2), Fld(key, 4, 9))
                If row IsNot Nothing Then found.Add(row)
            Next
            SendEmployees(reply, found, "None of the selected employees was found.")
        End Sub

        ' 02/03: DI0SSN 12, last 30, first 30, middle initial 1, birth date 8; 04 when the SSN is taken in that district
        Private Shared Sub DuplicateCheckRoute(req As ServerRequest, reply As ServerReply)
            Dim key = Fld(req.Message, 1, 12)
            If Not IsDigits(Fld(key, 4, 9)) Then reply.Fail("Error:  SSN entered is not valid.") : Return
            If Employee(Fld(key, 1, 2), Fld(key, 4, 9)) IsNot Nothing Then
                reply.Fail("Error:  SSN entered already exists.")
            Else
                reply.Done()
            End If
        End Sub
    End Class
End Namespace
