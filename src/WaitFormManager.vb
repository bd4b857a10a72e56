Imports System.ComponentModel
Imports System.Threading
Public Class WaitFormManager
    Private Shared WithEvents BW As New BackgroundWorker
    Private Shared T As Thread
    Private Shared _waitForm As New frmWait
    Private Shared _showPending As Boolean
    Friend Shared Sub ShowWaitForm(theMessage As String)

        frmWait.WaitMessage = theMessage

        ' No DoWork handler is attached, so the worker finishes at once and RunWorkerCompleted
        ' shows the form. A second call before that completes only updates the message.
        _showPending = True
        If Not BW.IsBusy Then BW.RunWorkerAsync()


    End Sub

    Friend Shared Sub CloseWaitForm()

        ' Hides rather than closes, so the one shared form instance can be shown again.
        _showPending = False
        _waitForm.Hide()

    End Sub

    Private Shared Sub ShowtheForm()
        _waitForm.Show()
    End Sub

    Private Shared Sub BW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW.RunWorkerCompleted
        If _showPending Then ShowtheForm()


    End Sub

End Class
