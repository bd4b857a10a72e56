#Region " *** MODULE HEADER *** "
' ***********************************************************************************************************************************************************
' ***********************************************************************************************************************************************************
'     Project Name : ACA - Safe Harbor Screen
'  Workfile Name   : frmMFSafeHarbor()
'  Description     : Allows user to create/add and manage data in the Safe Harbor Master File.
' ***********************************************************************************************************************************************************
' ***********************************************************************************************************************************************************
' ***********************************************************************************************************************************************************
#End Region

#Region " Imports Clauses "
Imports TELTANORSystem
Imports TELTANORSystem.GUI.Controls
Imports FenvaZo.UserSecurityManager
#End Region

''' <summary>
''' Maintains the safe harbor master file for the global year in an editable grid, bound to a
''' DataTable that lives in a shared SafeHarborData object. Load builds the toolbar and the grid
''' columns, then creates the status strip manager, sets the caption, and calls DisplayData to fetch
''' the table from the server and bind it. Add, delete and cell edits change only that local table
''' and set _IsDirty, which EnableDisableFields uses to switch the save buttons on or off. SaveData
''' checks the table with VerifyData, then sends each deleted, modified and added row to the server
''' one at a time, reusing the same SafeHarborData object as the request, and reloads the table
''' afterwards unless the form is closing.
''' </summary>
Public Class frmMFSafeHarbor
    Inherits System.Windows.Forms.Form

#Region " *** VARIABLE DECLARATIONS *** "
#Region " TELTANOR standard variable declarations "
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
    ''' <summary>
    ''' Set by the Save and Save and Close handlers before they call SaveData; when True, SaveData
    ''' skips the reload because the form is about to close.
    ''' </summary>
    Private _SaveClose As Boolean
#End Region

    ''' <summary>
    ''' The grid has eight columns, each added in FormatMainGrid; SeqNo and OriginalSafeHarbor are
    ''' hidden and are used only to find rows and to lock codes.
    ''' </summary>
    Private _SafeHarborCol As New TELTANORTextBoxColumn
    Private _NameCol As New TELTANORTextBoxColumn
    Private _AbbrevCol As New TELTANORTextBoxColumn
    Private _AuditIDCol As New TELTANORTextBoxColumn
    Private _AuditDateCol As New TELTANORTextBoxColumn
    Private _AuditTimeCol As New TELTANORTextBoxColumn
    Private _SeqNoCol As New TELTANORTextBoxColumn
    Private _OriginalSafeHarborCol As New TELTANORTextBoxColumn

    ''' <summary>
    ''' True once the local table differs from what was last loaded; it drives the enabled state of
    ''' the Save and Save and Close buttons.
    ''' </summary>
    Private _IsDirty As Boolean = False

    ''' <summary>
    ''' Shared state for the whole form: its MasterfileData table is the grid's data source, and
    ''' SaveData also fills its Year, SafeHarbor, UpdateMode and RecordToUpdate fields as the
    ''' request for each server call.
    ''' </summary>
    Private _holdSafeHarborData As GlobalServerCalls.SafeHarborData = New GlobalServerCalls.SafeHarborData
    Private _InitalLoad As Boolean = True

    'Main grid constants
    Const CSafeHarbor As Integer = 0
    Const CName As Integer = 1
    Const CAbbrev As Integer = 2
    Const CAuditID As Integer = 3
    Const CAuditDate As Integer = 4
    Const CAuditTime As Integer = 5
    Const CSeqNo As Integer = 6
    Const COriginalSafeHarbor As Integer = 7

#End Region

    Private _CurrReferenceLinkNode As LinkNode
    ''' <summary>
    ''' Launch sets this before Show, so it is available when Load builds the caption from its
    ''' Description.
    ''' </summary>
    Public Property CurrReferenceLinkNode() As LinkNode
        Get
            Return _CurrReferenceLinkNode
        End Get
        Set(ByVal Value As LinkNode)
            _CurrReferenceLinkNode = Value
        End Set
    End Property

    Public Property IsDirty() As Boolean
        Get
            Return _IsDirty
        End Get
        Set(ByVal Value As Boolean)
            _IsDirty = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the grid layout under the same key that FormatMainGrid reads, and also the form's
    ''' size and position; failures are ignored so they never stop the form from closing.
    ''' </summary>
    Private Sub frmMFSafeHarbor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            TELTANORNetBase.SaveCustomSettings.SaveGridSettings(Me.grdMain, True, True, False, "frmMFSafeHarborGrid")
            TELTANORNetBase.SaveCustomSettings.SaveFormSettings(Me, "")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMFSafeHarbor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The order of these steps matters. Columns must exist before DisplayData binds the table,
        ' because AutoGenerateColumns is off. _SSManager must exist before anything calls
        ' DisplayStatus. The caption needs CurrReferenceLinkNode, which Launch sets.
        Try
            Call SetupToolbarAndMenus()
            Call FormatMainGrid()

            'Initializes the Status Strip Manager to manage and display the status information on the Panels of the Status Strip.
            _SSManager = New TELTANORNetBase.TELTANORStatusStripManager(Me)
            'Sets up the panels in the Status Strip.
            _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True,
                                         ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.DataEntry,
                                         ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DISPLAY)

            Call UpdateFormCaption()

            Call DisplayData()
            _mainForm.DisplayStatus(String.Empty)

            ' The numbers passed here are the default width and height used when no saved settings
            ' are found.
            TELTANORNetBase.SaveCustomSettings.LoadFormSettings(Me, 789, 539, "")
            _InitalLoad = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMFSafeHarbor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DisplayStatus("")
    End Sub

    Private Sub frmMFSafeHarbor_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        DisplayStatus("")
    End Sub

    Private Sub tsbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCopy.Click
        ' A wait cursor blocks the handler from running again while the copy dialog is open; the
        ' Finally block restores the cursor even when an exception is caught.
        If Me.Cursor <> Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Using copyForm As New frmMFSafeHarborCopy
                    copyForm.ShowDialog()
                End Using
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsbAddLine_Click(sender As Object, e As EventArgs) Handles tsbAddLine.Click, tsmAddLine.Click
        ' Adds a blank line to the local table only; nothing reaches the server until SaveData
        ' runs.
        Dim newRow As DataRow
        Try
            Try
                newRow = _holdSafeHarborData.MasterfileData.NewRow
                newRow("SafeHarbor") = ""
                newRow("Name") = ""
                newRow("Abbrev") = ""
                newRow("AuditID") = ""
                newRow("AuditDate") = ""
                newRow("AuditTime") = ""
                ' SeqNo is the key that the delete handler, the editing handler and VerifyData use
                ' to tell rows apart, so each new line gets a fresh number from GetNextSeqNum.
                newRow("SeqNo") = _holdSafeHarborData.GetNextSeqNum
                ' A blank OriginalSafeHarbor is what lets grdMain_EditingControlShowing keep the
                ' code cell editable for this new line.
                newRow("OriginalSafeHarbor") = ""
                _holdSafeHarborData.MasterfileData.Rows.Add(newRow)

                _IsDirty = True
                ' Moves the grid to the last row, which is where Rows.Add placed the new line.
                grdMain.GoToRow(grdMain.RowCount - 1)
                EnableDisableFields()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsbDeleteLine_Click(sender As Object, e As EventArgs) Handles tsbDeleteLine.Click, tsmDeleteLine.Click
        Dim msg As String
        Dim ctrlSeqNo As String

        Try
            'Make sure there are lines to delete.
            If grdMain.RowCount < 1 Then
                Exit Sub
            End If

            msg = "Are you sure you want to delete the selected row from the grid?"
            Select Case MsgBox(msg, vbOKCancel)
                Case vbOK
                    Dim safeRow As DataRow

                    ctrlSeqNo = ""
                    Try
                        ' The hidden SeqNo cell of the current grid row names the table row to
                        ' delete. If it can't be read, ctrlSeqNo stays blank and, unless some row
                        ' has a blank SeqNo, nothing is deleted.
                        ctrlSeqNo = grdMain.GetCellValue(CSeqNo, grdMain.GetCurrentRow).ToString
                    Catch ex As Exception

                    End Try

                    'Must first find if the SafeHarborData.MasterfileData row was just added.
                    For Each safeRow In _holdSafeHarborData.MasterfileData.Rows
                        Try
                            ' A row that is already deleted has no Current version, so reading
                            ' SeqNo from it would throw. Such rows are skipped.
                            If safeRow.RowState <> DataRowState.Deleted Then
                                If safeRow("SeqNo", DataRowVersion.Current).ToString = ctrlSeqNo Then
                                    'The row was found, so delete it.
                                    safeRow.Delete()
                                    Exit For
                                End If
                            End If

                        Catch ex As Exception

                        End Try
                    Next

                    ' Marks the form dirty after any confirmed delete, even when no row matched
                    ' the SeqNo.
                    _IsDirty = True
                    EnableDisableFields()
            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub grdMain_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdMain.EditingControlShowing
        Dim txtSelected As TELTANORTextBoxEditingControl
        Dim ColumnNum As Integer
        Dim ctrlSeqNo As String, origSharbor As String
        Try
            ' Sets up each editing text box as the cell opens: a two-character code, a
            ' thirty-character name and an eight-character abbreviation, all alphanumeric. Other
            ' columns keep the grid's defaults.
            ColumnNum = grdMain.GetCurrentColumn
            Select Case ColumnNum

                Case CSafeHarbor
                    txtSelected = TryCast(e.Control, TELTANORTextBoxEditingControl)
                    txtSelected.MaxLength = 2
                    ctrlSeqNo = "" : origSharbor = ""
                    Try
                        ctrlSeqNo = grdMain.GetCellValue(CSeqNo, grdMain.GetCurrentRow).ToString
                    Catch ex As Exception
                    End Try
                    ' Finds the table row behind the current cell by SeqNo. This loop does not
                    ' skip deleted rows, but reading the Current version of a deleted row throws,
                    ' and the inner Try catches that, so such rows are passed over.
                    For Each dRow As DataRow In _holdSafeHarborData.MasterfileData.Rows
                        Try
                            If dRow("SeqNo", DataRowVersion.Current).ToString = ctrlSeqNo Then
                                origSharbor = dRow("OriginalSafeHarbor", DataRowVersion.Current).ToString
                                Exit For
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    ' The code of a row can be typed only while its OriginalSafeHarbor is blank,
                    ' as it is for lines added in this session. That is why SaveData can use the
                    ' Original SafeHarbor as the key for updates.
                    If origSharbor.Trim = "" Then
                        txtSelected.Editable = True
                    Else
                        txtSelected.Editable = False
                    End If
                    txtSelected.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ContentSpecAlphaNumeric

                Case CName
                    txtSelected = TryCast(e.Control, TELTANORTextBoxEditingControl)
                    txtSelected.MaxLength = 30
                    txtSelected.Editable = True
                    txtSelected.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ContentSpecAlphaNumeric

                Case CAbbrev
                    txtSelected = TryCast(e.Control, TELTANORTextBoxEditingControl)
                    txtSelected.MaxLength = 8
                    txtSelected.Editable = True
                    txtSelected.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ContentSpecAlphaNumeric

            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub grdMain_Dirty(ByVal Reason As String) Handles grdMain.Dirty

        Try
            ' Only edits in the three editable columns mark the form dirty. The buttons are
            ' refreshed either way.
            Select Case grdMain.GetCurrentColumn
                Case CSafeHarbor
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

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click, tsbClose.Click
        ' The same wait-cursor guard as the other toolbar handlers. Closing triggers FormClosing,
        ' which saves the grid and form settings.
        If Me.Cursor <> Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Me.Close()

            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsmPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrint.Click, tsbPrintForm.Click
        ' Prints the form. The wait cursor stops repeated clicks while printing runs.
        If Me.Cursor <> Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub mnuGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridOutput.Click, tsbGridOutput.Click
        ' Calls the grid's own output routine under the same wait-cursor guard.
        If Me.Cursor <> Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                grdMain.OutputGrid()

            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsmSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSave.Click, tsbSave.Click
        If Me.Cursor <> Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Clearing _SaveClose makes SaveData reload the table after a successful save,
                ' which resets the row states and _IsDirty.
                _SaveClose = False
                If SaveData() = False Then
                    _SaveClose = False
                    ' Exit Sub here still runs the Finally block, so the cursor is restored when
                    ' validation or a server call fails.
                    Exit Sub
                End If
                Call DisplayStatus("Save succeeded")

            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsmSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveClose.Click, tsbSaveClose.Click
        If Me.Cursor <> Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' With _SaveClose set, SaveData skips the reload. The form shows the success
                ' message and then closes. If the save fails, the flag is cleared and the form
                ' stays open with the user's edits.
                _SaveClose = True
                If SaveData() = False Then
                    _SaveClose = False
                    Exit Sub
                End If
                MessageBox.Show("Save succeeded", "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1,
                                "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                Me.Close()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub frmMFSafeHarbor_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' The caption depends on the window state (see UpdateFormCaption), so it is rebuilt on
            ' each resize, including minimize and restore.
            UpdateFormCaption()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DisplayStatus(ByVal msg As String)
        ' Depends on _SSManager, which Load creates. A call made before that point would fail on a
        ' null manager.
        _SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Entry point for opening the form. Setting the node before Show matters because Show raises
    ''' Load, which reads the node for the caption.
    ''' </summary>
    Public Sub Launch(ByVal sender As Object, ByVal refNode As LinkNode)

        CurrReferenceLinkNode = refNode

        MyBase.Show()
    End Sub

    Public Sub DisplayData()
        Dim bSource As BindingSource

        ' A fresh SafeHarborData replaces the old one, so any rows still pending in the previous
        ' table are discarded.
        _holdSafeHarborData = New GlobalServerCalls.SafeHarborData
        _holdSafeHarborData.Year = _GlobalYear

        ' The grid is rebound only when the fetch succeeds. If it fails, the grid keeps its
        ' previous data source, but _IsDirty is still cleared below.
        If GlobalServerCalls.GetSafeHarborMasterfile(_holdSafeHarborData) Then
            bSource = New BindingSource
            bSource = New BindingSource
            bSource.DataSource = _holdSafeHarborData.MasterfileData
            Me.grdMain.DataSource = bSource
        End If
        _IsDirty = False
        EnableDisableFields()
    End Sub

    Private Sub RearrangeAllScreensToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EmployeeLoader.RearrangeDataForms()
    End Sub

    Private Sub UpdateFormCaption()
        Try

            ' The caption's district part is the user's district number, followed by " - " and the
            ' district name when the dictionary has an entry with a name. Otherwise only the
            ' number is shown.
            Dim d As New TELTANORSystem.Databases.PERPAY.DISTRICT
            Dim districtTitle As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
            If _DistrictsDictionary.ContainsKey(districtTitle) Then
                d = _DistrictsDictionary(districtTitle)
            End If
            If d.Name IsNot Nothing Then
                districtTitle &= " - " + d.Name
            End If

            ' Depends on CurrReferenceLinkNode having been set by Launch. If it is missing, the
            ' exception is caught and the caption is left as it was.
            Dim formatedName As String = Trim(CurrReferenceLinkNode.Description) & _GlobalYearAccess

            ' A minimized window shows only the short name. Otherwise the shared caption routine
            ' builds the full caption with the district title.
            If Me.WindowState <> FormWindowState.Minimized Then
                TELTANORNetBase.CoreRoutines.SetupFormCaption(Me, formatedName, districtTitle, "TELTANOR/OASIS")
            Else
                Me.Text = formatedName
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetupToolbarAndMenus()
        ' The menu items and toolbar buttons share icons. Only the toolbar tooltips show the
        ' shortcut keys.
        Me.Icon = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        tsmSave.ToolTipText = "Save"
        tsmSave.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmSaveClose.ToolTipText = "Save and Close"
        tsmSaveClose.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap
        tsmPrint.ToolTipText = "Print this Form"
        tsmPrint.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsbSave.ToolTipText = "Save [F9]"
        tsbSave.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbSaveClose.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap
        tsbPrintForm.ToolTipText = "Print this Form [F11]"
        tsbPrintForm.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbAddLine.ToolTipText = "Add Line [F6]"
        tsbAddLine.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tsmAddLine.ToolTipText = "Add Line"
        tsmAddLine.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap

        tsbDeleteLine.ToolTipText = "Delete Line [F7]"
        tsbDeleteLine.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        tsmDeleteLine.ToolTipText = "Delete Line"
        tsmDeleteLine.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

        mnuGridOutput.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbGridOutput.ToolTipText = "Grid Output - Shift + F11 "
        tsbGridOutput.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbCopy.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCOPY24").ToBitmap
        ' The Copy button is labelled with the year after _GlobalYear. For example, if _GlobalYear
        ' is N, the text reads "Copy Codes to N+1". EnableDisableFields checks access for that
        ' same year.
        tsbCopy.Text = "Copy Codes to " & (CInt(_GlobalYear) + 1).ToString

    End Sub

    ''' <summary>
    ''' Returns True only when every pending change has been sent. A failed VerifyData leaves
    ''' through Exit Function, which returns the Boolean default False, so both callers treat a
    ''' validation failure as a failed save.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim updtDataRow As TELTANORSystem.Databases.PERPAY.TXI_M_ACA_SAF_HARBOR                 '*** 20090831

        DisplayStatus("")
        Try
            ' Ends any open cell edit so the typed value is committed into the bound DataTable,
            ' and its RowState reflects it before validation and before the rows are read.
            grdMain.EndEdit()
            Call DataTableForceChangedRowsToUpdate(_holdSafeHarborData.MasterfileData)
        Catch ex As Exception

        End Try
        If VerifyData() = False Then
            Exit Function               '*** 20090828 Fix for Safe Harbor Codes
        End If

        Try
            ' Deletes are sent first, then updates, then adds. A code removed and entered again in
            ' the same session is therefore deleted on the server before its replacement is added.
            ' VerifyData ignores deleted rows, so such a pair passes validation.
            For Each dataRow As DataRow In _holdSafeHarborData.MasterfileData.Rows
                Select Case dataRow.RowState
                    Case DataRowState.Deleted
                        _holdSafeHarborData.Year = _GlobalYear
                        ' A deleted row has only its Original version, so every value is read from
                        ' Original. Reading Current here would throw.
                        _holdSafeHarborData.SafeHarbor = dataRow("SafeHarbor", DataRowVersion.Original).ToString
                        _holdSafeHarborData.UpdateMode = GlobalServerCalls.SafeHarborData.CCUpdateMode.Delete

                        '*** 20090831 Begin
                        updtDataRow = New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_SAF_HARBOR
                        updtDataRow.AcaShTaxYear = _GlobalYear
                        updtDataRow.AcaShSafeHarbor = dataRow("SafeHarbor", DataRowVersion.Original).ToString
                        updtDataRow.AcaShName = dataRow("Name", DataRowVersion.Original).ToString.Trim
                        updtDataRow.AcaShAbbr = dataRow("Abbrev", DataRowVersion.Original).ToString.Trim
                        _holdSafeHarborData.RecordToUpdate = updtDataRow
                        '*** 20090831 End

                        If GlobalServerCalls.UpdateSafeHarborMasterfile(_holdSafeHarborData) = False Then
                            MsgBox(_holdSafeHarborData.DBError)
                            Return False
                        End If
                End Select
            Next

            For Each dataRow As DataRow In _holdSafeHarborData.MasterfileData.Rows
                Select Case dataRow.RowState
                    Case DataRowState.Modified
                        _holdSafeHarborData.Year = _GlobalYear
                        ' The key is the Original code, so the server finds the record as it was
                        ' loaded. The name and abbreviation come from the Current version, because
                        ' those are the values being changed.
                        _holdSafeHarborData.SafeHarbor = dataRow("SafeHarbor", DataRowVersion.Original).ToString
                        _holdSafeHarborData.UpdateMode = GlobalServerCalls.SafeHarborData.CCUpdateMode.Update

                        '*** 20090831 Begin
                        updtDataRow = New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_SAF_HARBOR
                        updtDataRow.AcaShTaxYear = _GlobalYear
                        updtDataRow.AcaShSafeHarbor = dataRow("SafeHarbor", DataRowVersion.Original).ToString
                        updtDataRow.AcaShName = dataRow("Name", DataRowVersion.Current).ToString.Trim
                        updtDataRow.AcaShAbbr = dataRow("Abbrev", DataRowVersion.Current).ToString.Trim
                        _holdSafeHarborData.RecordToUpdate = updtDataRow
                        '*** 20090831 End

                        If GlobalServerCalls.UpdateSafeHarborMasterfile(_holdSafeHarborData) = False Then
                            MsgBox(_holdSafeHarborData.DBError)
                            Return False
                        End If
                End Select
            Next

            For Each dataRow As DataRow In _holdSafeHarborData.MasterfileData.Rows
                Select Case dataRow.RowState
                    Case DataRowState.Added
                        _holdSafeHarborData.Year = _GlobalYear
                        ' An added row has no Original version, so both the key and the values
                        ' come from Current.
                        _holdSafeHarborData.SafeHarbor = dataRow("SafeHarbor", DataRowVersion.Current).ToString
                        _holdSafeHarborData.UpdateMode = GlobalServerCalls.SafeHarborData.CCUpdateMode.Add

                        '*** 20090831 Begin
                        updtDataRow = New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_SAF_HARBOR
                        updtDataRow.AcaShTaxYear = _GlobalYear
                        updtDataRow.AcaShSafeHarbor = dataRow("SafeHarbor", DataRowVersion.Current).ToString
                        updtDataRow.AcaShName = dataRow("Name", DataRowVersion.Current).ToString.Trim
                        updtDataRow.AcaShAbbr = dataRow("Abbrev", DataRowVersion.Current).ToString.Trim
                        _holdSafeHarborData.RecordToUpdate = updtDataRow
                        '*** 20090831 End

                        If GlobalServerCalls.UpdateSafeHarborMasterfile(_holdSafeHarborData) = False Then
                            MsgBox(_holdSafeHarborData.DBError)
                            Return False
                        End If
                End Select
            Next
        Catch ex As Exception
            ' An unexpected exception also ends the save with False. The rows keep their pending
            ' states, as on a failed server call.
            MsgBox(ex.Message)
            Return False
        End Try

        ' After a plain Save, the reload replaces the table with the server's copy, which brings
        ' in fresh audit columns and clears _IsDirty. Save and Close skips it because the form is
        ' about to close.
        If _SaveClose = False Then
            Call DisplayData()
        End If
        Return True
    End Function

    Private Function VerifyData() As Boolean
        ' Checks every non-deleted row against all the others and stops at the first problem,
        ' showing a message. If an exception occurs, it falls out of the Try and returns the
        ' Boolean default False.
        Dim potentialSameSharbor As String
        Dim potentialSeqNo As String

        Try
            For Each dataRow As DataRow In _holdSafeHarborData.MasterfileData.Rows
                If dataRow.RowState <> DataRowState.Deleted Then
                    potentialSameSharbor = dataRow("SafeHarbor", DataRowVersion.Current).ToString
                    potentialSeqNo = dataRow("SeqNo", DataRowVersion.Current).ToString
                    For Each searchRow As DataRow In _holdSafeHarborData.MasterfileData.Rows
                        If searchRow.RowState <> DataRowState.Deleted Then
                            ' The blank-code check sits inside the inner loop, but it depends only
                            ' on the outer row. It fires on the first non-deleted search row, and
                            ' there always is one, because the outer row itself counts.
                            If potentialSameSharbor.Trim = "" Then
                                MsgBox("A code must be entered for the Safe Harbor.")
                                Return False
                            End If
                            ' Rows are told apart by SeqNo, so a row is never compared with
                            ' itself. For example, the rows with SeqNo 3 and SeqNo 5 both holding
                            ' code "A1" are reported as duplicates.
                            If searchRow("SeqNo", DataRowVersion.Current).ToString <> potentialSeqNo Then
                                'Possible duplicate row.
                                If potentialSameSharbor = searchRow("SafeHarbor", DataRowVersion.Current).ToString Then
                                    MsgBox("You cannot have multiple Safe Harbor Codes that are the same.")
                                    Return False
                                End If
                            End If
                        End If
                    Next

                    ' The name and abbreviation are trimmed before the check, so an entry made
                    ' only of spaces counts as missing. The message names the code so the user can
                    ' find the row.
                    If dataRow("Name", DataRowVersion.Current).ToString.Trim = "" Then
                        MsgBox("A Name must be entered for Safe Harbor code " & potentialSameSharbor & ".")
                        Return False
                    End If

                    If dataRow("Abbrev", DataRowVersion.Current).ToString.Trim = "" Then
                        MsgBox("An Abbrev must be entered for Safe Harbor code " & potentialSameSharbor & ".")
                        Return False
                    End If

                End If
            Next

            Return True
        Catch ex As Exception

        End Try

    End Function

    Private Sub FormatMainGrid()


        With grdMain

            ' With auto-generation off, only the eight columns below are shown. Each one binds to
            ' the DataTable column of the same name through its DataPropertyName.
            .AutoGenerateColumns = False
            .AutoTabInReadOnlyCell = True
            .GridFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .Editable = True
            .ReadOnly = False
            .AllowUserToOrderColumns = True
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing


            ' Each column is added and then addressed by its constant index to set Name. It is
            ' only addressed by name after that, so the constants must keep the same order as
            ' these Add calls.
            .Columns.Add(_SafeHarborCol)
            .Columns(CSafeHarbor).Name = "SafeHarbor"
            .Columns(CSafeHarbor).HeaderText = "Safe Harbor"
            .Columns("SafeHarbor").Width = 55
            .Columns("SafeHarbor").ReadOnly = False
            .Columns("SafeHarbor").Visible = True
            .Columns("SafeHarbor").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("SafeHarbor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("SafeHarbor").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("SafeHarbor").DataPropertyName = "SafeHarbor"


            .Columns.Add(_NameCol)
            .Columns(CName).Name = "Name"
            .Columns(CName).HeaderText = "Name"
            .Columns("Name").Width = 250
            .Columns("Name").ReadOnly = False
            .Columns("Name").Visible = True
            .Columns("Name").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("Name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Name").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Name").DataPropertyName = "Name"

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

            .Columns.Add(_AuditIDCol)
            .Columns(CAuditID).Name = "AuditID"
            .Columns(CAuditID).HeaderText = "Audit ID"
            .Columns("AuditID").Width = 50
            ' The audit columns are read-only, because their values come from the server on
            ' reload. Added lines carry blanks here until then.
            .Columns("AuditID").ReadOnly = True
            .Columns("AuditID").Visible = True
            .Columns("AuditID").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("AuditID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditID").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditID").DataPropertyName = "AuditID"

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

            ' SeqNo is hidden and not sortable. The delete and editing handlers read it from the
            ' current grid row to find the matching table row.
            .Columns.Add(_SeqNoCol)
            .Columns(CSeqNo).Name = "SeqNo"
            .Columns(CSeqNo).HeaderText = "SeqNo"
            .Columns("SeqNo").Width = 90
            .Columns("SeqNo").ReadOnly = True
            .Columns("SeqNo").Visible = False
            .Columns("SeqNo").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("SeqNo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("SeqNo").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("SeqNo").DataPropertyName = "SeqNo"

            ' OriginalSafeHarbor is hidden. grdMain_EditingControlShowing reads it from the table
            ' row to decide whether the code cell may be edited.
            .Columns.Add(_OriginalSafeHarborCol)
            .Columns(COriginalSafeHarbor).Name = "OriginalSafeHarbor"
            .Columns(COriginalSafeHarbor).HeaderText = "OriginalSafeHarbor"
            .Columns("OriginalSafeHarbor").Width = 90
            .Columns("OriginalSafeHarbor").ReadOnly = True
            .Columns("OriginalSafeHarbor").Visible = False
            .Columns("OriginalSafeHarbor").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("OriginalSafeHarbor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("OriginalSafeHarbor").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("OriginalSafeHarbor").DataPropertyName = "OriginalSafeHarbor"
        End With

        ' Saved layouts are applied only after all the columns exist. The key matches the one used
        ' by SaveGridSettings in FormClosing.
        TELTANORNetBase.SaveCustomSettings.LoadGridSettings(Me.grdMain, True, True, False, "frmMFSafeHarborGrid")

    End Sub

    Private Sub EnableDisableFields()
        ' The Save and Save and Close buttons, on both the toolbar and the menu, follow _IsDirty.
        ' They turn on after any add, delete or edit and turn off after DisplayData.
        If _IsDirty Then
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
        ' Copy is enabled only when the user has update access for the year after _GlobalYear and
        ' the global security flag is "W". If either check fails, the button is disabled, whatever
        ' the state of _IsDirty.
        If USERSEC_ACAYEAR.HasUpdateAccess((CInt(_GlobalYear) + 1).ToString) AndAlso __GlobalSecurityFlag = "W" Then
            tsbCopy.Enabled = True
        Else
            tsbCopy.Enabled = False
        End If
    End Sub

End Class
