' Collects parameters for the OP08 report and submits it as a job through ReportLauncher. Startup
' fills the district, format and extract combos, builds the district array from the district
' dictionary, and then applies default selections. On submit, ValidateData calls GetData to copy
' the controls into a new OP08RequestParms. SaveData then sends that object, and its fixed-width
' ToString text, over the socket proxy. The reply is kept in CurrReportRequestResponse, which the
' job-script viewer reads, and presets save and restore the same four control values under the
' "OP08" key.
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports System.ComponentModel
Imports System.Text

Public Class frmOP08
    Inherits VirtualReportForm

#Region "Private variables"
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' The three cache tables are named after their masterfile type plus a "_c" suffix, and the
    ''' public properties below expose them.
    ''' </summary>
    Private _emptypecdt As New Data.DataTable(GetType(M_EMP_TYPE).Name & "_c")
    Private _bargunitcdt As New Data.DataTable(GetType(M_BARG_UNIT).Name & "_c")
    Private _paycodecdt As New Data.DataTable(GetType(M_PAY_CODE).Name & "_c")

    Private WithEvents _XDSCB As New MyXDSCallBack
    Private _MasterfilesReceived As Boolean = False
    Private _empTypeRequested As Boolean
    Private _bargainingUnitRequested As Boolean
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Both constructors call PeformStartupChores only after InitializeComponent, because the
    ''' startup steps bind and select values on designer-created controls.
    ''' </summary>
    Public Sub New(caller As Object, referenceNode As LinkNode, reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)
        InitializeComponent()
        PeformStartupChores()
    End Sub

    Public Sub New(caller As Object, reportReq As ReportRequest)
        MyBase.New(caller, reportReq)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PeformStartupChores()
    End Sub

#End Region

#Region "Private subs"
    ''' <summary>
    ''' Order matters here: the status strip manager must exist before doStartUpSynchronization
    ''' calls DisplayStatus, and the combos must be populated before ClearForm selects "D" and "4".
    ''' An exception in any step after the inner Try is ignored and skips every later step.
    ''' </summary>
    Private Sub PeformStartupChores()
        Try
            SetupToolbarAndMenus()
            _SSManager = New TELTANORStatusStripManager(Me)
            _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.WithDefaultManager, TELTANOREnumerations.DATA_FORM_MODE.browse_mode)
            SortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
            Try
                ' Wrapped in its own Try so a failure to load saved layout settings does not stop
                ' the combos from being populated; FormClosing saves the matching settings.
                SaveCustomSettings.LoadFormSettings(Me, 881, 688, "")
            Catch ex As Exception
            End Try
            UpdateFormCaption()
            PopulateDistricts()
            PopulateReportFormats()
            PopulateExtract()
            doStartUpSynchronization()
            ClearForm()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies each district from the dictionary into _DistrictsArray, skipping any whose No already
    ''' appears there. The array grows by one slot per accepted district, so two entries with the
    ''' same No produce one element. The status message stays up only while the loop runs.
    ''' </summary>
    Private Sub doStartUpSynchronization()
        Try
            DisplayStatus("Synchronizing masterfiles for first time run, please wait...")
            Dim theDist As New DISTRICT
            Dim distCtr As Integer = 0
            For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In _DistrictsDictionary
                ' The dictionary holds IMasterfileRetriever values, and the assignment converts
                ' each one to DISTRICT; a value of another type throws and ends the loop.
                theDist = kvp.Value
                If _DistrictsArray Is Nothing Then
                    ReDim Preserve _DistrictsArray(distCtr)
                    _DistrictsArray(distCtr) = theDist
                    distCtr = distCtr + 1
                ElseIf IsDuplicateDistrict(theDist) = False Then
                    ReDim Preserve _DistrictsArray(distCtr)
                    _DistrictsArray(distCtr) = theDist
                    distCtr = distCtr + 1
                End If
            Next
            ClearStatus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Matches on district No alone, so two districts with different names but the same No count as
    ''' duplicates; a Nothing array never holds a duplicate.
    ''' </summary>
    Private Function IsDuplicateDistrict(theDist As DISTRICT) As Boolean
        If _DistrictsArray Is Nothing Then
            Return False
        End If
        For Each dist As DISTRICT In _DistrictsArray
            If dist.No = theDist.No Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Uses On Error Resume Next, so a control that fails, for example one without a ClearField
    ''' member, is skipped and the loop continues with the next control.
    ''' </summary>
    Private Sub EnableDisableDistDependentControlSelection(enable As Boolean)
        On Error Resume Next
        For Each ctrl As Control In ControlsRepresentingDistDepedentFiles
            ' The type test is exact, so a subclass of TELTANORComboBox or TELTANORDateTimePicker
            ' falls through to the late-bound Else branch.
            If ctrl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORComboBox) Then
                Dim cbo As TELTANORSystem.GUI.Controls.TELTANORComboBox = ctrl
                With cbo
                    ' Disabling resets the combo to its first item, while enabling keeps whatever
                    ' is selected.
                    If enable = False Then .SelectedIndex = 0
                    .Editable = enable
                    .TabStop = enable
                End With
            ElseIf ctrl.GetType Is GetType(TELTANORSystem.GUI.Controls.TELTANORDateTimePicker) Then
                Dim dtp As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker = ctrl
                With dtp
                    ' Date pickers are cleared on both enable and disable, unlike the combos,
                    ' which are only reset on disable.
                    .ClearDate()
                    .Editable = enable
                    .TabStop = enable
                    .MaskedTB.TabStop = enable
                End With
            Else
                Dim ctrlobj As Object = ctrl
                ' Late binding through Object lets any control type expose ClearField without
                ' sharing an interface.
                If enable = False Then ctrlobj.ClearField()
                ctrl.Enabled = enable
            End If
        Next
    End Sub

    Private Sub SetupToolbarAndMenus()
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        Me.tsbSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsbSaveReportPreset.ToolTipText = "Save report preset [Ctrl+A]"
        Me.tsbRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        Me.tsbRetrieveReportPreset.ToolTipText = "Retrieve report preset [Ctrl+T]"
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"
        Me.tsbUndoChanges.Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        Me.tsbUndoChanges.ToolTipText = "Undo changes [Ctrl+U]"
        Me.tsbReset.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        Me.tsbReset.ToolTipText = "Clear Screen [Shift+F1]"
        Me.tsbSubmitJob.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
        Me.tsbSubmitJob.ToolTipText = "Submit job [Ctrl+S]"
        Me.tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsmRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsmUndoChanges.Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        Me.tsmReset.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        Me.tsmSubmitJob.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
        Me.tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbClose.ToolTipText = "Close Form [F12]"
    End Sub


    Private Sub PopulateReportFormatsOld()
        Try
            Dim objTable As New Data.DataTable
            With objTable
                .Columns.AddRange(New Data.DataColumn() {New Data.DataColumn("code", GetType(String)),
                                                          New Data.DataColumn("desc", GetType(String))})
                .Rows.Add("D", "Detail")
                .Rows.Add("S", "Summary")
                .AcceptChanges()
            End With
            With Me.cmbReportFormat
                .DataSource = objTable
                .ValueMember = "code"
                .DisplayMember = "desc"
            End With
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Builds a two-row code/description table, so the combo shows "Detail" or "Summary" while
    ''' SelectedValue returns "D" or "S"; ClearForm and presets select by these codes.
    ''' </summary>
    Private Sub PopulateReportFormats()
        Try
            Dim objTable As New Data.DataTable
            With objTable
                .Columns.AddRange(New Data.DataColumn() {New Data.DataColumn("code", GetType(String)),
                                                          New Data.DataColumn("desc", GetType(String))})
                .Rows.Add("D", "Detail")
                .Rows.Add("S", "Summary")
                .AcceptChanges()
            End With
            With Me.cmbReportFormat
                .DataSource = objTable
                .ValueMember = "code"
                .DisplayMember = "desc"
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' SelectedValue is the extract code "4" or "7", and that code is copied one character wide
    ''' into the request.
    ''' </summary>
    Private Sub PopulateExtract()
        Try
            Dim objTable As New Data.DataTable
            With objTable
                .Columns.AddRange(New Data.DataColumn() {New Data.DataColumn("code", GetType(String)),
                         New Data.DataColumn("desc", GetType(String))})
                .Rows.Add("4", "Printed or re-printed Forms")
                .Rows.Add("7", "All reportable forms")
                .AcceptChanges()
            End With
            With Me.cboExtract
                .DataSource = objTable
                .ValueMember = "code"
                .DisplayMember = "desc"
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PopulateDistricts()
        Try
            ' SelectedDist is set to the user's district even if that value is not among the
            ' dropdown rows and the combo selection does not change.
            Me.cboDistricts.DataSource = DistrictRecords.DistrictDropdown(TELTANORClass.UserYear, False, True, True)

            Me.cboDistricts.DisplayMember = "Display"
            Me.cboDistricts.ValueMember = "No"
            Me.cboDistricts.SelectedValue = TELTANORClass.UserDiNo
            SelectedDist = TELTANORClass.UserDiNo
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the caption district part as the user's district number, followed by " - " and the
    ''' name when the dictionary has a district with a name. For example, district "012" named North
    ''' gives "012 - North".
    ''' </summary>
    Private Sub UpdateFormCaption()
        Try
            Dim objDist As New DISTRICT(Nothing)
            Dim theDist As String = TELTANORClass.UserDiNo
            If _DistrictsDictionary.ContainsKey(theDist) Then
                objDist = CType(_DistrictsDictionary.Item(theDist), DISTRICT)
            End If
            If Not objDist.Name Is Nothing Then theDist &= " - " & objDist.Name
            Dim reportTitle As String = Trim(CurrReferenceLinkNode.Description) & _GlobalYearAccess
            ' While minimized only the bare report title is shown; the Resize handler calls this
            ' again, so restoring the window brings back the full caption.
            If Me.WindowState <> FormWindowState.Minimized Then
                CoreRoutines.SetupFormCaption(Me, reportTitle, theDist, "TELTANOR/OASIS")
            Else
                Me.Text = reportTitle
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ClearStatus()
        Me.DisplayStatus(String.Empty)
    End Sub

    Private Sub SubmitJob(sender As Object, e As EventArgs)
        ' Only the toolbar button is disabled while the synchronous submit runs. It is re-enabled
        ' whether SaveData returns normally or throws.
        tsbSubmitJob.Enabled = False
        Try
            DisplayStatus("Submitting report. Please wait...")
            SaveData()
        Finally
            tsbSubmitJob.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' The four values are saved as bulk tags keyed by "OP08", the user's district and "0001", and
    ''' LoadPresets reads them back under the same key. On Error Resume Next means a failing tag
    ''' write does not stop the remaining ones.
    ''' </summary>
    Private Sub SavePresets()
        On Error Resume Next
        Dim distValue As String = String.Empty
        ' A Nothing selection is stored as an empty string rather than passed on.
        If Me.cboDistricts.SelectedValue IsNot Nothing Then distValue = Me.cboDistricts.SelectedValue
        __globalPreset.AddBulkTagValue("dist", distValue, True)
        __globalPreset.AddBulkTagValue("title", txtReportTitle.Text, False)
        __globalPreset.AddBulkTagValue("format", cmbReportFormat.SelectedValue, False)
        __globalPreset.AddBulkTagValue("extract", cboExtract.SelectedValue, False)
        __globalPreset.SaveBulkTags(__globalPresetSystem, "OP08", TELTANORClass.UserDiNo, "0001")
    End Sub

    ''' <summary>
    ''' Nothing changes when no preset is found. If one is, each control is set from its tag, and a
    ''' missing district tag falls back to the user's district. A value that the combo cannot select
    ''' is skipped without stopping the rest.
    ''' </summary>
    Private Sub LoadPresets()
        On Error Resume Next
        If __globalPreset.GetBulkTags(__globalPresetSystem, "OP08", TELTANORClass.UserDiNo, "0001") Then
            Me.cboDistricts.SelectedValue = __globalPreset.BulkTagsValue("dist", TELTANORClass.UserDiNo)
            Me.txtReportTitle.Text = __globalPreset.BulkTagsValue("title", String.Empty)
            Me.cmbReportFormat.SelectedValue = __globalPreset.BulkTagsValue("format", String.Empty)
            Me.cboExtract.SelectedValue = __globalPreset.BulkTagsValue("extract", String.Empty)
            Me.txtReportTitle.Focus()
        End If
    End Sub
#End Region

#Region "Declarations"


    ''' <summary>
    ''' Shared fields are common to every open instance of this form.
    ''' </summary>
    Private Shared _DonotRespondToDistrictChange As Boolean
    Public Property ControlsRepresentingDistDepedentFiles As Control()
    Public Property SelectedDist As String
    Public Property DistrictsArray As DISTRICT()
    Public Property EmployeeTypesDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Public Property BargainingUnitsDictionaryCurr As New Dictionary(Of String, IMasterfileRetriever)
    Public Property SortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    ''' <summary>
    ''' Shared across all instances, so pay-code tables stored here outlive any single form.
    ''' </summary>
    Private Shared PaycodeDictionary As New Dictionary(Of String, Data.DataTable)
#End Region

    ''' <summary>
    ''' Holds the request parameters and renders them as one fixed-width text record that is SIZE
    ''' (4000) characters long.
    ''' </summary>
    Public Class OP08RequestParms
        Implements IReportRequestParms

        Public Shared ReadOnly SIZE As Integer = 4000
        Public Sub New()
            Me.New(TELTANORClass.UserDiNo, TELTANORClass.UserYear, TELTANORClass.UserSite)
        End Sub
        ''' <summary>
        ''' The district and site are normalised to three and four characters, padded with '0'. A
        ''' district of "7", for instance, becomes a three-character string.
        ''' </summary>
        Public Sub New(dist As String, fy As String, Optional siteNumber As String = "0000")
            Me.Dist = CoreRoutines.GetFixedLengthString(dist, 3, "0"c, False)
            Me.FY = getFullYear(fy)
            Me.SiteNumber = CoreRoutines.GetFixedLengthString(siteNumber, 4, "0"c, False)
        End Sub

        Public Property Dist As String
        Public Property FY As String
        Public Property SiteNumber As String = "0000"
        Public Property StreamFile As String = "T95070ST.!pjsch.!pact"
        ''' <summary>
        ''' Declared Shadows, so callers using an IReportRequestParms reference get this record,
        ''' while a call through an Object reference gets Object.ToString instead.
        ''' </summary>
        Public Shadows Function ToString() As String Implements IReportRequestParms.ToString
            Dim parmsString As New System.Text.StringBuilder(SIZE)
            With parmsString
                .Append(CoreRoutines.GetFixedLengthString(Me.Dist, 3, "0"c, False))
                .Append(getFullYear(Me.FY))
                ' SiteNumber is appended as stored and not re-padded here, so a value assigned
                ' after construction keeps its own length.
                .Append(Me.SiteNumber)
                .Append(CoreRoutines.GetFixedLengthString(Me.StreamFile, 30, " "c, True))
                ' A non-numeric current district is sent as "000". For example, "ABC" gives "000",
                ' while "12" is padded with '0' to three characters.
                If IsNumeric(Me.CurrDist) = False Then
                    .Append("000")
                Else
                    .Append(CoreRoutines.GetFixedLengthString(Me.CurrDist, 3, "0"c, False))
                End If
                .Append(_GlobalYear)
                .Append(CoreRoutines.GetFixedLengthString(Me.ReportTitle, 30, " "c, True))
                .Append(CoreRoutines.GetFixedLengthString(Me.ReportFormat, 1, " "c, True))
                .Append(CoreRoutines.GetFixedLengthString(Me.Extract, 1, " "c, True))
                .Append(CoreRoutines.GetFixedLengthString(Me.FormFlag, 1, " "c, True))
            End With
            ' The assembled fields are padded with spaces up to SIZE, so every request record has
            ' the same length.
            Return CoreRoutines.GetFixedLengthString(parmsString.ToString, SIZE, " "c, True)
        End Function

        Public Property CurrDist As String
        Public Property CurrFY As String
        Public Property ReportTitle As String
        Public Property ReportFormat As String
        Public Property Extract As String
        Public Property FormFlag As String = "1"


    End Class

#Region "Properties"
    Private _currReportReqParms As OP08RequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    ''' <summary>
    ''' Taken from the user's year when the form instance is created.
    ''' </summary>
    Private _currFY As String = TELTANORClass.UserYear

    Public Property CurrReportReqParms As OP08RequestParms
        Get
            Return _currReportReqParms
        End Get
        Set(value As OP08RequestParms)
            _currReportReqParms = value
        End Set
    End Property

    Public Property CurrReportRequestResponse As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Private Set(value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property

    Public Property Bargunitcdt As System.Data.DataTable
        Get
            Return _bargunitcdt
        End Get
        Set(value As System.Data.DataTable)
            _bargunitcdt = value
        End Set
    End Property

    Public Property Emptypecdt As System.Data.DataTable
        Get
            Return _emptypecdt
        End Get
        Set(value As System.Data.DataTable)
            _emptypecdt = value
        End Set
    End Property

    Public Property Paycodecdt As System.Data.DataTable
        Get
            Return _paycodecdt
        End Get
        Set(value As System.Data.DataTable)
            _paycodecdt = value
        End Set
    End Property

#End Region

    Private Sub tsbPrintScreen_Click(sender As Object, e As EventArgs) Handles tsbPrintScreen.Click, tsmPrintScreen.Click
        Call TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click, tsmClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' A response exists only after SaveData has reached ReportLauncher, so before the first
    ''' submission the user sees the "No job" message.
    ''' </summary>
    Private Sub tsmViewJobScript_Click(sender As Object, e As EventArgs) Handles tsmViewJobScript.Click
        Try
            If Me.CurrReportRequestResponse IsNot Nothing Then
                frmJobScriptViewer.DisplayJobScript(Me, Me.CurrReportRequestResponse.JobNumber, Me.CurrReportRequestResponse.JobScriptInfo)
            Else
                MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any failure to save the layout is ignored, so closing is never blocked.
    ''' </summary>
    Private Sub frmOP08_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            SaveCustomSettings.SaveFormSettings(Me, "")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmOP08_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            UpdateFormCaption()
        Catch ex As Exception
        End Try
    End Sub

#Region "VirtualReportForm Overrides"
    ''' <summary>
    ''' The defaults "D" and "4" must match codes in the tables built by PopulateReportFormats and
    ''' PopulateExtract. On Error Resume Next lets the remaining resets run if one fails.
    ''' </summary>
    Public Overrides Sub ClearForm()
        On Error Resume Next
        ClearStatus()
        Me.cboDistricts.SelectedValue = TELTANORClass.UserDiNo
        Me.txtReportTitle.Clear()
        Me.txtReportTitle.Focus()
        Me.cmbReportFormat.SelectedValue = "D"
        Me.cboExtract.SelectedValue = "4"
    End Sub

    Public Overrides Sub CloseForm()
        Me.Close()
    End Sub

    Public Overrides Sub CloseForm(caller As Object)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Deleting does not apply to this report form; these empty functions return False, the Boolean
    ''' default.
    ''' </summary>
    Public Overloads Overrides Function DeleteData() As Boolean
    End Function

    Public Overloads Overrides Function DeleteData(data As Object) As Boolean
    End Function

    Public Overloads Overrides Sub DisplayData()
    End Sub

    Public Overloads Overrides Sub DisplayData(data As Object)
    End Sub


    Public Overloads Overrides Sub DisplayData(data As Object, [mode] As TELTANOREnumerations.DATA_FORM_MODE)
    End Sub

    ''' <summary>
    ''' _SSManager is created during startup, so a status call made before that point throws a
    ''' NullReferenceException.
    ''' </summary>
    Public Overrides Sub DisplayStatus(msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Replaces CurrReportReqParms with a new object each time, using the user's district, year and
    ''' site. An exception while reading the controls is ignored, leaving any fields not yet copied
    ''' as Nothing.
    ''' </summary>
    Public Overloads Overrides Sub GetData()
        Try
            Me.CurrReportReqParms = New OP08RequestParms

            With Me.CurrReportReqParms
                .CurrDist = Me.cboDistricts.SelectedValue
                .ReportTitle = Trim(Me.txtReportTitle.Text)
                .ReportFormat = Me.cmbReportFormat.SelectedValue
                .Extract = Me.cboExtract.SelectedValue
            End With
        Catch ex As Exception

        End Try
    End Sub

    Public Overloads Overrides Sub GetData(parms As Object)
        Call GetData()
    End Sub


    ''' <summary>
    ''' Both accessors are empty, so reading returns the default Color value and assignments are
    ''' discarded.
    ''' </summary>
    Public Overrides Property HatchColor As Color
        Get
        End Get
        Set(value As Color)
        End Set
    End Property

    ''' <summary>
    ''' ValidateData refreshes CurrReportReqParms from the controls before the request is sent. The
    ''' response replaces any earlier one, its text goes to the status strip, and its IsOK flag is
    ''' the return value. Exceptions from RequestReport reach the caller, and SubmitJob passes them
    ''' on to the click handler.
    ''' </summary>
    Public Overloads Overrides Function SaveData() As Boolean
        If Me.ValidateData() = False Then Return False
        Me.CurrReportRequestResponse = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, Me.CurrReportReqParms)
        Call Me.DisplayStatus(Me.CurrReportRequestResponse.ToString())
        Return Me.CurrReportRequestResponse.IsOK
    End Function

    Public Overloads Overrides Function SaveData(data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()
    End Sub

    Public Overrides Sub SetFormMode([mode] As TELTANOREnumerations.DATA_FORM_MODE)
    End Sub


    ''' <summary>
    ''' Performs no checks beyond calling GetData, so it always returns True and a submit always
    ''' proceeds to RequestReport.
    ''' </summary>
    Public Overloads Overrides Function ValidateData() As Boolean
        Call Me.GetData()
        Return True
    End Function

    Public Overloads Overrides Function ValidateData(data As Object) As Boolean
        Return ValidateData()
    End Function
#End Region

    ''' <summary>
    ''' Catches exceptions raised by SubmitJob and reports them on the status strip and in a message
    ''' box. The inner Try keeps a status-strip failure from hiding the message box.
    ''' </summary>
    Private Sub tsbSubmitJob_Click(sender As Object, e As EventArgs) Handles tsmSubmitJob.Click, tsbSubmitJob.Click
        Try
            Me.SubmitJob(sender, e)
        Catch ex As Exception
            Try
                Me.DisplayStatus("Report submission failed.")
            Catch
            End Try
            MsgBox("Report submission failed: " & ex.Message, MsgBoxStyle.Exclamation, "Submit job")
        End Try
    End Sub

    Private Sub tsbReset_Click(sender As Object, e As EventArgs) Handles tsbReset.Click, tsmReset.Click
        Try
            Me.ClearForm()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmShowStatus_Click(sender As Object, e As EventArgs) Handles tsmShowStatus.Click
        Try
            TELTANORGlobal.ShowStatus("Client server activity")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsbSaveReportPreset_Click(sender As Object, e As EventArgs) Handles tsmSaveReportPreset.Click, tsbSaveReportPreset.Click
        Me.SavePresets()
    End Sub

    Private Sub tsbRetrieveReportPreset_Click(sender As Object, e As EventArgs) Handles tsmRetrieveReportPreset.Click, tsbRetrieveReportPreset.Click
        Me.LoadPresets()
    End Sub
End Class
