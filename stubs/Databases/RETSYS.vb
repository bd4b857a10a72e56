' Stand-in for the missing TELTANOR framework: the RETSYS (retirement) record types and the RetMaster reader.
Namespace TELTANORSystem.Databases.RETSYS

    <Layout("DrmDiNo:2 DrmSsn:9 DrmStatus:1 DrmLastName:30 DrmFirstName:30 DrmMidInit:1 DrmAuditId:8 DrmAuditDate:8 DrmAuditTime:8")>
    Public Class D_RET_MASTER : Inherits FixedRecord(Of D_RET_MASTER)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property DrmDiNo As String : Public Property DrmSsn As String : Public Property DrmStatus As String
        Public Property DrmLastName As String : Public Property DrmFirstName As String : Public Property DrmMidInit As String
        Public Property DrmAuditId As String : Public Property DrmAuditDate As Date : Public Property DrmAuditTime As Integer
    End Class

    ' Pseudocode with its action/plan/coverage codes and the (up to 5) retirement systems it applies to.
    <Layout("MrpPseudoCode:6 MrpSeqNo:2 MrpAc:4 MrpPc:4 MrpCc:4 MrpRs:2x5")>
    Public Class M_RCA_PSEUDOCODE : Inherits FixedRecord(Of M_RCA_PSEUDOCODE)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property MrpPseudoCode As String : Public Property MrpSeqNo As String
        Public Property MrpAc As String : Public Property MrpPc As String : Public Property MrpCc As String : Public Property MrpRs As String()
    End Class

    ' Reads an employee's retirement master rows (D_RET_MASTER layout) from the stand-in server's store, table D_RET_MASTER.
    Public Class RetMaster
        Public Class RetMasterSearchParms
            Public District As String = "", SSN As String = "", Status As String = ""
        End Class

        Public Property SearchParms As New RetMasterSearchParms
        Public Property Requested_RetMaster As New Collection
        Public Event NotifyGetRecordsDone()

        ' Keeps the rows whose district, SSN and status match the search parms (a blank parm matches all).
        Public Sub GetRecords(socketProxy As Object)
            Requested_RetMaster = New Collection
            Dim store = Type.GetType("TELTANORSystem.StandIn.Store")
            Dim rows = If(store Is Nothing, Nothing, CType(store.GetMethod("Rows").Invoke(Nothing, {"D_RET_MASTER"}), IEnumerable(Of String)))
            For Each line In If(rows, New String() {})
                Dim r = D_RET_MASTER.FromString(line)
                If Matches(r.DrmDiNo, SearchParms.District) AndAlso Matches(r.DrmSsn, SearchParms.SSN) AndAlso Matches(r.DrmStatus, SearchParms.Status) Then
                    Requested_RetMaster.Add(line)
                End If
            Next
            RaiseEvent NotifyGetRecordsDone()
        End Sub

        Private Shared Function Matches(value As String, wanted As String) As Boolean
            Return Trim(wanted) = "" OrElse Trim(value) = Trim(wanted)
        End Function
    End Class
End Namespace
