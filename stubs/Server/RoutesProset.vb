' Stand-in for the missing application server: QHRE/PROSET 08/01 read and 08/02 save of a user's stored object (SerializedObjectSaver).
Namespace TELTANORSystem.StandIn

    Public Class ProsetRoutes
        ' PROSET: one line per object, "<key>|<value>", both Base64 of UTF-8; the key is the D_SETTINGS key
        ' record the client sends (user, QHRE, NETACA, section, key; value empty), the same text on read and save
        Const TBL = "PROSET"
        Private Shared ReadOnly Saving As New Dictionary(Of String, KeyValuePair(Of String, Text.StringBuilder))

        Public Shared Sub RegisterRoutes()
            Server.Register("QHRE", "PROSET", "08", "01", AddressOf Retrieve)
            Server.Register("QHRE", "PROSET", "08", "02", AddressOf Save)
        End Sub

        Shared Function B64(s As String) As String
            Return Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(s))
        End Function

        ' 08/01: the stored text in 02 blocks of at most 8000 characters, then 03; none stored is 04
        Shared Sub Retrieve(q As ServerRequest, r As ServerReply)
            Dim key = B64(If(q.Message, "").TrimEnd()) & "|"
            Dim row = Store.Rows(TBL).FirstOrDefault(Function(x) x.StartsWith(key))
            If row Is Nothing Then r.Fail("No stored object.") : Return
            Dim v = Text.Encoding.UTF8.GetString(Convert.FromBase64String(row.Substring(key.Length)))
            For i = 0 To v.Length - 1 Step 8000
                r.Data(v.Substring(i, Math.Min(8000, v.Length - i)), Math.Min(8000, v.Length - i), 1)
            Next
            r.Done()
        End Sub

        ' 08/02: status 01 opens (key record), 02 carries a chunk, 03 closes and stores; the client ends its wait on the
        ' first message it gets, so only the close is answered
        Shared Sub Save(q As ServerRequest, r As ServerReply)
            Dim u = If(q.User, ""), s As KeyValuePair(Of String, Text.StringBuilder) = Nothing
            Select Case q.Status
                Case "01"
                    Saving(u) = New KeyValuePair(Of String, Text.StringBuilder)(If(q.Message, "").TrimEnd(), New Text.StringBuilder)
                Case "02"
                    Dim n As Integer, c = If(q.Message, "")
                    If Integer.TryParse(q.RecordSize, n) AndAlso n > 0 AndAlso n < c.Length Then c = c.Substring(0, n)
                    If Saving.TryGetValue(u, s) Then s.Value.Append(c)
                Case Else
                    If Not Saving.TryGetValue(u, s) Then r.Fail("No save in progress.") : Return
                    Saving.Remove(u)
                    Dim rows = Store.Rows(TBL), key = B64(s.Key) & "|"
                    rows.RemoveAll(Function(x) x.StartsWith(key))
                    rows.Add(key & B64(s.Value.ToString()))
                    Store.Save(TBL)
                    r.Done()
            End Select
        End Sub

    End Class

End Namespace
