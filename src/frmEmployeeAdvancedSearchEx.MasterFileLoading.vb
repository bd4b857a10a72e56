' Fills the employee search form's lookup pickers with master-file tables scoped to the chosen
' district and fiscal year. SynchronizeMasterFilesEx asks for any base table in DTR that is still
' empty. FilterMasterFilesByDistrictEx filters those base tables into per-district working tables,
' then calls GetNonXDSMasterfileData, which gets job and pay codes and passes on to
' LoadFYDependentMasterfiles for the calendar and schedule tables. Fetched tables are cached in
' dictionaries keyed by district, or by district plus fiscal year, so a repeat selection reuses a
' copy instead of calling the server again. LoadMasterFileDataEx assigns whichever working tables
' the fields hold at that moment, so it shows a new district only after the filtering step has
' replaced them.
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.QSSXDSProxy

Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

#Region " New Implementation "

#Region " Properties and Fields "

#End Region

#Region " Methods "

    ''' <summary>
    ''' Any exception from the status panel is swallowed, so showing a message cannot interrupt the
    ''' loading code that calls this.
    ''' </summary>
    Private Sub DisplayMessage(ByVal theMsg As String)
        Try
            _SSManager.MessagePanel.Text = theMsg
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sends Nothing through DisplayMessage, so clearing the panel shares that method's exception
    ''' handling.
    ''' </summary>
    Private Sub ClearMessage()
        DisplayMessage(Nothing)
    End Sub

    ''' <summary>
    ''' On a district change, each district-scoped picker has its selection cleared and its table
    ''' reassigned. On a fiscal-year change, only the four year-based tables are reassigned and
    ''' their selections are kept. Every picker gets the current SortMode on every call, so a sort
    ''' change needs no table reload.
    ''' </summary>
    Private Sub LoadMasterFileDataEx(ByVal districtChanged As Boolean, ByVal FYChanged As Boolean, ByVal sortModeChanged As Boolean)
        Dim strDisplayTemp As String = Nothing

        ' added 2/28/08 for Districts
        With ucEmpType
            .CurrSortMode = Me.SortMode
            ' A picker gets a table the first time through, or again after a district change; on
            ' later calls with no change it keeps its existing table and selection.
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Emptypecdt
            End If
        End With

        With ucRepCode
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Reportcodecdt
            End If
        End With

        With ucLeaveGrp
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Leavegroupcdt
            End If
        End With

        With ucWorkLocation
            ' Work locations are derived again from Payloccdt on every call by keeping rows whose
            ' UseFlag is 'W', so they follow the latest district filter applied to pay locations.
            Dim tempDV As DataView = New DataView(Payloccdt)
            tempDV.RowFilter = "UseFlag = 'W'"
            Workloccdt = tempDV.ToTable
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                ' The work and pay location pickers each get their own copy, so the two controls
                ' do not share one DataTable instance.
                .CurrDataTable = Workloccdt.Copy
            End If
        End With

        With ucPayLocation
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Payloccdt.Copy
            End If
        End With

        With ucJobCategory
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Jobcatcdt
            End If
        End With

        With ucBargainingUnit
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Bargunitcdt
            End If
        End With

        With ucTerminationReason
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Termcodecdt
            End If
        End With

        With ucControlGroup
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Controlgrpcdt
            End If
        End With

        ' Ethnic codes are not district-filtered, so this picker is loaded only once and district
        ' changes neither clear nor reload it; the same holds for ucRetSys and ucRaceEthnic below.
        With ucEthnicCode
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing Then
                .CurrDataTable = Ethniccdt
            End If
        End With

        With ucPayCode
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Paycodecdt
            End If
        End With

        With ucRetSys
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing Then
                .CurrDataTable = Retsyscdt
            End If
        End With

        With ucJobCode
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Jobcodecdt
            End If
        End With

        With ucRaceEthnic
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing Then
                ' ucRaceEthnic takes its own copy so it does not share the table instance given to
                ' ucEthnicCode.
                .CurrDataTable = Ethniccdt.Copy()
            End If
        End With

        With ucWorkCalendar
            .CurrSortMode = Me.SortMode
            ' The four year-based tables are reloaded when only FYChanged is set; in that case the
            ' table is swapped but the selection is kept.
            If .CurrDataTable Is Nothing OrElse districtChanged OrElse FYChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Workcalendarcdt
            End If
        End With

        With ucSalarySchedule
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged OrElse FYChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Salaryschedulecdt
            End If
        End With

        With ucPaySchedule
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged OrElse FYChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Payschedulecdt
            End If
        End With

        With ucStatDedProfile
            .CurrSortMode = Me.SortMode
            If .CurrDataTable Is Nothing OrElse districtChanged OrElse FYChanged Then
                If districtChanged Then .ClearField()
                .CurrDataTable = Statdedprofilecdt
            End If
        End With

        ' The flag stays True while the combo is cleared, refilled and its selection restored, so
        ' these selection changes can be told apart from a user's choice of district.
        _DonotRespondToDistrictChange = True

        With cmbDistrict
            Dim selIndex As Integer = 0
            ' The two fixed entries take indexes 0 and 1, so pos starts at 1 and is incremented
            ' before each district: the first district lands at index 2, the third at index 4,
            ' matching where AddItem places it.
            Dim pos As Integer = 1
            .Clear()
            .AddItem("All districts", " A")
            .AddItem("All districts accessible", " a")
            If _DistrictsArray IsNot Nothing Then
                ' _DistrictsArray is sorted in place, so the combo follows the same code-or-name
                ' order as the pickers.
                If Me.SortMode = MasterfileSortMode.Code Then
                    Array.Sort(Of DISTRICT)(_DistrictsArray, New DatabaseObjectsSorter.DistrictSorterByCode)
                Else
                    Array.Sort(Of DISTRICT)(_DistrictsArray, New DatabaseObjectsSorter.DistrictSorterByName)
                End If
                For Each dist As DISTRICT In _DistrictsArray
                    pos += 1
                    If dist.No = SelectedDist Then
                        selIndex = pos
                    End If
                    ' In code mode a district with No '05' and Name 'North' shows as '05 - North';
                    ' in name mode it shows as 'North (05)'. In both cases the item value is the
                    ' bare number.
                    If Me.SortMode = MasterfileSortMode.Code Then
                        strDisplayTemp = dist.No & " - " & dist.Name
                    Else
                        strDisplayTemp = dist.Name & " (" & dist.No & ")"
                    End If
                    .AddItem(strDisplayTemp, dist.No)
                Next
            End If
            ' The two fixed values select their fixed entries. Otherwise selIndex is the index
            ' found in the loop, or 0 when SelectedDist matched no district, which selects 'All
            ' districts'.
            If SelectedDist = " A" Then
                .SelectedIndex = 0
            ElseIf SelectedDist = " a" Then
                .SelectedIndex = 1
            Else
                ' If setting SelectedIndex throws, the exception is swallowed, so the flag below
                ' is still reset.
                If .Items.Count >= selIndex + 1 Then
                    Try
                        .SelectedIndex = selIndex
                    Catch ex As Exception
                    End Try
                End If
            End If
        End With

        _DonotRespondToDistrictChange = False
    End Sub

    'Added method for the XDS call of indefinite data
    Private Sub FilterMasterFilesByDistrictEx(ByVal theDistrict As String)
        ' The two 'All' values disable the district-dependent pickers and return without touching
        ' any working table, so those tables keep the rows of the last specific district.
        Dim Tempdv As DataView = Nothing
        ' For district '12' the filter is dist = '12' OR dist = '  ', which keeps that district's
        ' rows plus rows with a blank district. Pay locations also keep rows where dist is '00'.
        Dim distStr As String = "dist = '" & theDistrict & "' OR dist = '  '"
        Dim distStrPayLoc As String = "dist = '" & theDistrict & "' OR dist = '  ' OR dist = '00'"

        If theDistrict = " A" OrElse theDistrict = " a" Then
            EnableDisableDistDependentControlSelection(False)
            Exit Sub
        End If

        EnableDisableDistDependentControlSelection(True)

        Tempdv = New DataView(DTR.Leavegroupdt)
        Tempdv.RowFilter = distStr
        ' If ToTable fails, the assignment is skipped and the working table keeps its earlier
        ' rows. Each table below follows the same pattern on its own.
        Try
            Leavegroupcdt = Tempdv.ToTable
        Catch ex As Exception
        End Try

        Tempdv = New DataView(DTR.Emptypedt)
        Tempdv.RowFilter = distStr
        Try
            Emptypecdt = Tempdv.ToTable
        Catch ex As Exception
        End Try

        Tempdv = New DataView(DTR.Jobcatdt)
        Tempdv.RowFilter = distStr
        Try
            Jobcatcdt = Tempdv.ToTable
        Catch ex As Exception
        End Try

        Tempdv = New DataView(DTR.Paylocdt)
        Tempdv.RowFilter = distStrPayLoc
        Try
            Payloccdt = Tempdv.ToTable
        Catch ex As Exception
        End Try

        Tempdv = New DataView(DTR.Controlgrpdt)
        Tempdv.RowFilter = distStr
        Try
            Controlgrpcdt = Tempdv.ToTable
        Catch ex As Exception
        End Try

        Tempdv = New DataView(DTR.Reportcodedt)
        Tempdv.RowFilter = distStr
        Try
            Reportcodecdt = Tempdv.ToTable
        Catch ex As Exception
        End Try

        Tempdv = New DataView(DTR.Bargunitdt)
        Tempdv.RowFilter = distStr
        Try
            Bargunitcdt = Tempdv.ToTable
        Catch ex As Exception
        End Try

        Tempdv = New DataView(DTR.Termcodedt)
        Tempdv.RowFilter = distStr
        Try
            Termcodecdt = Tempdv.ToTable
        Catch ex As Exception
        End Try

        ' Job codes, pay codes and the fiscal-year tables do not come from DTR, so they are
        ' fetched or taken from the caches after the filtered tables are in place.
        GetNonXDSMasterfileData(theDistrict)
    End Sub

    ''' <summary>
    ''' Fills Jobcodecdt and Paycodecdt for one district, fetching on the first request and caching
    ''' a copy. Later requests take a fresh copy from the cache, so changes made through a picker do
    ''' not reach the cached table. Any exception shows its message in the status panel and skips
    ''' the fiscal-year load.
    ''' </summary>
    Private Sub GetNonXDSMasterfileData(ByVal dist As String)
        Try
            If JobCodeDictionary.ContainsKey(dist) Then
                Jobcodecdt = JobCodeDictionary(dist).Copy
            Else
                Dim theJobCodeRequest As JobCodeRequest
                theJobCodeRequest = New JobCodeRequest
                theJobCodeRequest.DistrictCode = dist
                theJobCodeRequest.JobCode = Space(6)
                'Make this a synchronous call since it's required to continue
                GetJobCodesEx(EntryPoint._MySocketProxy, theJobCodeRequest.ToString)
                ' The cache entry is copied from Jobcodecdt after GetJobCodesEx returns, so it
                ' holds whatever that call left in the field.
                JobCodeDictionary.Add(dist, Jobcodecdt.Copy)
            End If

            If PaycodeDictionary.ContainsKey(dist) Then
                Paycodecdt = PaycodeDictionary(dist).Copy
            Else

                ' On a cache miss, Paycodecdt is cleared and refilled in place, so a picker
                ' already holding this same instance sees the new rows. A Nothing result leaves
                ' the table empty, and that empty table is still cached.
                Dim theCodes As W4Manager.PAY_CODE_RECORD() = W4Manager.GetLinkedPayCodes(EntryPoint._MySocketProxy, dist, Nothing)
                With Paycodecdt
                    .Clear()
                    If theCodes IsNot Nothing Then
                        For Each theCode As W4Manager.PAY_CODE_RECORD In theCodes
                            ' Rows use the four-column layout shared by these lookup tables: code,
                            ' name, a third column left Nothing, and the district.
                            .Rows.Add(theCode.PayCode, theCode.PayCodeName, Nothing, dist)
                        Next
                    End If
                    .AcceptChanges()
                    PaycodeDictionary.Add(dist, .Copy)
                End With

            End If
            ' Uses the form's CurrFY, so a district change also reloads the year-based tables for
            ' the current year.
            LoadFYDependentMasterfiles(dist, CurrFY)

        Catch ex As Exception
            DisplayMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads work calendars, pay schedules, salary schedules and stat ded profiles with the same
    ''' cache-or-fetch pattern. A single Try covers all four, so an exception in one silently leaves
    ''' the later tables unchanged.
    ''' </summary>
    Private Sub LoadFYDependentMasterfiles(ByVal dist As String, ByVal fy As String)
        Try
            ' The key joins district and year with no separator: district '05' with year '24'
            ' gives '0524'.
            Dim distFY As String = dist & fy
            Dim theWorkCalendars As EAManager.WORK_CALENDAR_RECORD()
            Dim theDT As DataTable

            If WorkCalendarDictionary.ContainsKey(distFY) Then
                Workcalendarcdt = WorkCalendarDictionary(distFY).Copy
            Else
                Dim x As New EAManager.WORK_CALENDAR_RECORD
                theWorkCalendars = x.GetDataFromDB(dist, fy)

                ' theDT is the same object as Workcalendarcdt, so Clear and Rows.Add change that
                ' table in place instead of replacing it.
                theDT = Workcalendarcdt
                With theDT
                    .Clear()
                    If theWorkCalendars IsNot Nothing Then
                        For Each theWorkCalendar As EAManager.WORK_CALENDAR_RECORD In theWorkCalendars
                            theDT.Rows.Add(theWorkCalendar.Code, theWorkCalendar.Name, Nothing, dist)
                        Next
                    End If
                    .AcceptChanges()
                    WorkCalendarDictionary.Add(distFY, .Copy)
                End With

            End If

            Dim thePaySchedules As W4Manager.PAY_SCHEDULE_RECORD()
            If PayScheduleDictionary.ContainsKey(distFY) Then
                Payschedulecdt = PayScheduleDictionary(distFY).Copy
            Else
                Dim theRqst As New W4Manager.PAY_SCHEDULE_REQUEST_BUFFER(dist, fy, False, Nothing)
                thePaySchedules = W4Manager.GetLinkedPaySchedules(EntryPoint._MySocketProxy, theRqst, Nothing)

                With Payschedulecdt
                    .Clear()
                    If thePaySchedules IsNot Nothing Then
                        For Each thePaySchedule As W4Manager.PAY_SCHEDULE_RECORD In thePaySchedules
                            .Rows.Add(thePaySchedule.PayScheduleCode, thePaySchedule.PayScheduleName, Nothing, dist)
                        Next
                    End If
                    .AcceptChanges()
                    PayScheduleDictionary.Add(distFY, .Copy)
                End With
            End If

            If SalaryScheduleDictionary.ContainsKey(distFY) Then
                Salaryschedulecdt = SalaryScheduleDictionary(distFY).Copy
            Else
                Dim PMode As PlacementMode
                PMode = PlacementMode.Enhanced
                If POSCTLMODE = POSCTL_MODE.Enhanced Then
                    PMode = PlacementMode.Enhanced
                End If
                Dim theSchedules As SalarySchedule() = GlobalServerCalls.GetAllSalarySchedules(EntryPoint._MySocketProxy, dist, fy, PMode)
                With Salaryschedulecdt
                    .Clear()
                    If theSchedules IsNot Nothing Then
                        For Each sal As SalarySchedule In theSchedules
                            ' Only schedules whose ModelNumber is '00' become rows; others are
                            ' left out of both the picker table and the cache.
                            If sal.ModelNumber = "00" Then
                                .Rows.Add(sal.ScheduleNumber, sal.Name, Nothing, dist)
                            End If
                        Next
                    End If
                    .AcceptChanges()
                    SalaryScheduleDictionary.Add(distFY, .Copy)
                End With
            End If


            ' Each cache Add in this method runs only after ContainsKey returned False, so no Add
            ' here meets a duplicate key.
            If StatDedProfileDictionary.ContainsKey(distFY) Then
                Statdedprofilecdt = StatDedProfileDictionary(distFY).Copy
            Else
                Dim theRqstStL As New W4Manager.STAT_DED_PROFILE_REQUEST_BUFFER(dist, fy, False, Nothing)
                Dim theStateDedProfiles As W4Manager.STAT_DED_PROFILE_RECORD() = W4Manager.GetLinkedStatDedProfiles(EntryPoint._MySocketProxy, theRqstStL, Nothing)

                With Statdedprofilecdt
                    .Clear()
                    If theStateDedProfiles IsNot Nothing Then
                        For Each theStateDedProfile As W4Manager.STAT_DED_PROFILE_RECORD In theStateDedProfiles
                            .Rows.Add(theStateDedProfile.StatDedProfileCode, theStateDedProfile.StatDedProfileName, Nothing, dist)
                        Next
                    End If
                    .AcceptChanges()
                    StatDedProfileDictionary.Add(distFY, .Copy)
                End With

            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Requests only the base master files that DTR does not yet hold; tables that already have
    ''' rows are not requested again.
    ''' </summary>
    Private Sub SynchronizeMasterFilesEx()
        'Request the master files if they are not in Datatables, otherwise fire synch event
        While __XDSBusy
            ' Waits until an earlier run releases __XDSBusy, pumping UI messages so the form stays
            ' responsive while it waits.
            Application.DoEvents()
        End While
        ' Claims the busy flag and registers the callback before any table is queued.
        __XDSBusy = True
        TELTANORGlobal.RegisterXDSCallBack(_XDSCB)

        If DTR.Retsysdt.Rows.Count <= 0 Then ADDMF("PERPAY.M_RET_SYSTEM", " ")
        If DTR.Leavegroupdt.Rows.Count <= 0 Then ADDMF("PERPAY.M_ABT_LV_GROUP", " ")
        If DTR.Jobcatdt.Rows.Count <= 0 Then ADDMF("PERPAY.M_JOB_CAT", " ")
        If DTR.Paylocdt.Rows.Count <= 0 Then ADDMF("PERPAY.LOCATION", " ")
        If DTR.Controlgrpdt.Rows.Count <= 0 Then ADDMF("PERPAY.M_CONTROL_GROUP", " ")
        If DTR.Termcodedt.Rows.Count <= 0 Then ADDMF("PERPAY.M_TERM_CODE", " ")

        ' added 2/25/08 for Districts
        If DTR.Emptypedt.Rows.Count <= 0 Then ADDMF("PERPAY.M_EMP_TYPE", " ") : _empTypeRequested = True Else _empTypeRequested = False
        ' As with employee types, each of these lines sets its Requested flag True when it queues
        ' a table and False when the table already has rows, so the flags describe only this run.
        If DTR.Bargunitdt.Rows.Count <= 0 Then ADDMF("PERPAY.M_BARG_UNIT", " ") : _bargainingUnitRequested = True Else _bargainingUnitRequested = False
        If DTR.Ethnicdt.Rows.Count <= 0 Then ADDMF("PERPAY.M_ETHNIC", " ") : _ethnicRequested = True Else _ethnicRequested = False
        If DTR.Reportcodedt.Rows.Count <= 0 Then ADDMF("PERPAY.M_REPORT_CODE", " ") : _reportCodeRequested = True Else _reportCodeRequested = False
        If DTR.Voldeddt.Rows.Count <= 0 Then ADDMF("PERPAY.VOL_DEDS", " ") : _voldedRequested = True Else _voldedRequested = False

        ' Called once after all the checks, so every empty table has been queued before it runs.
        GetRequestedMF()

    End Sub


#End Region


#End Region

End Class
