' Holds the application-wide shared state for the program: message and sentinel-date constants,
' cached masterfile arrays, colour defaults, user settings and log writers. Each cached array sits
' beside string fields that record the district, and sometimes the year, it was loaded for, so a
' caller can compare them before reusing or reloading the array. The many Dictionary fields map
' string keys to IMasterfileRetriever objects. They are all created empty when the module
' initialises, so they are never Nothing. Most settings are kept as raw strings, and the code that
' reads them must parse them. The routines at the end set form captions with a dev-mode marker,
' test the server data type and check whether a district is allowed.
Imports System.Collections.Generic
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI.Controls
Imports System.IO

Partial Module modGlobal

    ''' <summary>
    ''' Joins two sentences with CrLf so the prompt shows on two lines. The question is worded so
    ''' that answering yes means staying on the form to save, not discarding the changes.
    ''' </summary>
    Public Const __C_SAVE_CHANGES_MSG As String = "This data has been changed." & ControlChars.CrLf & "Do you wish to stay here so you can save your changes?"

    ''' <summary>
    ''' Equal to the default value of a Date, so a Date variable that was never assigned compares
    ''' equal to this constant.
    ''' </summary>
    Public Const NULL_DATE As Date = #1/1/0001#
    ''' <summary>
    ''' A separate sentinel from NULL_DATE; a value of #12/31/1899# does not equal NULL_DATE, so an
    ''' "empty date" check must use the constant that matches where the date came from.
    ''' </summary>
    Public Const NULL_DATE_SERVER As Date = #12/31/1899#

    ''' <summary>
    ''' Created when the module initialises, so it is never Nothing unless something replaces it.
    ''' </summary>
    Friend __globalPreset As New ProcessPreset
    Friend __globalPresetSystem As String = "ACA"
    ''' <summary>
    ''' Starts False; the code must set it when a form's data is edited and clear it after saving.
    ''' </summary>
    Friend __ChangesMadeInForm As Boolean = False
    Friend __XDSBusy As Boolean
    Friend __GlobalSecurityFlag As String
    Friend __MPE As Boolean
    Friend __PrintFormPrinter As String = ""

    Friend _ErrArray() As String
    Friend _MsgArray() As String
    Friend _ISpec() As String
    Friend _IM(,) As String

    ''' <summary>
    ''' Nothing until loaded; the Dist and Year strings below record which district and year this
    ''' array belongs to.
    ''' </summary>
    Friend _PCBonusCode() As TELTANORSystem.Databases.PERPAY.M_PC_BONUS_CODE = Nothing
    Friend _PCBonusCodeDist As String = ""
    Friend _PCBonusCodeYear As String = ""
    Friend _BonusCode() As TELTANORSystem.Databases.PERPAY.M_BONUS_CODE = Nothing
    Friend _BonusCodeDist As String = ""
    Friend _BonusCodeYear As String = ""
    ''' <summary>
    ''' Cached by district only; it has no year field, unlike the bonus code caches above.
    ''' </summary>
    Friend _Locations() As TELTANORSystem.Databases.PERPAY.LOCATION = Nothing
    Friend _LocationDist As String = ""

    ''' <summary>
    ''' Follows the same array-plus-district-and-year caching pattern as the bonus codes.
    ''' </summary>
    Friend _WorkCalendar() As TELTANORSystem.Databases.PERPAY.D_CALENDAR = Nothing
    Friend _WorkCalDist As String = ""
    Friend _WorkCalYear As String = ""

    ''' <summary>
    ''' Job codes and job categories are each cached by district only.
    ''' </summary>
    Friend _JobCodes() As TELTANORSystem.Databases.PERPAY.M_JOB_CODE = Nothing
    Friend _JobCodeDist As String = ""
    Friend _JobCategories() As TELTANORSystem.Databases.PERPAY.M_JOB_CAT = Nothing
    Friend _JobCatDist As String = ""

    ''' <summary>
    ''' Positions are cached by district and year.
    ''' </summary>
    Friend _Positions() As TELTANORSystem.Databases.PERPAY.D_PC_POSITION = Nothing
    Friend _PositionDist As String = ""
    Friend _PositionYear As String = ""

    Friend _Experience() As TELTANORSystem.Databases.PERPAY.M_EXP_TYPE = Nothing
    Friend _ExperienceDist As String = ""

    ''' <summary>
    ''' Unlike the other caches, this one is also keyed by _SalScheduleMode, which holds the enum's
    ''' zero value until it is assigned.
    ''' </summary>
    Friend _SalSchedule() As SalarySchedule = Nothing
    Friend _SalScheduleDist As String = ""
    Friend _SalScheduleYear As String = ""
    Friend _SalScheduleMode As PlacementMode

    ''' <summary>
    ''' Both preset dates start at the picker's ZERO_DATE rather than NULL_DATE, so emptiness checks
    ''' on them must compare against ZERO_DATE.
    ''' </summary>
    Friend _PERSPresetDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Friend _STRSPresetDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Friend _SoftwareDate As Date
    Friend _SoftwareFYBeginDate As Date
    Friend _SoftwareFYEndDate As Date
    Friend _UpdateErrorMsg As String = ""

    Friend _GlobalYearAccess As String = ""
    Friend _GlobalYear As String = ""
    ''' <summary>
    ''' Starts at View, so until a year's access is loaded the user's access level is View.
    ''' </summary>
    Friend _GlobalAccess As UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.View

    ''' <summary>
    ''' The Default arrays keep the starting values so the current colour arrays further down can be
    ''' reset to them; each array has five entries, and entries at the same index pair a back colour
    ''' with its fore colour.
    ''' </summary>
    Friend _DefaultHatchColors() As Color = New Color() {Color.LightBlue, Color.LightGreen, Color.Orange, Color.LightPink, Color.Yellow}
    ''' <summary>
    ''' Takes entries 2, 6, 9, 13 and 15 of the sixteen basic colours, while _Hatch16Colors starts
    ''' with entries 0 to 4, so the default and current 16-colour sets differ from the start.
    ''' </summary>
    Friend _DefaultHatch16Colors() As Color = New Color() {frm16ColorPicker.SixteenBasicColors(2), frm16ColorPicker.SixteenBasicColors(6), frm16ColorPicker.SixteenBasicColors(9), frm16ColorPicker.SixteenBasicColors(13), frm16ColorPicker.SixteenBasicColors(15)}
    Friend _DefaultHatchForeColors() As Color = New Color() {Color.Black, Color.Black, Color.Black, Color.Black, Color.Black}
    Friend _DefaultSearchGridAlernatingColor As Color = System.Drawing.Color.FromArgb(255, 255, 255, 192)
    Friend _DefaultGridHighlightBackColor As Color = System.Drawing.Color.FromArgb(255, 255, 224, 192)
    Friend _DefaultGridHighlightForeColor As Color = Color.Maroon

    ''' <summary>
    ''' A fixed integer constant, separate from the string setting SettingsMaxEmployees, which must
    ''' be parsed before it can be compared with this value.
    ''' </summary>
    Friend Const MAX_EMPLOYEES As Integer = 5

    Friend _DefaultEmployeeForeColor As Color = Color.Black

    ''' <summary>
    ''' The current colour arrays start with their own New arrays rather than references to the
    ''' Default arrays, so changing an entry here leaves the defaults untouched.
    ''' </summary>
    Friend _HatchColors() As Color = New Color() {Color.LightBlue, Color.LightGreen, Color.Orange, Color.LightPink, Color.Yellow}
    Friend _Hatch16Colors() As Color = New Color() {frm16ColorPicker.SixteenBasicColors(0), frm16ColorPicker.SixteenBasicColors(1), frm16ColorPicker.SixteenBasicColors(2), frm16ColorPicker.SixteenBasicColors(3), frm16ColorPicker.SixteenBasicColors(4)}
    Friend _HatchForeColors() As Color = New Color() {Color.Black, Color.Black, Color.Black, Color.Black, Color.Black}
    Friend _Hatch16ForeColors() As Color = New Color() {Color.Black, Color.Black, Color.Black, Color.Black, Color.Black}

    ''' <summary>
    ''' Each dictionary holds one kind of masterfile retriever under a string key; Dictionary.Add
    ''' throws ArgumentException on a duplicate key, while indexer assignment replaces the existing
    ''' entry.
    ''' </summary>
    Friend _BargainingUnitDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _BoardDatesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _CertifLevelDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _CertifTypeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _CountryStateDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _CredentialDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _DeductionCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _DistrictsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _EmployeeTypeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _EthnicityDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _InstitutionDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _ImmunizationDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _MedicalDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _HandicapDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _LanguageDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _LocationDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PAFCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PayScheduleDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _ReportCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _SubjectDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _EducationLevelDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _MajorsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _SkillCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _SkillCodeTypesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _InserviceCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)

    Friend _AbsenceACDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _AbsenceIndicesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _BenStatusDictionary As New Dictionary(Of String, IMasterfileRetriever)
    ''' <summary>
    ''' Bonus codes have two separate dictionaries, so an entry added to one does not appear in the
    ''' other.
    ''' </summary>
    Friend _BonusCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _BonusCodeDictionary2 As New Dictionary(Of String, IMasterfileRetriever)
    Friend _ContractTypeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _ControlGroupsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _DeductionRateDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _DependentCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _DistPositionDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _GLDSYSDistrictsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _JobCategoriesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _JobCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _LeaveGroupsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _LevelCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PackageCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PackageAssignDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PayCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PayLocationsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PayTypeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PlanCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PlanLevelCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PCPositionDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _PendingRetCodeDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _RetirementEditDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _RetirementSystemDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _SeniorityClassDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _StatutoryDedProfileDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _TerminationCodesDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _VoluntaryDedFrequencyDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _WorkCalendarDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _WorkShiftDictionary As New Dictionary(Of String, IMasterfileRetriever)


    ''' <summary>
    ''' Both tables start with no columns and no rows; the ColumnsAdded flags below record whether
    ''' columns have since been added.
    ''' </summary>
    Friend _dtPseudocodes As New System.Data.DataTable("dtPseudocodes")

    Friend _PayScheduleDataTable As New System.Data.DataTable("_PaySchedule")

    ''' <summary>
    ''' All of these flags start False. DataTable.Columns.Add throws DuplicateNameException if a
    ''' column name already exists, so a flag that goes out of step with its table matters.
    ''' </summary>
    Friend _EducationColumnsAdded As Boolean = False
    Friend _InstitutionColumnsAdded As Boolean = False
    Friend _MajorColumnsAdded As Boolean = False
    Friend _InserviceColumnsAdded As Boolean = False
    Friend _SubjectColumnsAdded As Boolean = False
    Friend _SkillsColumnsAdded As Boolean = False
    Friend _CertifTypeColumnsAdded As Boolean = False
    Friend _RefusalColumnsAdded As Boolean = False

    Friend _JobCodeColumnsAdded As Boolean = False
    Friend _LocationColumnsAdded As Boolean = False
    Friend _PayScheduleColumnsAdded As Boolean = False

    ''' <summary>
    ''' A Boolean with no initialiser, so it starts False.
    ''' </summary>
    Friend ClearSettingsOnExit As Boolean

    'Grab global settings for MainForm TreeView HotKeys from the database:
    Friend SettingsMainFormTreeHotKeys As String
    ''' <summary>
    ''' The settings below are kept mostly as strings; whoever reads them has to convert them, for
    ''' example turning SettingsMaxEmployeesLimit into a number.
    ''' </summary>
    Friend SettingsMultiselect As Boolean
    Friend SettingsExpandedNodes As String
    Friend SettingsSelectedNodes As String
    Friend SettingsShowFavourites As Boolean
    Friend SettingsFavouriteNodes As String
    Friend SettingsMacroNodes As String
    Friend SettingsMacroMembers As String
    Friend SettingsMaxEmployeesLimit As String

    Friend SettingsMaxEmployees As String
    '"Tree view, macros and favorites": Set up fast access to global settings:
    Friend SettingsHatchColors As String
    Friend SettingsHatch16Colors As String
    Friend SettingsHatchForeColors As String
    Friend SettingsHatch16ForeColors As String
    Friend SettingsSearchGridAlternatingColor As String
    Friend SettingsGridHighlightBackColor As String
    Friend SettingsGridHighlightForeColor As String
    Friend SettingsPYHDATEStartDate As String
    Friend SettingsPYHDATEEndDate As String
    Friend SettingsEmployeeColorMode As String

    ''' <summary>
    ''' Ten numbered name/value pairs for advanced searches; the X set below is a second, parallel
    ''' group of ten pairs.
    ''' </summary>
    Friend SettingsAdvancedSearch1Name As String, SettingsAdvancedSearch1Value As String
    Friend SettingsAdvancedSearch2Name As String, SettingsAdvancedSearch2Value As String
    Friend SettingsAdvancedSearch3Name As String, SettingsAdvancedSearch3Value As String
    Friend SettingsAdvancedSearch4Name As String, SettingsAdvancedSearch4Value As String
    Friend SettingsAdvancedSearch5Name As String, SettingsAdvancedSearch5Value As String
    Friend SettingsAdvancedSearch6Name As String, SettingsAdvancedSearch6Value As String
    Friend SettingsAdvancedSearch7Name As String, SettingsAdvancedSearch7Value As String
    Friend SettingsAdvancedSearch8Name As String, SettingsAdvancedSearch8Value As String
    Friend SettingsAdvancedSearch9Name As String, SettingsAdvancedSearch9Value As String
    Friend SettingsAdvancedSearch10Name As String, SettingsAdvancedSearch10Value As String

    Friend SettingsAdvancedSearch1XName As String, SettingsAdvancedSearch1XValue As String
    Friend SettingsAdvancedSearch2XName As String, SettingsAdvancedSearch2XValue As String
    Friend SettingsAdvancedSearch3XName As String, SettingsAdvancedSearch3XValue As String
    Friend SettingsAdvancedSearch4XName As String, SettingsAdvancedSearch4XValue As String
    Friend SettingsAdvancedSearch5XName As String, SettingsAdvancedSearch5XValue As String
    Friend SettingsAdvancedSearch6XName As String, SettingsAdvancedSearch6XValue As String
    Friend SettingsAdvancedSearch7XName As String, SettingsAdvancedSearch7XValue As String
    Friend SettingsAdvancedSearch8XName As String, SettingsAdvancedSearch8XValue As String
    Friend SettingsAdvancedSearch9XName As String, SettingsAdvancedSearch9XValue As String
    Friend SettingsAdvancedSearch10XName As String, SettingsAdvancedSearch10XValue As String

    'Define all the variables to save MainForm's location, size, and treeview width as well as column widths:
    Friend SettingsMainFormLocSize As String
    ''' <summary>
    ''' Width settings are held as strings, one per main grid column.
    ''' </summary>
    Friend SettingsMainFormTreeWidth As String
    Friend SettingsMainFormGridColNameWidth As String
    Friend SettingsMainFormGridColIDWidth As String
    Friend SettingsMainFormGridColGWidth As String
    Friend SettingsMainFormGridColTYWidth As String
    Friend SettingsMainFormGridColSiteWidth As String
    Friend SettingsMainFormGridColBUWidth As String
    Friend SettingsMainFormGridColRCWidth As String
    Friend SettingsMainFormGridColLGWidth As String

    'Macros > Member admin > Invoke > Terminationmessages > Deactivate selected employees from the grid:
    Friend SettingsMainFormGridColTerminatedWidth As String
    Friend SettingsMainFormGridColWorkPhoneWidth As String

    'Define treeview back/fore colors and font:
    Friend SettingsTreeBackColor As Color
    Friend SettingsTreeForeColor As Color
    Friend SettingsTreeBold As Boolean

    'Define the form/column layout variables to save for frmRecentJobs:
    Friend SettingsRecentJobsFormLocSize As String
    ''' <summary>
    ''' Column widths and column positions are stored in two separate strings, so their entries must
    ''' be kept in matching order.
    ''' </summary>
    Friend SettingsRecentJobsFormColWidths As String
    Friend SettingsRecentJobsFormColPositions As String

    ''' <summary>
    ''' These four string-to-string dictionaries are created empty, so lookups can run before any
    ''' settings are loaded; reading a missing key through the indexer throws KeyNotFoundException.
    ''' </summary>
    Friend SettingsQuikPeekColumnOrderDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekColumnWidthDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekDimensionsDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekDataFormMappingDictionary As New Dictionary(Of String, String)

    'Define settings related to the "recently viewed employees":
    Friend _RecentlyViewedEmployeesMgr As New RecentlyViewedEmployeesManager
    Friend SettingsNumberOfRecentlyViewedEmployees As String
    Friend SettingsSaveEmployeeHistoryList As String
    Friend SettingsAutoActionLogModeOn As Boolean
    Friend SettingsActivateWindowOnMouseHover As Boolean
    ''' <summary>
    ''' Separate saved-byte counts are kept as strings for the G, D and U settings stores and for
    ''' the recently viewed employees list.
    ''' </summary>
    Friend SettingsAppSettingsManagerSavedBytesCountG As String
    Friend SettingsAppSettingsManagerSavedBytesCountD As String
    Friend SettingsAppSettingsManagerSavedBytesCountU As String
    Friend SettingsRecentlyViewedEmployeesManagerSavedBytesCount As String
    Friend SettingsAutoHighlightRequiredFields As Boolean

    'Deprecate "Employee search toolbar":
    Friend SettingsAddToGrid As Boolean 'added 9/2/2015 to hold the global [AddToGrid] setting
    Friend SettingsSortChronologically As Boolean 'added 9/2/2015 to hold the global [SortChronologically] setting
    ''' <summary>
    ''' Starts at tab index 0, the first tab.
    ''' </summary>
    Friend SettingsEmployeeSearchDefaultTabIndex As Integer = 0 'added 9/2/2015 to hold the global [EmployeeSearchDefaultTabIndex] setting
    Friend SettingsSelectRetrievedEmployee As Boolean 'added 9/2/2015 to hold the global [SelectRetrievedEmployee] setting

    Friend SettingsFocusOnSearchPanel As Boolean

    Friend SettingsEmployeeSearchFieldsInfoSavedBytesCount As String

    ''' <summary>
    ''' Private, so only this module's code can reach it; it is keyed by the TextBox object
    ''' reference, and each box has its own autocomplete collection.
    ''' </summary>
    Private CustomSourceDicForTextBoxes As New Dictionary(Of TextBox, AutoCompleteStringCollection)

    'Added 10/29/2019
    Private _CALLLogWriter As StreamWriter
    Private _CallLogging As Boolean

    Private _STATUSLogWriter As StreamWriter
    Private _STATUSLogging As Boolean

    'Added 2/3/2020
    Friend _RCAPseudocodeDic As SortedDictionary(Of String, TELTANORSystem.Databases.RETSYS.M_RCA_PSEUDOCODE)

    ''' <summary>
    ''' Has an event-handler shape, but sender and e are not used. The caption is built from
    ''' leftText, an empty middle part and a fixed right part. In dev mode "(DevMode)" is appended
    ''' with no space, so "Employees" becomes "Employees(DevMode)". Any exception is swallowed, so a
    ''' caption failure never reaches the caller.
    ''' </summary>
    Public Sub OnFormResized(ByVal theForm As Form, ByVal leftText As String, ByVal sender As Object, ByVal e As EventArgs)
        Try
            If theForm Is Nothing Then
                Return
            End If
            If Not CoreRoutines.IsDevMode() Then
                CoreRoutines.SetupFormCaption(theForm, leftText, String.Empty, "TELTANOR/OASIS")
            Else
                CoreRoutines.SetupFormCaption(theForm, leftText & "(DevMode)", String.Empty, "TELTANOR/OASIS")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Overload that passes midText into the middle part of the caption. A String third argument
    ''' binds to this overload, while an Object sender binds to the first one. It has the same
    ''' dev-mode suffix and the same exception swallowing.
    ''' </summary>
    Public Sub OnFormResized(ByVal theForm As Form, ByVal leftText As String, ByVal midText As String, ByVal e As EventArgs)
        Try
            If theForm Is Nothing Then
                Return
            End If
            If Not CoreRoutines.IsDevMode() Then
                CoreRoutines.SetupFormCaption(theForm, leftText, midText, "TELTANOR/OASIS")
            Else
                CoreRoutines.SetupFormCaption(theForm, leftText & "(DevMode)", midText, "TELTANOR/OASIS")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Needs EntryPoint._MySocketProxy to be set before it is called; it returns True only when
    ''' ServerDataType equals "QDBI".
    ''' </summary>
    Public Function IsQDBI() As Boolean
        Return EntryPoint._MySocketProxy.ServerDataType = "QDBI"
    End Function

    ''' <summary>
    ''' Passes the district number on to the three-argument overload with both flags set to False,
    ''' so callers who need either flag must call that overload directly.
    ''' </summary>
    Friend Function IsDistrictAllowed(ByVal theDistNo As String) As Boolean
        Return IsDistrictAllowed(theDistNo, False, False)
    End Function

End Module
