' Maintains the class code masterfile for one district in an editable grid and writes the user's
' changes back through GlobalServerCalls. DisplayData fetches the district's rows into the shared
' _holdClassCodeData and binds them to grdMain. Manual edits, Add Line, Delete Line and bulk
' import all change that same DataTable in memory and raise the IsDirty flag, which turns the save
' buttons on. SaveData then checks the rows with VerifyData and sends deletes, then updates, then
' adds, one record per server call. A wait cursor acts as a guard so toolbar and menu handlers do
' not run again while one is still working.
Imports TELTANORSystem.Utilities
Imports System.Windows.Forms.ToolTip
Imports TELTANORSystem.TELTANORNetBase.ModErrors
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports System.Linq
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Form for the class code list of the district picked in cboDistricts; the grid rows are bound to
''' _holdClassCodeData.MasterfileData, so every change made in the grid lands in that table's row
''' states.
''' </summary>
Public Class frmMFClassCode

    ''' <summary>
    ''' Created in the Load handler; DisplayStatus calls into it, so status messages work only after
    ''' Load has run.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' Set by Save and Close so SaveData skips reloading the grid when the form is about to close
    ''' anyway.
    ''' </summary>
    Private _SaveClose As Boolean
    ''' <summary>
    ''' Each column object is added to grdMain in FormatMainGrid in the same order as the index
    ''' constants below.
    ''' </summary>
    Private _ClassCodeCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _NameCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _AbbrevCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _AuditIDCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _AuditDateCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _AuditTimeCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _SeqNoCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _OriginalClassCodeCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    ''' <summary>
    ''' Raised by any edit, add, delete or import and cleared only by DisplayData;
    ''' EnableDisableFields reads it to switch the four save controls on or off.
    ''' </summary>
    Private _IsDirty As Boolean = False
    ''' <summary>
    ''' Holds the district, the loaded DataTable and the fields for each server update; DisplayData
    ''' replaces it with a new object on every load, so nothing carries over between districts.
    ''' </summary>
    Private _holdClassCodeData As New GlobalServerCalls.ClassCodeData
    ' Variables to save current settings
    Private SavedImportAppendData As Boolean = True
    Private SavedImportRemoveHeader As Boolean = True

    ''' <summary>
    ''' Stays True until the end of the Load handler so that SelectedIndexChanged events raised
    ''' while the combo is being filled do not load data; Load calls DisplayData itself once the
    ''' combo is set.
    ''' </summary>
    Private _InitalLoad As Boolean = True

    ''' <summary>
    ''' Grid column indexes; they are valid only because FormatMainGrid adds the columns to an empty
    ''' grid in this exact order, so changing the order of either breaks GetCellValue and the column
    ''' checks in the edit handlers.
    ''' </summary>
    Private Const CClassCode As Integer = 0
    Private Const CName As Integer = 1
    Private Const CAbbrev As Integer = 2
    Private Const CAuditID As Integer = 3
    Private Const CAuditDate As Integer = 4
    Private Const CAuditTime As Integer = 5
    Private Const CSeqNo As Integer = 6
    Private Const COriginalClassCode As Integer = 7

    'The PERPAY.LINK_NODE entry which this form serves or was called from.
    Private _CurrReferenceLinkNode As LinkNode

    ''' <summary>
    ''' Set by Launch before the form is shown; UpdateFormCaption uses its Description for the
    ''' window title.
    ''' </summary>
    Public Property CurrReferenceLinkNode() As LinkNode
        Get
            Return _CurrReferenceLinkNode
        End Get
        Set(ByVal value As LinkNode)
            _CurrReferenceLinkNode = value
        End Set
    End Property
    ''' <summary>
    ''' Public wrapper over _IsDirty; code in this class sets it through either the property or the
    ''' field, and both lead to the same state.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            Return _IsDirty
        End Get
        Set(ByVal value As Boolean)
            _IsDirty = value
        End Set
    End Property
    ''' <summary>
    ''' Stores the import options and the grid and form layout when the form closes; any exception
    ''' is swallowed so a settings failure never stops the form from closing.
    ''' </summary>
    Private Sub frmMFClassCode_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Save settings.
            QSSXDSProxy.AddSettingsUpdate("GENERAL", "ImportAppendData", grdMain.ImportAppendData.ToString, "ImportAppendData", False)
            QSSXDSProxy.AddSettingsUpdate("GENERAL", "ImportRemoveHeader", grdMain.ImportRemoveHeader.ToString, "ImportRemoveHeader", False)
            ' The two AddSettingsUpdate calls only queue values; UpdateSettings is what stores
            ' them, so it has to follow them.
            QSSXDSProxy.UpdateSettings()
            ' Uses the same "frmMFClassCodeGrid" key that FormatMainGrid passes to
            ' LoadGridSettings, so a column layout the user changed is restored on the next open.
            SaveCustomSettings.SaveGridSettings(grdMain, True, True, False, "frmMFClassCodeGrid")
            SaveCustomSettings.SaveFormSettings(Me, "")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Initialize the form on load event.
    ''' </summary>
    Private Sub frmMFClassCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Fills the district list first, with the user's own district selected, because
        ' DisplayData later reads the district from cboDistricts.SelectedValue.
        Try
            ' Setting DataSource and SelectedValue can raise SelectedIndexChanged; _InitalLoad is
            ' still True here, so that handler returns before loading anything.
            cboDistricts.DataSource = DistrictRecords.DistrictDropdown(TELTANORClass.UserYear, False, True)
            cboDistricts.DisplayMember = "Display"
            cboDistricts.ValueMember = "No"
            cboDistricts.SelectedValue = TELTANORClass.UserDiNo

            SetupToolbarAndMenus()
            FormatMainGrid()

        Catch ex As Exception
        End Try

        ' The status strip manager has to exist before DisplayData or DisplayStatus run, because
        ' DisplayStatus calls it directly.
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.AllStrips, DATA_FORM_MODE.ModifyRecords)

        UpdateFormCaption()
        DisplayData()
        EntryPoint._mainForm.DisplayStatus(String.Empty)

        ' Save for use later
        SavedImportAppendData = CBool(QSSXDSProxy.SettingValue("GENERAL", "ImportAppendData", "True"))
        SavedImportRemoveHeader = CBool(QSSXDSProxy.SettingValue("GENERAL", "ImportRemoveHeader", "True"))
        SaveCustomSettings.LoadFormSettings(Me, 789, 539)
        ' From here on, district changes in the combo reload the grid.
        _InitalLoad = False
    End Sub
    ''' <summary>
    ''' Any key press or mouse move on the form clears the status text left over from an earlier
    ''' action, such as "Save succeeded".
    ''' </summary>
    Private Sub frmMFClassCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DisplayStatus("")
    End Sub
    Private Sub frmMFClassCode_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        DisplayStatus("")
    End Sub
    ''' <summary>
    ''' Reloads the grid for the newly selected district after asking about unsaved changes; Cancel,
    ''' or a save that fails, puts the combo back on the district that is still loaded.
    ''' </summary>
    Private Sub cboDistricts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDistricts.SelectedIndexChanged

        ' A wait cursor means another handler is running or the combo is being reset from inside
        ' this handler, so the event is ignored.
        If Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            If IsDirty = True Then
                Dim result As DialogResult
                result = MessageBox.Show("You have unsaved changes on this item. Do you want to save them before changing districts?", "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                If result = Windows.Forms.DialogResult.Cancel Then
                    ' The cursor is set before SelectedValue is reset because resetting it raises
                    ' this event again, and the guard above makes that nested call return at once
                    ' instead of reloading.
                    Cursor = Cursors.WaitCursor
                    ' _holdClassCodeData.District still holds the district of the rows on screen,
                    ' since DisplayData has not run for the new choice yet.
                    cboDistricts.SelectedValue = _holdClassCodeData.District
                    Exit Sub
                End If
                ' Choosing No falls through and reloads, dropping the unsaved edits.
                If result = Windows.Forms.DialogResult.Yes Then
                    If SaveData() = False Then
                        Cursor = Cursors.WaitCursor
                        cboDistricts.SelectedValue = _holdClassCodeData.District
                        Exit Sub
                    End If
                End If
            End If
            Cursor = Cursors.WaitCursor
            ' During Load the event is ignored; the Load handler calls DisplayData after the combo
            ' is set up.
            If _InitalLoad = True Then Exit Sub
            DisplayData()
        Catch
        Finally
            ' Always restores the normal cursor, including after the early Exit Sub paths above,
            ' so the guard does not lock out later events.
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' The menu item and the toolbar button share this handler; the wait cursor keeps a second
    ''' click from starting another import while one is still running.
    ''' </summary>
    Private Sub mnuBulkImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBulkImport.Click, tsbBulkImport.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Cursor = Cursors.WaitCursor
            BulkImport()
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Adds a blank row straight into the bound DataTable rather than through the grid, so it gets
    ''' Added state and is sent as an add by SaveData.
    ''' </summary>
    Private Sub tsbAddLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmAddLine.Click, tsbAddLine.Click
        Try
            Try
                Dim NewCodeRow As DataRow = _holdClassCodeData.MasterfileData.NewRow

                NewCodeRow.Item("ClassCode") = ""
                NewCodeRow.Item("Name") = ""
                NewCodeRow.Item("Abbrev") = ""
                NewCodeRow.Item("AuditID") = ""
                NewCodeRow.Item("AuditDate") = ""
                NewCodeRow.Item("AuditTime") = ""
                ' SeqNo is the key the edit and delete handlers use to find a table row from a
                ' grid row, so each new row gets the next number from the hold object.
                NewCodeRow.Item("SeqNo") = _holdClassCodeData.GetNextSeqNum
                ' A blank OriginalClassCode marks the row as new, which lets
                ' grdMain_EditingControlShowing allow its class code to be edited.
                NewCodeRow.Item("OriginalClassCode") = ""
                _holdClassCodeData.MasterfileData.Rows.Add(NewCodeRow)
                _IsDirty = True

                ' Moves to the last grid row so the user can start typing in the new line.
                grdMain.GoToRow(grdMain.RowCount - 1)
                EnableDisableFields()

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the table row whose SeqNo matches the current grid row; the match goes by SeqNo, not
    ''' by position, because sorting the grid changes the grid row order.
    ''' </summary>
    Private Sub tsbDeleteLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmDeleteLine.Click, tsbDeleteLine.Click
        Try
            ' With no rows there is nothing to delete and no prompt is shown.
            If grdMain.RowCount < 1 Then Exit Sub

            If MsgBox("Are you sure you want to delete the selected row from the grid?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Dim SeqNoString As String = ""

                Try
                    ' If this read fails SeqNoString stays empty and the loop below matches no
                    ' row.
                    SeqNoString = grdMain.GetCellValue(CSeqNo, grdMain.GetCurrentRow).ToString
                Catch ex As Exception
                    'Probably because there is no last row
                End Try

                For Each CodeRow As DataRow In _holdClassCodeData.MasterfileData.Rows
                    Try
                        ' Deleted rows are skipped because reading the Current version of a
                        ' deleted DataRow throws.
                        If CodeRow.RowState <> DataRowState.Deleted Then
                            ' First find the correct row to delete
                            If CodeRow("SeqNo", DataRowVersion.Current).ToString = SeqNoString Then
                                ' For a row added since the last load, Delete removes it from the
                                ' table entirely, which changes the collection being looped over;
                                ' the Exit For that follows stops the loop before it can fail.
                                CodeRow.Delete()
                                Exit For
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next

                ' Set after the loop without checking whether a row matched, so the save buttons
                ' turn on once the user confirms.
                _IsDirty = True
                EnableDisableFields()

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the text box editor for each editable column when a cell enters edit mode: length
    ''' limits, allowed characters, and whether a class code may be changed.
    ''' </summary>
    Private Sub grdMain_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdMain.EditingControlShowing
        Try
            Dim targetCol As Integer
            Dim ClassControl As TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl
            Dim SeqNoString As String
            Dim OriginalCodeString As String = ""

            ' Only the class code, name and abbreviation columns get settings; the audit, SeqNo
            ' and original code columns are read-only in FormatMainGrid.
            targetCol = grdMain.GetCurrentColumn

            Select Case targetCol
                Case CClassCode
                    ClassControl = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl)

                    ' Four characters, the same maximum that BulkImport sets for imported class
                    ' codes.
                    ClassControl.MaxLength = 4
                    SeqNoString = ""
                    OriginalCodeString = ""
                    Try
                        ' The SeqNo of the grid row being edited is used to find its DataTable
                        ' row, since grid and table order can differ once the grid is sorted.
                        SeqNoString = grdMain.GetCellValue(CSeqNo, grdMain.GetCurrentRow).ToString
                    Catch ex As Exception
                        'Probably because there is no last row
                    End Try
                    ' Determine if can edit base on if there is an original class code
                    For Each CodeRow As DataRow In _holdClassCodeData.MasterfileData.Rows
                        ' The Try covers rows that throw when their Current version is read, such
                        ' as deleted rows, so one bad row does not end the search.
                        Try
                            ' First find the correct row for class code
                            If CodeRow("SeqNo", DataRowVersion.Current).ToString = SeqNoString Then
                                OriginalCodeString = CodeRow("OriginalClassCode", DataRowVersion.Current).ToString
                                Exit For
                            End If
                        Catch ex As Exception
                            'Must be last line of grid, doing AddLine would have set values before it goes to grid
                        End Try
                    Next

                    ' A blank OriginalClassCode marks a row added on this form, so its code can
                    ' still be typed; rows loaded from the server keep their code, and SaveData
                    ' sends updates keyed on the original code.
                    If OriginalCodeString.Trim = "" Then
                        ClassControl.Editable = True
                    Else
                        ClassControl.Editable = False
                    End If

                    ' Only digits can be typed, which matches the numeric check BulkImport applies
                    ' to imported codes.
                    ClassControl.ContentSpec = TELTANORTextSpec.NumbersOnly

                Case CName

                    ClassControl = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl)

                    ' Thirty characters, the same limit BulkImport uses for the Name column.
                    ClassControl.MaxLength = 30
                    ClassControl.Editable = True
                    ClassControl.ContentSpec = TELTANORTextSpec.All

                Case CAbbrev
                    ClassControl = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl)

                    ' Eight characters, the same limit BulkImport uses for the Abbrev column.
                    ClassControl.MaxLength = 8
                    ClassControl.Editable = True
                    ClassControl.ContentSpec = TELTANORTextSpec.All

            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the grid when a cell changes; only changes in the three user-editable columns mark
    ''' the form dirty, and the save buttons are updated to match.
    ''' </summary>
    Private Sub grdMain_Dirty(ByVal Reason As String) Handles grdMain.Dirty
        Try
            Select Case grdMain.GetCurrentColumn
                Case CClassCode
                    _IsDirty = True
                Case CAbbrev
                    _IsDirty = True
                Case CName
                    _IsDirty = True
            End Select
            EnableDisableFields()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closing goes through FormClosing, which saves the settings; there is no unsaved-changes
    ''' prompt here.
    ''' </summary>
    Private Sub tsmClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmClose.Click, tsbClose.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Cursor = Cursors.WaitCursor
            Me.Close()
        Catch
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The wait cursor blocks other cursor-guarded handlers while the print runs.
    ''' </summary>
    Private Sub tsmPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPrint.Click, tsbPrintForm.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Cursor = Cursors.WaitCursor
            TELTANORFormPrinter.PrintForm(Me, True, True)
        Catch
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Hands the grid to its own output routine under the same wait-cursor guard.
    ''' </summary>
    Private Sub mnuGridOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGridOutput.Click, tsbGridOutput.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Cursor = Cursors.WaitCursor
            grdMain.OutputGrid()
        Catch
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Saves and keeps the form open; SaveData reloads the grid afterwards because _SaveClose is
    ''' False.
    ''' </summary>
    Private Sub tsmSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSave.Click, tsbSave.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Cursor = Cursors.WaitCursor
            _SaveClose = False
            ' SaveData has already shown the reason for a failure in a message box, so this only
            ' stops without the success message.
            If SaveData() = False Then
                _SaveClose = False
                Exit Sub
            End If
            DisplayStatus("Save succeeded")
        Catch
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' _SaveClose is set before SaveData so that a successful save skips the reload of a form that
    ''' is about to close.
    ''' </summary>
    Private Sub tsmSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSaveClose.Click, tsbSaveClose.Click
        If Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Cursor = Cursors.WaitCursor
            _SaveClose = True
            If SaveData() = False Then
                ' After a failed save the flag is cleared so a later plain save reloads as usual.
                _SaveClose = False
                Exit Sub
            End If
            MessageBox.Show("Save succeeded", "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
            Me.Close()
        Catch
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The caption depends on whether the window is minimized, so it is rebuilt on every resize.
    ''' </summary>
    Private Sub frmMFClassCode_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        Try
            UpdateFormCaption()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Goes through _SSManager, which is created in the Load handler.
    ''' </summary>
    Public Sub DisplayStatus(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' The link node is stored before Show because the Load handler, which runs during the first
    ''' Show, builds the caption from it.
    ''' </summary>
    Public Sub Launch(ByVal sender As Object, ByVal refNode As LinkNode)
        CurrReferenceLinkNode = refNode
        Me.Show()
    End Sub

    ''' <summary>
    ''' Reads three columns of user data through the grid's import feature, checks each row, adds
    ''' the good ones as new table rows and lists the bad ones in a results dialog.
    ''' </summary>
    Private Function BulkImport() As Boolean
        Try
            Dim rowerr As Boolean                                 'line value found error flag
            Dim ClassCode As String
            Dim Name As String
            Dim Abbrev As String
            Dim TotalRows As Integer = 0                 'tot rows imported
            ' Starts at -1 and is raised before each message is stored, so ErrCode + 1 is the
            ' number of error messages, not of bad rows; a row missing both Name and Abbrev adds
            ' two.
            Dim ErrCode As Integer = -1                   'array element number
            Dim ValidRows As Integer = 0

            DisplayStatus("Importing Data...")
            ' Working folder for the grid's import, under the user's data path.
            grdMain.FileSaveLocation = TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"

            ' setup the columns to import into..
            grdMain.ImportColumns = 3

            ' Each import column is mapped by its data name, which ImportGetCellData uses below to
            ' read the cells of each row.
            With grdMain
                .ImportColumnHeader(0) = "Class Code"
                .ImportColumnRequired(0) = True
                .ImportColumnType(0) = TELTANORSystem.GUI.Controls.TELTANORGridNET.ColumnImportType.contextString
                .ImportColumnMaxLen(0) = 4
                .ImportColumnMinLen(0) = 1
                .ImportColumnDataName(0) = "ClassCode"

                .ImportColumnHeader(1) = "Name"
                .ImportColumnRequired(1) = True
                .ImportColumnType(1) = TELTANORSystem.GUI.Controls.TELTANORGridNET.ColumnImportType.contextString
                .ImportColumnMaxLen(1) = 30
                .ImportColumnMinLen(1) = 1
                .ImportColumnDataName(1) = "Name"

                .ImportColumnHeader(2) = "Abbrev"
                .ImportColumnRequired(2) = True
                .ImportColumnType(2) = TELTANORSystem.GUI.Controls.TELTANORGridNET.ColumnImportType.contextString
                .ImportColumnMaxLen(2) = 8
                .ImportColumnMinLen(2) = 1
                .ImportColumnDataName(2) = "Abbrev"

                ' Names of the three import columns, in import order.
                ReDim _ISpec(2)
                _ISpec(0) = "Class Code"
                _ISpec(1) = "Name"
                _ISpec(2) = "Abbrev"

                ' Set from current as default
                .ImportAppendData = SavedImportAppendData
                .ImportRemoveHeader = SavedImportRemoveHeader

                Dim MaxCount As Integer = -1

                ' ImportUserData returns False when no data comes back, in which case nothing is
                ' added and no results dialog is shown.
                If .ImportUserData Then
                    'reset the data array & number of columns
                    ' After check ImportuserData
                    ReDim _IM(.ImportRows - 1, 2)

                    For rowcount = 0 To .ImportRows - 1
                        TotalRows += 1
                        Try
                            ClassCode = ""
                            Name = ""
                            Abbrev = ""

                            ClassCode = .ImportGetCellData(rowcount, "ClassCode")
                            Name = .ImportGetCellData(rowcount, "Name")
                            Abbrev = .ImportGetCellData(rowcount, "Abbrev")

                            rowerr = False
                            Try
                                ' check to see if a row
                                If ClassCode.Trim = "" Then
                                    ErrCode += 1
                                    ReDim Preserve _ErrArray(ErrCode)
                                    ReDim Preserve _MsgArray(ErrCode)
                                    _ErrArray(ErrCode) = CStr(rowcount)
                                    _MsgArray(ErrCode) = "Class Code is required."
                                    rowerr = True
                                ElseIf Not IsNumeric(ClassCode) Then
                                    ErrCode += 1
                                    ReDim Preserve _ErrArray(ErrCode)
                                    ReDim Preserve _MsgArray(ErrCode)
                                    _ErrArray(ErrCode) = CStr(rowcount)
                                    _MsgArray(ErrCode) = "Class Code must be numeric."
                                    rowerr = True
                                Else
                                    ' Codes are padded to four digits before the duplicate check,
                                    ' so an imported "7" is stored and compared as "0007".
                                    ClassCode = ClassCode.PadLeft(4, "0"c)
                                    ' The table also holds rows added earlier in this same import,
                                    ' so a code repeated within the file is caught as a duplicate
                                    ' on its second row.
                                    For Each CodeRow As DataRow In _holdClassCodeData.MasterfileData.Rows
                                        If CodeRow.RowState <> DataRowState.Deleted Then
                                            If CodeRow("ClassCode", DataRowVersion.Current).ToString.Trim = ClassCode.Trim Then
                                                ' Class code isn't modifyable, no need to check that it is the same or not
                                                ErrCode += 1
                                                ReDim Preserve _ErrArray(ErrCode)
                                                ReDim Preserve _MsgArray(ErrCode)
                                                _ErrArray(ErrCode) = CStr(rowcount)
                                                _MsgArray(ErrCode) = "Class Code already exists."
                                                rowerr = True
                                                ' Exit Try leaves the checks for this row at once,
                                                ' so a duplicate code skips the Name and Abbrev
                                                ' checks and yields one message.
                                                Exit Try
                                            End If
                                        End If
                                    Next
                                End If

                                If Name.Trim = "" Then
                                    ErrCode += 1
                                    ReDim Preserve _ErrArray(ErrCode)
                                    ReDim Preserve _MsgArray(ErrCode)
                                    _ErrArray(ErrCode) = CStr(rowcount)
                                    _MsgArray(ErrCode) = "The Name is required."
                                    rowerr = True
                                End If
                                If Abbrev.Trim = "" Then
                                    ErrCode += 1
                                    ReDim Preserve _ErrArray(ErrCode)
                                    ReDim Preserve _MsgArray(ErrCode)
                                    _ErrArray(ErrCode) = CStr(rowcount)
                                    _MsgArray(ErrCode) = "The Abbrev is required."
                                    rowerr = True
                                End If

                            Catch ex As Exception

                            End Try
                            ' A bad row is kept in the array at the next free index and is not
                            ' added to the table.
                            If rowerr Then
                                Try
                                    MaxCount += 1
                                    _IM(MaxCount, 0) = ClassCode
                                    _IM(MaxCount, 1) = Name
                                    _IM(MaxCount, 2) = Abbrev
                                Catch ex As Exception

                                End Try

                            Else
                                ' Add the row with info
                                Dim NewCodeRow As DataRow = _holdClassCodeData.MasterfileData.NewRow

                                NewCodeRow.Item("ClassCode") = ClassCode
                                NewCodeRow.Item("Name") = Name.Trim
                                NewCodeRow.Item("Abbrev") = Abbrev.Trim
                                NewCodeRow.Item("AuditID") = ""
                                NewCodeRow.Item("AuditDate") = ""
                                NewCodeRow.Item("AuditTime") = ""
                                NewCodeRow.Item("SeqNo") = _holdClassCodeData.GetNextSeqNum
                                NewCodeRow.Item("OriginalClassCode") = ""
                                _holdClassCodeData.MasterfileData.Rows.Add(NewCodeRow)
                                grdMain.GoToRow(grdMain.RowCount - 1)
                                ' Send number of valid rows back
                                ValidRows += 1
                                ' Set only when at least one row was added, so an import where
                                ' every row fails leaves the save buttons as they were.
                                IsDirty = True
                            End If
                        Catch
                        End Try
                    Next
                    'print out any error messages.
                    Try
                        ' Shows the rows read, the rows added and the number of error messages.
                        Using ShowImportResults As New frmErrStatus(totalrows, validrows, errcode + 1)
                            ShowImportResults.ShowDialog()
                        End Using
                    Catch ex As Exception
                    End Try
                End If
            End With
            DisplayStatus("")
        Catch
        End Try

        ' Runs even when the import failed, so the options the user last picked are kept for the
        ' next import and for FormClosing.
        SavedImportAppendData = grdMain.ImportAppendData
        SavedImportRemoveHeader = grdMain.ImportRemoveHeader

        ' Brings the save buttons in line with the dirty flag the import may have raised.
        EnableDisableFields()
    End Function

    ''' <summary>
    ''' Loads the class codes of the district selected in the combo into a fresh hold object, binds
    ''' them to the grid and clears the dirty flag.
    ''' </summary>
    Public Sub DisplayData()
        ' Set up the new hold object
        _holdClassCodeData = New GlobalServerCalls.ClassCodeData

        Try
            ' If the combo has no selected value this throws and is swallowed, which leaves the
            ' district as the new object sets it.
            _holdClassCodeData.District = cboDistricts.SelectedValue.ToString
        Catch ex As Exception
        End Try

        ' Get the CODE_TABLE data
        If _holdClassCodeData.District.Trim <> "" AndAlso GlobalServerCalls.GetClassCodeMasterfile(_holdClassCodeData) Then
            Dim CBClassCodeData As New BindingSource

            'Changed this to a tablename, since the tableview would change all instances of the binding source
            CBClassCodeData = New BindingSource
            ' A new BindingSource each load binds the grid to this load's table only.
            CBClassCodeData.DataSource = _holdClassCodeData.MasterfileData
            grdMain.DataSource = CBClassCodeData
        End If

        ' Cleared whether or not the load worked, which also follows a successful save through
        ' SaveData.
        _IsDirty = False
        EnableDisableFields()
    End Sub

    ''' <summary>
    ''' Passes straight on to EmployeeLoader.RearrangeDataForms; the method has no Handles clause,
    ''' so it runs only if it is wired up elsewhere.
    ''' </summary>
    Private Sub RearrangeAllScreensToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EmployeeLoader.RearrangeDataForms()
    End Sub

    ''' <summary>
    ''' Updates the form caption
    ''' </summary>
    Private Sub UpdateFormCaption()
        ' Builds the window title from the user's district number, TELTANORClass.UserDiNo, not
        ' from the district selected in the combo.
        Try
            Dim Distinfo As New TELTANORSystem.Databases.PERPAY.DISTRICT(Nothing)
            Dim DistCode As String

            DistCode = TELTANORClass.UserDiNo
            ' If the dictionary has an entry for the code, its name is added, giving "code -
            ' name"; otherwise the bare code is shown.
            If _DistrictsDictionary.ContainsKey(DistCode) Then
                Distinfo = _DistrictsDictionary(DistCode)
            End If
            If Distinfo.Name IsNot Nothing Then
                DistCode = String.Concat(DistCode, " - ", Distinfo.Name)
            End If

            'Display the year in the title if this screen belongs to some type of entity and if we are not minimized
            Dim TitleDesc As String = String.Empty

            ' The title text is the link node's trimmed description followed by _GlobalYearAccess;
            ' with no node it stays empty.
            If Not IsNothing(CurrReferenceLinkNode) Then
                TitleDesc = Trim(CurrReferenceLinkNode.Description) & _GlobalYearAccess
            End If

            ' When minimized only the description is used, so a minimized window shows the short
            ' title.
            If WindowState <> FormWindowState.Minimized Then
                CoreRoutines.SetupFormCaption(Me, TitleDesc, DistCode, "TELTANOR/OASIS")
            Else
                Me.Text = TitleDesc
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Sets the form icon and the icon and tooltip of every toolbar button and menu item; the key
    ''' names in the tooltips are only text, and no key handling is set up here.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        tsmSave.ToolTipText = "Save"
        tsmSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap

        tsmSaveClose.ToolTipText = "Save and Close"
        tsmSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap

        tsmPrint.ToolTipText = "Print this Form"
        tsmPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        ' Toolbar buttons use the same icons as the matching menu items so the two look alike.
        tsbSave.ToolTipText = "Save [F9]"
        tsbSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap

        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap

        tsbPrintForm.ToolTipText = "Print this Form [F11]"
        tsbPrintForm.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbAddLine.ToolTipText = "Add Line [F6]"
        tsbAddLine.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tsmAddLine.ToolTipText = "Add Line"
        tsmAddLine.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap

        tsbDeleteLine.ToolTipText = "Delete Line [F7]"
        tsbDeleteLine.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        tsmDeleteLine.ToolTipText = "Delete Line"
        tsmDeleteLine.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

        mnuGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbGridOutput.ToolTipText = "Grid Output - Shift + F11 "
        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        mnuBulkImport.Image = TELTANORGlobal.GetTELTANORIcon("icoQUICKADD24").ToBitmap
        tsbBulkImport.ToolTipText = "Bulk Import - [Ctrl + Shift + F8]"
        tsbBulkImport.Image = TELTANORGlobal.GetTELTANORIcon("icoQUICKADD24").ToBitmap

    End Sub
    ''' <summary>
    ''' Commits the pending grid edit, checks the rows, then sends each changed row to the server;
    ''' it returns True only after every send has worked, and on any failure it shows the error and
    ''' stops, leaving the form dirty.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim Verified As Boolean
        DisplayStatus("")
        ' Change all variables to current data
        Try
            ' Ends the open cell edit so its value reaches the DataTable before the row states are
            ' read below.
            grdMain.EndEdit()
            DataTableForceChangedRowsToUpdate(_holdClassCodeData.MasterfileData)
        Catch
            'Don't need to do anything here, probably because there is no last row in the grid
        End Try

        ' Verify the data
        Verified = VerifyData()
        If Verified Then


            Try

                ' Process any deleted rows
                For Each CodeRow As DataRow In _holdClassCodeData.MasterfileData.Rows
                    Select Case CodeRow.RowState
                        Case DataRowState.Deleted
                            ' A deleted row has no Current version, so every value for the delete
                            ' is read from its Original version.
                            _holdClassCodeData.ClassCode = CodeRow("ClassCode", DataRowVersion.Original).ToString
                            _holdClassCodeData.UpdateMode = GlobalServerCalls.ClassCodeData.CCUpdateMode.Delete

                            Dim classCodeRecord As New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_CLASS_CODE
                            classCodeRecord.AcaClDiNo = _holdClassCodeData.District
                            classCodeRecord.AcaClClassCode = CodeRow("ClassCode", DataRowVersion.Original).ToString
                            classCodeRecord.AcaClName = CodeRow("Name", DataRowVersion.Original).ToString.Trim
                            classCodeRecord.AcaClAbbr = CodeRow("Abbrev", DataRowVersion.Original).ToString.Trim

                            _holdClassCodeData.RecordToUpdate = classCodeRecord

                            ' Each row is a separate server call; when one fails the loop stops,
                            ' so rows already sent stay saved on the server while the rest stay
                            ' changed on screen.
                            If GlobalServerCalls.UpdateClassCodeMasterfile(_holdClassCodeData) = False Then
                                MsgBox(_holdClassCodeData.DBError)
                                Return False
                            End If
                    End Select
                Next

                ' Process any modified rows
                For Each CodeRow As DataRow In _holdClassCodeData.MasterfileData.Rows
                    Select Case CodeRow.RowState
                        Case DataRowState.Modified
                            ' The original class code is the key for an update; existing codes
                            ' cannot be edited in the grid, so only the name and abbreviation
                            ' change.
                            _holdClassCodeData.ClassCode = CodeRow("ClassCode", DataRowVersion.Original).ToString
                            _holdClassCodeData.UpdateMode = GlobalServerCalls.ClassCodeData.CCUpdateMode.Update

                            Dim classCodeRecord As New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_CLASS_CODE
                            classCodeRecord.AcaClDiNo = _holdClassCodeData.District
                            classCodeRecord.AcaClClassCode = CodeRow("ClassCode", DataRowVersion.Original).ToString
                            classCodeRecord.AcaClName = CodeRow("Name", DataRowVersion.Current).ToString.Trim
                            classCodeRecord.AcaClAbbr = CodeRow("Abbrev", DataRowVersion.Current).ToString.Trim

                            _holdClassCodeData.RecordToUpdate = classCodeRecord

                            If GlobalServerCalls.UpdateClassCodeMasterfile(_holdClassCodeData) = False Then
                                MsgBox(_holdClassCodeData.DBError)
                                Return False
                            End If
                    End Select
                Next

                ' Process any added rows
                For Each CodeRow As DataRow In _holdClassCodeData.MasterfileData.Rows
                    Select Case CodeRow.RowState
                        Case DataRowState.Added

                            ' An added row has no Original version, so all values for an add come
                            ' from Current.
                            _holdClassCodeData.ClassCode = CodeRow("ClassCode", DataRowVersion.Current).ToString
                            _holdClassCodeData.UpdateMode = GlobalServerCalls.ClassCodeData.CCUpdateMode.Add

                            Dim classCodeRecord As New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_CLASS_CODE
                            classCodeRecord.AcaClDiNo = _holdClassCodeData.District
                            classCodeRecord.AcaClClassCode = CodeRow("ClassCode", DataRowVersion.Current).ToString
                            classCodeRecord.AcaClName = CodeRow("Name", DataRowVersion.Current).ToString.Trim
                            classCodeRecord.AcaClAbbr = CodeRow("Abbrev", DataRowVersion.Current).ToString.Trim

                            _holdClassCodeData.RecordToUpdate = classCodeRecord

                            If GlobalServerCalls.UpdateClassCodeMasterfile(_holdClassCodeData) = False Then
                                MsgBox(_holdClassCodeData.DBError)
                                Return False
                            End If
                    End Select
                Next


            Catch ex As Exception
                ' Any exception while sending also returns False, with rows before the failing one
                ' already sent.
                MsgBox(ex.Message)
                Return False
            End Try
            ' Only refresh if not save and closing
            If _SaveClose = False Then DisplayData()
            Return True
        End If
    End Function
    ''' <summary>
    ''' Checks every row that is not deleted: a non-blank class code, no second row with the same
    ''' code, and a non-blank name and abbreviation; the first problem found is shown in a message
    ''' box and stops the check.
    ''' </summary>
    Private Function VerifyData() As Boolean
        Try
            For Each CodeRow As DataRow In _holdClassCodeData.MasterfileData.Rows
                If CodeRow.RowState <> DataRowState.Deleted Then
                    Dim CodeCode As String = CodeRow("ClassCode", DataRowVersion.Current).ToString
                    Dim SeqNo As String = CodeRow("SeqNo", DataRowVersion.Current).ToString

                    ' Compares the row with every other live row, which takes n times n passes; a
                    ' row never clashes with itself because rows with the same SeqNo are skipped.
                    For Each CheckRow As DataRow In _holdClassCodeData.MasterfileData.Rows
                        If CheckRow.RowState <> DataRowState.Deleted Then
                            ' This test sits inside the inner loop, but the outer row itself is
                            ' always one of the live rows, so a blank code is still caught on the
                            ' first pass.
                            If CodeCode.Trim = "" Then
                                MsgBox("A code must be entered for the class code.")
                                Return False
                            End If
                            If CheckRow("SeqNo", DataRowVersion.Current).ToString <> SeqNo Then
                                ' Codes are compared exactly, with no trimming, so for example two
                                ' rows holding "0010" fail here with the duplicate message.
                                If CodeCode = CheckRow("ClassCode", DataRowVersion.Current).ToString Then
                                    MsgBox("You cannot have multiple Class Codes that are the same.")
                                    Return False
                                End If
                            End If
                        End If
                    Next
                    If CodeRow("Name", DataRowVersion.Current).ToString.Trim = "" Then
                        MsgBox("A Name must be entered for the class code " & CodeCode & ".")
                        Return False
                    End If

                    If CodeRow("Abbrev", DataRowVersion.Current).ToString.Trim = "" Then
                        MsgBox("An Abbrev must be entered for the class code " & CodeCode & ".")
                        Return False
                    End If

                End If
            Next
            ' Reached only when every live row passes; an empty or all-deleted table also returns
            ' True.
            Return True
        Catch
        End Try
    End Function
    ''' <summary>
    ''' Builds the eight bound grid columns in the order the index constants expect, then applies
    ''' any layout saved for this grid.
    ''' </summary>
    Private Sub FormatMainGrid()

        'This routine formats the main grid.

        With grdMain
            ' With automatic column generation off, only the eight columns added here appear, even
            ' if the DataTable has more fields.
            .AutoGenerateColumns = False
            '.AutoTabInReadOnlyCell = True will now allow tabbing in and out of readonly cells
            .AutoTabInReadOnlyCell = True
            .GridFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
            .HeaderFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
            .Editable = True
            .ReadOnly = False
            .AllowUserToOrderColumns = True
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing


            ' 1st column - class code
            '-----------------------------
            .Columns.Add(_ClassCodeCol)
            ' The column is first reached by its index constant, which works only because it was
            ' just added as column 0; later lines use the name set here.
            .Columns(CClassCode).Name = "ClassCode"
            .Columns(CClassCode).HeaderText = "Class Code"
            .Columns("ClassCode").Width = 50
            .Columns("ClassCode").ReadOnly = False
            .Columns("ClassCode").Visible = True
            .Columns("ClassCode").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("ClassCode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ClassCode").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' DataPropertyName ties the column to the DataTable field of the same name, so an edit
            ' here changes that field and its row state.
            .Columns("ClassCode").DataPropertyName = "ClassCode"


            ' 2nd column - name 
            '----------------------
            .Columns.Add(_NameCol)
            .Columns(CName).Name = "Name"
            .Columns(CName).HeaderText = "Name"
            .Columns("Name").Width = 300
            .Columns("Name").ReadOnly = False
            .Columns("Name").Visible = True
            .Columns("Name").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("Name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Name").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Name").DataPropertyName = "Name"

            ' 3rd column - abbreviation 
            '----------------------
            .Columns.Add(_AbbrevCol)
            .Columns(CAbbrev).Name = "Abbrev"
            .Columns(CAbbrev).HeaderText = "Abbreviation"
            .Columns("Abbrev").Width = 140
            .Columns("Abbrev").ReadOnly = False
            .Columns("Abbrev").Visible = True
            .Columns("Abbrev").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("Abbrev").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Abbrev").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Abbrev").DataPropertyName = "Abbrev"

            ' 4th column - audit id
            '-----------------------------------
            .Columns.Add(_AuditIDCol)
            .Columns(CAuditID).Name = "AuditID"
            .Columns(CAuditID).HeaderText = "Audit ID"
            .Columns("AuditID").Width = 50
            ' The audit columns are read-only and are not written by any update; Add Line and the
            ' import leave them blank.
            .Columns("AuditID").ReadOnly = True
            .Columns("AuditID").Visible = True
            .Columns("AuditID").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("AuditID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditID").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditID").DataPropertyName = "AuditID"


            ' 5th column - audit date
            '-----------------------------
            .Columns.Add(_AuditDateCol)
            .Columns(CAuditDate).Name = "AuditDate"
            .Columns(CAuditDate).HeaderText = "Audit Date"
            .Columns("AuditDate").Width = 90
            .Columns("AuditDate").ReadOnly = True
            .Columns("AuditDate").Visible = True
            .Columns("AuditDate").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("AuditDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("AuditDate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditDate").DataPropertyName = "AuditDate"

            ' 6th column - audit time
            '-----------------------------
            .Columns.Add(_AuditTimeCol)
            .Columns(CAuditTime).Name = "AuditTime"
            .Columns(CAuditTime).HeaderText = "Audit Time"
            .Columns("AuditTime").Width = 90
            .Columns("AuditTime").ReadOnly = True
            .Columns("AuditTime").Visible = True
            .Columns("AuditTime").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("AuditTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AuditTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditTime").DataPropertyName = "AuditTime"

            ' 7th column - sequence number
            '-----------------------------
            .Columns.Add(_SeqNoCol)
            .Columns(CSeqNo).Name = "SeqNo"
            .Columns(CSeqNo).HeaderText = "SeqNo"
            .Columns("SeqNo").Width = 90
            .Columns("SeqNo").ReadOnly = True
            ' Hidden but bound, because the edit and delete handlers read this cell to find the
            ' matching table row.
            .Columns("SeqNo").Visible = False
            .Columns("SeqNo").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("SeqNo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("SeqNo").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("SeqNo").DataPropertyName = "SeqNo"

            ' 8th column - original class code
            '-----------------------------
            .Columns.Add(_OriginalClassCodeCol)
            .Columns(COriginalClassCode).Name = "OriginalClassCode"
            .Columns(COriginalClassCode).HeaderText = "OriginalClassCode"
            .Columns("OriginalClassCode").Width = 90
            .Columns("OriginalClassCode").ReadOnly = True
            ' Hidden; grdMain_EditingControlShowing reads this value from the table row to decide
            ' whether the class code may be edited.
            .Columns("OriginalClassCode").Visible = False
            .Columns("OriginalClassCode").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("OriginalClassCode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("OriginalClassCode").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("OriginalClassCode").DataPropertyName = "OriginalClassCode"


        End With

        ' Load anything saved in the settings.xml files
        SaveCustomSettings.LoadGridSettings(grdMain, True, True, False, "frmMFClassCodeGrid")
    End Sub
    ''' <summary>
    ''' Keeps the save and save-and-close toolbar buttons and menu items in step with the dirty
    ''' flag; it has to be called after each change to that flag, since nothing calls it on its own.
    ''' </summary>
    Private Sub EnableDisableFields()
        If IsDirty = True Then
            tsbSave.Enabled = True
            tsbSaveClose.Enabled = True
            tsmSave.Enabled = True
            tsmSaveClose.Enabled = True
        Else
            tsbSave.Enabled = False
            tsbSaveClose.Enabled = False
            tsmSave.Enabled = False
            tsmSaveClose.Enabled = False
        End If
    End Sub


End Class
