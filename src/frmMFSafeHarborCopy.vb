' Shows the safe harbor masterfile for the global year in a grid, marks which codes already exist
' in the following year, and copies the checked codes into that year. On load the form builds its
' toolbar, status strip and grid columns and sets its caption. DisplayData then fetches both
' years' masterfile data, binds the current year to the grid, and sets each row's icon and hidden
' CanChange flag by looking the code up in the next year's table. The Copy button runs SaveData,
' which commits any open cell edit and lets VerifyData reject any checked code whose flag is not
' "Y". It then re-reads each checked code and submits it in Add mode under the next year. The
' column index constants, the column order in FormatMainGrid and the shared _GlobalYear value tie
' these steps together.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Controls
Imports TELTANORSystem.Databases
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Public Class frmMFSafeHarborCopy

#Region "Member Variables"

    ''' <summary>
    ''' Current-year masterfile data. Its MasterfileData table is what the grid is bound to, and it
    ''' is fetched again on every DisplayData call.
    ''' </summary>
    Private currInfo As GlobalServerCalls.SafeHarborData
    ''' <summary>
    ''' Next-year masterfile data, used only to test whether each grid row's code already exists in
    ''' that year.
    ''' </summary>
    Private copyToInfo As GlobalServerCalls.SafeHarborData
    ''' <summary>
    ''' Set by Launch to the link node the form was opened for.
    ''' </summary>
    Public Property CurrReferenceLinkNode() As LinkNode
        Get
            Return _CurrReferenceLinkNode
        End Get
        Set(ByVal nVal As LinkNode)

            _CurrReferenceLinkNode = nVal
        End Set
    End Property
    Private _CurrReferenceLinkNode As LinkNode

    Private _SSManager As TELTANORStatusStripManager
    Private _MyMode As ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE
    ''' <summary>
    ''' Replaced with a new instance on each DisplayData call, so the grid always binds to the
    ''' latest fetch.
    ''' </summary>
    Private _RecordBindingSource As New BindingSource
    ''' <summary>
    ''' FormatMainGrid adds this column first, so it sits at index CToFY. DisplayData puts a check
    ''' or delete icon in it for each row.
    ''' </summary>
    Private _ToFYCol As New DataGridViewImageColumn
    ''' <summary>
    ''' Added second, so it sits at index CCopySelect. It holds the user's per-row choice, which
    ''' VerifyData and SaveData read.
    ''' </summary>
    Private _CopySelectCol As New DataGridViewCheckBoxColumn

    ''' <summary>
    ''' These grid column indices hold only because FormatMainGrid adds ToFY, CopySelect, CanChange
    ''' and SafeHarbor in exactly this order. Dragging columns changes only their display order, so
    ''' the indices are not affected by that.
    ''' </summary>
    Const CToFY As Integer = 0
    Const CCopySelect As Integer = 1
    Const CCanChange As Integer = 2
    Const CCode As Integer = 3

#End Region

#Region "Routines for this form only"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Try
            Try
                ' Restores saved window settings. Any failure is swallowed, so the form still
                ' opens with its existing layout.
                TELTANORNetBase.SaveCustomSettings.LoadFormSettings(Me, 874, 603, "")
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMFSafeHarborCopy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Keyboard action to form's KeyPress event
        DisplayStatus("")

    End Sub

    ''' <summary>
    ''' This handles MouseMove, so the status message clears whenever the pointer
    ''' moves over the form.
    ''' </summary>
    Private Sub frmMFSafeHarborCopy_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseMove
        DisplayStatus("")
    End Sub

    Private Sub frmMFSafeHarborCopy_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            TELTANORNetBase.SaveCustomSettings.SaveFormSettings(Me, "")
            ' Uses the same key that LoadGridSettings reads at the end of FormatMainGrid, so the
            ' layout saved here is the one restored on the next open.
            TELTANORNetBase.SaveCustomSettings.SaveGridSettings(grdMain, True, True, False, "frmMFSafeHarborCopygrid")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMFSafeHarborCopy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Order matters here. The grid columns must exist before DisplayData writes to them by
            ' index, and SetupStatusStrip must run before anything calls DisplayStatus, which uses
            ' _SSManager.
            SetupToolbarAndMenus()
            SetupStatusStrip()
            FormatMainGrid()
            UpdateFormCaption()

            DisplayData()
            ' Clears the main form's status message. An exception anywhere in loading is
            ' swallowed, which leaves a partly set-up form on screen.
            EntryPoint._mainForm.DisplayStatus(String.Empty)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMFSafeHarborCopy_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            'resize text is the form's text and taskbar show up appropriate
            'this event is also triggered when form loads and when windows state changes

            UpdateFormCaption()

        Catch ex As Exception

        End Try
    End Sub

    Public Overloads Property Mode() As TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _MyMode
        End Get
        Set(nVal As TELTANOREnumerations.DATA_FORM_MODE)

            ' The stored mode is always READ_MODE, whatever value is assigned. DisplayMode then
            ' shows that mode in the status strip.
            _MyMode = TELTANOREnumerations.DATA_FORM_MODE.READ_MODE
            DisplayMode()

        End Set
    End Property

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        ' The wait cursor doubles as a busy flag, so a click that arrives while a copy is still
        ' running is ignored. The Finally block restores the cursor even when the action throws.
        If Me.Cursor <> Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor

                ' The Boolean result is not used here, because SaveData shows its own messages and
                ' status.
                SaveData()

            Catch ex As Exception

            Finally

                Me.Cursor = Cursors.Default

            End Try
        End If
    End Sub

    Private Sub tsbGridOutput_Click(sender As Object, e As EventArgs) Handles tsbGridOutput.Click, tsmGridOutput.Click
        If Me.Cursor <> Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Exports the grid contents through the grid control's own output routine, using
                ' the same busy-cursor guard as the other toolbar actions.
                grdMain.OutputGrid()

            Catch ex As Exception

            Finally

                Me.Cursor = Cursors.Default

            End Try
        End If
    End Sub

    Private Sub tsbExit_Click(sender As Object, e As EventArgs) Handles tsbExit.Click, tsmExit.Click
        If Me.Cursor <> Cursors.WaitCursor Then

            Try
                Me.Cursor = Cursors.WaitCursor
                ' Closing raises FormClosing, which saves the window and grid settings.
                Me.Close()

            Catch ex As Exception

            Finally

                Me.Cursor = Cursors.Default

            End Try

        End If
    End Sub

    Private Sub tsmPrintScreen_Click(sender As Object, e As EventArgs) Handles tsbPrintScreen.Click, tsmPrintScreen.Click

        If Me.Cursor <> Cursors.WaitCursor Then

            Try

                Me.Cursor = Cursors.WaitCursor
                ' Prints an image of the whole form under the same wait-cursor guard.
                TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)

            Catch ex As Exception

            Finally

                Me.Cursor = Cursors.Default

            End Try

        End If
    End Sub

    Public Sub DisplayData()

        Try
            ' Any failure in the fetches or in the loop below is swallowed. That can leave rows
            ' without an icon or CanChange flag, and VerifyData then rejects those rows if they
            ' are checked.
            tslAudit.Visible = False

            ' A fresh request object for _GlobalYear. GetSafeHarborMasterfile fills its
            ' MasterfileData table, which is then bound to the grid.
            currInfo = New GlobalServerCalls.SafeHarborData
            currInfo.Year = _GlobalYear
            GlobalServerCalls.GetSafeHarborMasterfile(currInfo)

            With currInfo
                _RecordBindingSource = New BindingSource()
                _RecordBindingSource.DataSource = .MasterfileData

                grdMain.DataSource = _RecordBindingSource

            End With

            copyToInfo = New GlobalServerCalls.SafeHarborData
            With copyToInfo
                ' The year string is parsed with CInt, so _GlobalYear must be numeric. The
                ' next-year data comes from the same fetch with the year plus one.
                .Year = (CInt(_GlobalYear) + 1).ToString
                GlobalServerCalls.GetSafeHarborMasterfile(copyToInfo)
            End With


            ' Rows are walked by grid index, and each row's code is looked up in the next year's
            ' table.
            For intRow As Integer = 0 To grdMain.RowCount - 1 Step 1
                Dim safeHarborCode As String = grdMain.GetCellValue(CCode, intRow)
                Dim strFilter As String = ""
                ' Single quotes are doubled to fit the DataView filter syntax, so a code A'B
                ' becomes the filter SafeHarbor = 'A''B'.
                strFilter = "SafeHarbor = '" + Replace(safeHarborCode, "'", "''") + "'"
                Dim nextYearRows As New DataView(copyToInfo.MasterfileData, strFilter, "SafeHarbor", DataViewRowState.CurrentRows)
                ' If the code is found in the next year, the row gets a check icon and CanChange
                ' "N", so VerifyData will refuse to copy it. If it is not found, the row gets a
                ' delete icon and "Y", and copying is allowed.
                If nextYearRows.Count <> 0 Then
                    grdMain.SetCellValue(CToFY, intRow, TELTANORGlobal.GetTELTANORIcon("icoCHECKSINGLE24"))
                    grdMain.SetCellValue(CCanChange, intRow, "N")
                Else
                    grdMain.SetCellValue(CToFY, intRow, TELTANORGlobal.GetTELTANORIcon("icoDELETE24"))
                    grdMain.SetCellValue(CCanChange, intRow, "Y")
                End If

            Next


        Catch ex As Exception

        End Try

    End Sub

    Private Sub FormatMainGrid()

        With grdMain
            ' Only the columns added below appear. Each one binds to the table field named by its
            ' DataPropertyName.
            .AutoGenerateColumns = False
            .AutoTabInReadOnlyCell = True

            .GridFont = New System.Drawing.Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
            .HeaderFont = New System.Drawing.Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
            .Editable = True

            .ReadOnly = False

            .AllowUserToOrderColumns = True

            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            ' The first four Add calls fix the indices that the CToFY, CCopySelect, CCanChange and
            ' CCode constants rely on.
            .Columns.Add(_ToFYCol)
            .Columns(CToFY).Name = "ToFY"
            .Columns(CToFY).HeaderText = "FY " + (CInt(_GlobalYear) + 1).ToString
            .Columns("ToFY").Width = 70
            .Columns("ToFY").ReadOnly = False
            .Columns("ToFY").Visible = True

            .Columns("ToFY").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ToFY").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ToFY").DataPropertyName = "ToFY"

            .Columns.Add(_CopySelectCol)
            .Columns(CCopySelect).Name = "CopySelect"
            .Columns(CCopySelect).HeaderText = "Copy"
            .Columns("CopySelect").Width = 40
            .Columns("CopySelect").ReadOnly = False
            .Columns("CopySelect").Visible = True

            .Columns("CopySelect").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("CopySelect").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("CopySelect").DataPropertyName = "CopySelect"

            ' Hidden flag column at index CCanChange. DisplayData writes Y or N here, and
            ' VerifyData reads it.
            .Columns.Add("CanChange", "CanChange")
            .Columns("CanChange").HeaderText = "CanChange"
            .Columns("CanChange").Width = 30
            .Columns("CanChange").ReadOnly = True
            .Columns("CanChange").Visible = False
            .Columns("CanChange").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns("CanChange").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("CanChange").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("CanChange").DataPropertyName = "CanChange"

            ' Column at index CCode. DisplayData, VerifyData and SaveData all read the safe harbor
            ' code from here.
            .Columns.Add("SafeHarbor", "SafeHarbor")
            .Columns("SafeHarbor").HeaderText = "Safe Harbor"
            .Columns("SafeHarbor").Width = 55
            .Columns("SafeHarbor").ReadOnly = False
            .Columns("SafeHarbor").Visible = True
            .Columns("SafeHarbor").SortMode = DataGridViewColumnSortMode.Automatic

            .Columns("SafeHarbor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("SafeHarbor").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("SafeHarbor").DataPropertyName = "SafeHarbor"

            .Columns.Add("Name", "Name")
            .Columns("Name").HeaderText = "Name"
            .Columns("Name").Width = 250
            .Columns("Name").ReadOnly = False
            .Columns("Name").Visible = True
            .Columns("Name").SortMode = DataGridViewColumnSortMode.Automatic

            .Columns("Name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Name").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Name").DataPropertyName = "Name"

            .Columns.Add("Abbrev", "Abbrev")
            .Columns("Abbrev").HeaderText = "Abbrev"
            .Columns("Abbrev").Width = 140
            .Columns("Abbrev").ReadOnly = False
            .Columns("Abbrev").Visible = True
            .Columns("Abbrev").SortMode = DataGridViewColumnSortMode.Automatic

            .Columns("Abbrev").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Abbrev").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Abbrev").DataPropertyName = "Abbrev"

            ' The audit columns are read-only and display-only, and nothing in this form writes to
            ' them.
            .Columns.Add("AuditID", "AuditID")
            .Columns("AuditID").HeaderText = "Audit ID"
            .Columns("AuditID").Width = 50
            .Columns("AuditID").ReadOnly = True
            .Columns("AuditID").Visible = True
            .Columns("AuditID").SortMode = DataGridViewColumnSortMode.Automatic

            .Columns("AuditID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditID").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditID").DataPropertyName = "AuditID"

            .Columns.Add("AuditDate", "AuditDate")
            .Columns("AuditDate").HeaderText = "Audit Date"
            .Columns("AuditDate").Width = 90
            .Columns("AuditDate").ReadOnly = True
            .Columns("AuditDate").Visible = True
            .Columns("AuditDate").SortMode = DataGridViewColumnSortMode.Automatic

            .Columns("AuditDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("AuditDate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditDate").DataPropertyName = "AuditDate"

            .Columns.Add("AuditTime", "AuditTime")
            .Columns("AuditTime").HeaderText = "Audit Time"
            .Columns("AuditTime").Width = 90
            .Columns("AuditTime").ReadOnly = True
            .Columns("AuditTime").Visible = True
            .Columns("AuditTime").SortMode = DataGridViewColumnSortMode.Automatic

            .Columns("AuditTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AuditTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditTime").DataPropertyName = "AuditTime"

        End With
        ' Runs after the defaults above, so any saved layout is applied on top of them.
        TELTANORNetBase.SaveCustomSettings.LoadGridSettings(grdMain, True, True, False, "frmMFSafeHarborCopygrid")
    End Sub

    Public Sub SetupStatusStrip()
        ' _SSManager is created here, and DisplayStatus and DisplayMode both depend on it.
        _SSManager = New TELTANORStatusStripManager(Me)

        _SSManager.SetUpStatusStrips(True, True, True, True, True, False, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.MODAL_FORM_STYLE, Me.Mode)
        ssStatus.BringToFront()

        Try
            Dim ssMessage As System.Windows.Forms.ToolStripItem = _SSManager.MessagePanel
            Dim ssProgressbar As System.Windows.Forms.ToolStripItem = _SSManager.ProgressbarPanel
            Dim ssAccessMode As System.Windows.Forms.ToolStripItem = _SSManager.DataAccessModePanel

            ' Rebuilds the upper strip with only the message, progress bar and access mode panels,
            ' in that order.
            _SSManager.UpperStatusStrip.Items.Clear()
            _SSManager.UpperStatusStrip.Items.Add(ssMessage)
            _SSManager.UpperStatusStrip.Items.Add(ssProgressbar)
            _SSManager.UpperStatusStrip.Items.Add(ssAccessMode)

        Catch ex As Exception

        End Try
        Try
            ' Starts with the fixed label "Inspect". DisplayMode replaces it with ModeString of
            ' the mode whenever Mode is assigned.
            _SSManager.DataAccessModePanel.Text = "Inspect"
            _SSManager.LowerStatusStrip.BackColor = Color.FromArgb(181, 207, 248)
            _SSManager.UpperStatusStrip.BackColor = Color.FromArgb(181, 207, 248)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DisplayMode()
        ' Mode can be assigned before the status strip exists, so the guard skips the update until
        ' SetupStatusStrip has run.
        If _SSManager IsNot Nothing Then
            _SSManager.DataAccessModePanel.Text = ModeString(Me.Mode)
        End If
    End Sub

    Public Sub DisplayStatus(ByVal msg As String)
        ' Assumes SetupStatusStrip has already run, because before that _SSManager is Nothing.
        _SSManager.setStatusMessage(msg)

    End Sub


    Public Sub Launch(sender As Object, refNode As LinkNode)

        Me.CurrReferenceLinkNode = refNode
        ' Shown modeless with Show, so the caller continues right away.
        MyBase.Show()

    End Sub

    ''' <summary>
    ''' Copies every checked row into the next year. It returns False if validation fails, a
    ''' server update fails or the copy throws, and True otherwise.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim blnReturn As Boolean

        DisplayStatus("")

        Try
            ' Commits a pending edit, so a checkbox the user has just clicked is read as checked
            ' by GetCellValue.
            grdMain.EndEdit()
        Catch ex As Exception

        End Try

        ' VerifyData runs before any copy, so one conflict cancels the whole batch. When it fails,
        ' blnReturn keeps its default value of False.
        If VerifyData() Then

            Try

                For intRow As Integer = 0 To grdMain.RowCount - 1 Step 1

                    ' Rows are read by index in grid order, and unchecked rows are skipped
                    ' entirely.
                    Dim IsSelect As Boolean = grdMain.GetCellValue(CCopySelect, intRow)
                    If IsSelect Then
                        Dim strCode As String = grdMain.GetCellValue(CCode, intRow)

                        ' Each row gets its own request object. It is first read as the
                        ' current-year record for this code and then repointed at the next year.
                        Dim recCopyFrom As New GlobalServerCalls.SafeHarborData()
                        With recCopyFrom
                            .Year = _GlobalYear
                            .SafeHarbor = strCode
                            GlobalServerCalls.GetSafeHarborMasterfile(recCopyFrom)

                            ' The record goes out in Add mode, with both the request Year and the
                            ' record's AcaShTaxYear set to the global year plus one. For example,
                            ' a global year of 7 submits the copy under 8.
                            .UpdateMode = GlobalServerCalls.SafeHarborData.CCUpdateMode.Add
                            .Year = (CInt(_GlobalYear) + 1).ToString
                            recCopyFrom.RecordToUpdate.AcaShTaxYear = (CInt(_GlobalYear) + 1).ToString

                            ' On the first failed add the server error is shown and the method
                            ' stops. Rows copied earlier in the loop stay copied, and the grid is
                            ' reloaded so they are marked as existing.
                            If GlobalServerCalls.UpdateSafeHarborMasterfile(recCopyFrom) = False Then
                                MsgBox(recCopyFrom.DBError)
                                DisplayData()
                                blnReturn = False
                                Exit Function
                            End If
                        End With
                    End If
                Next
                ' Reached only when every checked row was added. Reloading the data refreshes the
                ' icons and flags, so copied codes now show as existing and cannot be selected for
                ' copying again.
                DisplayStatus("Record was successfully updated.")
                DisplayData()

            Catch ex As Exception
                ' An exception during the loop is shown to the user. The grid is then reloaded so
                ' it reflects any rows that were added before the failure.
                MsgBox(ex.Message)
                DisplayData()
                Return False
            End Try
            blnReturn = True
        End If
        Return blnReturn
    End Function
    ''' <summary>
    ''' Returns True only when no checked row is flagged as already existing in the next year. Any
    ''' exception leaves the result False.
    ''' </summary>
    Private Function VerifyData() As Boolean
        Dim blnReturn As Boolean
        Try
            ' Stops at the first checked row whose flag is not "Y", after naming its code. A
            ' checked row with an empty flag is rejected the same way.
            For intRow As Integer = 0 To grdMain.RowCount - 1 Step 1

                Dim IsSelect As Boolean = grdMain.GetCellValue(CCopySelect, intRow)
                Dim strCanChange As String = grdMain.GetCellValue(CCanChange, intRow)
                Dim strCode As String = grdMain.GetCellValue(CCode, intRow)

                If IsSelect Then

                    If Not strCanChange = "Y" Then

                        MsgBox("You cannot copy code " + strCode + ", it already exist in the fiscal year.", MsgBoxStyle.OkOnly, "")
                        Return False

                    End If

                End If


            Next

            blnReturn = True
        Catch ex As Exception

        End Try
        Return blnReturn
    End Function
    Private Sub UpdateFormCaption()
        Try

            ' Starts from an empty district object, so the Name test below has an object to check
            ' even when the selected district is not in _DistrictsDictionary.
            Dim objDistrict As New TELTANORSystem.Databases.PERPAY.DISTRICT(Nothing)
            Dim currentDist As String = EntryPoint._mainForm.SelectedDistrict

            If _DistrictsDictionary.ContainsKey(currentDist) Then
                objDistrict = _DistrictsDictionary(currentDist)
            End If

            ' Appends the district name when one is known. For example, district 12 named North
            ' becomes "12 - North".
            If objDistrict.Name IsNot Nothing Then currentDist &= " - " & objDistrict.Name

            ' The caption names the target year, which is the global year plus one.
            Dim strFormTitle As String = "Copy Safe Harbor to " + (CInt(_GlobalYear) + 1).ToString
            'Try to maximize the form's room for Title
            If Me.WindowState <> FormWindowState.Minimized Then

                ' The full caption with the district is used only when the form is not minimized.
                ' When it is minimized, the short title alone is set, and Resize calls this again
                ' when the window state changes.
                CoreRoutines.SetupFormCaption(Me, strFormTitle, currentDist, "TELTANOR/OASIS")

            Else
                Me.Text = strFormTitle
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SetupToolbarAndMenus()

        ' Sets the form icon and the toolbar and menu images and tooltips. Each toolbar button and
        ' its matching menu item get the same icon.
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbPrintScreen.ToolTipText = "Print Screen [F11]"

        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsmGridOutput.ToolTipText = "Grid Output"
        tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

    End Sub
#End Region

End Class
