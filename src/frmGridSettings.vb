' Lets the user pick the alternating row colour for the search results grid and save it as a
' setting. On load the stored colour string is turned into a Color and shown as Button1's
' background. Clicking Button1 opens a colour dialog, and any new choice changes only that button.
' OK copies the button's colour to `_mainForm.grdResults` and back into the setting string. Cancel
' closes the form, so the new choice is dropped.
Imports TELTANORSystem.TELTANORNetBase

Public Class frmGridSettings
  Private _AltColor As Color

  Private WithEvents _CDL As New ColorDialog

  Private Sub frmGridSettings_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    InitializeData()
    Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
    Call ShowColor()
  End Sub
  Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
    SaveData()
    Me.Close()
  End Sub
  Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub
  Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
    Call ChangeColorHandler(sender, e)
  End Sub

  Private Sub InitializeData()
    ' This parses the stored setting with ColorConverter, the same converter SaveData uses to
    ' write it, so a saved value can be read back.
    _AltColor = CType((New ColorConverter).ConvertFromString(modGlobal.SettingsSearchGridAlternatingColor), Color)
  End Sub
  Private Sub SaveData()
    ' The button's background is the only working copy of the choice, so the saved value comes
    ' from the button and not from the dialog.
    _AltColor = Me.Button1.BackColor
    _mainForm.grdResults.AlternatingRowsDefaultCellStyle.BackColor = _AltColor
    modGlobal.SettingsSearchGridAlternatingColor = (New System.Drawing.ColorConverter).ConvertToString(_AltColor)
  End Sub
  Private Function ValidateGridAltColor(C As Color) As Boolean
    ' Array.IndexOf compares with Color equality, so a colour is refused only when it exactly
    ' matches an entry in one of the two hatch palettes.
    Dim bIsInHatchPalette As Boolean = Array.IndexOf(modGlobal._HatchColors, C) >= 0
    Dim bIsIn16HatchPalette As Boolean = Array.IndexOf(modGlobal._Hatch16Colors, C) >= 0
    ValidateGridAltColor = Not bIsInHatchPalette AndAlso Not bIsIn16HatchPalette
  End Function
  Private Sub ShowColor()
    Me.Button1.BackColor = _AltColor
  End Sub
  Private Sub ChangeColorHandler(sender As Object, e As System.EventArgs)
    Dim B As Button = CType(sender, Button)
    With _CDL
      .Color = B.BackColor
      If .ShowDialog = Windows.Forms.DialogResult.OK Then
        Dim clr As Color = .Color
        ' A refused colour leaves the button as it was, and no message is shown.
        If ValidateGridAltColor(clr) Then B.BackColor = clr
      End If
    End With
  End Sub
  Friend Sub ShowForm()
    MyBase.Show()
  End Sub
End Class
