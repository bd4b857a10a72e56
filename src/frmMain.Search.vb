Imports TELTANORSystem.GUI.Controls

' frmMain's employee search: the search bar and results grid (grdResults) under the district box,
' the picked row as SelectedEmployee (the employee screens open on it), the advanced searches
' (frmEmployeeAdvancedSearchEx, and the older frmEmployeeAdvancedSearch) that hand their spec to
' InvokeSearch, their saved searches, and the Employee menu with the search dialogs.
Partial Class frmMain

    ''' <summary>
    ''' The search bar docks along the top of the split container's second panel and gets its six
    ''' controls in frmMain_LoadSearch; the positions below are relative to this panel.
    ''' </summary>
    Friend WithEvents pnlSearch As New Panel With {.Name = "pnlSearch", .Dock = DockStyle.Top, .Height = 34}
    ''' <summary>
    ''' The order of the items added at load matters: btnSearch_Click maps SelectedIndex 0 to 3 onto
    ''' last name, first name, SSN and external reference in that same order.
    ''' </summary>
    Friend WithEvents cboSearchBy As New ComboBox With {.Name = "cboSearchBy", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(8, 6), .Width = 130}
    Friend WithEvents txtSearch As New TextBox With {.Name = "txtSearch", .Location = New Point(144, 6), .Width = 190}
    Friend WithEvents btnSearch As New Button With {.Name = "btnSearch", .Text = "&Search", .Location = New Point(340, 4), .Width = 70}
    Friend WithEvents btnAdvancedSearch As New Button With {.Name = "btnAdvancedSearch", .Text = "&Advanced...", .Location = New Point(414, 4), .Width = 84}
    ''' <summary>
    ''' When checked, searches use TermFlag Both, and ActiveOnly otherwise; changing it runs
    ''' SearchConstraintChanged, which may search again.
    ''' </summary>
    Friend WithEvents chkTerminated As New CheckBox With {.Name = "chkTerminated", .Text = "Include terminated", .Location = New Point(506, 8), .AutoSize = True}
    ''' <summary>
    ''' This box is the cumulative-mode switch behind IsCumulativeSearchMode; its state is restored
    ''' from SettingsAddToGrid at load and written back on every change.
    ''' </summary>
    Friend WithEvents chkAddToGrid As New CheckBox With {.Name = "chkAddToGrid", .Text = "Add to list", .Location = New Point(636, 8), .AutoSize = True}
    ''' <summary>
    ''' Each row's Tag holds the EMP_DATA the row was built from; GridKeys, PickRow and the
    ''' current-cell handler cast it back, so every row added must get one.
    ''' </summary>
    Friend WithEvents grdResults As New TELTANORGridNET With {.Name = "grdResults", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False}

    ''' <summary>
    ''' The menu items are built here and hooked into the menu strip at load; Control+F opens the
    ''' advanced search and F5 refreshes the list.
    ''' </summary>
    Friend WithEvents mnuEmployee As New ToolStripMenuItem("&Employee") With {.Name = "mnuEmployee"}
    Friend WithEvents mnuEmployeeAdvancedSearch As New ToolStripMenuItem("&Advanced Search...") With {.ShortcutKeys = Keys.Control Or Keys.F}
    Friend WithEvents mnuEmployeeClassicSearch As New ToolStripMenuItem("Advanced Search (&Classic)...")
    Friend WithEvents mnuEmployeeOpen As New ToolStripMenuItem("&Open Employee 1095-C")
    Friend WithEvents mnuEmployeePrevNames As New ToolStripMenuItem("&Previous Names...")
    Friend WithEvents mnuEmployeeFromRecent As New ToolStripMenuItem("Copy &Recently Viewed Employees to List...")
    Friend WithEvents mnuEmployeeLoadIDs As New ToolStripMenuItem("&Load Employee IDs into List...")
    Friend WithEvents mnuEmployeeRefresh As New ToolStripMenuItem("Re&fresh List") With {.ShortcutKeys = Keys.F5}
    Friend WithEvents mnuEmployeeRefreshOptions As New ToolStripMenuItem("Refresh &Options...")
    Friend WithEvents mnuEmployeeClear As New ToolStripMenuItem("&Clear List")
    Friend WithEvents mnuHelpSearch As New ToolStripMenuItem("Employee &Search Help")

    ''' <summary>
    ''' Both search windows are cached and built again only when missing or disposed, so a reopened
    ''' window keeps its last state.
    ''' </summary>
    Private _AdvancedSearchForm As frmEmployeeAdvancedSearchEx
    Private _ClassicSearchForm As frmEmployeeAdvancedSearch
    ''' <summary>
    ''' Holds either an EMPLOYEE_SEARCH_SPEC or an EMPLOYEE_SEARCH_SPEC_EX; RefreshResults tells the
    ''' two apart by type, and Nothing means no search has run yet.
    ''' </summary>
    Private _LastSearch As Object
    ''' <summary>
    ''' True while rows are cleared or added, so grdResults_CurrentCellChanged does not pick
    ''' employees mid-fill.
    ''' </summary>
    Private _FillingGrid As Boolean

    ' The results grid's columns: name, header, width setting.
    Private ReadOnly Property ResultColumns As String(,)
        Get
            ' The rows must stay in the order of the values in AddEmployeesToGrid's Rows.Add call;
            ' the width settings are strings, and a non-numeric one becomes 60 at load.
            Return {{"Di", "Di", "30"}, {"Name", "Name", SettingsMainFormGridColNameWidth}, {"ID", "ID", SettingsMainFormGridColIDWidth},
                    {"ExtRef", "Ext Ref", "60"}, {"G", "G", SettingsMainFormGridColGWidth}, {"TY", "Ty", SettingsMainFormGridColTYWidth},
                    {"Site", "Site", SettingsMainFormGridColSiteWidth}, {"BU", "BU", SettingsMainFormGridColBUWidth},
                    {"RC", "RC", SettingsMainFormGridColRCWidth}, {"LG", "LG", SettingsMainFormGridColLGWidth},
                    {"Terminated", "Terminated", SettingsMainFormGridColTerminatedWidth}, {"WorkPhone", "Work Phone", SettingsMainFormGridColWorkPhoneWidth}}
        End Get
    End Property

    ''' <summary>
    ''' Setting this changes the checkbox itself, which raises CheckedChanged and so also updates
    ''' SettingsAddToGrid.
    ''' </summary>
    Friend Property IsCumulativeSearchMode As Boolean
        Get
            Return chkAddToGrid.Checked
        End Get
        Set(value As Boolean)
            chkAddToGrid.Checked = value
        End Set
    End Property

    Friend ReadOnly Property RecentlyViewedEmployeesListMgr As RecentlyViewedEmployeesManager
        Get
            Return _RecentlyViewedEmployeesMgr
        End Get
    End Property

    ''' <summary>
    ''' Builds the search bar, grid columns and Employee menu at load, then clears empty
    ''' saved-search names and reads the classic search names from the server.
    ''' </summary>
    Private Sub frmMain_LoadSearch(sender As Object, e As EventArgs) Handles MyBase.Load
        cboSearchBy.Items.AddRange({"Last name", "First name", "SSN", "External reference"})
        cboSearchBy.SelectedIndex = 0
        pnlSearch.Controls.AddRange({cboSearchBy, txtSearch, btnSearch, btnAdvancedSearch, chkTerminated, chkAddToGrid})
        scMain.Panel2.Controls.Add(pnlSearch)
        ' pnlSearch and then grdResults are brought to the front, so grdResults is the front-most
        ' control and is docked last: its Fill takes only the space the top-docked search bar
        ' leaves.
        scMain.Panel2.Controls.Add(grdResults)
        pnlSearch.BringToFront()
        grdResults.BringToFront()
        Dim cols As String(,) = ResultColumns
        For i As Integer = 0 To cols.GetUpperBound(0)
            grdResults.Columns.Add(cols(i, 0), cols(i, 1))
            ' For example, a width setting of "120" gives 120 pixels, and an empty or non-numeric
            ' one gives 60.
            grdResults.Columns(i).Width = If(IsNumeric(cols(i, 2)), CInt(cols(i, 2)), 60)
        Next
        chkAddToGrid.Checked = SettingsAddToGrid
        ' The queue size is set only if it is not already set; Val of an empty or non-numeric
        ' setting is 0, and Math.Max then makes the size 1.
        If RecentlyViewedEmployeesListMgr.SubQueueSize <= 0 Then RecentlyViewedEmployeesListMgr.SubQueueSize = Math.Max(1, CInt(Val(SettingsNumberOfRecentlyViewedEmployees)))
        ' Pressing Enter anywhere on the form runs btnSearch_Click.
        AcceptButton = btnSearch

        mnuEmployee.DropDownItems.AddRange({mnuEmployeeAdvancedSearch, mnuEmployeeClassicSearch, New ToolStripSeparator, mnuEmployeeOpen, mnuEmployeePrevNames,
                                            New ToolStripSeparator, mnuEmployeeFromRecent, mnuEmployeeLoadIDs, New ToolStripSeparator,
                                            mnuEmployeeRefresh, mnuEmployeeRefreshOptions, mnuEmployeeClear})
        ' Puts Employee right after File; IndexOf returns -1 if mnuFile is not in the strip, which
        ' inserts at position 0.
        msMain.Items.Insert(msMain.Items.IndexOf(mnuFile) + 1, mnuEmployee)
        mnuHelp.DropDownItems.Insert(0, mnuHelpSearch)

        ' A saved search whose name was cleared is no saved search.
        If SettingsAdvancedSearch1XName = "" Then SettingsAdvancedSearch1XName = Nothing
        If SettingsAdvancedSearch2XName = "" Then SettingsAdvancedSearch2XName = Nothing
        If SettingsAdvancedSearch3XName = "" Then SettingsAdvancedSearch3XName = Nothing
        If SettingsAdvancedSearch4XName = "" Then SettingsAdvancedSearch4XName = Nothing
        If SettingsAdvancedSearch5XName = "" Then SettingsAdvancedSearch5XName = Nothing
        If SettingsAdvancedSearch6XName = "" Then SettingsAdvancedSearch6XName = Nothing
        If SettingsAdvancedSearch7XName = "" Then SettingsAdvancedSearch7XName = Nothing
        If SettingsAdvancedSearch8XName = "" Then SettingsAdvancedSearch8XName = Nothing
        If SettingsAdvancedSearch9XName = "" Then SettingsAdvancedSearch9XName = Nothing
        If SettingsAdvancedSearch10XName = "" Then SettingsAdvancedSearch10XName = Nothing
        ' Reads ADVSEARCHNAM1 to ADVSEARCHNAM10 with an empty default; SetClassicSearchName turns
        ' an empty name into Nothing.
        For i As Integer = 1 To 10
            SetClassicSearchName(i, QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAM" & i.ToString, ""))
        Next
    End Sub

#Region "Searching"
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim value As String = Trim(txtSearch.Text)
        ' A blank search (spaces only) goes no further than a status prompt and keeps the last
        ' results.
        If value = "" Then
            DisplayStatus("Enter a name, SSN or external reference to search for.")
            txtSearch.Focus()
            Exit Sub
        End If
        Dim spec As New Employee.EMPLOYEE_SEARCH_SPEC
        spec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
        spec.District = SelectedDistrict
        ' Math.Max turns a missing selection (-1) into 0, so the search falls back to last name.
        spec.SearchCategory = {Employee.EMP_SEARCH_CATEGORY.SearchByLastName, Employee.EMP_SEARCH_CATEGORY.SearchByFirstName,
                               Employee.EMP_SEARCH_CATEGORY.SearchBySSN, Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference}(Math.Max(cboSearchBy.SelectedIndex, 0))
        spec.Value = value
        spec.TermFlag = If(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly)
        spec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
        ' The search is tied to the user's current year.
        spec.FiscalYear = TELTANORClass.UserYear
        InvokeSearch(Me, spec)
    End Sub

    ''' <summary>
    ''' A simple spec is kept as it is; RefreshResults later rewrites its TermFlag and passes it
    ''' back here.
    ''' </summary>
    Friend Sub InvokeSearch(sender As Object, spec As Employee.EMPLOYEE_SEARCH_SPEC)
        _LastSearch = spec
        ShowSearchResults(Employee.Search(EntryPoint._MySocketProxy, spec))
    End Sub

    Friend Sub InvokeSearch(sender As Object, spec As Employee.EMPLOYEE_SEARCH_SPEC_EX)
        ' The extended spec is kept as the result of its Clone, not as the caller's spec object.
        _LastSearch = spec.Clone
        ShowSearchResults(Employee.Search(EntryPoint._MySocketProxy, spec))
    End Sub

    ' The list is replaced, or added to in cumulative mode (an employee already listed is not added twice).
    Private Sub ShowSearchResults(found() As Employee.EMP_DATA)
        ' Outside cumulative mode the list is cleared before the result is checked, so a search
        ' that finds no one leaves an empty list.
        If Not IsCumulativeSearchMode Then ClearResults()
        If found Is Nothing OrElse found.Length = 0 Then
            DisplayStatus("No employees match the search.")
            Exit Sub
        End If
        ' For example, 5 found with 2 new in cumulative mode shows "5 employees found, 2 added to
        ' the list."; outside cumulative mode the second part is left out.
        Dim added As Integer = AddEmployeesToGrid(found)
        DisplayStatus(found.Length.ToString & If(found.Length = 1, " employee", " employees") & " found" &
                      If(IsCumulativeSearchMode, ", " & added.ToString & " added to the list", "") & ".")
        ' Picks the current row if there is one, else the first. In cumulative mode this keeps the
        ' user's place, and it adds the picked employee to the recently viewed queue.
        If grdResults.Rows.Count > 0 Then PickRow(If(grdResults.CurrentRow Is Nothing, 0, grdResults.CurrentRow.Index))
    End Sub

    Private Sub ClearResults()
        ' Clearing rows moves the current cell; the flag stops that from re-picking an employee.
        _FillingGrid = True
        grdResults.Rows.Clear()
        _FillingGrid = False
        ' The pool is emptied together with the grid so the screens page only through listed
        ' employees; an empty array is then added to it.
        EmployeeLoader.ClearEmployeePool()
        EmployeeLoader.AddEmployeeArrayToPool(New Employee() {})
    End Sub

    Private Function GridKeys() As HashSet(Of String)
        ' Builds the set of DI0SSN keys in the grid from each row's Tag, so listed employees can
        ' be recognised in O(1).
        Return New HashSet(Of String)(grdResults.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.Tag, Employee.EMP_DATA).DI0SSNKey))
    End Function

    ' Adds the employees not yet listed, and to the employee pool the screens page through; returns how many were added.
    Friend Function AddEmployeesToGrid(emps() As Employee.EMP_DATA) As Integer
        Dim listed As HashSet(Of String) = GridKeys()
        Dim added As New List(Of Employee)
        _FillingGrid = True
        For Each ed As Employee.EMP_DATA In emps
            ' HashSet.Add returns False for a key already present, so this skips invalid records,
            ' employees already listed and repeats within the same array.
            If Not ed.IsValidEmployee OrElse Not listed.Add(ed.DI0SSNKey) Then Continue For
            Dim phone As String = ""
            ' The phone column stays empty when the work phone has no number.
            If ed.WorkPhone.Number.Number IsNot Nothing Then phone = ed.WorkPhone.Number.ToString
            ' The values follow the column order of ResultColumns; the Terminated column shows the
            ' term date as MM/dd/yyyy only when TermFlag is "T".
            Dim idx As Integer = grdResults.Rows.Add(Trim(ed.District), Employee.getDisplayedName(ed), ed.SSN, Trim(ed.ExtRef),
                                                     modGlobal.GenderInfoToString(ed.Gender), Trim(ed.EmpType), Trim(ed.WorkLocation),
                                                     Trim(ed.BargainingUnit), Trim(ed.ReportCode), Trim(ed.LeaveGroup),
                                                     If(ed.TermFlag = "T", ed.TermDate.ToString("MM/dd/yyyy"), ""), phone)
            grdResults.Rows(idx).Tag = ed
            added.Add(Employee.FromStructure(ed))
        Next
        _FillingGrid = False
        ' Only the newly added employees join the pool; the return value drives the status
        ' messages and GridImportStatus.TotalImported.
        EmployeeLoader.AddEmployeeArrayToPool(added.ToArray)
        Return added.Count
    End Function

    ' Constraints changed (terminated box, district): the refresh options say whether the list is searched again.
    Private Sub SearchConstraintChanged(sender As Object, e As EventArgs) Handles chkTerminated.CheckedChanged
        ' Nothing to redo without a previous search or with an empty list.
        If _LastSearch Is Nothing OrElse grdResults.Rows.Count = 0 Then Exit Sub
        Dim settings As EmployeeSearchManager.SearchRefreshSettings = EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings
        ' With no refresh settings available, a change always searches again.
        Dim refresh As Boolean = True
        If settings IsNot Nothing Then
            Select Case settings.RefreshBehavior
                Case EmployeeSearchManager.RefreshSetting.NeverRefresh
                    refresh = False
                Case EmployeeSearchManager.RefreshSetting.Ask
                    refresh = MessageBox.Show("Search again with the changed constraints?", TELTANORGlobal.ApplicationFriendlyName,
                                              MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
                Case EmployeeSearchManager.RefreshSetting.RefreshWithConstraint
                    ' For example, with RefreshUpto at 50 a list of 80 rows is left as it is,
                    ' while 40 rows are searched again.
                    refresh = grdResults.Rows.Count <= settings.RefreshUpto
            End Select
        End If
        If refresh Then RefreshResults()
    End Sub

    ' Runs the last search again, with the terminated box as it is now.
    Friend Sub RefreshResults()
        ' Each branch rewrites TermFlag from the terminated box and then calls the matching
        ' InvokeSearch overload, which stores the spec again as _LastSearch.
        If TypeOf _LastSearch Is Employee.EMPLOYEE_SEARCH_SPEC Then
            Dim spec As Employee.EMPLOYEE_SEARCH_SPEC = CType(_LastSearch, Employee.EMPLOYEE_SEARCH_SPEC)
            spec.TermFlag = If(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly)
            InvokeSearch(Me, spec)
        ElseIf TypeOf _LastSearch Is Employee.EMPLOYEE_SEARCH_SPEC_EX Then
            Dim spec As Employee.EMPLOYEE_SEARCH_SPEC_EX = CType(_LastSearch, Employee.EMPLOYEE_SEARCH_SPEC_EX)
            spec.TermFlag = If(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly)
            InvokeSearch(Me, spec)
        End If
    End Sub
#End Region

#Region "Picking an employee"
    Friend Sub PickRow(rowIndex As Integer)
        ' Indexes outside the grid are ignored, so callers may pass 0 for an empty grid.
        If rowIndex < 0 OrElse rowIndex >= grdResults.Rows.Count Then Exit Sub
        grdResults.GoToRow(rowIndex)
        Dim ed As Employee.EMP_DATA = CType(grdResults.Rows(rowIndex).Tag, Employee.EMP_DATA)
        ' SelectedEmployee is what the employee screens and Employee menu dialogs open on; the
        ' recently viewed queue gets the same employee as an Employee object.
        SelectedEmployee = ed
        RecentlyViewedEmployeesListMgr.EnqueueEmployee(Employee.FromStructure(ed))
    End Sub

    Private Sub grdResults_CurrentCellChanged(sender As Object, e As EventArgs) Handles grdResults.CurrentCellChanged
        ' Skips rows changed during a fill and the moment no row is current.
        If _FillingGrid OrElse grdResults.CurrentRow Is Nothing Then Exit Sub
        Dim ed As Employee.EMP_DATA = CType(grdResults.CurrentRow.Tag, Employee.EMP_DATA)
        ' Picks only when the key differs from the current employee, so moving between cells of
        ' one row does not add the employee to the recently viewed queue again.
        If _SelectedEmployee.DI0SSNKey <> ed.DI0SSNKey Then PickRow(grdResults.CurrentRow.Index)
    End Sub

    Private Sub grdResults_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdResults.CellDoubleClick
        ' Double-clicking a column header gives row -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        PickRow(e.RowIndex)
        ' The row is picked first so the OP09 screen opens on this employee.
        OpenLinkNode(FindLinkNode("OP09"))
    End Sub

    Private Sub mnuEmployeeOpen_Click(sender As Object, e As EventArgs) Handles mnuEmployeeOpen.Click
        If Not HasPickedEmployee() Then Exit Sub
        OpenLinkNode(FindLinkNode("OP09"))
    End Sub

    Private Function HasPickedEmployee() As Boolean
        ' An employee counts as picked when the selected record has a non-blank SSN.
        If Trim(_SelectedEmployee.SSN) = "" Then
            DisplayStatus("Search for an employee and pick one from the list first.")
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Advanced searches"
    Friend ReadOnly Property AdvancedSearchForm As frmEmployeeAdvancedSearchEx
        Get
            If _AdvancedSearchForm Is Nothing OrElse _AdvancedSearchForm.IsDisposed Then _AdvancedSearchForm = New frmEmployeeAdvancedSearchEx
            Return _AdvancedSearchForm
        End Get
    End Property

    Private Sub btnAdvancedSearch_Click(sender As Object, e As EventArgs) Handles btnAdvancedSearch.Click, mnuEmployeeAdvancedSearch.Click
        ' The toolbar button and the Control+F menu item share this handler.
        AdvancedSearchForm.ShowForm(Me, False)
    End Sub

    Private Sub mnuEmployeeClassicSearch_Click(sender As Object, e As EventArgs) Handles mnuEmployeeClassicSearch.Click
        If _ClassicSearchForm Is Nothing OrElse _ClassicSearchForm.IsDisposed Then _ClassicSearchForm = New frmEmployeeAdvancedSearch
        _ClassicSearchForm.ShowForm(Me, False)
    End Sub

    ' The saved searches of frmEmployeeAdvancedSearchEx: names ADVSEARCHNAMx1..10, spec texts ADVSEARCHVAx1..10.
    ' The named ones are written first, so the slots stay in the order the saved-search list shows.
    Friend Sub SaveAdvancedSearchesX()
        Dim names As New List(Of String)({SettingsAdvancedSearch1XName, SettingsAdvancedSearch2XName, SettingsAdvancedSearch3XName, SettingsAdvancedSearch4XName,
                                          SettingsAdvancedSearch5XName, SettingsAdvancedSearch6XName, SettingsAdvancedSearch7XName, SettingsAdvancedSearch8XName,
                                          SettingsAdvancedSearch9XName, SettingsAdvancedSearch10XName})
        Dim values As New List(Of String)({SettingsAdvancedSearch1XValue, SettingsAdvancedSearch2XValue, SettingsAdvancedSearch3XValue, SettingsAdvancedSearch4XValue,
                                           SettingsAdvancedSearch5XValue, SettingsAdvancedSearch6XValue, SettingsAdvancedSearch7XValue, SettingsAdvancedSearch8XValue,
                                           SettingsAdvancedSearch9XValue, SettingsAdvancedSearch10XValue})
        ' Suffix 3 makes slot 3's value key ADVSEARCHVAx3, the same pattern as every other slot.
        SaveSearchSlots(names, values, "ADVSEARCHNAMx", "ADVSEARCHVAx", 3)
        ' The compacted lists are copied back so the in-memory slots match the order just saved.
        SettingsAdvancedSearch1XName = names(0) : SettingsAdvancedSearch1XValue = values(0)
        SettingsAdvancedSearch2XName = names(1) : SettingsAdvancedSearch2XValue = values(1)
        SettingsAdvancedSearch3XName = names(2) : SettingsAdvancedSearch3XValue = values(2)
        SettingsAdvancedSearch4XName = names(3) : SettingsAdvancedSearch4XValue = values(3)
        SettingsAdvancedSearch5XName = names(4) : SettingsAdvancedSearch5XValue = values(4)
        SettingsAdvancedSearch6XName = names(5) : SettingsAdvancedSearch6XValue = values(5)
        SettingsAdvancedSearch7XName = names(6) : SettingsAdvancedSearch7XValue = values(6)
        SettingsAdvancedSearch8XName = names(7) : SettingsAdvancedSearch8XValue = values(7)
        SettingsAdvancedSearch9XName = names(8) : SettingsAdvancedSearch9XValue = values(8)
        SettingsAdvancedSearch10XName = names(9) : SettingsAdvancedSearch10XValue = values(9)
    End Sub

    ' The older search's saved searches: names ADVSEARCHNAM1..10, spec texts ADVSEARCHVAL1..10 (slot 3 is the
    ' key "ADVSEARCHVAL31" its loader reads).
    Friend Sub SaveAdvancedSearches()
        Dim names As New List(Of String)({SettingsAdvancedSearch1Name, SettingsAdvancedSearch2Name, SettingsAdvancedSearch3Name, SettingsAdvancedSearch4Name,
                                          SettingsAdvancedSearch5Name, SettingsAdvancedSearch6Name, SettingsAdvancedSearch7Name, SettingsAdvancedSearch8Name,
                                          SettingsAdvancedSearch9Name, SettingsAdvancedSearch10Name})
        Dim values As New List(Of String)({SettingsAdvancedSearch1Value, SettingsAdvancedSearch2Value, SettingsAdvancedSearch3Value, SettingsAdvancedSearch4Value,
                                           SettingsAdvancedSearch5Value, SettingsAdvancedSearch6Value, SettingsAdvancedSearch7Value, SettingsAdvancedSearch8Value,
                                           SettingsAdvancedSearch9Value, SettingsAdvancedSearch10Value})
        ' Suffix 31 writes slot 3's value under ADVSEARCHVAL31 instead of ADVSEARCHVAL3.
        SaveSearchSlots(names, values, "ADVSEARCHNAM", "ADVSEARCHVAL", 31)
        ' SetClassicSearchName also turns an empty name into Nothing.
        For i As Integer = 1 To 10
            SetClassicSearchName(i, names(i - 1))
        Next
        SettingsAdvancedSearch1Value = values(0) : SettingsAdvancedSearch2Value = values(1) : SettingsAdvancedSearch3Value = values(2)
        SettingsAdvancedSearch4Value = values(3) : SettingsAdvancedSearch5Value = values(4) : SettingsAdvancedSearch6Value = values(5)
        SettingsAdvancedSearch7Value = values(6) : SettingsAdvancedSearch8Value = values(7) : SettingsAdvancedSearch9Value = values(8)
        SettingsAdvancedSearch10Value = values(9)
    End Sub

    ' Compacts the named slots to the front and writes all ten (an unnamed slot gets an empty name).
    Private Sub SaveSearchSlots(names As List(Of String), values As List(Of String), nameKey As String, valueKey As String, slot3Suffix As Integer)
        ' Keeps the name and value pairs of named slots in their order: names {A, Nothing, C, "",
        ' ...} give kept [A, C].
        Dim kept = Enumerable.Range(0, names.Count).Where(Function(i) Not String.IsNullOrEmpty(names(i))).Select(Function(i) New String() {names(i), values(i)}).ToList()
        For i As Integer = 0 To names.Count - 1
            ' After compaction the example becomes names {A, C, Nothing, ...}; slots past the kept
            ' count lose both name and value.
            names(i) = If(i < kept.Count, kept(i)(0), Nothing)
            values(i) = If(i < kept.Count, kept(i)(1), Nothing)
            ' An unnamed slot is stored with an empty name, so all ten name keys are written on
            ' every save.
            QSSXDSProxy.AddSettingsUpdate("GENERAL", nameKey & (i + 1).ToString, If(names(i), ""), "Saved search name", False)
            ' Only named slots have their value written; slot 3 (index 2) uses the given suffix
            ' instead of 3.
            If names(i) IsNot Nothing Then _MyLargeStringSaver.SaveLargeStringSetting("GENERAL", valueKey & If(i = 2, slot3Suffix.ToString, (i + 1).ToString), values(i))
        Next
        ' All ten name updates are queued first and sent in one UpdateSettings call.
        QSSXDSProxy.UpdateSettings()
    End Sub

    Private Sub SetClassicSearchName(i As Integer, name As String)
        ' Nothing = "" is True in Visual Basic, so empty and Nothing names both end up as Nothing;
        ' an index outside 1 to 10 changes nothing.
        If name = "" Then name = Nothing
        Select Case i
            Case 1 : SettingsAdvancedSearch1Name = name
            Case 2 : SettingsAdvancedSearch2Name = name
            Case 3 : SettingsAdvancedSearch3Name = name
            Case 4 : SettingsAdvancedSearch4Name = name
            Case 5 : SettingsAdvancedSearch5Name = name
            Case 6 : SettingsAdvancedSearch6Name = name
            Case 7 : SettingsAdvancedSearch7Name = name
            Case 8 : SettingsAdvancedSearch8Name = name
            Case 9 : SettingsAdvancedSearch9Name = name
            Case 10 : SettingsAdvancedSearch10Name = name
        End Select
    End Sub
#End Region

#Region "Employee menu dialogs"
    Private Sub mnuEmployeePrevNames_Click(sender As Object, e As EventArgs) Handles mnuEmployeePrevNames.Click
        If Not HasPickedEmployee() Then Exit Sub
        Dim ed As Employee.EMP_DATA = _SelectedEmployee
        ' The district is padded to two digits ("5" becomes "05"), and the dialog only views
        ' previous names.
        Using frm As New frmPrevNames(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.ViewOnlyMode, ed, Trim(ed.District).PadLeft(2, "0"c))
            frm.ShowDialog(Me)
        End Using
    End Sub

    ' The recently viewed employees, checked into the list (or replacing it) as the dialog's "Add to grid" box says.
    Private Sub mnuEmployeeFromRecent_Click(sender As Object, e As EventArgs) Handles mnuEmployeeFromRecent.Click
        ' The candidates are the values of the recently viewed queue's dictionary.
        Dim recent() As Employee = RecentlyViewedEmployeesListMgr.GetSubQueueAsDictionary.Values.ToArray
        If recent.Length = 0 Then
            DisplayStatus("No employees have been viewed yet.")
            Exit Sub
        End If
        Using dlg As New dlgCopyEmployeesFromListToGrid
            dlg.LaunchEmployeeSelector(Me, EventArgs.Empty, recent)
            If dlg.DialogResult = DialogResult.OK AndAlso dlg.SelectedEmployees IsNot Nothing Then
                ' Unless the dialog's "Add to grid" box is checked, the list is replaced.
                If Not dlg.SelectedAddToGrid Then ClearResults()
                Dim added As Integer = AddEmployeesToGrid(dlg.SelectedEmployees)
                ' For example, 3 selected with 1 already listed shows "2 of 3 selected employees
                ' added to the list."
                DisplayStatus(added.ToString & " of " & dlg.SelectedEmployees.Length.ToString & " selected employees added to the list.")
            End If
        End Using
    End Sub

    Private Sub mnuEmployeeLoadIDs_Click(sender As Object, e As EventArgs) Handles mnuEmployeeLoadIDs.Click
        Dim text As String = InputBox("Employee IDs (district + SSN), separated by commas:", "Load Employee IDs")
        If Trim(text) = "" Then Exit Sub
        Using dlg As New dlgImportErrors
            ' IDs may be separated by commas, semicolons, spaces, tabs or line breaks; empty
            ' pieces are dropped before LoadEmployeeIDs sees them.
            dlg.DisplayData(Me, LoadEmployeeIDs(text.Split({","c, ";"c, " "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)))
        End Using
    End Sub

    ' Loads employees into the list by ID (district + SSN, 11 digits, or 12 as DI0SSN): an ID that is not
    ' such a number or names no employee is invalid, one already listed (or given twice) a duplicate,
    ' one in a district the user may not open inaccessible.
    Friend Function LoadEmployeeIDs(ids() As String) As GridImportStatus
        ' Each of the three tables has one string column with the IDs as the user typed them.
        Dim status As New GridImportStatus With {.DuplicateDataTable = IDTable(), .InvalidDiSSNDataTable = IDTable(), .InAccessibleDataTable = IDTable()}
        Dim listed As HashSet(Of String) = GridKeys()
        Dim wanted As New Dictionary(Of String, String)
        For Each id As String In ids
            status.TotalRequested += 1
            Dim digits As String = New String(id.Where(Function(c) Char.IsDigit(c)).ToArray)
            Dim key As String = Nothing
            ' Only digits and hyphens are allowed, and the hyphens are then ignored:
            ' "01-123-45-6789" gives 11 digits and the key "010123456789".
            If id.All(Function(c) Char.IsDigit(c) OrElse c = "-"c) Then
                If digits.Length = 11 Then key = digits.Substring(0, 2) & "0" & digits.Substring(2)
                ' A 12-digit ID counts only when its third digit is 0, matching the DI0SSN form
                ' the 11-digit case builds.
                If digits.Length = 12 AndAlso digits(2) = "0"c Then key = digits
            End If
            If key Is Nothing Then
                status.InvalidDiSSNDataTable.Rows.Add(id)
            ElseIf listed.Contains(key) OrElse wanted.ContainsKey(key) Then
                status.DuplicateDataTable.Rows.Add(id)
            ElseIf Not DistrictRecords.HasAccessToDistrict(key.Substring(0, 2)) Then
                status.InAccessibleDataTable.Rows.Add(id)
            Else
                wanted.Add(key, id)
            End If
        Next
        If wanted.Count > 0 Then
            ' All wanted keys go to the server in one request for the user's full year.
            Dim found() As Employee.EMP_DATA = Employee.getEmployeeArray(EntryPoint._MySocketProxy, modGlobal.getFullYear(TELTANORClass.UserYear),
                                                                        wanted.Keys.ToArray, "01", True)
            ' A Nothing reply counts as no employees found, so every wanted ID then becomes
            ' invalid.
            Dim foundKeys As New HashSet(Of String)(If(found, {}).Select(Function(f) f.DI0SSNKey))
            For Each kv As KeyValuePair(Of String, String) In wanted
                If Not foundKeys.Contains(kv.Key) Then status.InvalidDiSSNDataTable.Rows.Add(kv.Value)
            Next
            ' TotalImported counts only rows actually added to the grid.
            If found IsNot Nothing Then status.TotalImported = AddEmployeesToGrid(found)
        End If
        ' The counts are taken from the tables after all IDs are sorted, including those the
        ' server did not find.
        status.DuplicateCount = status.DuplicateDataTable.Rows.Count
        status.InvalidDiSSNCount = status.InvalidDiSSNDataTable.Rows.Count
        status.InAccessibleCount = status.InAccessibleDataTable.Rows.Count
        DisplayStatus(status.TotalImported.ToString & " of " & status.TotalRequested.ToString & " requested employees were loaded.")
        Return status
    End Function

    Private Shared Function IDTable() As DataTable
        Dim dt As New DataTable("EmployeeIDs")
        dt.Columns.Add("Employee ID", GetType(String))
        Return dt
    End Function

    Private Sub mnuEmployeeRefresh_Click(sender As Object, e As EventArgs) Handles mnuEmployeeRefresh.Click
        ' Refreshing needs an earlier search; otherwise only a status message appears.
        If _LastSearch Is Nothing Then DisplayStatus("There is no search to refresh.") Else RefreshResults()
    End Sub

    ' The refresh options are kept with the user's search settings on the server (SEARCHFLD, its length in SEARCHFLDLEN).
    Private Sub mnuEmployeeRefreshOptions_Click(sender As Object, e As EventArgs) Handles mnuEmployeeRefreshOptions.Click
        Using dlg As New dlgSearchRefreshOptions
            dlg.Launch()
            If dlg.DialogResult = DialogResult.OK Then
                ' Saving the search fields info sets the byte count, which is stored next as
                ' SEARCHFLDLEN and sent in one UpdateSettings call.
                EmployeeSearchManager.EmployeeSearchFieldsInfo.SaveEmployeeSearchFieldsInfo()
                QSSXDSProxy.AddSettingsUpdate("GENERAL", "SEARCHFLDLEN", SettingsEmployeeSearchFieldsInfoSavedBytesCount, "Search settings length", False)
                QSSXDSProxy.UpdateSettings()
            End If
        End Using
    End Sub

    Private Sub mnuEmployeeClear_Click(sender As Object, e As EventArgs) Handles mnuEmployeeClear.Click
        ' Empties the grid and the employee pool; the previous search stays, so Refresh can still
        ' run it.
        ClearResults()
        DisplayStatus(Nothing)
    End Sub

    Private Sub mnuHelpSearch_Click(sender As Object, e As EventArgs) Handles mnuHelpSearch.Click
        Using frm As New frmEmpSearchHelp
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub chkAddToGrid_CheckedChanged(sender As Object, e As EventArgs) Handles chkAddToGrid.CheckedChanged
        ' Keeps cumulative mode across sessions; setting IsCumulativeSearchMode also ends up here.
        SettingsAddToGrid = chkAddToGrid.Checked
    End Sub
#End Region

End Class
