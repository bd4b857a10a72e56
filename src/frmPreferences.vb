Option Strict On
Option Explicit On

Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Holds working copies of the tree colours and bold flag. Shared settings change only in
''' ApplyColorPrefs, so Cancel discards every edit.
''' </summary>
Public Class frmPreferences

    ' global treecolor preferences ==================================================================
    Private _TreeBackColor As Color
    Private _TreeForeColor As Color

    ' form load handler ============================================================================
    Private Sub frmPreferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        ' get any appsettings 
        SetupColorPrefs()
    End Sub

    ' OK click ======================================================================================
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Any error while applying is swallowed, and the dialog closes regardless.
            ApplyColorPrefs()
        Catch ex As Exception
            ' do nothing
        End Try

        Me.Close()
    End Sub

    ' cancel click ==================================================================================
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    ' MAIN TREE COLOR PICKER BUTTON CLICK HANDLER ===================================================
    Private Sub MainTreeColorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainTreeBackColor.Click, btnMainTreeForeColor.Click

        ' shared handler for all main tree color picker buttons
        ChangeColorHandler(sender, e)
    End Sub


    ' CHANGE COLOR SHARED HANDLER ===================================================================
    Private Sub ChangeColorHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' color change button has been clicked
            ' button name indicates which color
            Dim Mybutton As Button = CType(sender, Button)

            With ColorDialog1
                ' set the color to the current one
                Select Case Mybutton.Name
                    ' These cases match the control Name strings, so renaming a button silently
                    ' stops its colour from being read or stored.
                    Case "btnMainTreeForeColor"
                        .Color = _TreeForeColor
                    Case "btnMainTreeBackColor"
                        .Color = _TreeBackColor
                End Select
                ' show the color dialog
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' get the color and if transparent, use the default
                    ' now set color and show preview
                    Select Case Mybutton.Name
                        Case "btnMainTreeForeColor"
                            ' An ARGB value of 0 (alpha 0, RGB 0,0,0) is replaced by the default
                            ' black before it is stored.
                            If .Color.ToArgb.ToString = "0" Then .Color = Color.Black
                            _TreeForeColor = .Color
                        Case "btnMainTreeBackColor"
                            ' Same zero-ARGB rule as above, but the background falls back to
                            ' white.
                            If .Color.ToArgb.ToString = "0" Then .Color = Color.White
                            _TreeBackColor = .Color
                    End Select
                    ' show the color in the preview tree
                    ShowMainTreePreview()
                End If
            End With
        Catch ex As Exception

        End Try

    End Sub


    ' SHOW PREVIEW ==================================================================================
    ' shows what the tree will look like with color settings
    Private Sub ShowMainTreePreview()
        Try
            ' set up the preview tree with the selected color preferences
            treeMain.BackColor = _TreeBackColor
            treeMain.ForeColor = _TreeForeColor
            ' show selected color on  buttons
            btnMainTreeBackColor.BackColor = _TreeBackColor
            btnMainTreeForeColor.BackColor = _TreeForeColor
            ' set font bold if necessary
            If chkMainTreeBold.Checked = True Then
                treeMain.Font = New Font(treeMain.Font, FontStyle.Bold)
            Else
                treeMain.Font = New Font(treeMain.Font, FontStyle.Regular)
            End If

        Catch ex As Exception
            ' do nothing
        End Try
    End Sub
    ' main tree bold a clicked ======================================================================
    Private Sub chkMainTreeBold_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMainTreeBold.CheckedChanged
        ShowMainTreePreview()
    End Sub


    ' APPLY COLOR PREFS =============================================================================
    Private Sub ApplyColorPrefs()
        ' Settings are stored before refreshing the main tree, so they persist even if
        ' SetTreeColors throws.
        SettingsTreeBackColor = _TreeBackColor
        SettingsTreeForeColor = _TreeForeColor
        SettingsTreeBold = chkMainTreeBold.Checked

        Try
            ' color the main tree
            EntryPoint._mainForm.SetTreeColors()
        Catch ex As Exception
            ' do nothing
        Finally
            ' Runs pending messages so the main tree can repaint before the dialog closes.
            Application.DoEvents()
        End Try

    End Sub

    ' DEFAULT COLOR PREFS =============================================================================
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        _TreeBackColor = Color.White
        _TreeForeColor = Color.Black
        chkMainTreeBold.Checked = True
        ' Setting Checked to True only previews if it was unchecked, so the new colours are shown
        ' here as well.
        ShowMainTreePreview()
    End Sub

    ' SETUP COLOR PREFS ==============================================================================
    Private Sub SetupColorPrefs()
        ' Colours must be loaded before the checkbox is set. Changing Checked raises
        ' CheckedChanged, which previews using these fields.
        _TreeBackColor = SettingsTreeBackColor
        _TreeForeColor = SettingsTreeForeColor
        chkMainTreeBold.Checked = SettingsTreeBold
        ' Needed when Checked did not change, because no CheckedChanged event runs then.
        ShowMainTreePreview()
    End Sub
End Class
