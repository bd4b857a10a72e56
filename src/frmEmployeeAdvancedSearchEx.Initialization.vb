' Sets up the advanced employee search form: the instance constructor creates the designer
' controls, then builds the distribution-dependent control list, the local code lookup tables and
' the code formats for each selector before clearing the form. A shared constructor runs once per
' type and loads the security-driven position control mode and ten saved advanced-search strings
' into shared fields. Job codes are fetched over a socket in a fixed order: GetJobCodesEx attaches
' receive and timeout handlers, sends the command and pumps Windows messages until the shared
' _IsProcessing flag is cleared. ProcessGetJobCodes and HandleTimeout each detach their handlers
' and clear that flag, so both flags are shared by every instance of the form.
Imports FenvaZo.Employee
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports QSSSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports QSSSystem.GUI
Imports QSSSystem.GUI.Controls
Imports QSSSystem.QSSNetBase
Imports QSSSystem.QSSNetBase.QSSGlobal
Imports QSSSystem.QSSNetBase.QSSSocketProxy
Imports QSSSystem = TELTANORSystem
Imports QSSClass = TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports QSSSocketProxy = TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports QSSComboBox = TELTANORSystem.GUI.Controls.TELTANORComboBox
Imports QSSDateTimePicker = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker


Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' InitializeComponent must run before every step below, because each of them reads or
        ' writes designer-created controls such as qdtDatePaid and the uc code selectors.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        LogonDist = QSSClass.UserDiNo
        ' Starts with the logged-on user's distribution selected, so the distribution-dependent
        ' lists begin in the user's own distribution.
        SelectedDist = LogonDist

        SortMode = MasterfileSortMode.ByCode
        SearchSpec.SearchType = EMP_SEARCH_TYPE.Advanced
        ' ReDim with an upper bound of 9 gives ten slots, indices 0 through 9, in each array.
        ReDim _SavedSearchesNamesArray(9)
        ReDim _SavedSearchesValuesArray(9)

        SetupToolbar()
        SetUpMenuIcons()

        qdtDatePaid.Style = CType(1, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle)

        ' The column layouts are added before ClearForm runs at the end of the constructor, so the
        ' computed Description columns already exist by then.
        InitNonXDSDataTables()
        ' The control list is built only here, after InitializeComponent, because it holds
        ' references to controls that must already exist;
        ' EnableDisableDistDependentControlSelection walks this list.
        InitDistDependentControlArray()

        ' Called directly with an event-handler signature; the sender and event arguments are not
        ' read by the method.
        InitCodeSelectionControls(Me, EventArgs.Empty)

        ClearForm()
    End Sub


#End Region

    Shared Sub New()
        ' Any error in the steps below is skipped, so a failed security lookup does not stop
        ' getLargeStringSettings from running.
        On Error Resume Next
        _RACE.Initialize()
        _RACENM.Initialize()
        ' Only the first two characters of the POSCTL security setting decide the mode: a value
        ' starting with "EA" selects Enhanced, and anything else falls back to Standard.
        Select Case Mid(_SecuritySettings("POSCTL"), 1, 2)
            Case "EA"
                POSCTLMODE = POSCTL_MODE.Enhanced
            Case Else
                POSCTLMODE = POSCTL_MODE.Standard
        End Select
        ' Because this runs from the shared constructor, the ten saved search strings are loaded
        ' once per type, not once for each form that is opened.
        getLargeStringSettings()
    End Sub

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Initializes GUI parameters related to the coding container
    ''' controls
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitDistDependentControlArray()
        ' Each operator combo is listed just before the code control it qualifies, giving thirteen
        ' pairs; ucPayName and qdtDatePaid come last and have no operator combo.
        ControlsRepresentingDistDepedentFiles = {cmbEmpTypeOP, ucEmpType,
                                            cmbWorkLocOP, ucWorkLocation,
                                            cmbSalaryScheduleOP, ucSalarySchedule,
                                            cmbJobCodeOP, ucJobCode,
                                            cmbJobCatOP, ucJobCategory,
                                            cmbPayLocOP, ucPayLocation,
                                            cmbControlGrpOP, ucControlGroup,
                                            cmbRepCodeOP, ucRepCode,
                                            cmbBargainingUnitOP, ucBargainingUnit,
                                            cmbLeaveGrpOP, ucLeaveGrp,
                                            cmbTerminationReasonOP, ucTerminationReason,
                                            cmbWorkCalendarOP, ucWorkCalendar,
                                            cmbPayScheduleOP, ucPaySchedule,
                                            ucPayName, qdtDatePaid}
    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths


    ''' <summary>
    ''' Enables or disables the distribution dependent selection codes
    ''' </summary>
    ''' <param name="enable">true to enable, false to disable</param>
    ''' <remarks></remarks>
    Private Sub EnableDisableDistDependentControlSelection(enable As Boolean)
        ' A control that lacks one of the members used below does not stop the loop; the failing
        ' statement is skipped and processing moves on.
        On Error Resume Next

        For Each aControl As Control In ControlsRepresentingDistDepedentFiles
            ' The check compares exact runtime types, so a subclass of QSSComboBox or
            ' QSSDateTimePicker falls through to the generic Else branch.
            If aControl.GetType Is GetType(QSSComboBox) Then
                With CType(aControl, QSSComboBox)
                    If Not enable Then
                        ' Disabling resets the combo to its first entry; enabling leaves the
                        ' current selection as it was.
                        .SelectedIndex = 0
                    End If
                    .Editable = enable
                    .BaseCombo.TabStop = enable
                End With
            ElseIf aControl.GetType Is GetType(QSSDateTimePicker) Then
                With CType(aControl, QSSDateTimePicker)
                    ' The date is cleared on both enable and disable, unlike the combo branch,
                    ' which resets only when disabling.
                    .ClearDate()
                    .Editable = enable
                    .BaseMasked.TabStop = enable
                    .MaskedTB.TabStop = enable
                End With
            Else
                If Not enable Then
                    ' ClearField is resolved late-bound through Object, so it is found at run
                    ' time; if the control has no such method, the error is skipped and Enabled is
                    ' still set.
                    CType(aControl, Object).ClearField()
                End If
                aControl.Enabled = enable
            End If
        Next

    End Sub


    ''' <summary>
    ''' Initializes all data tables that contain codes
    ''' not obtained through XDS, but contained in data
    ''' files in the District Office database
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitNonXDSDataTables()
        ' Every table except Paynamecdt gets the same four stored columns, Value, D, abbr and
        ' dist, plus three computed ones; Paynamecdt gets only Value and D plus the computed
        ' columns.
        Try
            With Jobcodecdt
                With .Columns
                    .Add("Value", GetType(String))
                    .Add("D", GetType(String))
                    .Add("abbr", GetType(String))
                    .Add("dist", GetType(String))
                    ' Expression column, recomputed from its row, so it never needs to be set
                    ' directly: Value "0012" with D "TEACHER" gives "0012 - TEACHER".
                    .Add(New DataColumn("Description", GetType(String), "Value + ' - ' + D"))
                    ' When D is exactly two spaces the column shows only D, so the row displays
                    ' blank; otherwise it matches Description, for example "0012 - TEACHER".
                    .Add(New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)"))
                    ' Puts the description first with the code in parentheses: Value "0012" with D
                    ' "TEACHER" gives "TEACHER (0012)", and a two-space D again shows only D.
                    .Add(New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')"))
                End With
                ' Commits the schema so each table starts with no pending changes.
                .AcceptChanges()
            End With
            With Workcalendarcdt
                With .Columns
                    .Add("Value", GetType(String))
                    .Add("D", GetType(String))
                    .Add("abbr", GetType(String))
                    .Add("dist", GetType(String))
                    .Add(New DataColumn("Description", GetType(String), "Value + ' - ' + D"))
                    .Add(New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)"))
                    .Add(New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')"))
                End With
                .AcceptChanges()
            End With
            With Salaryschedulecdt
                With .Columns
                    .Add("Value", GetType(String))
                    .Add("D", GetType(String))
                    .Add("abbr", GetType(String))
                    .Add("dist", GetType(String))
                    .Add(New DataColumn("Description", GetType(String), "Value + ' - ' + D"))
                    .Add(New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)"))
                    .Add(New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')"))
                End With
                .AcceptChanges()
            End With
            With Payschedulecdt
                With .Columns
                    .Add("Value", GetType(String))
                    .Add("D", GetType(String))
                    .Add("abbr", GetType(String))
                    .Add("dist", GetType(String))
                    .Add(New DataColumn("Description", GetType(String), "Value + ' - ' + D"))
                    .Add(New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)"))
                    .Add(New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')"))
                End With
                .AcceptChanges()
            End With
            With Statdedprofilecdt
                With .Columns
                    .Add("Value", GetType(String))
                    .Add("D", GetType(String))
                    .Add("abbr", GetType(String))
                    .Add("dist", GetType(String))
                    .Add(New DataColumn("Description", GetType(String), "Value + ' - ' + D"))
                    .Add(New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)"))
                    .Add(New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')"))
                End With
                .AcceptChanges()
            End With
            With Paycodecdt
                With .Columns
                    .Add("Value", GetType(String))
                    .Add("D", GetType(String))
                    .Add("abbr", GetType(String))
                    .Add("dist", GetType(String))
                    .Add(New DataColumn("Description", GetType(String), "Value + ' - ' + D"))
                    .Add(New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)"))
                    .Add(New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')"))
                End With
                .AcceptChanges()
            End With
            With Paynamecdt
                With .Columns
                    .Add("Value", GetType(String))
                    .Add("D", GetType(String))
                    .Add(New DataColumn("Description", GetType(String), "Value + ' - ' + D"))
                    .Add(New DataColumn("Description_c", GetType(String), "IIf(D = '  ', D, Value + ' - ' + D)"))
                    .Add(New DataColumn("Description_n", GetType(String), "IIf(D = '  ', D, D + ' (' + Value + ')')"))
                End With
                .AcceptChanges()
            End With
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Initializes the content of all code selection groups 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub InitCodeSelectionControls(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A failure on one selector is skipped, so the selectors after it still receive their code
        ' definitions.
        On Error Resume Next

        ' Each selector is given a code definition made of a character class and a length; for
        ' example job codes are numeric with length 6 and pay schedules are alphanumeric with
        ' length 6.
        ucEmpType.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 2)
        ucRepCode.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 2)
        ucLeaveGrp.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 2)
        ucEthnicCode.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 2)
        ucWorkLocation.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 4)
        ucJobCategory.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 4)
        ucBargainingUnit.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 2)
        ucTerminationReason.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 2)
        ucPayLocation.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 4)
        ucPayCode.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 2)
        ucControlGroup.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 4)
        ucRetSys.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 2)
        ucBankTRType.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 2)
        ucJobCode.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 6)
        ucRaceEthnic.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 2)
        ucRace.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 3)
        ucWorkCalendar.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 4)
        ucSalarySchedule.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 2)
        ucPaySchedule.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 6)
        ucStatDedProfile.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 6)
        ucDPO.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 2)
        ucPayName.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Alphanumeric, 6)
        ucVolDed.CurrCodeDef = New MasterfileCodeDef(MasterfileCodeDef.CodeType.Numeric, 4)

    End Sub

    ''' <summary>
    ''' Gets large string settings from the PCTSUB file
    ''' and puts them in the values to normal size
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub getLargeStringSettings()

        ' The ten settings are read one after another; the counter and percentage track progress,
        ' and after the third read the percentage is 3 / 10 * 100 = 30, rounded into an Integer.
        Dim NumberOfSettings As Integer = 10
        Dim CntProgress As Integer = 0
        Dim CntProgressPercent As Integer

        ' Reads the first saved search from the GENERAL section under key ADVSEARCHVAx1, passing
        ' Nothing as the third argument; the other nine keys differ only in their trailing number,
        ' 2 through 10.
        SettingsAdvancedSearch1XValue = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx1", Nothing)
        CntProgress = CntProgress + 1
        CntProgressPercent = (CntProgress / NumberOfSettings) * 100
        SettingsAdvancedSearch2XValue = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx2", Nothing)
        CntProgress = CntProgress + 1
        CntProgressPercent = (CntProgress / NumberOfSettings) * 100
        SettingsAdvancedSearch3XValue = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx3", Nothing)
        CntProgress = CntProgress + 1
        CntProgressPercent = (CntProgress / NumberOfSettings) * 100
        SettingsAdvancedSearch4XValue = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx4", Nothing)
        CntProgress = CntProgress + 1
        CntProgressPercent = (CntProgress / NumberOfSettings) * 100
        SettingsAdvancedSearch5XValue = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx5", Nothing)
        CntProgress = CntProgress + 1
        CntProgressPercent = (CntProgress / NumberOfSettings) * 100
        SettingsAdvancedSearch6XValue = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx6", Nothing)
        CntProgress = CntProgress + 1
        CntProgressPercent = (CntProgress / NumberOfSettings) * 100
        SettingsAdvancedSearch7XValue = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx7", Nothing)
        CntProgress = CntProgress + 1
        CntProgressPercent = (CntProgress / NumberOfSettings) * 100
        SettingsAdvancedSearch8XValue = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx8", Nothing)
        CntProgress = CntProgress + 1
        CntProgressPercent = (CntProgress / NumberOfSettings) * 100
        SettingsAdvancedSearch9XValue = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx9", Nothing)
        CntProgress = CntProgress + 1
        CntProgressPercent = (CntProgress / NumberOfSettings) * 100
        SettingsAdvancedSearch10XValue = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx10", Nothing)
        CntProgress = CntProgress + 1
        CntProgressPercent = (CntProgress / NumberOfSettings) * 100

        ' Closing the progress display is attempted, but any exception it throws is ignored, so a
        ' failure here cannot stop the shared constructor.
        Try
            CloseProgress()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Backing value for the mode that the shared constructor sets from the POSCTL security
    ''' setting; it starts as Standard before that runs.
    ''' </summary>
    Private Shared _POSCTLMODE As POSCTL_MODE = POSCTL_MODE.Standard
    Friend Shared _RACE As New UserSecurityManager.USERSEC_RACE
    Friend Shared _RACENM As New UserSecurityManager.USERSEC_RACENM
    ''' <summary>
    ''' These code dictionaries are Shared, so every open instance of the form reads and writes the
    ''' same DataTables, keyed by a string.
    ''' </summary>
    Public Shared JobCodeDictionary As New Dictionary(Of String, DataTable)
    Public Shared WorkCalendarDictionary As New Dictionary(Of String, DataTable)
    Public Shared SalaryScheduleDictionary As New Dictionary(Of String, DataTable)
    Public Shared PayScheduleDictionary As New Dictionary(Of String, DataTable)
    Public Shared StatDedProfileDictionary As New Dictionary(Of String, DataTable)
    Public Shared PaycodeDictionary As New Dictionary(Of String, DataTable)
    ''' <summary>
    ''' Set to "" here.
    ''' </summary>
    Private test As String = ""
    Private _SearchSpec As New EMPLOYEE_SEARCH_SPEC_EX
    Private _MasterfilesReceived As Boolean = False
    Private _sortMode As MasterfileSortMode = MasterfileSortMode.ByCode

    'Data tables (DataTable objects) that contain data of (masterfile) files obtained through the XDS xcbl communication
    ' Keeping a dictionary like this to hold the datatables may not be the best way
    Private _LeaveGroupsDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Private _EmployeeTypesDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Private _JobCategoriesDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Private _PayLocationsDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Private _ControlGroupsDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Private _ReportCodeDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Private _BargainingUnitsDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Private _TerminationCodesDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)

    ''' <summary>
    ''' Starts at 0.
    ''' </summary>
    Private _LastSelectedSearchIdx As Integer = 0

    Private WithEvents _XDSCB As New MyXDSCallBack
    ''' <summary>
    ''' Table names come from the record type name plus a suffix, for example
    ''' GetType(M_ABT_LV_GROUP).Name &amp; "_c" gives "M_ABT_LV_GROUP_c".
    ''' </summary>
    Private _leavegroupcdt As New DataTable(GetType(M_ABT_LV_GROUP).Name & "_c")
    Private _emptypecdt As New DataTable(GetType(M_EMP_TYPE).Name & "_c")
    Private _jobcatcdt As New DataTable(GetType(M_JOB_CAT).Name & "_c")
    ''' <summary>
    ''' Pay and work locations use the same LOCATION type, so the suffixes "_pc" and "_wc" keep
    ''' their two table names distinct.
    ''' </summary>
    Private _payloccdt As New DataTable(GetType(QSSSystem.Databases.PERPAY.LOCATION).Name & "_pc")
    Private _workloccdt As New DataTable(GetType(QSSSystem.Databases.PERPAY.LOCATION).Name & "_wc")
    Private _controlgrpcdt As New DataTable(GetType(M_CONTROL_GROUP).Name & "_c")
    Private _reportcodecdt As New DataTable(GetType(M_REPORT_CODE).Name & "_c")
    Private _bargunitcdt As New DataTable(GetType(M_BARG_UNIT).Name & "_c")
    Private _termcodecdt As New DataTable(GetType(M_TERM_CODE).Name & "_c")
    Private _ethniccdt As New DataTable(GetType(M_ETHNIC).Name & "_c")
    Private _paycodecdt As New DataTable(GetType(M_PAY_CODE).Name & "_c")
    Private _retsyscdt As New DataTable(GetType(M_RET_SYSTEM).Name & "_c")
    Private _banktrcdt As New DataTable("BankTR_c")
    Private _dpocdt As New DataTable("DPO_c")
    Private _racecdt As New DataTable("Race_c")
    Private _paynamecdt As New DataTable("Payname_c")
    Private _distdt As New DataTable(GetType(DISTRICT).Name & "_c")
    Private _jobcodecdt As New DataTable(GetType(M_JOB_CODE).Name & "_c")
    Private _voldedcdt As New DataTable(GetType(VOL_DEDS).Name & "_c")
    Private _workcalendarcdt As New DataTable(GetType(D_CALENDAR).Name & "_c")
    Private _salaryschedulecdt As New DataTable(GetType(D_SCHEDULE).Name & "_c")
    Private _payschedulecdt As New DataTable(GetType(M_PAY_SCHEDULE).Name & "_c")
    Private _statdedprofilecdt As New DataTable(GetType(M_STA_DED_PROFLE).Name & "_c")

    ''' <summary>
    ''' The fiscal year is taken from QSSClass.UserYear when the instance is created.
    ''' </summary>
    Private _currFY As String = QSSClass.UserYear
    ''' <summary>
    ''' Shared across all instances: _IsSearching marks that a request is outstanding, and
    ''' _IsProcessing is the flag the wait loop in GetJobCodesEx polls.
    ''' </summary>
    Private Shared _IsSearching As Boolean = False
    Private Shared _IsProcessing As Boolean = False

    ''' <summary>
    ''' Called when the server times out, and it undoes everything GetJobCodesEx set up so the
    ''' waiting loop can end.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            ' RemoveHandler with a new delegate for the same method and target matches the
            ' registered one, because delegate equality compares both; each removal has its own
            ' Try, so one failure does not skip the others.
            RemoveHandler _SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessGetJobCodes)
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessGetJobCodesEx)
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)
        Catch ex As Exception
        End Try
        ' Clearing _IsProcessing here is what lets the Do While loop in GetJobCodesEx exit after a
        ' timeout.
        _IsSearching = False
        _IsProcessing = False
    End Sub

    Protected Friend Sub ProcessGetJobCodes(ByVal sender As Object, ByRef MH As QSSSocketProxy.MessageHeaderNET, _
                        ByVal strInfo As String, ByVal ServerReqStatus As QSSSocketProxy.ServerRequestStatus)
        ' Detaches itself first, so one request produces at most one parse even if
        ' NotifyReceiveComplete is raised again.
        RemoveHandler _SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessGetJobCodes)
        _IsProcessing = True
        _IsSearching = False

        ' Every early exit below clears _IsProcessing, so a caller waiting on that flag is
        ' released even when no records came back.
        Dim TmpRecords() As String
        TmpRecords = _SCB.Records
        If TmpRecords Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If
        ' A non-null array whose first element is Nothing is also treated as an empty reply.
        If TmpRecords(LBound(TmpRecords)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If

        Dim SplitRecs() As String
        ' Re-chunks the cached socket records using JOBCODE_BUFFER_LENGTH before parsing, and the
        ' result gets the same two emptiness checks.
        SplitRecs = SplitRecords(TmpRecords, JOBCODE_BUFFER_LENGTH)
        If SplitRecs Is Nothing Then ' Check to see if the search returned no records
            _IsProcessing = False
            Exit Sub
        End If
        If SplitRecs(LBound(SplitRecs)) Is Nothing Then ' Another check to see if the search returned no records
            _IsProcessing = False
            Exit Sub
        End If
        ' Lets pending UI messages run before the parse loop so the form stays responsive.
        Application.DoEvents()

        ' The array grows by one slot on each pass; with SplitRecs bounds 0 to 4 it ends with five
        ' entries, indices 0 through 4, each parsed from the matching piece.
        ReDim _JobCodesCurr(0)
        For q As Integer = LBound(SplitRecs) To UBound(SplitRecs)
            ReDim Preserve _JobCodesCurr(q)
            Application.DoEvents()
            _JobCodesCurr(q) = JobCodeResponse.FromString(SplitRecs(q))
        Next q
        ' Clearing the flag only after every record is parsed ensures the waiting caller never
        ' reads a partly filled _JobCodesCurr.
        _IsProcessing = False
    End Sub

    Protected Friend Sub GetJobCodesEx(ByRef SearchSocket As QSSSocketProxy, _
                                        ByVal Key As String)
        ' Caching mode, reset and status suppression are all set before the command is sent, so
        ' the reply is collected into a fresh record cache.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        ' Both handlers are attached before SendCommand, so a reply or timeout that arrives right
        ' away is not missed.
        AddHandler _SCB.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessGetJobCodesEx)
        AddHandler _SCB.NotifyServerTimeout, New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)
        _IsSearching = True
        ' Cleared first, so if no reply fills it the caller finds Nothing instead of results from
        ' an earlier request.
        _JobCodesCurr = Nothing
        _SearchSocket = SearchSocket
        ' Routes the request to task HRE, PCTSUB, GENERAL; the ServerCommandInfo below carries
        ' fixed codes plus the caller's Key as its last argument.
        _SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "PCTSUB", "GENERAL")
        Dim CmdInfo As New ServerCommandInfo(_SearchSocket.TaskInfo, _
                                                "12", _
                                                "03", _
                                                "00", _
                                                "N", _
                                                Key)
        ' The flag is set before sending; the loop below keeps pumping Windows messages so the
        ' socket callbacks can run, and it exits only when a handler sets _IsProcessing back to
        ' False.
        _IsProcessing = True
        With _SearchSocket
            .CommandInfo = CmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        Do While _IsProcessing
            Application.DoEvents()
        Loop
        Try
            ' Detaches the timeout handler after the wait ends, so a later timeout cannot clear
            ' the shared flags during an unrelated request; any error from the removal is ignored.
            RemoveHandler _SCB.NotifyServerTimeout, New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)
        Catch ex As Exception
        End Try
    End Sub

End Class
