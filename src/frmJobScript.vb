' Shows a block of text in a rich text box, in a window that is hidden and reused rather than
' destroyed. Text set through RichText is kept in `_RichText` and copied into the box on Load;
' reading the property returns whatever the box holds now. When the user closes the window, F12 or
' the Close button hide it unless `__AppIsClosing` is set. F11 and the toolbar print it. Load and
' FormClosed both call WindowMenu_Add for this form: Load passes its caption and False, and
' FormClosed passes an empty string and True.
Imports TELTANORSystem.TELTANORNetBase

Public Class frmJobScript

#Region "Private Data"
  Private _RichText As String
#End Region
#Region "Properties"
  Friend Property RichText() As String
    Get
      ' This returns the box's current text, including any edits, not the value last stored in
      ' `_RichText`.
      Return RichTextBox1.Text
    End Get
    Set(Value As String)
      _RichText = Value
      RichTextBox1.Text = Value
    End Set
  End Property
#End Region
#Region "Event Handlers"
  Private Sub frmJobScript_FormClosing(sender As Object, _
                                       e As System.Windows.Forms.FormClosingEventArgs) _
                                       Handles Me.FormClosing
    ' Only a user close is cancelled and turned into a hide, so the same instance can be shown
    ' again. A close while the app is shutting down, or a close for any other reason, goes ahead.
    If Not __AppIsClosing _
    AndAlso e.CloseReason = CloseReason.UserClosing Then
      e.Cancel = True
      Me.Hide()
    End If
  End Sub
  Private Sub frmJobScript_KeyUp(sender As Object, _
                                 e As System.Windows.Forms.KeyEventArgs) _
                                 Handles Me.KeyUp
    If e.KeyCode = Keys.F12 Then
      e.SuppressKeyPress = True
      Me.Hide()
    ElseIf e.KeyCode = Keys.F11 Then
      Call PrintForm()
    End If
  End Sub
  Private Sub frmJobScript_Load(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles MyBase.Load
    ' A null value is changed to an empty string before it goes into the box.
    If _RichText Is Nothing Then _RichText = ""
    Me.RichTextBox1.Text = _RichText
    SetupToolBar()
    ' The window's caption, read through Description, is passed here.
    WindowMenu_Add(Me, Description, False)
  End Sub
#End Region
#Region "Printing"
  Private Sub PrintForm()
    TELTANORFormPrinter.PrintForm(Me, True, True)
  End Sub
#End Region
#Region "Tool Bar"
  Private Sub SetupToolBar()
    Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
    With Me
      .tsbClose.ToolTipText = "Close [F12]"
      .tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
      .tsbPrintForm.ToolTipText = "Print this Form [F11]"
      .tsbPrintForm.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
    End With
  End Sub
#End Region
#Region "RichText1 Methods and Event Handlers"
  Private Sub RichTextBox1_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
    If Not String.IsNullOrEmpty(e.LinkText) Then
      Dim sLink As String = ""
      Try
        ' The prefix checks work on a lower-cased copy, so they ignore case, but the original text
        ' is the one launched.
        If e.LinkText.ToLower().StartsWith("http://") _
        OrElse e.LinkText.ToLower().StartsWith("https://") _
        OrElse e.LinkText.ToLower().StartsWith("file:///") Then
          sLink = e.LinkText
        Else
          sLink = "http://"
          If Not e.LinkText.ToLower().StartsWith("www.") _
          AndAlso Not e.LinkText.ToLower().StartsWith("www2.") Then sLink &= "www."
          sLink &= e.LinkText
        End If
        ' If launching the link fails, the exception is swallowed, so a bad link does nothing.
        System.Diagnostics.Process.Start(sLink)
      Catch ex As Exception
        'do nothing
      End Try
    End If
  End Sub
#End Region
#Region "Functions"
  Private Sub tsbClose_Click(sender As System.Object, e As System.EventArgs) _
  Handles tsbClose.Click
    Me.Hide()
  End Sub
  Private Sub tsbPrintForm_Click(sender As System.Object, e As System.EventArgs) _
  Handles tsbPrintForm.Click
    Call PrintForm()
  End Sub
  Private Function Description() As String
    Description = Me.Text
  End Function
  Private Sub frmJobScript_FormClosed(sender As Object, _
                                      e As System.Windows.Forms.FormClosedEventArgs) _
                                      Handles Me.FormClosed
    WindowMenu_Add(Me, "", True)
  End Sub
#End Region
End Class
