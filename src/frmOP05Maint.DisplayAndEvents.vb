' Shows one benefit table record on a modal maintenance form and lets the user edit and save it.
' Launch stores the record and the mode, then DisplayData copies the record into the FTE rows, the
' six class range rows and the selector controls. The CurrMode setter runs EnforceFormMode, so the
' editable and visible state follows every mode change. Closing and Save and Return both call
' ValidateData and then SaveData and leave the outcome in SaveResult. The control handlers keep
' the FTE rows consistent while the user types.
Imports System.ComponentModel
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls

Partial Public Class frmOP05Maint
    Inherits System.Windows.Forms.Form

    '''' Private declarations

    'adding menu

#Region " Private routines "

    ''' <summary>
    ''' Builds filtered copies of the employee type, bargaining unit and report code tables that
    ''' keep rows for the given district plus rows whose dist is two blanks. For example, "05" gives
    ''' the filter "dist = '05' OR dist = '  '". If ToTable fails for a table, the empty Catch
    ''' leaves that table's earlier contents in place.
    ''' </summary>
    Private Sub FilterMasterFilesByDistrictEx(theDistrict As String)
        Dim dv As DataView = Nothing
        Dim rowFilter As String = "dist = '" & theDistrict & "' OR dist = '  '"

        '' Employee Type
        ''
        dv = New DataView(DTR.Emptypedt)
        dv.RowFilter = rowFilter
        Try

            Emptypecdt = dv.ToTable()

        Catch ex As Exception

        End Try
        ''
        '' Bargaining Unit
        ''
        dv = New DataView(DTR.Bargunitdt)
        dv.RowFilter = rowFilter
        Try
            Bargunitcdt = dv.ToTable()
        Catch ex As Exception

        End Try
        ''
        '' Report Code
        ''
        dv = New DataView(DTR.Reportcodedt)
        dv.RowFilter = rowFilter
        Try
            Reportcodecdt = dv.ToTable()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the caption from the reference node's description and the global year text. The
    ''' district part reads "district - name" when the districts dictionary has the user's district.
    ''' </summary>
    Private Sub UpdateFormCaption()
        Try
            If (CurrReferenceLinkNode Is Nothing) Then

                ' There is no node description to show yet, so the caption is left as it is.
                Exit Sub
            End If

            ' Starts from an empty record so that a district missing from the dictionary still
            ' gives a usable record whose Name can be tested.
            Dim districtRec As PERPAY.DISTRICT = New PERPAY.DISTRICT(Nothing)
            Dim districtInfo As String = TELTANORClass.UserDiNo
            If modGlobal._DistrictsDictionary.ContainsKey(districtInfo) Then
                districtRec = modGlobal._DistrictsDictionary(districtInfo)
            End If

            If (districtRec.Name IsNot Nothing) Then
                districtInfo &= " - " & districtRec.Name
            End If

            Dim newTitle As String = Trim(Me.CurrReferenceLinkNode.Description) & modGlobal._GlobalYearAccess
            ' A minimized form gets only the plain title and skips the full caption layout.
            If (Me.WindowState <> FormWindowState.Minimized) Then
                TELTANORSystem.TELTANORNetBase.CoreRoutines.SetupFormCaption(Me, newTitle, districtInfo, "TELTANOR/OASIS")
            Else
                Me.Text = newTitle
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the status bar by sending an empty message through the same path as DisplayStatus.
    ''' </summary>
    Private Sub ClearStatus()
        Me.DisplayStatus(String.Empty)
    End Sub

    Public Sub DisplayStatus(ByVal msg As String)
        Me._SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Fills the six class range combos from one table: a blank entry first, then the four class
    ''' codes with their descriptions. ClearForm relies on index 0 being that blank entry.
    ''' </summary>
    Private Sub PopulateClasses()
        Try
            Dim dt As DataTable = New DataTable
            With dt
                .Columns.Add("Value")
                .Columns.Add("Description")

                Dim dr As DataRow = .NewRow()
                dr("Value") = ""
                dr("Description") = ""
                .Rows.Add(dr)

                dr = .NewRow()
                dr("Value") = "1"
                dr("Description") = "1 - Current"
                .Rows.Add(dr)

                dr = .NewRow()
                dr("Value") = "2"
                dr("Description") = "2 - Previous"
                .Rows.Add(dr)

                dr = .NewRow()
                dr("Value") = "3"
                dr("Description") = "3 - Model"
                .Rows.Add(dr)

                dr = .NewRow()
                dr("Value") = "4"
                dr("Description") = "4 - Model/Current"
                .Rows.Add(dr)
            End With

            With Me.qcmbRangeType1
                ' Each combo gets its own copy of the table. WinForms controls bound to the same
                ' DataTable share one binding position, so a single shared source would make all
                ' six combos move together.
                .DataSource = dt.Copy
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType2
                .DataSource = dt.Copy
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType3
                .DataSource = dt.Copy
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType4
                .DataSource = dt.Copy
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType5
                .DataSource = dt.Copy
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType6
                .DataSource = dt.Copy
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets every input to its empty state. Under On Error Resume Next, a control that cannot be
    ''' found or cast moves on to the next statement instead of stopping the reset.
    ''' </summary>
    Private Sub ClearForm()
        On Error Resume Next

        Me.txtEEPays.TextAlign = HorizontalAlignment.Right
        Me.txtProrateBase.TextAlign = HorizontalAlignment.Right

        ' The table ID is cleared only in add mode, so edit and view keep the key of the loaded
        ' record.
        If (CurrMode = TELTANOREnumerations.DATA_FORM_MODE.ADD_NEW_MODE) Then
            Me.txtTableID.Clear()
        End If

        Me.chkProrate.Checked = False
        Me.chkLockData.Checked = False
        Me.chkIgnore.Checked = False

        Me.txtEEPays.Clear()
        Me.txtProrateBase.Clear()


        Dim rangeLowCtrlPrefix As String = String.Empty
        Dim rangeHighCtrlPrefix As String = String.Empty
        Dim rangeValueCtrlPrefix As String = String.Empty
        Dim rangeCBCtrlPrefix As String = String.Empty
        Dim actualCBCtrlPrefix As String = String.Empty
        Dim useFlagCBCtrlPrefix As String = String.Empty

        ' The FTE grid has eight numbered rows. The range, value and use-actual controls are in
        ' GroupBox2 and the use-flag boxes are in GroupBox3, all found by name plus row number.
        For idx As Integer = 1 To 8

            rangeLowCtrlPrefix = "txtFTELow" & idx.ToString
            rangeHighCtrlPrefix = "txtFTEHigh" & idx.ToString
            rangeValueCtrlPrefix = "txtFTE" & idx.ToString
            actualCBCtrlPrefix = "chkUseActual" & idx.ToString
            useFlagCBCtrlPrefix = "chkUseFlag" & idx.ToString

            ' The first band always starts at zero, so its low bound is set to "0.0000" instead of
            ' being blanked.
            If (idx = 1) Then
                DirectCast(Me.GroupBox2.Controls(rangeLowCtrlPrefix), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text = "0.0000"
            Else
                DirectCast(Me.GroupBox2.Controls(rangeLowCtrlPrefix), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
            End If

            DirectCast(Me.GroupBox2.Controls(rangeHighCtrlPrefix), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
            DirectCast(Me.GroupBox2.Controls(rangeValueCtrlPrefix), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()

            DirectCast(Me.GroupBox2.Controls(actualCBCtrlPrefix), System.Windows.Forms.CheckBox).Checked = False

            DirectCast(Me.GroupBox3.Controls(useFlagCBCtrlPrefix), System.Windows.Forms.CheckBox).Checked = False
        Next

        Dim classFromCtrlPrefix As String = String.Empty
        Dim classToCtrlPrefix As String = String.Empty
        Dim classFlagCombo As String = String.Empty
        For idx As Integer = 1 To 6
            classFromCtrlPrefix = "qtxtClassFrom" & idx.ToString
            classToCtrlPrefix = "qtxtClassTo" & idx.ToString
            classFlagCombo = "qcmbRangeType" & idx.ToString

            TryCast(Me.GroupBox1.Controls(classFromCtrlPrefix), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()

            TryCast(Me.GroupBox1.Controls(classToCtrlPrefix), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
            ' Index 0 selects the blank class entry that PopulateClasses adds first.
            TryCast(Me.GroupBox1.Controls(classFlagCombo), TELTANORSystem.GUI.Controls.TELTANORComboBox).SelectedIndex = 0
        Next

        Me.ucBargainingUnit.ClearField()
        Me.ucEmpType.ClearField()
        Me.ucRepCode.ClearField()
    End Sub

    ''' <summary>
    ''' Pushes the mode to the status manager and sets the table ID and audit controls. It reads
    ''' CurrMode rather than val; the two match because the CurrMode setter stores the value before
    ''' calling here.
    ''' </summary>
    Private Sub EnforceFormMode(val As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
        On Error Resume Next

        Me._SSManager.setDataAccessMode(val)

        ' The table ID is the key, so it can be typed only when adding a record, and it leaves the
        ' tab order otherwise.
        Me.txtTableID.Editable = (Me.CurrMode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.ADD_NEW_MODE)
        Me.txtTableID.TabStop = Me.txtTableID.Editable

        ' A new record has no audit trail yet, so the audit group is hidden in add mode.
        Me.grpAuditInfo.Visible = (Me.CurrMode <> TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.ADD_NEW_MODE)

    End Sub

    ''' <summary>
    ''' Entry point for callers. It sets up state in a fixed order, fills the form and then blocks
    ''' in ShowDialog until the form closes, after which the caller can read SaveResult. Under On
    ''' Error Resume Next, a failing step moves on to the next one, so the dialog still opens.
    ''' </summary>
    Public Sub Launch(sender As Object, refNode As LinkNode, info As OP5Manager.ACA_BEN_TABLE, mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
        On Error Resume Next

        '' Lock the link node and the info objects for the duration of the view.
        ''
        Me.CurrReferenceLinkNode = refNode

        Me.CurrInfo = info
        ' Setting CurrMode also runs EnforceFormMode.
        Me.CurrMode = mode
        ' Cleared so that a caller can tell a form closed without saving from a form that saved.
        Me.SaveResult = Nothing
        '' Setup the form's caption to reflect the info needed.
        ''
        Me.UpdateFormCaption()

        ' Registers for the master file callback before synchronization starts, so a callback
        ' raised during doStartUpSynchronization is not missed.
        AddHandler Me._XDSCB.DoneGettingMF, AddressOf _XDSCB_DoneGettingMFEx
        '' Set a flag indicating that we where to be told when the master files are received back from QMS.
        ''
        Me._MasterfilesReceived = False
        ''
        '' THROWS EXCEPTION IF UNABLE TO CONNECT
        ''
        Me.doStartUpSynchronization()

        Me.DisplayData(Me.CurrInfo)

        ' Reset after DisplayData, because filling the controls above would otherwise count as
        ' user edits. Change tracking starts only after that.
        Me.IsDirty = False
        Me.ListenForChanges = True

        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Copies a record into the controls, starting with ClearForm so that no value from an earlier
    ''' record stays behind. The record's arrays are zero-based, so row idx reads element idx - 1.
    ''' </summary>
    Private Sub DisplayData(info As OP5Manager.ACA_BEN_TABLE)
        On Error Resume Next
        Me.ClearForm()

        Me.chkProrate.Checked = info.ProrateFlag
        Me.chkLockData.Checked = info.LockDataFlag
        ' The ignore box is checked only when UseFlag is exactly "I".
        Me.chkIgnore.Checked = (info.UseFlag = "I")
        Me.txtTableID.Text = info.TableID

        Me.txtEEPays.Text = Trim(info.EEPays)
        Me.txtProrateBase.Text = Trim(info.ProRateBase)

        Dim lowVal As String = String.Empty
        Dim highVal As String = String.Empty
        Dim fteVal As String = String.Empty

        For idx As Integer = 1 To 8
            lowVal = Trim(info.FTELow(idx - 1))

            Dim testVal As Double = 0.0
            ' Row 1 low is always shown as "0.0000", whatever the record holds.
            If (idx = 1) Then
                DirectCast(Me.GroupBox2.Controls("txtFTELow" & idx.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text = "0.0000"
            Else
                ' TryParse sets testVal to 0 when parsing fails, so blank, unparsable and zero
                ' values are all shown as an empty box. For example, " 0.5000" shows "0.5000",
                ' while "0.0000" or "" shows nothing.
                Double.TryParse(lowVal, testVal)
                If (testVal = 0) Then
                    DirectCast(Me.GroupBox2.Controls("txtFTELow" & idx.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
                Else
                    DirectCast(Me.GroupBox2.Controls("txtFTELow" & idx.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text = lowVal
                End If
            End If

            highVal = Trim(info.FTEHigh(idx - 1))
            Double.TryParse(highVal, testVal)
            If (testVal = 0) Then
                DirectCast(Me.GroupBox2.Controls("txtFTEHigh" & idx.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
            Else
                DirectCast(Me.GroupBox2.Controls("txtFTEHigh" & idx.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text = highVal
            End If

            fteVal = Trim(info.FTEVal(idx - 1))
            Double.TryParse(fteVal, testVal)
            If (testVal = 0) Then
                DirectCast(Me.GroupBox2.Controls("txtFTE" & idx.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
            Else
                DirectCast(Me.GroupBox2.Controls("txtFTE" & idx.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text = fteVal
            End If

            DirectCast(Me.GroupBox2.Controls("chkUseActual" & idx.ToString), System.Windows.Forms.CheckBox).Checked = info.FTEUseFlag(idx - 1)

            DirectCast(Me.GroupBox3.Controls("chkUseFlag" & idx.ToString), System.Windows.Forms.CheckBox).Checked = info.BTSelFlag(idx - 1)
        Next

        ' Each selector is filled only when the record has values for it; otherwise it is cleared.
        If (info.BUSelVals IsNot Nothing) Then
            Me.ucBargainingUnit.SetValues(info.BUSelVals)
        Else
            Me.ucBargainingUnit.ClearField()
        End If

        Dim rangeLowCtrlPrefix As String = String.Empty
        Dim rangeHighCtrlPrefix As String = String.Empty
        Dim rangeCBCtrlPrefix As String = String.Empty

        '' Only 6 class range rows.
        ''
        For idx As Integer = 1 To 6

            rangeLowCtrlPrefix = "qtxtClassFrom" & idx.ToString
            rangeHighCtrlPrefix = "qtxtClassTo" & idx.ToString
            rangeCBCtrlPrefix = "qcmbRangeType" & idx.ToString

            DirectCast(Me.GroupBox1.Controls(rangeLowCtrlPrefix), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text = Trim(info.ACAClassLow(idx - 1))
            DirectCast(Me.GroupBox1.Controls(rangeHighCtrlPrefix), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text = Trim(info.ACAClassHigh(idx - 1))
            ' A flag of Nothing leaves the combo on the blank entry chosen by ClearForm.
            If (info.ACAClassFlag(idx - 1) IsNot Nothing) Then
                DirectCast(GroupBox1.Controls(rangeCBCtrlPrefix), TELTANORSystem.GUI.Controls.TELTANORComboBox).SelectedValue = info.ACAClassFlag(idx - 1)
            End If
        Next

        If (info.MTSelVals IsNot Nothing) Then
            Me.ucEmpType.SetValues(info.MTSelVals)
        Else
            Me.ucEmpType.ClearField()
        End If
        If (info.RCSelVals IsNot Nothing) Then
            Me.ucRepCode.SetValues(info.RCSelVals)
        Else
            Me.ucRepCode.ClearField()
        End If


        ' Audit labels are filled only outside add mode, matching the group visibility set by
        ' EnforceFormMode.
        If (Me.CurrMode <> TELTANOREnumerations.DATA_FORM_MODE.ADD_NEW_MODE) Then

            Dim auditIDText As String = Trim(info.AuditID)
            ' A blank audit ID, a zero date or a zero time each shows its placeholder constant
            ' instead of an empty or meaningless value.
            If (String.IsNullOrEmpty(auditIDText)) Then
                auditIDText = STR_NULL_ID
            End If
            Me.lblAuditID.Text = auditIDText

            ' AuditDate is turned into a string and parsed as a CCYYMMDD date.
            Dim tempDate As Date = modGlobal.getDateFromCCYYMMDDString(info.AuditDate.ToString)
            Me.lblAuditDate.Text = CStr(IIf(modGlobal.isZeroDate(tempDate), STR_NULL_DATE, modGlobal.GetDateInStandardTELTANORFomat(tempDate)))

            If (info.AuditTime = 0) Then
                Me.lblAuditTime.Text = STR_NULL_TIME
            Else
                Me.lblAuditTime.Text = modGlobal.HPTimetoStrMulti(info.AuditTime, "HH:mm:ss")
            End If

        End If

        ' Focus goes to the table ID when adding, because it must be entered first; otherwise it
        ' goes to the first editable field.
        If (Me.CurrMode = TELTANOREnumerations.DATA_FORM_MODE.ADD_NEW_MODE) Then
            Me.txtTableID.Focus()
        Else
            Me.txtEEPays.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Assigns icons and tooltips to the matching toolbar buttons and menu items, loading each icon
    ''' by name at every use.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()

        ''' Common ICONS
        ''
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        Me.tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        Me.tsbSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        Me.tsbSaveAndReturn.ToolTipText = "Save and Return [F2]"
        Me.tsmSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap

        Me.tsbClearScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        Me.tsbClearScreen.ToolTipText = "Clear Screen [Ctrl+F1]"
        Me.tsmClearScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap


        ' Sets the print screen tooltip and icons again, so this text is what finally shows.
        Me.tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

    End Sub


#End Region

#Region " Public properties "

    ''' <summary>
    ''' Gives the user's own district when no record is loaded. Otherwise it parses the record's
    ''' DistNo and pads it to two digits, so "5" gives "05" and an unparsable value gives "00".
    ''' </summary>
    Public ReadOnly Property CurrDist As String
        Get
            Dim ret As String = TELTANORClass.UserDiNo

            If (Me.CurrInfo IsNot Nothing) Then
                Dim tempDist As String = Me.CurrInfo.DistNo
                Dim tempintDist As Integer = 0

                Integer.TryParse(tempDist, tempintDist)

                ret = Format$(tempintDist, "00")
            End If

            Return ret
        End Get
    End Property

    Public Property CurrInfo As OP5Manager.ACA_BEN_TABLE
        Get
            Return Me._currInfo
        End Get
        Set(value As OP5Manager.ACA_BEN_TABLE)
            Me._currInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Every assignment also runs EnforceFormMode, so the editable and visible state cannot fall
    ''' out of step with the mode.
    ''' </summary>
    Public Property CurrMode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return Me._currMode
        End Get
        Set(value As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
            Me._currMode = value
            Me.EnforceFormMode(value)
        End Set
    End Property

#End Region
#Region " Form events "


    ''' <summary>
    ''' In view mode the form closes without asking. In other modes, a dirty form asks to save and
    ''' stays open if the user cancels, validation fails or the save fails. Form settings are saved
    ''' at the end, unless an Exit Sub has already left the method.
    ''' </summary>
    Private Sub frmOP05Maint_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If (Me.CurrMode = TELTANOREnumerations.DATA_FORM_MODE.VIEW_MODE) Then
                ''
                ''Don't need to do anything here as their are no changes to be saved.
                ''
            ElseIf (Me.IsDirty) Then

                Dim answer As MsgBoxResult = MsgBox("Save changes?", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, "Save")

                If (answer = MsgBoxResult.Cancel) Then
                    ' Exit Sub here and after a failed validation leaves the method, so the form
                    ' settings save at the end is skipped for that close attempt.
                    e.Cancel = True
                    Exit Sub
                ElseIf (answer = MsgBoxResult.Yes) Then
                    Try
                        If (Me.ValidateData = False) Then
                            e.Cancel = True
                            Exit Sub
                        End If
                        ''
                        ''WILL THROW EXCEPTION UPON ERROR
                        ''
                        Me.SaveResult = Me.SaveData()

                        If (Me.SaveResult.Succeeded) Then
                            ' Cleared so that the close goes ahead without asking again.
                            Me.IsDirty = False
                        Else
                            '' Will keep the form from closing
                            '' it is assumed that an error messgae has been
                            '' displayed on screen.
                            ''
                            e.Cancel = True
                        End If
                    Catch ex As Exception
                        e.Cancel = True
                        Me.DisplayStatus("Unable to save: " & ex.Message)
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveFormSettings(Me, "")
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The caption depends on whether the form is minimized, so it is rebuilt on every resize.
    ''' </summary>
    Private Sub frmOP05Maint_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Me.UpdateFormCaption()
    End Sub

#Region " ToolStrip Events "

    Private Sub tsbExit_Click(sender As System.Object, e As System.EventArgs) Handles tsmExit.Click, tsbExit.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsbPrintScreen_Click(sender As Object, e As EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click

        Call TELTANORFormPrinter.PrintForm(Me, True, True)

    End Sub


    Private Sub tsbClearScreen_Click(sender As Object, e As EventArgs) Handles tsmClearScreen.Click, tsbClearScreen.Click
        ' Clearing the screen does not reset IsDirty, and in edit or view mode the table ID is
        ' kept.
        Me.ClearForm()
    End Sub

    Private Sub tsmShowStatus_Click(sender As Object, e As EventArgs) Handles tsmShowStatus.Click
        Try
            TELTANORGlobal.ShowStatus("Client server activity")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves and closes only when validation passes and SaveData reports success.
    ''' </summary>
    Private Sub tsbSaveAndReturn_Click(sender As Object, e As EventArgs) Handles tsmSaveAndReturn.Click, tsbSaveAndReturn.Click
        Try
            If (Me.ValidateData() = False) Then
                Exit Sub
            End If
            ''
            ''WILL THROW EXCEPTION UPON ERROR
            ''
            Me.SaveResult = Me.SaveData

            If (Me.SaveResult.Succeeded) Then
                ' Cleared before Close, so FormClosing does not ask to save again.
                Me.IsDirty = False
                Me.Close()
            End If
        Catch ex As Exception
            ' A save that throws keeps the form open and shows the message in the status bar.
            Me.DisplayStatus("Unable to save: " & ex.Message)
        End Try
    End Sub

#End Region
#End Region


#Region " Control events "


    ''' <summary>
    ''' One handler for all eight use-actual boxes. The last character of the box's name gives the
    ''' row number, and that number picks the matching manual FTE box.
    ''' </summary>
    Private Sub chkUseActual1_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseActual5.CheckedChanged, chkUseActual4.CheckedChanged, chkUseActual3.CheckedChanged, chkUseActual2.CheckedChanged, chkUseActual1.CheckedChanged, chkUseActual8.CheckedChanged, chkUseActual7.CheckedChanged, chkUseActual6.CheckedChanged
        Try
            ' View mode leaves the controls as set by DisplayData.
            If (Me.CurrMode = TELTANOREnumerations.DATA_FORM_MODE.VIEW_MODE) Then
                Exit Sub
            End If

            Dim cb As CheckBox = DirectCast(sender, CheckBox)

            Dim listNum As String = Strings.Right(cb.Name, 1)
            Dim targetTextBox As TELTANORTextBox = DirectCast(Me.GroupBox2.Controls("txtFTE" & listNum), TELTANORSystem.GUI.Controls.TELTANORTextBox)

            ' When actual FTE is used, the manual value is locked, cleared and taken out of the
            ' tab order. Unchecking makes it editable again.
            targetTextBox.Editable = Not cb.Checked
            If (targetTextBox.Editable = False) Then
                targetTextBox.Clear()
            End If

            targetTextBox.TabStop = targetTextBox.Editable

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks and formats an FTE value or high bound after the user leaves the box; the low boxes
    ''' are not wired to this handler. The row number comes from the last character of the name, and
    ''' "High" in the name marks a high bound.
    ''' </summary>
    Private Sub txtFTEHigh1_Validated(sender As Object, e As EventArgs) Handles txtFTE5.Validated, txtFTEHigh5.Validated, txtFTE4.Validated, txtFTEHigh4.Validated, txtFTE3.Validated, txtFTEHigh3.Validated, txtFTE2.Validated, txtFTEHigh2.Validated, txtFTE1.Validated, txtFTEHigh1.Validated, txtFTE8.Validated, txtFTEHigh8.Validated, txtFTE7.Validated, txtFTEHigh7.Validated, txtFTE6.Validated, txtFTEHigh6.Validated
        Try
            If (Me.CurrMode = TELTANOREnumerations.DATA_FORM_MODE.VIEW_MODE) Then
                Exit Sub
            End If
            Dim tb As TELTANORTextBox = DirectCast(sender, TELTANORTextBox)
            ' A locked box, such as a value box disabled by use-actual, is not checked.
            If (tb.Editable = False) Then
                Exit Sub
            End If
            ' Clears this box's earlier error before checking it again.
            Me.ErrorProvider1.SetError(tb, String.Empty)

            Dim ctrlName As String = tb.Name
            Dim curr_val As String = Trim(tb.Text)

            Dim isHigh As Boolean = ctrlName.Contains("High")

            Dim currListitem As Integer = CInt(Strings.Right(ctrlName, 1))
            Dim numVal As Double = 0.0
            Dim fmtVal As String = String.Empty

            ' An empty box, or one whose text is exactly "1.0000", is cleared. For a high bound,
            ' every later row's low and high are cleared too, because the band reaches the top of
            ' the range.
            If (String.IsNullOrEmpty(curr_val) OrElse curr_val = "1.0000") Then
                tb.Clear()
                If (isHigh) Then
                    If (currListitem < 8) Then
                        currListitem += 1
                        For idx2 As Integer = currListitem To 8
                            DirectCast(Me.GroupBox2.Controls("txtFTELow" & idx2.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
                            DirectCast(Me.GroupBox2.Controls("txtFTEHigh" & idx2.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
                        Next
                    End If
                End If
                Exit Sub
            End If

            If (isHigh) Then
                ' A high bound on rows 2 to 8 needs a low bound in its own row first; without one,
                ' the high bound is discarded.
                If (currListitem > 1) Then
                    If (String.IsNullOrEmpty(DirectCast(Me.GroupBox2.Controls("txtFTELow" & currListitem.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text)) Then
                        tb.Clear()
                        Exit Sub
                    End If
                End If
            End If

            If (isHigh) Then
                Dim testVal As Double = 0.0
                Double.TryParse(curr_val, testVal)

                ' A high bound that rounds to 1.0000 ends the bands, so later rows are cleared.
                ' For example, "1" in row 3 clears rows 4 to 8 and is then shown as "1.0000".
                If (Format$(testVal, "0.0000") = "1.0000") Then
                    If (currListitem < 8) Then
                        currListitem += 1
                        For idx2 As Integer = currListitem To 8
                            DirectCast(Me.GroupBox2.Controls("txtFTELow" & idx2.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
                            DirectCast(Me.GroupBox2.Controls("txtFTEHigh" & idx2.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
                        Next
                    End If

                End If

            End If

            numVal = 0.0
            Dim conversionOk As Boolean = Double.TryParse(curr_val, numVal)
            ' Text that does not parse as a number is removed.
            If (conversionOk = False) Then
                tb.Clear()
            Else
                fmtVal = Format$(numVal, "0.0000")
                ' Values above 1 stay visible, formatted, with an error on the box so the user can
                ' correct them.
                If (numVal > 1.0) Then
                    tb.Text = fmtVal
                    Me.ErrorProvider1.SetError(tb, "FTE value must be less than or equal to 1.0000")
                Else
                    If (isHigh) Then
                        Dim lowVal As Double = 0.0
                        Dim lowCtrl As String = "txtFTELow" & Strings.Right(ctrlName, 1)
                        Double.TryParse(Trim(DirectCast(Me.GroupBox2.Controls(lowCtrl), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text), lowVal)

                        ' A high bound below its row's low bound is marked as an error, unless the
                        ' low bound is exactly 1, in which case the high is raised to 1. For
                        ' example, low 0.5 and high "0.25" gives "0.2500" with an error, while low
                        ' 1.0 and high 0.8 gives "1.0000".
                        If (lowVal > numVal) Then
                            If (lowVal = 1.0) Then
                                numVal = lowVal
                            Else
                                tb.Text = fmtVal
                                Me.ErrorProvider1.SetError(tb, "High Value must be greater than Low Value")
                                Exit Sub
                            End If
                            fmtVal = Format$(numVal, "0.0000")
                        End If
                        tb.Text = fmtVal
                    Else
                        ' Value boxes and valid high bounds are shown with four decimals, so "0.5"
                        ' becomes "0.5000".
                        tb.Text = fmtVal
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub


#End Region

End Class
