' Stand-in for the missing application server: framework-side routes (module tree for LinkNode.RetrieveAll).
Namespace TELTANORSystem.StandIn
    Public Class XdsRoutes
        Public Shared Sub RegisterRoutes()
            ' QSYS/LINKNODE/01/01: every node of data/LINKNODES.txt whose line contains the filter (Message)
            Server.Register("QSYS", "LINKNODE", "01", "01",
                Sub(req, reply)
                    Dim f = If(req.Message, "").Trim()
                    For Each r In Store.Rows("LINKNODES")
                        If f = "" OrElse r.IndexOf(f, StringComparison.OrdinalIgnoreCase) >= 0 Then reply.Data(r, r.Length, 1)
                    Next
                    reply.Done()
                End Sub)
        End Sub
    End Class
End Namespace
