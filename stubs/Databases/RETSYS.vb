' Stand-in for the missing TELTANOR framework: the RETSYS (retirement) record types and the RetMaster reader.
Namespace TELTANORSystem.Databases.RETSYS

    ' District (2) and SSN (9) lead the record; only the stand-in server's RETMAST route reads them.
    <Layout(":11 DrmStatus:1 DrmLastName:30 DrmFirstName:30 DrmMidInit:1 DrmAuditId:8 DrmAuditDate:8 DrmAuditTime:8")>
    Public Class D_RET_MASTER : Inherits FixedRecord(Of D_RET_MASTER)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property DrmStatus As String
        Public Property DrmLastName As String : Public Property DrmFirstName As String : Public Property DrmMidInit As String
        Public Property DrmAuditId As String : Public Property DrmAuditDate As Date : Public Property DrmAuditTime As Integer
    End Class

    ' Pseudocode with its action/plan/coverage codes and the (up to 5) retirement systems it applies to.
    <Layout("MrpPseudoCode:6 MrpSeqNo:2 MrpAc:4 MrpPc:4 MrpCc:4 MrpRs:2x5")>
    Public Class M_RCA_PSEUDOCODE : Inherits FixedRecord(Of M_RCA_PSEUDOCODE)
        Public Property MrpPseudoCode As String : Public Property MrpSeqNo As String
        Public Property MrpAc As String : Public Property MrpPc As String : Public Property MrpCc As String : Public Property MrpRs As String()
    End Class

    ' Reads an employee's retirement master rows (D_RET_MASTER layout) from the stand-in server (RETSYS/RETMAST 01/01).
    Public Class RetMaster
        Public Class RetMasterSearchParms
            Public District As String = "", SSN As String = "", Status As String = ""
        End Class

        Public Property SearchParms As New RetMasterSearchParms
        Public Property Requested_RetMaster As New Collection
        Public Event NotifyGetRecordsDone()

        ' Asks the server for the rows whose district, SSN and status match the search parms (a blank parm matches all).
        Public Sub GetRecords(socketProxy As Object)
            Requested_RetMaster = New Collection
            Dim reply = StandIn.Server.Handle(New StandIn.ServerRequest With {.App = "RETSYS", .Module = "RETMAST", .Task = "GENERAL", .Cmd = "01", .Option = "01",
                .Message = Left(SearchParms.District & Space(2), 2) & Left(SearchParms.SSN & Space(9), 9) & Left(SearchParms.Status & " ", 1)})
            For Each m In reply.Messages.Where(Function(x) x.Status = "02")
                Requested_RetMaster.Add(m.Info)
            Next
            RaiseEvent NotifyGetRecordsDone()
        End Sub
    End Class
End Namespace
