' Lists the employee's OP09CIManager.ACA1095C_CI_TABLE records in a grid and lets the user add,
' change or delete them. Launch stores the reference node and employee, then shows the form. Load
' builds the toolbar and status strip, fetches the records through OP09CIManager for the
' employee's district, _GlobalYear and SSN, sets the caption and binds the grid. Add and Change
' open frmOP09CIMaint as a modal dialog. Delete sends the records straight to the server. After
' each successful save the records are fetched again and the grid is rebound. Every handler
' catches and discards exceptions, so a failure leaves the screen as it was.
Option Strict On
Option Explicit On
Imports TELTANORSystem.FormStatusBar
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.Databases

Public Class frmOP09CI

#Region "Variables"
    ''' <summary>
    ''' The employee whose records are shown. Its District and SSN feed every fetch, the caption and
    ''' each new record, so it must be set before the form loads.
    ''' </summary>
    Private _currEmployee As Employee
    ''' <summary>
    ''' Result of the most recent fetch. The grid binds to its Items, and the whole object is handed
    ''' to the maintenance form and to the delete call.
    ''' </summary>
    Private _currInfo As OP09CIManager.ACA1095C_CI_TABLEInfo
    ''' <summary>
    ''' Passed unchanged to the maintenance form. Nothing in this class assigns it, so a caller must
    ''' set it before records are added or changed.
    ''' </summary>
    Private _CurrentLastName As String
    ''' <summary>
    ''' Supplies the description used in the caption. When it is Nothing, the caption text stays
    ''' empty.
    ''' </summary>
    Private _CurrReferenceLinkNode As LinkNode
#End Region

#Region "Properties"
    Public Property CurrEmployee As Employee
        Get
            Return Me._currEmployee
        End Get
        Set(ByVal value As Employee)
            Me._currEmployee = value
        End Set
    End Property

    Public Property CurrentLastName As String
        Get
            Return Me._CurrentLastName
        End Get
        Set(ByVal value As String)
            Me._CurrentLastName = value
        End Set
    End Property

    Public Property CurrInfo As OP09CIManager.ACA1095C_CI_TABLEInfo
        Get
            Return Me._currInfo
        End Get
        Private Set(ByVal value As OP09CIManager.ACA1095C_CI_TABLEInfo)
            Me._currInfo = value
        End Set
    End Property

    Public Property CurrReferenceLinkNode() As LinkNode
        Get
            Return Me._CurrReferenceLinkNode
        End Get
        Set(ByVal value As LinkNode)
            Me._CurrReferenceLinkNode = value
        End Set
    End Property
#End Region

#Region "Constructors"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            ' The inner Try keeps a failure while restoring settings from skipping the
            ' AutoGenerateColumns line below. The "OP09CIgrid" key matches the one used in
            ' FormClosing, so the layout saved on close is restored here.
            Try
                SaveCustomSettings.LoadFormSettings(Me, 978, 557, "")
                LoadGridSettings(grdMain, True, True, False, "OP09CIgrid")
            Catch ex As Exception
            End Try

            ' Keeps binding to Items from adding a column for every property. Only the designed or
            ' restored columns appear.
            grdMain.AutoGenerateColumns = False
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Form Routines"
    ''' <summary>
    ''' Nothing clears and repaints the grid, which is how a failed fetch shows as an empty list.
    ''' Otherwise the grid is bound to Items, replacing whatever list was bound before.
    ''' </summary>
    Private Sub DisplayData(ByVal info As OP09CIManager.ACA1095C_CI_TABLEInfo)
        Try
            If (info Is Nothing) Then
                grdMain.DataSource = Nothing
                grdMain.Refresh()
                Exit Sub
            End If

            grdMain.DataSource = info.Items
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the request from the unpadded district, _GlobalYear and SSN. Any exception, including
    ''' one from CurrEmployee being Nothing, returns Nothing.
    ''' </summary>
    Private Function GetData() As OP09CIManager.ACA1095C_CI_TABLEInfo
        Dim info As OP09CIManager.ACA1095C_CI_TABLEInfo = Nothing

        Try
            Dim req As New OP09CIManager.ACA1095C_CI_TABLEReqestParms(CurrEmployee.District, _GlobalYear, CurrEmployee.SSN)
            info = OP09CIManager.GetACA1095C_CI_TABLEInfo(req)
        Catch ex As Exception
        End Try

        Return info
    End Function

    ''' <summary>
    ''' Depends on _SSManager, which is only created in Load, so call this only after the form has
    ''' loaded.
    ''' </summary>
    Public Sub DisplayStatus(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    Private _SSManager As TELTANORStatusStripManager
#End Region

#Region "Form Event Handlers"
    ''' <summary>
    ''' Saves the grid layout under the same key that the constructor loads. Errors are discarded so
    ''' closing is never blocked.
    ''' </summary>
    Private Sub frmOP09CI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            SaveGridSettings(grdMain, True, True, False, "OP09CIgrid")
            SaveFormSettings(Me, "")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Order matters here. The status strip manager must exist before any DisplayStatus call, and
    ''' CurrInfo must be fetched before DisplayData binds it. The last step clears the main form's
    ''' status text.
    ''' </summary>
    Private Sub frmOP09CI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetupToolbarAndMenus()

            _SSManager = New TELTANORStatusStripManager(Me)
            _SSManager.SetUpStatusStrips(True, True, True, False, False,
                                         False, True, True, True, TELTANORStatusStripMode.Form, DATA_FORM_MODE.ChangeMode)
            CurrInfo = GetData()
            UpdateFormCaption()
            DisplayData(CurrInfo)
            Call _mainForm.DisplayStatus(String.Empty)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Call this rather than Show directly. The first Show raises Load, which reads CurrEmployee
    ''' and CurrReferenceLinkNode, so both must be assigned first.
    ''' </summary>
    Public Sub Launch(ByVal sender As Object, ByVal refNode As LinkNode, ByVal emp As Employee)
        CurrReferenceLinkNode = refNode
        CurrEmployee = emp
        Me.Show()
    End Sub

    ''' <summary>
    ''' Builds the caption from the district number and, when the dictionary holds that district,
    ''' its name. For example, district "12" with an entry named "North" gives "12 - North". The
    ''' blank DISTRICT object means a district missing from the dictionary leaves just the number.
    ''' </summary>
    Private Sub UpdateFormCaption()
        Try
            Dim districtMasterfile As New TELTANORSystem.Databases.PERPAY.DISTRICT(Nothing)

            Dim sDistrictNo As String = CurrEmployee.District
            If _DistrictsDictionary.ContainsKey(sDistrictNo) Then
                districtMasterfile = TryCast(_DistrictsDictionary(sDistrictNo), TELTANORSystem.Databases.PERPAY.DISTRICT)
            End If
            If (districtMasterfile.Name IsNot Nothing) Then
                sDistrictNo = sDistrictNo & " - " & districtMasterfile.Name
            End If

            Dim strText As String = String.Empty
            If (CurrReferenceLinkNode IsNot Nothing) Then
                ' The trimmed node description has _GlobalYearAccess appended directly, with no
                ' separator.
                strText = CurrReferenceLinkNode.Description.Trim & _GlobalYearAccess
            End If

            ' A minimized window gets only the short text. Otherwise SetupFormCaption combines it
            ' with the district. Resize calls this again, so the caption follows window-state
            ' changes.
            If (Me.WindowState <> FormWindowState.Minimized) Then
                SetupFormCaption(Me, strText, sDistrictNo, "TELTANOR/OASIS")
            Else
                Me.Text = strText
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Re-runs the caption logic on every resize, including minimize and restore.
    ''' </summary>
    Private Sub frmOP09CI_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        Try
            UpdateFormCaption()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Toolbar"
    ''' <summary>
    ''' Each command's toolbar button and menu item get the same icon. The tooltips name the
    ''' keyboard shortcuts.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        'Close menu/toolbar
        tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        'PrintScreen menu/toolbar
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        'Add menu/toolbar
        tsbAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tsmAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tsbAdd.ToolTipText = "Add [Ctrl+Shift+A]"

        'Change menu/toolbar
        tsbChange.ToolTipText = "Change current row [Ctrl+H]"

        tsbChange.Image = TELTANORGlobal.GetTELTANORIcon("icoUP24").ToBitmap
        tsmChange.Image = TELTANORGlobal.GetTELTANORIcon("icoUP24").ToBitmap

        tsbDelete.ToolTipText = "Delete [F7]"
        tsbDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        tsmDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

        'SaveAndReturn menu/toolbar
        tsbSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        tsbSaveAndReturn.ToolTipText = "Save and Return [F2]"
        tsmSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap

        'SaveAndStay menu/toolbar
        tsbSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap
        tsbSaveAndStay.ToolTipText = "Save and Stay [F9]"
        tsmSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap

        'PrintScreen menu/toolbar
        tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        'Navigation menu/toolbar
        tsbFirst.ToolTipText = "First Record [Shift + F5]"
        tsbFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoFIRST24").ToBitmap
        tsmFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoFIRST24").ToBitmap
        tsbPrevious.ToolTipText = "Previous Record [F5]"
        tsbPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        tsmPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        tsbNext.ToolTipText = "Next Record [F6]"
        tsbNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        tsmNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        tsbLast.ToolTipText = "Last Record [Shift + F6]"
        tsbLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap
        tsmLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap

        'GridOutput menu/toolbar
        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
    End Sub

    Private Sub tsbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExit.Click, tsmExit.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hands the grid's current contents to its own output routine.
    ''' </summary>
    Private Sub tsbGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGridOutput.Click, tsmGridOutput.Click
        Try
            grdMain.OutputGrid()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Prints an image of this form; errors are discarded.
    ''' </summary>
    Private Sub tsmPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrintScreen.Click, tsmPrintScreen.Click
        Try
            TELTANORFormPrinter.PrintForm(Me, True, True)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmShowStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowStatus.Click
        Try
            TELTANORGlobal.ShowStatus("Client server activity")
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Data Routines"
    Private Sub tsbChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbChange.Click, tsmChange.Click
        Try
            ChangeRecord(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A double-click anywhere on the grid acts like Change on the current row.
    ''' </summary>
    Private Sub grdMain_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMain.MouseDoubleClick
        Try
            ChangeRecord(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAdd.Click, tsmAdd.Click
        Try
            AddRecord(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Two guards stop early: an empty first displayed cell, taken as an empty grid, and no current
    ''' row. The DirectCast depends on the grid being bound to a list of ACA1095C_CI_TABLE.
    ''' </summary>
    Private Sub ChangeRecord(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Try
                If (grdMain.FirstDisplayedCell.Value Is Nothing) Then Exit Sub

                Dim row As DataGridViewRow = grdMain.CurrentRow
                If (row Is Nothing) Then
                    Exit Sub
                End If

                Dim obj As OP09CIManager.ACA1095C_CI_TABLE = DirectCast(row.DataBoundItem, OP09CIManager.ACA1095C_CI_TABLE)
                If (obj IsNot Nothing) Then
                    Dim fm As New frmOP09CIMaint(Me, CurrReferenceLinkNode, CurrEmployee, CurrInfo, obj, CurrentLastName, DATA_FORM_MODE.ChangeMode)
                    ' ShowDialog blocks until the maintenance form closes, so SaveResult is read
                    ' only after the user finishes.
                    fm.ShowDialog()
                    Dim info As GlobalServerCalls.AddChangeDeleteInfo = fm.SaveResult
                    ' A Nothing SaveResult leaves the grid and status untouched. A failure shows
                    ' the trimmed server response instead of refetching.
                    If (info IsNot Nothing) Then
                        If (info.Succeeded = True) Then
                            CurrInfo = GetData()
                            DisplayData(CurrInfo)
                            DisplayStatus("Record successfully updated.")
                        Else
                            DisplayStatus(Trim(info.ServerResponse))
                        End If
                    End If
                Else
                    MsgBox("Error launching Change screen", MsgBoxStyle.Critical, "Error")
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Pre-fills the key fields before opening the maintenance form in AddMode.
    ''' </summary>
    Private Sub AddRecord(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim obj As New OP09CIManager.ACA1095C_CI_TABLE
            obj.EmpSSN = CurrEmployee.SSN
            ' The district is left-padded to three digits, so "7" becomes "007". GetData, by
            ' contrast, sends the district unpadded.
            obj.DistNo = CurrEmployee.District.PadLeft(3, "0"c)
            obj.TaxYear = _GlobalYear

            Dim fm As New frmOP09CIMaint(Me, CurrReferenceLinkNode, CurrEmployee, CurrInfo, obj, CurrentLastName, DATA_FORM_MODE.AddMode)
            fm.ShowDialog()
            Dim info As GlobalServerCalls.AddChangeDeleteInfo = fm.SaveResult
            If (info IsNot Nothing) Then
                If (info.Succeeded = True) Then
                    CurrInfo = GetData()
                    DisplayData(CurrInfo)
                    DisplayStatus("Record successfully added.")
                Else
                    DisplayStatus(Trim(info.ServerResponse))
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same empty-grid and current-row guards as ChangeRecord, then asks the user to
    ''' confirm before anything is changed.
    ''' </summary>
    Private Sub DeleteRecord(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Try
                If (grdMain.FirstDisplayedCell.Value Is Nothing) Then Exit Sub

                Dim row As DataGridViewRow = grdMain.CurrentRow
                If (row Is Nothing) Then
                    Exit Sub
                End If

                Dim obj As OP09CIManager.ACA1095C_CI_TABLE = DirectCast(row.DataBoundItem, OP09CIManager.ACA1095C_CI_TABLE)
                If (obj IsNot Nothing) Then
                    If (MsgBox("Are you sure you want to delete this record?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirm delete") <> MsgBoxResult.Yes) Then
                        Exit Sub
                    End If

                    ' The flag is set on the row's bound object, which is an element of
                    ' CurrInfo.Items. The server therefore receives the flagged record inside the
                    ' whole CurrInfo, not on its own.
                    obj.DeleteFlag = True
                    ' Unlike add and change, the delete goes straight to OP09CIManager without the
                    ' maintenance form. The result is handled the same way: refetch on success,
                    ' server message on failure.
                    Dim info As GlobalServerCalls.AddChangeDeleteInfo = OP09CIManager.AddChangeDeleteACA1095C_CI_TABLE(New OP09CIManager.AddChangeDeleteACA1095C_CI_TABLERequestParm(CurrEmployee.District, CurrEmployee.SSN, _GlobalYear, CurrInfo))
                    If (info IsNot Nothing) Then
                        If (info.Succeeded = True) Then
                            CurrInfo = GetData()
                            DisplayData(CurrInfo)
                            DisplayStatus("Record successfully deleted.")
                        Else
                            DisplayStatus(Trim(info.ServerResponse))
                        End If
                    End If
                Else
                    MsgBox("Error deleting record", MsgBoxStyle.Critical, "Error")
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Delete from the toolbar or menu goes through DeleteRecord, which asks for confirmation
    ''' first.
    ''' </summary>
    Private Sub tsmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click, tsmDelete.Click
        Try
            DeleteRecord(sender, e)
        Catch ex As Exception

        End Try
    End Sub
#End Region


End Class
