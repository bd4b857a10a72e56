Option Explicit On

Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase.EnumHelper
Imports TELTANORSystem.GUI
Partial Public Class frmOP11
    Inherits TELTANORNetBase.VirtualReportForm

#Region "Variable Declarations"
    Private _emptypecdt As New DataTable(GetType(TELTANORSystem.Databases.PERPAY.M_EMP_TYPE).Name & "_c")
    Private _bargunitcdt As New DataTable(GetType(TELTANORSystem.Databases.PERPAY.M_BARG_UNIT).Name & "_c")
    Private _paycodecdt As New DataTable(GetType(TELTANORSystem.Databases.PERPAY.M_PAY_CODE).Name & "_c")
    Private WithEvents _XDSCB As New MyXDSCallBack
    Private _MasterfilesReceived As Boolean = False
    Private _currFY As String = UserYear
#End Region
#Region "Properties"
    ' Duplicates of the full properties in frmOP11.PopulateListsAndSubmitJob.vb (their fields in frmOP11.vb / above): kept out.
    'Public Property ControlsRepresentingDistDepedentFiles() As Control()
    'Public Property SelectedDist As String
    'Public Property EmployeeTypesDictionaryCurr() As New Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever)
    'Public Property BargainingUnitsDictionaryCurr() As New Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever)
    'Public Property SortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    'Public Property Bargunitcdt As DataTable
    'Public Property Emptypecdt As DataTable
    'Public Property Paycodecdt As DataTable
#End Region
#Region "Methods"
    Public Sub New(caller As Object, referenceNode As LinkNode, reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PeformStartupChores()
    End Sub

    Public Sub New(caller As Object, reportReq As ReportRequest)
        MyBase.New(caller, reportReq)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PeformStartupChores()
    End Sub
    Private Sub PeformStartupChores()
        Try
            Call SetupToolbarAndMenus()
            _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)
            _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True,
                                         TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.ManyEditableRecordsPending,
                                         TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.ADD)  'doesn't change form's fields
            SortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode  'Defaults to ByCode
            Try
                ' A failure while loading saved settings is ignored so the form still opens.
                LoadFormSettings(Me, 881, 664, "")
            Catch ex As Exception
            End Try
            Call UpdateFormCaption()

            Call PopulateDistricts()    'from base class
            Call PopulateClasses()    'from base class
            Call PopulateEmployeeLists()
            Call InitNonXDSDataTables()
            ' This must run before the startup synchronization, because
            ' FilterMasterFilesByDistrictEx enables or disables every control in this array.
            Call InitDistDependentControlArray()

            Call InitCodeSelectionControls(Me, System.EventArgs.Empty)
            ' The handler is attached before doStartUpSynchronization runs so the completion event
            ' cannot arrive before anyone is listening.
            AddHandler _XDSCB.DoneGettingMF, AddressOf _XDSCB_DoneGettingMFEx 'make sure the master files have been synchronized
            ' This must be False before synchronizing starts, or the wait loop in
            ' doStartUpSynchronization would exit before any masterfile data has arrived.
            _MasterfilesReceived = False
            doStartUpSynchronization()
            Call ClearForm()   'populate form's field with default values

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub doStartUpSynchronization()  'This is executed first when this form is called.
        Try
            DisplayStatus("Synchronizing masterfiles for first time run, please wait...")
            SynchronizeMasterFilesEx()   'Demand all masterfiles from the server

            ' The loop ends when _MasterfilesReceived turns True, or after 2 minutes. DoEvents keeps
            ' the message queue running meanwhile so the DoneGettingMF callback can be delivered on
            ' this same thread.
            Dim startTime As Date = Now
            While _MasterfilesReceived = False
                Application.DoEvents()  'allow the receipt of the masterdata
                'Check for Timeout of 2 minutes; release the lock so later synchronizations can run.
                If (Now - startTime).TotalSeconds >= 120 Then
                    __XDSBusy = False
                    Throw New TimeoutException("Request timed out after 2 minutes.")
                End If
            End While
            'create districts array
            Dim distrec As New TELTANORSystem.Databases.PERPAY.DISTRICT
            Dim distrecIdx As Integer = 0
            ' This builds _DistrictsArray with one entry per DISTRICT.No. The first record met for
            ' a number is kept and later ones are skipped. The array grows by one slot per kept
            ' district.
            For Each kvp As KeyValuePair(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever) In _DistrictsDictionary
                distrec = CType(kvp.Value, TELTANORSystem.Databases.PERPAY.DISTRICT)
                ' When the array is still empty there is nothing to compare against, so the first
                ' district goes in without a duplicate check.
                If _DistrictsArray Is Nothing Then
                    ReDim Preserve _DistrictsArray(distrecIdx)
                    _DistrictsArray(distrecIdx) = distrec
                    distrecIdx = distrecIdx + 1
                Else
                    If IsDuplicateDistrict(distrec) Then

                    Else
                        ReDim Preserve _DistrictsArray(distrecIdx)
                        _DistrictsArray(distrecIdx) = distrec
                        distrecIdx = distrecIdx + 1
                    End If
                End If

            Next


            Call DisplayStatus("Filtering masterfiles, please wait...")
            Call FilterMasterFilesByDistrictEx(SelectedDist)  'Build "control" datatables for visible on-screen controls
            Call DisplayStatus("Loading masterfiles, please wait...")
            Call LoadMasterFileDataEx(True, False, False) 'masterfile arrays and or datatables may have been (re)built by XDS
            ' The handler is attached only after the first filter and load, so setting up the
            ' combo box during startup does not trigger a second reload.
            AddHandler cboDistricts.SelectedIndexChanged, AddressOf handleDistrictChange
            Call ClearStatus()
            Call RegisterXDSCallBack(EntryPoint._XDSCB)  'make sure main form's XDS instance is first to receive any messages

        Catch ex As Exception
            Call ClearStatus()
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' The sort mode is always reapplied. A control's table is swapped only when it has none yet or
    ''' the district changed. On a district change the field is cleared first so no code from the
    ''' old district stays selected.
    ''' </summary>
    Private Sub LoadMasterFileDataEx(ByVal districtChanged As Boolean, ByVal FYChanged As Boolean, ByVal sortModeChanged As Boolean)

        With ucEmpType
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then
                    Call .ClearField()
                End If
                .CurrDataTable = Me.Emptypecdt
            End If
        End With

        With ucBargainingUnit
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then
                    Call .ClearField()
                End If
                .CurrDataTable = Me.Bargunitcdt
            End If
        End With

        With ucPayCode
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then
                    Call .ClearField()
                End If
                .CurrDataTable = Me.Paycodecdt
            End If
        End With

        _DonotRespondToDistrictChange = True
        _DonotRespondToDistrictChange = False

    End Sub
    Private Sub FilterMasterFilesByDistrictEx(ByVal theDistrict As String)
        Dim dv As DataView = Nothing
        ' This keeps rows for the chosen district plus rows whose dist is two spaces, which apply
        ' to every district. For example, with "05" it keeps dist '05' and dist '  '.
        Dim rowFilter As String = "dist = '" & theDistrict & "' OR dist = '  '"

        Dim str2 As String = "dist = '" & theDistrict & "' OR dist = '  ' OR dist = '" & "00" & "'"

        ' For "ALL" the method returns before filtering. Emptypecdt and Bargunitcdt keep whatever
        ' they held before, and only the district-dependent controls are locked.
        If theDistrict = "ALL" Then
            Call EnableDisableDistDependentControlSelection(False)
            Exit Sub
        Else
            Call EnableDisableDistDependentControlSelection(True)
        End If
        'Employee Type
        dv = New DataView(DTR.Emptypedt)
        dv.RowFilter = rowFilter
        Try
            ' ToTable gives a new table. If it throws, the previous Emptypecdt stays in use.
            Emptypecdt = dv.ToTable()
        Catch ex As Exception
        End Try
        'Bargaining Unit
        dv = New DataView(DTR.Bargunitdt)
        dv.RowFilter = rowFilter
        Try
            Bargunitcdt = dv.ToTable()
        Catch ex As Exception
        End Try

        'Pay Codes
        Call GetNonXDSMasterfileData(theDistrict)
    End Sub
    Private Sub handleDistrictChange(ByVal sender As Object, ByVal e As EventArgs)
        ' _DonotRespondToDistrictChange is Shared, so setting it affects every open instance of
        ' this form.
        If _DonotRespondToDistrictChange Then Exit Sub
        ' The form is disabled while the masterfiles are refiltered and reloaded, so no input
        ' reaches controls whose tables are being replaced.
        Me.Enabled = False
        'get the new selected district and filter masterfiles with that district
        SelectedDist = CType(cboDistricts.SelectedValue, String)
        DisplayStatus("Filtering masterfiles, please wait...")
        Call FilterMasterFilesByDistrictEx(SelectedDist)

        DisplayStatus("Loading masterfiles, please wait...")
        LoadMasterFileDataEx(True, False, False)
        ClearStatus()
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Districts match on No alone. The function returns False when no entry matches or the array
    ''' is Nothing.
    ''' </summary>
    Private Function IsDuplicateDistrict(ByVal theDist As TELTANORSystem.Databases.PERPAY.DISTRICT) As Boolean
        If _DistrictsArray Is Nothing Then
            IsDuplicateDistrict = False
        Else
            For Each dist In _DistrictsArray
                If dist.No = theDist.No Then
                    Return True
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Only bargaining unit and employee type depend on the district. ucPayCode is not listed, so
    ''' it stays enabled when "ALL" is chosen.
    ''' </summary>
    Private Sub InitDistDependentControlArray()
        ControlsRepresentingDistDepedentFiles = {ucBargainingUnit,
                                                 ucEmpType}
    End Sub
    ''' <summary>
    ''' Controls are matched by exact type, so a subclass of these combo or date types falls to the
    ''' last branch. On Error Resume Next skips any failing step and moves on to the next control.
    ''' </summary>
    Private Sub EnableDisableDistDependentControlSelection(ByVal enable As Boolean)
        On Error Resume Next
        For Each ctl As Control In ControlsRepresentingDistDepedentFiles
            If ctl.GetType Is GetType(GUI.Controls.TELTANORComboBox) Then
                Dim cmbBoxCtl As GUI.Controls.TELTANORComboBox = CType(ctl, GUI.Controls.TELTANORComboBox)
                With cmbBoxCtl
                    If enable = False Then .SelectedIndex = 0
                    .Editable = enable
                    .TabStop = enable
                End With
            ElseIf ctl.GetType Is GetType(GUI.Controls.TELTANORDateTimePicker) Then
                Dim teltanorDtp As GUI.Controls.TELTANORDateTimePicker = CType(ctl, GUI.Controls.TELTANORDateTimePicker)
                With teltanorDtp
                    Call .ClearDate()
                    .Editable = enable
                    .TabStop = enable
                    CType(.Controls(1), System.Windows.Forms.MaskedTextBox).TabStop = enable
                End With
            Else
                ' Disabling also clears the field, so no district-specific code stays selected
                ' under "ALL".
                If enable = False Then
                    Call CObj(ctl).ClearField()
                End If
                ctl.Enabled = enable
            End If
        Next
    End Sub
    ''' <summary>
    ''' Paycodecdt is built here by hand because pay codes do not come through the XDS masterfile
    ''' path.
    ''' </summary>
    Private Sub InitNonXDSDataTables()
        Try
            'Pay Code DT
            With Paycodecdt
                .Columns.Add("Value", "".GetType)
                .Columns.Add("D", "".GetType)
                .Columns.Add("abbr", "".GetType)
                .Columns.Add("dist", "".GetType)
                ' The expression columns follow Value and D. With Value "01" and D "Regular",
                ' Description is "01 - Regular" and Description_n is "Regular (01)". When D is two
                ' spaces, Description_c and Description_n show only those spaces.
                Dim desc As New Data.DataColumn("Description", "".GetType, "Value + ' - ' + D")
                .Columns.Add(desc)
                desc = New Data.DataColumn("Description_c", "".GetType, "IIf(D = '  ', D, Value + ' - ' + D)")
                .Columns.Add(desc)
                desc = New Data.DataColumn("Description_n", "".GetType, "IIf(D = '  ', D, D + ' (' + Value + ')')")
                .Columns.Add(desc)
                .AcceptChanges()
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Employee type codes are 2-character alphanumeric. Bargaining unit and pay codes are 2-digit
    ''' numeric.
    ''' </summary>
    Private Sub InitCodeSelectionControls(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ucEmpType.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, 2)
            Me.ucBargainingUnit.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric, 2)
            Me.ucPayCode.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric, 2)
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
