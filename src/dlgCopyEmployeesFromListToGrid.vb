' A modal picker that lists employees in a grid with a check column, lets the user tick some of
' them, and hands the ticked ones back to the caller. A caller runs one of the
' LaunchEmployeeSelector overloads, which clears the form, fills one row per employee, ticks every
' row and blocks in ShowDialog. Each row's Tag holds its Employee object, and column 0 holds the
' tick. On return, the checked rows' keys are resolved through Employee.getEmployeeArray into
' SelectedEmployees, with SelectedAddToGrid taken from the check box, and the dialog closes with
' OK. After ShowDialog returns, the caller reads these properties.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports System.Windows.Forms

Public Class dlgCopyEmployeesFromListToGrid
    Private _employeesToLoad As Employee()
    ''' <summary>
    ''' Filled only by a successful return; each launch resets it to Nothing before the dialog
    ''' shows, so a cancelled dialog leaves it Nothing.
    ''' </summary>
    Private _selectedEmployees As Employee.EMP_DATA()
    Private _selectedAddToGrid As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Try
            ' Errors while loading icons are swallowed, so the dialog still opens if an icon
            ' lookup fails.
            SetUpMenuIcons()
        Catch ex As Exception

        End Try

    End Sub
#Region "Form level functions..."
    ''' <summary>
    ''' Each command has a menu item and a toolbar button that share one icon; the tooltips only
    ''' name the shortcut keys.
    ''' </summary>
    Private Sub SetUpMenuIcons()
        Try

            tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
            tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
            tsbClose.ToolTipText = "Close [F12]"
            tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
            tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
            tsbGridOutput.ToolTipText = "Grid Output - [Shift+F11]"
            tsmReturnSelected.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
            tsbReturnSelected.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
            tsbReturnSelected.ToolTipText = "Return Selected Employee(s) - [Ctrl+R]"
            tsmPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
            tsbPrintForm.ToolTipText = "Print this Form [F11]"
            tsbPrintForm.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Puts the form back to its empty state before each launch, so rows from an earlier launch do
    ''' not remain.
    ''' </summary>
    Private Sub ClearForm(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            grdResults.ClearGrid()
            ' The check box defaults to whatever cumulative search mode the main form is in.
            chkAddToGrid.Checked = EntryPoint._mainForm.IsCumulativeSearchMode
            DisplayStatus(String.Empty)

        Catch ex As Exception
            Dim strError As String = ex.Message
        End Try
    End Sub
    Private Sub DisplayStatus(ByVal msg As String)
        Try
            Me.tslStatus.Text = msg
        Catch ex As Exception

        End Try
    End Sub
    Private Sub SelectAll()
        Try
            ' An empty grid returns early, so the loop never runs on no rows; the same guard is in
            ' DeSelectAll and InvertSelection.
            If grdResults.Rows.Count <= 0 Then Return

            For Each row As DataGridViewRow In grdResults.Rows
                grdResults.SetCellValue(0, row.Index, True)
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DeSelectAll()
        Try
            If grdResults.Rows.Count <= 0 Then Return

            For Each row As DataGridViewRow In grdResults.Rows
                grdResults.SetCellValue(0, row.Index, False)
            Next
        Catch ex As Exception

        End Try
    End Sub


    Private Sub InvertSelection()
        Try
            If grdResults.Rows.Count <= 0 Then Return

            For Each row As DataGridViewRow In grdResults.Rows
                ' Reads the current tick in column 0 so each row flips on its own; mixed ticks
                ' stay mixed but reversed.
                Dim isChecked As Boolean = CBool(grdResults.GetCellValue(0, row.Index))
                grdResults.SetCellValue(0, row.Index, Not isChecked)
            Next
        Catch ex As Exception

        End Try
    End Sub
    Public Sub LaunchEmployeeSelector(ByVal sender As Object, ByVal e As System.EventArgs, ByVal employeesToLoad As Employee.EMP_DATA())
        LaunchEmployeeSelector(sender, e, employeesToLoad, False)
    End Sub
    Public Sub LaunchEmployeeSelector(ByVal sender As Object, ByVal e As System.EventArgs, ByVal employeesToLoad As Employee())
        LaunchEmployeeSelector(sender, e, employeesToLoad, False)
    End Sub

    ''' <summary>
    ''' Converts each EMP_DATA record to an Employee, then builds the grid the same way as the
    ''' Employee() overload. A Nothing list returns after clearing the form, without showing the
    ''' dialog.
    ''' </summary>
    Public Sub LaunchEmployeeSelector(ByVal sender As Object, ByVal e As System.EventArgs, ByVal employeesToLoad As Employee.EMP_DATA(), ByVal hideAddToGridCheckBox As Boolean)
        'This function launches the employee selector dialog

        'First, clear the form
        ClearForm(sender, e)
        Dim numOfEmpsToLoad As Integer = 0
        Dim pos As Integer
        If employeesToLoad Is Nothing Then Return

        For Each emp As Employee.EMP_DATA In employeesToLoad
            Dim empObj As Employee = Employee.FromStructure(emp)


            ' ReDim Preserve to 0..n sizes the array to exactly n+1 elements. On the first record
            ' it shrinks any array left from an earlier launch to one slot, which is then
            ' overwritten.
            ReDim Preserve Me.EmployeesToLoad(0 To numOfEmpsToLoad)
            Me.EmployeesToLoad(numOfEmpsToLoad) = empObj
            pos = grdResults.AddRow(New Object() {False, emp.District, Employee.getDisplayedName(emp)})
            ' Rows(numOfEmpsToLoad) matches the row just added only because ClearForm emptied the
            ' grid first, so row indexes start at 0.
            grdResults.Rows(numOfEmpsToLoad).Tag = empObj
            numOfEmpsToLoad += 1
        Next
        ' Every employee starts ticked, so returning at once selects them all.
        SelectAll()

        ' Commits the programmatic tick values before the dialog is shown.
        grdResults.EndEdit()
        Me.chkAddToGrid.Visible = Not hideAddToGridCheckBox

        Me.SelectedEmployees = Nothing
        Me.ShowDialog(EntryPoint._mainForm)
    End Sub

    Public Sub LaunchEmployeeSelector(ByVal sender As Object, ByVal e As System.EventArgs, ByVal employeesToLoad As Employee(), ByVal hideAddToGridCheckBox As Boolean)
        'This function launches the employee selector dialog

        'First, clear the form
        ClearForm(sender, e)

        If employeesToLoad Is Nothing Then Return

        ' The caller's array is kept as given rather than rebuilt as in the EMP_DATA overload.
        Me.EmployeesToLoad = employeesToLoad
        Dim pos As Integer
        Dim rowIndex As Integer = 0
        For Each empObj As Employee In Me.EmployeesToLoad
            pos = grdResults.AddRow(New Object() {False, empObj.District, Employee.getDisplayedName(empObj)})
            grdResults.Rows(rowIndex).Tag = empObj
            rowIndex += 1
        Next
        SelectAll()

        grdResults.EndEdit()
        Me.chkAddToGrid.Visible = Not hideAddToGridCheckBox

        Me.SelectedEmployees = Nothing
        Me.ShowDialog(EntryPoint._mainForm)
    End Sub
#End Region

#Region "Form event handlers..."

    ''' <summary>
    ''' One handler serves all three link labels and picks the action by comparing sender with each
    ''' link.
    ''' </summary>
    Private Sub lnkSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked, lnkDeselectAll.LinkClicked, lnkInverseSelection.LinkClicked
        Try
            If sender Is lnkSelectAll Then
                SelectAll()
            ElseIf sender Is lnkDeselectAll Then
                DeSelectAll()
            ElseIf sender Is lnkInverseSelection Then
                InvertSelection()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click, tsbClose.Click
        ' Cancel leaves SelectedEmployees as Nothing, as set at launch.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub tsbGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGridOutput.Click, tsbGridOutput.Click
        Try
            'We have to do this twice... if we're using the grid for data input...
            grdResults.Columns(0).Visible = False
            grdResults.OutputGrid()
            ' After output, the tick column is shown again and moved back to the first position.
            grdResults.Columns(0).Visible = True
            grdResults.Columns(0).DisplayIndex = 0
        Catch ex As Exception

        End Try

    End Sub
    Private Sub tsmReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmReturnSelected.Click, tsbReturnSelected.Click
        'returns the selected employeeS checked on the grid
        Dim aryEmpSelected As String() = Nothing
        Dim numOfEmpsSelected As Integer = 0

        With grdResults
            Dim empObj As Employee
            If .Rows.Count > 0 Then
                ' Commits a check box the user has just clicked, so its new value is read below.
                .EndEdit()
                For Each row As DataGridViewRow In .Rows
                    If CBool(.GetCellValue(0, row.Index)) Then
                        empObj = TryCast(row.Tag, Employee)
                        If Not empObj Is Nothing Then
                            ' Grows the key array by one per checked row; for example, three
                            ' checked rows give keys at indexes 0, 1 and 2.
                            ReDim Preserve aryEmpSelected(0 To numOfEmpsSelected)
                            aryEmpSelected(numOfEmpsSelected) = empObj.DI0SSNKey
                            numOfEmpsSelected += 1

                        End If
                    End If
                Next
            End If
        End With

        ' With nothing checked, the dialog stays open and shows a prompt instead of closing.
        If numOfEmpsSelected <= 0 Then
            DisplayStatus("Please select one/more employee(s)")
            Return
        End If

        ' Only the keys collected above are sent; the full records are fetched again for the year
        ' derived from TELTANORClass.UserYear.
        Dim aryEmpsResult As Employee.EMP_DATA() = Employee.getEmployeeArray(EntryPoint._MySocketProxy, modGlobal.getFullYear(TELTANORClass.UserYear), aryEmpSelected, "01", True)
        ' A failed lookup also keeps the dialog open, so the user can retry or close.
        If aryEmpsResult Is Nothing Then
            DisplayStatus("There was a problem is resolving selected employee(s)")
            Return
        End If
        Me.SelectedEmployees = aryEmpsResult
        ' The check box is read only on a successful return; on Cancel, SelectedAddToGrid keeps
        ' its earlier value.
        Me.SelectedAddToGrid = Me.chkAddToGrid.Checked
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub tsbPrintForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrint.Click, tsbPrintForm.Click

        Try

            TELTANORFormPrinter.PrintForm(Me, True, True)

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Form-level property procedures..."

    ''' <summary>
    ''' Only the launch methods set this, through the private setter.
    ''' </summary>
    Public Property EmployeesToLoad() As Employee()
        Get
            Return _employeesToLoad
        End Get
        Private Set(ByVal value As Employee())
            _employeesToLoad = value
        End Set
    End Property
    Public Property SelectedAddToGrid() As Boolean
        Get
            Return _selectedAddToGrid
        End Get
        Set(ByVal value As Boolean)
            _selectedAddToGrid = value
        End Set
    End Property

    ''' <summary>
    ''' Also has a private setter, so callers can only read what the return handler stored.
    ''' </summary>
    Public Property SelectedEmployees() As Employee.EMP_DATA()
        Get
            Return _selectedEmployees
        End Get
        Private Set(ByVal value As Employee.EMP_DATA())
            _selectedEmployees = value
        End Set
    End Property
#End Region

End Class
