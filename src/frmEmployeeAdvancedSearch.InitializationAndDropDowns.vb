' Sets up an employee advanced-search form: the constructor seeds the district, sort mode, search
' type and ten saved-search slots, then builds the toolbar and menu icons and clears the form.
' Fixed-value dropdowns each get a blank first entry, then entries ordered by code or by name
' depending on _sortMode. Job codes come from the server through GetJobCodes. It registers
' ProcessGetJobCodes and HandleTimeout on the shared socket callback, sends one command, then
' pumps the message loop until either handler clears the shared _IsProcessing flag. Changing
' district refilters masterfiles, refetches job codes and reloads masterfile data. Picking a saved
' search loads its stored spec into the controls.
Option Strict Off
Option Explicit On

Imports system.Environment
Imports TELTANORSystem.TELTANORNetBase
Imports System.Net.Sockets
Imports TELTANORSystem.ConstantsAndStructures
Imports System.ComponentModel
Imports TELTANORSystem.TELTANORNetDatabases.DistrictsDatabase
Imports TELTANORSystem.GUI.Dialogs
Imports TELTANORSystem.TELTANORNetDatabases.EmployeeDatabase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetDatabases.MenuAuthorizationDB
Imports TELTANORSystem.TELTANORNetDatabases.JobCategoriesDatabase
Imports TELTANORSystem.TELTANORNetDatabases.EmployeeLeaveGroupDatabases
Imports TELTANORSystem.TELTANORNetDatabases.ControlGroupsDatabase
Imports TELTANORSystem.TELTANORNetDatabases.AdminPropertiesDB

Partial Public Class frmEmployeeAdvancedSearch
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

    Private _MasterfilesReceived As Boolean = False
    ''' <summary>
    ''' ByCode makes the hard-coded dropdowns show "code - name" sorted by code; any other mode
    ''' shows "name (code)" sorted by name, with the same stored values either way.
    ''' </summary>
    Private _sortMode As SortMode = SortMode.ByCode 'default; may get reset based on user's preferences

    ' dictionary of names and AC values for all abs group and abs code masterfiles
    Dim _LeaveGroupsDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Dim _AbsenceACDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Dim _AbsenceIndicesDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)

    'dictionary of codes and names for all employee cards, employment card, employee demographics and employee position masterfiles
    Dim _EmployeeTypesDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Dim _JobCategoriesDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Dim _PayLocationsDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Dim _ControlGroupsDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Dim _ReportCodeDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Dim _BargainingUnitsDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)

    'dictionary of codes and names for all termination card masterfile
    Dim _TerminationCodesDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)

    ''' <summary>
    ''' Index in the saved-search toolbar combo. 0 is the blank entry, and index n maps to saved
    ''' slot n - 1.
    ''' </summary>
    Private _LastSelectedSearchIdx As Integer = 0

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in the class can bind to this callback's events.
    ''' </summary>
    Private WithEvents _XDSCB As New MyXDSCallBack


    ''' <summary>
    ''' InitializeComponent must run first, because the toolbar, menu and ClearForm steps below work
    ''' on the designer-created controls.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _LogonDist = TELTANORClass.UserDiNo
        ' Searches start scoped to the district the user logged on to, until handleDistrictChange
        ' replaces it.
        _selectedDist = _LogonDist
        _sortMode = SortMode.ByCode
        _SearchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Advanced
        ' New String(9) creates ten elements, 0 through 9, so there are ten saved-search slots.
        ' The values array below has the same bounds, so a name and its spec share one index.
        _SavedSearchesNamesArray = New String(9) {}
        _SavedSearchesValuesArray = New Employee.EMPLOYEE_SEARCH_SPEC(9) {}

        SetupToolbar()
        SetUpMenuIcons()

        ' Runs last so the cleared form reflects the district, sort mode and search type set
        ' above.
        ClearForm()

    End Sub


    ''' <summary>
    ''' Loads the ten saved advanced-search settings from the GENERAL section into modGlobal, one
    ''' call per slot, with Nothing as the fallback argument. Then it closes the global progress
    ''' display.
    ''' </summary>
    Private Shared Sub getLargeStringSettings()

        Dim totalLargeStrings As Integer = 10
        Dim i As Integer = 0
        Dim intPercent As Integer

        modGlobal.SettingsAdvancedSearch1Value = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAL1", Nothing)
        i = i + 1
        ' VB's / is floating division, and with Option Strict Off the result is rounded into the
        ' Integer: 1 / 10 * 100 gives 10. The steps run 10, 20 … 100.
        intPercent = i / totalLargeStrings * 100

        modGlobal.SettingsAdvancedSearch2Value = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAL2", Nothing)
        i = i + 1
        intPercent = i / totalLargeStrings * 100

        modGlobal.SettingsAdvancedSearch3Value = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAL31", Nothing)
        i = i + 1
        intPercent = i / totalLargeStrings * 100

        modGlobal.SettingsAdvancedSearch4Value = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAL4", Nothing)
        i = i + 1
        intPercent = i / totalLargeStrings * 100

        modGlobal.SettingsAdvancedSearch5Value = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAL5", Nothing)
        i = i + 1
        intPercent = i / totalLargeStrings * 100

        modGlobal.SettingsAdvancedSearch6Value = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAL6", Nothing)
        i = i + 1
        intPercent = i / totalLargeStrings * 100

        modGlobal.SettingsAdvancedSearch7Value = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAL7", Nothing)
        i = i + 1
        intPercent = i / totalLargeStrings * 100

        modGlobal.SettingsAdvancedSearch8Value = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAL8", Nothing)
        i = i + 1
        intPercent = i / totalLargeStrings * 100

        modGlobal.SettingsAdvancedSearch9Value = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAL9", Nothing)
        i = i + 1
        intPercent = i / totalLargeStrings * 100

        modGlobal.SettingsAdvancedSearch10Value = _MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAL10", Nothing)
        i = i + 1
        intPercent = i / totalLargeStrings * 100

        ' Any failure to close the progress display is swallowed, so it cannot escape from loading
        ' settings.
        Try
            TELTANORGlobal.CloseProgress()
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Timeout path for GetJobCodes. It detaches both callback handlers and clears both flags,
    ''' which ends GetJobCodes' wait loop with _JobCodesCurr still Nothing.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        ' Each RemoveHandler sits in its own Try, so a failure on the first still lets the second
        ' run.
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetJobCodes
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        _IsSearching = False
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Reply handler for GetJobCodes. It turns the cached socket records into JobCodeResponse
    ''' entries in _JobCodesCurr. Every exit path sets _IsProcessing to False, which releases the
    ''' caller's wait loop.
    ''' </summary>
    Protected Friend Shared Sub ProcessGetJobCodes(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Detaches itself first, so a later receive-complete on the shared _SCB does not rerun
        ' this parse. The timeout handler stays attached until GetJobCodes removes it after its
        ' loop.
        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetJobCodes
        _IsProcessing = True
        _IsSearching = False
        Dim Records() As String = _SCB.Records
        ' A missing or empty reply leaves _JobCodesCurr as Nothing, which GetJobCodes set before
        ' sending.
        If Records Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If
        If Records(LBound(Records)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If
        ' Splits the raw records into individual job-code entries, using the fixed
        ' JOBCODE_BUFFER_LENGTH width.
        Dim SplitMFRecs As String() = modGlobal.SplitRecords(Records, JOBCODE_BUFFER_LENGTH)

        If SplitMFRecs Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If
        If SplitMFRecs(LBound(SplitMFRecs)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If
        Application.DoEvents()
        ' Grows the array one slot per record. For SplitMFRecs bounds 0..2 it goes ReDim(0), then
        ' Preserve to 0, 1 and 2, ending with three parsed entries.
        ReDim _JobCodesCurr(0)
        For intIndex As Integer = LBound(SplitMFRecs) To UBound(SplitMFRecs)
            ReDim Preserve _JobCodesCurr(intIndex)
            ' Pumps UI messages between records so the form stays responsive while a long list is
            ' parsed.
            Application.DoEvents()
            _JobCodesCurr(intIndex) = JobCodeResponse.FromString(SplitMFRecs(intIndex))
        Next intIndex
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Sends a job-code lookup keyed by Key and blocks, while still pumping messages, until
    ''' ProcessGetJobCodes or HandleTimeout clears _IsProcessing. When it returns, the result is in
    ''' _JobCodesCurr, or Nothing if the reply was empty or timed out.
    ''' </summary>
    Protected Friend Shared Sub GetJobCodes(ByRef SearchSocket As TELTANORSocketProxy, Key As String)

        Dim SendStr As String
        SendStr = Key

        ' The callback is set to cache records and its old records are reset, so
        ' ProcessGetJobCodes reads only this reply from _SCB.Records. SuppressStatus is set before
        ' sending.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True

        ' Both handlers must be attached before SendCommand, or a fast reply or timeout would go
        ' unhandled and the loop below would never end.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetJobCodes
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _IsSearching = True
        ' Cleared up front so that callers never see job codes left over from an earlier request.
        _JobCodesCurr = Nothing
        _SearchSocket = SearchSocket
        _SearchSocket.TaskInfo = (New TELTANORDataStructures.ServerTaskInfo("HRE", "PCTSUB", "GENERAL"))
        ' The key string rides in the command's data field; the other arguments are fixed literal
        ' values for this request.
        Dim CommandInfo As New TELTANORDataStructures.ServerCommandInfo(_SearchSocket.TaskInfo, "12", "03", "00", "N", SendStr)

        ' Raised before sending, so a reply handled during or right after SendCommand can lower it
        ' and the loop below sees that.
        _IsProcessing = True
        With _SearchSocket
            .CommandInfo = CommandInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Busy-waits on the UI thread. DoEvents lets the socket callbacks and other UI events run,
        ' so callers disable the form first to block re-entry.
        While (_IsProcessing)
            Application.DoEvents()
        End While

        ' On success the timeout handler is still attached and is removed here. On the timeout
        ' path it is already gone, hence the Try.
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        Exit Sub
    End Sub

#Region "Form Loading and Initialization"

#Region "Load Dropdown Buttons with codes/names and display of selected data"

    ''' <summary>
    ''' Caption for the miscellaneous date group comes from the PP02MAMD security setting. A
    ''' missing, empty or blank value gives "Miscellaneous Date"; otherwise the setting's text is
    ''' used, for example "Hire Date" when it holds "Hire".
    ''' </summary>
    Private Sub LoadMiscellaneousDateCaption()
        Dim CaptureCustomList As String = Nothing : _SecuritySettings.TryGetValue("PP02MAMD", CaptureCustomList) ' start-up does not load this setting: absent falls back as below
        Dim strMiscellaneousDateName As String = Nothing
        ' Trim returns an empty string for Nothing, so a missing dictionary entry falls into the
        ' default branch.
        If String.IsNullOrEmpty(Trim(CaptureCustomList)) Then
            strMiscellaneousDateName = "Miscellaneous"
        Else
            strMiscellaneousDateName = CaptureCustomList
        End If
        GroupBox10.Text = strMiscellaneousDateName + " Date"
    End Sub
    ''' <summary>
    ''' Refills the fixed-value dropdowns. Each is cleared and starts with a blank entry selected,
    ''' so it adds no filter by default. Because ordering and labels read _sortMode, call this again
    ''' after the sort mode changes.
    ''' </summary>
    Private Sub LoadHardCodedDropDowns()

        With cmbTerminated
            .Clear()
            ' The blank entry stores "", while "Exclude Terminated" stores a single space, so the
            ' two stay distinguishable in the search spec.
            .AddItem(Space(1), "")
            .AddItem("Exclude Terminated", Space(1))
            .AddItem("Include Terminated", "I")
            .AddItem("Terminated Only", "O")
            .SelectedIndex = 0
        End With

        With cmbGender
            .Clear()
            .AddItem(Space(1), Space(1))
            .AddItem("Female", "F")
            .AddItem("Male", "M")
            .SelectedIndex = 0
        End With

        With cmbBankTransactionType
            .Clear()
            ' The blank entry is two spaces wide, matching the two-digit transaction codes.
            .AddItem(Space(2), Space(2))
            ' Both branches add the same six codes. Only the label format and order differ, for
            ' example 23 comes before 32 by code but after it by name.
            If _sortMode = SortMode.ByCode Then
                .AddItem("00 - Check", "00")
                .AddItem("22 - Direct Deposit To Checking", "22")
                .AddItem("23 - Prenote for Checking", "23")
                .AddItem("32 - Direct Deposit To Savings", "32")
                .AddItem("33 - Prenote for Savings", "33")
                .AddItem("99 - Special Credit Union", "99")
            Else
                .AddItem("Check (00)", "00")
                .AddItem("Direct Deposit To Checking (22)", "22")
                .AddItem("Direct Deposit To Savings (32)", "32")
                .AddItem("Prenote for Checking (23)", "23")
                .AddItem("Prenote for Savings (33)", "33")
                .AddItem("Special Credit Union (99)", "99")
            End If
            .SelectedIndex = 0
        End With

        With cmbState
            .Clear()
            ' The blank entry displays one space but stores two, matching the two-letter state
            ' codes.
            .AddItem(Space(1), Space(2))
            If _sortMode = SortMode.ByCode Then
                .AddItem("AK - Alaska", "AK")
                .AddItem("AL - Alabama", "AL")
                .AddItem("AR - Arkansas", "AR")
                .AddItem("AZ - Arizona", "AZ")
                .AddItem("CA - California", "CA")
                .AddItem("CO - Colorado", "CO")
                .AddItem("CT - Connecticut", "CT")
                .AddItem("DC - District of Columbia", "DC")
                .AddItem("DE - Delaware", "DE")
                .AddItem("FL - Florida", "FL")
                .AddItem("GA - Georgia", "GA")
                .AddItem("HI - Hawaii", "HI")
                .AddItem("IA - Iowa", "IA")
                .AddItem("ID - Idaho", "ID")
                .AddItem("IL - Illinois", "IL")
                .AddItem("IN - Indiana", "IN")
                .AddItem("KS - Kansas", "KS")
                .AddItem("KY - Kentucky", "KY")
                .AddItem("LA - Louisiana", "LA")
                .AddItem("MA - Massachusetts", "MA")
                .AddItem("MD - Maryland", "MD")
                .AddItem("ME - Maine", "ME")
                .AddItem("MI - Michigan", "MI")
                .AddItem("MN - Minnesota", "MN")
                .AddItem("MO - Missouri", "MO")
                .AddItem("MS - Mississippi", "MS")
                .AddItem("MT - Montana", "MT")
                .AddItem("NC - North Carolina", "NC")
                .AddItem("ND - North Dakota", "ND")
                .AddItem("NE - Nebraska", "NE")
                .AddItem("NH - New Hampshire", "NH")
                .AddItem("NJ - New Jersey", "NJ")
                .AddItem("NM - New Mexico", "NM")
                .AddItem("NV - Nevada", "NV")
                .AddItem("NY - New York", "NY")
                .AddItem("OH - Ohio", "OH")
                .AddItem("OK - Oklahoma", "OK")
                .AddItem("OR - Oregon", "OR")
                .AddItem("PA - Pennsylvania", "PA")
                .AddItem("RI - Rhode Island", "RI")
                .AddItem("SC - South Carolina", "SC")
                .AddItem("SD - South Dakota", "SD")
                .AddItem("TN - Tennessee", "TN")
                .AddItem("TX - Texas", "TX")
                .AddItem("UT - Utah", "UT")
                .AddItem("VA - Virgina", "VA")
                .AddItem("VT - Vermont", "VT")
                .AddItem("WA - Washington", "WA")
                .AddItem("WI - Wisconsin", "WI")
                .AddItem("WV - West Virginia", "WV")
                .AddItem("WY - Wyoming", "WY")
            Else
                .AddItem("Alabama (AL)", "AL")
                .AddItem("Alaska (AK)", "AK")
                .AddItem("Arizona (AZ)", "AZ")
                .AddItem("Arkansas (AR)", "AR")
                .AddItem("California (CA)", "CA")
                .AddItem("Colorado (CO)", "CO")
                .AddItem("Connecticut (CT)", "CT")
                .AddItem("Delaware (DE)", "DE")
                .AddItem("District of Columbia (DC)", "DC")
                .AddItem("Florida (FL)", "FL")
                .AddItem("Georgia (GA)", "GA")
                .AddItem("Hawaii (HI)", "HI")
                .AddItem("Idaho (ID)", "ID")
                .AddItem("Illinois (IL)", "IL")
                .AddItem("Indiana (IN)", "IN")
                .AddItem("Iowa (IA)", "IA")
                .AddItem("Kansas (KS)", "KS")
                .AddItem("Kentucky (KY)", "KY")
                .AddItem("Louisiana (LA)", "LA")
                .AddItem("Maine (ME)", "ME")
                .AddItem("Maryland (MD)", "MD")
                .AddItem("Massachusetts (MA)", "MA")
                .AddItem("Michigan (MI)", "MI")
                .AddItem("Minnesota (MN)", "MN")
                .AddItem("Mississippi (MS)", "MS")
                .AddItem("Missouri (MO)", "MO")
                .AddItem("Montana (MT)", "MT")
                .AddItem("Nebraska (NE)", "NE")
                .AddItem("Nevada (NV)", "NV")
                .AddItem("New Hampshire (NH)", "NH")
                .AddItem("New Jersey (NJ)", "NJ")
                .AddItem("New Mexico (NM)", "NM")
                .AddItem("New York (NY)", "NY")
                .AddItem("North Carolina (NC)", "NC")
                .AddItem("North Dakota (ND)", "ND")
                .AddItem("Ohio (OH)", "OH")
                .AddItem("Oklahoma (OK)", "OK")
                .AddItem("Oregon (OR)", "OR")
                .AddItem("Pennsylvania (PA)", "PA")
                .AddItem("Rhode Island (RI)", "RI")
                .AddItem("South Carolina (SC)", "SC")
                .AddItem("South Dakota (SD)", "SD")
                .AddItem("Tennessee (TN)", "TN")
                .AddItem("Texas (TX)", "TX")
                .AddItem("Utah (UT)", "UT")
                .AddItem("Vermont (VT)", "VT")
                .AddItem("Virgina (VA)", "VA")
                .AddItem("Washington (WA)", "WA")
                .AddItem("West Virginia (WV)", "WV")
                .AddItem("Wisconsin (WI)", "WI")
                .AddItem("Wyoming (WY)", "WY")
            End If
            .SelectedIndex = 0
        End With

        ' Federal exemption is the only tax dropdown with the A option; state, county, city and
        ' local offer just N and Y.
        With cmbFederalExempt
            .Clear()
            .AddItem(Space(1), Space(1))
            If _sortMode = SortMode.ByCode Then
                .AddItem("A - Non-Resident/Alien", "A")
                .AddItem("N - Not Exempt from Tax", "N")
                .AddItem("Y - Exempt from Tax", "Y")
            Else
                .AddItem("Exempt from Tax (Y)", "Y")
                .AddItem("Non-Resident/Alien (A)", "A")
                .AddItem("Not Exempt from Tax (N)", "N")
            End If
            .SelectedIndex = 0
        End With
        With cmbStateExempt
            .Clear()
            .AddItem(Space(1), Space(1))
            If _sortMode = SortMode.ByCode Then
                .AddItem("N - Not Exempt from Tax", "N")
                .AddItem("Y - Exempt from Tax", "Y")
            Else
                .AddItem("Exempt from Tax (Y)", "Y")
                .AddItem("Not Exempt from Tax (N)", "N")
            End If
            .SelectedIndex = 0
        End With
        With cmbCountyExempt
            .Clear()
            .AddItem(Space(1), Space(1))
            If _sortMode = SortMode.ByCode Then
                .AddItem("N - Not Exempt from Tax", "N")
                .AddItem("Y - Exempt from Tax", "Y")
            Else
                .AddItem("Exempt from Tax (Y)", "Y")
                .AddItem("Not Exempt from Tax (N)", "N")
            End If
            .SelectedIndex = 0
        End With

        With cmbCityExempt
            .Clear()
            .AddItem(Space(1), Space(1))
            If _sortMode = SortMode.ByCode Then
                .AddItem("N - Not Exempt from Tax", "N")
                .AddItem("Y - Exempt from Tax", "Y")
            Else
                .AddItem("Exempt from Tax (Y)", "Y")
                .AddItem("Not Exempt from Tax (N)", "N")
            End If
            .SelectedIndex = 0
        End With

        With cmbLocalExempt
            .Clear()
            .AddItem(Space(1), Space(1))
            If _sortMode = SortMode.ByCode Then
                .AddItem("N - Not Exempt from Tax", "N")
                .AddItem("Y - Exempt from Tax", "Y")
            Else
                .AddItem("Exempt from Tax (Y)", "Y")
                .AddItem("Not Exempt from Tax (N)", "N")
            End If
            .SelectedIndex = 0
        End With
    End Sub


#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Loads a saved search when the toolbar combo changes, unless
    ''' _DonotRespondToSavedSearchIndexChanged is set, which lets code change the combo without
    ''' reloading. The form is disabled while the spec is displayed.
    ''' </summary>
    Private Sub handleSavedSearchIndexChanged(sender As Object, e As EventArgs)
        If _DonotRespondToSavedSearchIndexChanged = False Then
            Me.Enabled = False
            Dim idx As Integer = tscmbSavedSearches.SelectedIndex
            _LastSelectedSearchIdx = idx

            ' The blank entry clears the form. It re-enables the form here because this return
            ' skips the Finally below.
            If idx = 0 Then
                'user selected nothing, ignore processing
                ClearForm()
                Me.Enabled = True
                Return
            End If
            Try
                ' Combo index n reads slot n - 1; for example index 3 loads
                ' _SavedSearchesValuesArray(2). Any exception is swallowed, and Finally re-enables
                ' the form.
                _SearchSpec = _SavedSearchesValuesArray(idx - 1)
                DisplayData(_SearchSpec, True)

            Catch ex As Exception
            Finally
                Me.Enabled = True
            End Try

        End If

    End Sub

    ''' <summary>
    ''' On a district change, the district code is taken from the selected item's tag. Masterfiles
    ''' are filtered to it, its job codes are fetched, and masterfile data is reloaded. The form
    ''' stays disabled throughout, because GetJobCodes pumps messages while it waits.
    ''' </summary>
    Private Sub handleDistrictChange(sender As Object, e As EventArgs)
        If _DonotRespondToDistrictChange = False Then
            Me.Enabled = False
            _selectedDist = qcbDistricts.ListItemTag(qcbDistricts.SelectedIndex)
            DisplayMessage("Filtering masterfiles, please wait...")
            FilterMasterFilesByDistrict(_selectedDist)
            DisplayMessage("Loading masterfiles, please wait...")
            Dim JCReq As JobCodeRequest
            ' Assigning Nothing resets every field of the request to its default before the two
            ' fields are set.
            JCReq = Nothing
            JCReq.DistrictCode = _selectedDist
            ' Six spaces leave the job code blank, so the key carries only the district part.
            JCReq.JobCode = Space(6)
            GetJobCodes(_MySocketProxy, JCReq.ToString)
            ' Runs after GetJobCodes has returned, so the load sees the job codes just fetched for
            ' this district, or Nothing on timeout.
            LoadMasterFileData()
            ClearMessage()
            Me.Enabled = True
        End If
    End Sub

#End Region

#End Region

#Region "Messaging, Toolbar and MenuIcons and Data Retrieval"

    ''' <summary>
    ''' Exceptions are swallowed, so a message panel that is not available does not interrupt the
    ''' caller.
    ''' </summary>
    Private Sub DisplayMessage(ByVal theMsg As String)
        Try
            _SSManager.MessagePanel.Text = theMsg
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ClearMessage()
        ' Passing Nothing blanks the message panel text.
        DisplayMessage(Nothing)
    End Sub

#End Region

#Region "Handle possible threading issues with Waiting"
    ''' <summary>
    ''' Shared, so every instance of the form shares one in-flight job-code request. _IsSearching is
    ''' set when a request is sent and cleared by either handler; _IsProcessing is the flag
    ''' GetJobCodes' wait loop polls.
    ''' </summary>
    Private Shared _IsSearching As Boolean
    Private Shared _IsProcessing As Boolean

#End Region
End Class
