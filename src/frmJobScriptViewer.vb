' The program's frmJobScriptViewer, missing from the first commit and written from its callers: shows a report job's
' script in the program's job script window (EntryPoint.JobScriptForm, frmJobScript).
Public NotInheritable Class frmJobScriptViewer

    Public Shared Sub DisplayJobScript(ByVal owner As Form, ByVal jobNumber As String, ByVal jobScript As String())
        Dim frmjs As frmJobScript = JobScriptForm
        Dim lines As New List(Of String)
        If jobScript IsNot Nothing Then
            For Each ln As String In jobScript
                If ln IsNot Nothing Then lines.Add(" " & ln.Trim)
            Next
        End If
        frmjs.Text = "Job Script - Job " & Trim(jobNumber)
        frmjs.RichText = Join(lines.ToArray, Environment.NewLine)
        frmjs.Show()
        frmjs.BringToFront()
    End Sub

End Class
