' Builds the option lists, toolbar images, master-file tables and saved presets for a report form
' whose job is submitted through SaveData. The Populate methods each bind a small code/description
' DataTable to one combo box, and SavePresets later reads those selected codes back as preset
' tags. SynchronizeMasterFilesEx queues requests for the employee type and bargaining unit tables
' only when they are empty, and sets __XDSBusy. _XDSCB_DoneGettingMFEx then loads or reuses those
' tables, reshapes their columns and clears __XDSBusy. Pay codes come from GetNonXDSMasterfileData
' through a per-district cache. GetNewReportFormatCode turns the letter format codes of
' PopulateReportFormatsOld into the numeric codes of PopulateReportFormats.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases

Partial Public Class frmOP10
    Inherits VirtualReportForm

    ''' <summary>
    ''' Only images and tooltips are set here. The shortcut keys shown in the tooltips are not bound
    ''' by this method, so changing a key means changing its handler and its tooltip text together.
    ''' The reset menu item uses a different icon from the reset toolbar button.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        'tool bar buttons:
        With Me.tsbSaveReportPreset
            .Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
            .ToolTipText = "Save report preset [Ctrl+A]"
        End With
        With Me.tsbRetrieveReportPreset
            .Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
            .ToolTipText = "Retrieve report preset [Ctrl+T]"
        End With
        With Me.tsbPrintScreen
            .Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
            .ToolTipText = "Print screen [F11]"
        End With
        With Me.tsbUndoChanges
            .Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
            .ToolTipText = "Undo changes [Ctrl+U]"
        End With
        With Me.tsbReset
            .Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
            .ToolTipText = "Clear Screen [Shift+F1]"
        End With
        With Me.tsbSubmitJob
            .Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
            .ToolTipText = "Submit job [Ctrl+S]"
        End With

        'menu
        With Me.tsmSaveReportPreset
            .Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        End With
        With Me.tsmRetrieveReportPreset
            .Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        End With
        With Me.tsmPrintScreen
            .Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        End With
        With Me.tsmUndoChanges
            .Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        End With
        With Me.tsmReset
            .Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        End With
        With Me.tsmSubmitJob
            .Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
        End With
        With Me.tsmClose
            .Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        End With

        'close button:
        With Me.tsbClose
            .Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
            .ToolTipText = "Close Form [F12]"
        End With
    End Sub

    ''' <summary>
    ''' Binds the letter codes A, M and P. GetNewReportFormatCode maps these to "1", "2" and "3" by
    ''' their position in "AMP", so this list and that string must keep the same order.
    ''' </summary>
    Private Sub PopulateReportFormatsOld()
        Try
            Dim dt As New DataTable
            With dt
                .Columns.AddRange(New DataColumn() {New DataColumn("code", GetType(System.String)), New DataColumn("desc", GetType(System.String))})

                .Rows.Add(New Object() {"A", "All information"})
                .Rows.Add(New Object() {"M", "Basic employee + Month values"})
                .Rows.Add(New Object() {"P", "Prelist for 1095C form"})

                .AcceptChanges()
            End With

            With cmbReportFormat
                .DataSource = dt
                .ValueMember = "code"
                .DisplayMember = "desc"
            End With
        Catch ex As Exception
            'do nothing for now....
        End Try
    End Sub

    ''' <summary>
    ''' The numeric codes bound here are what SavePresets stores under the "format" tag. Any
    ''' exception is swallowed and leaves the combo without items.
    ''' </summary>
    Private Sub PopulateReportFormats()
        'this method will load the report format
        'combo box with the corresponding information.
        Try
            Dim dt As New DataTable
            With dt
                .Columns.AddRange(New DataColumn() {New DataColumn("code", GetType(System.String)), New DataColumn("desc", GetType(System.String))})

                .Rows.Add(New Object() {"1", "Print 3 Lines (14,15,16)"})
                .Rows.Add(New Object() {"2", "Print 3 Lines (14,16,15)"})
                .Rows.Add(New Object() {"3", "Print 2 Lines (14/16,15)"})

                .AcceptChanges()
            End With

            With cmbReportFormat
                .DataSource = dt
                .ValueMember = "code"
                .DisplayMember = "desc"
            End With
        Catch ex As Exception
            'do nothing for now....
        End Try
    End Sub

    ''' <summary>
    ''' Codes "1" to "9" become the combo's SelectedValue, which SavePresets stores under the
    ''' "extract" tag.
    ''' </summary>
    Private Sub PopulateExtract()
        Try
            Dim dt As New DataTable
            With dt
                .Columns.AddRange(New DataColumn() {New DataColumn("code", GetType(System.String)), New DataColumn("desc", GetType(System.String))})

                .Rows.Add(New Object() {"1", "Needing Print or Reprint"})
                .Rows.Add(New Object() {"2", "Needing Print Only"})
                .Rows.Add(New Object() {"3", "Needing Reprint Only"})
                .Rows.Add(New Object() {"4", "Printed or Reprinted"})
                .Rows.Add(New Object() {"5", "Printed Only"})
                .Rows.Add(New Object() {"6", "Reprinted Only"})
                .Rows.Add(New Object() {"7", "All Not Held"})
                .Rows.Add(New Object() {"8", "Held Only"})
                .Rows.Add(New Object() {"9", "All"})

                .AcceptChanges()
            End With

            With cboExtract
                .DataSource = dt
                .ValueMember = "code"
                .DisplayMember = "desc"
            End With
        Catch ex As Exception
            'do nothing for now....
        End Try
    End Sub

    ''' <summary>
    ''' Codes "1" to "7" become the SelectedValue that SavePresets stores under the "formflag" tag.
    ''' </summary>
    Private Sub PopulateFormFlag()
        Try
            Dim dt As New DataTable
            With dt
                .Columns.AddRange(New DataColumn() {New DataColumn("code", GetType(System.String)), New DataColumn("desc", GetType(System.String))})

                .Rows.Add(New Object() {"1", "Any Printed Form"})
                .Rows.Add(New Object() {"2", "1095-C Forms Only"})
                .Rows.Add(New Object() {"3", "1095-B Forms"})
                .Rows.Add(New Object() {"4", "1095-C (I, II) Only"})
                .Rows.Add(New Object() {"5", "1095-C (I, II, III) Only"})
                .Rows.Add(New Object() {"6", "No Form To Print Only"})
                .Rows.Add(New Object() {"7", "All"})


                .AcceptChanges()
            End With

            With cboFormFlag
                .DataSource = dt
                .ValueMember = "code"
                .DisplayMember = "desc"
            End With
        Catch ex As Exception
            'do nothing for now....
        End Try
    End Sub

    ''' <summary>
    ''' The dropdown is built for the user's year, and its "No" column supplies the value matched
    ''' against the user's district number.
    ''' </summary>
    Private Sub PopulateDistricts()
        Try
            cboDistricts.DataSource = DistrictRecords.DistrictDropdown(TELTANORClass.UserYear, False, True, True)
            cboDistricts.DisplayMember = "Display"
            cboDistricts.ValueMember = "No"
            'default to the user's district:
            cboDistricts.SelectedValue = TELTANORClass.UserDiNo
            ' SelectedDist takes the user's district directly rather than reading it back from the
            ' combo, so it is set even when that district is not in the dropdown list.
            SelectedDist = TELTANORClass.UserDiNo
        Catch ex As Exception
            'do nothing...
        End Try
    End Sub

    ''' <summary>
    ''' Builds one table of range types with a blank first row and gives each of the ten range
    ''' combos its own copy.
    ''' </summary>
    Private Sub PopulateClasses()
        Try
            Dim dt As New DataTable
            With dt
                .Columns.Add("Value")
                .Columns.Add("Description")

                Dim dr As DataRow

                ' The blank row lets SelectedValue = "" stand for "no range type chosen". This
                ' empty value is the default applied to every combo below.
                dr = .NewRow()
                dr("Value") = ""
                dr("Description") = ""
                .Rows.Add(dr)

                dr = .NewRow()
                dr("Value") = "1"
                dr("Description") = "1 - Current"
                .Rows.Add(dr)

                dr = .NewRow()
                dr("Value") = "2"
                dr("Description") = "2 - Previous"
                .Rows.Add(dr)

                dr = .NewRow()
                dr("Value") = "3"
                dr("Description") = "3 - Model"
                .Rows.Add(dr)

                dr = .NewRow()
                dr("Value") = "4"
                dr("Description") = "4 - Model/Current"
                .Rows.Add(dr)
            End With

            ' Each combo gets dt.Copy() instead of the shared table. Controls bound to the same
            ' DataTable under the form's BindingContext share one position, so choosing a value in
            ' one combo would change all ten.
            With qcmbRangeType1
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

            With qcmbRangeType2
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

            With qcmbRangeType3
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

            With qcmbRangeType4
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

            With qcmbRangeType5
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

            With qcmbRangeType6
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

            With qcmbRangeType7
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

            With qcmbRangeType8
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

            With qcmbRangeType9
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

            With qcmbRangeType10
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

        Catch ex As Exception
            'do nothing...
        End Try
    End Sub

    ''' <summary>
    ''' Fills the employee-list combo from the main form's _EmployeeList and keeps a blank first
    ''' entry so that "" means no list is selected.
    ''' </summary>
    Private Sub PopulateEmployeeLists()
        Try
            Dim dtData As New DataTable
            With dtData
                If .Columns.Count = 0 Then
                    .Columns.Add("Value")
                    .Columns.Add("Description")
                Else
                    .Rows.Clear()
                End If
                Dim dr As DataRow

                dr = .NewRow()
                dr("Value") = ""
                dr("Description") = ""
                .Rows.Add(dr)

                'Load the employee lists that have a description:
                If EntryPoint._mainForm._EmployeeList IsNot Nothing Then
                    For Each emplist As Employee.EMPLOYEE_LIST In EntryPoint._mainForm._EmployeeList
                        ' Lists whose description is empty or only spaces are left out. The value
                        ' kept for each list is its file name, which SavePresets stores under
                        ' "emplist".
                        If Not String.IsNullOrEmpty(Trim(emplist.Description)) Then
                            dr = .NewRow()
                            dr("Value") = emplist.ListFileName
                            dr("Description") = emplist.Description
                            .Rows.Add(dr)
                        End If
                    Next
                End If
                .AcceptChanges()
            End With

            With cmbEmployeeList
                .DataSource = dtData
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With
        Catch ex As Exception
            'do nothing, display of employee lists is not that important to terminate user...
        End Try
    End Sub

    ''' <summary>
    ''' Builds the caption from the user's district number, adding the district name when
    ''' _DistrictsDictionary holds that number. For example, "05" becomes "05 - " followed by the
    ''' name.
    ''' </summary>
    Private Sub UpdateFormCaption()
        Try
            Dim _dist As New PERPAY.DISTRICT(Nothing)
            Dim currentDist As String = TELTANORClass.UserDiNo
            Dim lcl_key As String = String.Empty
            Dim _caption As String

            lcl_key = currentDist
            If _DistrictsDictionary.ContainsKey(lcl_key) Then
                _dist = CType(_DistrictsDictionary.Item(lcl_key), PERPAY.DISTRICT)
            End If

            ' _dist starts as a DISTRICT built from Nothing, so when the key is missing its Name
            ' is expected to be Nothing and only the number is shown.
            If _dist.Name IsNot Nothing Then
                currentDist &= " - " & _dist.Name
            End If

            'Site that contains the form name and the user's current year:
            _caption = Trim(Me.CurrReferenceLinkNode.Description) & _GlobalYearAccess

            'System name (i.e. HP / TELTANOR Admin module / Quantum Speed...) name and user name
            If Me.WindowState <> FormWindowState.Minimized Then                     'do not show if minimized to avoid display problems
                ' The district part goes only into this full caption. The minimized branch below
                ' sets just the form description and year.
                TELTANORNetBase.CoreRoutines.SetupFormCaption(Me, _caption, currentDist, "TELTANOR/OASIS")
            Else
                Me.Text = _caption
            End If
        Catch ex As Exception
            'do nothing...
        End Try
    End Sub

    Private Sub ClearStatus()
        DisplayStatus(String.Empty)
    End Sub

    Private Sub SynchronizeMasterFilesEx()
        ' Only one master file fetch may run at a time. This loop pumps messages until
        ' _XDSCB_DoneGettingMFEx, or a startup wait that timed out, clears __XDSBusy.
        While __XDSBusy
            Application.DoEvents()
        End While
        __XDSBusy = True

        ' The callback is registered before any request is queued and before GetRequestedMF starts
        ' the fetch.
        TELTANORGlobal.RegisterXDSCallBack(_XDSCB)

        ' A table is requested only when it has no rows. The _Requested flags tell
        ' _XDSCB_DoneGettingMFEx whether to rebuild the table from the proxy or to reshape the one
        ' already held in DTR.
        If DTR.Emptypedt.Rows.Count <= 0 Then
            QSSXDSProxy.ADDMF("PERPAY.M_EMP_TYPE", " ")
            _empTypeRequested = True
        Else
            _empTypeRequested = False
        End If

        If DTR.Bargunitdt.Rows.Count <= 0 Then
            QSSXDSProxy.ADDMF("PERPAY.M_BARG_UNIT", " ")
            _bargainingUnitRequested = True
        Else
            _bargainingUnitRequested = False
        End If

        QSSXDSProxy.GetRequestedMF()
    End Sub

    ''' <summary>
    ''' Runs after the fetch that SynchronizeMasterFilesEx starts, and reads its _empTypeRequested
    ''' and _bargainingUnitRequested flags. For each table that was requested, it fills a fresh
    ''' dictionary through SetupMF and turns it into a DataTable with Code, Name and Dist columns.
    ''' </summary>
    Private Sub _XDSCB_DoneGettingMFEx(ByVal sender As Object)
        Dim _DFmdlr As New System.Collections.Generic.Dictionary(Of String, Object)
        Dim _dr As DataRow
        If _empTypeRequested = True Then
            _DFmdlr.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_EMP_TYPE", "EMPTYPE1", _DFmdlr, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Emptypedt = QSSXDSProxy.ReturnMFAsDataTable(_DFmdlr, New PERPAY.M_EMP_TYPE(Nothing), EntryPoint._MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})
        End If

        ' Emptypecdt and DTR.Emptypedt refer to the same DataTable object, so the renames and
        ' added columns below change the shared DTR table directly. The first three columns must
        ' exist for the renames by index to work.
        Emptypecdt = DTR.Emptypedt
        With Emptypecdt
            .Columns(0).ColumnName = "Value"
            .Columns(1).ColumnName = "D"
            .Columns(2).ColumnName = "dist"

            ' These expression columns are added only when absent, so a cached table that already
            ' has them can pass through here again. With Value "A" and D "Full", Description is "A
            ' - Full", Description_c is "A - Full" and Description_n is "Full (A)". When D is
            ' exactly two spaces, both _c and _n show just those spaces.
            Dim colX As DataColumn = New DataColumn("Description", GetType(String), "Value + ' - ' + D")
            If Not .Columns.Contains(colX.ColumnName) Then
                .Columns.Add(colX)
            End If
            colX = New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)")
            If Not .Columns.Contains(colX.ColumnName) Then
                .Columns.Add(colX)
            End If
            colX = New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
            If Not .Columns.Contains(colX.ColumnName) Then
                .Columns.Add(colX)
            End If
            .AcceptChanges()
        End With

        Try
            ' Employee type codes are right-padded to two characters. Because the expression
            ' columns recompute, "A" becomes "A " and Description becomes "A  - Full". A row whose
            ' value cannot be cast to String is skipped by the inner Try. Bargaining unit codes
            ' get no padding.
            For Each _dr In Emptypecdt.Rows
                Try
                    _dr.Item(0) = CStr(_dr.Item(0)).PadRight(2)
                Catch ex3 As Exception
                End Try
            Next
        Catch ex5 As Exception
            'do nothing...
        End Try
        DTR.Emptypedt = Emptypecdt


        If _bargainingUnitRequested = True Then
            _DFmdlr.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_BARG_UNIT", "BARGAININGUNIT1", _DFmdlr, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Bargunitdt = QSSXDSProxy.ReturnMFAsDataTable(_DFmdlr, New PERPAY.M_BARG_UNIT(Nothing), EntryPoint._MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})
        End If

        ' Gets the same renaming and computed columns as the employee type table, again on the
        ' shared DTR object.
        Bargunitcdt = DTR.Bargunitdt
        With Bargunitcdt
            .Columns(0).ColumnName = "Value"
            .Columns(1).ColumnName = "D"
            .Columns(2).ColumnName = "dist"

            Dim colX As DataColumn = New DataColumn("Description", GetType(String), "Value + ' - ' + D")
            If Not .Columns.Contains(colX.ColumnName) Then
                .Columns.Add(colX)
            End If
            colX = New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)")
            If Not .Columns.Contains(colX.ColumnName) Then
                .Columns.Add(colX)
            End If
            colX = New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
            If Not .Columns.Contains(colX.ColumnName) Then
                .Columns.Add(colX)
            End If
            .AcceptChanges()
        End With
        DTR.Bargunitdt = Bargunitcdt

        ' Clearing __XDSBusy lets any SynchronizeMasterFilesEx call waiting in its DoEvents loop
        ' continue. _MasterfilesReceived marks that both tables are now in DTR.
        __XDSBusy = False

        _MasterfilesReceived = True
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Pay codes are fetched once per district and cached in PaycodeDictionary.
    ''' </summary>
    Private Sub GetNonXDSMasterfileData(ByVal dist As String)
        Try
            If PaycodeDictionary.ContainsKey(dist) Then
                ' A cache hit replaces Paycodecdt with a copy, so later edits to Paycodecdt leave
                ' the cached table unchanged.
                Paycodecdt = PaycodeDictionary(dist).Copy
            Else
                Dim paycodelist() As W4Manager.PAY_CODE_RECORD

                Paycodecdt.Clear()
                paycodelist = W4Manager.GetLinkedPayCodes(EntryPoint._MySocketProxy, dist, Nothing)

                With Paycodecdt
                    .Clear()
                    If paycodelist IsNot Nothing Then
                        For Each paycode As W4Manager.PAY_CODE_RECORD In paycodelist
                            ' Each row holds four values: code, name, an empty third field and the
                            ' district. Paycodecdt must therefore already have at least four
                            ' columns in that order.
                            .Rows.Add(New Object() {paycode.PayCode, paycode.PayCodeName, Nothing, dist})
                        Next
                    End If
                    .AcceptChanges()
                    ' A copy is cached even when GetLinkedPayCodes returns Nothing. An empty
                    ' result is then cached for that district and not fetched again by later
                    ' calls.
                    PaycodeDictionary.Add(dist, .Copy())
                End With

            End If
        Catch ex As Exception
            'do nothing...
        End Try
    End Sub

    ''' <summary>
    ''' The submit button stays disabled while SaveData runs. The Finally block re-enables it even
    ''' when SaveData throws, and the exception still propagates to the caller. The status message
    ''' set here is not cleared by this method.
    ''' </summary>
    Private Sub SubmitJob(ByVal sender As Object, ByVal e As System.EventArgs)
        tsbSubmitJob.Enabled = False
        DisplayStatus("Submitting report. Please wait...")

        Try
            Me.SaveData()
        Finally
            ' This runs whether SaveData succeeds or fails.
            tsbSubmitJob.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Writes every criterion on the form as a named tag and then saves all tags at once under
    ''' "OP10", the user's district and "0001".
    ''' </summary>
    Private Sub SavePresets()
        ' With On Error Resume Next, a failing statement is skipped and the remaining tags are
        ' still written. For example, a renamed control makes its DirectCast(...).Text lookup
        ' fail, and that one tag is silently not set.
        On Error Resume Next
        Dim val As String = String.Empty

        If cboDistricts.SelectedValue IsNot Nothing Then
            val = CStr(cboDistricts.SelectedValue)
        End If

        __globalPreset.AddBulkTagValue("dist", val, True)
        __globalPreset.AddBulkTagValue("title", txtReportTitle.Text, False)
        __globalPreset.AddBulkTagValue("include", BooleanToHPYesNo(chkIncludeNonPrintableEmployees.Checked), False)
        __globalPreset.AddBulkTagValue("format", CStr(cmbReportFormat.SelectedValue), False)

        Dim tc_Class_From As String = String.Empty
        Dim tc_Class_To As String = String.Empty
        Dim cbo_range_Type As String = String.Empty

        ' The controls are found by name in GroupBox1.Controls: qtxtClassFrom1..10,
        ' qtxtClassTo1..10 and qcmbRangeType1..10. Renaming any of them, or moving it out of
        ' GroupBox1, drops its tag.
        For i As Integer = 1 To 10
            tc_Class_From = "qtxtClassFrom" & i.ToString
            tc_Class_To = "qtxtClassTo" & i.ToString
            cbo_range_Type = "qcmbRangeType" & i.ToString

            Dim cf As String = DirectCast(GroupBox1.Controls(tc_Class_From), TELTANORTextBox).Text
            Dim ct As String = DirectCast(GroupBox1.Controls(tc_Class_To), TELTANORTextBox).Text
            Dim val_rt As String = String.Empty

            val_rt = CStr(DirectCast(GroupBox1.Controls(cbo_range_Type), TELTANORComboBox).SelectedValue)

            __globalPreset.AddBulkTagValue("classf" & i.ToString, cf, False)
            __globalPreset.AddBulkTagValue("classt" & i.ToString, ct, False)
            __globalPreset.AddBulkTagValue("range" & i.ToString, val_rt, False)
        Next

        ' The multi-value pickers are joined with a backtick, so the values "01" and "05" are
        ' stored as "01`05". A value that itself contains a backtick would split when the tag is
        ' read back.
        val = Join(ucBargainingUnit.GetValues(True), "`")
        __globalPreset.AddBulkTagValue("bu", val, False)
        val = Join(ucEmpType.GetValues(True), "`")
        __globalPreset.AddBulkTagValue("emptype", val, False)
        val = Join(ucPayCode.GetValues(True), "`")
        __globalPreset.AddBulkTagValue("paycode", val, False)

        ' Employee ID boxes qtxtSSN1..20 are stored as empid1..empid20. The loop reuses the
        ' class-range variable to hold each control name.
        For i As Integer = 1 To 20
            tc_Class_From = "qtxtSSN" & i.ToString
            Dim val_i As String = DirectCast(GroupBox1.Controls(tc_Class_From), TELTANORTextBox).Text
            __globalPreset.AddBulkTagValue("empid" & i.ToString, val_i, False)
        Next

        val = String.Empty
        If cmbEmployeeList.SelectedValue IsNot Nothing Then
            val = CStr(cmbEmployeeList.SelectedValue)
        End If
        __globalPreset.AddBulkTagValue("emplist", val, False)

        __globalPreset.AddBulkTagValue("extract", CStr(cboExtract.SelectedValue), False)
        __globalPreset.AddBulkTagValue("formflag", CStr(cboFormFlag.SelectedValue), False)

        __globalPreset.SaveBulkTags(__globalPresetSystem, "OP10", TELTANORClass.UserDiNo, "0001")

    End Sub
    ''' <summary>
    ''' Returns one plus the position of oldCode in "AMP" or "amp", so "A" gives "1", "m" gives "2"
    ''' and "P" gives "3". Codes not found, such as "2", come back unchanged.
    ''' </summary>
    Public Shared Function GetNewReportFormatCode(oldCode As String) As String
        Dim strNewCode As String = oldCode
        Try
            ' IndexOf matches substrings, so a multi-letter code such as "MP" also matches and
            ' returns "2". A Nothing argument throws inside the Try and Nothing is returned.
            Dim nIndex As Integer = "AMP".IndexOf(oldCode)
            If nIndex >= 0 Then
                strNewCode = (nIndex + 1).ToString()
            Else
                nIndex = "amp".IndexOf(oldCode)
                If nIndex >= 0 Then strNewCode = (nIndex + 1).ToString()
            End If
        Catch ex As Exception
        End Try

        Return strNewCode
    End Function

End Class
