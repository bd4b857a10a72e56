''' <summary>
''' Modal dialog for choosing a hotkey as a combination of Ctrl, Shift and Alt plus one key from the
''' hotkey manager's ValidKeys list. On load it fills the key list, shows the existing hotkey if one
''' was given and sets the form icon. OK reads the controls into a KeyCombination, validates it
''' against the manager and hands it to the calling main form before closing. The checkbox handlers
''' keep Shift from being the only modifier left checked.
''' </summary>
Public Class frmHotKeySetting
    Private _HKM As HotkeyManager
    ''' <summary>
    ''' Form that opened this dialog; it is reactivated on close, and OK needs it to be a frmMain.
    ''' </summary>
    Private _caller As Object
    Public Event RelayHotKey(ByVal sender As Object, ByVal HK As KeyCombination)

    ''' <summary>
    ''' Hotkey being edited, or Nothing for a new assignment; it may be re-chosen without an
    ''' "already assigned" error.
    ''' </summary>
    Private _existingHotKey As KeyCombination
    Public Sub New(ByRef caller As Object, ByVal HKM As HotkeyManager, ByVal existingHotkey As KeyCombination)
        MyBase.New()
        InitializeComponent()
        _caller = caller
        _HKM = HKM
        _existingHotKey = existingHotkey
    End Sub

    Private Sub DisplayExistingHotKey(ByVal theHotkey As KeyCombination)
        If Not theHotkey Is Nothing Then
            With theHotkey
                chkCtrl.Checked = .IsControl
                chkShift.Checked = .IsShift
                chkAlt.Checked = .IsAlt
                Try
                    ' Array.IndexOf gives -1 when OtherKey is not in ValidKeys, which leaves no
                    ' key selected.
                    cmbKeys.SelectedIndex = Array.IndexOf(_HKM.ValidKeys, .OtherKey)

                Catch ex As Exception
                    Try
                        cmbKeys.SelectedIndex = -1
                    Catch ex1 As Exception

                    End Try

                End Try


            End With

        End If

    End Sub

    Private Sub LoadKeys()
        With cmbKeys
            Dim itm As Integer
            .Items.Clear()
            ' Combo items are added in ValidKeys order, so a combo index is also a ValidKeys
            ' index; getSelectedHotKey and DisplayExistingHotKey depend on this.
            For Each itm In _HKM.ValidKeys
                .Items.Add(StripDfromKeyString(CType(itm, Keys).ToString))
            Next
        End With
        DisplayExistingHotKey(_existingHotKey)
    End Sub

    ''' <summary>
    ''' Turns digit key names into their plain digit for display, e.g. "D5" becomes "5"; other names
    ''' such as "F5" or "A" come back unchanged.
    ''' </summary>
    Private Function StripDfromKeyString(ByVal keyString As String) As String
        If keyString Is Nothing Then
            Return Nothing
        End If
        If keyString.Length = 2 Then
            If keyString.Substring(0, 1) = "D" AndAlso IsNumeric(keyString.Substring(1, 1)) Then
                Return keyString.Substring(1, 1)
            Else
                Return keyString
            End If
        Else
            Return keyString
        End If


    End Function

    ''' <summary>
    ''' Inverse of StripDfromKeyString: a single digit such as "7" becomes "D7", and any other
    ''' string is returned as given.
    ''' </summary>
    Private Function AddDtoKeyString(ByVal keyString As String) As String
        If keyString Is Nothing Then
            Return Nothing
        End If
        If keyString.Length = 1 Then
            If IsNumeric(keyString) Then
                Return "D" & keyString
            Else
                Return keyString
            End If
        Else
            Return keyString
        End If


    End Function

    ''' <summary>
    ''' Builds the combination from the checkboxes and the combo. For example, Ctrl+Shift with D5
    ''' selected gives Keys.Control Or Keys.Shift Or Keys.D5, which is &amp;H20000 Or &amp;H10000 Or
    ''' &amp;H35.
    ''' </summary>
    Private Function getSelectedHotKey() As KeyCombination
        Dim theModifiers As Keys = Keys.None
        Dim otherKey As Keys = Keys.None
        Dim theHotKeyCode As Integer

        'first get the modifer
        If chkCtrl.Checked Then theModifiers = Keys.Control
        If chkShift.Checked Then theModifiers = theModifiers Or Keys.Shift
        If chkAlt.Checked Then theModifiers = theModifiers Or Keys.Alt

        'get the hotkey
        If cmbKeys.SelectedIndex >= 0 Then
            otherKey = _HKM.ValidKeys(cmbKeys.SelectedIndex)
            theHotKeyCode = theModifiers Or otherKey
        Else
            ' With no key selected the code holds only the modifiers, and OtherKey stays
            ' Keys.None, which ValidateHotKey rejects.
            theHotKeyCode = theModifiers Or Keys.None
        End If

        Dim HKC As KeyCombination = New KeyCombination(theHotKeyCode, _HKM.ValidKeys, Nothing)
        ' OtherKey is set directly so that validation sees exactly the key chosen in the combo.
        HKC.OtherKey = otherKey
        Return HKC

    End Function
    Public ReadOnly Property HotKeyMgr() As HotkeyManager
        Get
            Return _HKM
        End Get
    End Property

    Private Sub frmHotKeySetting_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not _caller Is Nothing Then
            ' Only a Form caller can be activated; other caller types are ignored.
            If TypeOf (_caller) Is Form Then
                CType(_caller, Form).Activate()
            End If

        End If
    End Sub
    Private Sub frmHotKeySetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadKeys()
        Me.Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message box and returns
    ''' False. The order is Alt alone with no key, then no modifier, then no key, then a common
    ''' Windows hotkey, then a combination already in use.
    ''' </summary>
    Private Function ValidateHotKey(ByVal hk As KeyCombination) As Boolean
        Dim Msg As String
        Dim actionName As String = ""

        ValidateHotKey = False

        If Not hk.IsControl AndAlso Not hk.IsShift AndAlso hk.IsAlt AndAlso hk.OtherKey = Keys.None Then
            Msg = "Please make a selection"
            MsgBox(Msg, MsgBoxStyle.Critical, "Invalid Hotkey Selection")
            Exit Function
        End If

        If Not hk.IsControl AndAlso Not hk.IsShift AndAlso Not hk.IsAlt Then
            Msg = "At least one modifier key must be selected."
            MsgBox(Msg, MsgBoxStyle.Critical, "Invalid Hotkey Selection")
            Exit Function
        End If

        If hk.OtherKey = Keys.None Then
            Msg = "At least one key other than the modifier keys must be selected."
            MsgBox(Msg, MsgBoxStyle.Critical, "Invalid Hotkey Selection")
            Exit Function
        End If

        If _HKM.IsWindowsKey(hk.KeyValue) Then
            Msg = "This is a commonly used windows hotkey. Please select a different combination."
            MsgBox(Msg, MsgBoxStyle.Critical, "Invalid Hotkey Selection")
            Exit Function
        End If

        ' A combination already in use is accepted only when it equals the hotkey being edited.
        ' Otherwise the message names the owning action when actionName is not empty after the
        ' call.
        If _HKM.IsHotKeyAssigned(hk.KeyValue, actionName) Then

            'already assigned
            'OK if its the same as existing
            If Not _existingHotKey Is Nothing Then

                If Not _existingHotKey.KeyValue = hk.KeyValue Then
                    If actionName = "" Then
                        Msg = "This Hotkey has already been assigned elsewhere. Please select a different combination."
                        MsgBox(Msg, MsgBoxStyle.Critical, "Invalid Hotkey Selection")
                        Exit Function
                    Else
                        Msg = "This Hotkey has already been assigned to " & vbNewLine & actionName & "." & vbNewLine & "Please select a different combination."
                        MsgBox(Msg, MsgBoxStyle.Critical, "Invalid Hotkey Selection")
                        Exit Function
                    End If
                Else
                    Return True
                End If

            Else
                If actionName = "" Then
                    Msg = "This Hotkey has already been assigned elsewhere. Please select a different combination."
                    MsgBox(Msg, MsgBoxStyle.Critical, "Invalid Hotkey Selection")
                    Exit Function
                Else
                    Msg = "This Hotkey has already been assigned to " & vbNewLine & actionName & "." & vbNewLine & "Please select a different combination."
                    MsgBox(Msg, MsgBoxStyle.Critical, "Invalid Hotkey Selection")
                    Exit Function
                End If
            End If
        End If

        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim theHotkey As KeyCombination = getSelectedHotKey()

        If ValidateHotKey(theHotkey) Then
            ' The caller is cast to frmMain, so this dialog must be opened from that form. If
            ' validation fails, the dialog stays open for another try.
            CType(_caller, frmMain).SetHotKey(theHotkey)
            Me.Close()
        End If


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shift may not be the only modifier, so checking it while Ctrl and Alt are both clear undoes
    ''' the check at once.
    ''' </summary>
    Private Sub chkShift_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShift.CheckedChanged
        If chkShift.Checked AndAlso _
          Not chkCtrl.Checked AndAlso Not chkAlt.Checked Then
            chkShift.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Serves both Ctrl and Alt; clearing the last of them also clears Shift, so Shift alone is
    ''' never left checked.
    ''' </summary>
    Private Sub chkAlt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCtrl.CheckedChanged, chkAlt.CheckedChanged
        If Not chkCtrl.Checked AndAlso Not chkAlt.Checked Then
            chkShift.Checked = False
        End If

    End Sub

End Class
