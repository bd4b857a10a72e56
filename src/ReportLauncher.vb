' The program's ReportLauncher, missing from the first commit and written from its callers (it takes the program's
' IReportRequestParms, whose ToString the request screens shadow): submits the request through HRJobLauncher and answers with the job.
Public Class ReportLauncher

    ''' <summary>
    ''' What the server answered to one request: the job number and its script lines when IsOK.
    ''' </summary>
    Public Class ReportRequestResponse
        Public Property IsOK As Boolean
        Public Property JobNumber As String = ""
        Public Property JobScriptInfo As String()
        Public Property Message As String = ""

        Public Overrides Function ToString() As String
            Return Message
        End Function
    End Class

    ''' <summary>
    ''' Sends the request's record (dist 3, year 4, site 4, stream 30, district 3, reporting year,
    ''' title 30, ...) as a job stream and records the job in the session's job history.
    ''' </summary>
    Public Shared Function RequestReport(ByVal proxy As TELTANORSocketProxy, ByVal parms As IReportRequestParms) As ReportRequestResponse
        Dim record As String = parms.ToString()
        Dim stream As String = Trim(Mid(record, 12, 30))
        Dim title As String = Trim(Mid(record, 45 + Len(_GlobalYear), 30))
        Dim launcher As New HRJobLauncher
        Dim response As New ReportRequestResponse
        response.IsOK = launcher.SubmitJob(record, If(title = "", Split(stream, ".!")(0), title)) AndAlso launcher.GetJobNumber <> ""
        response.JobNumber = launcher.GetJobNumber
        response.JobScriptInfo = launcher.GetJobScriptLines
        response.Message = Trim(Trim(launcher.GetReportMessage) & " " & launcher.GetErrorDescription)
        If response.Message = "" Then response.Message = launcher.GetStatusMessage
        EntryPoint.__LastStreamFile = stream
        EntryPoint.CheckJobComplete()
        Return response
    End Function

End Class
