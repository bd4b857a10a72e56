' The program's frmJobScriptViewer, missing from the first commit and written from its callers: shows a report job's
' script in a job script window (frmJobScript) of its own, captioned with the job; frmReport's window
' (EntryPoint.JobScriptForm) keeps its own caption.
Public NotInheritable Class frmJobScriptViewer

    Private Shared _JobScriptForm As frmJobScript

    Public Shared Sub DisplayJobScript(ByVal owner As Form, ByVal jobNumber As String, ByVal jobScript As String())
        If _JobScriptForm Is Nothing OrElse _JobScriptForm.IsDisposed Then _JobScriptForm = New frmJobScript
        Dim frmjs As frmJobScript = _JobScriptForm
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
