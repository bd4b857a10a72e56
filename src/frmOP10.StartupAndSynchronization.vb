' Builds the report form's startup. It prepares the toolbar, status strips and selection lists,
' requests masterfiles and blocks until they arrive, then filters the district-dependent code
' tables for the selected district and binds them to the employee type, bargaining unit and pay
' code pickers. The callback object's DoneGettingMF handler must be attached, and the received
' flag cleared, before the request is sent. The district combo's change handler is attached only
' after the first load, so that later changes repeat the same filter-and-load sequence.
Imports System.Data.SqlClient
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.SchoolMasterFiles
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.Databases.QSSHR
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls


Partial Public Class frmOP10
    Inherits VirtualReportForm

    ''' <summary>
    ''' Per-district cache tables. Each is named after its masterfile type with "_c" appended, e.g.
    ''' "M_EMP_TYPE_c", and the filtered copies assigned in FilterMasterFilesByDistrictEx replace
    ''' them.
    ''' </summary>
    Private _emptypecdt As New DataTable(GetType(M_EMP_TYPE).Name & "_c")
    Private _bargunitcdt As New DataTable(GetType(M_BARG_UNIT).Name & "_c")
    Private _paycodecdt As New DataTable(GetType(M_PAY_CODE).Name & "_c")
    Private WithEvents _XDSCB As MyXDSCallBack = New MyXDSCallBack
    ''' <summary>
    ''' Cleared before each masterfile request; the startup wait loop spins until it becomes True.
    ''' </summary>
    Private _MasterfilesReceived As Boolean = False
    ''' <summary>
    ''' Captured once at construction, so a later change to UserYear is not seen here.
    ''' </summary>
    Private _currFY As String = TELTANORClass.UserYear

    Public Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode, ByVal reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)
        InitializeComponent()

        ' Runs after InitializeComponent because the startup chores touch designer-created
        ' controls.
        Call PeformStartupChores()
    End Sub
    Public Sub New(ByVal caller As Object, ByVal reportReq As ReportRequest)
        MyBase.New(caller, reportReq)
        InitializeComponent()

        Call PeformStartupChores()
    End Sub
    ''' <summary>
    ''' Any exception from the steps below is shown in a message box instead of failing
    ''' construction, so the form can still open partly initialised.
    ''' </summary>
    Private Sub PeformStartupChores()
        Try
            SetupToolbarAndMenus()
            _SSManager = New TELTANORStatusStripManager(Me)
            _SSManager.SetUpStatusStrips(True, _
                                         True, _
                                         True, _
                                         False, _
                                         False, _
                                         False, _
                                         True, _
                                         True, _
                                         True, _
                                         TELTANORStatusStripMode.UIOnly, _
                                         DATA_FORM_MODE.VFM_VIEW)

            SortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode

            Try
                ' A failure to restore saved form settings is ignored, so startup continues with
                ' designer defaults.
                SaveCustomSettings.LoadFormSettings(Me, 881, 688, "")
            Catch ex As Exception
            End Try

            Call UpdateFormCaption()
            Call PopulateDistricts()
            Call PopulateReportFormats()
            Call PopulateExtract()
            Call PopulateFormFlag()
            Call PopulateClasses()
            Call PopulateEmployeeLists()
            ' The pay code table's columns must exist before any filtering or binding uses it.
            Call InitNonXDSDataTables()
            Call InitDistDependentControlArray()
            Call InitCodeSelectionControls(Me, EventArgs.Empty)
            'synchronize masterfiles for the first time running
            AddHandler _XDSCB.DoneGettingMF, AddressOf _XDSCB_DoneGettingMFEx
            ' Reset just before synchronizing so that only a callback arriving for this request
            ' can end the wait.
            _MasterfilesReceived = False
            doStartUpSynchronization()
            Call ClearForm()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region "synchronizaion"
    Private Sub doStartUpSynchronization()
        Try
            DisplayStatus("Synchronizing masterfiles for first time run, please wait...")
            Call SynchronizeMasterFilesEx()
            ' This blocks until _MasterfilesReceived becomes True, which it was set not to be just
            ' before the request, or for 2 minutes at most. DoEvents keeps the form processing
            ' messages while it waits.
            Dim startTime As Date = Now
            ' Busy-waits on the flag. DoEvents lets the callback, raised through the window's
            ' message processing, actually run and set it.
            Do Until _MasterfilesReceived = True
                Application.DoEvents()
                'Check for Timeout of 2 minutes; release the lock so later synchronizations can run.
                If (Now - startTime).TotalSeconds >= 120 Then
                    __XDSBusy = False
                    Throw New TimeoutException("Request timed out after 2 minutes.")
                End If
            Loop

            Dim theDist As DISTRICT = Nothing
            Dim insertInd As Integer = 0
            ' Copies districts from the dictionary into the array, growing it by one each time and
            ' skipping any whose No is already present. For example, entries with No 01, 02, 01
            ' leave two elements.
            For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In _DistrictsDictionary
                theDist = kvp.Value
                ' When the array is still empty, the first district is added without a duplicate
                ' check.
                If _DistrictsArray Is Nothing Then
                    ReDim Preserve _DistrictsArray(insertInd)
                    _DistrictsArray(insertInd) = theDist
                    insertInd += 1
                Else
                    If IsDuplicateDistrict(theDist) = False Then
                        ReDim Preserve _DistrictsArray(insertInd)
                        _DistrictsArray(insertInd) = theDist
                        insertInd += 1
                    End If
                End If
            Next

            DisplayStatus("Filtering masterfiles, please wait...")
            ' Filters using the district already selected in SelectedDist, so the pickers open
            ' showing that district's codes.
            Call FilterMasterFilesByDistrictEx(SelectedDist)
            DisplayStatus("Loading masterfiles, please wait...")

            Call LoadMasterFileDataEx(True, False, False)

            ' Attached only now, so that populating or clearing the district combo during startup
            ' does not trigger filtering before masterfiles exist.
            AddHandler cboDistricts.SelectedIndexChanged, AddressOf handleDistrictChange
            Call ClearStatus()

            TELTANORGlobal.RegisterXDSCallBack(EntryPoint._XDSCB)

        Catch ex As Exception
            ' Clears the "please wait" status before rethrowing to PeformStartupChores, which
            ' reports the error.
            Call ClearStatus()
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' For each of the three pickers, applies the current sort mode and rebinds its table when none
    ''' is bound yet or the district changed. On a district change it clears the picker's value
    ''' first, so a code from the old district is not kept.
    ''' </summary>
    Private Sub LoadMasterFileDataEx(ByVal districtChanged As Boolean, ByVal FYChanged As Boolean, ByVal sortModeChanged As Boolean)
        With ucEmpType
            .CurrSortMode = SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged = True Then
                If districtChanged = True Then
                    Call .ClearField()
                End If
                .CurrDataTable = Emptypecdt
            End If
        End With

        With ucBargainingUnit
            .CurrSortMode = SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged = True Then
                If districtChanged = True Then
                    Call .ClearField
                End If
                .CurrDataTable = Bargunitcdt
            End If
        End With
        With ucPayCode
            .CurrSortMode = SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged = True Then
                If districtChanged = True Then
                    Call .ClearField()
                End If
                .CurrDataTable = Paycodecdt
            End If

        End With

        _DonotRespondToDistrictChange = True
        _DonotRespondToDistrictChange = False
    End Sub
    Private Sub FilterMasterFilesByDistrictEx(ByVal theDistrict As String)
        Dim theFilteredDataView As DataView = Nothing
        ' Keeps the chosen district's rows plus rows whose dist is two spaces. For district "05"
        ' the filter is "dist = '05' OR dist = '  '".
        Dim distFilter As String = "dist = '" & theDistrict & "' OR dist = '  '"
        ' "ALL" only disables the dependent pickers and returns, so the cached tables keep their
        ' previous contents.
        If theDistrict = "ALL" Then
            Call EnableDisableDistDependentControlSelection(False)
            Exit Sub
        Else
            Call EnableDisableDistDependentControlSelection(True)
        End If


        'School dependent set of masterfiles here
        theFilteredDataView = New DataView(DTR.Emptypedt)
        theFilteredDataView.RowFilter = distFilter
        Try
            ' If ToTable fails, the error is ignored and the previous cached table stays in place.
            Emptypecdt = theFilteredDataView.ToTable
        Catch ex As Exception
        End Try

        theFilteredDataView = New DataView(DTR.Bargunitdt)
        theFilteredDataView.RowFilter = distFilter
        Try
            Bargunitcdt = theFilteredDataView.ToTable
        Catch ex As Exception
        End Try

        ' The pay code table is filled separately here rather than from the filtered views above.
        Call GetNonXDSMasterfileData(theDistrict)

    End Sub
    ''' <summary>
    ''' Ignored while _DonotRespondToDistrictChange is set. The form is disabled during filtering
    ''' and loading so no other input arrives mid-reload.
    ''' </summary>
    Private Sub handleDistrictChange(ByVal sender As Object, ByVal e As System.EventArgs)
        If _DonotRespondToDistrictChange = True Then Exit Sub
        Me.Enabled = False
        SelectedDist = cboDistricts.SelectedValue
        Call DisplayStatus("Filtering masterfiles, please wait...")
        Call FilterMasterFilesByDistrictEx(SelectedDist)
        Call DisplayStatus("Loading masterfiles, please wait...")
        Call LoadMasterFileDataEx(True, False, False)
        Call ClearStatus()
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Linear scan that compares districts by No. It returns False when the array is empty or no
    ''' element matches.
    ''' </summary>
    Private Function IsDuplicateDistrict(ByVal theDist As DISTRICT) As Boolean
        If _DistrictsArray Is Nothing Then Return False
        For Each dst As DISTRICT In _DistrictsArray
            If dst.No = theDist.No Then
                Return True
            End If
        Next
    End Function

    Private Sub InitDistDependentControlArray()
        ' Only the bargaining unit and employee type pickers are listed, so choosing "ALL" leaves
        ' the pay code picker enabled.
        ControlsRepresentingDistDepedentFiles = New Control() {Me.ucBargainingUnit, ucEmpType}
    End Sub

    Private Sub EnableDisableDistDependentControlSelection(ByVal enable As Boolean)
        ' Any failing step is skipped and the loop moves on to the next control.
        On Error Resume Next
        Dim thecbo As TELTANORComboBox
        Dim theDTP As TELTANORDateTimePicker
        For Each ctrl As Control In ControlsRepresentingDistDepedentFiles
            ' Exact type comparison, so a subclass of these controls falls through to the generic
            ' branch.
            If ctrl.GetType Is GetType(TELTANORComboBox) Then
                thecbo = ctrl
                With thecbo
                    ' Disabling resets the combo to its first item before locking it.
                    If enable = False Then .SelectedIndex = 0
                    .Editable = enable
                    .TabStop = enable
                End With
            ElseIf ctrl.GetType Is GetType(TELTANORDateTimePicker) Then
                theDTP = ctrl
                With theDTP
                    ' The date is cleared whether the control is being enabled or disabled.
                    .ClearDate()
                    .Editable = enable
                    .TabStop = enable
                    .MaskedTB.TabStop = enable
                End With
            Else
                With ctrl
                    ' ClearField is late-bound on the generic control, and it is called only when
                    ' disabling.
                    If enable = False Then Call CObj(ctrl).ClearField()
                    .Enabled = enable
                End With
            End If
        Next
    End Sub
    Private Sub InitNonXDSDataTables()
        Try
            With Paycodecdt
                Dim elemType1 As Type = GetType(String)
                .Columns.Add("Value", elemType1)
                .Columns.Add("D", elemType1)
                .Columns.Add("abbr", elemType1)
                .Columns.Add("dist", elemType1)
                ' Computed columns. With Value "01" and D "ABC", Description and Description_c
                ' give "01 - ABC" and Description_n gives "ABC (01)". When D is two spaces,
                ' Description_c and Description_n return just D.
                Dim dc As New DataColumn("Description", GetType(System.String), "Value + ' - ' + D")
                .Columns.Add(dc)
                dc = New DataColumn("Description_c", GetType(System.String), "IIf(D = '  ', D, Value + ' - ' + D)")
                .Columns.Add(dc)
                dc = New DataColumn("Description_n", GetType(System.String), "IIf(D = '  ', D, D + ' (' + Value + ')')")
                .Columns.Add(dc)
                ' Accepting changes leaves the freshly defined schema with no pending row state.
                .AcceptChanges()
            End With
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Has an event-handler signature but is called directly at startup with Me and
    ''' EventArgs.Empty. Employee type codes are set up as alphanumeric, bargaining unit and pay
    ''' code codes as numeric, each with a second argument of 2. Any exception here is ignored.
    ''' </summary>
    Private Sub InitCodeSelectionControls(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ucEmpType.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, 2)

            ucBargainingUnit.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric, 2)

            ucPayCode.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric, 2)

        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
