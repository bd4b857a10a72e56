' Stand-in for the missing application server: HRE/HRACA 08/01-08/06 class codes (by district), offer-of-coverage and safe-harbor codes (by year).
Imports TELTANORSystem.Databases.PERPAY

Namespace TELTANORSystem.StandIn

    Public Class CodeRoutes
        ' tables of framework records (AsString layouts): TXI_M_ACA_CLASS_CODE, TXI_M_ACA_OFF_OF_COV, TXI_M_ACA_SAF_HARBOR
        Friend Const CLS = "ACACLASSCODE", OFFER = "ACAOFFEROFCOV", SAFE = "ACASAFEHARBOR"

        ' a code table: property prefix, request key 1 (district / year) and key 2 (code) with their widths
        Private Class Kind
            Public Table, Pre, Key1, Key2 As String, Len1, Len2 As Integer, Parse As Func(Of String, Object), Size As Integer
        End Class
        Private Shared ReadOnly Kinds As New Dictionary(Of String, Kind) From {
            {CLS, New Kind With {.Table = CLS, .Pre = "AcaCl", .Key1 = "DiNo", .Key2 = "ClassCode", .Len1 = 3, .Len2 = 4,
                .Parse = Function(s) TXI_M_ACA_CLASS_CODE.FromString(s), .Size = TXI_M_ACA_CLASS_CODE.GetSize()}},
            {OFFER, New Kind With {.Table = OFFER, .Pre = "AcaOc", .Key1 = "TaxYear", .Key2 = "OfferOfCov", .Len1 = 4, .Len2 = 2,
                .Parse = Function(s) TXI_M_ACA_OFF_OF_COV.FromString(s), .Size = TXI_M_ACA_OFF_OF_COV.GetSize()}},
            {SAFE, New Kind With {.Table = SAFE, .Pre = "AcaSh", .Key1 = "TaxYear", .Key2 = "SafeHarbor", .Len1 = 4, .Len2 = 2,
                .Parse = Function(s) TXI_M_ACA_SAF_HARBOR.FromString(s), .Size = TXI_M_ACA_SAF_HARBOR.GetSize()}}}

        Public Shared Sub RegisterRoutes()
            For Each t In {({CLS, "01", "02"}), ({OFFER, "03", "04"}), ({SAFE, "05", "06"})}
                Dim k = Kinds(t(0))
                Server.Register("HRE", "HRACA", "08", t(1), Sub(q, r) List(k, q, r))
                Server.Register("HRE", "HRACA", "08", t(2), Sub(q, r) Change(k, q, r))
            Next
        End Sub

        Private Shared Function Prop(o As Object, name As String) As String
            Return CStr(CallByName(o, name, CallType.Get))
        End Function

        Private Shared Function Matches(k As Kind, rec As String, key1 As String, key2 As String) As Boolean
            Dim o = k.Parse(rec)
            Return Norm(Prop(o, k.Pre & k.Key1)) = Norm(key1) AndAlso (key2.Trim() = "" OrElse Norm(Prop(o, k.Pre & k.Key2)) = Norm(key2))
        End Function

        ' is the offer-of-coverage / safe-harbor code defined for the year (used by the upload checks)
        Friend Shared Function HasCode(table As String, year As String, code As String) As Boolean
            Dim k = Kinds(table)
            Return Store.Rows(table).Any(Function(x) Matches(k, x, year, code))
        End Function

        ' request: key 1, key 2 (blank = every code of key 1)
        Private Shared Sub List(k As Kind, q As ServerRequest, r As ServerReply)
            Dim key1 = Fld(q.Message, 1, k.Len1), key2 = Fld(q.Message, 1 + k.Len1, k.Len2)
            SendList(r, Store.Rows(k.Table).Where(Function(x) Matches(k, x, key1, key2)).ToList(), k.Size)
        End Sub

        ' request: key 1, key 2, mode (A/U/D), 20 blank, then the record
        Private Shared Sub Change(k As Kind, q As ServerRequest, r As ServerReply)
            Dim m = q.Message, key1 = Fld(m, 1, k.Len1), key2 = Fld(m, 1 + k.Len1, k.Len2), at = k.Len1 + k.Len2 + 1
            If key2.Trim() = "" Then r.Fail("A code is required.") : Return
            Dim o = k.Parse(Fld(m, at + 21, k.Size)), n = Now
            CallByName(o, k.Pre & k.Key1, CallType.Let, key1)
            CallByName(o, k.Pre & k.Key2, CallType.Let, key2)
            CallByName(o, k.Pre & "AuditId", CallType.Let, Left(If(q.User, ""), 8))
            CallByName(o, k.Pre & "AuditDate", CallType.Let, n.Date)
            CallByName(o, k.Pre & "AuditTime", CallType.Let, CInt(n.ToString("HHmmssff")))
            Dim idx = Store.Rows(k.Table).FindIndex(Function(x) Matches(k, x, key1, key2))
            If Write(k.Table, idx, Fld(m, at, 1), CStr(o.AsString()), r) Then r.Done()
        End Sub

    End Class

End Namespace
