' Builds and runs an employee advanced-search form that is hidden rather than disposed when
' closed, so the same instance and its field state are reused each time it is shown again. On
' load, doStartUpSynchronization requests job codes and masterfiles and then spins on
' _MasterfilesReceived until _XDSCB_DoneGettingMF fills the lookup dictionaries and sets that
' flag. After the wait it keeps only the districts the user may access, filters and loads the
' lookups, and fills the saved-search combo. Only then does it attach the district and
' saved-search change handlers. On close, the saved-search names and values are copied into
' settings and persisted through the main form.
Imports QSSSystem.GUI.Controls
Imports TELTANORSystem.Databases.PERPAY
Imports QSSSystem.QSSNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports QSSTextBox = TELTANORSystem.GUI.Controls.TELTANORTextBox
Imports QSSComboBox = TELTANORSystem.GUI.Controls.TELTANORComboBox
Imports QSSDateTimePicker = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker

Partial Public Class frmEmployeeAdvancedSearch
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

#Region " Private Data Members "

#End Region
#Region " XDS "

    ''' <summary>
    ''' Fires when the requested masterfiles have arrived, and refreshes each lookup dictionary from
    ''' them. Seven tables are always reloaded; the last four are reloaded only when their matching
    ''' request flag is True, so an unrequested table keeps whatever dictionary it already held.
    ''' </summary>
    Private Sub _XDSCB_DoneGettingMF(ByVal sender As Object) Handles _XDSCB.DoneGettingMF
        ' One parameter dictionary is shared by every table below; each block clears it before
        ' SetupMF, so entries from the previous table never carry into the next request.
        Dim hshColParameters As New Dictionary(Of String, Object)

        'PERPAY.M_RET_SYSTEM = RETSYS1 - reloaded by ID...
        hshColParameters.Clear()
        QSSXDSProxy.SetupMF("PERPAY.M_RET_SYSTEM", "RETSYS1", hshColParameters, "MrsCode", "No", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        _RetirementSystemDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New M_RET_SYSTEM, EntryPoint._MySocketProxy.ServerDataType)

        'PERPAY.M_PAY_CODE = PAYCODE1 - reloaded by ID...
        hshColParameters.Clear()
        QSSXDSProxy.SetupMF("PERPAY.M_PAY_CODE", "PAYCODE1", hshColParameters, "No", "No", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        _PayCodesDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New M_PAY_CODE, EntryPoint._MySocketProxy.ServerDataType)

        'PERPAY.M_ABT_LV_GROUP = LG1 - reloaded by ID...
        hshColParameters.Clear()
        QSSXDSProxy.SetupMF("PERPAY.M_ABT_LV_GROUP", "LG1", hshColParameters, "LvgCode", "No", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        _LeaveGroupsDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New M_ABT_LV_GROUP, EntryPoint._MySocketProxy.ServerDataType)

        'PERPAY.M_JOB_CAT = JOBCAT1 - reloaded by ID...
        hshColParameters.Clear()
        QSSXDSProxy.SetupMF("PERPAY.M_JOB_CAT", "JOBCAT1", hshColParameters, "Code", "NO", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        _JobCategoriesDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New M_JOB_CAT, EntryPoint._MySocketProxy.ServerDataType)

        'PERPAY.LOCATION = LOC1 - reloaded by ID...
        hshColParameters.Clear()
        QSSXDSProxy.SetupMF("PERPAY.LOCATION", "LOC1", hshColParameters, "No", "No", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        _PayLocationsDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New LOCATION, EntryPoint._MySocketProxy.ServerDataType)

        'PERPAY.M_CONTROL_GROUP = CTRLGRP1 - reloaded by ID...
        hshColParameters.Clear()
        QSSXDSProxy.SetupMF("PERPAY.M_CONTROL_GROUP", "CTRLGRP1", hshColParameters, "McgGroup", "No", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        _ControlGroupsDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New M_CONTROL_GROUP, EntryPoint._MySocketProxy.ServerDataType)

        'PERPAY.M_TERM_CODE = TERMCODE1 - reloaded by ID...
        hshColParameters.Clear()
        QSSXDSProxy.SetupMF("PERPAY.M_TERM_CODE", "TERMCODE1", hshColParameters, "Code", "No", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        _TerminationCodesDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New M_TERM_CODE, EntryPoint._MySocketProxy.ServerDataType)

        'PERPAY.M_EMP_TYPE = EMPTYPE1 - reloaded by ID...(not district based)
        If _empTypeRequested = True Then
            hshColParameters.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_EMP_TYPE", "EMPTYPE1", hshColParameters, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            _EmployeeTypeDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New M_EMP_TYPE, EntryPoint._MySocketProxy.ServerDataType)
        End If
        'PERPAY.M_BARG_UNIT = BARGAININGUNIT1 - reloaded by ID...
        If _bargainingUnitRequested = True Then
            hshColParameters.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_BARG_UNIT", "BARGAININGUNIT1", hshColParameters, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            _BargainingUnitDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New M_BARG_UNIT, EntryPoint._MySocketProxy.ServerDataType)
        End If
        'PERPAY.m_ethnic = ETHNIC1 - reloaded by ID...
        If _ethnicRequested = True Then
            hshColParameters.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_ETHNIC", "ETHNIC1", hshColParameters, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            _EthnicityDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New M_ETHNIC, EntryPoint._MySocketProxy.ServerDataType)
        End If

        'PERPAY.M_REPORT_CODE = REPORTCODE1 - reloaded by ID...
        If _reportCodeRequested = True Then
            hshColParameters.Clear()
            QSSXDSProxy.SetupMF("PERPAY.M_REPORT_CODE", "REPORTCODE1", hshColParameters, "Code", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            _ReportCodeDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(hshColParameters, New M_REPORT_CODE, EntryPoint._MySocketProxy.ServerDataType)
        End If

        'sync.
        __XDSBusy = False
        _MasterfilesReceived = True
        ' Pumps pending messages so the waiting loop can see the new flag and continue.
        Application.DoEvents()
    End Sub
#End Region
#Region " Form Visual Initialization "
    Private Sub SetupToolbar()
        With Me
            ' Toolbar buttons take the 24 variants of each icon name, while SetUpMenuIcons gives
            ' the matching menu items the 16 variants of the same names.
            .tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
            .tsbClearFields.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
            .tsbPerformSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoBINOCULR24").ToBitmap
            .tsbSaveSettings.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
            .tsbDeleteSettings.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

            .tsbSortByCode.Image = TELTANORGlobal.GetTELTANORIcon("icoORDERAS24").ToBitmap
            .tsbSortByName.Image = TELTANORGlobal.GetTELTANORIcon("icoFONTSML24").ToBitmap
            .tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        End With
    End Sub

    Private Sub SetUpMenuIcons()
        With Me
            .Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
            .tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS16").ToBitmap
            .tsmClearFields.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE16").ToBitmap
            .tsmPerformSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoBINOCULR16").ToBitmap
            .tsmSaveSettings.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ16").ToBitmap
            .tsmDeleteSettings.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE16").ToBitmap

            .tsmSortByCode.Image = TELTANORGlobal.GetTELTANORIcon("icoORDERAS16").ToBitmap
            .tsmSortByName.Image = TELTANORGlobal.GetTELTANORIcon("icoFONTSML16").ToBitmap
            .tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN16").ToBitmap
        End With
    End Sub
#End Region
#Region " Form-Opening Functions "
    ''' <summary>
    ''' Shows the reused form instance, optionally clearing it first; when the sender is a Form, the
    ''' window is shown owned by that form.
    ''' </summary>
    Friend Sub ShowForm(ByVal sender As Object, ByVal cleanBeforeShowing As Boolean)
        If cleanBeforeShowing = True Then ClearForm()
        _callerForm = TryCast(sender, Form)
        If _callerForm IsNot Nothing Then
            Me.Show(_callerForm)
            'set combobox.
            If (Me.tscmbSavedSearches.Items.Count > 0) AndAlso (Me.tscmbSavedSearches.Items.Count >= (_LastSelectedSearchIdx + 1)) Then
                Try
                    Me.tscmbSavedSearches.SelectedIndex = _LastSelectedSearchIdx
                Catch ex As Exception
                End Try
            End If
        Else
            ' A sender that is not a Form gets an unowned window, and the last saved search is not
            ' reselected.
            MyBase.Show()
        End If
    End Sub

    ''' <summary>
    ''' Resets every input on the form except the district combo. Types are matched exactly with
    ''' GetType Is, so a control whose type derives from one of these classes is left unchanged.
    ''' </summary>
    Friend Sub ClearForm()
        Dim c As Control
        For Each c In getAllControlsOnForm(Me)
            If c.GetType() Is GetType(QSSDateTimePicker) Then
                Try
                    DirectCast(c, QSSDateTimePicker).ClearDate()
                Catch ex As Exception
                End Try
            ElseIf c.GetType() Is GetType(QSSTextBox) Then
                Try
                    DirectCast(c, QSSTextBox).Text = Nothing
                Catch ex As Exception
                End Try
            ElseIf c.GetType() Is GetType(QSSComboBox) Then
                Try
                    Dim cmb As QSSComboBox = DirectCast(c, QSSComboBox)
                    If cmb.Name = Me.qcbDistricts.Name Then
                        'leave the district selection as it is...
                    Else
                        ' A combo with no entries is skipped, because index 0 does not exist.
                        If cmb.ListCount > 0 Then
                            cmb.SelectedIndex = 0
                        End If
                    End If
                Catch ex As Exception
                End Try
            ElseIf c.GetType() Is GetType(MaskedTextBox) Then
                Try
                    DirectCast(c, MaskedTextBox).Clear()
                Catch ex As Exception
                End Try
            End If
        Next
        ' The flag is True only while index 0 (the blank entry added by LoadSavedSearches) is
        ' selected, which brackets this programmatic reset of the saved-search combo.
        _DonotRespondToSavedSearchIndexChanged = True
        Try
            Me.tscmbSavedSearches.SelectedIndex = 0
        Catch ex As Exception
        End Try
        _DonotRespondToSavedSearchIndexChanged = False
    End Sub
#End Region
    Private Sub tsmPrintScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tsmExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExit.Click, tsbExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unless the whole application is closing, the close is cancelled and the form is hidden, so
    ''' the instance and its loaded data survive for the next ShowForm call. In both cases the saved
    ''' searches are copied to settings and then persisted.
    ''' </summary>
    Private Sub frmEmployeeAdvancedSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        DumpArrayData()
        If EntryPoint.__AppIsClosing = True Then
            'ok...
            _CloseFormCompletely = True
        Else
            'hide...
            Me.Hide()
            ' Hands focus back to the form that opened this one; a failure here is ignored so that
            ' hiding still completes.
            If _callerForm IsNot Nothing Then
                Try
                    _callerForm.Activate()
                Catch ex As Exception
                End Try
            End If
        End If
        EntryPoint._mainForm.SaveAdvancedSearches()
        ' The close goes ahead only when _CloseFormCompletely is True; otherwise it is cancelled.
        e.Cancel = (_CloseFormCompletely = False)
    End Sub

    Private Sub frmEmployeeAdvancedSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANORStatusStripMode.Standard, DATA_FORM_MODE.DM_View)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.Hybrid)
        ' Must be reset before doStartUpSynchronization, whose wait loop runs until the callback
        ' sets this flag back to True.
        Me._MasterfilesReceived = False

        doStartUpSynchronization()
        LoadHardCodedDropDowns()
        LoadMiscellaneousDateCaption()

    End Sub

    ''' <summary>
    ''' Copies the ten saved-search slots into their settings. A slot whose read throws, for example
    ''' because the array is Nothing or shorter than ten, stores a Nothing name. A value is written
    ''' only for a slot with a name, so the value setting of an empty slot keeps its earlier
    ''' content.
    ''' </summary>
    Private Sub DumpArrayData()
        Try
            ' With a three-element array, slots 1 to 3 copy names, while indexes 3 to 9 throw and
            ' leave names 4 to 10 as Nothing.
            SettingsAdvancedSearch1Name = _SavedSearchesNamesArray(0)
        Catch ex As Exception
            SettingsAdvancedSearch1Name = Nothing
        End Try
        Try
            SettingsAdvancedSearch2Name = _SavedSearchesNamesArray(1)
        Catch ex As Exception
            SettingsAdvancedSearch2Name = Nothing
        End Try
        Try
            SettingsAdvancedSearch3Name = _SavedSearchesNamesArray(2)
        Catch ex As Exception
            SettingsAdvancedSearch3Name = Nothing
        End Try
        Try
            SettingsAdvancedSearch4Name = _SavedSearchesNamesArray(3)
        Catch ex As Exception
            SettingsAdvancedSearch4Name = Nothing
        End Try
        Try
            SettingsAdvancedSearch5Name = _SavedSearchesNamesArray(4)
        Catch ex As Exception
            SettingsAdvancedSearch5Name = Nothing
        End Try
        Try
            SettingsAdvancedSearch6Name = _SavedSearchesNamesArray(5)
        Catch ex As Exception
            SettingsAdvancedSearch6Name = Nothing
        End Try
        Try
            SettingsAdvancedSearch7Name = _SavedSearchesNamesArray(6)
        Catch ex As Exception
            SettingsAdvancedSearch7Name = Nothing
        End Try
        Try
            SettingsAdvancedSearch8Name = _SavedSearchesNamesArray(7)
        Catch ex As Exception
            SettingsAdvancedSearch8Name = Nothing
        End Try
        Try
            SettingsAdvancedSearch9Name = _SavedSearchesNamesArray(8)
        Catch ex As Exception
            SettingsAdvancedSearch9Name = Nothing
        End Try
        Try
            SettingsAdvancedSearch10Name = _SavedSearchesNamesArray(9)
        Catch ex As Exception
            SettingsAdvancedSearch10Name = Nothing
        End Try

        If SettingsAdvancedSearch1Name IsNot Nothing Then
            SettingsAdvancedSearch1Value = _SavedSearchesValuesArray(0).ToString(False)
        End If
        If SettingsAdvancedSearch2Name IsNot Nothing Then
            SettingsAdvancedSearch2Value = _SavedSearchesValuesArray(1).ToString(False)
        End If
        If SettingsAdvancedSearch3Name IsNot Nothing Then
            SettingsAdvancedSearch3Value = _SavedSearchesValuesArray(2).ToString(False)
        End If
        If SettingsAdvancedSearch4Name IsNot Nothing Then
            SettingsAdvancedSearch4Value = _SavedSearchesValuesArray(3).ToString(False)
        End If
        If SettingsAdvancedSearch5Name IsNot Nothing Then
            SettingsAdvancedSearch5Value = _SavedSearchesValuesArray(4).ToString(False)
        End If
        If SettingsAdvancedSearch6Name IsNot Nothing Then
            SettingsAdvancedSearch6Value = _SavedSearchesValuesArray(5).ToString(False)
        End If
        If SettingsAdvancedSearch7Name IsNot Nothing Then
            SettingsAdvancedSearch7Value = _SavedSearchesValuesArray(6).ToString(False)
        End If
        If SettingsAdvancedSearch8Name IsNot Nothing Then
            SettingsAdvancedSearch8Value = _SavedSearchesValuesArray(7).ToString(False)
        End If
        If SettingsAdvancedSearch9Name IsNot Nothing Then
            SettingsAdvancedSearch9Value = _SavedSearchesValuesArray(8).ToString(False)
        End If
        If SettingsAdvancedSearch10Name IsNot Nothing Then
            SettingsAdvancedSearch10Value = _SavedSearchesValuesArray(9).ToString(False)
        End If
    End Sub

    ''' <summary>
    ''' Runs once from Load and blocks the form until the masterfiles are in, keeping the UI
    ''' responsive through DoEvents. Its order matters: the data must arrive before the districts
    ''' are read, the filtering must finish before loading, and the handlers are attached last,
    ''' after all programmatic changes.
    ''' </summary>
    Private Sub doStartUpSynchronization()
        DisplayMessage("Synchronizing masterfiles for first time run, please wait...")
        Dim jobcodeReq As JobCodeRequest

        jobcodeReq = Nothing

        jobcodeReq.DistrictCode = Me._selectedDist
        ' The job code is sent as six spaces, and the request carries only the selected district.
        jobcodeReq.JobCode = Space(6)

        GetJobCodes(EntryPoint._MySocketProxy, jobcodeReq.ToString)

        'need to filter data by district...
        SynchronizeMasterFiles()
        ' This loop ends only once _XDSCB_DoneGettingMF sets _MasterfilesReceived to True.
        While Me._MasterfilesReceived = False
            Application.DoEvents()
        End While

        Dim theDistrict As DISTRICT
        theDistrict = Nothing
        Dim nextIndex As Integer
        nextIndex = 0

        Dim de As Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever).Enumerator
        de = _DistrictsDictionary.GetEnumerator

        ' Only districts the user holds USERSEC_CHGDIS access to are kept. The array grows by one
        ' slot per accepted district, and nextIndex is always the next free index.
        While de.MoveNext()

            theDistrict = de.Current.Value

            If UserSecurityManager.USERSEC_CHGDIS.HasAccess(theDistrict.No) = True Then

                ' The first accepted district is stored without a duplicate check, because there
                ' is nothing yet to compare it with. Example: districts A (access), B (no access)
                ' and C (access) give the array [A, C], with nextIndex at 2.
                If _DistrictsArray Is Nothing Then
                    ReDim Preserve _DistrictsArray(nextIndex)
                    _DistrictsArray(nextIndex) = theDistrict
                    nextIndex += 1
                Else
                    If IsDuplicateDistrict(theDistrict) = False Then
                        ReDim Preserve _DistrictsArray(nextIndex)
                        _DistrictsArray(nextIndex) = theDistrict
                        nextIndex += 1
                    End If
                End If
            End If
        End While

        DisplayMessage("Filtering masterfiles, please wait...")

        ' Narrows the loaded lookups to the currently selected district before they are bound to
        ' controls.
        FilterMasterFilesByDistrict(Me._selectedDist)

        DisplayMessage("Loading masterfiles, please wait...")

        LoadMasterFileData()

        ' Attached only after LoadMasterFileData, so any combo changes made while loading never
        ' reach handleDistrictChange.
        AddHandler DirectCast(Me.qcbDistricts, ComboBox).SelectedIndexChanged, AddressOf Me.handleDistrictChange

        ' The arrays are prepared before LoadSavedSearches enumerates the names array.
        InitializeSavedSearchesArrays()
        LoadSavedSearches()

        ' Attached after the combo is filled, so building the list does not raise the saved-search
        ' handler.
        AddHandler Me.tscmbSavedSearches.SelectedIndexChanged, AddressOf Me.handleSavedSearchIndexChanged

        ClearMessage()

        Dim xdsCallBack As TELTANORSystem.TELTANORNetBase.IXDSCallBack = EntryPoint._XDSCB

        ' Registers the shared callback object globally, after the form has finished its own
        ' startup.
        TELTANORGlobal.RegisterXDSCallBack(xdsCallBack)
    End Sub

    ''' <summary>
    ''' Rebuilds the saved-search combo with a blank first entry, so index 0 means no saved search.
    ''' Nothing names are skipped, so the position of an item can differ from its array index. Names
    ''' [A, Nothing, C] give the items " ", A and C, where C sits at index 2 but came from array
    ''' slot 2 only by coincidence of the gap, while A at index 1 came from slot 0.
    ''' </summary>
    Private Sub LoadSavedSearches()
        Dim tscmb As ToolStripComboBox
        ' Held True for the whole rebuild, so clearing and reselecting index 0 are marked as
        ' programmatic changes.
        _DonotRespondToSavedSearchIndexChanged = True
        tscmb = Me.tscmbSavedSearches
        With tscmb
            .Items.Clear()
            .Items.Add(" ")
            For Each s As String In Me._SavedSearchesNamesArray
                If s IsNot Nothing Then
                    .Items.Add(s)
                End If
            Next
            .SelectedIndex = 0
        End With
        tscmb = Nothing
        _DonotRespondToSavedSearchIndexChanged = False
    End Sub

End Class
