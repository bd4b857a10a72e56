' Loads every district's 1095 ALE employer data for the current global year into a grid, marks
' each row by whether that district already has a record in the following year, and copies the
' rows the user checks into the following year. The copies are blank for pay, month and processing
' fields. Load sets up the toolbar, status strip, grid columns and caption, then DisplayData binds
' the data and fills the flags. The Copy button runs SaveData, which checks VerifyData, writes one
' new record per checked row through Update1095ALEData, and then calls DisplayData again. The
' column index constants and the hidden CanChange column link DisplayData's existence check to
' VerifyData's refusal, and the wait cursor serves as the form's busy flag.
Option Explicit On

Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Controls
Imports FenvaZo.GlobalServerCalls

Public Class frmOP06Copy

    ''' <summary>
    ''' Current year's data. Its MultiDistData table is the grid's data source, and DisplayData
    ''' replaces the whole object on every refresh.
    ''' </summary>
    Private currInfo As GlobalServerCalls.The1095ALEData
    ''' <summary>
    ''' Following year's data. It is used only to check, district by district, whether a copy would
    ''' duplicate a record that already exists.
    ''' </summary>
    Private copyToInfo As GlobalServerCalls.The1095ALEData

    ''' <summary>
    ''' Reference node passed in through Launch. This class stores it and exposes it but never reads
    ''' it for its own work.
    ''' </summary>
    Private _CurrReferenceLinkNode As LinkNode
    Public Property CurrReferenceLinkNode() As LinkNode
        Get
            Return _CurrReferenceLinkNode
        End Get
        Set(value As LinkNode)
            _CurrReferenceLinkNode = value
        End Set
    End Property

    ''' <summary>
    ''' Created in SetupStatusStrip. DisplayStatus uses it without a Nothing check, so anything that
    ''' posts a status message has to run after SetupStatusStrip.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    Private _MyMode As TELTANOREnumerations.DATA_FORM_MODE

    ''' <summary>
    ''' A new BindingSource is created in DisplayData each time, so the grid always binds to the
    ''' newest currInfo table rather than a table from an earlier load.
    ''' </summary>
    Private _RecordBindingSource As New BindingSource
    ''' <summary>
    ''' Image and checkbox columns are created once here and inserted at positions 0 and 1 by
    ''' FormatMainGrid. The image shows the next-year status; the checkbox holds the user's copy
    ''' choice.
    ''' </summary>
    Private _ToFYCol As New DataGridViewImageColumn
    Private _CopySelectCol As New DataGridViewCheckBoxColumn

    ''' <summary>
    ''' These indexes match the order in which FormatMainGrid adds columns: ToFY, CopySelect,
    ''' CanChange, District. Reordering those Add calls would break every GetCellValue and
    ''' SetCellValue call that uses them. A user dragging columns changes only their display
    ''' position, so these indexes stay valid.
    ''' </summary>
    Private Const CToFY As Integer = 0
    Private Const CCopySelect As Integer = 1
    Private Const CCanChange As Integer = 2
    Private Const CDistrict As Integer = 3

#Region "Form Routines"

    ''' <summary>
    ''' Builds the designer controls, then restores any saved form settings.
    ''' </summary>
    Public Sub New()

        'This call is required by the designer.
        InitializeComponent()

        Try
            Try
                ' Any failure while loading saved settings is swallowed, so the form still opens
                ' with its designer layout. The outer Try has nothing left to catch.
                SaveCustomSettings.LoadFormSettings(Me, 1301, 603, "")
            Catch ex As Exception
            End Try

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Any keypress clears the status message, so a message such as the copy confirmation lasts
    ''' only until the user's next input.
    ''' </summary>
    Private Sub frmOP06Copy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        DisplayStatus("")
    End Sub

    ''' <summary>
    ''' A mouse move over the form's own surface clears the status message in the same way.
    ''' </summary>
    Private Sub frmOP06Copy_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        DisplayStatus("")
    End Sub

    ''' <summary>
    ''' Saves form and grid layout under the key "frmOP06Copygrid", the same key FormatMainGrid
    ''' loads from. Errors are ignored so a save failure never blocks the close.
    ''' </summary>
    Private Sub frmOP06Copy_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            SaveCustomSettings.SaveFormSettings(Me, "")
            SaveCustomSettings.SaveGridSettings(grdMain, True, True, False, "frmOP06Copygrid")
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' The order here matters. The status strip manager must exist before anything posts a status
    ''' message. FormatMainGrid must define the bound columns before DisplayData binds, because
    ''' AutoGenerateColumns is False and only columns already present receive data. An exception
    ''' anywhere stops the chain silently, leaving whatever had been set up so far.
    ''' </summary>
    Private Sub frmOP06Copy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Setup the menu and toolbar icons.
            SetupToolbarAndMenus()

            ' Create new status strip manager and configure it to display the status 
            ' strips that we need.
            SetupStatusStrip()


            FormatMainGrid()

            ' Setup the captions.
            UpdateFormCaption()

            ' Loads both years and sets the per-row flags; see DisplayData.
            DisplayData()

            ' Clear the main status strips.
            _mainForm.DisplayStatus(String.Empty)

        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' The caption depends on the window state, so it is rebuilt on every resize. Restoring from
    ''' minimized therefore brings back the full caption that UpdateFormCaption skips while
    ''' minimized.
    ''' </summary>
    Private Sub frmOP06Copy_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            UpdateFormCaption()
        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' The setter ignores the value it is given and always stores INSPECT_MODE, so reading Mode
    ''' returns that value once any assignment has happened. DisplayMode then updates the status
    ''' panel if the strip manager already exists.
    ''' </summary>
    Public Property Mode() As TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _MyMode
        End Get
        Set(ByVal Value As TELTANOREnumerations.DATA_FORM_MODE)
            _MyMode = TELTANOREnumerations.DATA_FORM_MODE.INSPECT_MODE
            DisplayMode()
        End Set
    End Property

#End Region

#Region "Menu routines"

    ''' <summary>
    ''' The wait cursor doubles as a busy flag. While it is set, further clicks are ignored, and
    ''' Finally restores the default cursor even if SaveData throws. SaveData's Boolean result is
    ''' not used here because SaveData shows its own messages and refreshes the grid itself.
    ''' </summary>
    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try

            Me.Cursor = Cursors.WaitCursor

            SaveData()

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Handles both the menu item and the toolbar button. It uses the same busy-cursor guard around
    ''' the grid control's own OutputGrid routine.
    ''' </summary>
    Private Sub tsbGridOutput_Click(sender As Object, e As EventArgs) Handles tsmGridOutput.Click, tsbGridOutput.Click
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
    ''' Close raises FormClosing, which saves the form and grid layout before the form goes away.
    ''' </summary>
    Private Sub tsbExit_Click(sender As Object, e As EventArgs) Handles tsmExit.Click, tsbExit.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Close()

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same busy-cursor guard as the other handlers around TELTANORFormPrinter.PrintForm
    ''' for this form.
    ''' </summary>
    Private Sub tsmPrintScreen_Click(sender As Object, e As EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        If Me.Cursor = Cursors.WaitCursor Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            TELTANORFormPrinter.PrintForm(Me, True, True)

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Display Routines"

    ''' <summary>
    ''' Rebinds the grid to freshly fetched current-year data and then walks the grid rows, so each
    ''' row's ToFY icon and hidden CanChange value reflect the following year's data. Because
    ''' binding resets the unbound-looking checkbox and image cells, this runs after every copy
    ''' attempt as well as on Load. Any exception is swallowed, which can leave rows without flags.
    ''' </summary>
    Public Sub DisplayData()
        Try

            tslAudit.Visible = False

            'Get current years data
            currInfo = New The1095ALEData()
            ' The fetch fills currInfo in place, and its MultiDistData table becomes the source of
            ' the grid's rows.
            Get1095ALEData(currInfo, "", _GlobalYear)

            With currInfo
                _RecordBindingSource = New BindingSource
                _RecordBindingSource.DataSource = .MultiDistData
                grdMain.DataSource = _RecordBindingSource
            End With

            'now check which districts already exist in the next year
            copyToInfo = New The1095ALEData()
            ' The following year is derived with CInt on _GlobalYear, so the global year must hold
            ' a numeric string. Otherwise this throws, the Catch ends the method, and no row gets
            ' its flags.
            Get1095ALEData(copyToInfo, "", (CInt(_GlobalYear) + 1).ToString)

            ' Runs over the grid's rows rather than over the table, so it follows the grid's
            ' current row order.
            For row As Integer = 0 To grdMain.RowCount - 1

                ' CDistrict is index 3, the column bound to the District field.
                Dim districtCode As String = CStr(grdMain.GetCellValue(CDistrict, row))
                Dim vFilter As String = ""

                vFilter = "District = '" & districtCode & "'"
                ' Filters next year's table to rows with the same District value. Only the row
                ' count is used, so the sort key has no effect on the result.
                Dim rws As New DataView(copyToInfo.MultiDistData, vFilter, "District", DataViewRowState.CurrentRows)

                ' Example: if the current year has districts 4 and 7 and the following year
                ' already has 4, row 4 gets the check icon and "N" and row 7 gets the delete icon
                ' and "Y". VerifyData later refuses to copy a checked row 4.
                If rws.Count <> 0 Then
                    'district is already present
                    'set the canchange to N as the district already exists in the next year
                    grdMain.SetCellValue(CToFY, row, TELTANORGlobal.GetTELTANORIcon("icoCHECKSINGLE24"))
                    grdMain.SetCellValue(CCanChange, row, "N")
                Else
                    grdMain.SetCellValue(CToFY, row, TELTANORGlobal.GetTELTANORIcon("icoDELETE24"))
                    grdMain.SetCellValue(CCanChange, row, "Y")
                End If
            Next row


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds every grid column by hand and then applies the user's saved layout. The first four
    ''' Add calls must stay in the order that the CToFY, CCopySelect, CCanChange and CDistrict
    ''' constants assume.
    ''' </summary>
    Private Sub FormatMainGrid()

        With grdMain

            ' ------------------------------------------------------------
            ' Format column structure of main data grid.
            ' The .AutoGenerateColumns must be false to ensure that the .Columns items collection doesn't get reset by the grid.
            .AutoGenerateColumns = False
            .AutoTabInReadOnlyCell = True
            ' Uses the same fixed-width font for cells and headers.
            .GridFont = New System.Drawing.Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New System.Drawing.Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

            ' ------------------------------------------------------------
            ' Set the read-only status of the grid.
            .Editable = True

            ' The grid as a whole is editable so the checkbox can be toggled. Every column from
            ' CanChange onward is then set ReadOnly individually, leaving only ToFY and CopySelect
            ' writable.
            .ReadOnly = False

            ' Allow the user to re-order columns.
            .AllowUserToOrderColumns = True

            ' The row header has a fixed width and cannot be resized.
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            ' ToFY column
            .Columns.Add(_ToFYCol)
            .Columns(CToFY).Name = "ToFY"
            ' The header shows the following year, computed from _GlobalYear the same way
            ' DisplayData computes the year it compares against.
            .Columns(CToFY).HeaderText = "FY " & (CInt(_GlobalYear) + 1).ToString
            .Columns("ToFY").Width = 70
            .Columns("ToFY").ReadOnly = False
            .Columns("ToFY").Visible = True
            .Columns("ToFY").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ToFY").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' DataPropertyName links the column to a same-named field of the bound table when that
            ' field exists.
            .Columns("ToFY").DataPropertyName = "ToFY"

            ' Fiscal Year Copy
            .Columns.Add(_CopySelectCol)
            ' The checkbox column. VerifyData and SaveData both read it through CBool to find the
            ' rows to copy.
            .Columns(CCopySelect).Name = "CopySelect"
            .Columns(CCopySelect).HeaderText = "Copy"
            .Columns("CopySelect").Width = 40
            .Columns("CopySelect").ReadOnly = False
            .Columns("CopySelect").Visible = True
            .Columns("CopySelect").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("CopySelect").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("CopySelect").DataPropertyName = "CopySelect"

            ' Can Change (hidden column)
            .Columns.Add("CanChange", "CanChange")
            .Columns(CCanChange).HeaderText = "CanChange"
            .Columns("CanChange").Width = 30
            .Columns("CanChange").ReadOnly = True
            ' Hidden column that carries DisplayData's "Y" or "N" result. VerifyData reads it by
            ' index and refuses any checked row whose value is not "Y".
            .Columns("CanChange").Visible = False
            .Columns("CanChange").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("CanChange").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("CanChange").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("CanChange").DataPropertyName = "CanChange"

            ' District
            .Columns.Add("District", "District")
            ' Only the header text is shortened to "Di". The column is still named "District" and
            ' still binds to the District field that DisplayData's filter matches.
            .Columns(CDistrict).HeaderText = "Di"
            .Columns("District").Width = 30
            .Columns("District").ReadOnly = True
            .Columns("District").Visible = True
            .Columns("District").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("District").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("District").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("District").DataPropertyName = "District"

            ' District Name
            .Columns.Add("DistName", "DistName")
            ' This column and the ones after it are read-only displays bound by DataPropertyName.
            ' None of them is read by index anywhere in this class.
            .Columns("DistName").HeaderText = "Name"
            .Columns("DistName").Width = 200
            .Columns("DistName").ReadOnly = True
            .Columns("DistName").Visible = True
            .Columns("DistName").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("DistName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistName").DataPropertyName = "DistName"

            ' DistrictEIN
            .Columns.Add("DistEIN", "DistEIN")
            .Columns("DistEIN").HeaderText = "EIN"
            .Columns("DistEIN").Width = 70
            .Columns("DistEIN").ReadOnly = True
            .Columns("DistEIN").Visible = True
            .Columns("DistEIN").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("DistEIN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("DistEIN").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistEIN").DataPropertyName = "DistEIN"

            ' DistrictAdd1
            .Columns.Add("DistAdd1", "DistAdd1")
            .Columns("DistAdd1").HeaderText = "Address 1"
            .Columns("DistAdd1").Width = 200
            .Columns("DistAdd1").ReadOnly = True
            .Columns("DistAdd1").Visible = True
            .Columns("DistAdd1").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("DistAdd1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistAdd1").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistAdd1").DataPropertyName = "DistAdd1"

            ' DistrictAdd2
            .Columns.Add("DistAdd2", "DistAdd2")
            .Columns("DistAdd2").HeaderText = "Address 2"
            .Columns("DistAdd2").Width = 200
            .Columns("DistAdd2").ReadOnly = True
            .Columns("DistAdd2").Visible = True
            .Columns("DistAdd2").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("DistAdd2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistAdd2").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("DistAdd2").DataPropertyName = "DistAdd2"

            ' City
            .Columns.Add("City", "City")
            .Columns("City").HeaderText = "City"
            .Columns("City").Width = 150
            .Columns("City").ReadOnly = True
            .Columns("City").Visible = True
            .Columns("City").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("City").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("City").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("City").DataPropertyName = "City"

            ' State
            .Columns.Add("State", "State")
            .Columns("State").HeaderText = "State"
            .Columns("State").Width = 45
            .Columns("State").ReadOnly = True
            .Columns("State").Visible = True
            .Columns("State").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("State").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("State").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("State").DataPropertyName = "State"

            ' Zip
            .Columns.Add("Zip", "Zip")
            .Columns("Zip").HeaderText = "Zip"
            .Columns("Zip").Width = 50
            .Columns("Zip").ReadOnly = True
            .Columns("Zip").Visible = True
            .Columns("Zip").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Zip").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Zip").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Zip").DataPropertyName = "Zip"


            ' ContactLName
            .Columns.Add("ContactLName", "ContactLName")
            .Columns("ContactLName").HeaderText = "Contact Last Name"
            .Columns("ContactLName").Width = 150
            .Columns("ContactLName").ReadOnly = True
            .Columns("ContactLName").Visible = True
            .Columns("ContactLName").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("ContactLName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactLName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactLName").DataPropertyName = "ContactLName"

            ' ContactFName
            .Columns.Add("ContactFName", "ContactFName")
            .Columns("ContactFName").HeaderText = "Contact First Name"
            .Columns("ContactFName").Width = 150
            .Columns("ContactFName").ReadOnly = True
            .Columns("ContactFName").Visible = True
            .Columns("ContactFName").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("ContactFName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactFName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactFName").DataPropertyName = "ContactFName"

            ' ContactMName
            .Columns.Add("ContactMName", "ContactMName")
            .Columns("ContactMName").HeaderText = "Contact Middle Name"
            .Columns("ContactMName").Width = 150
            .Columns("ContactMName").ReadOnly = True
            .Columns("ContactMName").Visible = True
            .Columns("ContactMName").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("ContactMName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactMName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ContactMName").DataPropertyName = "ContactMName"

            ' ContactSuffix
            .Columns.Add("Suffix", "Suffix")
            .Columns("Suffix").HeaderText = "Suffix"
            .Columns("Suffix").Width = 50
            .Columns("Suffix").ReadOnly = True
            .Columns("Suffix").Visible = True
            .Columns("Suffix").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Suffix").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Suffix").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Suffix").DataPropertyName = "Suffix"

            ' Contact Phone
            .Columns.Add("Phone", "Phone")
            .Columns("Phone").HeaderText = "Phone"
            .Columns("Phone").Width = 120
            .Columns("Phone").ReadOnly = True
            .Columns("Phone").Visible = True
            .Columns("Phone").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Phone").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Phone").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Phone").DataPropertyName = "Phone"

            ' Contact Phone Ext
            .Columns.Add("Ext", "Ext")
            .Columns("Ext").HeaderText = "Ext"
            .Columns("Ext").Width = 50
            .Columns("Ext").ReadOnly = True
            .Columns("Ext").Visible = True
            .Columns("Ext").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Ext").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Ext").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Ext").DataPropertyName = "Ext"


            ' LockLevel
            .Columns.Add("LockLevel", "LockLevel")
            .Columns("LockLevel").HeaderText = "Lock Level"
            .Columns("LockLevel").Width = 80
            .Columns("LockLevel").ReadOnly = True
            .Columns("LockLevel").Visible = True
            .Columns("LockLevel").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("LockLevel").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("LockLevel").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("LockLevel").DataPropertyName = "LockLevel"

            ' PlanStart
            .Columns.Add("PlanStart", "PlanStart")
            .Columns("PlanStart").HeaderText = "Plan Start"
            .Columns("PlanStart").Width = 50
            .Columns("PlanStart").ReadOnly = True
            .Columns("PlanStart").Visible = True
            .Columns("PlanStart").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("PlanStart").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("PlanStart").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PlanStart").DataPropertyName = "PlanStart"

            ' PlanDefault
            .Columns.Add("PlanDefault", "PlanDefault")
            .Columns("PlanDefault").HeaderText = "Plan Default"
            .Columns("PlanDefault").Width = 280
            .Columns("PlanDefault").ReadOnly = True
            .Columns("PlanDefault").Visible = True
            .Columns("PlanDefault").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("PlanDefault").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PlanDefault").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PlanDefault").DataPropertyName = "PlanDefault"

            ' Printform
            .Columns.Add("PrintForm", "PrintForm")
            .Columns("PrintForm").HeaderText = "Print Form"
            .Columns("PrintForm").Width = 200
            .Columns("PrintForm").ReadOnly = True
            .Columns("PrintForm").Visible = True
            .Columns("PrintForm").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("PrintForm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PrintForm").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PrintForm").DataPropertyName = "PrintForm"


            ' PIN
            .Columns.Add("PIN", "PIN")
            .Columns("PIN").HeaderText = "PIN"
            .Columns("PIN").Width = 80
            .Columns("PIN").ReadOnly = True
            .Columns("PIN").Visible = True
            .Columns("PIN").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("PIN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("PIN").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PIN").DataPropertyName = "PIN"

            ' Date
            .Columns.Add("Date", "Date")
            .Columns("Date").HeaderText = "Date"
            .Columns("Date").Width = 80
            .Columns("Date").ReadOnly = True
            .Columns("Date").Visible = True
            .Columns("Date").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Date").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Date").DataPropertyName = "Date"

            ' Title
            .Columns.Add("Title", "Title")
            .Columns("Title").HeaderText = "Title"
            .Columns("Title").Width = 200
            .Columns("Title").ReadOnly = True
            .Columns("Title").Visible = True
            .Columns("Title").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Title").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Title").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Title").DataPropertyName = "Title"

            ' QualOfferMethod
            .Columns.Add("QualOfferMethod", "QualOfferMethod")
            .Columns("QualOfferMethod").HeaderText = "Qualifying Offer Method"
            .Columns("QualOfferMethod").Width = 100
            .Columns("QualOfferMethod").ReadOnly = True
            .Columns("QualOfferMethod").Visible = True
            .Columns("QualOfferMethod").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("QualOfferMethod").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("QualOfferMethod").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("QualOfferMethod").DataPropertyName = "QualOfferMethod"

            ' QualOfferMethodTranRelief
            .Columns.Add("QualOfferMethodTranRelief", "QualOfferMethodTranRelief")
            .Columns("QualOfferMethodTranRelief").HeaderText = "Qualifying Offer Method Transition Relief"
            .Columns("QualOfferMethodTranRelief").Width = 100
            .Columns("QualOfferMethodTranRelief").ReadOnly = True
            .Columns("QualOfferMethodTranRelief").Visible = True
            .Columns("QualOfferMethodTranRelief").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("QualOfferMethodTranRelief").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("QualOfferMethodTranRelief").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("QualOfferMethodTranRelief").DataPropertyName = "QualOfferMethodTranRelief"

            ' Section4980HTranRelief
            .Columns.Add("Section4980HTranRelief", "Section4980HTranRelief")
            .Columns("Section4980HTranRelief").HeaderText = "Section 4980H Transition Relief"
            .Columns("Section4980HTranRelief").Width = 100
            .Columns("Section4980HTranRelief").ReadOnly = True
            .Columns("Section4980HTranRelief").Visible = True
            .Columns("Section4980HTranRelief").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Section4980HTranRelief").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Section4980HTranRelief").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Section4980HTranRelief").DataPropertyName = "Section4980HTranRelief"

            ' 98OfferMethod
            .Columns.Add("98OfferMethod", "98OfferMethod")
            ' The column name starts with a digit, which is allowed because it is only ever
            ' addressed by string key.
            .Columns("98OfferMethod").HeaderText = "98% Offer Method"
            .Columns("98OfferMethod").Width = 100
            .Columns("98OfferMethod").ReadOnly = True
            .Columns("98OfferMethod").Visible = True
            .Columns("98OfferMethod").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("98OfferMethod").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("98OfferMethod").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("98OfferMethod").DataPropertyName = "98OfferMethod"

            ' The saved layout is applied last, after every column exists, so stored widths, order
            ' and visibility override the defaults set above.
            SaveCustomSettings.LoadGridSettings(grdMain, True, True, False, "frmOP06Copygrid")

        End With


    End Sub

    ''' <summary>
    ''' Creates the status strip manager, rebuilds the upper strip so it holds only the message,
    ''' progress and data-mode panels, and sets the fixed inspect label and colors. Each block has
    ''' its own Try, so a failure in one still lets the other run.
    ''' </summary>
    Public Sub SetupStatusStrip()

        ' ------------------------------------------------------------
        ' Create a status strip manager and assign some visual settings to it.
        _SSManager = New TELTANORStatusStripManager(Me)
        ' Passes the current Mode, which is INSPECT_MODE if anything assigned the property before
        ' Load.
        _SSManager.SetUpStatusStrips(True, True, True, True, True, False, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.STATUS_MODE, Me.Mode)

        ' Brings ssStatus to the front of the z-order so other docked controls do not cover it.
        ssStatus.BringToFront()

        ' Rebuild the upper status strip to that is doesn't end in a spring.
        Try
            ' The three panel references are taken before Clear removes them from the strip.
            ' Re-adding them in this order leaves message, progress bar and data-mode panel, with
            ' nothing after them.
            Dim tslMessagePanel As ToolStripItem = _SSManager.MessagePanel
            Dim tslProgressbarPanel As ToolStripItem = _SSManager.ProgressbarPanel
            Dim tslDataAccessModePanel As ToolStripItem = _SSManager.DataAccessModePanel

            _SSManager.UpperStatusStrip.Items.Clear()

            _SSManager.UpperStatusStrip.Items.Add(tslMessagePanel)
            _SSManager.UpperStatusStrip.Items.Add(tslProgressbarPanel)
            _SSManager.UpperStatusStrip.Items.Add(tslDataAccessModePanel)

        Catch ex As Exception
        Finally
        End Try

        Try
            ' Fixes the label to "Inspect", the only mode the Mode setter ever stores.
            _SSManager.DataAccessModePanel.Text = "Inspect"

            ' Fix the status strips' colors.
            _SSManager.LowerStatusStrip.BackColor = Color.FromArgb(181, 207, 248)
            ' Both strips get the same light blue so they look like one band.
            _SSManager.UpperStatusStrip.BackColor = Color.FromArgb(181, 207, 248)

        Catch ex As Exception
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Skips the update when the strip manager is not yet created, so assigning Mode before Load
    ''' does no harm.
    ''' </summary>
    Public Sub DisplayMode()

        If _SSManager IsNot Nothing Then
            _SSManager.DataAccessModePanel.Text = ModeString(Mode)
        End If
    End Sub

    ''' <summary>
    ''' This calls the strip manager without a check, so it depends on SetupStatusStrip having
    ''' already run.
    ''' </summary>
    Public Sub DisplayStatus(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Stores the reference node and shows the form modelessly. The first Show raises Load, which
    ''' builds and fills the grid.
    ''' </summary>
    Public Sub Launch(ByVal sender As Object, ByVal refNode As LinkNode)
        CurrReferenceLinkNode = refNode
        MyBase.Show()
    End Sub


    ''' <summary>
    ''' Copies each checked district into the following year and refreshes the grid. It returns True
    ''' when the loop completes. It returns False after the first failed write or on an exception.
    ''' When VerifyData fails, it reaches End Function with no Return executed, which gives the
    ''' Boolean default False and writes nothing.
    ''' </summary>
    Private Function SaveData() As Boolean

        DisplayStatus("")

        Try
            ' Commits any edit still in progress, such as a checkbox the user just clicked, so the
            ' loop below reads the new value. A failure to commit is ignored.
            grdMain.EndEdit()
        Catch ex As Exception
        End Try

        ' VerifyData is a precondition. No row is written unless every checked row is marked "Y".
        Dim verified As Boolean = VerifyData

        If verified = True Then

            Try
                For row As Integer = 0 To grdMain.RowCount - 1

                    ' CCopySelect is index 1, the checkbox column.
                    Dim selected As Boolean = CBool(grdMain.GetCellValue(CCopySelect, row))

                    If selected = True Then

                        Dim districtCode As String = CStr(grdMain.GetCellValue(CDistrict, row))

                        Dim districtInfo As New GlobalServerCalls.The1095ALEData
                        ' Loads this district's current-year record. That record becomes the
                        ' template for the new one, so every field not cleared below is carried
                        ' over unchanged.
                        Get1095ALEData(districtInfo, districtCode, _GlobalYear)

                        ' Add mode makes the write create a new record instead of updating the
                        ' record that was just read.
                        districtInfo.UpdateMode = The1095ALEData.UploadMode.Add

                        With districtInfo.RecordData

                            ' Points the template at the same district in the following year. CInt
                            ' requires the district code in the grid to be numeric.
                            .District = CInt(districtCode)
                            .Year = CInt(_GlobalYear) + 1

                            ' Clear miscellaneous flags.
                            .MiscFlags(9) = ""

                            ' Clear Common Pay Information.
                            .AuthReceiptC = ""
                            .AuthSIDC = 0
                            .LastReceiptC = ""
                            .LastSIDC = 0
                            .LastStatusC = ""

                            ' Only flag slots 9 and 10 of MiscFlags are cleared; every other slot
                            ' keeps its current-year value.
                            .MiscFlags(10) = ""

                            ' Clear Board Pay Information.
                            .AuthReceiptB = ""
                            .AuthSIDB = 0
                            .LastReceiptB = ""
                            .LastSIDB = 0
                            .LastStatusB = ""

                            ' Clear 1095C Month Counters.
                            .T94Count1095C = 0

                            ' Clears the twelve month slots and the four processing slots. An
                            ' exception part way through is swallowed and the update still runs,
                            ' so the record is written with only the slots cleared before the
                            ' failure.
                            Try

                                ' Clear 1095C Month Values.
                                For i As Integer = 0 To 11
                                    ' Indexes 0 to 11 assume that each month array and the
                                    ' CountData table hold at least twelve entries.
                                    .T94MonthFlag1(i) = ""
                                    .T94MonthFlag2(i) = ""
                                    .T94MonthFlag3(i) = ""
                                    .T94MonthFlag4(i) = ""
                                    .T94MonthFlag5(i) = ""
                                    .T94MonthFlag6(i) = ""
                                    .T94MonthCountFE(i) = 0
                                    .T94MonthCountTE(i) = 0
                                    ' ToString writes the months from CountData, so its rows are cleared too.
                                    .CountData.Rows(i).ItemArray = New Object() {.CountData.Rows(i)("Month"), "", "", "", "", "", "", 0, 0}
                                Next

                                ' Clear submission processing status.
                                For i As Integer = 0 To 3
                                    ' Indexes 0 to 3 assume the processing flag and date arrays
                                    ' hold at least four entries.
                                    .ProcessFlag(i) = ""
                                    .ProcessDate(i) = ""
                                Next

                            Catch ex As Exception

                            End Try

                            ' Each checked district is written as soon as its template is ready,
                            ' one server call per row.
                            Dim updateResults As Boolean = Update1095ALEData(districtInfo)

                            If updateResults = False Then
                                ' Stops at the first failed write. It shows the error text,
                                ' reloads the grid so it reflects what is now stored, and returns
                                ' False, so checked rows after this one are not attempted.
                                MsgBox(districtInfo.DBError)

                                DisplayData()

                                Return False

                            End If

                        End With

                    End If

                Next

                ' This confirmation also appears when no row was checked, because the loop then
                ' simply finishes with nothing written.
                DisplayStatus("Record was successfully updated.")

                ' After the reload, every district just copied shows the check icon and "N", so
                ' VerifyData will refuse a second copy of it.
                DisplayData()

            Catch ex As Exception
                ' An unexpected exception shows its message and reloads the grid in the same way
                ' as a failed write.
                MsgBox(ex.Message)
                DisplayData()
                Return False
            Finally

            End Try

            Return True

        End If

    End Function

    ''' <summary>
    ''' Allows the copy only when every checked row has CanChange "Y". It returns False at the first
    ''' checked row that fails and names that row's district. If an exception is caught, no Return
    ''' runs and the Function yields its default False, so the copy is blocked.
    ''' </summary>
    Private Function VerifyData() As Boolean
        Try

            'Check if entity can be copied
            'entity can be copied only if it doesnt exist in the next year and someone has checked it
            For row As Integer = 0 To grdMain.RowCount - 1

                Dim selected As Boolean = CBool(grdMain.GetCellValue(CCopySelect, row))
                ' Compares the hidden CanChange text exactly with "Y". Any other value, including
                ' an empty one, counts as "cannot copy".
                Dim changeable As String = CStr(grdMain.GetCellValue(CCanChange, row))
                Dim districtCode As String = CStr(grdMain.GetCellValue(CDistrict, row))

                If selected = True Then
                    If changeable <> "Y" Then

                        ' Example: if district 4 is checked and its CanChange is "N", the message
                        ' names district 4 and nothing at all is copied, even for other valid
                        ' rows.
                        MsgBox("You cannot copy district " & districtCode & ", it already exist in the fiscal year.", , "")
                        Return False

                    End If
                End If

            Next

            Return True

        Catch ex As Exception
            'do nothing
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Builds the caption from the main form's selected district and its name in the districts
    ''' dictionary. The year shown is one more than the global year. Errors are ignored, so a
    ''' failure leaves the previous caption.
    ''' </summary>
    Private Sub UpdateFormCaption()
        Try
            ' A blank district object is used when the selected district is not in the dictionary.
            ' Its Name then stays Nothing and the name part of the caption stays empty.
            Dim masterfile As PERPAY.DISTRICT = New PERPAY.DISTRICT(Nothing)
            Dim DistrictNo As String
            Dim DistrictName As String = ""

            ' The district part comes from the main form's selection, not from any row in this
            ' grid.
            DistrictNo = _MainForm.SelectedDistrict
            If _DistrictsDictionary.ContainsKey(DistrictNo) Then
                masterfile = CType(_DistrictsDictionary(DistrictNo), PERPAY.DISTRICT)
            End If
            ' When the name is Nothing, DistrictName keeps its "" default, so the code is still
            ' followed by " - ".
            If masterfile.Name IsNot Nothing Then
                DistrictName = masterfile.Name
            End If

            ' Example: selected district "12" with the name "North" becomes "12 - North". An
            ' unknown district "12" becomes "12 - ".
            DistrictNo += " - " + DistrictName

            Dim FormCaption As String = "Copy Employer Settings to " & CStr(_GlobalYear + 1).ToString


            'Only update caption if the form is not minimized, otherwise the minimized
            'form gets redrawn incorrectly
            If Me.WindowState <> FormWindowState.Minimized Then
                ' The full caption, including the district text, is set only when the window is
                ' not minimized. When minimized, only the plain title is written to Text.
                CoreRoutines.SetupFormCaption(Me, FormCaption, DistrictNo, "TELTANOR/OASIS")
            Else
                Me.Text = FormCaption
            End If
        Catch ex As Exception
            'do nothing
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Assigns the icons and tooltips for the window, the menu items and the toolbar buttons from
    ''' the shared icon set. Toolbar images are converted to bitmaps.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()

        ' Format window icon
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        ' Configure Main Menu Image Conversions.
        ' File Menu.
        Me.tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()

        ' Configure Toolbar Image Conversions.
        ' Close button (Must be bitmap to appear correctly.).
        Me.tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()

        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"

        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        Me.tsbPrintScreen.ToolTipText = "Print Screen [F11]"

        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()

        ' The shortcut keys appear only in the tooltip text.
        Me.tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        Me.tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap()

        Me.tsmGridOutput.ToolTipText = "Grid Output"
        Me.tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap()


    End Sub

#End Region

End Class
