' Loads one employee's 1095-C record for the selected year, copies it into the form's controls,
' and then sets which toolbar, menu and button commands are available. DisplayData fetches the
' record through GlobalServerCalls.Get1095CData, picks the form mode from whether a record came
' back, fills the fields, and finishes in its Finally block with EnableDisableFields.
' EnableDisableFields reads Mode, IsDirty, the user's access level and the record's print flag.
' The four navigation routines share one pattern: offer to save changes, find the current employee
' in EmployeeLoader.EmployeePoolArray, pick a target index, replace _CurrentEmployee and call
' DisplayData again. SetupStatusStrip creates the EmployeePanel item that DisplayEmployeeName
' writes into, so it has to run before the first display.
Imports TELTANORSystem.ConstantsAndStructures

Partial Public Class frmOP09
    Inherits System.Windows.Forms.Form

#Region "Class level variables"

    'An instance variable that encapsulates all the contact information
    'for OP09s and void information

    ' True when the last display found no record for the employee.
    Private _NoRecordFound As Boolean

#End Region


#Region "Properties"

    ' Declared in full in frmOP09.FormGridAndToolbarEvents.vb: Public Property CurrReferenceLinkNode As LinkNode

    ' Declared in full in frmOP09.FormGridAndToolbarEvents.vb: Public Property Mode() As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE

    ' Declared in full in frmOP09.FormGridAndToolbarEvents.vb: Public Property IsDirty As Boolean


#End Region


#Region "Data Display"

    ''' <summary>
    ''' Repaints every field from the server for _CurrentEmployee and _GlobalYear. Callers set
    ''' _CurrentEmployee first, as the navigation routines do before they call it.
    ''' </summary>
    Public Sub DisplayData()
        Try
            ' Held True while the controls are filled; the Finally block sets it back to False,
            ' then clears IsDirty.
            _InitialLoad = True

            ' A new The1095CData is created on each display. When Get1095CData returns False, the
            ' With block below still reads currInfo.RecordData as that call left it.
            currInfo = New GlobalServerCalls.The1095CData
            If GlobalServerCalls.Get1095CData(currInfo, _CurrentEmployee.District, _CurrentEmployee.SSN, _GlobalYear) = True Then
                Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.EditMode
            Else
                Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.NoInstances
            End If
            ' Saved separately because EnableDisableFields may later replace NoInstances with
            ' ViewMode.
            _NoRecordFound = (Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.NoInstances)

            If Me.Mode <> TELTANOREnumerations.DATA_FORM_MODE.NoInstances Then
                ' The audit text comes from the fetched record, so it is shown only when a record
                ' was found.
                tslAudit.Visible = True
                tslAudit.Text = currInfo.RecordData.CurrentAuditInfo()
            Else
                tslAudit.Visible = False
            End If

            ' Writes into the status strip item named EmployeePanel, which SetupStatusStrip
            ' creates. Its own Try means a missing panel does not stop this display.
            DisplayEmployeeName()

            With currInfo.RecordData
                txtLastName.Text = .LastName.Trim
                txtFirstName.Text = .FirstName.Trim
                txtMiddleName.Text = .MiddleName.Trim
                txtSuffix.Text = .Suffix.Trim

                ' When AddressFlag is blank, all of the address controls are cleared.
                If String.IsNullOrWhiteSpace(.AddressFlag) = False Then
                    ' Address lines and city serve both address kinds. Only the state/ZIP set or
                    ' the province/postal/country set is filled, by flag, and the other set is
                    ' reset so the previous employee's values do not stay on screen.
                    txtAddres1.Text = .Address1.Trim
                    txtAddres2.Text = .Address2.Trim
                    txtCity.Text = .City.Trim

                    'Foreign and Domestic.
                    Select Case .AddressFlag
                        ' A non-blank flag other than O or F fills only the address lines and
                        ' city. The state, ZIP and foreign controls then keep what the previous
                        ' display put there.
                        Case "O"
                            txtFAProvince.Clear()
                            txtFAPostalCode.Clear()
                            cboCountry.SelectedIndex = 0
                            txtCountryName.Clear()
                            cboState.SelectedValue = .State.Trim
                            txtZIP.Text = .ZipCode.Trim
                        ' The country combo is matched by FACountryCode, while the free-text
                        ' country name comes from FACountryName.
                        Case "F"
                            cboState.SelectedIndex = 0
                            txtZIP.Clear()
                            txtFAProvince.Text = .FAProvince.Trim      'This is the foreign state
                            txtFAPostalCode.Text = .FAPostalCode.Trim
                            cboCountry.SelectedValue = .FACountryCode
                            txtCountryName.Text = Trim(.FACountryName)
                    End Select
                Else
                    ' Blank flag: every address control is emptied and both combos go back to
                    ' index 0.
                    txtAddres1.Clear()
                    txtAddres2.Clear()
                    txtCity.Clear()
                    txtFAProvince.Clear()
                    txtFAPostalCode.Clear()
                    cboCountry.SelectedIndex = 0
                    txtCountryName.Clear()
                    cboState.SelectedIndex = 0
                    txtZIP.Clear()
                End If

                txtACASSN.Text = .ACASSN.Trim
                cboFormFlag.SelectedValue = .FormFlag
                cboNameFlag.SelectedValue = .NameFlag
                cboAddressFlag.SelectedValue = .AddressFlag

                'We need to manually display the foreign address components in the blue color
                HandleAddressFlagChanged(.AddressFlag)
                cboPolicyType.SelectedValue = .PolicyType

                ' Only an exact "Y" checks the box; blank or any other value leaves it unchecked.
                ' The hold flag below follows the same rule.
                If .ACASSNFlag = "Y" Then
                    chkOverrideSSN.Checked = True
                Else
                    chkOverrideSSN.Checked = False
                End If

                If .HoldFlag = "Y" Then
                    chkHoldFlag.Checked = True
                Else
                    chkHoldFlag.Checked = False
                End If

                'Digital edit for single digit numbers.
                If .PlanStart = 0 Then
                    ' Zero shows as empty. Any other value is padded to two digits, so 7 shows as
                    ' "07" and 12 stays "12".
                    txtPlanStart.Text = ""
                Else
                    txtPlanStart.Text = CStr(.PlanStart).PadLeft(2, "0")
                End If

                ' PrintFlag is matched trimmed here; any value other than R, P or C, blank
                ' included, reads as "Okay to print".
                Select Case .PrintFlag.Trim
                    Case "R" : txtPrintStatus.Text = "Reprinted"
                    Case "P" : txtPrintStatus.Text = "Printed"
                    Case "C" : txtPrintStatus.Text = "Will be reprinted"
                    Case Else : txtPrintStatus.Text = "Okay to print"
                End Select

                ' There are four process slots, indexes 0 to 3. Each flag is shown as stored, but
                ' its date and form ID are shown only when that flag is non-blank after trimming.
                txtFlag1.Text = .ProcessFlag(0)
                txtFlag2.Text = .ProcessFlag(1)
                txtFlag3.Text = .ProcessFlag(2)
                txtFlag4.Text = .ProcessFlag(3)

                If .ProcessFlag(0).Trim = "" Then
                    txtDate1.Text = ""
                    txtFormID1.Text = ""
                Else
                    'Check for 2 digit years.
                    If InStr(.ProcessDate(0), "/") > 0 Then
                        ' A slash in the stored date picks ConvertMMDDYYtoMMDDCCYY; any other
                        ' stored value goes through FixDateMMDDCCYY. The same choice is repeated
                        ' for each of the four slots.
                        txtDate1.Text = ConvertMMDDYYtoMMDDCCYY(.ProcessDate(0))
                    Else
                        txtDate1.Text = FixDateMMDDCCYY(.ProcessDate(0))
                    End If
                    txtFormID1.Text = .ProcessFMID(0)
                End If

                If .ProcessFlag(1).Trim = "" Then
                    txtDate2.Text = ""
                    txtFormID2.Text = ""
                Else
                    'Check for 2 digit years.
                    If InStr(.ProcessDate(1), "/") > 0 Then
                        txtDate2.Text = ConvertMMDDYYtoMMDDCCYY(.ProcessDate(1))
                    Else
                        txtDate2.Text = FixDateMMDDCCYY(.ProcessDate(1))
                    End If
                    txtFormID2.Text = .ProcessFMID(1)
                End If

                If .ProcessFlag(2).Trim = "" Then
                    txtDate3.Text = ""
                    txtFormID3.Text = ""
                Else
                    txtDate3.Text = .ProcessDate(2)
                    If InStr(.ProcessDate(2), "/") > 0 Then
                        txtDate3.Text = ConvertMMDDYYtoMMDDCCYY(.ProcessDate(2))
                    Else
                        txtDate3.Text = FixDateMMDDCCYY(.ProcessDate(2))
                    End If
                    txtFormID3.Text = .ProcessFMID(2)
                End If

                If .ProcessFlag(3).Trim = "" Then
                    txtDate4.Text = ""
                    txtFormID4.Text = ""
                Else
                    If InStr(.ProcessDate(3), "/") > 0 Then
                        txtDate4.Text = ConvertMMDDYYtoMMDDCCYY(.ProcessDate(3))
                    Else
                        txtDate4.Text = FixDateMMDDCCYY(.ProcessDate(3))
                    End If
                    txtFormID4.Text = .ProcessFMID(3)
                End If

                ' EMSID is padded to two digits, so 3 shows as "03". EMRID is padded to five, so
                ' 42 shows as "00042". EMReceipt is split into its first 2 characters and the next
                ' 8 starting at position 3. Mid returns an empty string when the start is past the
                ' end of a shorter value.
                txtSubNum.Text = CStr(.EMSID).PadLeft(2, "0")
                txtReceiptID1.Text = Mid(.EMReceipt, 1, 2)
                txtReceiptID2.Text = Mid(.EMReceipt, 3, 8)
                txtRecordID.Text = CStr(.EMRID).PadLeft(5, "0")

                txtIRSTransStatus.Text = .GetIRSResponse()

                'Show the 12 months
                _MonthBindingSource = New BindingSource
                ' A new BindingSource is created for each display, so the grid always binds to
                ' this record's MonthData rather than to the previous one.
                _MonthBindingSource.DataSource = .MonthData
                grdMain.DataSource = _MonthBindingSource

            End With

        Catch ex As Exception
            ' Any failure while filling puts the form in ViewMode. EnableDisableFields in Finally
            ' then turns off save and delete, leaving partly filled fields on screen.
            Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.ViewMode
            MessageBox.Show("Unable to display the employee data." & vbCrLf & ex.Message, "Display Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even after an exception, so the form never stays in the loading state.
            _InitialLoad = False
            IsDirty = False
            ' Runs last so the command states match the final Mode and the IsDirty value that was
            ' just cleared.
            EnableDisableFields()
        End Try
    End Sub


    ''' <summary>
    ''' Works out each command's availability from the access level, Mode, IsDirty, the record's
    ''' print flag and _NoRecordFound. An exception is swallowed, and controls keep whatever state
    ''' was set before it.
    ''' </summary>
    Private Sub EnableDisableFields()

        Try
            ' A user without Update access is switched to ViewMode whatever the fetch found, so
            ' NoInstances also becomes ViewMode for that user.
            If _GlobalAccess <> UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.Update Then
                If Me.Mode <> TELTANOREnumerations.DATA_FORM_MODE.ViewMode Then Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.ViewMode
            End If

            If Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.ViewMode Then
                ' In ViewMode all four save items and both delete items are turned off.
                tsbSaveAndReturn.Enabled = False
                tsmSaveAndReturn.Enabled = False
                tsbSaveAndStay.Enabled = False
                tsmSaveAndStay.Enabled = False

                tsbDelete.Enabled = False
                tsmDelete.Enabled = False

            Else
                ' Delete needs an existing record. The save items follow IsDirty, so they are
                ' enabled only after a change since the last display.
                If Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.NoInstances Then
                    tsbDelete.Enabled = False
                    tsmDelete.Enabled = False
                Else
                    tsbDelete.Enabled = True
                    tsmDelete.Enabled = True
                End If

                If Me.IsDirty Then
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

            'These conditions need to be independent of not having write privilegess.
            If IsNothing(currInfo) = True Then
                ' With no currInfo the reprint button is off, whatever the mode.
                btnReprint.Enabled = False
                btnReprint.Text = "Enable Reprint"
            Else

                ' The print flag is trimmed as in DisplayData. "P" or "R" offers "Enable Reprint",
                ' "C" offers "Undo Reprint", and any other value disables the button.
                If currInfo.RecordData.PrintFlag.Trim = "P" OrElse _
                    currInfo.RecordData.PrintFlag.Trim = "R" Then
                    btnReprint.Enabled = True
                    btnReprint.Text = "Enable Reprint"
                ElseIf currInfo.RecordData.PrintFlag.Trim = "C" Then
                    btnReprint.Enabled = True
                    btnReprint.Text = "Undo Reprint"
                Else
                    btnReprint.Enabled = False
                    btnReprint.Text = "Enable Reprint"
                End If

            End If

            ' btnCI is turned off in NoInstances, or in ViewMode when no record was found.
            If Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.NoInstances OrElse _
                (Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.ViewMode AndAlso _NoRecordFound) Then
                ' Example: a read-only user opens an employee with no record. The fetch gives
                ' NoInstances, the access check above changes it to ViewMode, and _NoRecordFound,
                ' still True, keeps btnCI off.
                btnCI.Enabled = False
            Else
                btnCI.Enabled = True
            End If

        Catch ex As Exception
        End Try

    End Sub


#End Region


#Region "Navigation"

    ''' <summary>
    ''' Converts the pool entry at IDX into the EMP_DATA structure that _CurrentEmployee holds. An
    ''' index outside the array throws, and every caller's Try block swallows that.
    ''' </summary>
    Private Function EDFromEmployeePoolArray(ByVal IDX As Integer) As Employee.EMP_DATA
        Dim e As New Employee(EmployeeLoader.EmployeePoolArray(IDX).District, _
                            EmployeeLoader.EmployeePoolArray(IDX).SSN)

        Return Employee.ToStructure(EmployeeLoader.EmployeePoolArray(IDX))

    End Function


    ''' <summary>
    ''' Jumps to pool index 0. It reloads only when the current employee is found in the pool and is
    ''' not already first.
    ''' </summary>
    Private Sub ShowFirstEmployee()
        Try
            ' The prompt appears only when changes exist outside ViewMode. Cancel stays on this
            ' employee. Yes saves and stays if SaveData(False) returns False. No goes on, and the
            ' reload below drops the edits.
            If Me.Mode <> TELTANOREnumerations.DATA_FORM_MODE.ViewMode AndAlso Me.IsDirty Then
                Dim ans As DialogResult = MessageBox.Show("You have unsaved changes on this item. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If ans = Windows.Forms.DialogResult.Cancel Then
                    Return
                ElseIf ans = Windows.Forms.DialogResult.Yes Then
                    If Me.SaveData(False) = False Then
                        Return
                    End If
                End If
            End If

            Dim currentEmpIndex As Integer = -1
            Dim newIndex As Integer = -1
            If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
                Try
                    ' Array.IndexOf matches through the Equals of the Employee built from
                    ' _CurrentEmployee. If building or comparing throws, the index stays -1.
                    currentEmpIndex = Array.IndexOf(EmployeeLoader.EmployeePoolArray, Employee.FromStructure(Me._CurrentEmployee))
                Catch ex As Exception
                End Try

                If currentEmpIndex < 0 Then
                    'there is no current employee in the pool array, don't navigate
                    'that's because they're probably new and unsaved
                    Return
                ElseIf currentEmpIndex = 0 Then
                    ' Already the first entry, so there is no reload and the form is left as it
                    ' is.
                    Return
                Else
                    newIndex = 0
                End If
            Else
                Return
            End If

            If newIndex >= 0 Then
                ' DisplayData fetches again and clears IsDirty, so changes declined at the prompt
                ' are discarded here.
                Me._CurrentEmployee = EDFromEmployeePoolArray(newIndex)
                Me.DisplayData()
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Steps back one place: index 4 moves to 3. At index 0, or when the employee is not in the
    ''' pool, nothing happens.
    ''' </summary>
    Private Sub ShowPreviousEmployee()
        Try
            If Me.Mode <> TELTANOREnumerations.DATA_FORM_MODE.ViewMode AndAlso Me.IsDirty Then
                Dim ans As DialogResult = MessageBox.Show("You have unsaved changes on this item. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If ans = Windows.Forms.DialogResult.Cancel Then
                    Return
                ElseIf ans = Windows.Forms.DialogResult.Yes Then
                    If Me.SaveData(False) = False Then
                        Return
                    End If
                End If
            End If

            Dim currentEmpIndex As Integer = -1
            Dim newIndex As Integer = -1
            If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
                Try
                    currentEmpIndex = Array.IndexOf(EmployeeLoader.EmployeePoolArray, Employee.FromStructure(Me._CurrentEmployee))
                Catch ex As Exception
                End Try

                If currentEmpIndex < 0 Then
                    'there is no current employee in the pool array, don't navigate
                    'that's because they're probably new and unsaved
                    Return
                ElseIf currentEmpIndex = 0 Then
                    Return
                Else
                    newIndex = currentEmpIndex - 1
                End If
            Else
                Return
            End If

            If newIndex >= 0 Then
                Me._CurrentEmployee = EDFromEmployeePoolArray(newIndex)
                Me.DisplayData()
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Jumps to the final index: in a pool of 10, index 9. Being at or past the end already returns
    ''' without a reload.
    ''' </summary>
    Private Sub ShowLastEmployee()
        Try
            If Me.Mode <> TELTANOREnumerations.DATA_FORM_MODE.ViewMode AndAlso Me.IsDirty Then
                Dim ans As DialogResult = MessageBox.Show("You have unsaved changes on this item. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If ans = Windows.Forms.DialogResult.Cancel Then
                    Return
                ElseIf ans = Windows.Forms.DialogResult.Yes Then
                    If Me.SaveData(False) = False Then
                        Return
                    End If
                End If
            End If

            Dim currentEmpIndex As Integer = -1
            Dim newIndex As Integer = -1
            If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
                Try
                    currentEmpIndex = Array.IndexOf(EmployeeLoader.EmployeePoolArray, Employee.FromStructure(Me._CurrentEmployee))
                Catch ex As Exception
                End Try

                If currentEmpIndex < 0 Then
                    'there is no current employee in the pool array, don't navigate
                    'that's because they're probably new and unsaved
                    Return
                ElseIf currentEmpIndex >= EmployeeLoader.EmployeePoolArray.Length - 1 Then
                    Return
                Else
                    newIndex = EmployeeLoader.EmployeePoolArray.Length - 1
                End If
            Else
                Return
            End If

            If newIndex >= 0 Then
                Me._CurrentEmployee = EDFromEmployeePoolArray(newIndex)
                Me.DisplayData()
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Steps forward one place: in a pool of 10, index 4 moves to 5, while index 9 returns without
    ''' a reload.
    ''' </summary>
    Private Sub ShowNextEmployee()
        Try
            If Me.Mode <> TELTANOREnumerations.DATA_FORM_MODE.ViewMode AndAlso Me.IsDirty Then
                Dim ans As DialogResult = MessageBox.Show("You have unsaved changes on this item. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If ans = Windows.Forms.DialogResult.Cancel Then
                    Return
                ElseIf ans = Windows.Forms.DialogResult.Yes Then
                    If Me.SaveData(False) = False Then
                        Return
                    End If
                End If
            End If

            Dim currentEmpIndex As Integer = -1
            Dim newIndex As Integer = -1
            If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
                Try
                    currentEmpIndex = Array.IndexOf(EmployeeLoader.EmployeePoolArray, Employee.FromStructure(Me._CurrentEmployee))
                Catch ex As Exception
                End Try

                If currentEmpIndex < 0 Then
                    'there is no current employee in the pool array, don't navigate
                    'that's because they're probably new and unsaved
                    Return
                ElseIf currentEmpIndex >= EmployeeLoader.EmployeePoolArray.Length - 1 Then
                    Return
                Else
                    newIndex = currentEmpIndex + 1
                End If
            Else
                Return
            End If

            If newIndex >= 0 Then
                Me._CurrentEmployee = EDFromEmployeePoolArray(newIndex)
                Me.DisplayData()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region "Status Strip"

    ''' <summary>
    ''' Creates the status strip manager for this form, then rebuilds its upper strip in a fixed
    ''' order: employee name, message, progress and access mode.
    ''' </summary>
    Public Sub SetupStatusStrip()
        Me._SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)

        Me._SSManager.SetUpStatusStrips(True, True, True, True, True, False, True, True, True, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.ChangeOnly, Me.Mode)
        Me.ssStatus.BringToFront()

        Try
            'we shouldn't have to call Me._SSManager.AddEmployeePanel method, since this is taken care of by the previous call.
            Dim msgPanel As ToolStripItem = Me._SSManager.MessagePanel
            ' References to the manager's panels are taken before the Clear below, so they can be
            ' added back in the chosen order.
            Dim progPanel As ToolStripItem = Me._SSManager.ProgressbarPanel
            Dim accessPanel As ToolStripItem = Me._SSManager.DataAccessModePanel

            Dim panel As ToolStripItem = Me._SSManager.UpperStatusStrip.Items.Add("")
            ' The border settings need the new item to be a ToolStripStatusLabel. If TryCast gives
            ' Nothing, the exception is caught and the rest of this block is skipped.
            TryCast(panel, ToolStripStatusLabel).BorderSides = ToolStripStatusLabelBorderSides.All
            TryCast(panel, ToolStripStatusLabel).BorderStyle = Border3DStyle.SunkenInner
            panel.DisplayStyle = ToolStripItemDisplayStyle.Text
            ' DisplayEmployeeName finds this item by this exact name.
            panel.Name = "EmployeePanel"
            panel.AutoSize = True
            panel.Font = New System.Drawing.Font("Tahoma", 8.25, System.Drawing.FontStyle.Bold)
            panel.Text = "Employee Name"

            'we shouldn't have to call Me._SSManager.AddEmployeePanel method, since this is taken care of by the previous call.
            Me._SSManager.UpperStatusStrip.Items.Clear()
            Me._SSManager.UpperStatusStrip.Items.Add(panel)
            Me._SSManager.UpperStatusStrip.Items.Add(msgPanel)
            Me._SSManager.UpperStatusStrip.Items.Add(progPanel)
            Me._SSManager.UpperStatusStrip.Items.Add(accessPanel)
        Catch ex As Exception
        End Try

        Try
            ' The access panel starts as "Change"; DisplayMode later replaces it with
            ' ModeString(Mode).
            Me._SSManager.DataAccessModePanel.Text = "Change"
            ' Both strips get the same light blue, RGB 181, 207, 248.
            Me._SSManager.LowerStatusStrip.BackColor = System.Drawing.Color.FromArgb(181, 207, 248)
            Me._SSManager.UpperStatusStrip.BackColor = System.Drawing.Color.FromArgb(181, 207, 248)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds the status text as the displayed name, five spaces, then the two trimmed parts from
    ''' GetSSN_ExtRef separated by one space. For example, a name N with parts "A" and "B" gives "N
    ''' A B".
    ''' </summary>
    Public Sub DisplayEmployeeName()

        Try
            Dim msgs(1) As String
            Dim EmpName As New Text.StringBuilder

            EmpName.Append(Employee.getDisplayedName(Me._CurrentEmployee))
            EmpName.Append(Space(5))

            ' Both slots are preset to empty, so a slot the call leaves unset adds only blank
            ' text.
            msgs(0) = ""
            msgs(1) = ""
            _SSNClass.GetSSN_ExtRef(_CurrentEmployee, msgs)
            EmpName.Append(Trim(msgs(0)))
            EmpName.Append(Space(1))
            EmpName.Append(Trim(msgs(1)))

            ' The item is looked up by name. If it is missing, the exception is swallowed and the
            ' panel text stays unchanged.
            Me._SSManager.UpperStatusStrip.Items("EmployeePanel").Text = EmpName.ToString()

        Catch ex As Exception
        End Try

    End Sub

    Public Sub DisplayMode()

        Try
            ' Lets this run before SetupStatusStrip without error; the panel text is simply not
            ' set.
            If Me._SSManager Is Nothing Then Return
            Me._SSManager.DataAccessModePanel.Text = ModeString(Me.Mode)

        Catch ex As Exception
        End Try

    End Sub

    Public Sub DisplayStatus(ByVal msg As String)
        ' This has no Nothing check, so a call made before SetupStatusStrip passes the
        ' NullReferenceException to the caller.
        Me._SSManager.setStatusMessage(msg)
    End Sub

#End Region


#Region "Main Menu Launch"

    ''' <summary>
    ''' Stores the node that identifies this window's record, then shows the form; sender is not
    ''' used here.
    ''' </summary>
    Public Sub Launch(sender As Object, refNode As LinkNode)
        'refNode is essentially the record that is to be displayed.  This is an object that uniquely identifies
        'this window.  This is implemented in the LinkNode class.
        Me.CurrReferenceLinkNode = refNode

        Me.Show()

    End Sub


#End Region


End Class
