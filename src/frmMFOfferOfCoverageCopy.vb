' Lets the user copy offer of coverage masterfile codes from the year held in _GlobalYear into the
' following year. On load, the grid is built and the current year's codes are bound to it. Each
' row is then checked against the next year's codes, so codes already present there are marked and
' cannot be copied. The Copy button commits pending grid edits, and VerifyData rejects the whole
' run if any selected code already exists. SaveData then re-reads each selected code, points it at
' the next year, adds it, and reloads the grid. The column index constants, the order of the
' Columns.Add calls and the saved grid settings key must all stay in step.
Imports TELTANORSystem.TELTANORNetBase.TELTANORNetErrorHandling
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.QSSNETStatusStrip
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORDebugLogging
Imports TELTANORSystem.TELTANORNetBase.SaveCustomSettings
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.Databases
Imports FenvaZo.GlobalServerCalls


Public Class frmMFOfferOfCoverageCopy

    '----------------------------------------------------------------------------------
    '   Private variables to store information 
    '----------------------------------------------------------------------------------

    Dim currInfo As OfferOfCovData
    ''' <summary>
    ''' currInfo holds the current year's rows that the grid is bound to; copyToInfo holds the next
    ''' year's rows and serves only as the lookup table for the existence check in DisplayData.
    ''' </summary>
    Dim copyToInfo As OfferOfCovData
    ''' <summary>
    ''' Set by Launch before the form is shown.
    ''' </summary>
    Private _CurrReferenceLinkNode As LinkNode

    Public Property CurrReferenceLinkNode() As LinkNode
      Get
        Return _CurrReferenceLinkNode
      End Get
      Set(ByVal Value As LinkNode)
        _CurrReferenceLinkNode = Value
      End Set
    End Property

    '---------------------------------------------------------------------------------
    '   Form wide variables
    '---------------------------------------------------------------------------------
    Private _SSManager As TELTANORStatusStripManager

    '---------------------------------------------------------------------------------
    '   Form wide variables
    '---------------------------------------------------------------------------------

    Private _MyMode As DATA_FORM_MODE   'mode determines form usage 


    ''' <summary>
    ''' DisplayData replaces this with a new instance each time, so the grid rebinds to freshly
    ''' loaded data.
    ''' </summary>
    Private _RecordBindingSource As New BindingSource

    ''' <summary>
    ''' The image column shows whether a code already exists in the next year, and the checkbox
    ''' column marks rows to copy; FormatMainGrid adds them first and second, which is why they sit
    ''' at CToFY and CCopySelect.
    ''' </summary>
    Private _ToFYCol As New DataGridViewImageColumn
    Private _CopySelectCol As New DataGridViewCheckBoxColumn

    ''' <summary>
    ''' These are column positions in the order FormatMainGrid adds the columns: ToFY, CopySelect,
    ''' CanChange, then OfferOfCov read as CCode. Every GetCellValue and SetCellValue call uses
    ''' these numbers, so inserting or moving a Columns.Add call shifts every lookup.
    ''' </summary>
    Const CToFY As Integer = 0
    Const CCopySelect As Integer = 1
    Const CCanChange As Integer = 2
    Const CCode As Integer = 3

    '---------------------------------------------------------------------------------
    '   Begin CODE
    '---------------------------------------------------------------------------------

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            Try
                ' Restores the saved form settings; any failure is swallowed so the form still
                ' opens with the layout set up by InitializeComponent.
                LoadFormSettings(Me, 874, 603, "")
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any keystroke handled by the form clears the status message.
    ''' </summary>
    Private Sub frmMFOfferOfCoverageCopy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Clear status bar
        DisplayStatus("")
    End Sub

    ''' <summary>
    ''' This handles MouseMove. Any pointer movement over the form's own surface
    ''' clears the status message, including the success message written by SaveData.
    ''' </summary>
    Private Sub frmMFOfferOfCoverageCopy_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        'Clear status bar
        DisplayStatus("")
    End Sub

    Private Sub frmMFOfferOfCoverageCopy_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Uses the same grid key as the LoadGridSettings call in FormatMainGrid, so the layout
            ' saved here is the one restored on the next open. Errors are swallowed so closing is
            ' never blocked.
            SaveFormSettings(Me, "")
            SaveGridSettings(grdMain, True, True, False, "frmMFOfferOfCoverageCopygrid")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmMFOfferOfCoverageCopy_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Order matters here. The status strip must exist before DisplayStatus is used, and
            ' the grid columns must exist before DisplayData binds the grid and writes cells by
            ' index.
            SetupToolbarAndMenus()
            SetupStatusStrip()
            FormatMainGrid()
            UpdateFormCaption()
            
            DisplayData()

            ' Clears the main form's status bar, not this form's.
            _mainForm.DisplayStatus(String.Empty)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMFOfferOfCoverageCopy_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            ' The caption is rebuilt on every resize because a minimized form gets the plain
            ' caption without the district.
            UpdateFormCaption()
        Catch ex As Exception
        End Try
    End Sub

    '---------------------------------------------------------------------------------
    '   This property sets and gets which mode the form is in.  
    '   This form has two modes: Inspect and Update!
    '---------------------------------------------------------------------------------
    Property Mode() As DATA_FORM_MODE
        Get
            Return _MyMode
        End Get
        Set(ByVal Value As DATA_FORM_MODE)

            _MyMode = DATA_FORM_MODE.UPDATE_MODE
            ' DisplayMode changes the panel only once SetupStatusStrip has created _SSManager; a
            ' set made before that just stores the mode.
            Call DisplayMode()

        End Set
    End Property

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        ' The wait cursor doubles as a busy flag, so a click while an earlier action is still
        ' running is ignored. Finally restores the cursor even if SaveData throws. SaveData
        ' reports its own failures, so its return value is not needed here.
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor

                SaveData()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsbGridOutput_Click(sender As Object, e As EventArgs) Handles tsmGridOutput.Click, tsbGridOutput.Click
        ' Same busy-cursor guard as the Copy button.
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                grdMain.OutputGrid()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsbExit_Click(sender As Object, e As EventArgs) Handles tsmExit.Click, tsbExit.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Me.Close()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsmPrintScreen_Click(sender As Object, e As EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor

                TELTANORFormPrinter.PrintForm(Me, True, True)
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub


    '---------------------------------------------------------------------------------
    '   This function attempts to get a record based on search criteria
    '---------------------------------------------------------------------------------
    Public Sub DisplayData()
        Try
            tslAudit.Visible = False


            ' GetOfferOfCovMasterfile fills MasterfileData for the Year set on the object, so Year
            ' must be assigned before the call.
            currInfo = New OfferOfCovData
            currInfo.Year = _GlobalYear
            GetOfferOfCovMasterfile(currInfo)
            With currInfo
                _RecordBindingSource = New BindingSource
                _RecordBindingSource.DataSource = .MasterfileData
                grdMain.DataSource = _RecordBindingSource
            End With

            copyToInfo = New OfferOfCovData
            ' The target year is _GlobalYear converted to an integer plus one and turned back into
            ' a string; for example, "7" becomes "8".
            copyToInfo.Year = (CInt(_GlobalYear) + 1).ToString()
            GetOfferOfCovMasterfile(copyToInfo)

            ' Marks every grid row by looking its code up in the next year's data. If an exception
            ' stops the loop, the outer Catch swallows it and rows not yet reached keep whatever
            ' CanChange value they had.
            For intCounter As Integer = 0 To grdMain.RowCount - 1
                Dim strCode As String = grdMain.GetCellValue(CCode, intCounter)
                Dim strSearchArg As String = ""

                ' Single quotes are doubled so the code stays one string literal in the filter;
                ' for example, code AB'C gives the filter OfferOfCov = 'AB''C'.
                strSearchArg = "OfferOfCov = '" & Replace(strCode, "'", "''") & "'"
                Dim mydv As DataView
                mydv = New DataView(copyToInfo.MasterfileData, strSearchArg, "OfferOfCov", DataViewRowState.CurrentRows)

                ' A nonzero Count converts to True. A match means the code is already in the next
                ' year: it gets the check icon and CanChange "N", which VerifyData refuses. No
                ' match gets the delete icon and "Y", meaning it may be copied.
                If mydv.Count Then
                    grdMain.SetCellValue(CToFY, intCounter, GetTELTANORIcon("icoCHECKSINGLE24"))
                    grdMain.SetCellValue(CCanChange, intCounter, "N")
                Else
                    grdMain.SetCellValue(CToFY, intCounter, GetTELTANORIcon("icoDELETE24"))
                    grdMain.SetCellValue(CCanChange, intCounter, "Y")
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    '---------------------------------------------------------------------------------
    '   This function is used to format the main grid
    '---------------------------------------------------------------------------------
    Private Sub FormatMainGrid()
        'First set all properties for the grid (normal)
        With grdMain
            .AutoGenerateColumns = False      'This is so that the user can rearranged the columns
            .AutoTabInReadOnlyCell = True       'This is so when you hit enter the stuff moves
            .GridFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

            ' Editing is enabled for the whole grid; the ReadOnly setting on each column below
            ' decides which cells actually accept input.
            .Editable = True
            .ReadOnly = False
            .AllowUserToOrderColumns = True

            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            ' The column must be added first so that its index equals CToFY.
            .Columns.Add(_ToFYCol)
            .Columns(CToFY).Name = "ToFY"
            .Columns(CToFY).HeaderText = "FY " & (CInt(_GlobalYear) + 1).ToString()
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

            ' The hidden flag column holds the Y/N value written by DisplayData and read by
            ' VerifyData. Because it is third, its index is CCanChange.
            .Columns.Add("CanChange", "CanChange")
            .Columns("CanChange").HeaderText = "CanChange"
            .Columns("CanChange").Width = 30
            .Columns("CanChange").ReadOnly = True
            .Columns("CanChange").Visible = False
            .Columns("CanChange").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("CanChange").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("CanChange").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("CanChange").DataPropertyName = "CanChange"

            ' This is the fourth column, index CCode. Its value is the key used in the DataView
            ' filter and in the copy.
            .Columns.Add("OfferOfCov", "OfferOfCov")
            .Columns("OfferOfCov").HeaderText = "Offer Of Cov"
            .Columns("OfferOfCov").Width = 55
            .Columns("OfferOfCov").ReadOnly = False
            .Columns("OfferOfCov").Visible = True
            .Columns("OfferOfCov").SortMode = DataGridViewColumnSortMode.Automatic
            .Columns("OfferOfCov").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("OfferOfCov").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("OfferOfCov").DataPropertyName = "OfferOfCov"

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

            ' The saved layout is applied after the defaults above so it can override them. It
            ' uses the same key as FormClosing.
            LoadGridSettings(grdMain, True, True, False, "frmMFOfferOfCoverageCopygrid")

        End With

    End Sub

    '---------------------------------------------------------------------------------
    '   This function is used to setup the status strip with any custom labels that 
    '   might be needed
    '---------------------------------------------------------------------------------
    Public Sub SetupStatusStrip()

        ' Mode is passed to the manager at this point, so it carries whatever mode has been stored
        ' by then.
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, True, True, False, True, True, True, TELTANORStatusStripMode.Standard, Mode)

        Call ssStatus.BringToFront()

        '   Clear the panels
        Try
            ' References to the three panels are taken before Clear so the same items can be added
            ' back. The upper strip ends up with only the message, progress and mode panels, in
            ' that order.
            Dim pnlMessage As ToolStripItem = _SSManager.MessagePanel
            Dim pnlProgress As ToolStripItem = _SSManager.ProgressbarPanel
            Dim pnlStatus As ToolStripItem = _SSManager.DataAccessModePanel

            _SSManager.UpperStatusStrip.Items.Clear()

            _SSManager.UpperStatusStrip.Items.Add(pnlMessage)
            _SSManager.UpperStatusStrip.Items.Add(pnlProgress)
            _SSManager.UpperStatusStrip.Items.Add(pnlStatus)
        Catch ex As Exception

        End Try

        'Set default status bar message on lower status bar 
        Try
            ' The "Inspect" text stays until DisplayMode writes ModeString(Mode) into the same
            ' panel.
            _SSManager.DataAccessModePanel.Text = "Inspect"

            _SSManager.LowerStatusStrip.BackColor = Color.FromArgb(181, 207, 248)
            _SSManager.UpperStatusStrip.BackColor = Color.FromArgb(181, 207, 248)

        Catch ex As Exception

        End Try
    End Sub

    '---------------------------------------------------------------------------------
    '   Display form mode
    '---------------------------------------------------------------------------------
    Public Sub DisplayMode()
        ' The guard allows Mode to be set before Load has created the status strip manager.
        If _SSManager IsNot Nothing Then
            _SSManager.DataAccessModePanel.Text = ModeString(Mode)
        End If
    End Sub

    '---------------------------------------------------------------------------------
    '   Display Message in Status Bar
    '---------------------------------------------------------------------------------
    Public Sub DisplayStatus(ByVal msg As String)
        ' Requires SetupStatusStrip to have run, since _SSManager is used without a check.
        _SSManager.setStatusMessage(msg)
    End Sub

    Public Sub Launch(ByVal sender As Object, ByVal refNode As LinkNode)
        CurrReferenceLinkNode = refNode
        ' Show is non-modal, so Launch returns at once; Load runs when the form is first shown.
        Me.Show()
    End Sub


    '---------------------------------------------------------------------------------
    '   Copies the selected codes to the next year
    '---------------------------------------------------------------------------------
    Private Function SaveData() As Boolean
        DisplayStatus("") 'Clear status bar

        Try
            ' Commits a cell that is still being edited, so a checkbox clicked just before
            ' pressing Copy is counted in the reads below.
            grdMain.EndEdit()
        Catch ex As Exception
            'Do nothing
        End Try


        ' Verification covers every row before any write, so a single selected code that already
        ' exists stops the whole run and nothing is added.
        If VerifyData() Then
            Try
                For intCounter As Integer = 0 To grdMain.RowCount - 1
                    Dim bCopySelect As Boolean = grdMain.GetCellValue(CCopySelect, intCounter)

                    If bCopySelect Then
                        Dim strOfferOfCov As String = grdMain.GetCellValue(CCode, intCounter)

                        Dim tmpOfferOfCov As New OfferOfCovData

                        tmpOfferOfCov.Year = _GlobalYear
                        tmpOfferOfCov.OfferOfCov = strOfferOfCov
                        ' The source record for this code is loaded from the current year with the
                        ' same loader DisplayData uses, instead of being rebuilt from the grid
                        ' cells.
                        GetOfferOfCovMasterfile(tmpOfferOfCov)

                        'copy
                        tmpOfferOfCov.UpdateMode = OfferOfCovData.CCUpdateMode.Add

                        ' Both the wrapper's Year and the record's AcaOcTaxYear are moved to the
                        ' next year before the Add. This way the record is written as a new row
                        ' for that year, not over the source.
                        tmpOfferOfCov.Year = (CInt(_GlobalYear) + 1).ToString()

                        tmpOfferOfCov.RecordToUpdate.AcaOcTaxYear = (CInt(_GlobalYear) + 1).ToString()

                        ' On the first failure the loop stops. Rows saved before it stay saved,
                        ' and the grid is reloaded so they are marked as existing.
                        If Not UpdateOfferOfCovMasterfile(tmpOfferOfCov) Then
                            MsgBox(tmpOfferOfCov.DBError)
                            DisplayData()
                            Return False
                        End If
                    End If


                Next
                ' The success message is set before the reload. The reload then marks the newly
                ' copied codes with the check icon and CanChange "N", so copying them again is
                ' refused.
                DisplayStatus("Record was successfully updated.")
                DisplayData()
            Catch ex As Exception
                ' Any exception is shown and the grid is reloaded, so rows added before the
                ' failure appear as existing.
                MsgBox(ex.Message)
                DisplayData()
                Return False
            End Try

            Return True
        Else
            Return False
        End If
    End Function

    '---------------------------------------------------------------------------------
    '   This function is used to verify the data is correct before saving
    '---------------------------------------------------------------------------------
    Private Function VerifyData() As Boolean
        Try

            ' The first selected row that is not copyable stops the check and its code is named in
            ' the message. If an exception occurs, the function reaches End Function without a
            ' Return and gives the Boolean default False, so SaveData adds nothing.
            For intCounter As Integer = 0 To grdMain.RowCount - 1
                Dim bCopySelect As Boolean = grdMain.GetCellValue(CCopySelect, intCounter)
                Dim strCanChange As String = grdMain.GetCellValue(CCanChange, intCounter)
                Dim strOfferOfCov As String = grdMain.GetCellValue(CCode, intCounter)

                ' For example, a checked row with CanChange "N" fails, a checked row with "Y"
                ' passes, and unchecked rows are ignored whatever their flag. An empty flag also
                ' fails because only "Y" is accepted.
                If bCopySelect AndAlso strCanChange <> "Y" Then
                    MsgBox("You cannot copy code " & strOfferOfCov & ", it already exist in the fiscal year.", MsgBoxStyle.OkOnly, "")
                    Return False
                End If
            Next

            Return True

        Catch ex As Exception
        End Try

    End Function


    '---------------------------------------------------------------------------------
    '   This function updates the form's caption based on selection criteria
    '---------------------------------------------------------------------------------
    Private Sub UpdateFormCaption()
        Dim strCaption As String
        Dim strDistrict As String
        Dim mydistrict As New PERPAY.DISTRICT


        Try
            ' The district code comes from the main form's current selection.
            strDistrict = _mainForm.SelectedDistrict

            ' When the code is not in the dictionary, the new DISTRICT instance created above is
            ' kept.
            If _DistrictsDictionary.ContainsKey(strDistrict) Then
                mydistrict = _DistrictsDictionary(strDistrict)
            End If

            '   Pop district name if we have it
            If mydistrict.Name IsNot Nothing Then
                ' The name is appended only when the district entry found has a Name, giving the
                ' form "code - name".
                strDistrict = strDistrict & " - " & mydistrict.Name
            End If

            ' In Visual Basic, & binds more loosely than +, so _GlobalYear + 1 is computed before
            ' the concatenation; for example, "7" gives "Copy Offer Of Coverage to 8".
            strCaption = "Copy Offer Of Coverage to " & _GlobalYear + 1

            ' A minimized form gets only the plain caption, and the full caption with district is
            ' set again on the next resize.
            If Me.WindowState <> FormWindowState.Minimized Then
                Call SetupFormCaption(Me, strCaption, strDistrict, "TELTANOR/OASIS")
            Else
                Me.Text = strCaption
            End If

        Catch ex As Exception
        End Try

    End Sub


    '---------------------------------------------------------------------------------
    '   Setup toolbars and menus
    '---------------------------------------------------------------------------------
    Private Sub SetupToolbarAndMenus()
        ' Menu items and toolbar buttons that share an action get the same icon, so the two always
        ' look alike.
        Me.Icon = GetTELTANORIcon("icoCONTACT24")

        '   Add icons to menus
        tsmExit.Image = GetTELTANORIcon("icoEXITS24").ToBitmap

        '   Toolbar icons
        tsbExit.Image = GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsmPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print Screen [F11]"

        tsbPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        tsbGridOutput.Image = GetTELTANORIcon("icoTABLE24").ToBitmap
        tsmGridOutput.ToolTipText = "Grid Output"
        tsmGridOutput.Image = GetTELTANORIcon("icoTABLE24").ToBitmap
    End Sub
End Class
