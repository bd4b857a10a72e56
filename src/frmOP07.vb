' Edits one yearly record for the selected district and year: a grid keyed by month, holding six
' single-letter flags and two counts, plus a separate 1095C count box. Load builds the toolbar,
' status strips and grid columns, then DisplayData fetches the record through GlobalServerCalls,
' picks Add or Change mode, and binds its CountData table to the grid. Cell edits and the count
' box raise IsDirty, and EnableDisableFields turns the save and delete buttons on or off from Mode
' and IsDirty. The save and delete actions go through SaveData, which sends the shared currInfo
' back to the server and reloads it unless the form is about to close. The Mode setter drops to
' ViewOnly when the user lacks update access or the screen is locked, and ViewOnly also keeps
' IsDirty false.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.PERPAY

Public Class frmOP07

    ''' <summary>
    ''' Its Description heads the form caption; Launch sets it before Show so that it is present
    ''' when Load builds the caption.
    ''' </summary>
    Public Property CurrReferenceLinkNode As LinkNode

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any key press clears the status message, as mouse movement does, so a save or delete message
    ''' stays only until the user acts again.
    ''' </summary>
    Private Sub frmOP07_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DisplayStatus(String.Empty)
    End Sub
    ''' <summary>
    ''' This runs on MouseMove, so any pointer movement over the form clears the
    ''' status message.
    ''' </summary>
    Private Sub frmOP07_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        DisplayStatus(String.Empty)
    End Sub

    Private Sub frmOP07_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmOP07_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters here. The status strip must exist before DisplayData sets Mode, because
        ' DisplayMode skips the mode panel while _SSManager is Nothing and SetupStatusStrip writes
        ' "Change" into that panel. The columns must exist before DisplayData binds the data,
        ' since AutoGenerateColumns is off. Any exception in these steps is swallowed, and the
        ' form opens as far as it got.
        Try
            SetupToolbarAndMenus()
            SetupStatusStrip()
            FormatMainGrid()
            UpdateFormCaption()
            DisplayData()
            ' Clears the main form's own status message as well as this form's.
            _mainForm.DisplayStatus(String.Empty)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resizing, including minimizing and restoring, rebuilds the caption because UpdateFormCaption
    ''' writes a short caption while minimized and the full one otherwise.
    ''' </summary>
    Private Sub frmOP07_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            UpdateFormCaption()
        Catch ex As Exception
        End Try
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Backing store for Mode; only the Mode setter writes it, after its access checks.
    ''' </summary>
    Private _MyMode As TELTANOREnumerations.DATA_FORM_MODE

    Public Property Mode() As TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return Me._MyMode
        End Get
        Set(ByVal value As TELTANOREnumerations.DATA_FORM_MODE)
            ' The requested mode is overridden to ViewOnly when global access is anything other
            ' than Update, or when the Employer screen is locked for the selected district and
            ' year. For example, DisplayData asking for Change on a locked screen still ends in
            ' ViewOnly. DisplayMode then refreshes the status panel.
            If _GlobalAccess <> UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.Update Then
                value = TELTANOREnumerations.DATA_FORM_MODE.ViewOnly
            End If
            If UserSecurityManager.USERSEC_ACASECL.IsScreenLocked(_mainForm.SelectedDistrict, _GlobalYear, UserSecurityManager.USERSEC_ACASECL.ScreenType.Employer) Then
                value = TELTANOREnumerations.DATA_FORM_MODE.ViewOnly
            End If
            Me._MyMode = value
            DisplayMode()
        End Set
    End Property

    Private _IsDirty As Boolean = False
    Public Property IsDirty() As Boolean
        Get
            Return Me._IsDirty
        End Get
        Set(ByVal value As Boolean)
            ' In ViewOnly any attempt to set it true is stored as false, so EnableDisableFields
            ' never enables saving on a read-only form. This depends on Mode being set first,
            ' which DisplayData does before it resets IsDirty.
            If Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.ViewOnly Then
                _IsDirty = False
            Else
                _IsDirty = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Set by Save and Return before it calls SaveData, so a successful save skips the DisplayData
    ''' reload just before Close; it is reset if the save fails.
    ''' </summary>
    Private _SaveClose As Boolean = False
    ''' <summary>
    ''' True from construction until the end of the first DisplayData, and again during each reload.
    ''' While it is set, the count box TextChanged and grid CellValidating handlers do nothing, so
    ''' filling controls from loaded data does not count as an edit.
    ''' </summary>
    Private _InitialLoad As Boolean = True

#End Region

#Region "Field Events"


    ''' <summary>
    ''' The eight editable grid columns. They are created with the form and added once by
    ''' FormatMainGrid, in the order the column index constants below assume.
    ''' </summary>
    Private _MonthFlag1Col As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _MonthFlag2Col As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _MonthFlag3Col As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _MonthFlag4Col As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _MonthFlag5Col As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _MonthFlag6Col As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _CountFECol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn
    Private _CountTECol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn

    Private Sub grdMain_Dirty(Reason As String) Handles grdMain.Dirty
        Try
            ' Only edits in the flag and count columns mark the record dirty; the read-only Month
            ' column at index 0 is ignored. EnableDisableFields runs in Finally, so button state
            ' is refreshed even when the column is not one of these or reading it throws.
            Dim ColumnIndex As Integer = grdMain.GetCurrentColumn
            Select Case ColumnIndex
                Case CMonthFlag1, CMonthFlag2, CMonthFlag3, CMonthFlag4, CMonthFlag5, CMonthFlag6, CCountFE, CCountTE
                    Me.IsDirty = True
            End Select
        Catch ex As Exception
        Finally
            Me.EnableDisableFields()
        End Try
    End Sub

    ' The 1095C count box marks the record dirty like the grid's cells do.
    Private Sub txt1095CCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1095CCount.TextChanged
        ' DisplayData fires this event when it sets the box from loaded data; this guard keeps
        ' that from enabling the save buttons.
        If _InitialLoad Then Exit Sub
        Me.IsDirty = True
        Me.EnableDisableFields()
    End Sub

    ''' <summary>
    ''' Column indexes. They must match the order in which FormatMainGrid adds columns (Month, Flag
    ''' 1 to 6, Count FE, Count TE), because the handlers compare grid column indexes with them and
    ''' FormatMainGrid names the columns by these same positions.
    ''' </summary>
    Private Const CMonth As Integer = 0
    Private Const CMonthFlag1 As Integer = 1
    Private Const CMonthFlag2 As Integer = 2
    Private Const CMonthFlag3 As Integer = 3
    Private Const CMonthFlag4 As Integer = 4
    Private Const CMonthFlag5 As Integer = 5
    Private Const CMonthFlag6 As Integer = 6
    Private Const CCountFE As Integer = 7
    Private Const CCountTE As Integer = 8


    Private Sub grdMain_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdMain.EditingControlShowing
        Try
            ' Configures the editor each time a cell enters edit mode, and only when the editing
            ' control is exactly the TELTANOR text box editing control type. Flag cells take one
            ' character under the uppercase-only spec. Count cells use the numeric spec with at
            ' most six characters, so the longest typed count is 999999.
            If e.Control.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORTextBoxEditingControl) Then
                Dim ColumnIndex As Integer = grdMain.GetCurrentColumn
                Select Case ColumnIndex
                    Case CMonthFlag1, CMonthFlag2, CMonthFlag3, CMonthFlag4, CMonthFlag5, CMonthFlag6
                        Dim txtBox As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBox)
                        If txtBox Is Nothing Then Exit Sub
                        txtBox.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.Text_Uppercase_Only_24
                        txtBox.MaxLength = 1

                    Case CCountFE, CCountTE
                        Dim txtBox As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(e.Control, TELTANORSystem.GUI.Controls.TELTANORTextBox)
                        If txtBox Is Nothing Then Exit Sub
                        txtBox.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.Numeric
                        txtBox.MaxLength = 6
                End Select
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdMain_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles grdMain.CellValidating
        Dim txtBox As TELTANORSystem.GUI.Controls.TELTANORTextBox
        ' Skipped while loading. For flag columns, the editor's text is trimmed and uppercased and
        ' written back to the cell, so typing "y" leaves "Y" in the bound row and a lone space
        ' becomes an empty value. Count columns are left as typed. If the editing control is not a
        ' TELTANOR text box, the cast throws and the catch leaves the cell alone.
        If _InitialLoad = True Then Exit Sub
        Try

            grdMain.EndEdit()
            Dim ColumnIndex As Integer = e.ColumnIndex
            Dim RowIndex As Integer = e.RowIndex

            Select Case ColumnIndex
                Case CMonthFlag1, CMonthFlag2, CMonthFlag3, CMonthFlag4, CMonthFlag5, CMonthFlag6
                    txtBox = CType(CType(sender, TELTANORSystem.GUI.Controls.TELTANORGridNET).EditingControl, TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If txtBox Is Nothing Then Exit Sub
                    grdMain.SetCellValue(e.ColumnIndex, e.RowIndex, txtBox.Text.ToUpper.Trim)
            End Select


        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Show/Hide Events"

    Private Sub tsbGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGridOutput.Click, tsmGridOutput.Click
        ' Each toolbar handler treats the wait cursor as a busy flag: a click that arrives while
        ' another action still shows it is ignored, and Finally always restores the default
        ' cursor.
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            grdMain.OutputGrid()
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDelete.Click, tsbDelete.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ' On confirmation, SaveData(True) sends a Delete. On success SaveData reloads through
            ' DisplayData, which picks Add or Change again from whatever Get1095ALEData now
            ' returns.
            If MsgBox("Are you sure you want to delete this record?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                SaveData(True)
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
            ' Must be set before SaveData, which reads it to decide whether to reload.
            _SaveClose = True
            ' A failed save exits here and keeps the form open with the user's edits; Finally
            ' still restores the cursor. The form closes only after a successful save.
            If Not SaveData(False) Then
                _SaveClose = False
                Exit Sub
            End If
            MessageBox.Show("Save succeeded", "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
            Close()
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsmSaveAndStay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAndStay.Click, tsbSaveAndStay.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Uses the default IsDelete of False and leaves _SaveClose false, so a successful save
            ' reloads the record and resets IsDirty.
            SaveData()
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
            TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsmShowStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowStatus.Click
        Try
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowStatus("Client server activity")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Display / Save functions"

    ''' <summary>
    ''' Holds the loaded record between DisplayData and SaveData. DisplayData replaces it on every
    ''' load, and SaveData sets its UpdateMode and values and sends it back. Its
    ''' RecordData.CountData table is the one the grid edits through the binding source.
    ''' </summary>
    Dim currInfo As GlobalServerCalls.The1095ALEData
    Public Sub DisplayData()
        Try
            _InitialLoad = True
            ' A fresh container is created before each fetch. Get1095ALEData returning True means
            ' a record exists and the form enters Change; otherwise it enters Add. The Mode setter
            ' may still turn either one into ViewOnly.
            currInfo = New GlobalServerCalls.The1095ALEData
            If GlobalServerCalls.Get1095ALEData(currInfo, _mainForm.SelectedDistrict, _GlobalYear) Then
                Mode = TELTANOREnumerations.DATA_FORM_MODE.Change
            Else
                Mode = TELTANOREnumerations.DATA_FORM_MODE.Add
            End If
            ' The audit label shows for Change and also for ViewOnly, since only Add hides it.
            If Mode <> TELTANOREnumerations.DATA_FORM_MODE.Add Then
                tslAudit.Visible = True
                tslAudit.Text = currInfo.RecordData.CurrentAuditInfo
            Else
                tslAudit.Visible = False
            End If
            Dim currR = currInfo.RecordData
            txt1095CCount.Text = currR.T94Count1095C.ToString.Trim
            ' A new BindingSource is built on each load so the grid rebinds to the freshly fetched
            ' CountData table rather than the previous one.
            _CountBindingSource = New BindingSource
            _CountBindingSource.DataSource = currR.CountData
            Me.grdMain.DataSource = _CountBindingSource

            currR = Nothing

        Catch ex As Exception
        Finally
            ' Runs even when the fetch or the binding throws, so loading always ends with the
            ' guards lifted, IsDirty cleared and the buttons refreshed.
            _InitialLoad = False
            Me.IsDirty = False
            EnableDisableFields()
        End Try
    End Sub

    Private Sub FormatMainGrid()
        With grdMain
            ' With AutoGenerateColumns off, only these nine columns show. Each is linked to a
            ' CountData column through DataPropertyName; for example, the Flag 1 column reads and
            ' writes the "MonthFlag1" field. This must run before binding, and it assumes the grid
            ' starts with no columns, because names are assigned by position right after each Add.
            .AutoGenerateColumns = False
            .AutoTabInReadOnlyCell = True
            .GridFont = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .Editable = True
            .ReadOnly = False
            ' Users may drag columns into a different display order. The index constants still
            ' hold because column indexes do not follow display order.
            .AllowUserToOrderColumns = True
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            ' Month is bound but read-only, so users edit only the flag and count columns.
            .Columns.Add("Month", "Month")
            .Columns("Month").HeaderText = "Month"
            .Columns("Month").Width = 50
            .Columns("Month").ReadOnly = True
            .Columns("Month").Visible = True
            .Columns("Month").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Month").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Month").DataPropertyName = "Month"

            .Columns.Add(_MonthFlag1Col)
            .Columns(1).Name = "MonthFlag1"
            .Columns(1).HeaderText = "Flag 1"
            .Columns("MonthFlag1").Width = 60
            .Columns("MonthFlag1").ReadOnly = False
            .Columns("MonthFlag1").Visible = True
            .Columns("MonthFlag1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("MonthFlag1").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MonthFlag1").DataPropertyName = "MonthFlag1"
            .Columns("MonthFlag1").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_MonthFlag2Col)
            .Columns(2).Name = "MonthFlag2"
            .Columns(2).HeaderText = "Flag 2"
            .Columns("MonthFlag2").Width = 60
            .Columns("MonthFlag2").ReadOnly = False
            .Columns("MonthFlag2").Visible = True
            .Columns("MonthFlag2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("MonthFlag2").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MonthFlag2").DataPropertyName = "MonthFlag2"
            .Columns("MonthFlag2").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_MonthFlag3Col)
            .Columns(3).Name = "MonthFlag3"
            .Columns(3).HeaderText = "Flag 3"
            .Columns("MonthFlag3").Width = 60
            .Columns("MonthFlag3").ReadOnly = False
            .Columns("MonthFlag3").Visible = True
            .Columns("MonthFlag3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("MonthFlag3").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MonthFlag3").DataPropertyName = "MonthFlag3"
            .Columns("MonthFlag3").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_MonthFlag4Col)
            .Columns(4).Name = "MonthFlag4"
            .Columns(4).HeaderText = "Flag 4"
            .Columns("MonthFlag4").Width = 60
            .Columns("MonthFlag4").ReadOnly = False
            .Columns("MonthFlag4").Visible = True
            .Columns("MonthFlag4").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("MonthFlag4").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MonthFlag4").DataPropertyName = "MonthFlag4"
            .Columns("MonthFlag4").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_MonthFlag5Col)
            .Columns(5).Name = "MonthFlag5"
            .Columns(5).HeaderText = "Flag 5"
            .Columns("MonthFlag5").Width = 60
            .Columns("MonthFlag5").ReadOnly = False
            .Columns("MonthFlag5").Visible = True
            .Columns("MonthFlag5").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("MonthFlag5").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MonthFlag5").DataPropertyName = "MonthFlag5"
            .Columns("MonthFlag5").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_MonthFlag6Col)
            .Columns(6).Name = "MonthFlag6"
            .Columns(6).HeaderText = "Flag 6"
            .Columns("MonthFlag6").Width = 60
            .Columns("MonthFlag6").ReadOnly = False
            .Columns("MonthFlag6").Visible = True
            .Columns("MonthFlag6").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("MonthFlag6").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MonthFlag6").DataPropertyName = "MonthFlag6"
            .Columns("MonthFlag6").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_CountFECol)
            .Columns(7).Name = "CountFE"
            .Columns(7).HeaderText = "Count FE"
            .Columns("CountFE").Width = 75
            .Columns("CountFE").ReadOnly = False
            .Columns("CountFE").Visible = True
            .Columns("CountFE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("CountFE").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("CountFE").DataPropertyName = "CountFE"
            .Columns("CountFE").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_CountTECol)
            .Columns(8).Name = "CountTE"
            .Columns(8).HeaderText = "Count TE"
            .Columns("CountTE").Width = 75
            .Columns("CountTE").ReadOnly = False
            .Columns("CountTE").Visible = True
            .Columns("CountTE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("CountTE").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("CountTE").DataPropertyName = "CountTE"
            .Columns("CountTE").SortMode = DataGridViewColumnSortMode.NotSortable

        End With
    End Sub

    ''' <summary>
    ''' DisplayData replaces this on every load; the instance created here is never bound to the
    ''' grid.
    ''' </summary>
    Private _CountBindingSource As New BindingSource

    Private Sub EnableDisableFields()
        Try

            ' ViewOnly disables every save and delete button. Otherwise delete is enabled only in
            ' Change, when a record was found, and both save buttons follow IsDirty. Right after a
            ' load nothing can be saved until a cell or the count box changes.
            If Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.ViewOnly Then
                Me.tsbSaveAndReturn.Enabled = False
                Me.tsmSaveAndReturn.Enabled = False
                Me.tsbSaveAndStay.Enabled = False
                Me.tsmSaveAndStay.Enabled = False
                Me.tsbDelete.Enabled = False
                Me.tsmDelete.Enabled = False
            Else
                If Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.Add Then
                    Me.tsbDelete.Enabled = False
                    Me.tsmDelete.Enabled = False
                Else
                    Me.tsbDelete.Enabled = True
                    Me.tsmDelete.Enabled = True
                End If

                If Me.IsDirty Then
                    Me.tsbSaveAndReturn.Enabled = True
                    Me.tsmSaveAndReturn.Enabled = True
                    Me.tsbSaveAndStay.Enabled = True
                    Me.tsmSaveAndStay.Enabled = True
                Else
                    Me.tsbSaveAndReturn.Enabled = False
                    Me.tsmSaveAndReturn.Enabled = False
                    Me.tsbSaveAndStay.Enabled = False
                    Me.tsmSaveAndStay.Enabled = False
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

#Region "Status Strip routines"

    ''' <summary>
    ''' Created by SetupStatusStrip; DisplayMode and DisplayStatus both write through it.
    ''' </summary>
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager

    Public Sub SetupStatusStrip()
        ' Builds the two-strip layout, then clears the upper strip and places the message,
        ' progress bar and data-access mode panels on it. Both strips get the same background
        ' color. Each stage has its own empty catch, so a failure while moving the panels does not
        ' stop the color setup.
        _SSManager = New TELTANORStatusStripManager(Me)
        'Populate panels with default enabled / disabled settings
        _SSManager.SetUpStatusStrips(True, True, True, True, True, False, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.TwoStrips, Mode)
        ssStatus.BringToFront()
        'Add other panels
        Try
            Dim lowerPrintPanel As ToolStripItem
            Dim lowerProgPanel As ToolStripItem
            Dim lowerModePanel As ToolStripItem

            lowerPrintPanel = _SSManager.MessagePanel
            lowerProgPanel = _SSManager.ProgressbarPanel
            lowerModePanel = _SSManager.DataAccessModePanel

            _SSManager.UpperStatusStrip.Items.Clear()
            _SSManager.UpperStatusStrip.Items.Add(lowerPrintPanel)
            _SSManager.UpperStatusStrip.Items.Add(lowerProgPanel)
            _SSManager.UpperStatusStrip.Items.Add(lowerModePanel)
        Catch
        End Try
        Try
            ' This text lasts only until DisplayData sets Mode and DisplayMode writes the real
            ' mode name.
            _SSManager.DataAccessModePanel.Text = "Change"
            _SSManager.LowerStatusStrip.BackColor = Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(248, Byte), Integer))
            _SSManager.UpperStatusStrip.BackColor = Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(248, Byte), Integer))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shows ModeString for the current mode in the mode panel; the Mode setter calls it on every
    ''' assignment.
    ''' </summary>
    Public Sub DisplayMode()
        If _SSManager Is Nothing = False Then
            _SSManager.DataAccessModePanel.Text = ModeString(Me.Mode)
        End If
    End Sub

#End Region

#End Region

#Region "Data Saving"

    ''' <summary>
    ''' Writes to the message panel. It is used to clear the status on key and mouse activity and to
    ''' report save and delete results.
    ''' </summary>
    Public Sub DisplayStatus(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub


    Private Sub UpdateFormCaption()
        Try
            ' Example of the district key: a selected district "12" with a dictionary entry named
            ' "North" gives "12 - North". Without an entry, CurrDistrict stays a new DISTRICT, and
            ' the key stays "12" when its Name is Nothing. A minimized window gets only the
            ' description plus the year-access text; otherwise SetupFormCaption combines that text
            ' with the district key. If CurrReferenceLinkNode is Nothing, the exception is
            ' swallowed and the caption stays unchanged.
            Dim CurrDistrict As New DISTRICT
            Dim SelectKey As String = _mainForm.SelectedDistrict
            If _DistrictsDictionary.ContainsKey(SelectKey) Then
                CurrDistrict = DirectCast(_DistrictsDictionary(SelectKey), DISTRICT)
            End If
            If CurrDistrict.Name Is Nothing = False Then SelectKey = SelectKey & " - " & CurrDistrict.Name
            Dim sCaption As String = Trim(CurrReferenceLinkNode.Description) & _GlobalYearAccess
            'Set form caption with user/district/db information
            If Me.WindowState <> FormWindowState.Minimized Then
                TELTANORSystem.TELTANORNetBase.CoreRoutines.SetupFormCaption(Me, sCaption, SelectKey, "TELTANOR/OASIS")
            Else
                Me.Text = sCaption
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Stores the link node before Show, because Show raises Load, which needs the node for the
    ''' caption.
    ''' </summary>
    Public Sub Launch(ByVal sender As Object, ByVal refNode As LinkNode)
        CurrReferenceLinkNode = refNode
        Me.Show()
    End Sub

    Private Function SaveData(Optional ByVal IsDelete As Boolean = False) As Boolean
        Try
            DisplayStatus(String.Empty)
            ' Returns True only when the server update succeeds. ViewOnly, a server failure
            ' (reported with DBError) or any exception returns False.
            If Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.ViewOnly Then Return False
            If IsDelete Then
                currInfo.UpdateMode = GlobalServerCalls.The1095ALEData.UploadMode.Delete
                If Not GlobalServerCalls.Update1095ALEData(currInfo) Then
                    MsgBox(currInfo.DBError)
                    Return False
                Else
                    DisplayStatus("Record was successfully deleted.")
                End If
            Else
                ' Commits the cell being edited into the bound CountData table before its rows are
                ' processed and sent.
                grdMain.EndEdit()
                ' These two table calls stay in this order and after EndEdit, so the committed
                ' edit is part of the table they act on.
                currInfo.RecordData.CountData.AcceptChanges()
                DataTableForceChangedRowsToUpdate(currInfo.RecordData.CountData)
                If (Not VerifyData()) Then Return False
                If Mode = TELTANOREnumerations.DATA_FORM_MODE.Add Then
                    currInfo.UpdateMode = GlobalServerCalls.The1095ALEData.UploadMode.Add
                Else
                    currInfo.UpdateMode = GlobalServerCalls.The1095ALEData.UploadMode.Change
                End If
                Dim currR = currInfo.RecordData
                If Mode = TELTANOREnumerations.DATA_FORM_MODE.Add Then
                    ' In Add mode the new record takes its key from the current selection. CInt
                    ' throws on a non-numeric district or year, and the outer catch then returns
                    ' False.
                    currR.District = CInt(_mainForm.SelectedDistrict)
                    currR.Year = CInt(_GlobalYear)

                End If
                Try
                    ' A blank box saves 0 and "250" saves 250. Text that cannot convert, such as
                    ' "12a", also saves 0 through the inner catch rather than failing the save.
                    If txt1095CCount.Text.Trim = "" Then
                        currR.T94Count1095C = 0
                    Else
                        currR.T94Count1095C = CType(txt1095CCount.Text.Trim, Integer)
                    End If
                Catch ex As Exception
                    currR.T94Count1095C = 0
                End Try
                If Not GlobalServerCalls.Update1095ALEData(currInfo) Then
                    MsgBox(currInfo.DBError)
                    Return False
                Else
                    DisplayStatus("Record was successfully updated.")
                End If
                currR = Nothing
            End If

            'Refresh
            If _SaveClose = False Then DisplayData()
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function


    Public Function VerifyData() As Boolean
        Return True

    End Function
#End Region

    Private Sub SetupToolbarAndMenus()
        ' Icons are fetched by key from TELTANORGlobal. Toolbar buttons get tooltips naming key
        ' shortcuts, while the menu items mostly get only images.
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        tsbSaveAndReturn.ToolTipText = "Save and Return [F2]"
        tsmSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap

        tsbSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap
        tsbSaveAndStay.ToolTipText = "Save and Stay [F9]"
        tsmSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap

        tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsmGridOutput.ToolTipText = "Grid Output"
        tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        tsbDelete.ToolTipText = "Delete Record [F5]"
        tsbDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        tsmDelete.ToolTipText = "Delete Record"
        tsmDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
    End Sub

End Class
