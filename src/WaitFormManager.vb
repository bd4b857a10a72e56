Imports System.ComponentModel
Imports System.Threading
Public Class WaitFormManager
    Private Shared WithEvents BW As New BackgroundWorker
    Private Shared T As Thread
    Private Shared _waitForm As New frmWait
    Friend Shared Sub ShowWaitForm(theMessage As String)

        frmWait.WaitMessage = theMessage

        ' No DoWork handler is attached, so the worker finishes at once and RunWorkerCompleted
        ' shows the form. A second call before that completes throws InvalidOperationException.
        BW.RunWorkerAsync()


    End Sub

    Friend Shared Sub CloseWaitForm()

        ' Hides rather than closes, so the one shared form instance can be shown again.
        _waitForm.Hide()

    End Sub

    Private Shared Sub ShowtheForm()
        _waitForm.Show()
    End Sub

    Private Shared Sub BW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW.RunWorkerCompleted
        ShowtheForm()


    End Sub

End Class
