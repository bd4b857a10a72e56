' Shows a modal message dialog that works like the standard message box but lets the caller
' relabel each button and set a background image, text alignment and minimum width. ShowMsg lays
' out the form for the requested button set and sizes the text label from a measured string. It
' records the button set in a field and then blocks in ShowDialog until the form closes. While the
' dialog is open, KeyUp handlers on the seven buttons send Ctrl+C to CopyText and plain letter or
' digit keys to ClickButton, which uses the recorded set to find the one button whose mnemonic
' matches. Timer1_Tick moves keyboard focus to whichever button was made the accept button.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase

Friend Class MessageBoxCustom
    ''' <summary>
    ''' Button set from the latest ShowMsg call. ClickButton reads it to decide which captions to
    ''' test against a pressed key, so it must be set before the dialog is shown.
    ''' </summary>
    Private showingbuttons As MessageBoxButtons

    ''' <summary>
    ''' Layout steps read sizes set by earlier steps, so their order matters: form width first, then
    ''' button positions, then the label width from the final form width, then the label height,
    ''' then the form height and button tops.
    ''' </summary>
    Friend Function ShowMsg(ByVal text As String, _
                       Optional ByVal caption As String = "", _
                       Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK, _
                       Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.None, _
                       Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, _
                       Optional ByVal OKButtonText As String = "OK", _
                       Optional ByVal YesButtonText As String = "Yes", _
                       Optional ByVal NoButtonText As String = "No", _
                       Optional ByVal CancelButtonText As String = "Cancel", _
                       Optional ByVal AbortButtonText As String = "Abort", _
                       Optional ByVal RetryButtonText As String = "Retry", _
                       Optional ByVal IgnoreButtonText As String = "Ignore", _
                       Optional ByVal minimumWidth As Integer = 0, _
                       Optional ByVal backgroundImagery As Image = Nothing, _
                       Optional ByVal alignText As ContentAlignment = ContentAlignment.TopLeft, _
                       Optional ByVal BackgroundImageryLayout As ImageLayout = ImageLayout.Center) As DialogResult

        ' Stored before ShowDialog so that the key handlers, which run only while the dialog is
        ' open, see the same set that is laid out here.
        showingbuttons = buttons
        ' Alignment applies only to the label's text; the label's position and size are set later,
        ' after the buttons are placed.
        Label1.TextAlign = alignText

        Dim sz As Size
        ' This only widens the form. A zero or negative minimum, or a form that is already wider,
        ' leaves the width alone, and the button cases below may widen it further.
        If minimumWidth > 0 AndAlso Me.Width < minimumWidth Then
            Me.Width = minimumWidth
        End If

        ' Any exception from assigning the image or its layout is swallowed, so the message still
        ' appears, just without the background.
        If Not backgroundImagery Is Nothing Then
            Try
                Me.BackgroundImage = backgroundImagery
                Me.BackgroundImageLayout = BackgroundImageryLayout
            Catch ex As Exception

            End Try
        End If

        ' An empty caption falls back to TELTANORGlobal.ApplicationFriendlyName.
        If caption = "" Then
            caption = TELTANORGlobal.ApplicationFriendlyName
        End If
        Me.Text = caption
        ' The system message box font is set before measuring, so the measured height below
        ' matches what the label draws.
        Label1.Font = SystemFonts.MessageBoxFont
        Label1.Text = text
        ' Captions are assigned to all seven buttons whatever the set. ClickButton later reads
        ' mnemonics from these texts, so an ampersand in a caption chooses that button's access
        ' letter.
        Me.OK.Text = OKButtonText
        Me.Yes.Text = YesButtonText
        Me.No.Text = NoButtonText
        Me.Cancel.Text = CancelButtonText
        Me.Abort.Text = AbortButtonText
        Me.Retry.Text = RetryButtonText
        Me.Ignore.Text = IgnoreButtonText

        ' Used twice: first as the width the button row needs, later as the measured width of the
        ' message text.
        Dim requiredWidth As Integer

        Select Case buttons
            Case MessageBoxButtons.AbortRetryIgnore
                ' Each case adds its buttons' widths plus 100 pixels of margin and widens the form
                ' if that sum is larger. For example, three 75 pixel buttons need 325 pixels, so a
                ' 300 pixel form grows to 325.
                requiredWidth = Me.Abort.Width + Me.Retry.Width + Me.Ignore.Width + 100
                If requiredWidth > Me.Width Then
                    Me.Width = requiredWidth
                End If
                ' Buttons are placed right to left. The last button sits 30 pixels from the form's
                ' right edge, and each earlier one sits 10 pixels to the left of the next. With a
                ' 325 pixel form and 75 pixel buttons, Ignore lands at 220, Retry at 135 and Abort
                ' at 50.
                Me.Ignore.Left = Me.Width - Me.Ignore.Width - 30
                Me.Retry.Left = Me.Ignore.Left - Me.Retry.Width - 10
                Me.Abort.Left = Me.Retry.Left - Me.Abort.Width - 10
                Me.Abort.Visible = True
                Me.Retry.Visible = True
                Me.Ignore.Visible = True
                ' The default-button option picks which button Enter presses. A choice past the
                ' last button of the set leaves no accept button.
                Select Case defaultButton
                    Case MessageBoxDefaultButton.Button1
                        Me.AcceptButton = Me.Abort
                    Case MessageBoxDefaultButton.Button2
                        Me.AcceptButton = Me.Retry
                    Case MessageBoxDefaultButton.Button3
                        Me.AcceptButton = Me.Ignore
                    Case Else 'MessageBoxDefaultButton.Button4
                        Me.AcceptButton = Nothing
                End Select
                ' This set has no cancel button, so Escape does not close the dialog.
                Me.CancelButton = Nothing
            Case MessageBoxButtons.OK
                requiredWidth = Me.OK.Width + 100
                If requiredWidth > Me.Width Then
                    Me.Width = requiredWidth
                End If
                Me.OK.Left = Me.Width - Me.OK.Width - 30
                Me.OK.Visible = True
                Me.AcceptButton = Me.OK
                ' With a single button, both Enter and Escape press OK.
                Me.CancelButton = Me.OK
            Case MessageBoxButtons.OKCancel
                requiredWidth = Me.OK.Width + Me.Cancel.Width + 100
                If requiredWidth > Me.Width Then
                    Me.Width = requiredWidth
                End If
                Me.Cancel.Left = Me.Width - Me.Cancel.Width - 30
                Me.OK.Left = Me.Cancel.Left - Me.OK.Width - 10
                Me.OK.Visible = True
                Me.Cancel.Visible = True
                Select Case defaultButton
                    Case MessageBoxDefaultButton.Button1
                        Me.AcceptButton = Me.OK
                    Case MessageBoxDefaultButton.Button2
                        Me.AcceptButton = Me.Cancel
                    ' Any choice other than the second button falls back to OK, so this set always
                    ' has an accept button.
                    Case Else
                        Me.AcceptButton = Me.OK
                End Select
                Me.CancelButton = Me.Cancel
            Case MessageBoxButtons.RetryCancel
                requiredWidth = Me.Retry.Width + Me.Cancel.Width + 100
                If requiredWidth > Me.Width Then
                    Me.Width = requiredWidth
                End If
                Me.Cancel.Left = Me.Width - Me.Cancel.Width - 30
                Me.Retry.Left = Me.Cancel.Left - Me.Retry.Width - 30
                Me.Retry.Visible = True
                Me.Cancel.Visible = True
                Select Case defaultButton
                    Case MessageBoxDefaultButton.Button1
                        Me.AcceptButton = Me.Retry
                    Case MessageBoxDefaultButton.Button2
                        Me.AcceptButton = Me.Cancel
                    Case Else
                        Me.AcceptButton = Nothing
                End Select
                Me.CancelButton = Me.Cancel
            Case MessageBoxButtons.YesNoCancel
                requiredWidth = Me.Yes.Width + Me.No.Width + Me.Cancel.Width + 100
                If requiredWidth > Me.Width Then
                    Me.Width = requiredWidth
                End If
                Me.Cancel.Left = Me.Width - Me.Cancel.Width - 30
                Me.No.Left = Me.Cancel.Left - Me.No.Width - 10
                Me.Yes.Left = Me.No.Left - Me.Yes.Width - 10
                Me.Yes.Visible = True
                Me.No.Visible = True
                Me.Cancel.Visible = True
                Select Case defaultButton
                    Case MessageBoxDefaultButton.Button1
                        Me.AcceptButton = Me.Yes
                    Case MessageBoxDefaultButton.Button2
                        Me.AcceptButton = Me.No
                    Case MessageBoxDefaultButton.Button3
                        Me.AcceptButton = Me.Cancel
                    Case Else
                        Me.AcceptButton = Nothing
                End Select
                Me.CancelButton = Me.Cancel
            Case MessageBoxButtons.YesNo
                requiredWidth = Me.Yes.Width + Me.No.Width + 100
                If requiredWidth > Me.Width Then
                    Me.Width = requiredWidth
                End If
                Me.No.Left = Me.Width - Me.No.Width - 30
                Me.Yes.Left = Me.No.Left - Me.Yes.Width - 10
                Me.Yes.Visible = True
                Me.No.Visible = True
                Select Case defaultButton
                    Case MessageBoxDefaultButton.Button1
                        Me.AcceptButton = Me.Yes
                    Case MessageBoxDefaultButton.Button2
                        Me.AcceptButton = Me.No
                    Case Else
                        Me.AcceptButton = Nothing
                End Select
                ' Yes/No has no cancel button, so Escape closes nothing with this set.
                Me.CancelButton = Nothing
        End Select

        ' Nothing is assigned when there is no icon or the value is unmapped, which leaves the
        ' picture box empty.
        PictureBox1.Image = GetIcon(icon)

        ' Without an icon, the text starts where the icon would have been; with one, it starts 7
        ' pixels to the right of the picture box.
        If icon = MessageBoxIcon.None Then
            Label1.Left = PictureBox1.Left
        Else
            Label1.Left = PictureBox1.Left + PictureBox1.Width + 7
        End If
        ' The label ends 30 pixels short of the form's right edge, using the width fixed by the
        ' button cases above.
        Label1.Width = Me.Width - Label1.Left - 30
        ' MeasureString is given no width limit, so it measures the text without wrapping,
        ' breaking only at explicit line breaks. The graphics object is disposed when the block
        ' ends.
        Using g As Graphics = Label1.CreateGraphics
            sz = g.MeasureString(Label1.Text, Label1.Font).ToSize
        End Using
        Dim h As Integer = sz.Height
        ' If the one-line width plus horizontal padding exceeds the label width, the text is
        ' assumed to wrap into ceiling(width / label width) lines.
        requiredWidth = sz.Width + Label1.Padding.Horizontal
        If requiredWidth > Label1.Width Then
            ' For example, a 400 pixel string with no padding, a 250 pixel label and a 15 pixel
            ' line height gives 2 lines, so h becomes 30 plus vertical padding plus 5.
            Dim numberOfLines As Integer = Math.Ceiling(requiredWidth / Label1.Width)
            h = h * numberOfLines
            h = h + (Label1.Padding.Vertical + 5)
        End If
        ' The label is never shorter than the picture box plus 10 pixels. A 32 pixel picture box
        ' therefore gives a one-line message a 42 pixel label.
        If h > PictureBox1.Height Then
            Label1.Height = h + 10
        Else
            Label1.Height = PictureBox1.Height + 10
        End If
        ' The form height stacks the label's bottom edge, one button height and 70 pixels. The
        ' next line then places the buttons exactly 20 pixels below the label. For example, with
        ' the label's top at 20, a label height of 42 and 23 pixel buttons, the height is 155 and
        ' the buttons' top is 82, which is the label bottom of 62 plus 20.
        Me.Height = Label1.Top + Label1.Height + Me.OK.Height + 70
        ' Every button gets the same top, whichever ones are visible, and OK's height is used for
        ' all of them.
        Dim dbTop As Integer = Me.Height - Me.OK.Height - 50
        Me.OK.Top = dbTop
        Me.Yes.Top = dbTop
        Me.No.Top = dbTop
        Me.Cancel.Top = dbTop
        Me.Abort.Top = dbTop
        Me.Retry.Top = dbTop
        Me.Ignore.Top = dbTop
        ' NotifyDefault gives the accept button its default-button look before the form is shown.
        ' This is skipped when the chosen default left no accept button.
        If Not Me.AcceptButton Is Nothing Then
            Me.AcceptButton.NotifyDefault(True)
        End If

        ' ShowDialog blocks until the form closes; the result is then read from the form's
        ' DialogResult property.
        Me.ShowDialog()
        Return Me.DialogResult
    End Function

    ''' <summary>
    ''' Maps the icon choice to a bitmap of the matching system icon. Enum members that share a
    ''' value with these cases (Hand and Stop with Error, Information with Asterisk, Warning with
    ''' Exclamation) take the same branch.
    ''' </summary>
    Private Function GetIcon(ByVal icon As MessageBoxIcon) As Image
        Select Case icon
            Case MessageBoxIcon.Asterisk
                Return SystemIcons.Asterisk.ToBitmap

            Case MessageBoxIcon.Error
                Return SystemIcons.Error.ToBitmap

            Case MessageBoxIcon.Exclamation
                Return SystemIcons.Exclamation.ToBitmap

            Case MessageBoxIcon.None
                Return Nothing

            Case MessageBoxIcon.Question
                Return SystemIcons.Question.ToBitmap
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Runs its work once each time the timer is enabled. It turns itself off first, then lets
    ''' pending window messages run so the form finishes showing, and then focuses the button that
    ''' is the AcceptButton. The identity checks match that button against the seven buttons;
    ''' nothing happens when there is no accept button.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Application.DoEvents()
        If Not Me.AcceptButton Is Nothing Then
            If Me.AcceptButton Is OK Then
                OK.Focus()
            ElseIf Me.AcceptButton Is Yes Then
                Yes.Focus()
            ElseIf Me.AcceptButton Is No Then
                No.Focus()
            ElseIf Me.AcceptButton Is Cancel Then
                Cancel.Focus()
            ElseIf Me.AcceptButton Is Abort Then
                Abort.Focus()
            ElseIf Me.AcceptButton Is Retry Then
                Retry.Focus()
            ElseIf Me.AcceptButton Is Ignore Then
                Ignore.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Key routing for the No button. Ctrl+C copies the dialog text. Any other key pressed without
    ''' Alt, Ctrl or Shift goes to ClickButton as a possible mnemonic, except Enter, Escape, Space
    ''' and F1 to F12, which are left out so they keep their usual button and form behavior.
    ''' </summary>
    Private Sub No_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles No.KeyUp
        If e.Control AndAlso e.KeyCode = Keys.C Then
            CopyText()
        ElseIf Not e.Alt AndAlso Not e.Control AndAlso Not e.Shift AndAlso e.KeyCode <> Keys.Enter AndAlso e.KeyCode <> Keys.Escape AndAlso e.KeyCode <> Keys.Space AndAlso e.KeyCode <> Keys.F1 AndAlso e.KeyCode <> Keys.F2 AndAlso e.KeyCode <> Keys.F3 AndAlso e.KeyCode <> Keys.F4 AndAlso e.KeyCode <> Keys.F5 AndAlso e.KeyCode <> Keys.F6 AndAlso e.KeyCode <> Keys.F7 AndAlso e.KeyCode <> Keys.F8 AndAlso e.KeyCode <> Keys.F9 AndAlso e.KeyCode <> Keys.F10 AndAlso e.KeyCode <> Keys.F11 AndAlso e.KeyCode <> Keys.F12 Then
            ClickButton(e.KeyCode)
        End If
    End Sub

    ''' <summary>
    ''' Same routing as the No handler, attached to Abort. The filters must stay identical so that
    ''' every button reacts to keys the same way.
    ''' </summary>
    Private Sub Abort_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Abort.KeyUp
        If e.Control AndAlso e.KeyCode = Keys.C Then
            CopyText()
        ElseIf Not e.Alt AndAlso Not e.Control AndAlso Not e.Shift AndAlso e.KeyCode <> Keys.Enter AndAlso e.KeyCode <> Keys.Escape AndAlso e.KeyCode <> Keys.Space AndAlso e.KeyCode <> Keys.F1 AndAlso e.KeyCode <> Keys.F2 AndAlso e.KeyCode <> Keys.F3 AndAlso e.KeyCode <> Keys.F4 AndAlso e.KeyCode <> Keys.F5 AndAlso e.KeyCode <> Keys.F6 AndAlso e.KeyCode <> Keys.F7 AndAlso e.KeyCode <> Keys.F8 AndAlso e.KeyCode <> Keys.F9 AndAlso e.KeyCode <> Keys.F10 AndAlso e.KeyCode <> Keys.F11 AndAlso e.KeyCode <> Keys.F12 Then
            ClickButton(e.KeyCode)
        End If
    End Sub

    ''' <summary>
    ''' Same routing as the other button handlers, attached to Cancel.
    ''' </summary>
    Private Sub Cancel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cancel.KeyUp
        If e.Control AndAlso e.KeyCode = Keys.C Then
            CopyText()
        ElseIf Not e.Alt AndAlso Not e.Control AndAlso Not e.Shift AndAlso e.KeyCode <> Keys.Enter AndAlso e.KeyCode <> Keys.Escape AndAlso e.KeyCode <> Keys.Space AndAlso e.KeyCode <> Keys.F1 AndAlso e.KeyCode <> Keys.F2 AndAlso e.KeyCode <> Keys.F3 AndAlso e.KeyCode <> Keys.F4 AndAlso e.KeyCode <> Keys.F5 AndAlso e.KeyCode <> Keys.F6 AndAlso e.KeyCode <> Keys.F7 AndAlso e.KeyCode <> Keys.F8 AndAlso e.KeyCode <> Keys.F9 AndAlso e.KeyCode <> Keys.F10 AndAlso e.KeyCode <> Keys.F11 AndAlso e.KeyCode <> Keys.F12 Then
            ClickButton(e.KeyCode)
        End If
    End Sub

    Private Sub Ignore_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Ignore.KeyUp
        If e.Control AndAlso e.KeyCode = Keys.C Then
            CopyText()
        ElseIf Not e.Alt AndAlso Not e.Control AndAlso Not e.Shift AndAlso e.KeyCode <> Keys.Enter AndAlso e.KeyCode <> Keys.Escape AndAlso e.KeyCode <> Keys.Space AndAlso e.KeyCode <> Keys.F1 AndAlso e.KeyCode <> Keys.F2 AndAlso e.KeyCode <> Keys.F3 AndAlso e.KeyCode <> Keys.F4 AndAlso e.KeyCode <> Keys.F5 AndAlso e.KeyCode <> Keys.F6 AndAlso e.KeyCode <> Keys.F7 AndAlso e.KeyCode <> Keys.F8 AndAlso e.KeyCode <> Keys.F9 AndAlso e.KeyCode <> Keys.F10 AndAlso e.KeyCode <> Keys.F11 AndAlso e.KeyCode <> Keys.F12 Then
            ClickButton(e.KeyCode)
        End If
    End Sub

    ''' <summary>
    ''' Same routing as the other button handlers, attached to OK.
    ''' </summary>
    Private Sub OK_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OK.KeyUp
        If e.Control AndAlso e.KeyCode = Keys.C Then
            CopyText()
        ElseIf Not e.Alt AndAlso Not e.Control AndAlso Not e.Shift AndAlso e.KeyCode <> Keys.Enter AndAlso e.KeyCode <> Keys.Escape AndAlso e.KeyCode <> Keys.Space AndAlso e.KeyCode <> Keys.F1 AndAlso e.KeyCode <> Keys.F2 AndAlso e.KeyCode <> Keys.F3 AndAlso e.KeyCode <> Keys.F4 AndAlso e.KeyCode <> Keys.F5 AndAlso e.KeyCode <> Keys.F6 AndAlso e.KeyCode <> Keys.F7 AndAlso e.KeyCode <> Keys.F8 AndAlso e.KeyCode <> Keys.F9 AndAlso e.KeyCode <> Keys.F10 AndAlso e.KeyCode <> Keys.F11 AndAlso e.KeyCode <> Keys.F12 Then
            ClickButton(e.KeyCode)
        End If
    End Sub

    Private Sub Yes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Yes.KeyUp
        If e.Control AndAlso e.KeyCode = Keys.C Then
            CopyText()
        ElseIf Not e.Alt AndAlso Not e.Control AndAlso Not e.Shift AndAlso e.KeyCode <> Keys.Enter AndAlso e.KeyCode <> Keys.Escape AndAlso e.KeyCode <> Keys.Space AndAlso e.KeyCode <> Keys.F1 AndAlso e.KeyCode <> Keys.F2 AndAlso e.KeyCode <> Keys.F3 AndAlso e.KeyCode <> Keys.F4 AndAlso e.KeyCode <> Keys.F5 AndAlso e.KeyCode <> Keys.F6 AndAlso e.KeyCode <> Keys.F7 AndAlso e.KeyCode <> Keys.F8 AndAlso e.KeyCode <> Keys.F9 AndAlso e.KeyCode <> Keys.F10 AndAlso e.KeyCode <> Keys.F11 AndAlso e.KeyCode <> Keys.F12 Then
            ClickButton(e.KeyCode)
        End If
    End Sub

    Private Sub Retry_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Retry.KeyUp
        If e.Control AndAlso e.KeyCode = Keys.C Then
            CopyText()
        ElseIf Not e.Alt AndAlso Not e.Control AndAlso Not e.Shift AndAlso e.KeyCode <> Keys.Enter AndAlso e.KeyCode <> Keys.Escape AndAlso e.KeyCode <> Keys.Space AndAlso e.KeyCode <> Keys.F1 AndAlso e.KeyCode <> Keys.F2 AndAlso e.KeyCode <> Keys.F3 AndAlso e.KeyCode <> Keys.F4 AndAlso e.KeyCode <> Keys.F5 AndAlso e.KeyCode <> Keys.F6 AndAlso e.KeyCode <> Keys.F7 AndAlso e.KeyCode <> Keys.F8 AndAlso e.KeyCode <> Keys.F9 AndAlso e.KeyCode <> Keys.F10 AndAlso e.KeyCode <> Keys.F11 AndAlso e.KeyCode <> Keys.F12 Then
            ClickButton(e.KeyCode)
        End If
    End Sub

    ''' <summary>
    ''' Presses the button of the current set whose mnemonic matches the key, but only when exactly
    ''' one button matches.
    ''' </summary>
    Private Sub ClickButton(ByVal key As Keys)
        Dim cnt As Integer
        Dim btn As IButtonControl = Nothing
        Dim txt As String
        Dim start As Integer
        Dim note As String
        ' Only A to Z and the top-row digits 0 to 9 become a one-character string. Any other key,
        ' including numeric keypad digits, ends the method without a click.
        Select Case key
            Case Keys.A
                txt = "A"
            Case Keys.B
                txt = "B"
            Case Keys.C
                txt = "C"
            Case Keys.D
                txt = "D"
            Case Keys.E
                txt = "E"
            Case Keys.F
                txt = "F"
            Case Keys.G
                txt = "G"
            Case Keys.H
                txt = "H"
            Case Keys.I
                txt = "I"
            Case Keys.J
                txt = "J"
            Case Keys.K
                txt = "K"
            Case Keys.L
                txt = "L"
            Case Keys.M
                txt = "M"
            Case Keys.N
                txt = "N"
            Case Keys.O
                txt = "O"
            Case Keys.P
                txt = "P"
            Case Keys.Q
                txt = "Q"
            Case Keys.R
                txt = "R"
            Case Keys.S
                txt = "S"
            Case Keys.T
                txt = "T"
            Case Keys.U
                txt = "U"
            Case Keys.V
                txt = "V"
            Case Keys.W
                txt = "W"
            Case Keys.X
                txt = "X"
            Case Keys.Y
                txt = "Y"
            Case Keys.Z
                txt = "Z"


            Case Keys.D0
                txt = "0"

            Case Keys.D1
                txt = "1"

            Case Keys.D2
                txt = "2"

            Case Keys.D3
                txt = "3"

            Case Keys.D4
                txt = "4"

            Case Keys.D5
                txt = "5"

            Case Keys.D6
                txt = "6"

            Case Keys.D7
                txt = "7"

            Case Keys.D8
                txt = "8"

            Case Keys.D9
                txt = "9"

            Case Else
                Exit Sub

        End Select

        ' Only buttons in the set recorded by ShowMsg are tested, so buttons outside that set
        ' never respond to a key.
        note = ""
        Select Case showingbuttons
            Case MessageBoxButtons.AbortRetryIgnore
                ' The mnemonic is the character after the first ampersand, upper-cased. InStr is
                ' 1-based, so "&Retry" gives start 1 and Mid(text, 2, 1) gives "R". With no
                ' ampersand, or with an ampersand as the last character as in "Retry&", the first
                ' character is used instead.
                start = InStr(Me.Abort.Text, "&")
                If start > 0 AndAlso Me.Abort.Text.Length > start Then
                    note = Mid(Me.Abort.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.Abort.Text, 1, 1).ToUpper
                End If
                ' Each match overwrites btn and adds to the count, so btn ends on the last
                ' matching button while cnt records how many buttons matched.
                If note = txt Then
                    btn = Me.Abort
                    cnt += 1
                End If
                start = InStr(Me.Retry.Text, "&")
                If start > 0 AndAlso Me.Retry.Text.Length > start Then
                    note = Mid(Me.Retry.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.Retry.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.Retry
                    cnt += 1
                End If
                start = InStr(Me.Ignore.Text, "&")
                If start > 0 AndAlso Me.Ignore.Text.Length > start Then
                    note = Mid(Me.Ignore.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.Ignore.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.Ignore
                    cnt += 1
                End If
            Case MessageBoxButtons.OK
                start = InStr(Me.OK.Text, "&")
                If start > 0 AndAlso Me.OK.Text.Length > start Then
                    note = Mid(Me.OK.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.OK.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.OK
                    cnt += 1
                End If
            Case MessageBoxButtons.OKCancel
                start = InStr(Me.OK.Text, "&")
                If start > 0 AndAlso Me.OK.Text.Length > start Then
                    note = Mid(Me.OK.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.OK.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.OK
                    cnt += 1
                End If
                start = InStr(Me.Cancel.Text, "&")
                If start > 0 AndAlso Me.Cancel.Text.Length > start Then
                    note = Mid(Me.Cancel.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.Cancel.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.Cancel
                    cnt += 1
                End If
            Case MessageBoxButtons.RetryCancel
                start = InStr(Me.Retry.Text, "&")
                If start > 0 AndAlso Me.Retry.Text.Length > start Then
                    note = Mid(Me.Retry.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.Retry.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.Retry
                    cnt += 1
                End If
                start = InStr(Me.Cancel.Text, "&")
                If start > 0 AndAlso Me.Cancel.Text.Length > start Then
                    note = Mid(Me.Cancel.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.Cancel.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.Cancel
                    cnt += 1
                End If
            Case MessageBoxButtons.YesNo
                start = InStr(Me.Yes.Text, "&")
                If start > 0 AndAlso Me.Yes.Text.Length > start Then
                    note = Mid(Me.Yes.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.Yes.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.Yes
                    cnt += 1
                End If
                start = InStr(Me.No.Text, "&")
                If start > 0 AndAlso Me.No.Text.Length > start Then
                    note = Mid(Me.No.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.No.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.No
                    cnt += 1
                End If
            Case MessageBoxButtons.YesNoCancel
                start = InStr(Me.Yes.Text, "&")
                If start > 0 AndAlso Me.Yes.Text.Length > start Then
                    note = Mid(Me.Yes.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.Yes.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.Yes
                    cnt += 1
                End If
                start = InStr(Me.No.Text, "&")
                If start > 0 AndAlso Me.No.Text.Length > start Then
                    note = Mid(Me.No.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.No.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.No
                    cnt += 1
                End If
                start = InStr(Me.Cancel.Text, "&")
                If start > 0 AndAlso Me.Cancel.Text.Length > start Then
                    note = Mid(Me.Cancel.Text, start + 1, 1).ToUpper
                Else
                    note = Mid(Me.Cancel.Text, 1, 1).ToUpper
                End If
                If note = txt Then
                    btn = Me.Cancel
                    cnt += 1
                End If
        End Select
        ' cnt stays 0 when nothing matches and exceeds 1 when captions share a letter. For
        ' example, custom Yes and No texts that both start with "N" leave that key with no effect.
        If cnt = 1 Then
            btn.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Puts the caption, a blank line and the message text on the clipboard as plain text; this is
    ''' reached by Ctrl+C on any button.
    ''' </summary>
    Private Sub CopyText()
        Try
            Dim sb As New StringBuilder
            sb.AppendLine(Me.Text)
            sb.AppendLine()
            sb.AppendLine(Me.Label1.Text)
            ' Clearing first removes any other formats already on the clipboard. Any clipboard
            ' exception, such as when another process holds the clipboard, is swallowed so the
            ' dialog keeps running.
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(sb.ToString)
        Catch ex As Exception

        End Try
    End Sub
End Class
