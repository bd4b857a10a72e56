' Lets the user edit two global settings: how many recently viewed employees to keep and whether
' to save the employee history list. Load copies both settings into the controls and adds the form
' to the window menu, OK validates the count and writes both back before closing, and FormClosed
' removes the menu entry.
Imports TELTANORSystem.TELTANORNetBase
Public Class frmRecentlyUsedSetting
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Trimming first means input made only of spaces is rejected as empty.
        If String.IsNullOrEmpty(Trim(txtNoOfEntries.Text)) Then
            MsgBox("Please enter a valid number", MsgBoxStyle.Critical, "Invalid entry")
            Exit Sub
        Else
            ' IsNumeric also accepts values such as "2.5" or "-3", so these pass the check.
            If IsNumeric(Trim(txtNoOfEntries.Text)) = False Then
                MsgBox("Please enter a valid number", MsgBoxStyle.Critical, "Invalid entry")
                Exit Sub
            End If
        End If

        modGlobal.SettingsNumberOfRecentlyViewedEmployees = txtNoOfEntries.Text

        ' The flag is stored as the string "True" or "False", which Load reads back with
        ' Boolean.Parse.
        modGlobal.SettingsSaveEmployeeHistoryList = chkSaveHistoryList.Checked.ToString
        Me.Close()
    End Sub

    'PURPOSE: To update the menu after this window is closed
    '*****************************************************************************************
    Private Sub frmRecentlyUsedSetting_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Remove this from the Window Menu
        '++++++++++++++++++++++++++++++++
        Call WindowMenu_Add(Me, "", True)
    End Sub
    Private Sub frmRecentlyUsedSetting_Load(sender As Object, e As EventArgs) Handles Me.Load
        'ESTABLISH THE ICON
        '##############################################
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        txtNoOfEntries.Text = SettingsNumberOfRecentlyViewedEmployees
        ' Boolean.Parse throws unless the stored setting is "True" or "False", ignoring case.
        chkSaveHistoryList.Checked = Boolean.Parse(SettingsSaveEmployeeHistoryList)
        'ADD FORM TO WINDOW MENU
        '++++++++++++++++++++++++++++++++
        Call WindowMenu_Add(Me, Description, False)
    End Sub

    'PURPOSE: To provide the description to the caller
    '******************************************************************************************
    Private Function Description() As String
        ' The window menu entry is labelled with the form's caption.
        Description = Me.Text
    End Function
End Class
