' Stand-in for the missing TELTANOR framework: the SYSCTL (system control) record type D_SETTINGS, fixed-width text layout.
Namespace TELTANORSystem.Databases.SYSCTL

    ' A per-user setting: owner, key (user, app, module, section, key), entry (user, app, module, section) and value.
    <Layout("UserId:10 KeyUserId:10 KeyAppId:10 KeyModId:10 KeySection:20 KeyKey:20 SeUserId:10 SeAppId:10 SeModId:10 SeSection:20 Value:100")>
    Public Class D_SETTINGS : Inherits FixedRecord(Of D_SETTINGS)
        Public Sub New() : End Sub
        Public Sub New(data As String)
            Parse(data)
        End Sub
        Public Property UserId As String : Public Property KeyUserId As String : Public Property KeyAppId As String : Public Property KeyModId As String
        Public Property KeySection As String : Public Property KeyKey As String
        Public Property SeUserId As String : Public Property SeAppId As String : Public Property SeModId As String : Public Property SeSection As String
        Public Property Value As String
    End Class
End Namespace
