' Stand-in for the missing application server: framework-side routes (module tree for LinkNode.RetrieveAll, retirement master rows for RetMaster.GetRecords).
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
            ' RETSYS/RETMAST/01/01: D_RET_MASTER rows matching district (2), SSN (9) and status (1); a blank key part matches all
            Server.Register("RETSYS", "RETMAST", "01", "01",
                Sub(req, reply)
                    Dim k = Left(If(req.Message, "") & Space(12), 12)
                    For Each r In Store.Rows("D_RET_MASTER")
                        If {(0, 2), (2, 9), (11, 1)}.All(Function(p) k.Substring(p.Item1, p.Item2).Trim() = "" OrElse r.Substring(p.Item1, p.Item2).Trim() = k.Substring(p.Item1, p.Item2).Trim()) Then reply.Data(r, r.Length, 1)
                    Next
                    reply.Done()
                End Sub)
        End Sub
    End Class
End Namespace
