' Handles the employer screen's form-level events, change tracking and toolbar/menu commands. Load
' sets up the phone mask and hooks the signature date's inner masked textbox. It then builds the
' toolbar, status strip, caption and combo lists before DisplayData runs, and closing saves form
' settings and unhooks that textbox handler. Every field, checkbox and combo change handler
' follows one pattern: it ignores events while _InitialLoad is True, and otherwise sets IsDirty
' and calls EnableDisableFields. Mode and IsDirty enforce read-only rules, and the toolbar
' handlers use the wait cursor as a busy flag.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmOP06
    Inherits System.Windows.Forms.Form

    Public Property CurrReferenceLinkNode As LinkNode

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Any keystroke or mouse movement on the form clears the status text.
    ''' </summary>
    Private Sub frmOP06_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DisplayStatus("")
    End Sub

    Private Sub frmOP06_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        DisplayStatus("")
    End Sub
    ''' <summary>
    ''' Settings are saved before the handler is unhooked; both Try blocks swallow errors, so a
    ''' failure here is not reported while the form closes.
    ''' </summary>
    Private Sub frmOP06_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Call SaveFormSettings(Me)
            Try
                RemoveHandler dtpSigDateMaskedTB.TextChanged, AddressOf dtpSigDateTextChanged
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmOP06_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With mskPhone
                ' With ExcludePromptAndLiterals, Text holds only the typed digits, so "(555)
                ' 123-4567" reads back as "5551234567".
                .TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                .HidePromptOnLeave = True
                .Mask = "(999) 000-0000"
                .TextMaskFormat = MaskFormat.ExcludePromptAndLiterals ' again: Mono resets it when Mask is set
            End With

            ' The date control exposes its inner masked textbox. Keeping the reference lets
            ' FormClosing remove the same handler that is added here.
            dtpSigDateMaskedTB = dtpSigDate.MaskedTB
            AddHandler dtpSigDateMaskedTB.TextChanged, AddressOf dtpSigDateTextChanged

            Call SetupToolbarAndMenus()
            Call SetupStatusStrip()
            Call UpdateFormCaption()
            ' The state and other combo lists are filled before DisplayData runs.
            Call LoadStatesInComboDatatable(cboState, True)

            Call LoadComboBoxes()

            Call DisplayData()

            Call EntryPoint._mainForm.DisplayStatus(String.Empty)
        Catch ex As Exception
            ' If loading fails, the form stays open but is forced read-only; going through the
            ' Mode setter also runs DisplayMode.
            MsgBox("The screen could not be loaded completely: " & ex.Message)
            Mode = TELTANOREnumerations.DATA_FORM_MODE.ReadOnlyMode
        End Try
    End Sub
    Private Sub frmOP06_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Call UpdateFormCaption()
        Catch ex As Exception

        End Try
    End Sub

#Region "Properties added to the form"

    ''' <summary>
    ''' The setter can override the requested value: read-only wins if access is not Update or the
    ''' screen is locked for the selected district and _GlobalYear. For example, asking for edit
    ''' mode with non-update access stores ReadOnlyMode.
    ''' </summary>
    Public Property Mode() As TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _MyMode
        End Get
        Set(ByVal value As TELTANOREnumerations.DATA_FORM_MODE)
            'If the access level is read only or the screen is locked then disallow changing the mode to anything but read only.
            If _GlobalAccess <> UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.Update Then
                value = TELTANOREnumerations.DATA_FORM_MODE.ReadOnlyMode
            End If

            If UserSecurityManager.USERSEC_ACASECL.IsScreenLocked(EntryPoint._mainForm.SelectedDistrict, _GlobalYear, UserSecurityManager.USERSEC_ACASECL.ScreenType.Employer) Then
                value = TELTANOREnumerations.DATA_FORM_MODE.ReadOnlyMode
            End If

            _MyMode = value
            Call DisplayMode()
        End Set
    End Property

    Private _IsDirty As Boolean = False
    Public Property IsDirty() As Boolean
        Get
            Return _IsDirty
        End Get
        Set(ByVal value As Boolean)
            ' A read-only form can never be dirty, so setting True in read-only mode still stores
            ' False.
            If Mode = TELTANOREnumerations.DATA_FORM_MODE.ReadOnlyMode Then
                _IsDirty = False
            Else
                _IsDirty = value
            End If
        End Set
    End Property

    Private _SaveClose As Boolean = False
    Private _InitialLoad As Boolean = True

#End Region

    ''' <summary>
    ''' Checkbox changes made during initial loading are ignored, so populating the screen does not
    ''' mark it dirty.
    ''' </summary>
    Private Sub chkQualOffMethod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkQualOffMethod.CheckedChanged, chkQulfOffMethodTR.CheckedChanged, chkSection4980H.CheckedChanged, chk98Percent.CheckedChanged
        If _InitialLoad Then Return
        IsDirty = True
        Call EnableDisableFields()
    End Sub

    Private Sub txtLastName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskPhone.TextChanged, txtPhoneExt.TextChanged, _
                                                                                                    txtPin.TextChanged, txtLastName.TextChanged, txtFirstName.TextChanged, txtMiddleName.TextChanged, txtSuffix.TextChanged, _
                                                                                                    txtAddres1.TextChanged, txtAddres2.TextChanged, txtCity.TextChanged, txtZIP.TextChanged, txtACAEIN.TextChanged, txtPlanStart.TextChanged, txtName.TextChanged, txtTitle.TextChanged
        If _InitialLoad Then Return
        IsDirty = True
        Call EnableDisableFields()
    End Sub

    ''' <summary>
    ''' This handler is attached manually in Load rather than with Handles, because the masked
    ''' textbox is only obtained at runtime from dtpSigDate.
    ''' </summary>
    Private Sub dtpSigDateTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _InitialLoad Then Return
        IsDirty = True
        Call EnableDisableFields()
    End Sub

    Private Sub cboState_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanDefault.SelectedIndexChanged, _
            cboPrintForm.SelectedIndexChanged, cboLockLevel.SelectedIndexChanged, cboPolicyDefault.SelectedIndexChanged, cboPolicyType.SelectedIndexChanged, cboState.SelectedIndexChanged
        If _InitialLoad Then Return
        IsDirty = True
        Call EnableDisableFields()
    End Sub

#Region "Toolbar/Menu Click Methods"

    Private Sub tsmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDelete.Click, tsbDelete.Click
        ' The wait cursor doubles as a busy flag, so a second click while an action is still
        ' running is ignored.
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor

            If MsgBox("Are you sure you want to delete this record?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                ' Deletion goes through SaveData with True; choosing Cancel does nothing.
                Call SaveData(True)
            End If

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsmSaveAndReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAndReturn.Click, tsbSaveAndReturn.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ' _SaveClose is set before saving so that the save knows a close will follow. It is
            ' reset if the save fails, and the form stays open.
            _SaveClose = True
            If SaveData() = False Then
                _SaveClose = False
                Exit Sub
            End If

            ' The success message is shown only after SaveData returned True, and then the form
            ' closes.
            MessageBox.Show("Save succeeded", "Save", MessageBoxButtons.OK, _
                MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, _
                "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", _
                0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
            ' Close raises FormClosing, which saves the form settings.
            Me.Close()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsmSaveAndStay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAndStay.Click, tsbSaveAndStay.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The result of SaveData is not checked, and the form stays open either way.
            Call SaveData()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExit.Click, tsmExit.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Close()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsmPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor

            Call TELTANORFormPrinter.PrintForm(Me, True, True)
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsmShowStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowStatus.Click
        Try
            Call TELTANORGlobal.ShowStatus("Client server activity")
        Catch ex As Exception

        End Try
    End Sub

#End Region

    Private Sub btnAllDistricts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllDistricts.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Using disposes the all-districts dialog once its modal ShowDialog returns.
            Using allDistrictsForm As New frmOP06AllDist
                allDistrictsForm.ShowDialog()
            End Using
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
