' Shows a summary of how many add requests were made, succeeded and failed, and offers an error
' report only when something failed.
Option Explicit On 
Option Strict On

Public Class frmErrStatus
    Private mErrArray() As String
    Private mMsgArray() As String

    Public Sub New(ByVal Requests As Integer, ByVal Success As Integer, ByVal Failure As Integer)
        Call InitializeComponent()

        Me.Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        Me.lblAddReqest.Text = "Add requests : " & Requests.ToString
        Me.lblAdded.Text = "Added : " & Success.ToString
        Me.lblFailed.Text = "Failed : " & Failure.ToString
        ' Details is enabled only for a positive failure count; for example, 5 requests with 5
        ' added and 0 failed leave it disabled.
        If Failure > 0 Then
            Me.btnDetails.Enabled = True
        Else
            Me.btnDetails.Enabled = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    'Display the error list through the report
    Private Sub btnDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        Try
            Using frmErrorReport As New FenvaZo.frmErrReport
                Call frmErrorReport.ShowDialog()
            End Using
            ' Runs only after the modal report closes; an exception skips it and leaves this
            ' summary open.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
