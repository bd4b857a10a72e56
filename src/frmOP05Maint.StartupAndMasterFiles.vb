' Loads the form's three lookup masterfiles (employee types, bargaining units, report codes) and
' binds them to their lookup controls. The constructor sets up toolbar, status strips, sort mode,
' code formats and saved layout, then calls PopulateClasses. doStartUpSynchronization calls
' SynchronizeMasterFilesEx, which waits for the shared __XDSBusy flag, takes it, registers this
' form's callback and requests only the masterfiles whose cached DTR tables are empty. When
' retrieval completes, _XDSCB_DoneGettingMFEx shapes each table, releases __XDSBusy and sets
' _MasterfilesReceived. The startup routine polls that flag for up to two minutes, then filters
' and binds the tables, and finally restores the global callback.
Imports TELTANORSystem.TELTANORNetBase.TELTANORDataTypes
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase.TELTANOREventSystem
Imports FenvaZo.GlobalServerCalls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Partial Public Class frmOP05Maint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Placeholder tables named from the record type plus "_c"; the completion handler replaces all
    ''' three with the DTR cached tables.
    ''' </summary>
    Private _emptypecdt As New DataTable(GetType(PERPAY.M_EMP_TYPE).Name & "_c")
    Private _bargunitcdt As New DataTable(GetType(PERPAY.M_BARG_UNIT).Name & "_c")
    Private _reportcodecdt As New DataTable(GetType(PERPAY.M_REPORT_CODE).Name & "_c")
    ''' <summary>
    ''' Registered as the global XDS callback only while this form synchronizes;
    ''' doStartUpSynchronization removes the DoneGettingMF handler and restores the entry point's
    ''' callback afterwards.
    ''' </summary>
    Private WithEvents _XDSCB As New MyXDSCallBack
    ''' <summary>
    ''' Set in the completion handler's Finally, so it becomes True even when shaping a table
    ''' throws; the startup loop waits on it.
    ''' </summary>
    Private _MasterfilesReceived As Boolean = False
    Public Property EmployeeTypesDictionaryCurr() As Dictionary(Of String, IMasterfileRetriever) = _
        New Dictionary(Of String, IMasterfileRetriever)
    Public Property BargainingUnitsDictionaryCurr() As Dictionary(Of String, IMasterfileRetriever) = _
       New Dictionary(Of String, IMasterfileRetriever)

    Public Property SortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Public Property CurrReferenceLinkNode() As LinkNode
    Public Property SaveResult() As AddChangeDeleteInfo
    Public Property IsDirty() As Boolean
    Public Property ListenForChanges() As Boolean
    ''' <summary>
    ''' Whatever table is assigned here is what LoadMasterFileDataEx binds to ucEmpType.
    ''' </summary>
    Public Property Emptypecdt() As DataTable
        Get
            Return _emptypecdt
        End Get
        Set(ByVal value As DataTable)
            _emptypecdt = value
        End Set
    End Property
    Public Property Bargunitcdt() As DataTable
        Get
            Return _bargunitcdt
        End Get
        Set(ByVal value As DataTable)
            _bargunitcdt = value
        End Set
    End Property
    Public Property Reportcodecdt() As DataTable
        Get
            Return _reportcodecdt
        End Get
        Set(ByVal value As DataTable)
            _reportcodecdt = value
        End Set
    End Property
    ''' <summary>
    ''' Any startup failure is swallowed so the form is still created, possibly without toolbar,
    ''' status strips or classes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Try
            PerformStarupChores()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Layout loading has its own Try so a settings failure does not skip PopulateClasses; any
    ''' other failure skips every later step.
    ''' </summary>
    Private Sub PerformStarupChores()
        Try
            SetupToolbarAndMenus()
            _SSManager = New TELTANORStatusStripManager(Me)
            _SSManager.SetUpStatusStrips(True, True, True, False, True, False, True, True, True, TELTANORStatusStripMode.TELTANOR, DATA_FORM_MODE.UPDATE)
            ' ByCode is the starting order; LoadMasterFileDataEx copies SortMode onto each lookup
            ' control on every call.
            SortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
            InitLookupControlsCodeDef()
            Try
                SaveCustomSettings.LoadFormSettings(Me, 620, 637, "")
            Catch ex As Exception

            End Try
            PopulateClasses()
        Catch ex As Exception

        End Try


    End Sub
    Private Sub InitLookupControlsCodeDef()
        Try
            ' Employee type codes are two alphanumeric characters, matching the PadRight(2)
            ' applied to that table after retrieval; the other two controls take two-digit numeric
            ' codes.
            ucEmpType.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, 2)
            ucRepCode.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric, 2)
            ucBargainingUnit.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric, 2)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Call this method to synchronize the masterfiles ONCE AND ONLY ONCE for entire form. 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SynchronizeMasterFilesEx()
        'make sure that no other XDS Masterfile retrieval is currently taking place
        While __XDSBusy
            ' __XDSBusy is shared with other forms, so this waits for another form's retrieval
            ' while DoEvents keeps the UI responsive.
            Application.DoEvents()
        End While
        'now set this flag to true to prevent other forms from firing off XDS object to retrieve masterfiles
        __XDSBusy = True
        ' Routes the completion notification to this form's _XDSCB until doStartUpSynchronization
        ' registers EntryPoint._XDSCB again.
        TELTANORGlobal.RegisterXDSCallBack(_XDSCB)

        'Standard masterfiles
        If DTR.Emptypedt.Rows.Count <= 0 Then
            ' Only empty cached tables are requested; the flag tells the handler whether to
            ' convert a new result or reuse the cached table. For example, if Emptypedt already
            ' has rows, only the other two files are requested.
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
        If DTR.Reportcodedt.Rows.Count <= 0 Then
            QSSXDSProxy.ADDMF("PERPAY.M_REPORT_CODE", " ")
            _reportCodeRequested = True
        Else
            _reportCodeRequested = False
        End If
        ' Sends every queued request in one call; completion arrives through the registered
        ' callback.
        QSSXDSProxy.GetRequestedMF()
    End Sub
    ''' <summary>
    ''' Triggered when masterfile retrieval has been completed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub _XDSCB_DoneGettingMFEx(ByVal sender As Object)
        ' One parameter dictionary is reused and cleared before each SetupMF call.
        Dim __params As New Dictionary(Of String, Object)
        Dim dr As DataRow
        Try
        'Employee Type masterfile
        If _empTypeRequested Then
            __params.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_EMP_TYPE", "EMPTYPE1", __params, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            ' Columns come back as Code, Name, Dist in that order, which is why the renames below
            ' go by position.
            DTR.Emptypedt = QSSXDSProxy.ReturnMFAsDataTable(__params, _
                New PERPAY.M_EMP_TYPE(Nothing), _MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})
        End If

        ' Both names now refer to the same table, so the renames and added columns also change the
        ' cached DTR table; the Contains checks keep a later pass over an already shaped table
        ' from adding duplicate columns.
        Emptypecdt = DTR.Emptypedt
        With Emptypecdt
            .Columns(0).ColumnName = "Value"
            .Columns(1).ColumnName = "D"
            .Columns(2).ColumnName = "dist"

            ' Computed column, for example Value "01" and D "Clerk" give "01 - Clerk".
            Dim newDataColumn As System.Data.DataColumn = New System.Data.DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
            If Not .Columns.Contains(newDataColumn.ColumnName) Then
                .Columns.Add(newDataColumn)
            End If
            ' If D is exactly two spaces the result is just D (blank); otherwise it matches
            ' Description, e.g. "01 - Clerk".
            newDataColumn = New System.Data.DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
            If Not .Columns.Contains(newDataColumn.ColumnName) Then
                .Columns.Add(newDataColumn)
            End If
            ' Name-first form: Value "01", D "Clerk" gives "Clerk (01)"; a two-space D again
            ' yields D alone.
            newDataColumn = New System.Data.DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
            If Not .Columns.Contains(newDataColumn.ColumnName) Then
                .Columns.Add(newDataColumn)
            End If

            ' Marks the renames and new columns as the table's baseline state.
            .AcceptChanges()
        End With

        Try
            ' Pads each code to two characters, e.g. "A" becomes "A "; a row whose value cannot be
            ' cast is skipped without stopping the loop. Only the employee type table is padded
            ' here.
            For Each dr In Emptypecdt.Rows
                Try
                    dr(0) = CType(dr(0), String).PadRight(2)
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        DTR.Emptypedt = Emptypecdt


        'Barg Unit masterfile
        If _bargainingUnitRequested Then
            __params.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_BARG_UNIT", "BARGAININGUNIT1", __params, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Bargunitdt = QSSXDSProxy.ReturnMFAsDataTable(__params, _
                 New PERPAY.M_BARG_UNIT(Nothing), _MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})

        End If

        ' Shares the table object with DTR.Bargunitdt, so the shaping below is seen through both.
        Bargunitcdt = DTR.Bargunitdt
        With Bargunitcdt
            .Columns(0).ColumnName = "Value"
            .Columns(1).ColumnName = "D"
            .Columns(2).ColumnName = "dist"

            Dim newDataColumn As System.Data.DataColumn = New System.Data.DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
            If Not .Columns.Contains(newDataColumn.ColumnName) Then
                .Columns.Add(newDataColumn)
            End If
            newDataColumn = New System.Data.DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
            If Not .Columns.Contains(newDataColumn.ColumnName) Then
                .Columns.Add(newDataColumn)
            End If
            newDataColumn = New System.Data.DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
            If Not .Columns.Contains(newDataColumn.ColumnName) Then
                .Columns.Add(newDataColumn)
            End If
            .AcceptChanges()
        End With
        DTR.Bargunitdt = Bargunitcdt

        'Report Code masterfile
        If _reportCodeRequested Then
            __params.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_REPORT_CODE", "REPORTCODE1", __params, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            DTR.Reportcodedt = QSSXDSProxy.ReturnMFAsDataTable(__params, _
               New PERPAY.M_REPORT_CODE(Nothing), _MySocketProxy.ServerDataType, New String() {"Code", "Name", "Dist"})
        End If

        ' Shares the table with DTR.Reportcodedt, so the cached table gains the same columns.
        Reportcodecdt = DTR.Reportcodedt
        With Reportcodecdt
            .Columns(0).ColumnName = "Value"
            .Columns(1).ColumnName = "D"
            .Columns(2).ColumnName = "dist"

            Dim newDataColumn As System.Data.DataColumn = New System.Data.DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
            If Not .Columns.Contains(newDataColumn.ColumnName) Then
                .Columns.Add(newDataColumn)
            End If
            newDataColumn = New System.Data.DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
            If Not .Columns.Contains(newDataColumn.ColumnName) Then
                .Columns.Add(newDataColumn)
            End If
            newDataColumn = New System.Data.DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
            If Not .Columns.Contains(newDataColumn.ColumnName) Then
                .Columns.Add(newDataColumn)
            End If
            .AcceptChanges()
        End With
        DTR.Reportcodedt = Reportcodecdt

        Finally
        'release synchronization lock so that other forms can access the XDS object
        __XDSBusy = False
        'signal that the masterfiles have been received
        _MasterfilesReceived = True
        End Try

        ' Processes pending messages after the lock is released and the received flag is set.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Performs the initial startup synchronization of the masterfiles
    ''' and loads them into the lookup controls.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub doStartUpSynchronization()
        Try
            ' Runs the whole first-time load: request, wait, filter, bind, with any failure
            ' reported in the status strip.
            DisplayStatus("Synchronizing masterfiles for first time run, please wait...")
            SynchronizeMasterFilesEx()
            'have to wait for the first time masterfile synchronization
            'to finish because on slower machine the user can select anything
            'before the thread gets the chance to finish
            Dim startTime As Date = Now
            ' Polls the flag set by the completion handler. After 120 seconds it clears __XDSBusy
            ' and throws, so the Catch shows the timeout message, binding is skipped, and the
            ' Finally still restores the callback.
            While Not _MasterfilesReceived
                Application.DoEvents()
                'Check for Timeout of 2 minutes; release the lock so later synchronizations can run.
                If (Now - startTime).TotalSeconds >= 120 Then
                    __XDSBusy = False
                    Throw New TimeoutException("Request timed out after 2 minutes.")
                End If
            End While
            DisplayStatus("Filtering masterfiles, please wait...")
            ' Runs only after the tables have arrived and before they are bound to the controls.
            FilterMasterFilesByDistrictEx(CurrDist)
            DisplayStatus("Loading masterfiles, please wait...")
            ' Passing True for districtChanged makes each control clear its field and take the
            ' current table.
            LoadMasterFileDataEx(True, False, False)
            ClearStatus()
        Catch ex As Exception
            DisplayStatus("Masterfile synchronization failed: " & ex.Message)
        Finally
            ' Runs on success, timeout or failure, detaching this form's handler and handing XDS
            ' callbacks back to EntryPoint._XDSCB.
            RemoveHandler _XDSCB.DoneGettingMF, AddressOf _XDSCB_DoneGettingMFEx
            TELTANORGlobal.RegisterXDSCallBack(EntryPoint._XDSCB)
        End Try
    End Sub

    ''' <summary>
    ''' Applies SortMode to all three controls on every call, but replaces a control's table only
    ''' when it has none yet or the district changed; otherwise the current binding is kept.
    ''' </summary>
    Private Sub LoadMasterFileDataEx(ByVal districtChanged As Boolean, ByVal FYChanged As Boolean, _
       ByVal sortModeChanged As Boolean)
        With ucEmpType
            .CurrSortMode = SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                ' Clears the field before rebinding so a code chosen from the old district's list
                ' does not remain selected.
                If districtChanged Then .ClearField()
                .CurrDataTable = Emptypecdt
            End If
        End With

        With ucBargainingUnit
            .CurrSortMode = SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Bargunitcdt
            End If
        End With
        With ucRepCode
            .CurrSortMode = SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Reportcodecdt
            End If
        End With
    End Sub
End Class
