' Fetches a series of lookup tables from PERPAY masterfiles through QSSXDSProxy and reshapes each
' one into a common layout for list controls. It also sets toolbar and menu icons and shows the
' form. Each table is fetched by calling SetupMF and then ReturnMFAsDataTable with the same
' selectionParms dictionary, which is cleared between tables. The result is stored in a DTR
' property and also held by a matching form field ending in cdt. Every table gets its first
' columns renamed to Value, D and, where present, dist, plus three computed description columns
' built from them. Four fetches run only when their request flag is set. When all tables are done,
' __XDSBusy is cleared and _MasterfilesReceived is set.
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.ACA
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.QSSNETControls
Imports TELTANORSystem.QSSNETSharedClasses
Imports TELTANORSystem.TELTANORNetDatabases

Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

    ''' <summary>
    ''' Builds eleven lookup tables in a fixed sequence. Each block expects its DTR table to be not
    ''' Nothing: a Nothing table fails at the first column rename, and the exception skips every
    ''' later block and the flag updates at the end.
    ''' </summary>
    Private Sub _XDSCB_DoneGettingMFEx(sender)
        Dim selectionParms As New Dictionary(Of String, Object)
        selectionParms.Clear()

        Dim dt As DataTable = Nothing

        ' SetupMF receives the masterfile name, an identifier, the shared selectionParms and the
        ' key column. ReturnMFAsDataTable is then called with the same dictionary, and every table
        ' below repeats this pair of calls in this order.
        QSSXDSProxy.SetupMF("PERPAY.M_RET_SYSTEM", "RETSYS1", selectionParms, "MrsCode", _
                            "No", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", _
                            "Yes", "Yes", "NO VALUE!", "")
        ' The renames below address columns by position, so they rely on the first requested
        ' field, MrsCode, landing at index 0 and MrsName at index 1.
        DTR.Retsysdt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New M_RET_SYSTEM, _MySocketProxy.ServerDataType, New String() {"MrsCode", "MrsName"})
        ' Retsyscdt, DTR.Retsysdt and dt all refer to one DataTable object, so the renames and
        ' added columns below show through each of them.
        Retsyscdt = DTR.Retsysdt
        dt = Retsyscdt
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        ' ADO.NET computes expression columns from the row. For example, Value "01" and D "Plan A"
        ' give "01 - Plan A".
        Dim col1 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        ' The Contains check stops a table that has already been through this block, such as one
        ' reused from DTR, from raising a duplicate column name error.
        If Not dt.Columns.Contains(col1.ColumnName) Then
            dt.Columns.Add(col1)
        End If
        ' Description_c returns D unchanged when D equals two spaces, so a blank entry shows as
        ' blank instead of "01 -   ". Otherwise it gives the same text as Description.
        col1 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col1.ColumnName) Then
            dt.Columns.Add(col1)
        End If
        ' Description_n puts the name first and uses the same blank rule. For example, D "Plan A"
        ' with Value "01" gives "Plan A (01)".
        col1 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col1.ColumnName) Then
            dt.Columns.Add(col1)
        End If
        ' The code column is reformatted after the expression columns exist. Expression columns
        ' are recomputed from the current Value, so all three descriptions pick up the reformatted
        ' code.
        If Not dt.Rows Is Nothing AndAlso dt.Rows.Count > 0 Then
            For Each dr1 As DataRow In dt.Rows
                If Not dr1.Item(0) Is Nothing Then dr1.Item(0) = GetFormattedNumericValue(dr1.Item(0).ToString(), 0, 2)
            Next
        End If
        ' AcceptChanges commits the reformatted codes, so these rows carry no pending edits.
        dt.AcceptChanges()
        dt = Nothing

        ' When the flag is off, nothing is fetched and the table already in DTR.Ethnicdt is
        ' reshaped again. Renaming to the same names and the Contains checks make that repeat
        ' harmless.
        If _ethnicRequested Then
            selectionParms.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_ETHNIC", _
                                "ETHNIC1", selectionParms, "Code", "No", "Yes", "NO VALUE!", _
                                "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Ethnicdt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New M_ETHNIC, _MySocketProxy.ServerDataType, New String() {"Code", "Name"})

        End If
        Ethniccdt = DTR.Ethnicdt
        dt = Ethniccdt
        ' Renaming by position works even on a reused table, because its columns already carry
        ' these names.
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        Dim col2 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        If Not dt.Columns.Contains(col2.ColumnName) Then
            dt.Columns.Add(col2)
        End If
        col2 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col2.ColumnName) Then
            dt.Columns.Add(col2)
        End If
        col2 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col2.ColumnName) Then
            dt.Columns.Add(col2)
        End If

        dt.AcceptChanges()
        dt = Nothing
        Try
            ' Codes are padded on the right to two characters, so "5" becomes "5 ". This runs
            ' after AcceptChanges, so the edited rows stay in Modified state.
            For Each dr1 As DataRow In Ethniccdt.Rows
                ' A row whose code CStr cannot convert, such as DBNull, keeps its value, and the
                ' loop moves on to the next row.
                Try
                    dr1.Item(0) = CStr(dr1.Item(0)).PadRight(2)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

        selectionParms.Clear()
        QSSXDSProxy.SetupMF("PERPAY.M_ABT_LV_GROUP", _
                            "LG1", selectionParms, "LvgCode", "No", "YES", "NO VALUE!", _
                            "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        ' This table requests a third field, LvgDiNo, which becomes dist like the third column of
        ' the other three-field tables.
        DTR.Leavegroupdt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New M_ABT_LV_GROUP, _MySocketProxy.ServerDataType, New String() {"LvgCode", "LvgName", "LvgDiNo"})
        Leavegroupcdt = DTR.Leavegroupdt
        dt = Leavegroupcdt
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        dt.Columns(2).ColumnName = "dist"
        Dim col3 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        If Not dt.Columns.Contains(col3.ColumnName) Then
            dt.Columns.Add(col3)
        End If
        col3 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col3.ColumnName) Then
            dt.Columns.Add(col3)
        End If
        col3 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col3.ColumnName) Then
            dt.Columns.Add(col3)
        End If

        dt.AcceptChanges()
        dt = Nothing
        Try
            For Each dr1 As DataRow In Leavegroupcdt.Rows
                Try
                    dr1.Item(0) = CStr(dr1.Item(0)).PadRight(2)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        DTR.Leavegroupdt = Leavegroupcdt
        selectionParms.Clear()
        QSSXDSProxy.SetupMF("PERPAY.M_JOB_CAT", _
                            "JOBCAT1", selectionParms, "Code", "No", "YES", "NO VALUE!", _
                            "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        ' Job category codes are not padded after this block, unlike the leave group and term code
        ' tables.
        DTR.Jobcatdt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New M_JOB_CAT, _MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})
        Jobcatcdt = DTR.Jobcatdt
        dt = Jobcatcdt
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        dt.Columns(2).ColumnName = "dist"
        Dim col4 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        If Not dt.Columns.Contains(col4.ColumnName) Then
            dt.Columns.Add(col4)
        End If
        col4 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col4.ColumnName) Then
            dt.Columns.Add(col4)
        End If
        col4 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col4.ColumnName) Then
            dt.Columns.Add(col4)
        End If
        dt.AcceptChanges()
        dt = Nothing
        DTR.Jobcatdt = Jobcatcdt

        selectionParms.Clear()
        ' Locations use "No" as the key and return a fourth field, UseFlag. UseFlag keeps its own
        ' name because only the first three columns are renamed.
        QSSXDSProxy.SetupMF("PERPAY.LOCATION", _
                            "LOC1", selectionParms, "No", "No", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        DTR.Paylocdt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New LOCATION, _MySocketProxy.ServerDataType, New String() {"No", "Name", "DiNo", "UseFlag"})
        Payloccdt = DTR.Paylocdt
        dt = Payloccdt
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        dt.Columns(2).ColumnName = "dist"
        Dim col5 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        If Not dt.Columns.Contains(col5.ColumnName) Then
            dt.Columns.Add(col5)
        End If
        ' For locations, the blank test compares D with four spaces rather than the two used by
        ' the other tables.
        col5 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '    ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col5.ColumnName) Then
            dt.Columns.Add(col5)
        End If
        col5 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '    ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col5.ColumnName) Then
            dt.Columns.Add(col5)
        End If
        dt.AcceptChanges()
        dt = Nothing
        DTR.Paylocdt = Payloccdt

        selectionParms.Clear()
        ' Control groups follow the same three-field pattern, with McgDiNo becoming dist.
        QSSXDSProxy.SetupMF("PERPAY.M_CONTROL_GROUP", _
                            "CTRLGRP1", selectionParms, "McgGroup", "No", "YES", "NO VALUE!", _
                            "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        DTR.Controlgrpdt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New M_CONTROL_GROUP, _MySocketProxy.ServerDataType, New String() {"McgGroup", "McgName", "McgDiNo"})
        Controlgrpcdt = DTR.Controlgrpdt
        dt = Controlgrpcdt
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        dt.Columns(2).ColumnName = "dist"
        Dim col6 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        If Not dt.Columns.Contains(col6.ColumnName) Then
            dt.Columns.Add(col6)
        End If
        col6 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col6.ColumnName) Then
            dt.Columns.Add(col6)
        End If
        col6 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col6.ColumnName) Then
            dt.Columns.Add(col6)
        End If
        dt.AcceptChanges()
        dt = Nothing
        Try
            ' Control group codes are padded on the right to four characters, so "AB" becomes "AB
            ' ".
            For Each dr1 As DataRow In Controlgrpcdt.Rows
                Try
                    dr1.Item(0) = CStr(dr1.Item(0)).PadRight(4)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        DTR.Controlgrpdt = Controlgrpcdt
        selectionParms.Clear()
        QSSXDSProxy.SetupMF("PERPAY.M_TERM_CODE", _
                            "TERMCODE1", selectionParms, "Code", "No", "YES", "NO VALUE!", _
                            "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        DTR.Termcodedt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New M_TERM_CODE, _MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})
        Termcodecdt = DTR.Termcodedt
        dt = Termcodecdt
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        dt.Columns(2).ColumnName = "dist"
        Dim col7 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        If Not dt.Columns.Contains(col7.ColumnName) Then
            dt.Columns.Add(col7)
        End If
        col7 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col7.ColumnName) Then
            dt.Columns.Add(col7)
        End If
        col7 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col7.ColumnName) Then
            dt.Columns.Add(col7)
        End If
        dt.AcceptChanges()
        dt = Nothing
        Try
            ' Term codes get the same two-character right padding as ethnic and leave group codes.
            For Each dr1 As DataRow In Termcodecdt.Rows
                Try
                    dr1.Item(0) = CStr(dr1.Item(0)).PadRight(2)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        DTR.Termcodedt = Termcodecdt
        ' As with the ethnic table, a false flag reuses whatever table DTR.Emptypedt already
        ' holds.
        If _empTypeRequested Then

            selectionParms.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_EMP_TYPE", _
                                "EMPTYPE1", selectionParms, "Code", "No", "Yes", "NO VALUE!", _
                                "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Emptypedt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New M_EMP_TYPE, _MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})
        End If

        Emptypecdt = DTR.Emptypedt
        dt = Emptypecdt
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        dt.Columns(2).ColumnName = "dist"
        Dim col8 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        If Not dt.Columns.Contains(col8.ColumnName) Then
            dt.Columns.Add(col8)
        End If
        col8 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col8.ColumnName) Then
            dt.Columns.Add(col8)
        End If
        col8 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col8.ColumnName) Then
            dt.Columns.Add(col8)
        End If
        dt.AcceptChanges()
        dt = Nothing
        Try
            For Each dr1 As DataRow In Emptypecdt.Rows
                Try
                    dr1.Item(0) = CStr(dr1.Item(0)).PadRight(2)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        DTR.Emptypedt = Emptypecdt
        ' When requested, bargaining units are fetched. Either way, the table is reshaped without
        ' any code padding.
        If _bargainingUnitRequested Then

            selectionParms.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_BARG_UNIT", "BARGAININGUNIT1", selectionParms, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Bargunitdt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New M_BARG_UNIT, _MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})
        End If

        Bargunitcdt = DTR.Bargunitdt
        dt = Bargunitcdt
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        dt.Columns(2).ColumnName = "dist"
        Dim col9 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        If Not dt.Columns.Contains(col9.ColumnName) Then
            dt.Columns.Add(col9)
        End If
        col9 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col9.ColumnName) Then
            dt.Columns.Add(col9)
        End If
        col9 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col9.ColumnName) Then
            dt.Columns.Add(col9)
        End If
        dt.AcceptChanges()
        dt = Nothing
        DTR.Bargunitdt = Bargunitcdt
        ' Report codes follow the same flag rule and are left unpadded.
        If _reportCodeRequested Then

            selectionParms.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_REPORT_CODE", "REPORTCODE1", selectionParms, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Reportcodedt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New M_REPORT_CODE, _MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})

        End If
        Reportcodecdt = DTR.Reportcodedt
        dt = Reportcodecdt
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        dt.Columns(2).ColumnName = "dist"
        Dim col10 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        If Not dt.Columns.Contains(col10.ColumnName) Then
            dt.Columns.Add(col10)
        End If
        col10 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col10.ColumnName) Then
            dt.Columns.Add(col10)
        End If
        col10 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col10.ColumnName) Then
            dt.Columns.Add(col10)
        End If
        dt.AcceptChanges()
        dt = Nothing
        DTR.Reportcodedt = Reportcodecdt
        ' Voluntary deductions request only two fields, so no dist column exists for this table.
        If _voldedRequested Then

            selectionParms.Clear()
            QSSXDSProxy.SetupMF("PERPAY.VOL_DEDS", "VOL_DEDS", selectionParms, "No", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Voldeddt = QSSXDSProxy.ReturnMFAsDataTable(selectionParms, New VOL_DEDS, _MySocketProxy.ServerDataType, New String() {"No", "Name"})
        End If
        Voldedcdt = DTR.Voldeddt
        dt = Voldedcdt
        dt.Columns(0).ColumnName = "Value"
        dt.Columns(1).ColumnName = "D"
        Dim col11 As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
        If Not dt.Columns.Contains(col11.ColumnName) Then
            dt.Columns.Add(col11)
        End If
        col11 = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
        If Not dt.Columns.Contains(col11.ColumnName) Then
            dt.Columns.Add(col11)
        End If
        col11 = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
        If Not dt.Columns.Contains(col11.ColumnName) Then
            dt.Columns.Add(col11)
        End If
        dt.AcceptChanges()
        Try
            ' Deduction numbers are padded on the left with zeros to four characters, so "7"
            ' becomes "0007". A value of four or more characters is left unchanged.
            For Each dr1 As DataRow In Voldedcdt.Rows
                Try
                    dr1.Item(0) = CStr(dr1.Item(0)).PadLeft(4, "0"c)
                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception

        End Try
        DTR.Voldeddt = Voldedcdt
        ' The flags change only after every table has been stored, so when _MasterfilesReceived
        ' reads True, all eleven tables have been reshaped.
        __XDSBusy = False
        _MasterfilesReceived = True
        ' DoEvents processes pending window messages before the callback returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The &amp; operator joins its operands as text, so z becomes "12", not 3.
    ''' </summary>
    Private Sub AddNumbers(ByVal ParamArray x() As Object)
        Dim z As String = 1 & 2
    End Sub

    ''' <summary>
    ''' Each toolbar button gets the icon whose name ends in 24. SetUpMenuIcons uses the same base
    ''' names ending in 16, so each command looks alike in the toolbar and the menu.
    ''' </summary>
    Private Sub SetupToolbar()
        tsbExit.Image = GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsbClearFields.Image = GetTELTANORIcon("icoERASE24").ToBitmap()
        tsbPerformSearch.Image = GetTELTANORIcon("icoBINOCULR24").ToBitmap()
        tsbSaveSettings.Image = GetTELTANORIcon("icoDISJ24").ToBitmap()
        tsbDeleteSettings.Image = GetTELTANORIcon("icoDELETE24").ToBitmap()
        tsbSortByCode.Image = GetTELTANORIcon("icoORDERAS24").ToBitmap()
        tsbSortByName.Image = GetTELTANORIcon("icoFONTSML24").ToBitmap()

        tsbPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()

    End Sub
    ''' <summary>
    ''' The form's own icon takes the Icon object directly, while menu items need a Bitmap made with
    ''' ToBitmap.
    ''' </summary>
    Private Sub SetUpMenuIcons()
        Me.Icon = GetTELTANORIcon("icoCONTACT24")
        tsmExit.Image = GetTELTANORIcon("icoEXITS16").ToBitmap()
        tsmClearFields.Image = GetTELTANORIcon("icoERASE16").ToBitmap()
        tsmPerformSearch.Image = GetTELTANORIcon("icoBINOCULR16").ToBitmap()
        tsmSaveSettings.Image = GetTELTANORIcon("icoDISJ16").ToBitmap()
        tsmDeleteSettings.Image = GetTELTANORIcon("icoDELETE16").ToBitmap()
        tsmSortByCode.Image = GetTELTANORIcon("icoORDERAS16").ToBitmap()
        tsmSortByName.Image = GetTELTANORIcon("icoFONTSML16").ToBitmap()

        tsmPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN16").ToBitmap()
    End Sub

    ''' <summary>
    ''' Optionally clears the form first, then shows it modeless. The form is owned by the caller
    ''' when sender is a Form.
    ''' </summary>
    Friend Overloads Sub ShowForm(ByVal sender As Object, ByVal cleanBeforeShowing As Boolean)
        If cleanBeforeShowing Then ClearForm()
        ' TryCast yields Nothing for any sender that is not a Form. That sender takes the
        ' ownerless Show path, which skips restoring the saved search.
        _callerForm = TryCast(sender, Form)
        If (_callerForm IsNot Nothing) Then
            ' An owned form stays above its owner and is minimized along with it.
            Me.Show(_callerForm)
            If tscmbSavedSearches.Items.Count > 0 Then
                ' Count >= index + 1 means the index is at most Count - 1. With three items, index
                ' 2 is restored and index 3 is skipped. An index of -1 passes this test and leaves
                ' nothing selected.
                If tscmbSavedSearches.Items.Count >= _LastSelectedSearchIdx + 1 Then
                    Try
                        ' Any exception from setting SelectedIndex is swallowed, and the form
                        ' stays shown.
                        tscmbSavedSearches.SelectedIndex = _LastSelectedSearchIdx
                    Catch ex As Exception

                    End Try
                End If
            End If
        Else
            ' With no owner, the form is shown modeless on its own.
            Me.Show()
        End If
    End Sub

End Class
