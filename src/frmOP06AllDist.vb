' Shows a read-only grid with one row per district, filled from the MultiDistData list of a
' The1095ALEData record loaded for the global year. The Load handler fixes the setup order:
' toolbar icons, then the status strip, then the grid columns, then the caption, and last the data
' binding. The grid does not generate its own columns, so FormatMainGrid must run before
' DisplayData. Form and grid layouts are restored at construction and format time, and saved on
' closing under matching keys. Toolbar and menu clicks share a wait-cursor guard, and a separate
' dialog copies employer settings forward one year.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.Databases.PERPAY
Imports FenvaZo.GlobalServerCalls
Imports FenvaZo.UserSecurityManager
Public Class frmOP06AllDist
    ''' <summary>
    ''' Holds the record most recently filled by DisplayData; a new instance replaces it on each
    ''' refresh, so the grid's source list always comes from the latest load.
    ''' </summary>
    Private currInfo As The1095ALEData
    ''' <summary>
    ''' Set by Launch before the form is shown; nothing else in this form reads it beyond the public
    ''' property.
    ''' </summary>
    Private _CurrReferenceLinkNode As LinkNode
    ''' <summary>
    ''' Stays Nothing until SetupStatusStrip runs during Load; DisplayStatus dereferences it without
    ''' a check, so status calls before Load would throw.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    Private _MyMode As DATA_FORM_MODE
    ''' <summary>
    ''' This first instance is only a placeholder, because DisplayData builds a fresh BindingSource
    ''' on every call and rebinds the grid to it.
    ''' </summary>
    Private _RecordBindingSource As BindingSource = New BindingSource()

    Public Property CurrReferenceLinkNode() As LinkNode
        Get
            Return _CurrReferenceLinkNode
        End Get
        Set(ByVal value As LinkNode)
            _CurrReferenceLinkNode = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the designer controls first, then restores saved form settings; any failure there is
    ''' swallowed so the form still opens with its designer layout.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            ' Uses the same empty key that SaveFormSettings passes in FormClosing, so the restored
            ' settings are the ones saved when this form last closed.
            LoadFormSettings(Me, 1301, 538, "")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any key press or mouse movement over the form clears the status message; both handlers
    ''' depend on _SSManager already existing, which Load guarantees.
    ''' </summary>
    Private Sub frmOP06AllDist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DisplayStatus("")
    End Sub
    Private Sub frmOP06AllDist_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        DisplayStatus("")
    End Sub

    ''' <summary>
    ''' Persists form and grid layout before the form goes away; the grid key must match the one
    ''' passed to LoadGridSettings in FormatMainGrid or saved column layouts will not come back.
    ''' </summary>
    Private Sub frmOP06AllDist_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            SaveFormSettings(Me, "")
            SaveGridSettings(Me.grdMain, True, True, False, "frmOP06AllDistgrid")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Order matters: the status strip must exist before anything calls DisplayStatus, and the
    ''' columns must exist before DisplayData binds, because AutoGenerateColumns is off and an
    ''' unformatted grid would show no data.
    ''' </summary>
    Private Sub frmOP06AllDist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' set up form control
            ' set up icon
            SetupToolbarAndMenus()
            ' set up status strip
            SetupStatusStrip()
            ' set up inspect grid
            FormatMainGrid()
            ' set up form caption
            UpdateFormCaption()
            ' display data
            DisplayData()

            ' Clears the main window's status line so a message left by the launching action does
            ' not linger.
            EntryPoint._mainForm.DisplayStatus("")

            ' Copying writes into the following year, so the check asks for update access on
            ' _GlobalYear plus one (a year value N is parsed, incremented and turned back into the
            ' string for N + 1) and also requires the global flag "W"; both must hold or the menu
            ' item is disabled.
            If USERSEC_ACAYEAR.HasUpdateAccess(CStr(CInt(_GlobalYear) + 1)) AndAlso __GlobalSecurityFlag = "W" Then
                Me.mnuCopy.Enabled = True
            Else
                Me.mnuCopy.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every resize, including minimize and restore, rebuilds the caption, because
    ''' UpdateFormCaption picks a short or full caption based on the window state.
    ''' </summary>
    Private Sub frmOP06AllDist_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            UpdateFormCaption()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting the mode refreshes the mode panel right away; before SetupStatusStrip has run,
    ''' DisplayMode finds no manager and does nothing, so an early assignment only stores the value.
    ''' </summary>
    Public Property Mode() As DATA_FORM_MODE
        Get
            Return _MyMode
        End Get
        Set(ByVal value As DATA_FORM_MODE)
            _MyMode = value
            ' display mode
            DisplayMode()
        End Set
    End Property
    ''' <summary>
    ''' The wait-cursor check stops a second click from starting the action again while one is still
    ''' running; Finally restores the default cursor even when the dialog or the action throws.
    ''' </summary>
    Private Sub mnuCopy_Click(sender As System.Object, e As System.EventArgs) Handles mnuCopy.Click
        If (Me.Cursor = Cursors.WaitCursor) Then Exit Sub
        Try

            Me.Cursor = Cursors.WaitCursor
            ' The copy dialog is modal and is disposed when the Using block ends; this form does
            ' not reload its own grid after the dialog closes.
            Using copyForm As New frmOP06Copy
                copyForm.ShowDialog()
            End Using

        Catch ex As Exception
            ' ignore
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves both the toolbar button and the menu item, so the output action behaves
    ''' the same from either place.
    ''' </summary>
    Private Sub tsbGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGridOutput.Click, tsbGridOutput.Click
        If (Me.Cursor = Cursors.WaitCursor) Then Exit Sub
        Try

            Me.Cursor = Cursors.WaitCursor
            Me.grdMain.OutputGrid()

        Catch ex As Exception
            ' ignore
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Closing the form raises FormClosing, which saves form and grid settings before the window is
    ''' gone.
    ''' </summary>
    Private Sub tsbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExit.Click, tsmExit.Click
        If (Me.Cursor = Cursors.WaitCursor) Then Exit Sub
        Try

            Me.Cursor = Cursors.WaitCursor
            Me.Close()

        Catch ex As Exception
            ' ignore
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Prints an image of this form; failures are caught and dropped, and the cursor is reset in
    ''' Finally either way.
    ''' </summary>
    Private Sub tsmPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        If (Me.Cursor = Cursors.WaitCursor) Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            TELTANORFormPrinter.PrintForm(Me, True, True)
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Public so callers can refresh the grid; each call loads a new record and rebinds from
    ''' scratch. If loading throws, the exception is swallowed and the grid keeps whatever binding
    ''' it had before.
    ''' </summary>
    Public Sub DisplayData()
        Try

            currInfo = New The1095ALEData
            ' Fills currInfo in place for the global year, passing an empty string for the first
            ' argument; the rows shown come from the MultiDistData list of the filled record.
            Get1095ALEData(currInfo, "", _GlobalYear)

            ' The audit label stays hidden on this form whenever data is displayed.
            Me.tslAudit.Visible = False

            With currInfo
                ' A new BindingSource on each load drops any position or filter left from the
                ' previous data instead of reusing the old source.
                Me._RecordBindingSource = New BindingSource()
                ' starting point
                Me._RecordBindingSource.DataSource = .MultiDistData
                ' bind ref source
                Me.grdMain.DataSource = _RecordBindingSource

            End With

        Catch ex As Exception
            ' ignore
        End Try

    End Sub

    ''' <summary>
    ''' Defines every column by hand and links each one to a property of the MultiDistData items
    ''' through DataPropertyName; a property name that does not match leaves that column blank
    ''' without raising an error.
    ''' </summary>
    Private Sub FormatMainGrid()
        With Me.grdMain
            'column for District
            .AutoGenerateColumns = False
            ' With every column read-only, this lets Tab move past cells the user cannot edit.
            .AutoTabInReadOnlyCell = True

            ' Grid and header use the same fixed-width 9 point font so the columns of codes and
            ' numbers line up; the last argument is the GDI character set.
            .GridFont = New Font("Courier New", CSng(9), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New Font("Courier New", CSng(9), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            'setting up the grid

            .Editable = True
            ' The grid itself is left editable, but each column below sets ReadOnly to True, so no
            ' cell can actually be changed.
            .ReadOnly = False
            ' Users may drag columns into a new order; that order is part of what SaveGridSettings
            ' stores and LoadGridSettings restores.
            .AllowUserToOrderColumns = True
            ' Row headers keep a fixed 25-pixel width that the user cannot resize.
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            ' Each column block follows one pattern: add by name, then header text, width,
            ' read-only, visible, no sorting, alignment, and the bound property name. The column
            ' name is also the key that Columns() looks up, so it must be unique.
            .Columns.Add("District", "District")
            .Columns("District").HeaderText = "Di"
            .Columns("District").Width = 30
            .Columns("District").ReadOnly = True
            .Columns("District").Visible = True
            ' Sorting is turned off on every column, so rows stay in the order of the bound list.
            .Columns("District").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("District").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("District").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' DataPropertyName ties the column to the District property of each bound item; header
            ' text can change without affecting binding.
            .Columns("District").DataPropertyName = "District"

            .Columns.Add("DistName", "DistName")
            .Columns("DistName").HeaderText = "Name"
            .Columns("DistName").Width = 200
            .Columns("DistName").ReadOnly = True
            .Columns("DistName").Visible = True
            .Columns("DistName").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("DistName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistName").DataPropertyName = "DistName"

            ' Center alignment is used for short code-like values such as District, EIN, State,
            ' Zip and the offer-method flags, and left alignment for free text such as names and
            ' addresses.
            .Columns.Add("DistEIN", "DistEIN")
            .Columns("DistEIN").HeaderText = "EIN"
            .Columns("DistEIN").Width = 70
            .Columns("DistEIN").ReadOnly = True
            .Columns("DistEIN").Visible = True
            .Columns("DistEIN").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("DistEIN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("DistEIN").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistEIN").DataPropertyName = "DistEIN"

            .Columns.Add("DistAdd1", "DistAdd1")
            .Columns("DistAdd1").HeaderText = "Address 1"
            .Columns("DistAdd1").Width = 200
            .Columns("DistAdd1").ReadOnly = True
            .Columns("DistAdd1").Visible = True
            .Columns("DistAdd1").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("DistAdd1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistAdd1").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistAdd1").DataPropertyName = "DistAdd1"

            .Columns.Add("DistAdd2", "DistAdd2")
            .Columns("DistAdd2").HeaderText = "Address 2"
            .Columns("DistAdd2").Width = 200
            .Columns("DistAdd2").ReadOnly = True
            .Columns("DistAdd2").Visible = True
            .Columns("DistAdd2").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("DistAdd2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistAdd2").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistAdd2").DataPropertyName = "DistAdd2"

            .Columns.Add("City", "City")
            .Columns("City").HeaderText = "City"
            .Columns("City").Width = 150
            .Columns("City").ReadOnly = True
            .Columns("City").Visible = True
            .Columns("City").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("City").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("City").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("City").DataPropertyName = "City"

            .Columns.Add("State", "State")
            .Columns("State").HeaderText = "State"
            .Columns("State").Width = 45
            .Columns("State").ReadOnly = True
            .Columns("State").Visible = True
            .Columns("State").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("State").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("State").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("State").DataPropertyName = "State"

            .Columns.Add("Zip", "Zip")
            .Columns("Zip").HeaderText = "Zip"
            .Columns("Zip").Width = 50
            .Columns("Zip").ReadOnly = True
            .Columns("Zip").Visible = True
            .Columns("Zip").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Zip").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Zip").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Zip").DataPropertyName = "Zip"

            .Columns.Add("ContactLName", "ContactLName")
            .Columns("ContactLName").HeaderText = "Contact Last Name"
            .Columns("ContactLName").Width = 150
            .Columns("ContactLName").ReadOnly = True
            .Columns("ContactLName").Visible = True
            .Columns("ContactLName").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("ContactLName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactLName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactLName").DataPropertyName = "ContactLName"

            .Columns.Add("ContactFName", "ContactFName")
            .Columns("ContactFName").HeaderText = "Contact First Name"
            .Columns("ContactFName").Width = 150
            .Columns("ContactFName").ReadOnly = True
            .Columns("ContactFName").Visible = True
            .Columns("ContactFName").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("ContactFName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactFName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactFName").DataPropertyName = "ContactFName"

            .Columns.Add("ContactMName", "ContactMName")
            .Columns("ContactMName").HeaderText = "Contact Middle Name"
            .Columns("ContactMName").Width = 150
            .Columns("ContactMName").ReadOnly = True
            .Columns("ContactMName").Visible = True
            .Columns("ContactMName").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("ContactMName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactMName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactMName").DataPropertyName = "ContactMName"

            .Columns.Add("Suffix", "Suffix")
            .Columns("Suffix").HeaderText = "Suffix"
            .Columns("Suffix").Width = 50
            .Columns("Suffix").ReadOnly = True
            .Columns("Suffix").Visible = True
            .Columns("Suffix").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Suffix").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Suffix").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Suffix").DataPropertyName = "Suffix"

            .Columns.Add("Phone", "Phone")
            .Columns("Phone").HeaderText = "Phone"
            .Columns("Phone").Width = 120
            .Columns("Phone").ReadOnly = True
            .Columns("Phone").Visible = True
            .Columns("Phone").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Phone").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Phone").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Phone").DataPropertyName = "Phone"

            .Columns.Add("Ext", "Ext")
            .Columns("Ext").HeaderText = "Ext"
            .Columns("Ext").Width = 50
            .Columns("Ext").ReadOnly = True
            .Columns("Ext").Visible = True
            .Columns("Ext").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Ext").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Ext").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Ext").DataPropertyName = "Ext"

            ' Lock Level is shown read-only here like every other column; this form offers no way
            ' to change it.
            .Columns.Add("LockLevel", "LockLevel")
            .Columns("LockLevel").HeaderText = "Lock Level"
            .Columns("LockLevel").Width = 80
            .Columns("LockLevel").ReadOnly = True
            .Columns("LockLevel").Visible = True
            .Columns("LockLevel").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("LockLevel").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("LockLevel").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("LockLevel").DataPropertyName = "LockLevel"

            .Columns.Add("PlanStart", "PlanStart")
            .Columns("PlanStart").HeaderText = "Plan Start"
            .Columns("PlanStart").Width = 50
            .Columns("PlanStart").ReadOnly = True
            .Columns("PlanStart").Visible = True
            .Columns("PlanStart").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("PlanStart").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("PlanStart").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PlanStart").DataPropertyName = "PlanStart"

            .Columns.Add("PlanDefault", "PlanDefault")
            .Columns("PlanDefault").HeaderText = "Plan Default"
            .Columns("PlanDefault").Width = 280
            .Columns("PlanDefault").ReadOnly = True
            .Columns("PlanDefault").Visible = True
            .Columns("PlanDefault").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("PlanDefault").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PlanDefault").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PlanDefault").DataPropertyName = "PlanDefault"

            .Columns.Add("PrintForm", "PrintForm")
            .Columns("PrintForm").HeaderText = "Print Form"
            .Columns("PrintForm").Width = 200
            .Columns("PrintForm").ReadOnly = True
            .Columns("PrintForm").Visible = True
            .Columns("PrintForm").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("PrintForm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PrintForm").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PrintForm").DataPropertyName = "PrintForm"

            .Columns.Add("PIN", "PIN")
            .Columns("PIN").HeaderText = "PIN"
            .Columns("PIN").Width = 80
            .Columns("PIN").ReadOnly = True
            .Columns("PIN").Visible = True
            .Columns("PIN").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("PIN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("PIN").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PIN").DataPropertyName = "PIN"

            ' The column name Date is only a grid key and a binding name; it does not clash with
            ' the Visual Basic Date type because it is passed as a string.
            .Columns.Add("Date", "Date")
            .Columns("Date").HeaderText = "Date"
            .Columns("Date").Width = 80
            .Columns("Date").ReadOnly = True
            .Columns("Date").Visible = True
            .Columns("Date").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Date").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Date").DataPropertyName = "Date"

            .Columns.Add("Title", "Title")
            .Columns("Title").HeaderText = "Title"
            .Columns("Title").Width = 200
            .Columns("Title").ReadOnly = True
            .Columns("Title").Visible = True
            .Columns("Title").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Title").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Title").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Title").DataPropertyName = "Title"

            .Columns.Add("QualOfferMethod", "QualOfferMethod")
            .Columns("QualOfferMethod").HeaderText = "Qualifying Offer Method"
            .Columns("QualOfferMethod").Width = 100
            .Columns("QualOfferMethod").ReadOnly = True
            .Columns("QualOfferMethod").Visible = True
            .Columns("QualOfferMethod").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("QualOfferMethod").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("QualOfferMethod").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("QualOfferMethod").DataPropertyName = "QualOfferMethod"

            .Columns.Add("QualOfferMethodTranRelief", "QualOfferMethodTranRelief")
            .Columns("QualOfferMethodTranRelief").HeaderText = "Qualifying Offer Method Transition Relief"
            .Columns("QualOfferMethodTranRelief").Width = 100
            .Columns("QualOfferMethodTranRelief").ReadOnly = True
            .Columns("QualOfferMethodTranRelief").Visible = True
            .Columns("QualOfferMethodTranRelief").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("QualOfferMethodTranRelief").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("QualOfferMethodTranRelief").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("QualOfferMethodTranRelief").DataPropertyName = "QualOfferMethodTranRelief"

            .Columns.Add("Section4980HTranRelief", "Section4980HTranRelief")
            .Columns("Section4980HTranRelief").HeaderText = "Section 4980H Transition Relief"
            .Columns("Section4980HTranRelief").Width = 100
            .Columns("Section4980HTranRelief").ReadOnly = True
            .Columns("Section4980HTranRelief").Visible = True
            .Columns("Section4980HTranRelief").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Section4980HTranRelief").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Section4980HTranRelief").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Section4980HTranRelief").DataPropertyName = "Section4980HTranRelief"

            ' Visual Basic identifiers cannot begin with a digit, but column names and
            ' DataPropertyName are plain strings, so "98OfferMethod" works as long as the bound
            ' item exposes a property found under that name.
            .Columns.Add("98OfferMethod", "98OfferMethod")
            .Columns("98OfferMethod").HeaderText = "98% Offer Method"
            .Columns("98OfferMethod").Width = 100
            .Columns("98OfferMethod").ReadOnly = True
            .Columns("98OfferMethod").Visible = True
            .Columns("98OfferMethod").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("98OfferMethod").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("98OfferMethod").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("98OfferMethod").DataPropertyName = "98OfferMethod"


            ' Runs after every column exists so saved widths, order and visibility can be applied
            ' to them; called earlier, it would find no columns to restore.
            LoadGridSettings(Me.grdMain, True, True, False, "frmOP06AllDistgrid")
        End With
    End Sub

    ''' <summary>
    ''' Creates the status strip manager, then rearranges the upper strip to hold only the message,
    ''' progress and data access mode panels, in that order.
    ''' </summary>
    Public Sub SetupStatusStrip()
        Me._SSManager = New TELTANORStatusStripManager(Me)
        ' Passes the current Mode, which is normally the default value at Load time because
        ' nothing in this form sets it before Load.
        Me._SSManager.SetUpStatusStrips(True, True, True, True, True, False, True, True, True, TELTANORSTATUSSTRIPMODE.TELTANOR_ONEBAR, Mode)
        Me.ssStatus.BringToFront()
        Try
            ' The three panels are captured before Clear so they can be added back; clearing first
            ' would lose the references held by the strip.
            Dim msg As ToolStripItem = Me._SSManager.MessagePanel
            Dim prg As ToolStripItem = Me._SSManager.ProgressbarPanel
            Dim acc As ToolStripItem = Me._SSManager.DataAccessModePanel
            ' add back to strip
            Me._SSManager.UpperStatusStrip.Items.Clear()
            Me._SSManager.UpperStatusStrip.Items.Add(msg)
            Me._SSManager.UpperStatusStrip.Items.Add(prg)
            Me._SSManager.UpperStatusStrip.Items.Add(acc)
        Catch ex As Exception
        End Try
        ' Kept in a separate Try so that a failure while rearranging panels does not skip the
        ' label and colors below.
        Try
            ' Forces the panel to read "Inspect" regardless of the mode passed in; a later Mode
            ' assignment replaces this text through DisplayMode.
            Me._SSManager.DataAccessModePanel.Text = "Inspect"
            ' Both strips get the same fixed color so the upper and lower bars match.
            Me._SSManager.LowerStatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(248, Byte), Integer))
            Me._SSManager.UpperStatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(248, Byte), Integer))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Called by the Mode setter; it only writes the panel text when the status strip manager
    ''' already exists.
    ''' </summary>
    Public Sub DisplayMode()
        If Not Me._SSManager Is Nothing Then
            Me._SSManager.DataAccessModePanel.Text = ModeString(Mode)
        End If
    End Sub

    ''' <summary>
    ''' Assumes SetupStatusStrip has run; the KeyPress and MouseMove handlers call this with an
    ''' empty string to clear the message.
    ''' </summary>
    Public Sub DisplayStatus(ByVal msg As String)
        ' set message
        Me._SSManager.setStatusMessage(msg)
    End Sub
    ''' <summary>
    ''' Entry point for opening this form from a link node; the node is stored before Show so it is
    ''' already set when the Load handler runs on first display.
    ''' </summary>
    Public Sub Launch(ByVal sender As Object, ByVal refNode As LinkNode)
        ' capture current reference link node
        Me.CurrReferenceLinkNode = refNode
        ' Show the form (complete activation processes for captioning, data display, etc.)
        Me.Show()
    End Sub

    ''' <summary>
    ''' Builds the window title from the main form's selected district plus this form's fixed "All
    ''' Districts" text, and keeps only the short caption while minimized.
    ''' </summary>
    Private Sub UpdateFormCaption()
        Try
            ' Starts from an empty district so the Name check below has an object to test even
            ' when the lookup fails.
            Dim currDist As New DISTRICT(Nothing)
            Dim districtTitle As String = EntryPoint._mainForm.SelectedDistrict
            ' The selected district text doubles as the dictionary key; for a key "05" whose entry
            ' is named "North", the title becomes "05 - North".
            If _DistrictsDictionary.ContainsKey(districtTitle) Then
                currDist = CType(_DistrictsDictionary(districtTitle), DISTRICT)
            End If
            ' When no entry was found and the placeholder's Name is Nothing, the title stays the
            ' bare key.
            If Not currDist.Name Is Nothing Then districtTitle = districtTitle & " - " & currDist.Name

            ' _GlobalYearAccess is appended directly with no separator, so any spacing must come
            ' from that value itself.
            Dim caption As String = "All Districts" & _GlobalYearAccess

            ' While minimized only the short caption is set; the full caption with the district
            ' title is applied again when the resize handler fires on restore.
            If Not Me.WindowState = FormWindowState.Minimized Then
                TELTANORSystem.TELTANORNetBase.CoreRoutines.SetupFormCaption(Me, caption, districtTitle, "TELTANOR/OASIS")
            Else
                Me.Text = caption
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads toolbar and menu icons by name and sets their tooltips; the copy item's text names the
    ''' target year, which is the same year that the Load handler checks for update access.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        ' set up icon
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        Me.tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        ' set up toolbar
        Me.tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        ' Tooltips name the shortcut keys, but this form binds no key handling for F11 itself.
        tsbPrintScreen.ToolTipText = "Print screen [F11]"
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        Me.tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        Me.tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        Me.tsmGridOutput.ToolTipText = "Grid Output"
        Me.tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        Me.mnuCopy.Image = TELTANORGlobal.GetTELTANORIcon("icoCOPY24").ToBitmap
        ' The year is parsed as an integer and incremented, so _GlobalYear must hold a numeric
        ' string or this line throws and Load swallows the error.
        Me.mnuCopy.Text = "Copy Employer Settings to " & CStr(CInt(_GlobalYear) + 1)
    End Sub

End Class
