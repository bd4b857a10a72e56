' Puts a custom message box behind a Show call that takes the arguments of the Windows Forms
' MessageBox.Show. It also accepts button captions, a minimum width, a background image with its
' layout, and text alignment. Each call creates a new MessageBoxCustom, hands every argument to
' its ShowMsg, and returns the DialogResult it gives back.
Imports System.Drawing

''' <summary>
''' Inside FenvaZo, an unqualified MessageBox refers to this class rather than the Windows Forms
''' one.
''' </summary>
Friend Class MessageBox

    ''' <summary>
    ''' The defaults are an empty caption, an OK button, no icon, the first button as default,
    ''' English button captions, a minimum width of 0, no image, top-left text and a centred image.
    ''' A new parameter must be added both here and at the matching place in the ShowMsg call,
    ''' because the arguments are passed by position.
    ''' </summary>
    Friend Shared Function Show(ByVal text As String, _
                    Optional ByVal caption As String = "", _
                    Optional ByVal buttons As _
                        System.Windows.Forms.MessageBoxButtons = _
                        System.Windows.Forms.MessageBoxButtons.OK, _
                    Optional ByVal icon As System.Windows.Forms. _
                        MessageBoxIcon = _
                        System.Windows.Forms.MessageBoxIcon.None, _
                    Optional ByVal defaultButton As _
                        System.Windows.Forms.MessageBoxDefaultButton = _
                        System.Windows.Forms.MessageBoxDefaultButton.Button1, _
                    Optional ByVal OKButtonText As String = "OK", _
                    Optional ByVal YesButtonText As String = "Yes", _
                    Optional ByVal NoButtonText As String = "No", _
                    Optional ByVal CancelButtonText As String = "Cancel", _
                    Optional ByVal AbortButtonText As String = "Abort", _
                    Optional ByVal RetryButtonText As String = "Retry", _
                    Optional ByVal IgnoreButtonText As String = "Ignore", _
                    Optional ByVal minimumwidth As Integer = 0, _
                    Optional ByVal backgroundimagery As Image = Nothing, _
                    Optional ByVal alignText As ContentAlignment = ContentAlignment.TopLeft, _
                    Optional ByVal BackgroundImageryLayout As ImageLayout = ImageLayout.Center _
                    ) As System.Windows.Forms.DialogResult

        Dim messageboxDisplay As MessageBoxCustom = New MessageBoxCustom
        ' Assigning to the function name sets the value the function returns.
        Show = messageboxDisplay.ShowMsg(text, caption, buttons, icon, _
                                defaultButton, OKButtonText, YesButtonText, _
                                NoButtonText, CancelButtonText, _
                                AbortButtonText, RetryButtonText, _
                                IgnoreButtonText, minimumwidth, backgroundimagery, alignText, BackgroundImageryLayout)

    End Function
End Class
