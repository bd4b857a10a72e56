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
                    Dim k = req.Message
                    For Each r In Pick("D_RET_MASTER", True, 1, 2, Fld(k, 1, 2), 3, 9, Fld(k, 3, 9), 12, 1, Fld(k, 12, 1))
                        reply.Data(r, r.Length, 1)
                    Next
                    reply.Done()
                End Sub)
        End Sub
    End Class
End Namespace
