' Lists the name and audit stamp of each retirement master record with status "I" for one employee
' SSN and district. The constructor stores the mode, employee and district. Load then sets up
' icons, saved settings, status strips and six bound grid columns. Next, GetRetirementMasters
' rebuilds the shared DataTable and asks RetMaster for records, and LoadData binds the grid to
' that table. When RetMaster raises NotifyGetRecordsDone, RetMasterDataRcvd parses each returned
' string and appends matching rows to that same table, so the bound grid shows them. Closing saves
' form and grid settings under the keys also used to load them.
Option Strict Off
Option Explicit On

Imports TELTANORSystem.ConstantsAndStructures
Imports System.Data.SqlClient
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.RETSYS
Imports FenvaZo.Common
Imports FenvaZo.OA_AA_Common

Public Class frmPrevNames
    '*****************************************************************************
    'This Form Displays Employees Previous Names
    '*****************************************************************************
#Region "Class Variables"
    Private Shared _IsProcessing As Boolean
    Private Shared _MySocket As TELTANORSocketProxy
    ''' <summary>
    ''' Holds the grid's rows. GetRetirementMasters replaces it with a fresh table, so LoadData must
    ''' bind after that call or the grid would point at the discarded table.
    ''' </summary>
    Private _dtMasterRecs As New DataTable
    Private _Mode As TELTANOREnumerations.DATA_FORM_MODE
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' True only while Load fetches and binds data, which stops the Mode setter from calling
    ''' EnableDisableFields in between; LoadData calls it itself.
    ''' </summary>
    Private _InitialLoad As Boolean = False
    ''' <summary>
    ''' Only the SSN of this record is read, as a search key.
    ''' </summary>
    Private _CurrentEmployee As Employee.EMP_DATA
    ''' <summary>
    ''' Used both as a search key for RetMaster and in the grid group title.
    ''' </summary>
    Private _CurrentDistrict As String = ""
#End Region

#Region "Class Set Properites"
    Public Property Mode As TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _Mode
        End Get
        Set(ByVal value As TELTANOREnumerations.DATA_FORM_MODE)
            _Mode = value
            'setup the menus and status strip
            Try
                ' Any failure here, such as the strip manager not existing yet, is swallowed, so
                ' this call never makes setting Mode throw.
                _SSManager.SetUpStatusStrips(True, True, True, False, True, True, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.Normal, Mode)
            Catch ex As Exception
            End Try
            If Not _InitialLoad Then
                EnableDisableFields()
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Any key press or mouse move on the form passes the form and an empty string to
    ''' SetFormDisplayStatus.
    ''' </summary>
    Sub frmPrevNames_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Call SetFormDisplayStatus(Me, "")
    End Sub
    Sub frmPrevNames_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Call SetFormDisplayStatus(Me, "")
    End Sub
#Region "Class Constructors"

    Public Sub New(ByVal formMode As TELTANOREnumerations.DATA_FORM_MODE, ByRef CurrEmp As Employee.EMP_DATA, ByVal CurrDistrict As String)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The status strip manager does not exist yet here, so the setter's status-strip call
        ' fails quietly. With _InitialLoad still False, the setter runs EnableDisableFields.
        ' frmPrevNames_Load sets the strips up again for this mode.
        Me.Mode = formMode
        Me._CurrentEmployee = CurrEmp
        Me._CurrentDistrict = CurrDistrict
    End Sub

#End Region

    Private Sub frmPrevNames_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Statements to execute on form loading
        SetupIcons()
        LoadSettings()
        ' The strip manager is created here from the form, and the next call repeats the strip
        ' setup that the constructor's Mode assignment could not do.
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, True, True, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.Normal, Mode)
        ' Gives the grid a save folder named temp under the user data path, ending in a backslash.
        grdMain.FileSaveLocation = TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
        'Set Up Main Data Grid
        FormatMainGrid()
        ' Order matters: columns exist before binding, the table is rebuilt before LoadData binds
        ' to it, and _InitialLoad brackets both so EnableDisableFields runs from LoadData rather
        ' than from the Mode setter.
        _InitialLoad = True
        'Set up Data 
        GetRetirementMasters()
        LoadData()
        _InitialLoad = False
        setupFormCaption()

    End Sub
    Private Sub frmPrevNames_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Save settings
        SaveSettings()
    End Sub
    Private Sub mnuReturnMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReturnMain.Click, tsbReturnMain.Click
        ' A wait cursor marks an action in progress, so repeated clicks during it are ignored;
        ' Finally restores the default cursor even when the action fails.
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Me.Close()
            Catch ex As Exception
                'just close
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
    Private Sub mnuGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridOutput.Click, tsbGridOutput.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            'Display the data in the grid in column separated format
            Try
                Me.Cursor = Cursors.WaitCursor
                grdMain.OutputGrid()
            Catch ex As Exception

            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
    Private Sub tsbPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click, tsbPrintScreen.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                TELTANORFormPrinter.PrintForm(Me, True, True)
            Catch ex As Exception
                'just don't print
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
    Private Sub LoadData()
        Try
            ' For district "12" the group title reads "District 12 Previous Names".
            grpGrid.Text = "District " & _CurrentDistrict & " Previous Names"
            'set up binding source and set grid to read only
            Dim bsMain As New BindingSource
            ' The BindingSource wraps the table object itself, so rows that RetMasterDataRcvd adds
            ' later appear without rebinding.
            bsMain.DataSource = Me._dtMasterRecs
            Me.grdMain.DataSource = bsMain
            ' This overrides the ReadOnly False set in FormatMainGrid; every column is also
            ' read-only on its own.
            Me.grdMain.ReadOnly = True
            EnableDisableFields()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Has no body, so the calls from the Mode setter and LoadData change nothing.
    ''' </summary>
    Private Sub EnableDisableFields()
    End Sub
    Private Sub LoadSettings()
        SaveCustomSettings.LoadFormSettings(Me, 540, 529, "")
    End Sub
    Private Sub SaveSettings()
        SaveCustomSettings.SaveFormSettings(Me, "")
        ' This key must match the one LoadGridSettings uses in FormatMainGrid, or the saved layout
        ' is not restored.
        SaveCustomSettings.SaveGridSettings(grdMain, True, True, True, "frmPrevNamesGrid")
    End Sub
    Private Sub setupFormCaption()
        Try
            CoreRoutines.SetupFormCaption(Me, "Previous Names", GetDistrictString(), "TELTANOR/OASIS")
        Catch ex As Exception
            'don't set up caption
        End Try
    End Sub
    Private Sub FormatMainGrid()
        With grdMain
            ' With auto-generation off, the grid shows only the six columns below. Each
            ' DataPropertyName must equal a column name in the table built by
            ' GetRetirementMasters, including the spelling Inital, or that column stays blank.
            .AutoGenerateColumns = False
            ' Applied only when no debugger is attached.
            If Debugger.IsAttached = False Then .AutoTabInReadOnlyCell = True
            .GridFont = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .Editable = True
            .ReadOnly = False
            .AllowUserToOrderColumns = True
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .Columns.Add("LastName", "LastName")
            .Columns("LastName").HeaderText = "Last Name"
            .Columns("LastName").Width = 100
            .Columns("LastName").ReadOnly = True
            .Columns("LastName").Visible = True
            .Columns("LastName").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("LastName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("LastName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("LastName").DataPropertyName = "LastName"
            .Columns.Add("FirstName", "FirstName")
            .Columns("FirstName").HeaderText = "First Name"
            .Columns("FirstName").Width = 100
            .Columns("FirstName").ReadOnly = True
            .Columns("FirstName").Visible = True
            .Columns("FirstName").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("FirstName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("FirstName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("FirstName").DataPropertyName = "FirstName"

            .Columns.Add("Inital", "Inital")
            .Columns("Inital").HeaderText = "MI"
            .Columns("Inital").Width = 40
            .Columns("Inital").ReadOnly = True
            .Columns("Inital").Visible = True
            .Columns("Inital").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Inital").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Inital").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Inital").DataPropertyName = "Inital"
            .Columns.Add("AuditDate", "AuditDate")
            .Columns("AuditDate").HeaderText = "Audit Date"
            .Columns("AuditDate").Width = 75
            .Columns("AuditDate").ReadOnly = True
            .Columns("AuditDate").Visible = True
            .Columns("AuditDate").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("AuditDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("AuditDate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditDate").DataPropertyName = "AuditDate"

            .Columns.Add("AuditTime", "AuditTime")
            .Columns("AuditTime").HeaderText = "Audit Time"
            .Columns("AuditTime").Width = 75
            .Columns("AuditTime").ReadOnly = True
            .Columns("AuditTime").Visible = True
            .Columns("AuditTime").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("AuditTime").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("AuditTime").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditTime").DataPropertyName = "AuditTime"

            .Columns.Add("AuditID", "AuditID")
            .Columns("AuditID").HeaderText = "Audit ID"
            .Columns("AuditID").Width = 60
            .Columns("AuditID").ReadOnly = True
            .Columns("AuditID").Visible = True
            .Columns("AuditID").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("AuditID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("AuditID").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("AuditID").DataPropertyName = "AuditID"


        End With
        'get the Grid Settings
        SaveCustomSettings.LoadGridSettings(grdMain, True, True, False, "frmPrevNamesGrid")
    End Sub
    Private Sub SetupIcons()
        mnuReturnMain.ToolTipText = "Close [F12]"
        mnuReturnMain.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        mnuPrint.ToolTipText = "Print this Form [F11]"
        mnuPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        mnuGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap()

        tsbReturnMain.ToolTipText = "Close [F12]"
        tsbReturnMain.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsbPrintScreen.ToolTipText = "Print this Form [F11]"
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap()
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

    End Sub
    ''' <summary>
    ''' Carries the search parameters and, after GetRecords, the returned record strings; its
    ''' completion notice is wired with AddHandler in GetRetirementMasters.
    ''' </summary>
    Private WithEvents _RetMaster As New RetMaster
    ''' <summary>
    ''' Get All History Retirement Transaction Records
    ''' </summary>
    Friend Function GetRetirementMasters() As Boolean
        Dim parms As RetMaster.RetMasterSearchParms
        Try
            ' A new table is built on each call, so every fetch starts from an empty set of rows.
            _dtMasterRecs = Nothing
            _dtMasterRecs = New DataTable
            With _dtMasterRecs
                .Clear()
                Try
                    ' Every column is a string, since RetMasterDataRcvd stores formatted date and
                    ' time text and plain name fields.
                    .Columns.Add("LastName", System.Type.GetType("System.String"))
                    .Columns.Add("FirstName", System.Type.GetType("System.String"))
                    .Columns.Add("Inital", System.Type.GetType("System.String"))
                    .Columns.Add("AuditDate", System.Type.GetType("System.String"))
                    .Columns.Add("AuditTime", System.Type.GetType("System.String"))
                    .Columns.Add("AuditID", System.Type.GetType("System.String"))
                Catch ex As Exception
                    'do not add - exists.
                End Try
            End With
        Catch ex As Exception
        End Try
        ' SearchParms is read, changed and assigned back as a whole, so the new values reach
        ' _RetMaster through the assignment below.
        parms = _RetMaster.SearchParms
        parms.SSN = _CurrentEmployee.SSN
        parms.District = _CurrentDistrict
        parms.Status = "  "
        _RetMaster.SearchParms = parms
        ' The handler is attached before GetRecords so the completion notice is not missed;
        ' RetMasterDataRcvd detaches it, so each request is handled once.
        AddHandler _RetMaster.NotifyGetRecordsDone, AddressOf RetMasterDataRcvd
        _RetMaster.GetRecords(EntryPoint._MySocketProxy)
        _dtMasterRecs.AcceptChanges()
        ' Returns True whenever GetRecords returns without throwing; exceptions from that call are
        ' not caught here.
        Return True
    End Function
    Private Sub RetMasterDataRcvd()

        'get the collection returned from the server
        Try
            'remove the handler
            RemoveHandler _RetMaster.NotifyGetRecordsDone, AddressOf RetMasterDataRcvd
            ' If reading Requested_RetMaster throws, myCol stays this empty collection and the
            ' loop adds nothing.
            Dim myCol As New Collection
            Try
                myCol = _RetMaster.Requested_RetMaster
            Catch

            End Try

            If myCol Is Nothing Then
                Exit Sub
            End If
            Try
                ' A failure while parsing any string leaves the loop through the outer Catch,
                ' keeping rows already added and dropping the rest; a failure while filling one
                ' row skips only that row.
                For Each personStr As String In myCol
                    Dim localRetMaster As New D_RET_MASTER(Nothing)
                    localRetMaster = localRetMaster.FromString(personStr, EntryPoint._MySocketProxy.ServerDataType)
                    ' Status is trimmed and upper-cased before matching, so " i " counts as "I";
                    ' records with any other status are not shown.
                    Dim Status As String = UCase(Trim(localRetMaster.DrmStatus))
                    Select Case Status
                        Case "I"
                            Try
                                With _dtMasterRecs
                                    Dim newRow As DataRow
                                    newRow = .NewRow
                                    newRow("LastName") = localRetMaster.DrmLastName
                                    newRow("FirstName") = localRetMaster.DrmFirstName
                                    newRow("Inital") = localRetMaster.DrmMidInit
                                    ' Date and time go into the table as formatted text, which the
                                    ' string columns accept.
                                    newRow("AuditDate") = FormatTELTANORDateString(localRetMaster.DrmAuditDate, False)
                                    newRow("AuditTime") = CoreRoutines.HPTimetoStr(localRetMaster.DrmAuditTime, False)
                                    newRow("AuditID") = localRetMaster.DrmAuditId
                                    .Rows.Add(newRow)
                                End With
                            Catch ex As Exception
                                'skip field error
                            End Try
                    End Select

                Next
            Catch ex As Exception
                'Skip field error
            End Try
        Catch ex As Exception
            'just return 
        End Try
    End Sub
End Class
