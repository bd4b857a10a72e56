' Loads the record for the selected district and global year into this screen, tracks edits, and
' writes the screen back as an add, change or delete. DisplayData fills the controls from currInfo
' and sets Mode from whether Get1095ALEData found a record. EnableDisableFields then sets the save
' and delete commands from Mode and IsDirty. SaveData copies the controls back into
' currInfo.RecordData, calls Update1095ALEData, and reloads through DisplayData unless _SaveClose
' is set. The combo boxes need their tables from LoadComboBoxes before DisplayData assigns
' SelectedValue, or the assigned values match no row.
Imports TELTANORSystem.QSSNETBASE
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.QSSNETFormRoutines
Imports TELTANORSystem.TELTANORNetShared.frmConstants
Imports TELTANORSystem.TELTANORSharedRoutines
Imports TELTANORSystem.DBDataEncrypt
Imports TELTANORSystem.DBDatabaseConnection
Imports FenvaZo.GlobalServerCalls

Partial Public Class frmOP06
    Inherits System.Windows.Forms.Form

#Region "Changes made while the screen is active"
    ''' <summary>
    ''' Opens the 1094-C edit dialog on currInfo and, if that dialog reports a change through
    ''' __ChangesMadeInForm, refreshes the three 1094-C labels and marks the screen dirty so the
    ''' save commands turn on. Any exception is swallowed, and the Finally block restores the
    ''' cursor.
    ''' </summary>
    Private Sub btn1094CXLMEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn1094CXLMEdit.Click

        ' This the Edit button
        If Cursor = Cursors.WaitCursor Then
            ' The wait cursor doubles as a busy flag, so a second click while the dialog is being
            ' opened or shown is ignored.
            Exit Sub
        End If

        Try
            Cursor = Cursors.WaitCursor
            ' Cleared before the dialog opens, so only a change flagged during this dialog causes
            ' the refresh below.
            __ChangesMadeInForm = False

            ' The dialog is given currInfo and the 1094-C form type, and ShowDialog blocks until
            ' it closes, so the labels are read only after any edits are done.
            Dim iForm As New frmOP06XML(currInfo, frmOP06XML.TypeOfForm.Form1094C)
            iForm.ShowDialog()

            If __ChangesMadeInForm Then
                ' Redisplay the labels.
                lbl1094COption.Text = currInfo.Get1094COption()
                lblAuth1094C.Text = currInfo.Get1094CAuthLabel()
                lblLast1094C.Text = currInfo.Get1094CLastLabel()

                ' The dialog's edits are not saved here; setting IsDirty and calling
                ' EnableDisableFields only enables the save commands so the user can save them
                ' with the rest of the screen.
                IsDirty = True
                EnableDisableFields()
            End If

        Catch ex As Exception
            ' No code.
        Finally
            ' Runs on success, on a swallowed exception and on the no-change path, so the cursor
            ' never stays in its busy state.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the 1094-C handler, but for the 1094-B form type, and only the option and last
    ''' labels are refreshed because the 1094-B section has no authorization label.
    ''' </summary>
    Private Sub btn1094BXLMEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn1094BXLMEdit.Click

        ' This the Edit button
        If Cursor = Cursors.WaitCursor Then
            Exit Sub
        End If

        Try
            Cursor = Cursors.WaitCursor
            __ChangesMadeInForm = False

            Dim iForm As New frmOP06XML(currInfo, frmOP06XML.TypeOfForm.Form1094B)
            iForm.ShowDialog()

            If __ChangesMadeInForm Then
                ' Redisplay the labels.
                lbl1094BOption.Text = currInfo.Get1094BOption()
                lblLast1094B.Text = currInfo.Get1094BLastLabel()

                IsDirty = True
                EnableDisableFields()
            End If

        Catch ex As Exception
            ' No code.
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds currInfo from the database for the selected district and _GlobalYear and copies
    ''' every field to the controls. _InitialLoad is True for the duration, and the Finally block
    ''' always clears IsDirty and reapplies EnableDisableFields, so after a load, even a failed one,
    ''' the save commands are off.
    ''' </summary>
    Public Sub DisplayData()
        Try
            _InitialLoad = True

            ' A fresh object is created on each load, so nothing from an earlier record or an
            ' earlier save carries over.
            currInfo = New The1095ALEData

            ' Add/Change mode and populate fields
            If Get1095ALEData(currInfo, _mainForm.SelectedDistrict, _GlobalYear) = True Then
                ' A True return means a stored record exists, so the screen edits it; otherwise it
                ' starts a new record for this district and year.
                Mode = DATA_FORM_MODE.CHANGE_RECORD_MODE
            Else
                Mode = DATA_FORM_MODE.ADD_RECORD_MODE
            End If

            If Mode <> DATA_FORM_MODE.ADD_RECORD_MODE Then
                ' The audit text is shown only for an existing record, because a new one has no
                ' saved audit information.
                tslAudit.Visible = True
                tslAudit.Text = currInfo.RecordData.CurrentAuditInfo
            Else
                tslAudit.Visible = False
            End If

            With currInfo.RecordData
                txtLastName.Text = .ACALastName.Trim
                txtFirstName.Text = .ACAFirstName.Trim
                txtMiddleName.Text = .ACAMiddleName.Trim
                txtSuffix.Text = .ACASuffix.Trim
                txtAddres1.Text = .ACAAddress1.Trim
                txtAddres2.Text = .ACAAddress2.Trim
                txtCity.Text = .ACACity.Trim
                ' MiscFlags is used as a fixed map: 0 print form, 1 lock level, 2 plan default, 3
                ' to 6 the Y/N check boxes, 7 policy type and 8 policy default; SaveData writes
                ' the same indexes.
                cboState.SelectedValue = .ACAState.Trim

                ' Print Form Control
                If .MiscFlags(0).Trim = "" Then
                    ' A blank stored flag selects the "0" row, which exists because LoadComboBoxes
                    ' stores its integer values in a string column, so 0 is held as "0".
                    cboPrintForm.SelectedValue = "0"
                Else
                    cboPrintForm.SelectedValue = .MiscFlags(0).Trim
                End If

                ' Lock Level Control
                If .MiscFlags(1).Trim = "" Then
                    cboLockLevel.SelectedValue = "0"
                Else
                    cboLockLevel.SelectedValue = .MiscFlags(1).Trim
                End If

                ' Employee Plan Default
                If .MiscFlags(2).Trim = "" Then
                    cboPlanDefault.SelectedValue = "0"
                Else
                    cboPlanDefault.SelectedValue = .MiscFlags(2).Trim
                End If

                txtZIP.Text = .ACAZipCode.Trim
                txtACAEIN.Text = .ACAEIN.Trim
                ' A PlanStart of 0 means no value and shows as an empty box; otherwise it is
                ' padded to two digits, so 3 is shown as "03" and 11 as "11".
                If .PlanStart = 0 Then
                    txtPlanStart.Text = ""
                Else
                    txtPlanStart.Text = .PlanStart.ToString.PadLeft(2, "0"c)
                End If

                txtName.Text = .T94Name.Trim
                txtTitle.Text = .T94SigTitle.Trim
                txtPin.Text = .T94SigPin.Trim

                ' The phone is not trimmed, unlike the other text fields, because it goes into a
                ' masked box and SaveData stores mskPhone.Text back the same way.
                mskPhone.Text = .T94ContactPhone
                txtPhoneExt.Text = .T94ContactExt.Trim

                ' T94SigDate is held as a CCYYMMDD string and is converted to a date for the
                ' picker; SaveData converts it back with getCCYYMMDDStringFromDate.
                dtpSigDate.Value = getDateFromCCYYMMDDString(.T94SigDate)

                ' Checkbox
                If .MiscFlags(3) = "Y" Then
                    chkQualOffMethod.Checked = True
                Else
                    chkQualOffMethod.Checked = False
                End If

                If .MiscFlags(4) = "Y" Then
                    chkQulfOffMethodTR.Checked = True
                Else
                    chkQulfOffMethodTR.Checked = False
                End If

                If .MiscFlags(5) = "Y" Then
                    chkSection4980H.Checked = True
                Else
                    chkSection4980H.Checked = False
                End If

                If .MiscFlags(6) = "Y" Then
                    chk98Percent.Checked = True
                Else
                    chk98Percent.Checked = False
                End If

                ' Flags 7 and 8 are trimmed and assigned with no blank-to-"0" fallback, unlike
                ' flags 0 to 2.
                cboPolicyType.SelectedValue = .MiscFlags(7).Trim
                cboPolicyDefault.SelectedValue = .MiscFlags(8).Trim

                lbl1094COption.Text = currInfo.Get1094COption()
                lblAuth1094C.Text = currInfo.Get1094CAuthLabel()
                lblLast1094C.Text = currInfo.Get1094CLastLabel()

                lbl1094BOption.Text = currInfo.Get1094BOption()
                lblLast1094B.Text = currInfo.Get1094BLastLabel()
            End With

        Catch ex As Exception

        Finally
            ' These steps run even when loading throws, so the screen is always left clean and the
            ' command state matches the current Mode.
            _InitialLoad = False
            IsDirty = False
            EnableDisableFields()

        End Try
    End Sub

    ''' <summary>
    ''' Sets the save and delete commands, each on both the toolbar and the menu, from Mode and
    ''' IsDirty. In TBD mode everything is off; otherwise delete is on only for an existing record
    ''' and the saves are on only when IsDirty is set. For example, change mode with no edits gives
    ''' delete on and both saves off.
    ''' </summary>
    Private Sub EnableDisableFields()

        Try
            ' This routine enables and disables the command controls based on the opening and/or 
            ' current status of the screen 

            If Mode = DATA_FORM_MODE.TBD_MODE Then
                tsbSaveAndReturn.Enabled = False
                tsmSaveAndReturn.Enabled = False
                tsbSaveAndStay.Enabled = False
                tsmSaveAndStay.Enabled = False
                tsbDelete.Enabled = False
                tsmDelete.Enabled = False
            Else
                If Mode = DATA_FORM_MODE.ADD_RECORD_MODE Then
                    tsbDelete.Enabled = False
                    tsmDelete.Enabled = False
                Else
                    tsbDelete.Enabled = True
                    tsmDelete.Enabled = True
                End If
                If IsDirty Then
                    tsbSaveAndReturn.Enabled = True
                    tsmSaveAndReturn.Enabled = True
                    tsbSaveAndStay.Enabled = True
                    tsmSaveAndStay.Enabled = True
                Else
                    tsbSaveAndReturn.Enabled = False
                    tsmSaveAndReturn.Enabled = False
                    tsbSaveAndStay.Enabled = False
                    tsmSaveAndStay.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates the status strip manager for this form in record mode and rebuilds the upper strip
    ''' so it holds just the message, progress and data-access-mode panels in that order. The mode
    ''' panel starts as "Change" and DisplayMode later replaces it with the text for the current
    ''' Mode.
    ''' </summary>
    Public Sub SetupStatusStrip()
        ' Setup Status Strip
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, _
                                    True, True, False, True, True, True, _
                                    TELTANORStatusStripMode.RECORD, Mode)
        ssStatus.BringToFront()

        ' Optional - Rearrange order of status items - Update to match the form
        Try
            ' The three panels are taken before the strip is cleared so they can be added back in
            ' the chosen order.
            Dim msgPanel As ToolStripItem = _SSManager.MessagePanel
            Dim ProgressPanel As ToolStripItem = _SSManager.ProgressbarPanel
            Dim DAMPanel As ToolStripItem = _SSManager.DataAccessModePanel
            _SSManager.UpperStatusStrip.Items.Clear()
            _SSManager.UpperStatusStrip.Items.Add(msgPanel)
            _SSManager.UpperStatusStrip.Items.Add(ProgressPanel)
            _SSManager.UpperStatusStrip.Items.Add(DAMPanel)

        Catch ex As Exception
        End Try

        ' Setup Default Values for labels
        Try

            _SSManager.DataAccessModePanel.Text = "Change"
            _SSManager.LowerStatusStrip.BackColor = Color.FromArgb(181, 207, 248)
            _SSManager.UpperStatusStrip.BackColor = Color.FromArgb(181, 207, 248)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Guards against _SSManager being Nothing, which is the case until SetupStatusStrip has run.
    ''' </summary>
    Public Sub DisplayMode()
        If _SSManager IsNot Nothing Then
            _SSManager.DataAccessModePanel.Text = ModeString(Mode)
        End If
    End Sub

    ''' <summary>
    ''' Unlike DisplayMode, this does not check _SSManager, so it needs SetupStatusStrip to have run
    ''' first; SaveData calls it at the start and after each successful write.
    ''' </summary>
    Public Sub DisplayStatus(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Records the link node the screen was opened from, then shows the form.
    ''' </summary>
    Public Sub Launch(ByVal sender As Object, ByVal refNode As LinkNode)
        'Since the top of form advisory is node specific, we must always reset this value
        'when the user selects the option from the main menu either directly or using 
        'a hotkey.
        CurrReferenceLinkNode = refNode
        Me.Show()
    End Sub

    ''' <summary>
    ''' Builds five two-column tables, each with a string Value and a Description, and binds them to
    ''' the plan default, policy type, policy default, print form and lock level combo boxes.
    ''' Integers put into the string Value column are stored as text, so 0 becomes "0", which is
    ''' what DisplayData and SaveData compare and store.
    ''' </summary>
    Private Sub LoadComboBoxes()

        'Employee Plan Default Combo Box
        Dim dtblPlanDefault As New DataTable("")

        Try
            dtblPlanDefault.Clear()
            dtblPlanDefault.Columns.Add("Value", Type.GetType("System.String"))
            dtblPlanDefault.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception

        End Try

        Try
            Dim iRow As DataRow = dtblPlanDefault.NewRow
            ' Plan default has only "0" and "1", matching the "0" DisplayData uses when flag 2 is
            ' blank.
            iRow.Item("Value") = 0
            iRow.Item("Description") = "Use if Employee Plan Start is Zero"
            dtblPlanDefault.Rows.Add(iRow)

            iRow = dtblPlanDefault.NewRow
            iRow.Item("Value") = 1
            iRow.Item("Description") = "Use regardless of Employee Plan Start"
            dtblPlanDefault.Rows.Add(iRow)

        Catch ex As Exception

        End Try

        Try
            cboPlanDefault.DataSource = dtblPlanDefault
            cboPlanDefault.DisplayMember = "Description"
            cboPlanDefault.ValueMember = "Value"
        Catch ex As Exception

        End Try

        'Policy Type Combo Box
        Dim dtblPolType As New DataTable("")

        Try
            dtblPolType.Clear()
            dtblPolType.Columns.Add("Value", Type.GetType("System.String"))
            dtblPolType.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception

        End Try

        Try
            Dim iRow As DataRow = dtblPolType.NewRow
            ' A single-space row lets the policy type show as blank; the other four codes are B,
            ' C, E and F.
            iRow.Item("Value") = " "
            iRow.Item("Description") = " "
            dtblPolType.Rows.Add(iRow)

            iRow = dtblPolType.NewRow
            iRow.Item("Value") = "B"
            iRow.Item("Description") = "Employer-sponsored Coverage"
            dtblPolType.Rows.Add(iRow)

            iRow = dtblPolType.NewRow
            iRow.Item("Value") = "C"
            iRow.Item("Description") = "Government-sponsored Program"
            dtblPolType.Rows.Add(iRow)

            iRow = dtblPolType.NewRow
            iRow.Item("Value") = "E"
            iRow.Item("Description") = "Multiemployer Plan"
            dtblPolType.Rows.Add(iRow)

            iRow = dtblPolType.NewRow
            iRow.Item("Value") = "F"
            iRow.Item("Description") = "Other designated MEC"
            dtblPolType.Rows.Add(iRow)

            iRow = dtblPolType.NewRow

        Catch ex As Exception

        End Try

        Try
            cboPolicyType.DataSource = dtblPolType
            cboPolicyType.DisplayMember = "Description"
            cboPolicyType.ValueMember = "Value"
        Catch ex As Exception

        End Try

        'Policy Default Combo Box
        Dim dtblPolDefault As New DataTable("")

        Try
            dtblPolDefault.Clear()
            dtblPolDefault.Columns.Add("Value", Type.GetType("System.String"))
            dtblPolDefault.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception

        End Try

        Try
            Dim iRow As DataRow = dtblPolDefault.NewRow
            ' As with policy type, a single-space first row gives a blank choice ahead of "0" and
            ' "1".
            iRow.Item("Value") = " "
            iRow.Item("Description") = " "
            dtblPolDefault.Rows.Add(iRow)

            iRow = dtblPolDefault.NewRow
            iRow.Item("Value") = 0
            iRow.Item("Description") = "Use if Employee Policy Type is blank"
            dtblPolDefault.Rows.Add(iRow)

            iRow = dtblPolDefault.NewRow
            iRow.Item("Value") = 1
            iRow.Item("Description") = "Use regardless of Employee Policy Type"
            dtblPolDefault.Rows.Add(iRow)

        Catch ex As Exception

        End Try

        Try
            cboPolicyDefault.DataSource = dtblPolDefault
            cboPolicyDefault.DisplayMember = "Description"
            cboPolicyDefault.ValueMember = "Value"
        Catch ex As Exception

        End Try

        'Print Form Combo Box
        Dim dtblPrntForm As New DataTable("")

        Try
            dtblPrntForm.Clear()
            dtblPrntForm.Columns.Add("Value", Type.GetType("System.String"))
            dtblPrntForm.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception

        End Try

        Try
            Dim iRow As DataRow = dtblPrntForm.NewRow
            ' The print form values run from "0", print nothing, to "3", and DisplayData falls
            ' back to "0" for a blank flag.
            iRow.Item("Value") = 0
            iRow.Item("Description") = "No forms will be printed"
            dtblPrntForm.Rows.Add(iRow)

            iRow = dtblPrntForm.NewRow
            iRow.Item("Value") = 1
            iRow.Item("Description") = "Print 1095-C (I, II)"
            dtblPrntForm.Rows.Add(iRow)

            iRow = dtblPrntForm.NewRow
            iRow.Item("Value") = 2
            iRow.Item("Description") = "Print 1095-C (I, II, III)"
            dtblPrntForm.Rows.Add(iRow)

            iRow = dtblPrntForm.NewRow
            iRow.Item("Value") = 3
            iRow.Item("Description") = "Print 1095-B"
            dtblPrntForm.Rows.Add(iRow)

        Catch ex As Exception

        End Try

        Try
            cboPrintForm.DataSource = dtblPrntForm
            cboPrintForm.DisplayMember = "Description"
            cboPrintForm.ValueMember = "Value"
        Catch ex As Exception

        End Try

        'Lock Level Combo Box
        Dim dtblLockLvl As New DataTable("")

        Try
            dtblLockLvl.Clear()
            dtblLockLvl.Columns.Add("Value", Type.GetType("System.String"))
            dtblLockLvl.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception

        End Try

        Try
            Dim iRow As DataRow = dtblLockLvl.NewRow
            ' Lock levels are "0" for not locked and "1" to "9"; SaveData passes the chosen value
            ' to UpdateLockLevelTable after a successful save.
            iRow.Item("Value") = 0
            iRow.Item("Description") = "Not Locked"
            dtblLockLvl.Rows.Add(iRow)

            iRow = dtblLockLvl.NewRow
            iRow.Item("Value") = 1
            iRow.Item("Description") = "Level 1"
            dtblLockLvl.Rows.Add(iRow)

            iRow = dtblLockLvl.NewRow
            iRow.Item("Value") = 2
            iRow.Item("Description") = "Level 2"
            dtblLockLvl.Rows.Add(iRow)

            iRow = dtblLockLvl.NewRow
            iRow.Item("Value") = 3
            iRow.Item("Description") = "Level 3"
            dtblLockLvl.Rows.Add(iRow)

            iRow = dtblLockLvl.NewRow
            iRow.Item("Value") = 4
            iRow.Item("Description") = "Level 4"
            dtblLockLvl.Rows.Add(iRow)

            iRow = dtblLockLvl.NewRow
            iRow.Item("Value") = 5
            iRow.Item("Description") = "Level 5"
            dtblLockLvl.Rows.Add(iRow)

            iRow = dtblLockLvl.NewRow
            iRow.Item("Value") = 6
            iRow.Item("Description") = "Level 6"
            dtblLockLvl.Rows.Add(iRow)

            iRow = dtblLockLvl.NewRow
            iRow.Item("Value") = 7
            iRow.Item("Description") = "Level 7"
            dtblLockLvl.Rows.Add(iRow)

            iRow = dtblLockLvl.NewRow
            iRow.Item("Value") = 8
            iRow.Item("Description") = "Level 8"
            dtblLockLvl.Rows.Add(iRow)

            iRow = dtblLockLvl.NewRow
            iRow.Item("Value") = 9
            iRow.Item("Description") = "Level 9"
            dtblLockLvl.Rows.Add(iRow)

        Catch ex As Exception

        End Try

        Try
            cboLockLevel.DataSource = dtblLockLvl
            cboLockLevel.DisplayMember = "Description"
            cboLockLevel.ValueMember = "Value"
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes the screen to the database and returns True on success. It returns False in TBD mode,
    ''' when VerifyData rejects the input, when Update1095ALEData fails (after showing
    ''' currInfo.DBError), or when an exception is caught. A delete skips validation and the field
    ''' copy and sends currInfo as it was last loaded.
    ''' </summary>
    Private Function SaveData(Optional ByVal IsDelete As Boolean = False) As Boolean

        ' This routine calls the appropriate routine to update the record in the database.
        Try

            DisplayStatus("")
            ' ***** Begin - Custom code section to handle record save.
            If Mode = DATA_FORM_MODE.TBD_MODE Then
                ' Without a loaded mode there is nothing to add, change or delete.
                Return False
            End If

            If IsDelete Then
                ' The delete request uses the record as last loaded by DisplayData; edits on the
                ' screen are not copied first.
                currInfo.UpdateMode = The1095ALEData.UploadMode.Delete
                If Not Update1095ALEData(currInfo) Then
                    MsgBox(currInfo.DBError)
                    Return False
                Else
                    ' The update was completed successfully.
                    DisplayStatus("Record was successfully deleted.")
                End If
            Else
                ' Validation happens before any field is copied, so a rejected save leaves
                ' currInfo as it was.
                If Not VerifyData() Then
                    Return False
                End If

                ' Add/Change mode
                If Mode = DATA_FORM_MODE.ADD_RECORD_MODE Then
                    currInfo.UpdateMode = The1095ALEData.UploadMode.Add
                Else
                    currInfo.UpdateMode = The1095ALEData.UploadMode.Change
                End If
                With currInfo.RecordData

                    If Mode = DATA_FORM_MODE.ADD_RECORD_MODE Then
                        ' District and year are set only for a new record; a changed record keeps
                        ' the keys it was loaded with.
                        .District = _mainForm.SelectedDistrict
                        .Year = _GlobalYear
                    End If

                    .ACALastName = txtLastName.Text.Trim
                    .ACAFirstName = txtFirstName.Text.Trim
                    .ACAMiddleName = txtMiddleName.Text.Trim
                    .ACASuffix = txtSuffix.Text.Trim
                    .ACAAddress1 = txtAddres1.Text.Trim
                    .ACAAddress2 = txtAddres2.Text.Trim
                    .ACACity = txtCity.Text.Trim
                    Try
                        ' A Nothing SelectedValue makes ToString throw, and the catch stores an
                        ' empty state rather than failing the save.
                        .ACAState = cboState.SelectedValue.ToString
                    Catch ex As Exception
                        .ACAState = ""
                    End Try

                    Try
                        .MiscFlags(0) = cboPrintForm.SelectedValue.ToString
                    Catch ex As Exception
                        ' Same pattern for flags 0 to 2: no selection falls back to "0", the value
                        ' DisplayData shows for a blank flag.
                        .MiscFlags(0) = "0"
                    End Try

                    Try
                        .MiscFlags(1) = cboLockLevel.SelectedValue.ToString
                    Catch ex As Exception
                        .MiscFlags(1) = "0"
                    End Try

                    Try
                        .MiscFlags(2) = cboPlanDefault.SelectedValue.ToString
                    Catch ex As Exception
                        .MiscFlags(2) = "0"
                    End Try

                    .ACAZipCode = txtZIP.Text.Trim
                    .ACAEIN = txtACAEIN.Text.Trim
                    ' Any non-numeric text, including an empty box, is stored as 0, which
                    ' DisplayData shows as blank; "03" is numeric and is stored as 3.
                    If IsNumeric(txtPlanStart.Text.Trim) Then
                        .PlanStart = txtPlanStart.Text.Trim
                    Else
                        .PlanStart = 0
                    End If


                    .T94Name = txtName.Text.Trim
                    .T94SigTitle = txtTitle.Text.Trim
                    .T94SigPin = txtPin.Text.Trim

                    'check to ensure DATE is translated into a true date value prior to write to DB
                    If IsDate(dtpSigDate.DateOnScreen) Then
                        .T94SigDate = getCCYYMMDDStringFromDate(dtpSigDate.DateOnScreen)
                    Else
                        .T94SigDate = ""
                    End If

                    .T94ContactPhone = mskPhone.Text
                    .T94ContactExt = txtPhoneExt.Text.Trim

                    ' Checkbox
                    If chkQualOffMethod.Checked Then
                        ' The check boxes are stored as "Y" or "N", so after a save these flags
                        ' are never blank.
                        .MiscFlags(3) = "Y"
                    Else
                        .MiscFlags(3) = "N"
                    End If

                    If chkQulfOffMethodTR.Checked Then
                        .MiscFlags(4) = "Y"
                    Else
                        .MiscFlags(4) = "N"
                    End If

                    If chkSection4980H.Checked Then
                        .MiscFlags(5) = "Y"
                    Else
                        .MiscFlags(5) = "N"
                    End If

                    If chk98Percent.Checked Then
                        .MiscFlags(6) = "Y"
                    Else
                        .MiscFlags(6) = "N"
                    End If

                    ' IsNothing avoids the exception handling used above: no selection stores an
                    ' empty string, and the " " row trims to empty as well.
                    If IsNothing(cboPolicyType.SelectedValue) Then
                        .MiscFlags(7) = ""
                    Else
                        .MiscFlags(7) = cboPolicyType.SelectedValue.ToString.Trim
                    End If

                    If IsNothing(cboPolicyDefault.SelectedValue) Then
                        .MiscFlags(8) = ""
                    Else
                        .MiscFlags(8) = cboPolicyDefault.SelectedValue.ToString.Trim
                    End If

                    ' Attempt to save data. 
                    If Not Update1095ALEData(currInfo) Then
                        MsgBox(currInfo.DBError)
                        Return False
                    Else
                        ' The update was completed successfully.
                        _mainForm.UpdateLockLevelTable(_mainForm.SelectedDistrict, _GlobalYear, .MiscFlags(1))
                        DisplayStatus("Record was successfully updated.")
                    End If
                End With
            End If
            ' ***** End - Custom code section to handle record save.

            If Not _SaveClose Then
                ' Reloading rereads the record, reapplies Mode from what Get1095ALEData now
                ' returns, and clears IsDirty; it is skipped when the form is closing after the
                ' save.
                DisplayData()
            End If

            SaveData = True

        Catch ex As Exception
            ' Any exception, including one from the reload, makes the save report failure even if
            ' the database write had already succeeded.
            SaveData = False

        End Try

    End Function

End Class
