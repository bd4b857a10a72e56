' Backs the OP11 report request form: it sets toolbar and menu icons, fills the district, class
' range-type and employee-list dropdowns, loads employee-type and bargaining-unit masterfiles
' through an XDS request, caches pay codes per district, saves and restores presets, and submits
' the job. SynchronizeMasterFilesEx queues the XDS requests and sets __XDSBusy, and
' _XDSCB_DoneGettingMFEx later reshapes the returned tables and clears the flag, so the two must
' run as a pair. The _empTypeRequested and _bargainingUnitRequested flags tell the callback which
' tables were actually fetched. SavePresets and LoadPresets use the same tag names and the same
' "OP11"/user-district/"0001" key, so a change to one must be mirrored in the other.
Partial Public Class frmOP11
    Inherits VirtualReportForm

#Region "Initialization"
    ''' <summary>
    ''' Sets the Parent form, toolbar captions, and other necessary form properties.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        ' Each toolbar button and its matching menu item load their images separately from the
        ' same icon names. Only the toolbar buttons get tooltips, and the shortcut keys in that
        ' text are labels only, because nothing in this method binds those keys.
        Me.Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        Me.tsbSaveReportPreset.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        Me.tsbSaveReportPreset.ToolTipText = "Save report preset [Ctrl+A]"
        Me.tsbRetrieveReportPreset.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap()
        Me.tsbRetrieveReportPreset.ToolTipText = "Retrieve report preset [Ctrl+T]"
        Me.tsbPrintScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"
        Me.tsbUndoChanges.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap()
        Me.tsbUndoChanges.ToolTipText = "Undo changes [Ctrl+U]"
        Me.tsbReset.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap()
        Me.tsbReset.ToolTipText = "Clear Screen [Shift+F1]"
        Me.tsbSubmitJob.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap()
        Me.tsbSubmitJob.ToolTipText = "Submit job [Ctrl+S]"

        Me.tsmSaveReportPreset.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        Me.tsmRetrieveReportPreset.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap()
        Me.tsmPrintScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        Me.tsmUndoChanges.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap()
        ' The menu Reset item uses a different icon from the toolbar Reset button, so changing one
        ' image does not change the other.
        Me.tsmReset.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap()
        Me.tsmSubmitJob.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap()
        Me.tsmClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()

        Me.tsbClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        Me.tsbClose.ToolTipText = "Close Form [F12]"


    End Sub
#End Region


    Private Sub PopulateDistricts()
        Try

            ' The district list is built for the user's year. The table it returns must expose
            ' "Display" and "No" columns for the two member settings below to work.
            Me.cboDistricts.DataSource = DistrictRecords.DistrictDropdown(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear, False, True, True)

            Me.cboDistricts.DisplayMember = "Display"
            Me.cboDistricts.ValueMember = "No"
            ' SelectedValue is set after ValueMember, so the user's district number is matched
            ' against the "No" column. SelectedDist is then given the same number so later code
            ' starts from the user's own district. Any failure is swallowed and leaves the
            ' dropdown partly bound or empty.
            Me.cboDistricts.SelectedValue = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
            Me.SelectedDist = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo

        Catch ex As Exception

        End Try
    End Sub

#Region "Drop Downs"
    Private Sub PopulateClasses()

        Try
            Dim dt As New DataTable
            With dt
                .Columns.Add("Value")
                .Columns.Add("Description")
                ' The blank first row lets each range-type combo show "no range type", which the
                ' SelectedValue = "" lines below select.
                Dim dr As DataRow = .NewRow()
                dr.Item("Value") = ""
                dr.Item("Description") = ""
                .Rows.Add(dr)
                dr = .NewRow()
                dr.Item("Value") = "1"
                dr.Item("Description") = "1 - Current"
                .Rows.Add(dr)
                dr = .NewRow()
                dr.Item("Value") = "2"
                dr.Item("Description") = "2 - Previous"
                .Rows.Add(dr)
                dr = .NewRow()
                dr.Item("Value") = "3"
                dr.Item("Description") = "3 - Model"
                .Rows.Add(dr)
                dr = .NewRow()
                dr.Item("Value") = "4"
                dr.Item("Description") = "4 - Model/Current"
                .Rows.Add(dr)
            End With

            With Me.qcmbRangeType1
                ' Each of the ten combos gets its own copy of the table. Binding several combos to
                ' one shared table under the form's BindingContext would make their selections
                ' move together.
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With
            With Me.qcmbRangeType2
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With
            With Me.qcmbRangeType3
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With
            With Me.qcmbRangeType4
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType5
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType6
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType7
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType8
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType9
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With
            With Me.qcmbRangeType10
                .DataSource = dt.Copy()
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""

            End With


        Catch ex As Exception

        End Try

    End Sub

    Private Sub PopulateEmployeeLists()

        Try


            Dim dt As New DataTable
            With dt
                If .Columns.Count = 0 Then
                    .Columns.Add("Value")
                    .Columns.Add("Description")
                Else
                    .Rows.Clear()
                End If
                ' The blank row always comes first, so the combo can start with nothing selected
                ' even when no employee lists exist.
                Dim dr As DataRow = .NewRow()
                dr.Item("Value") = ""
                dr.Item("Description") = ""
                .Rows.Add(dr)


                ' When the main form has no employee list, the table holds only the blank row.
                ' Entries whose description is empty or whitespace are skipped, and each kept
                ' entry uses its ListFileName as the value a preset stores.
                If _mainForm._EmployeeList IsNot Nothing Then
                    For Each Employeelist As Employee.EMPLOYEE_LIST In _mainForm._EmployeeList
                        If Not String.IsNullOrEmpty(Trim(Employeelist.Description)) Then
                            dr = .NewRow()
                            dr.Item("Value") = Employeelist.ListFileName
                            dr.Item("Description") = Employeelist.Description
                            .Rows.Add(dr)
                        End If
                    Next
                End If

                ' AcceptChanges marks the built rows as unchanged before the table is handed to
                ' the combo.
                .AcceptChanges()

            End With

            With Me.cmbEmployeeList
                .DataSource = dt
                .ValueMember = "Value"
                .DisplayMember = "Description"
                .SelectedValue = ""
            End With

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Form Methods"
    Private Sub UpdateFormCaption()
        Try

            ' The caption uses the user's district number, not SelectedDist. If that number is not
            ' in _DistrictsDictionary, the placeholder DISTRICT built here is kept. The name is
            ' appended only when Name is not Nothing, so "001" with name "North" becomes "001 -
            ' North".
            Dim Dist As New TELTANORSystem.Databases.PERPAY.DISTRICT(Nothing)
            Dim sDi As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
            Dim sTitle As String
            If _DistrictsDictionary.ContainsKey(sDi) Then
                Dist = CType(_DistrictsDictionary(sDi), TELTANORSystem.Databases.PERPAY.DISTRICT)
            End If

            If Dist.Name IsNot Nothing Then sDi &= (" - " & Dist.Name)

            sTitle = Trim(Me.CurrReferenceLinkNode.Description) & _GlobalYearAccess

            ' A minimized form gets only the report title as its text. Otherwise SetupFormCaption
            ' receives the title, the district text and the product label.
            If Me.WindowState <> FormWindowState.Minimized Then
                TELTANORSystem.TELTANORNetBase.CoreRoutines.SetupFormCaption(Me, sTitle, sDi, "TELTANOR/OASIS")
            Else
                Me.Text = sTitle
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ClearStatus()
        DisplayStatus(String.Empty)
    End Sub
#End Region

    Private Sub SynchronizeMasterFilesEx()

        'Wait for existing XDS operation to finish before initiating another.
        While (__XDSBusy)
            Application.DoEvents()
        End While

        ' This is set before any request is queued. _XDSCB_DoneGettingMFEx clears it, or the startup
        ' wait in doStartUpSynchronization when no completion arrives within 2 minutes.
        __XDSBusy = True

        ' The callback is registered before any request is queued, so a fast reply still reaches
        ' _XDSCB_DoneGettingMFEx.
        TELTANORSystem.TELTANORNetBase.TELTANORGlobal.RegisterXDSCallBack(_XDSCB)
        'ADD the Masterfiles request to the msg.
        If DTR.Emptypedt.Rows.Count <= 0 Then
            TELTANORSystem.TELTANORNetBase.QSSXDSProxy.ADDMF(f:="PERPAY.M_EMP_TYPE", r:=" ")
            _empTypeRequested = True
        Else
            _empTypeRequested = False
        End If
        If DTR.Bargunitdt.Rows.Count <= 0 Then
            TELTANORSystem.TELTANORNetBase.QSSXDSProxy.ADDMF(f:="PERPAY.M_BARG_UNIT", r:=" ")
            _bargainingUnitRequested = True
        Else
            _bargainingUnitRequested = False
        End If
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.GetRequestedMF()

    End Sub

    Private Sub _XDSCB_DoneGettingMFEx(sender As Object)
        Dim SpecFields As New Dictionary(Of String, Object)

        ' SetupMF fills SpecFields for the file, and ReturnMFAsDataTable turns the reply into a
        ' table with the columns Code, Name and Dist in that order. The renaming below depends on
        ' that order.
        If _empTypeRequested Then
            ' Retrieves Employee Types
            SpecFields.Clear()
            TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SetupMF("PERPAY.M_EMP_TYPE", "EMPTYPE1", SpecFields, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Emptypedt = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.ReturnMFAsDataTable(SpecFields, New TELTANORSystem.Databases.PERPAY.M_EMP_TYPE(Nothing), _MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})
        End If

        ' Assign EmployeeType column names.
        Emptypecdt = DTR.Emptypedt
        With Emptypecdt
            ' The table must have at least three columns. Code, Name and Dist become Value, D and
            ' dist, and the expression columns below refer to those new names.
            .Columns(0).ColumnName = "Value"
            .Columns(1).ColumnName = "D"
            .Columns(2).ColumnName = "dist"

            ' Description joins code and name, so Value "A1" with D "Clerical" gives "A1 -
            ' Clerical". Description_c gives the same result, except that a D of exactly two
            ' spaces stays blank. Description_n reverses the order, giving "Clerical (A1)".
            Dim dc As New DataColumn("Description", GetType(String), "Value + ' - ' + D")
            ' The Contains checks keep the callback from adding a duplicate column, which would
            ' throw when a cached table that already has them is reshaped again.
            If .Columns.Contains(dc.ColumnName) = False Then .Columns.Add(dc)
            dc = New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)")
            If .Columns.Contains(dc.ColumnName) = False Then .Columns.Add(dc)
            dc = New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
            If .Columns.Contains(dc.ColumnName) = False Then .Columns.Add(dc)
            .AcceptChanges()
        End With

        Try
            For Each s As DataRow In Emptypecdt.Rows
                Try
                    ' Each code is padded to two characters, so "A" becomes "A ", and the
                    ' expression columns recompute from the padded value. A row whose code cannot
                    ' be converted with CStr, such as a DBNull, throws and is skipped on its own.
                    s(0) = CStr(s(0)).PadRight(2)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

        ' Copy working Employee Type to application Employee Type.
        DTR.Emptypedt = Emptypecdt

        If _bargainingUnitRequested Then
            ' Retrieves bargaining unit code and description
            SpecFields.Clear()
            ' The bargaining-unit reply goes through the same setup and the same three-column
            ' shape as employee types, so the renaming below makes the same assumptions.
            TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SetupMF("PERPAY.M_BARG_UNIT", "BARGAININGUNIT1", SpecFields, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Bargunitdt = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.ReturnMFAsDataTable(SpecFields, New TELTANORSystem.Databases.PERPAY.M_BARG_UNIT(Nothing), _MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})
        End If

        ' Assign Barg Unit column names.
        Bargunitcdt = DTR.Bargunitdt
        With Bargunitcdt
            .Columns(0).ColumnName = "Value"
            .Columns(1).ColumnName = "D"
            .Columns(2).ColumnName = "dist"

            Dim dc As New DataColumn("Description", GetType(String), "Value + ' - ' + D")
            If .Columns.Contains(dc.ColumnName) = False Then .Columns.Add(dc)
            dc = New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)")
            If .Columns.Contains(dc.ColumnName) = False Then .Columns.Add(dc)
            dc = New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
            If .Columns.Contains(dc.ColumnName) = False Then .Columns.Add(dc)
            .AcceptChanges()
        End With

        'Copy working bargaining unit to application bargaining unit.
        DTR.Bargunitdt = Bargunitcdt

        ' The busy flag is cleared only after both tables are reshaped, so a waiting
        ' SynchronizeMasterFilesEx cannot start a new request against half-built tables. DoEvents
        ' then lets pending UI work run.
        __XDSBusy = False
        _MasterfilesReceived = True
        Application.DoEvents()
    End Sub

    Private Sub GetNonXDSMasterfileData(ByVal dist As String)

        Try
            ' Pay codes are cached per district. A hit copies the cached table into Paycodecdt, so
            ' edits to the working table never reach the cache.
            If PaycodeDictionary.ContainsKey(dist) Then
                Paycodecdt = PaycodeDictionary(dist).Copy
            Else
                Paycodecdt.Clear()
                ' On a miss, the district's linked pay codes are fetched through the socket proxy.
                ' Paycodecdt must already exist with four columns, because each row is added as
                ' code, name, Nothing and district.
                Dim curPayCodes As W4Manager.PAY_CODE_RECORD() = W4Manager.GetLinkedPayCodes(_MySocketProxy, dist, Nothing)

                With Paycodecdt
                    .Clear()
                    ' A Nothing result still caches an empty table, so that district is not
                    ' fetched again. The cache receives a copy, which keeps it independent of
                    ' Paycodecdt.
                    If curPayCodes IsNot Nothing Then
                        For Each paycode As W4Manager.PAY_CODE_RECORD In curPayCodes
                            .Rows.Add(paycode.PayCode, paycode.PayCodeName, Nothing, dist)
                        Next
                    End If
                    .AcceptChanges()
                    PaycodeDictionary.Add(dist, .Copy)
                End With
            End If
        Catch ex As Exception

        End Try



    End Sub

    Private Sub SubmitJob(sender As System.Object, e As System.EventArgs)
        ' The button is disabled while SaveData runs so the job cannot be submitted twice. Finally
        ' re-enables it even when SaveData throws, and the exception still propagates because
        ' there is no Catch.
        Me.tsbSubmitJob.Enabled = False
        DisplayStatus("Submitting report. Please wait...")

        Try
            SaveData()
        Finally
            Me.tsbSubmitJob.Enabled = True
        End Try

    End Sub

    Private Sub SavePresets()

        ' On Error Resume Next skips any failing statement and moves on, so a single failing
        ' control loses only its own tag instead of aborting the save.
        On Error Resume Next

        Dim sDisplayText As String = String.Empty

        'Dist
        If Me.cboDistricts.SelectedValue IsNot Nothing Then sDisplayText = CType(Me.cboDistricts.SelectedValue, String)
        __globalPreset.AddBulkTagValue("dist", sDisplayText, True)
        'Title
        __globalPreset.AddBulkTagValue("title", Me.txtReportTitle.Text, False)
        'Ignore Employees With Service Date After:
        __globalPreset.AddBulkTagValue("ignoredt", getCCYYMMDDStringFromDate(dtpIgnoreBefore.DateOnScreen), False)
        'Employee Status - Last Paid
        __globalPreset.AddBulkTagValue("lastpaid", BooleanToHPYesNo(chkCheckLastPaid.Checked), False)
        'Employee Status - Payroll
        __globalPreset.AddBulkTagValue("payroll", BooleanToHPYesNo(chkCheckPayroll.Checked), False)
        'Employee Status - Benefits
        __globalPreset.AddBulkTagValue("benefits", BooleanToHPYesNo(chkCheckBenefits.Checked), False)
        'Class and range
        Dim cbx As TELTANORSystem.GUI.Controls.TELTANORComboBox
        Dim txtbxFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox
        Dim txtbxTo As TELTANORSystem.GUI.Controls.TELTANORTextBox
        Dim sGrpBoxFromName As String = String.Empty
        Dim sGrpBoxToName As String = String.Empty
        Dim sGrpBoxRangeName As String = String.Empty
        Dim classF As String
        Dim classT As String
        Dim rng As String
        ' The ten class rows are found by name inside GroupBox1, so renaming any of these controls
        ' or moving them out of that group box changes what is saved. The tags are numbered to
        ' match, from classf1/classt1/range1 through classf10/classt10/range10.
        For i As Integer = 1 To 10
            sGrpBoxFromName = "qtxtClassFrom" & i.ToString
            sGrpBoxToName = "qtxtClassTo" & i.ToString
            sGrpBoxRangeName = "qcmbRangeType" & i.ToString
            txtbxFrom = CType(Me.GroupBox1.Controls(sGrpBoxFromName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
            txtbxTo = CType(Me.GroupBox1.Controls(sGrpBoxToName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
            classF = txtbxFrom.Text
            classT = txtbxTo.Text
            rng = String.Empty

            cbx = CType(Me.GroupBox1.Controls(sGrpBoxRangeName), TELTANORSystem.GUI.Controls.TELTANORComboBox)
            ' A combo with no selection gives Nothing, and that is stored for its range tag.
            rng = CType(cbx.SelectedValue, String)

            __globalPreset.AddBulkTagValue("classf" & i.ToString, classF, False)
            __globalPreset.AddBulkTagValue("classt" & i.ToString, classT, False)
            __globalPreset.AddBulkTagValue("range" & i.ToString, rng, False)

        Next
        'Bargaining units
        sDisplayText = Join(ucBargainingUnit.GetValues(True), "`")
        __globalPreset.AddBulkTagValue("bu", sDisplayText, False)
        'Employee types
        sDisplayText = Join(ucEmpType.GetValues(True), "`")
        __globalPreset.AddBulkTagValue("emptype", sDisplayText, False)
        'Pay codes
        sDisplayText = Join(ucPayCode.GetValues(True), "`")
        __globalPreset.AddBulkTagValue("paycode", sDisplayText, False)

        'SSN (this is now Employee id)
        Dim sTxtBxName As String = String.Empty
        Dim sText As String = String.Empty
        ' Twenty employee-id boxes map to tags empid1 through empid20. LoadPresets reads back the
        ' same twenty.
        For b As Integer = 1 To 20
            sTxtBxName = "qtxtSSN" & b.ToString
            sText = CType(Me.GroupBox1.Controls(sTxtBxName), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text
            __globalPreset.AddBulkTagValue("empid" & b.ToString, sText, False)
        Next
        'Emp list
        sDisplayText = String.Empty
        If cmbEmployeeList.SelectedValue IsNot Nothing Then sDisplayText = CType(cmbEmployeeList.SelectedValue, String)
        __globalPreset.AddBulkTagValue("emplist", sDisplayText, False)
        'Save everything
        __globalPreset.SaveBulkTags(__globalPresetSystem, "OP11", TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo, "0001")


    End Sub

    Private Sub LoadPresets()
        ' As in SavePresets, each failing statement is skipped and the rest of the preset still
        ' loads.
        On Error Resume Next

        ' When no preset is found, GetBulkTags is false and the form is left exactly as it is.
        If __globalPreset.GetBulkTags(__globalPresetSystem, "OP11", TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo, "0001") Then
            ' A preset with no district tag falls back to the user's own district.
            Me.cboDistricts.SelectedValue = __globalPreset.BulkTagsValue("dist", TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo)
            Me.txtReportTitle.Text = __globalPreset.BulkTagsValue("title", String.Empty)
            Dim d As Date = getDateFromCCYYMMDDString(__globalPreset.BulkTagsValue("ignoredt", String.Empty))
            ' A zero date means no date was saved, so the picker is cleared instead of being set.
            If Not isZeroDate(d) Then
                Me.dtpIgnoreBefore.Value = d
            Else
                Me.dtpIgnoreBefore.ClearDate()
            End If
            Me.chkCheckLastPaid.Checked = HPYesNoToBoolean(__globalPreset.BulkTagsValue("lastpaid", "N"))
            Me.chkCheckPayroll.Checked = HPYesNoToBoolean(__globalPreset.BulkTagsValue("payroll", "N"))
            Me.chkCheckBenefits.Checked = HPYesNoToBoolean(__globalPreset.BulkTagsValue("benefits", "N"))
            'Class and range
            Dim cbx As TELTANORSystem.GUI.Controls.TELTANORComboBox
            Dim txtbxFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox
            Dim txtbxTo As TELTANORSystem.GUI.Controls.TELTANORTextBox
            Dim sGrpBoxFromName As String = String.Empty
            Dim sGrpBoxToName As String = String.Empty
            Dim sGrpBoxRangeName As String = String.Empty
            Dim className As String = String.Empty
            Dim rangeSelected As String = String.Empty
            Dim s As String


            ' The class rows are restored by the same control names and tag numbers that
            ' SavePresets writes.
            For x As Integer = 1 To 10
                sGrpBoxFromName = "qtxtClassFrom" & x.ToString
                sGrpBoxToName = "qtxtClassTo" & x.ToString
                sGrpBoxRangeName = "qcmbRangeType" & x.ToString
                txtbxFrom = CType(Me.GroupBox1.Controls(sGrpBoxFromName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                txtbxTo = CType(Me.GroupBox1.Controls(sGrpBoxToName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                className = __globalPreset.BulkTagsValue("classf" & x.ToString, String.Empty)
                txtbxFrom.Text = className
                className = __globalPreset.BulkTagsValue("classt" & x.ToString, String.Empty)
                txtbxTo.Text = className
                rangeSelected = __globalPreset.BulkTagsValue("range" & x.ToString, String.Empty)
                cbx = CType(Me.GroupBox1.Controls(sGrpBoxRangeName), TELTANORSystem.GUI.Controls.TELTANORComboBox)
                cbx.SelectedValue = rangeSelected
            Next

            s = __globalPreset.BulkTagsValue("bu", String.Empty)
            ' An empty or whitespace value clears the field rather than calling SetValues with one
            ' empty entry.
            If String.IsNullOrWhiteSpace(s) Then
                Me.ucBargainingUnit.ClearField()
            Else
                ucBargainingUnit.SetValues(Split(s, "`"))
            End If

            s = __globalPreset.BulkTagsValue("emptype", String.Empty)
            If String.IsNullOrWhiteSpace(s) Then
                ucEmpType.ClearField()
            Else
                ucEmpType.SetValues(Split(s, "`"))
            End If

            s = __globalPreset.BulkTagsValue("paycode", String.Empty)
            If String.IsNullOrWhiteSpace(s) Then
                Me.ucPayCode.ClearField()
            Else
                ucPayCode.SetValues(Split(s, "`"))
            End If

            'SSN (this is now Employee id)
            For y As Integer = 1 To 20
                sGrpBoxFromName = "qtxtSSN" & y.ToString
                txtbxFrom = CType(Me.GroupBox1.Controls(sGrpBoxFromName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                txtbxFrom.Text = __globalPreset.BulkTagsValue("empid" & y.ToString, String.Empty)
            Next

            'EmployeeList 
            Me.cmbEmployeeList.SelectedValue = __globalPreset.BulkTagsValue("emplist", String.Empty)

            ' Focus moves to the report title only after a preset has loaded.
            Me.txtReportTitle.Focus()

        End If


    End Sub

#Region "Properties"

    ''' <summary>
    ''' An array of Masterfile driven controls. Usually these are dropdowns but can also be other controls 
    ''' with a population method that uses Masterfile files for values.
    ''' </summary>
    Public Property ControlsRepresentingDistDepedentFiles() As System.Windows.Forms.Control()
        Get
            ' This is a plain accessor for the array of district-dependent controls. Nothing in
            ' this file sets or reads it.
            Return _ControlsRepresentingDistDepedentFiles
        End Get
        Set(ByVal value As System.Windows.Forms.Control())
            _ControlsRepresentingDistDepedentFiles = value
        End Set
    End Property

    ''' <summary>
    ''' PopulateDistricts sets this to the user's district number when the dropdown is filled.
    ''' </summary>
    Public Property SelectedDist() As String
        Get
            Return _SelectedDist
        End Get
        Set(ByVal value As String)
            _SelectedDist = value
        End Set
    End Property

    Public Property DistrictsArray() As TELTANORSystem.Databases.PERPAY.DISTRICT()
        Get
            Return _DistrictsArray
        End Get
        Set(ByVal value As TELTANORSystem.Databases.PERPAY.DISTRICT())
            _DistrictsArray = value
        End Set
    End Property


    Public Property EmployeeTypesDictionaryCurr() As Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever)
        Get
            Return _EmployeeTypesDictionaryCurr
        End Get
        Set(ByVal value As Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever))
            _EmployeeTypesDictionaryCurr = value
        End Set
    End Property

    Public Property BargainingUnitsDictionaryCurr() As Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever)
        Get
            Return _BargainingUnitsDictionaryCurr
        End Get
        Set(ByVal value As Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever))
            _BargainingUnitsDictionaryCurr = value
        End Set
    End Property

    Public Property SortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _SortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _SortMode = value
        End Set
    End Property

    ''' <summary>
    ''' Holds a reference to the current OP11 request form parameters object
    ''' </summary>
    Public Property CurrReportReqParms() As frmOP11.OP11RequestParms
        Get
            Return _currReportReqParms
        End Get
        Set(ByVal value As frmOP11.OP11RequestParms)
            _currReportReqParms = value
        End Set
    End Property

    ''' <summary>
    ''' Only code inside this class can assign the response, because the setter is private.
    ''' </summary>
    Public Property CurrReportRequestResponse As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Private Set(ByVal value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property

    ''' <summary>
    ''' After the callback runs, this holds the same table object as DTR.Bargunitdt, renamed and
    ''' extended with the description columns.
    ''' </summary>
    Public Property Bargunitcdt() As DataTable
        Get
            Return _bargunitcdt
        End Get
        Set(ByVal value As DataTable)
            _bargunitcdt = value
        End Set
    End Property

    ''' <summary>
    ''' After the callback runs, this holds the same table object as DTR.Emptypedt, with codes
    ''' padded to two characters.
    ''' </summary>
    Public Property Emptypecdt() As DataTable
        Get
            Return _emptypecdt
        End Get
        Set(ByVal value As DataTable)
            _emptypecdt = value
        End Set
    End Property


    ''' <summary>
    ''' This is the working pay-code table for one district. GetNonXDSMasterfileData overwrites it
    ''' from the per-district cache or from a fresh fetch.
    ''' </summary>
    Public Property Paycodecdt() As DataTable
        Get
            Return _paycodecdt
        End Get
        Set(ByVal value As DataTable)
            _paycodecdt = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The menu item and the toolbar button share this handler, so both print the form the same
    ''' way.
    ''' </summary>
    Private Sub tsbPrintScreen_Click(sender As System.Object, e As System.EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    ''' <summary>
    ''' The Close menu item and the toolbar button share this handler and both close the form.
    ''' </summary>
    Private Sub tsbClose_Click(sender As System.Object, e As System.EventArgs) Handles tsmClose.Click, tsbClose.Click
        Me.Close()
    End Sub

End Class
