' Runs the employee record editor: form start-up and shutdown, grid cell editing, change tracking
' and the toolbar and menu commands. Load takes the selected employee from the main form, sets up
' the grid, toolbar, status strip and caption, fills the combo boxes, and then calls DisplayData;
' closing stores the window and grid layout. Text box, combo, check box and data-column grid edits
' set IsDirty and then refresh the controls through EnableDisableFields, but the handlers return
' early while _InitialLoad is True, so values loaded into controls do not count as edits. Mode and
' IsDirty work as a pair: a locked or non-updating session forces Mode to 0, and in mode 0 IsDirty
' stays False. Each command handler is skipped while the wait cursor shows, which drops repeated
' clicks, and its Finally block puts the default cursor back.
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmOP09
    Inherits System.Windows.Forms.Form

#Region "Private Members"
#Region "Private Constants"
    Private _SSNClass As New SSNClass
#End Region
#Region "Private Members"

    ''' <summary>
    ''' Written only through the IsDirty property, whose setter keeps it False while Mode is 0.
    ''' </summary>
    Private _IsDirty As Boolean = False         'Set to True if any changes were made to client data on this form
    ''' <summary>
    ''' Set just before SaveData runs in save-and-return and put back to False if that save fails,
    ''' so it is True during the call and during the Close that follows a successful save.
    ''' </summary>
    Private _SaveClose As Boolean = False       'Handles case where user is SaveClosing the form
    ''' <summary>
    ''' Starts True. While it is True, CellValidating and the text, combo and check-box change
    ''' handlers return at once.
    ''' </summary>
    Private _InitialLoad As Boolean = True


#End Region


#Region "Private grid column classes"
    ''' <summary>
    ''' These column objects are created once for each form instance. The grid handlers here pick
    ''' columns by the index constants (COfferOfCoverage, CAmount and so on), not by these objects.
    ''' </summary>
    Private _OfferOfCoverageCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _SafeHarborCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _MonthZipCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _AmountCol As New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxColumn2
    Private _BenefitTableCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _BenefitTableFTECol As New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxColumn2
    Private _MVCFlagCol As New DataGridViewComboBoxColumn
    Private _MonthFlagCol As New DataGridViewComboBoxColumn
    Private _MonthBindingSource As New BindingSource
    Private _EnableReprint As Boolean = False
#End Region
#End Region


#Region "Public Properties"
    ''' <summary>
    ''' Passed on unchanged to frmOP09CI, both as a property and as a Launch argument, when btnCI is
    ''' clicked.
    ''' </summary>
    Public Property CurrReferenceLinkNode As LinkNode


#End Region

#Region "Form Support Routines"
    '
    ' SUPPORT routines
    '
#Region "Form Open"

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before saved form settings are
    ''' applied. A failure while loading the settings is caught, and the form still opens with its
    ''' designer layout.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            Try
                SaveCustomSettings.LoadFormSettings(Me, 1047, 726, "")
            Catch ex As Exception
            End Try

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        End Try

    End Sub
    ''' <summary>
    ''' Any key press or mouse move on the form clears the status message.
    ''' </summary>
    Private Sub frmOP09_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DisplayStatus("")
    End Sub
    Private Sub frmOP09_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        DisplayStatus("")
    End Sub

    ''' <summary>
    ''' Stores the window placement and the grid layout. The grid layout goes under the key
    ''' "frmOP09grid2", which is the name used to find that layout again. An exception here is
    ''' caught, so the close always goes ahead.
    ''' </summary>
    Private Sub frmOP09_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            SaveCustomSettings.SaveFormSettings(Me, "") 'save form size, position
            SaveCustomSettings.SaveGridSettings(grdMain, True, True, False, "frmOP09grid2")

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        End Try

    End Sub
    ''' <summary>
    ''' Steps run in a fixed order. The current employee is taken from the main form first, then the
    ''' grid, toolbar and status strip are set up, the state, country and other combo lists are
    ''' filled, and only then does DisplayData show the record, so the lists exist before values are
    ''' shown. If any step throws, the later steps are skipped.
    ''' </summary>
    Private Sub frmOP09_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            _CurrentEmployee = _mainForm.SelectedEmployee

            FormatMainGrid()
            SetupToolbarAndMenus()
            SetupStatusStrip()
            UpdateFormCaption()

            'Load Comboboxes
            LoadStatesInComboDatatable(cboState, True)
            LoadCountriesInComboDatatable(cboCountry, True)
            LoadComboBoxes()
            DisplayData()

            _mainForm.DisplayStatus(String.Empty)

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        End Try

    End Sub

    ''' <summary>
    ''' The caption is rebuilt on every resize.
    ''' </summary>
    Private Sub frmOP09_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Try
            UpdateFormCaption()
        Catch ex As Exception

        End Try
    End Sub


#End Region
#Region "Form Display and Data Modes"

    ''' <summary>
    ''' The getter returns _MyMode. The setter may lower the requested mode to 0: this happens when
    ''' global access is not Update, or when the employee screen is locked for the selected district
    ''' and year. For example, asking for an edit mode after the update lock has lapsed stores 0.
    ''' DisplayMode and EnableDisableFields then run, so the controls match the mode that was
    ''' actually stored.
    ''' </summary>
    Public Property Mode() As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _MyMode
        End Get
        Set(ByVal Value As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
            Try

                'Make sure we are not locked for update
                If _GlobalAccess <> UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.Update Then
                    Value = 0 '"Lock may have timed out."
                End If
                If UserSecurityManager.USERSEC_ACASECL.IsScreenLocked(_mainForm.SelectedDistrict, _GlobalYear, UserSecurityManager.USERSEC_ACASECL.ScreenType.Employee) Then
                    Value = 0
                End If

                _MyMode = Value
                DisplayMode()
                EnableDisableFields()

            Catch ex As Exception
                '    'Do not set an error trap here dude!
            End Try

        End Set
    End Property
    ''' <summary>
    ''' In mode 0 any value written here is replaced by False, so a read-only form never reports
    ''' unsaved changes.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            Return _IsDirty
        End Get
        Set(ByVal blnValue As Boolean)
            If Me.Mode = 0 Then
                _IsDirty = False
            Else
                _IsDirty = blnValue
            End If
        End Set
    End Property
    ''' <summary>
    ''' Only edits in the eight data columns mark the form dirty; other columns just refresh the
    ''' controls. The Finally block makes EnableDisableFields run even if finding the current column
    ''' throws.
    ''' </summary>
    Private Sub grdMain_Dirty(ByVal Reason As String) Handles grdMain.Dirty
        Try
            Select Case grdMain.GetCurrentColumn()
                Case COfferOfCoverage, CSafeHarbor, CAmount, CBenefitTable, CBenefitTableFTE, CMVCFlag, CMonthFlag, CMonthZip
                    IsDirty = True
            End Select
        Catch ex As Exception
        Finally
            EnableDisableFields()
        End Try
    End Sub
    ''' <summary>
    ''' Runs each time a cell enters edit mode, so these limits apply to each editing session. A
    ''' plain text editor is matched by exact type, while a money editor is matched with TypeOf,
    ''' which also accepts derived types.
    ''' </summary>
    Private Sub grdMain_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdMain.EditingControlShowing
        Try
            'Set text box control attributes
            'If a text box, set it up
            If e.Control.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl) OrElse TypeOf e.Control Is TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxEditingControl Then
                Select Case grdMain.GetCurrentColumn()
                    ' Both code columns accept up to two alphanumeric characters.
                    Case COfferOfCoverage, CSafeHarbor
                        Dim ctl As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBox)
                        ' If the editor is not a TELTANORTextBox, the handler leaves without
                        ' setting any limits.
                        If ctl Is Nothing Then Exit Sub
                        ctl.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AlphaNumeric
                        ctl.MaxLength = 2
                    ' Accepts up to six alphanumeric characters.
                    Case CBenefitTable
                        Dim ctl As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBox)
                        If ctl Is Nothing Then Exit Sub
                        ctl.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AlphaNumeric
                        ctl.MaxLength = 6

                    ' Accepts non-negative values with two decimals up to 999999999.99. MaxLength
                    ' 12 fits nine integer digits, the point and two decimals (9 + 1 + 2).
                    Case CAmount    'Money Amount
                        Dim ctl As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxEditingControl = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxEditingControl)
                        If ctl Is Nothing Then Exit Sub
                        ctl.AllowNegativeNumbers = False
                        ctl.DisplayZeroWhenEmpty = False
                        ctl.DisplayDollarSign = False
                        ctl.DisplayCommas = False
                        ctl.MoneyPrecision = 2
                        ctl.MaxAmount = 999999999.99
                        ctl.MaxLength = 12

                    ' Accepts four decimals up to 9999999.9999. MaxLength 12 fits seven integer
                    ' digits, the point and four decimals (7 + 1 + 4).
                    Case CBenefitTableFTE
                        Dim ctl As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxEditingControl = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxEditingControl)
                        If ctl Is Nothing Then Exit Sub
                        ctl.AllowNegativeNumbers = False
                        ctl.DisplayZeroWhenEmpty = False
                        ctl.DisplayDollarSign = False
                        ctl.DisplayCommas = False
                        ctl.MoneyPrecision = 4
                        ctl.MaxAmount = 9999999.9999
                        ctl.MaxLength = 12

                    ' Accepts up to five digits.
                    Case CMonthZip
                        Dim ctl As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBox)
                        If ctl Is Nothing Then Exit Sub
                        ctl.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
                        ctl.MaxLength = 5

                End Select
            End If
        Catch ex As Exception
            '    'Do not set an error trap here dude!
        End Try

    End Sub

    ''' <summary>
    ''' For the two money columns, the editor's formatted text is written back into the cell, so the
    ''' stored value follows the editor's precision. EndEdit runs first to commit the pending edit.
    ''' If the editing control is not a money editor, the CType throws, the exception is caught, and
    ''' the cell keeps what EndEdit committed.
    ''' </summary>
    Private Sub grdMain_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles grdMain.CellValidating
        If _InitialLoad Then
            Exit Sub
        End If
        Try
            grdMain.EndEdit()
            Select Case e.ColumnIndex
                Case CAmount ' Money field
                    Dim ctl As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxEditingControl = CType(CType(sender, TELTANORSystem.GUI.Controls.TELTANORGridNET).EditingControl, TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxEditingControl)
                    grdMain.SetCellValue(e.ColumnIndex, e.RowIndex, ctl.FormattedValue)

                Case CBenefitTableFTE 'Money field
                    Dim ctl As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxEditingControl = CType(CType(sender, TELTANORSystem.GUI.Controls.TELTANORGridNET).EditingControl, TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxEditingControl)
                    ' Precision is set to 4 again before FormattedValue is read, so the FTE value
                    ' is formatted with four decimals, not the two used by the Amount column.
                    ctl.MoneyPrecision = 4
                    grdMain.SetCellValue(e.ColumnIndex, e.RowIndex, ctl.FormattedValue)

            End Select
        Catch ex As Exception
            '    'Do not set an error trap here dude!
        End Try


    End Sub

#End Region


    ''' <summary>
    ''' One handler serves all thirteen text boxes. Any text change after loading marks the form
    ''' dirty and refreshes which controls are enabled.
    ''' </summary>
    Private Sub txtLastName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged, txtFirstName.TextChanged, txtMiddleName.TextChanged, txtSuffix.TextChanged, txtAddres1.TextChanged, txtAddres2.TextChanged, txtCity.TextChanged, txtZIP.TextChanged, txtFAProvince.TextChanged, txtFAPostalCode.TextChanged, txtCountryName.TextChanged, txtACASSN.TextChanged, txtPlanStart.TextChanged
        If _InitialLoad Then Exit Sub
        Me.IsDirty = True
        Me.EnableDisableFields()
    End Sub

    ''' <summary>
    ''' Six combo boxes share this handler. All of them mark the form dirty, and only cboAddressFlag
    ''' also passes its SelectedValue, as a string, to HandleAddressFlagChanged. If SelectedValue is
    ''' Nothing, ToString throws and is caught: the form is already dirty, but that call is skipped.
    ''' </summary>
    Private Sub cboState_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboState.SelectedIndexChanged, cboAddressFlag.SelectedIndexChanged, cboNameFlag.SelectedIndexChanged, cboFormFlag.SelectedIndexChanged, cboPolicyType.SelectedIndexChanged, cboCountry.SelectedIndexChanged
        If _InitialLoad Then Exit Sub
        Me.IsDirty = True
        EnableDisableFields()
        Try
            If sender Is cboAddressFlag Then
                HandleAddressFlagChanged(cboAddressFlag.SelectedValue.ToString())
            End If
        Catch ex As Exception
            '    'Do not set an error trap here dude!
        End Try
    End Sub

    ''' <summary>
    ''' Changes the record's print flag, using the trimmed value. P or R becomes C. Any other value
    ''' becomes R when ProcessFlag(1) is not blank, and P when it is. For example, a flag of "C"
    ''' with ProcessFlag(1) = "X" becomes "R", and a second click turns it back to "C". Only the
    ''' in-memory record changes, and IsDirty marks it for saving.
    ''' </summary>
    Private Sub btnReprint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReprint.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            'Set reprint flag is appropriate
            If currInfo.RecordData.PrintFlag.Trim = "P" OrElse currInfo.RecordData.PrintFlag.Trim = "R" Then
                currInfo.RecordData.PrintFlag = "C"
                txtPrintStatus.Text = "Will be reprinted"

            Else
                If currInfo.RecordData.ProcessFlag(1).Trim <> "" Then
                    currInfo.RecordData.PrintFlag = "R"
                    txtPrintStatus.Text = "Reprinted"
                Else
                    currInfo.RecordData.PrintFlag = "P"
                    txtPrintStatus.Text = "Printed"
                End If
            End If
            Me.IsDirty = True

            Me.EnableDisableFields()
        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub chkOverrideSSN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOverrideSSN.CheckedChanged, chkHoldFlag.CheckedChanged
        If _InitialLoad Then Exit Sub
        Me.IsDirty = True
        Me.EnableDisableFields()

    End Sub
    ''' <summary>
    ''' The child form gets the link node and the employee. The last name is taken from the record
    ''' unless that is blank, in which case the employee's LName is used.
    ''' </summary>
    Private Sub btnCI_Click(sender As Object, e As System.EventArgs) Handles btnCI.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            With My.Forms.frmOP09CI
                .CurrReferenceLinkNode = CurrReferenceLinkNode
                .CurrEmployee = Employee.FromStructure(_CurrentEmployee)
                If currInfo.RecordData.LastName.Trim = "" Then
                    .CurrentLastName = _CurrentEmployee.LName.Trim
                Else
                    .CurrentLastName = currInfo.RecordData.LastName.Trim
                End If
                .Launch(Me, CurrReferenceLinkNode, Employee.FromStructure(_CurrentEmployee))
            End With

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#Region "Menu and toolbar clicks"

    ''' <summary>
    ''' Asks for confirmation and then calls SaveData with True, while both save commands pass
    ''' False. Leaving through Exit Sub inside the Try still runs the Finally block, so the cursor
    ''' is reset.
    ''' </summary>
    Private Sub tsmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDelete.Click, tsbDelete.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            'Make sure they really want to delete it
            If MsgBox("Are you sure you want to delete this record?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then

                Exit Sub
            End If
            Me.SaveData(True)

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The success message and Close happen only when SaveData returns True. On failure _SaveClose
    ''' is reset and the form stays open.
    ''' </summary>
    Private Sub tsmSaveAndReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAndReturn.Click, tsbSaveAndReturn.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor

            _SaveClose = True

            If Me.SaveData(False) = False Then
                _SaveClose = False
                Exit Sub
            End If

            MessageBox.Show("Save succeeded", "Save", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
            Me.Close()

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The result of SaveData is not used, and the form stays open either way.
    ''' </summary>
    Private Sub tsmSaveAndStay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAndStay.Click, tsbSaveAndStay.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.SaveData(False)

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, which stores the layout before the form goes away.
    ''' </summary>
    Private Sub tsbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExit.Click, tsmExit.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Close()

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Sends the grid's contents through the grid's own output routine.
    ''' </summary>
    Private Sub tsbGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGridOutput.Click, tsmGridOutput.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            grdMain.OutputGrid()

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Prints an image of the whole form.
    ''' </summary>
    Private Sub tsmPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            'Print this form
            TELTANORFormPrinter.PrintForm(Me, True, True)

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub tsmShowStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowStatus.Click
        'Show Status window
        Try
            TELTANORGlobal.ShowStatus("Client server activity")
        Catch ex As Exception
            '    'Do not set an error trap here dude!
        End Try

    End Sub

    ''' <summary>
    ''' Navigation is handled by ShowLastEmployee; the same pattern applies to the first, next and
    ''' previous commands below.
    ''' </summary>
    Private Sub tsbLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbLast.Click, tsmLast.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ShowLastEmployee()

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub tsbFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFirst.Click, tsmFirst.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ShowFirstEmployee()

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub tsbNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNext.Click, tsmNext.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ShowNextEmployee()

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub tsbPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrevious.Click, tsmPrevious.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ShowPreviousEmployee()

        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' __ChangesMadeInForm is cleared before the modal XML dialog opens on currInfo, so only
    ''' changes made in that dialog set it. Using disposes the dialog once it closes.
    ''' </summary>
    Private Sub btnXLMEdit_Click(sender As Object, e As System.EventArgs) Handles btnXLMEdit.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            __ChangesMadeInForm = False ' changes_made flag, false so use does not have to save changes
            Using infoxmlform As New frmOP09XML(currInfo)

                infoxmlform.ShowDialog()
            End Using

            ' When the dialog made changes, the identifier fields are refreshed from the record.
            ' EMSID is padded to two digits (7 becomes "07"). EMReceipt is split into characters
            ' 1–2 and 3–10, since Mid counts from 1. EMRID is padded to five digits (42 becomes
            ' "00042"). The form is then marked dirty so these values get saved.
            If __ChangesMadeInForm Then
                ' update form with changes made from 
                With currInfo.RecordData
                    txtSubNum.Text = .EMSID.ToString.PadLeft(2, "0"c)
                    txtReceiptID1.Text = Mid(.EMReceipt, 1, 2)
                    txtReceiptID2.Text = Mid(.EMReceipt, 3, 8)
                    txtRecordID.Text = .EMRID.ToString.PadLeft(5, "0"c)
                    txtIRSTransStatus.Text = .GetIRSResponse()
                    IsDirty = True
                    EnableDisableFields()
                End With

            End If
        Catch ex As Exception
            '    'Do not set an error trap here dude!
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region
#End Region

End Class
