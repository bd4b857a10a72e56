' Narrows the form's cached master-file collections to the selected district and republishes each
' as a sorted "current" dictionary, and queues the master-file requests that fill those
' collections. FilterMasterFilesByDistrict handles eight collections (leave groups, employee
' types, job categories, pay locations, control groups, report codes, bargaining units,
' termination codes) with the same steps: keep the matching entries, sort them by code or by name
' according to _sortMode, then re-key them "1", "2", … in sorted order. SynchronizeMasterFiles
' waits on the shared __XDSBusy flag, registers _XDSCB, queues the tables, and sets the *Requested
' flags for the tables it queued only when their cache was empty. The filter reads only the source
' dictionaries, so the current lists come out empty unless those dictionaries hold entries when it
' runs.
Option Explicit On
Imports Microsoft.VisualBasic.FileIO
Imports TELTANORSystem
Imports FenvaZo.DatabaseObjectsSorter
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase.QSSXDSUtils
Imports TELTANORSystem.TELTANORNetBase.QSSXDSProxy
Imports TELTANORSystem.TELTANORNetBase.TELTANORAddressUtils
Imports TELTANORSystem.TELTANORNetBase.TELTANORReportSortComparers
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.TELTANORTableUtils


Partial Public Class frmEmployeeAdvancedSearch
    Inherits System.Windows.Forms.Form

    Implements TELTANORNetBase.IDataForm


#Region "Global Variables And Objects"       '   Global variables and objects


#End Region

#Region "Proved MasterFiles Items"          '   Proved MasterFiles Items

#End Region


    ''' <summary>
    ''' Rebuilds every *DictionaryCurr field from its source dictionary. The district test compares
    ''' each entry against the _selectedDist field, not against theDistrict. When _selectedDist is
    ''' exactly " A" (note the leading space), every entry is kept. Otherwise an entry is kept only
    ''' when its district field equals _selectedDist as an exact string, so case and padding must
    ''' match. Each Curr field is always replaced with a new dictionary, which is empty when nothing
    ''' matches.
    ''' </summary>
    Private Sub FilterMasterFilesByDistrict(ByVal theDistrict As String)

#Region "Leave Groups"
        Dim leaveGroups As Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        Dim leaveGroupsFiltered As Databases.PERPAY.M_ABT_LV_GROUP()
        Dim i As Integer
        Dim entryPair As KeyValuePair(Of String, TELTANORNetBase.IMasterfileRetriever)

        Dim leaveGroupsEntry As Databases.PERPAY.M_ABT_LV_GROUP
        leaveGroupsEntry = New Databases.PERPAY.M_ABT_LV_GROUP

        leaveGroupsFiltered = Nothing
        leaveGroups = New Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        i = 0

        ' CType throws InvalidCastException if the source dictionary holds anything other than an
        ' M_ABT_LV_GROUP, and that stops the rest of the method.
        For Each entryPair In _LeaveGroupsDictionary
            leaveGroupsEntry = CType(entryPair.Value, Databases.PERPAY.M_ABT_LV_GROUP)
            If _selectedDist = " A" Then
                ' The array grows by one slot for each match, and i is both the next free index
                ' and the running count. The array stays Nothing while nothing has matched, and
                ' the check after the loop relies on that.
                ReDim Preserve leaveGroupsFiltered(i)
                leaveGroupsFiltered(i) = leaveGroupsEntry
                i = i + 1
            Else
                ' Leave groups carry their district in LvgDiNo. The other collections use Dist,
                ' DiNo or McgDiNo, so each region must test its own field.
                If leaveGroupsEntry.LvgDiNo = _selectedDist Then
                    ReDim Preserve leaveGroupsFiltered(i)
                    leaveGroupsFiltered(i) = leaveGroupsEntry
                    i = i + 1
                Else
                    'NOP
                End If
            End If
        Next

        ' Guards against the no-match case: Array.Sort on Nothing would throw, and the dictionary
        ' is left empty instead.
        If Not leaveGroupsFiltered Is Nothing Then

            ' Only SortMode.Code selects the code comparer, and any other mode falls through to
            ' sorting by name.
            If _sortMode = SortMode.Code Then
                System.Array.Sort(leaveGroupsFiltered, New LeaveGroupSorterByCode())
            Else
                System.Array.Sort(leaveGroupsFiltered, New LeaveGroupSorterByName())
            End If

            ' The counter is reused as a 1-based key, so the key records each entry's place in the
            ' sorted order. For example, if 5 leave groups exist and 2 belong to the district, the
            ' sorted pair is stored under "1" and "2". Because keys restart at 1 in a new
            ' dictionary, Add cannot hit a duplicate key.
            i = 0
            For Each leaveGroupEntry As Databases.PERPAY.M_ABT_LV_GROUP In leaveGroupsFiltered
                i += 1
                leaveGroups.Add(i.ToString(), leaveGroupEntry)
            Next
        End If

        ' Publishes the new dictionary by replacing the previous reference. Any code still holding
        ' the old dictionary keeps seeing the old contents.
        _LeaveGroupsDictionaryCurr = leaveGroups


#End Region

#Region "Employee Types"
        Dim empTypes As Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        Dim empTypesFiltered As Databases.PERPAY.M_EMP_TYPE()

        Dim empTypesEntry As Databases.PERPAY.M_EMP_TYPE
        empTypesEntry = New Databases.PERPAY.M_EMP_TYPE

        empTypesFiltered = Nothing
        empTypes = New Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        i = 0

        ' Same keep, sort and re-key sequence as for leave groups, applied to employee types.
        For Each entryPair In _EmployeeTypeDictionary
            empTypesEntry = CType(entryPair.Value, Databases.PERPAY.M_EMP_TYPE)
            If _selectedDist = " A" Then
                ReDim Preserve empTypesFiltered(i)
                empTypesFiltered(i) = empTypesEntry
                i = i + 1
            Else
                ' Employee types are matched on their Dist field.
                If empTypesEntry.Dist = _selectedDist Then
                    ReDim Preserve empTypesFiltered(i)
                    empTypesFiltered(i) = empTypesEntry
                    i = i + 1
                Else
                    'NOP
                End If
            End If
        Next

        If Not empTypesFiltered Is Nothing Then

            If _sortMode = SortMode.Code Then
                System.Array.Sort(empTypesFiltered, New EmployeeTypeSorterByCode())
            Else
                System.Array.Sort(empTypesFiltered, New EmployeeTypeSorterByName())
            End If

            i = 0
            For Each empTypeEntry As Databases.PERPAY.M_EMP_TYPE In empTypesFiltered
                i += 1
                empTypes.Add(i.ToString(), empTypeEntry)
            Next
        End If

        ' The current list stays empty when _EmployeeTypeDictionary is empty, for example when
        ' SynchronizeMasterFiles has only just requested that table and nothing has filled the
        ' dictionary yet.
        _EmployeeTypesDictionaryCurr = empTypes
#End Region

#Region "Job Categories"
        Dim jobCategories As Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        Dim jobCategoriesFiltered As Databases.PERPAY.M_JOB_CAT()

        Dim jobCategoriesEntry As Databases.PERPAY.M_JOB_CAT
        jobCategoriesEntry = New Databases.PERPAY.M_JOB_CAT

        jobCategoriesFiltered = Nothing
        jobCategories = New Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        i = 0

        ' Job categories go through the same steps and are matched on Dist.
        For Each entryPair In _JobCategoriesDictionary
            jobCategoriesEntry = CType(entryPair.Value, Databases.PERPAY.M_JOB_CAT)
            If _selectedDist = " A" Then
                ReDim Preserve jobCategoriesFiltered(i)
                jobCategoriesFiltered(i) = jobCategoriesEntry
                i = i + 1
            Else
                If jobCategoriesEntry.Dist = _selectedDist Then
                    ReDim Preserve jobCategoriesFiltered(i)
                    jobCategoriesFiltered(i) = jobCategoriesEntry
                    i = i + 1
                Else
                    'NOP
                End If
            End If
        Next

        If Not jobCategoriesFiltered Is Nothing Then

            If _sortMode = SortMode.Code Then
                System.Array.Sort(jobCategoriesFiltered, New JobCategorySorterByCode())
            Else
                System.Array.Sort(jobCategoriesFiltered, New JobCategorySorterByName())
            End If

            i = 0
            For Each jobCategoryEntry As Databases.PERPAY.M_JOB_CAT In jobCategoriesFiltered
                i += 1
                jobCategories.Add(i.ToString(), jobCategoryEntry)
            Next
        End If

        ' Replaces the current job-category list even when no category matched.
        _JobCategoriesDictionaryCurr = jobCategories


#End Region

#Region "Pay Locations"
        Dim payLocs As Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        Dim payLocsFiltered As Databases.PERPAY.LOCATION()

        Dim payLocsEntry As Databases.PERPAY.LOCATION
        payLocsEntry = New Databases.PERPAY.LOCATION

        payLocsFiltered = Nothing
        payLocs = New Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        i = 0

        ' Pay locations go through the same steps, but their district is held in DiNo.
        For Each entryPair In _PayLocationsDictionary
            payLocsEntry = CType(entryPair.Value, Databases.PERPAY.LOCATION)
            If _selectedDist = " A" Then
                ReDim Preserve payLocsFiltered(i)
                payLocsFiltered(i) = payLocsEntry
                i = i + 1
            Else
                If payLocsEntry.DiNo = _selectedDist Then
                    ReDim Preserve payLocsFiltered(i)
                    payLocsFiltered(i) = payLocsEntry
                    i = i + 1
                Else
                    'NOP
                End If
            End If
        Next

        If Not payLocsFiltered Is Nothing Then

            If _sortMode = SortMode.Code Then
                System.Array.Sort(payLocsFiltered, New LocationSorterByCode())
            Else
                System.Array.Sort(payLocsFiltered, New LocationSorterByName())
            End If

            i = 0
            For Each payLocEntry As Databases.PERPAY.LOCATION In payLocsFiltered
                i += 1
                payLocs.Add(i.ToString(), payLocEntry)
            Next
        End If

        ' Replaces the current pay-location list even when no location matched.
        _PayLocationsDictionaryCurr = payLocs


#End Region

#Region "Control Groups"
        Dim ctrlGroups As Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        Dim ctrlGroupsFiltered As Databases.PERPAY.M_CONTROL_GROUP()

        Dim ctrlGroupsEntry As Databases.PERPAY.M_CONTROL_GROUP
        ctrlGroupsEntry = New Databases.PERPAY.M_CONTROL_GROUP

        ctrlGroupsFiltered = Nothing
        ctrlGroups = New Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        i = 0

        ' Control groups go through the same steps, but their district is held in McgDiNo.
        For Each entryPair In _ControlGroupsDictionary
            ctrlGroupsEntry = CType(entryPair.Value, Databases.PERPAY.M_CONTROL_GROUP)
            If _selectedDist = " A" Then
                ReDim Preserve ctrlGroupsFiltered(i)
                ctrlGroupsFiltered(i) = ctrlGroupsEntry
                i = i + 1
            Else
                If ctrlGroupsEntry.McgDiNo = _selectedDist Then
                    ReDim Preserve ctrlGroupsFiltered(i)
                    ctrlGroupsFiltered(i) = ctrlGroupsEntry
                    i = i + 1
                Else
                    'NOP
                End If
            End If
        Next

        If Not ctrlGroupsFiltered Is Nothing Then

            If _sortMode = SortMode.Code Then
                System.Array.Sort(ctrlGroupsFiltered, New ControlGroupSorterByCode())
            Else
                System.Array.Sort(ctrlGroupsFiltered, New ControlGroupSorterByName())
            End If

            i = 0
            For Each ctrlGroupEntry As Databases.PERPAY.M_CONTROL_GROUP In ctrlGroupsFiltered
                i += 1
                ctrlGroups.Add(i.ToString(), ctrlGroupEntry)
            Next
        End If

        ' Replaces the current control-group list even when no group matched.
        _ControlGroupsDictionaryCurr = ctrlGroups

#End Region

#Region "Report Code"
        Dim RptCodes As Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        Dim RptCodesFiltered As Databases.PERPAY.M_REPORT_CODE()

        Dim rptCodeEntry As Databases.PERPAY.M_REPORT_CODE
        rptCodeEntry = New Databases.PERPAY.M_REPORT_CODE

        RptCodesFiltered = Nothing
        RptCodes = New Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        i = 0

        ' Report codes go through the same steps and are matched on Dist.
        For Each entryPair In _ReportCodeDictionary
            rptCodeEntry = CType(entryPair.Value, Databases.PERPAY.M_REPORT_CODE)
            If _selectedDist = " A" Then
                ReDim Preserve RptCodesFiltered(i)
                RptCodesFiltered(i) = rptCodeEntry
                i = i + 1
            Else
                If rptCodeEntry.Dist = _selectedDist Then
                    ReDim Preserve RptCodesFiltered(i)
                    RptCodesFiltered(i) = rptCodeEntry
                    i = i + 1
                Else
                    'NOP
                End If
            End If
        Next

        If Not RptCodesFiltered Is Nothing Then

            If _sortMode = SortMode.Code Then
                System.Array.Sort(RptCodesFiltered, New ReportCodeSorterByCode())
            Else
                System.Array.Sort(RptCodesFiltered, New ReportCodeSorterByName())

            End If

            i = 0
            For Each reportCodeItem As Databases.PERPAY.M_REPORT_CODE In RptCodesFiltered
                i += 1
                RptCodes.Add(i.ToString(), reportCodeItem)
            Next
        End If

        ' Replaces the current report-code list even when no code matched.
        _ReportCodeDictionaryCurr = RptCodes

#End Region

#Region "Bargaining Units"
        Dim baUnits As Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        Dim baUnitsFiltered As Databases.PERPAY.M_BARG_UNIT()

        Dim baUnitsEntry As Databases.PERPAY.M_BARG_UNIT
        baUnitsEntry = New Databases.PERPAY.M_BARG_UNIT

        baUnitsFiltered = Nothing
        baUnits = New Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        i = 0

        ' Bargaining units go through the same steps and are matched on Dist.
        For Each entryPair In _BargainingUnitDictionary
            baUnitsEntry = CType(entryPair.Value, Databases.PERPAY.M_BARG_UNIT)
            If _selectedDist = " A" Then
                ReDim Preserve baUnitsFiltered(i)
                baUnitsFiltered(i) = baUnitsEntry
                i = i + 1
            Else
                If baUnitsEntry.Dist = _selectedDist Then
                    ReDim Preserve baUnitsFiltered(i)
                    baUnitsFiltered(i) = baUnitsEntry
                    i = i + 1
                Else
                    'NOP
                End If
            End If
        Next

        If Not baUnitsFiltered Is Nothing Then

            If _sortMode = SortMode.Code Then
                System.Array.Sort(baUnitsFiltered, New BargainingUnitSorterByCode())
            Else
                System.Array.Sort(baUnitsFiltered, New BargainingUnitSorterByName())
            End If

            i = 0
            For Each BargUnitEntry As Databases.PERPAY.M_BARG_UNIT In baUnitsFiltered
                i += 1
                baUnits.Add(i.ToString(), BargUnitEntry)
            Next
        End If

        ' Replaces the current bargaining-unit list even when no unit matched.
        _BargainingUnitsDictionaryCurr = baUnits


#End Region

#Region "Termination Code"
        Dim termCodes As Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        Dim termCodesFiltered As Databases.PERPAY.M_TERM_CODE()

        Dim termCodesEntry As Databases.PERPAY.M_TERM_CODE
        termCodesEntry = New Databases.PERPAY.M_TERM_CODE

        termCodesFiltered = Nothing
        termCodes = New Dictionary(Of String, TELTANORNetBase.IMasterfileRetriever)
        i = 0

        ' Termination codes are read from modGlobal rather than from a form field, so this filter
        ' depends on that shared dictionary being filled.
        For Each entryPair In modGlobal._TerminationCodesDictionary
            termCodesEntry = CType(entryPair.Value, Databases.PERPAY.M_TERM_CODE)
            If _selectedDist = " A" Then
                ReDim Preserve termCodesFiltered(i)
                termCodesFiltered(i) = termCodesEntry
                i = i + 1
            Else
                If termCodesEntry.Dist = _selectedDist Then
                    ReDim Preserve termCodesFiltered(i)
                    termCodesFiltered(i) = termCodesEntry
                    i = i + 1
                Else
                    'NOP
                End If
            End If
        Next

        If Not termCodesFiltered Is Nothing Then

            If _sortMode = SortMode.Code Then
                System.Array.Sort(termCodesFiltered, New TerminationReasonSorterByCode())
            Else
                System.Array.Sort(termCodesFiltered, New TerminationReasonSorterByName())
            End If

            i = 0
            For Each termCodeEntry As Databases.PERPAY.M_TERM_CODE In termCodesFiltered
                i += 1
                termCodes.Add(i.ToString(), termCodeEntry)
            Next
        End If

        ' Only the filtered copy is stored on the form, and the shared modGlobal dictionary is
        ' left unchanged.
        _TerminationCodesDictionaryCurr = termCodes

#End Region

    End Sub

#Region "Get MasterFiles"

    ''' <summary>
    ''' Queues the master-file tables through QSSXDSProxy and then calls GetRequestedMF. Seven
    ''' tables are queued on every call. Employee types, bargaining units, ethnicity and report
    ''' codes are queued only when their cached dictionary is empty. The matching *Requested flag is
    ''' set True when a table is queued and False when it is skipped.
    ''' </summary>
    Private Sub SynchronizeMasterFiles()
        ' Busy-waits until no other exchange is in progress. DoEvents keeps the form's message
        ' loop running, so other UI event handlers can run inside this loop. Nothing in this
        ' method clears __XDSBusy, so a second call spins here until the flag is cleared.
        While __XDSBusy
            System.Windows.Forms.Application.DoEvents()
        End While

        ' Claims the exchange before registering the callback and queueing, so a competing call
        ' waits in the loop above.
        __XDSBusy = True

        ' The callback is registered before any table is queued, so it is in place before the
        ' requests start.
        RegisterXDSCallBack(_XDSCB)
        ' Each ADDMF call queues one table by name with a single-space argument. These seven are
        ' queued on every call, whether or not they are already cached.
        QSSXDSProxy.ADDMF("PERPAY.M_RET_SYSTEM", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_PAY_CODE", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_ABT_LV_GROUP", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_JOB_CAT", " ")
        QSSXDSProxy.ADDMF("PERPAY.LOCATION", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_CONTROL_GROUP", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_TERM_CODE", " ")

        ' Count is never negative, so <= 0 means the cache is empty. The flag records whether this
        ' call queued the table, so a table already cached is not requested again.
        If _EmployeeTypeDictionary.Count <= 0 Then
            QSSXDSProxy.ADDMF("PERPAY.M_EMP_TYPE", " ")
            _empTypeRequested = True
        Else
            _empTypeRequested = False
        End If

        ' Bargaining units follow the same cache check as employee types.
        If _BargainingUnitDictionary.Count <= 0 Then
            QSSXDSProxy.ADDMF("PERPAY.M_BARG_UNIT", " ")
            _bargainingUnitRequested = True
        Else
            _bargainingUnitRequested = False
        End If

        ' Ethnicity is requested here, but FilterMasterFilesByDistrict does not filter it.
        If _EthnicityDictionary.Count <= 0 Then
            QSSXDSProxy.ADDMF("PERPAY.M_ETHNIC", " ")
            _ethnicRequested = True
        Else
            _ethnicRequested = False
        End If

        ' Report codes follow the same cache check as employee types.
        If _ReportCodeDictionary.Count <= 0 Then
            QSSXDSProxy.ADDMF("PERPAY.M_REPORT_CODE", " ")
            _reportCodeRequested = True
        Else
            _reportCodeRequested = False
        End If

        ' Called last so that it sees every table queued above, both the seven fixed ones and any
        ' of the conditional ones.
        GetRequestedMF()

    End Sub

#End Region

End Class
