' Shows an HTML help page from a resource in a dialog, with a plain-text view when running on
' Mono. Loading puts HelpHTML into the browser and then, on Mono only, hides it behind a text box
' built from the same HTML. F12, Escape and Enter close the form, and page links whose path is
' $print or $close are caught here.
Imports TELTANORSystem.GUI
Imports TELTANORSystem.TELTANORNetBase

Public Class frmEmpSearchHelp

    Private Sub frmEmpSearchHelp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        Try
            WebBrowser1.DocumentText = HelpHTML
        Catch ex As Exception

        End Try
        If Type.GetType("Mono.Runtime") IsNot Nothing Then ShowHelpAsText()
    End Sub

    ' Mono has no engine behind the WebBrowser here: the page is shown as text instead.
    Private Sub ShowHelpAsText()
        ' Drops style and title blocks, plus each link with the text after it up to the next tag,
        ' so "<a href=x>Print</a> | <b>" leaves only "<b>".
        Dim txt As String = System.Text.RegularExpressions.Regex.Replace(HelpHTML, "<(style|title)[^>]*>.*?</\1>|<a [^>]*>[^<]*</a>[^<]*", "", System.Text.RegularExpressions.RegexOptions.Singleline)
        txt = System.Text.RegularExpressions.Regex.Replace(txt, "</(p|h3|tr)>", vbCrLf)
        ' Cell ends become tabs and other tags vanish; a lone line break turns into a space, but
        ' one followed by another survives, keeping paragraph breaks.
        txt = System.Text.RegularExpressions.Regex.Replace(System.Text.RegularExpressions.Regex.Replace(txt.Replace("</td>", vbTab), "<[^>]+>", ""), "\r?\n(?!\r?\n)", " ")
        Dim tb As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill,
                                    .Text = System.Net.WebUtility.HtmlDecode(txt).Trim()}
        WebBrowser1.Visible = False
        TeltanorPanel1.Controls.Add(tb)
    End Sub

    Private _helpHTML As String = My.Resources.empsearchhelp

    Public Property HelpHTML() As String
        Get
            Return _helpHTML
        End Get
        Private Set(value As String)
            _helpHTML = value
        End Set
    End Property

    Private Sub frmEmpSearchHelp_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F12 _
            OrElse e.KeyCode = Keys.Escape _
            OrElse e.KeyCode = Keys.Enter _
            OrElse e.KeyCode = Keys.Return Then

            DisposeDialog(sender, EventArgs.Empty)
        End If

    End Sub

    Private Sub DisposeDialog(sender As Object, e As EventArgs)

        Try
            MyBase.Close()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub WebBrowser1_Navigating(sender As Object, e As System.Windows.Forms.WebBrowserNavigatingEventArgs) _
        Handles WebBrowser1.Navigating

        Try
            ' Only a path of exactly $print or $close is handled; any other navigation goes ahead,
            ' and cancelling keeps the help page loaded.
            Dim htmlAction As String = e.Url.AbsolutePath

            If String.IsNullOrEmpty(Trim(htmlAction)) Then
                Return
            End If

            Select Case htmlAction

                Case "$print"
                    WebBrowser1.ShowPrintDialog()
                    e.Cancel = True

                Case "$close"
                    DisposeDialog(sender, EventArgs.Empty)
                    e.Cancel = True

            End Select

        Catch ex As Exception

        End Try

    End Sub

End Class
