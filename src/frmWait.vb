Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class frmWait

    Private WithEvents BW As New BackgroundWorker
    ' Icon box added by the most recent worker completion.
    Private _gifBox As PictureBox = Nothing
    ' Message to display.
    Private Shared _waitMessage As String = Nothing

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Only the default My.Forms instance is invalidated when the message changes.
    ''' </summary>
    Public Shared Property WaitMessage() As String
        Get
            Return _waitMessage
        End Get
        Set(ByVal Value As String)
            _waitMessage = Value

            ' flush the message queue to get the display updated.
            Application.DoEvents()
            My.Forms.frmWait.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Closing only hides the form, so the default instance stays usable for later messages.
    ''' </summary>
    Private Sub frmWait_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Prevent the form from being unloaded.
        If e.CloseReason = CloseReason.UserClosing Then
            Visible = False
            e.Cancel = True
        End If
    End Sub

    Private Sub frmWait_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Ensure the message box repaints as often as possible while the application is
        ' doing something time consming.
        picMessage.Invalidate()
        picIcon.Invalidate()
        Application.DoEvents()
    End Sub

    Private Sub picMessage_Paint(sender As Object, e As PaintEventArgs) Handles picMessage.Paint
        ' Here is where we draw the message.  By tinkering here with the SolidBrush and FontStyle
        ' you can really personalize the message.
        Dim fillBrush As New SolidBrush(Color.BlueViolet)
        Dim format As New StringFormat

        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        Dim gp As New GraphicsPath

        ' Draws the text as a bold 14-unit path centred in picMessage's client area.
        gp.AddString(frmWait._waitMessage, Me.Font.FontFamily, FontStyle.Bold, 14, picMessage.ClientRectangle, format)

        Application.DoEvents()
        e.Graphics.FillPath(fillBrush, gp)
        gp.Dispose()
        format.Dispose()
        fillBrush.Dispose()
    End Sub

    Private Sub frmWait_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' RunWorkerCompleted is raised on the thread that started the worker, so controls can be added
    ''' here.
    ''' </summary>
    Private Sub BW_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BW.RunWorkerCompleted
        LoadGif()
    End Sub

    Private Sub LoadGif()

        Dim pic As New PictureBox
        pic.Image = picIcon.Image
        pic.Location = picIcon.Location

        If _gifBox IsNot Nothing Then
            Me.Controls.Remove(_gifBox)
            _gifBox.Dispose()
        End If

        Me.Controls.Add(pic)
        pic.BringToFront()
        _gifBox = pic

    End Sub

    Private Sub frmWait_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            ' Each time the form becomes visible the worker restarts, and each completion replaces
            ' the icon box.
            If Not BW.IsBusy Then BW.RunWorkerAsync()
        End If
    End Sub

End Class
