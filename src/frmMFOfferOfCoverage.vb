''' <summary>
''' Lets the user maintain the offer-of-coverage master table for the current `_GlobalYear` in a
''' bound grid, then writes the changes back through `GlobalServerCalls`. On load the form builds
''' the toolbar, the grid columns and the status strip, and `DisplayData` fetches and binds the
''' table. Add, delete and cell edits set `_IsDirty`, and `EnableDisableFields` turns the save
''' buttons on from that flag. `SaveData` checks rows with `VerifyData`, then sends deleted rows,
''' then modified rows, then added rows one at a time, stopping at the first failure. The hidden
''' `SeqNo` column matches grid rows to DataTable rows, and the hidden `OriginalOfferOfCov` column
''' decides whether a row's code cell may be edited.
''' </summary>
Public Class frmMFOfferOfCoverage
#Region " Class Level Declarations "

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created partway through Load; `DisplayStatus` uses it without a check, so status messages
    ''' work only once Load has passed that step.
    ''' </summary>
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
    ''' <summary>
    ''' Set by the two save handlers just before calling `SaveData`; when True, `SaveData` skips
    ''' reloading the grid because the form is about to close.
    ''' </summary>
    Private _SaveClose As Boolean
    ''' <summary>
    ''' The eight grid columns, which `FormatMainGrid` adds in the order the column index constants
    ''' below expect.
    ''' </summary>
    Private _OfferOfCovCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _NameCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _AbbrevCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _AuditIDCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _AuditDateCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _AuditTimeCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _SeqNoCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _OriginalOfferOfCovCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    ''' <summary>
    ''' Tracks unsaved edits; `EnableDisableFields` reads it to enable or disable every Save and
    ''' Save and Close control, and `DisplayData` resets it to False.
    ''' </summary>
    Private _IsDirty As Boolean = False
    ''' <summary>
    ''' Holds the DataTable bound to the grid and is also reused as the request for each server
    ''' update: `SaveData` overwrites `Year`, `OfferOfCov`, `UpdateMode` and `RecordToUpdate` before
    ''' every call. `DisplayData` replaces it with a fresh instance on each load.
    ''' </summary>
    Private _holdOfferOfCovData As New GlobalServerCalls.OfferOfCovData
    Private _InitalLoad As Boolean = True
#End Region

#Region " Windows Form Designer generated code "

    'Column Numeric Variables
    Const COfferOfCov = 0

    ''' <summary>
    ''' Positional column indices; `COfferOfCov` is 0 and the rest follow the order in which
    ''' `FormatMainGrid` adds columns. Inserting a column there shifts every later index, so these
    ''' constants must be changed with it or the editing and dirty handlers will act on the wrong
    ''' column.
    ''' </summary>
    Const CName = 1
    Const CAbbrev = 2
    Const CAuditID = 3
    Const CAuditDate = 4
    Const CAuditTime = 5
    ''' <summary>
    ''' Index of the hidden sequence column, read to find the DataTable row behind the current grid
    ''' row.
    ''' </summary>
    Const CSeqNo = 6
    Const COriginalOfferOfCov = 7

#End Region

#Region "Properties"

    ''' <summary>
    ''' Set by `Launch` before the form is shown; `UpdateFormCaption` reads its `Description` for
    ''' the title, so a form shown without it gets no caption because the exception is caught there.
    ''' </summary>
    Private _CurrReferenceLinkNode As LinkNode
    Public Property CurrReferenceLinkNode() As LinkNode
        Get
            CurrReferenceLinkNode = _CurrReferenceLinkNode
        End Get
        Set(ByVal Value As LinkNode)
            _CurrReferenceLinkNode = Value
        End Set
    End Property
    ''' <summary>
    ''' Public so callers can read or force the unsaved-changes state; `EnableDisableFields` reads
    ''' this property rather than the field.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            IsDirty = _IsDirty
        End Get
        Set(ByVal Value As Boolean)
            _IsDirty = Value
        End Set
    End Property

#End Region

#Region " Event Declarations "


#Region "Form Event Declarations"
    ''' <summary>
    ''' Saves the grid layout under the same key that `FormatMainGrid` loads it from, so column
    ''' widths and order come back next time; any error is swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frmMFOfferOfCoverage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles _
        Me.FormClosing

        Try
            TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveGridSettings(grdMain, True, True, False, "frmMFOfferOfCoverageGrid")
            TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveFormSettings(Me, "")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The order here matters. `FormatMainGrid` must create the columns before `DisplayData` binds,
    ''' because automatic column generation is off. `_SSManager` must exist before any status
    ''' message is shown. `UpdateFormCaption` relies on `Launch` having set the link node before
    ''' `Show` raised this event. An exception in any step skips every step after it.
    ''' </summary>
    Private Sub frmMFOfferOfCoverage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetupToolbarAndMenus()
            FormatMainGrid()
            _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)
            _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.SSMSmall, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.DFMAdd)
            UpdateFormCaption()
            DisplayData()
            EntryPoint._mainForm.DisplayStatus(String.Empty)
            TELTANORSystem.TELTANORNetBase.SaveCustomSettings.LoadFormSettings(Me, 789, 539, "")
            _InitalLoad = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clears the status message on any key press or mouse move, so a message such as "Save
    ''' succeeded" lasts only until the user interacts again.
    ''' </summary>
    Private Sub frmMFOfferOfCoverage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        Me.KeyPress
        DisplayStatus("")
    End Sub
    Private Sub frmMFOfferOfCoverage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        Me.MouseMove
        DisplayStatus("")
    End Sub
    Private Sub tsbCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCopy.Click
        ' The wait cursor doubles as a re-entry guard: a second click while an action is running
        ' is ignored, and `Finally` always restores the default cursor so the guard releases.
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Opens the copy dialog modally; the grid is not reloaded afterward, because the copy
            ' targets the following year and this form shows only `_GlobalYear`.
            Using F As New frmMFOfferOfCoverageCopy
                F.ShowDialog()
            End Using
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Grid Event Declarations"
    ''' <summary>
    ''' Appends a blank row straight to the DataTable. `GetNextSeqNum` gives it a sequence value
    ''' that later lookups use as its key. `OriginalOfferOfCov` is left empty so that
    ''' `grdMain_EditingControlShowing` allows its code to be typed.
    ''' </summary>
    Private Sub tsbAddLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAddLine.Click, tsmAddLine.Click
        Try
            Try
                Dim newRow As System.Data.DataRow
                newRow = _holdOfferOfCovData.MasterfileData.NewRow()
                newRow("OfferOfCov") = ""
                newRow("Name") = ""
                newRow("Abbrev") = ""
                newRow("AuditID") = ""
                newRow("AuditDate") = ""
                newRow("AuditTime") = ""
                newRow("SeqNo") = _holdOfferOfCovData.GetNextSeqNum
                newRow("OriginalOfferOfCov") = ""
                _holdOfferOfCovData.MasterfileData.Rows.Add(newRow)
                _IsDirty = True
                ' Moves the selection to the last grid row and refreshes the toolbar, enabling
                ' Save because `_IsDirty` is now True.
                grdMain.GoToRow(grdMain.RowCount - 1)
                EnableDisableFields()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the current row by its hidden `SeqNo` value instead of its grid position. Columns
    ''' are sortable, so the grid order can differ from the DataTable order. Nothing happens if the
    ''' user cancels or the grid is empty.
    ''' </summary>
    Private Sub tsbDeleteLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbDeleteLine.Click, tsmDeleteLine.Click
        Try
            If grdMain.RowCount < 1 Then Exit Sub
            If MsgBox("Are you sure you want to delete the selected row from the grid?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Dim stKey As String = ""
                Try
                    stKey = grdMain.GetCellValue(CSeqNo, grdMain.GetCurrentRow()).ToString()
                Catch ex As Exception
                End Try
                ' `Exit For` right after `Delete` matters. Deleting a row added since the last
                ' load removes it from `Rows` immediately, and continuing the enumeration over the
                ' changed collection would throw. A previously loaded row is only marked Deleted,
                ' so `SaveData` can still send it.
                For Each dr As DataRow In _holdOfferOfCovData.MasterfileData.Rows
                    Try
                        ' Rows already marked Deleted have no Current version, so they are skipped
                        ' before reading `SeqNo`.
                        If Not (dr.RowState = DataRowState.Deleted) Then
                            If dr("SeqNo", DataRowVersion.Current).ToString() = stKey Then
                                dr.Delete()
                                Exit For
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next
                ' Marked dirty even if no matching row was found, so Save may become enabled with
                ' nothing to send.
                _IsDirty = True
                EnableDisableFields()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Configures the editor control each time a cell enters edit mode, based on the current
    ''' column. The code column allows 2 characters, Name allows 30 and Abbrev allows 8, all
    ''' alphanumeric. Other columns are read-only and get no setup.
    ''' </summary>
    Private Sub grdMain_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdMain.EditingControlShowing
        Try
            Dim cb As TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl
            Dim colID As Integer = grdMain.GetCurrentColumn()
            Select Case colID
                Case COfferOfCov
                    cb = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl)
                    cb.MaxLength = 2
                    Dim stKey As String = ""
                    Dim stOriginal As String = ""
                    Try
                        stKey = grdMain.GetCellValue(CSeqNo, grdMain.GetCurrentRow()).ToString()
                    Catch ex As Exception
                    End Try
                    ' Finds the row's `OriginalOfferOfCov` through `SeqNo`. Deleted rows throw
                    ' when their Current version is read, and the inner `Try` skips them.
                    For Each dr As DataRow In _holdOfferOfCovData.MasterfileData.Rows
                        Try
                            If dr("SeqNo", DataRowVersion.Current).ToString() = stKey Then
                                stOriginal = dr("OriginalOfferOfCov", DataRowVersion.Current).ToString()
                                Exit For
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    ' A code is editable only while `OriginalOfferOfCov` is blank, as it is on
                    ' rows created by `tsbAddLine_Click`. A row with a non-blank original code
                    ' keeps its code read-only. `SaveData` updates modified rows by their original
                    ' code, so changing it could not be saved anyway.
                    If stOriginal.Trim() = "" Then
                        cb.Editable = True
                    Else
                        cb.Editable = False
                    End If
                    cb.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
                Case CName
                    Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl
                    txt = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl)
                    CType(txt, TELTANORSystem.GUI.Controls.TELTANORTextBox).MaxLength = 30
                    CType(txt, TELTANORSystem.GUI.Controls.TELTANORTextBox).Editable = True
                    CType(txt, TELTANORSystem.GUI.Controls.TELTANORTextBox).ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
                Case CAbbrev
                    Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl
                    txt = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl)
                    CType(txt, TELTANORSystem.GUI.Controls.TELTANORTextBox).MaxLength = 8
                    CType(txt, TELTANORSystem.GUI.Controls.TELTANORTextBox).Editable = True
                    CType(txt, TELTANORSystem.GUI.Controls.TELTANORTextBox).ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Raised by the grid when a cell changes; only the three editable columns mark the form dirty,
    ''' but the toolbar is refreshed in every case.
    ''' </summary>
    Private Sub grdMain_Dirty(ByVal Reason As String) Handles grdMain.Dirty
        Try
            Dim colID As Integer = grdMain.GetCurrentColumn()
            Select Case colID
                Case COfferOfCov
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
    Private Sub tsmClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
           tsbClose.Click, tsmClose.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Close()
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub tsmPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       tsmPrint.Click, tsbPrintForm.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub mnuGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        mnuGridOutput.Click, tsbGridOutput.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            grdMain.OutputGrid()
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Leaves `_SaveClose` False so a successful save reloads the data, which clears `_IsDirty` and
    ''' disables the save buttons until the next edit.
    ''' </summary>
    Private Sub tsmSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        tsmSave.Click, tsbSave.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            _SaveClose = False
            If Not SaveData() Then
                _SaveClose = False
                Exit Sub
            Else
                DisplayStatus("Save succeeded")
            End If
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Sets `_SaveClose` first so `SaveData` skips the reload. On failure the flag is reset and the
    ''' form stays open with the user's edits intact; on success the form closes after the message.
    ''' </summary>
    Private Sub tsmSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        tsmSaveClose.Click, tsbSaveClose.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            _SaveClose = True
            If Not SaveData() Then
                _SaveClose = False
                Exit Sub
            Else
                MessageBox.Show("Save succeeded", "Save", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                Me.Close()
            End If
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the caption on every resize because `UpdateFormCaption` uses a shorter title while
    ''' the form is minimized.
    ''' </summary>
    Private Sub frmMFOfferOfCoverage_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            UpdateFormCaption()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Private Methods "

    Public Sub DisplayStatus(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Sets the link node before `Show` because `Show` raises Load, which reads the node for the
    ''' caption.
    ''' </summary>
    Public Sub Launch(ByVal sender As Object, ByVal refNode As LinkNode)
        Me.CurrReferenceLinkNode = refNode
        Me.Show()
    End Sub
    ''' <summary>
    ''' Fetches the table for `_GlobalYear` into a new data object and binds it through a
    ''' BindingSource. Any unsaved edits are discarded. The grid is rebound only when the fetch
    ''' succeeds, while `_IsDirty` is cleared either way. This reload is also what resets row states
    ''' after a save, because nothing here calls AcceptChanges.
    ''' </summary>
    Public Sub DisplayData()
        _holdOfferOfCovData = New GlobalServerCalls.OfferOfCovData()
        _holdOfferOfCovData.Year = _GlobalYear
        If GlobalServerCalls.GetOfferOfCovMasterfile(_holdOfferOfCovData) Then
            Dim BS As BindingSource = New BindingSource
            BS = New BindingSource
            BS.DataSource = _holdOfferOfCovData.MasterfileData
            grdMain.DataSource = BS
        End If
        _IsDirty = False
        EnableDisableFields()
    End Sub
    Private Sub RearrangeAllScreensToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call EmployeeLoader.RearrangeDataForms()
    End Sub
    ''' <summary>
    ''' Builds the caption text. `stDesc` starts as the user's district number and gains " - " and
    ''' the district name when `_DistrictsDictionary` has a non-empty name for it. For example, 12
    ''' with name North gives "12 - North". Comparing a string with `&lt;&gt; Nothing` treats
    ''' Nothing as an empty string, so an empty name is left off as well.
    ''' </summary>
    Private Sub UpdateFormCaption()
        Try
            Dim tmpDistrict As TELTANORSystem.Databases.PERPAY.DISTRICT = New TELTANORSystem.Databases.PERPAY.DISTRICT
            Dim stDesc As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
            If _DistrictsDictionary.ContainsKey(stDesc) Then
                tmpDistrict = _DistrictsDictionary(stDesc)
            End If
            If tmpDistrict.Name <> Nothing Then
                stDesc = stDesc & " - " & tmpDistrict.Name
            End If
            ' The title is the link node's trimmed description followed by `_GlobalYearAccess`.
            ' Only this title is shown while minimized; otherwise `SetupFormCaption` gets both
            ' parts.
            Dim sttitle As String = Trim(Me.CurrReferenceLinkNode.Description) & _GlobalYearAccess
            If Me.WindowState <> FormWindowState.Minimized Then
                TELTANORSystem.TELTANORNetBase.CoreRoutines.SetupFormCaption(Me, sttitle, stDesc, "TELTANOR/OASIS")
            Else
                Me.Text = sttitle
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets icons and tooltips for the menu and toolbar items. Tooltips name shortcut keys, but no
    ''' key handling is shown here.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        tsmSave.ToolTipText = "Save"
        tsmSave.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmSaveClose.ToolTipText = "Save and Close"
        tsmSaveClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap
        tsmPrint.ToolTipText = "Print this Form"
        tsmPrint.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsbSave.ToolTipText = "Save [F9]"
        tsbSave.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbSaveClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap
        tsbPrintForm.ToolTipText = "Print this Form [F11]"
        tsbPrintForm.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbAddLine.ToolTipText = "Add Line [F6]"
        tsbAddLine.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tsmAddLine.ToolTipText = "Add Line"
        tsmAddLine.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tsbDeleteLine.ToolTipText = "Delete Line [F7]"
        tsbDeleteLine.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        tsmDeleteLine.ToolTipText = "Delete Line"
        tsmDeleteLine.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        mnuGridOutput.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbGridOutput.ToolTipText = "Grid Output - Shift + F11 "
        tsbGridOutput.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbCopy.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCOPY24").ToBitmap
        ' The copy button names the year after `_GlobalYear`; for example, 10 gives "Copy Codes to
        ' 11". `CInt` throws on a non-numeric year, and because this method runs first in Load,
        ' that would skip the rest of Load.
        tsbCopy.Text = "Copy Codes to " & (CInt(_GlobalYear) + 1).ToString()
    End Sub

    ''' <summary>
    ''' Returns True only when validation passes and every server call succeeds. If `VerifyData`
    ''' fails, the function ends without a `Return` and yields False, the Boolean default. `EndEdit`
    ''' first commits a cell still being edited, so a value typed without leaving the cell is
    ''' included in the row states read below.
    ''' </summary>
    Private Function SaveData() As Boolean
        DisplayStatus("")
        Try
            grdMain.EndEdit()
            DataTableForceChangedRowsToUpdate(_holdOfferOfCovData.MasterfileData)
        Catch ex As Exception
        End Try
        If VerifyData() Then
            Try
                ' Deletes go first, then updates, then adds. A user may therefore delete a code
                ' and re-add the same code in one save, which `VerifyData` allows because it
                ' ignores deleted rows. Each pass stops at the first failed call, and changes
                ' already sent are not undone here. Deleted rows expose only their Original
                ' version, so every value is read from it.
                For Each dr As System.Data.DataRow In _holdOfferOfCovData.MasterfileData.Rows
                    Select Case dr.RowState
                        Case DataRowState.Deleted
                            _holdOfferOfCovData.Year = _GlobalYear
                            _holdOfferOfCovData.OfferOfCov = dr("OfferOfCov", DataRowVersion.Original).ToString()
                            _holdOfferOfCovData.UpdateMode = GlobalServerCalls.OfferOfCovData.CCUpdateMode.Delete
                            Dim recTX07 As New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_OFF_OF_COV

                            recTX07.AcaOcTaxYear = _GlobalYear
                            recTX07.AcaOcOfferOfCov = dr("OfferOfCov", DataRowVersion.Original).ToString()
                            recTX07.AcaOcName = dr("Name", DataRowVersion.Original).ToString().Trim()
                            recTX07.AcaOcAbbr = dr("Abbrev", DataRowVersion.Original).ToString().Trim()
                            _holdOfferOfCovData.RecordToUpdate = recTX07
                            If Not (GlobalServerCalls.UpdateOfferOfCovMasterfile(_holdOfferOfCovData)) Then
                                MsgBox(_holdOfferOfCovData.DBError)
                                Return False
                            End If
                    End Select
                Next
                ' Modified rows are sent under their original code with current Name and Abbrev,
                ' so only those two fields change on the server.
                For Each dr As System.Data.DataRow In _holdOfferOfCovData.MasterfileData.Rows
                    Select Case dr.RowState
                        Case DataRowState.Modified
                            _holdOfferOfCovData.Year = _GlobalYear
                            _holdOfferOfCovData.OfferOfCov = dr("OfferOfCov", DataRowVersion.Original).ToString()
                            _holdOfferOfCovData.UpdateMode = GlobalServerCalls.OfferOfCovData.CCUpdateMode.Update
                            Dim recTX07 As New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_OFF_OF_COV
                            recTX07.AcaOcTaxYear = _GlobalYear
                            recTX07.AcaOcOfferOfCov = dr("OfferOfCov", DataRowVersion.Original).ToString()
                            recTX07.AcaOcName = dr("Name", DataRowVersion.Current).ToString().Trim()
                            recTX07.AcaOcAbbr = dr("Abbrev", DataRowVersion.Current).ToString().Trim()
                            _holdOfferOfCovData.RecordToUpdate = recTX07
                            If Not (GlobalServerCalls.UpdateOfferOfCovMasterfile(_holdOfferOfCovData)) Then
                                MsgBox(_holdOfferOfCovData.DBError)
                                Return False
                            End If
                    End Select
                Next
                ' Added rows have no Original version, so the code and fields come from Current.
                For Each dr As System.Data.DataRow In _holdOfferOfCovData.MasterfileData.Rows
                    Select Case dr.RowState
                        Case DataRowState.Added
                            _holdOfferOfCovData.Year = _GlobalYear
                            _holdOfferOfCovData.OfferOfCov = dr("OfferOfCov", DataRowVersion.Current).ToString()
                            _holdOfferOfCovData.UpdateMode = GlobalServerCalls.OfferOfCovData.CCUpdateMode.Add
                            Dim recTX07 As New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_OFF_OF_COV
                            recTX07.AcaOcTaxYear = _GlobalYear
                            recTX07.AcaOcOfferOfCov = dr("OfferOfCov", DataRowVersion.Current).ToString()
                            recTX07.AcaOcName = dr("Name", DataRowVersion.Current).ToString().Trim()
                            recTX07.AcaOcAbbr = dr("Abbrev", DataRowVersion.Current).ToString().Trim()
                            _holdOfferOfCovData.RecordToUpdate = recTX07
                            If Not (GlobalServerCalls.UpdateOfferOfCovMasterfile(_holdOfferOfCovData)) Then
                                MsgBox(_holdOfferOfCovData.DBError)
                                Return False
                            End If
                    End Select
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
            ' Reloading refreshes the audit columns and clears row states; without it a second
            ' save would resend the same rows. When closing, the reload is skipped.
            If Not _SaveClose Then
                DisplayData()
            End If
            Return True
        End If
    End Function
    ''' <summary>
    ''' Checks every non-deleted row. Each code must be non-blank and unique, and each Name and
    ''' Abbrev must be non-blank after trimming. The first problem found is shown and False is
    ''' returned. An exception leaves the function without a `Return`, which yields False.
    ''' </summary>
    Private Function VerifyData() As Boolean
        Try
            For Each dr1 As DataRow In _holdOfferOfCovData.MasterfileData.Rows
                If Not dr1.RowState = DataRowState.Deleted Then
                    Dim stOfferOfCov As String = dr1("OfferOfCov", DataRowVersion.Current).ToString()
                    Dim stSeqNo As String = dr1("SeqNo", DataRowVersion.Current).ToString()
                    ' The inner loop compares the row with every other live row, skipping itself
                    ' by `SeqNo`. The comparison is exact and untrimmed, so "A1" and "a1", or "A"
                    ' and "A ", do not count as duplicates. The blank-code check sits inside this
                    ' loop but still fires on the first pass, because the row compares with
                    ' itself.
                    For Each dr2 As DataRow In _holdOfferOfCovData.MasterfileData.Rows
                        If Not dr2.RowState = DataRowState.Deleted Then
                            If stOfferOfCov.Trim() = "" Then
                                MsgBox("A code must be entered for the Offer of Coverage.")
                                Return False
                            End If
                            If Not dr2("SeqNo", DataRowVersion.Current).ToString() = stSeqNo Then
                                If stOfferOfCov = dr2("OfferOfCov", DataRowVersion.Current).ToString() Then
                                    MsgBox("You cannot have multiple Offer of Coverage Codes that are the same.")
                                    Return False
                                End If
                            End If
                        End If
                    Next
                    If dr1("Name", DataRowVersion.Current).ToString().Trim() = "" Then
                        MsgBox("A Name must be entered for Offer of Coverage " & stOfferOfCov & ".")
                        Return False
                    End If
                    If dr1("Abbrev", DataRowVersion.Current).ToString().Trim() = "" Then
                        MsgBox("An Abbrev must be entered for Offer of Coverage " & stOfferOfCov & ".")
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Builds the eight bound columns by hand, with automatic column generation off, so only these
    ''' columns appear and each binds by `DataPropertyName`. `SeqNo` and `OriginalOfferOfCov` are
    ''' hidden and not sortable. They stay in the grid so the handlers can read them by index.
    ''' </summary>
    Private Sub FormatMainGrid()

        With grdMain
            .AutoGenerateColumns = False
            .AutoTabInReadOnlyCell = True

            .GridFont = New System.Drawing.Font("Courier New", 9, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New System.Drawing.Font("Courier New", 9, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

            .Editable = True
            .ReadOnly = False
            .AllowUserToOrderColumns = True
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            .Columns.Add(_OfferOfCovCol)
            .Columns.Item(COfferOfCov).Name = "OfferOfCov"
            .Columns.Item(COfferOfCov).HeaderText = "Offer Of Cov"
            ' After a column has been named, later settings look it up by name rather than by
            ' index, so they still work if `Columns.Add` order changes.
            .Columns.Item("OfferOfCov").Width = 55
            .Columns.Item("OfferOfCov").ReadOnly = False
            .Columns.Item("OfferOfCov").Visible = True
            .Columns.Item("OfferOfCov").SortMode = Windows.Forms.DataGridViewColumnSortMode.Automatic
            .Columns.Item("OfferOfCov").DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("OfferOfCov").HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("OfferOfCov").DataPropertyName = "OfferOfCov"

            .Columns.Add(_NameCol)
            .Columns.Item(CName).Name = "Name"
            .Columns.Item(CName).HeaderText = "Name"
            .Columns.Item("Name").Width = 250
            .Columns.Item("Name").ReadOnly = False
            .Columns.Item("Name").Visible = True
            .Columns.Item("Name").SortMode = Windows.Forms.DataGridViewColumnSortMode.Automatic
            .Columns.Item("Name").DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Name").HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Name").DataPropertyName = "Name"

            .Columns.Add(_AbbrevCol)
            .Columns.Item(CAbbrev).Name = "Abbrev"
            .Columns.Item(CAbbrev).HeaderText = "Abbreviation"
            .Columns.Item("Abbrev").Width = 140
            .Columns.Item("Abbrev").ReadOnly = False
            .Columns.Item("Abbrev").Visible = True
            .Columns.Item("Abbrev").SortMode = Windows.Forms.DataGridViewColumnSortMode.Automatic
            .Columns.Item("Abbrev").DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Abbrev").HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Abbrev").DataPropertyName = "Abbrev"

            .Columns.Add(_AuditIDCol)
            .Columns.Item(CAuditID).Name = "AuditID"
            .Columns.Item(CAuditID).HeaderText = "Audit ID"
            .Columns.Item("AuditID").Width = 50
            ' The audit columns are read-only; their values come only from the server on reload,
            ' and new rows start them as empty strings.
            .Columns.Item("AuditID").ReadOnly = True
            .Columns.Item("AuditID").Visible = True
            .Columns.Item("AuditID").SortMode = Windows.Forms.DataGridViewColumnSortMode.Automatic
            .Columns.Item("AuditID").DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("AuditID").HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("AuditID").DataPropertyName = "AuditID"

            .Columns.Add(_AuditDateCol)
            .Columns.Item(CAuditDate).Name = "AuditDate"
            .Columns.Item(CAuditDate).HeaderText = "Audit Date"
            .Columns.Item("AuditDate").Width = 90
            .Columns.Item("AuditDate").ReadOnly = True
            .Columns.Item("AuditDate").Visible = True
            .Columns.Item("AuditDate").SortMode = Windows.Forms.DataGridViewColumnSortMode.Automatic
            .Columns.Item("AuditDate").DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            .Columns.Item("AuditDate").HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("AuditDate").DataPropertyName = "AuditDate"

            .Columns.Add(_AuditTimeCol)
            .Columns.Item(CAuditTime).Name = "AuditTime"
            .Columns.Item(CAuditTime).HeaderText = "Audit Time"
            .Columns.Item("AuditTime").Width = 90
            .Columns.Item("AuditTime").ReadOnly = True
            .Columns.Item("AuditTime").Visible = True
            .Columns.Item("AuditTime").SortMode = Windows.Forms.DataGridViewColumnSortMode.Automatic
            .Columns.Item("AuditTime").DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
            .Columns.Item("AuditTime").HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("AuditTime").DataPropertyName = "AuditTime"

            .Columns.Add(_SeqNoCol)
            .Columns.Item(CSeqNo).Name = "SeqNo"
            .Columns.Item(CSeqNo).HeaderText = "SeqNo"
            .Columns.Item("SeqNo").Width = 90
            .Columns.Item("SeqNo").ReadOnly = True
            .Columns.Item("SeqNo").Visible = False
            .Columns.Item("SeqNo").SortMode = Windows.Forms.DataGridViewColumnSortMode.NotSortable
            .Columns.Item("SeqNo").DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("SeqNo").HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("SeqNo").DataPropertyName = "SeqNo"

            .Columns.Add(_OriginalOfferOfCovCol)
            .Columns.Item(COriginalOfferOfCov).Name = "OriginalOfferOfCov"
            .Columns.Item(COriginalOfferOfCov).HeaderText = "OriginalOfferOfCov"
            .Columns.Item("OriginalOfferOfCov").Width = 90
            .Columns.Item("OriginalOfferOfCov").ReadOnly = True
            .Columns.Item("OriginalOfferOfCov").Visible = False
            .Columns.Item("OriginalOfferOfCov").SortMode = Windows.Forms.DataGridViewColumnSortMode.NotSortable
            .Columns.Item("OriginalOfferOfCov").DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("OriginalOfferOfCov").HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("OriginalOfferOfCov").DataPropertyName = "OriginalOfferOfCov"
        End With
        ' Loaded after all columns exist so saved widths and order apply to them; the key matches
        ' the one saved in FormClosing.
        TELTANORSystem.TELTANORNetBase.SaveCustomSettings.LoadGridSettings(grdMain, True, True, False, "frmMFOfferOfCoverageGrid")

    End Sub
    ''' <summary>
    ''' Save and Save and Close, on both the toolbar and the menu, follow `IsDirty`. The copy button
    ''' is enabled only when the user has update access for the year after `_GlobalYear` and
    ''' `__GlobalSecurityFlag` is "W".
    ''' </summary>
    Private Sub EnableDisableFields()
        If IsDirty Then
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
        If UserSecurityManager.USERSEC_ACAYEAR.HasUpdateAccess((CInt(_GlobalYear) + 1).ToString()) AndAlso __GlobalSecurityFlag = "W" Then
            tsbCopy.Enabled = True
        Else
            tsbCopy.Enabled = False
        End If
    End Sub
#End Region

End Class
