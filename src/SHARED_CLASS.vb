' The program's shared lookups that PAY_PAYMENT_RECORDS calls; missing from the first commit, written from that caller.
Public Class SHARED_CLASS

    ' The pay-payment ordering rules (PP02PX entries: option key 4, blank, district 2 with "00" for all districts, blank,
    ' then the rule), one per server message, asked of HRE/HRPPMN 03/01 like the other PP02 entries; empty when none come back.
    Public Shared Sub GetPP02PXDATA(ByRef data() As String)
        Dim dm As New DataManager.DataManager(New DataManager.MESSAGE_COMMAND With {.SearchSocket = _MySocketProxy,
            .RequestBuffer = "PP02PX", .MessageCommand = "03", .MessageOption = "01"})
        dm.ExecuteQueryCommand(data)
        data = If(data, New String() {}).Where(Function(entry) Not String.IsNullOrEmpty(entry)).ToArray()
    End Sub
End Class
