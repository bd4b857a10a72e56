' Rebuilds every filter combo box on the employee advanced search form from the master-file
' collections the form already holds, so it has no database access of its own. LoadMasterFileData
' fills each box in turn. It empties the box, adds a leading blank entry (an "All" entry for
' districts), then adds one item per master record and selects an entry. The shared _sortMode
' field decides the label format for every box, and also the order for the sources that are sorted
' here. The district box additionally reads _selectedDist to restore its selection and raises
' _DonotRespondToDistrictChange while it is rebuilt.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Statements "

Imports TELTANORSystem

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetShared
Imports TELTANORSystem.Databases

Imports TELTANORSystem.GUI.Controls

Imports QSSNETControls

#End Region

Partial Public Class frmEmployeeAdvancedSearch
    Inherits System.Windows.Forms.Form

#Region " Member Variables "

#End Region

#Region " Private Variables "

#End Region

#Region " Controls "

#End Region

    ''' <summary>
    ''' Safe to call repeatedly, for example after _sortMode changes, because each box is cleared
    ''' before being refilled; the one local name string is reused as the label buffer by every
    ''' block.
    ''' </summary>
    Private Sub LoadMasterFileData()
        Dim name As String = Nothing
        With cmbEmpType
            Dim EmpTypeItem As PERPAY.M_EMP_TYPE
            EmpTypeItem = Nothing
            .Clear()
            ' Both label and value of the leading entry are spaces, and this is the entry the
            ' SelectedIndex = 0 step below selects, so a freshly loaded box starts blank rather
            ' than on the first real code.
            .AddItem(Space(2), Space(2))
            ' Dictionary-backed boxes are not sorted here: items appear in whatever order the
            ' collection enumerates, and _sortMode only changes the label text.
            For Each EmpTypeEntry As KeyValuePair(Of String, IMasterfileRetriever) In _EmployeeTypesDictionaryCurr
                EmpTypeItem = CType(EmpTypeEntry.Value, PERPAY.M_EMP_TYPE)
                ' ByCode puts the code first and any other mode puts the name first, e.g. code
                ' "01" with name "Full Time" gives "01 - Full Time" or "Full Time (01)"; the
                ' stored value is the bare code either way.
                If _sortMode = SortMode.ByCode Then
                    name = EmpTypeItem.Code & " - " & EmpTypeItem.Name
                Else
                    name = EmpTypeItem.Name & " (" & EmpTypeItem.Code & ")"
                End If
                .AddItem(name, EmpTypeItem.Code)
            Next
            Try
                ' The leading blank item means ListCount is at least 1 here, and any exception
                ' from changing the selection is swallowed.
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception

            End Try
        End With

        With cmbJobCode
            .Clear()
            .AddItem(Space(6), Space(6))
            If Not _JobCodesCurr Is Nothing Then
                If _sortMode = SortMode.ByCode Then
                    ' Array.Sort reorders the _JobCodesCurr field itself, so the new order
                    ' persists for any other code that reads the array afterwards.
                    Array.Sort(_JobCodesCurr, New DatabaseObjectsSorter.JobCodeSorterByCode)
                Else
                    Array.Sort(_JobCodesCurr, New DatabaseObjectsSorter.JobCodeSorterByName)
                End If
                For Each JobCodeEntry As JobCodeResponse In _JobCodesCurr
                    If _sortMode = SortMode.ByCode Then
                        ' Only the job code name is trimmed; the code goes into both the label and
                        ' the value exactly as stored.
                        name = JobCodeEntry.JobCode & " - " & Trim(JobCodeEntry.JobCodeName)
                    Else
                        name = Trim(JobCodeEntry.JobCodeName) & " (" & JobCodeEntry.JobCode & ")"
                    End If
                    .AddItem(name, JobCodeEntry.JobCode)
                Next
            End If
            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception
                'nodata entered yet
            End Try
        End With

        With cmbReportCode
            .Clear()
            .AddItem(Space(2), Space(2))
            Dim RptCodeItem As PERPAY.M_REPORT_CODE
            RptCodeItem = Nothing
            For Each RptCodeItemEntry As KeyValuePair(Of String, IMasterfileRetriever) In _ReportCodeDictionaryCurr
                RptCodeItem = CType(RptCodeItemEntry.Value, PERPAY.M_REPORT_CODE)
                If _sortMode = SortMode.ByCode Then
                    name = RptCodeItem.Code & " - " & RptCodeItem.Name
                Else
                    name = RptCodeItem.Name & " (" & RptCodeItem.Code & ")"
                End If
                .AddItem(name, RptCodeItem.Code)
            Next
            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception
            End Try
        End With

        With cmbLeaveGroup
            .Clear()
            .AddItem(Space(2), Space(2))
            Dim LvGroupItem As PERPAY.M_ABT_LV_GROUP
            LvGroupItem = Nothing
            For Each LvGroupItemEntry As KeyValuePair(Of String, IMasterfileRetriever) In _LeaveGroupsDictionaryCurr
                LvGroupItem = CType(LvGroupItemEntry.Value, PERPAY.M_ABT_LV_GROUP)
                If _sortMode = SortMode.ByCode Then
                    name = LvGroupItem.LvgCode & " - " & LvGroupItem.LvgName
                Else
                    name = LvGroupItem.LvgName & " (" & LvGroupItem.LvgCode & ")"
                End If
                .AddItem(name, LvGroupItem.LvgCode)
            Next
            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception

            End Try
        End With

        ' The flag is True for the whole of the district rebuild, covering Clear, every AddItem
        ' and the SelectedIndex change, and is reset only after the With block finishes.
        _DonotRespondToDistrictChange = True
        With qcbDistricts
            Dim selectedIndex As Integer = 0
            ' Counter starts at 0 but is incremented before use, so the first district gets index
            ' 1; index 0 belongs to the "All" entry added next.
            Dim i As Integer = 0
            .Clear()
            .AddItem("All", " A")
            If Not _DistrictsArray Is Nothing Then
                If _sortMode = SortMode.ByCode Then
                    Array.Sort(_DistrictsArray, New DatabaseObjectsSorter.DistrictSorterByCode)
                Else
                    Array.Sort(_DistrictsArray, New DatabaseObjectsSorter.DistrictSorterByName)
                End If
                For Each DistrictEntry As PERPAY.DISTRICT In _DistrictsArray
                    i = i + 1
                    ' Records the list position of the district matching _selectedDist. With three
                    ' sorted districts where the second matches, selectedIndex becomes 2. If none
                    ' match it stays 0 and "All" is selected; if several match, the last one wins.
                    If DistrictEntry.No = _selectedDist Then selectedIndex = i
                    If _sortMode = SortMode.ByCode Then
                        name = DistrictEntry.No & " - " & DistrictEntry.Name
                    Else
                        name = DistrictEntry.Name & " (" & DistrictEntry.No & ")"
                    End If
                    .AddItem(name, DistrictEntry.No)
                Next
            End If

            ' Unlike the other boxes, this one restores a previous choice rather than always
            ' picking the first entry.
            If .ListCount > 0 Then
                Try
                    .SelectedIndex = selectedIndex
                Catch exec As Exception

                End Try

            End If
        End With
        _DonotRespondToDistrictChange = False

        With cmbEthnicCode
            Dim ReligionItem As PERPAY.M_ETHNIC
            ReligionItem = Nothing
            ' The dictionary values are copied into an array first so they can be put through
            ' Array.Sort, which the dictionary-fed boxes above skip.
            Dim ReligionList As PERPAY.M_ETHNIC() = Nothing
            Dim ReligionCnt As Integer = 0
            .Clear()
            .AddItem(Space(2), Space(2))
            For Each ReligionKVP As KeyValuePair(Of String, IMasterfileRetriever) In _EthnicityDictionary
                ReligionItem = CType(ReligionKVP.Value, PERPAY.M_ETHNIC)
                ' The array grows by one slot per record, so its length always equals ReligionCnt
                ' after the loop; for an empty dictionary it stays Nothing.
                ReDim Preserve ReligionList(ReligionCnt)
                ReligionList(ReligionCnt) = ReligionItem
                ReligionCnt += 1
            Next
            ' The Nothing check covers the empty-dictionary case, which leaves only the blank
            ' entry in the box.
            If Not ReligionList Is Nothing Then
                If _sortMode = SortMode.ByCode Then
                    Array.Sort(ReligionList, New DatabaseObjectsSorter.EthnicitySorterByCode)
                Else
                    Array.Sort(ReligionList, New DatabaseObjectsSorter.EthnicitySorterByName)
                End If
                For Each ReligionEntry As PERPAY.M_ETHNIC In ReligionList
                    If _sortMode = SortMode.ByCode Then
                        name = ReligionEntry.Code & " - " & ReligionEntry.Name
                    Else
                        name = ReligionEntry.Name & " (" & ReligionEntry.Code & ")"
                    End If
                    .AddItem(name, ReligionEntry.Code)
                Next

            End If

            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception
            End Try

        End With

        With cmbWorkLocation
            .Clear()
            .AddItem(Space(4), Space(4))
            Dim locEntry As PERPAY.LOCATION
            locEntry = Nothing
            For Each locKVP As KeyValuePair(Of String, IMasterfileRetriever) In _PayLocationsDictionaryCurr
                locEntry = CType(locKVP.Value, PERPAY.LOCATION)
                ' Only locations flagged "W" are offered as work locations; records with any other
                ' UseFlag are skipped silently.
                If locEntry.UseFlag = "W" Then
                    Dim locString As String = Nothing
                    If _sortMode = SortMode.ByCode Then
                        ' The label shows the location number run through GetFixedLengthString
                        ' with length 4 and fill character "0"c, while the value stored below is
                        ' the unformatted No.
                        locString = (GetFixedLengthString(locEntry.No, 4, "0"c, False) & " - " & locEntry.Name)
                    Else
                        locString = (locEntry.Name & " (" & GetFixedLengthString(locEntry.No, 4, "0"c, False) & ")")
                    End If
                    .AddItem(locString, locEntry.No)
                End If
            Next

            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception
            End Try

        End With

        With cmbPayLocation
            .Clear()
            .AddItem(Space(4), Space(4))
            Dim locEntry As PERPAY.LOCATION
            locEntry = Nothing
            For Each locKVP As KeyValuePair(Of String, IMasterfileRetriever) In _PayLocationsDictionaryCurr
                locEntry = CType(locKVP.Value, PERPAY.LOCATION)
                ' Pay locations accept both "W" and "P" flags, so every work location also appears
                ' in this box.
                If locEntry.UseFlag = "W" Or locEntry.UseFlag = "P" Then
                    Dim locString As String = Nothing
                    If _sortMode = SortMode.ByCode Then
                        locString = (GetFixedLengthString(locEntry.No, 4, "0"c, False) & " - " & locEntry.Name)
                    Else
                        locString = (locEntry.Name & " (" & GetFixedLengthString(locEntry.No, 4, "0"c, False) & ")")
                    End If
                    .AddItem(locString, locEntry.No)
                End If
            Next

            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception
            End Try

        End With

        With cmbJobCategory
            .Clear()
            .AddItem(Space(2), Space(2))
            Dim JoBCatItem As PERPAY.M_JOB_CAT
            JoBCatItem = Nothing
            For Each JobCatEntry As KeyValuePair(Of String, IMasterfileRetriever) In _JobCategoriesDictionaryCurr
                JoBCatItem = CType(JobCatEntry.Value, PERPAY.M_JOB_CAT)
                If _sortMode = SortMode.ByCode Then
                    name = JoBCatItem.Code & " - " & JoBCatItem.Name
                Else
                    name = JoBCatItem.Name & " (" & JoBCatItem.Code & ")"
                End If
                .AddItem(name, JoBCatItem.Code)
            Next
            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception

            End Try

        End With

        With cmbBargainingUnit
            .Clear()
            .AddItem(Space(2), Space(2))
            Dim BargUnitItem As PERPAY.M_BARG_UNIT
            BargUnitItem = Nothing
            For Each BargUnitEntry As KeyValuePair(Of String, IMasterfileRetriever) In _BargainingUnitsDictionaryCurr
                BargUnitItem = CType(BargUnitEntry.Value, PERPAY.M_BARG_UNIT)
                If _sortMode = SortMode.ByCode Then
                    name = BargUnitItem.Code & " - " & BargUnitItem.Name
                Else
                    name = BargUnitItem.Name & " (" & BargUnitItem.Code & ")"
                End If
                .AddItem(name, BargUnitItem.Code)
            Next

            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception

            End Try

        End With

        With cmbTerminationReason
            .Clear()
            .AddItem(Space(2), Space(2))
            Dim TermCodeItem As PERPAY.M_TERM_CODE
            TermCodeItem = Nothing
            For Each TermCodeEntry As KeyValuePair(Of String, IMasterfileRetriever) In _TerminationCodesDictionaryCurr
                TermCodeItem = CType(TermCodeEntry.Value, PERPAY.M_TERM_CODE)

                If _sortMode = SortMode.ByCode Then
                    ' Termination codes go through GetFixedLengthString with length 2 and a space
                    ' fill both in the label and in the stored value, unlike most other boxes,
                    ' which store the raw code.
                    name = GetFixedLengthString(TermCodeItem.Code, 2, " "c, True) & " - " & TermCodeItem.Name
                Else
                    name = TermCodeItem.Name & " (" & GetFixedLengthString(TermCodeItem.Code, 2, " "c, True) & ")"
                End If
                .AddItem(name, GetFixedLengthString(TermCodeItem.Code, 2, " "c, True))
            Next

            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception

            End Try

        End With

        With cmbPayCode
            .Clear()
            .AddItem(Space(2), Space(2))
            Dim PayCdItem As PERPAY.M_PAY_CODE
            PayCdItem = Nothing
            Dim PayCodeList As PERPAY.M_PAY_CODE() = Nothing
            Dim PayCodeCnt As Integer = 0
            ' Pay codes follow the same copy, sort, then add pattern as the ethnicity list, and an
            ' empty dictionary likewise leaves only the blank entry.
            For Each PayCdKVP As KeyValuePair(Of String, IMasterfileRetriever) In _PayCodesDictionary
                PayCdItem = CType(PayCdKVP.Value, PERPAY.M_PAY_CODE)
                ReDim Preserve PayCodeList(PayCodeCnt)
                PayCodeList(PayCodeCnt) = PayCdItem
                PayCodeCnt += 1
            Next
            If Not PayCodeList Is Nothing Then
                If _sortMode = SortMode.ByCode Then
                    Array.Sort(PayCodeList, New DatabaseObjectsSorter.PayCodeSorterByCode)
                Else
                    Array.Sort(PayCodeList, New DatabaseObjectsSorter.PayCodeSorterByName)
                End If
                For Each PayCodeEntry As PERPAY.M_PAY_CODE In PayCodeList
                    If _sortMode = SortMode.ByCode Then
                        name = PayCodeEntry.No & " - " & PayCodeEntry.Name
                    Else
                        name = PayCodeEntry.Name & " (" & PayCodeEntry.No & ")"
                    End If
                    ' Pay codes are labelled and stored by their No field rather than a Code
                    ' field.
                    .AddItem(name, PayCodeEntry.No)
                Next
            End If

            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception

            End Try

        End With

        With cmbControlGroup
            .Clear()
            .AddItem(Space(2), Space(2))
            Dim cgItem As PERPAY.M_CONTROL_GROUP
            cgItem = Nothing
            ' Control groups come straight from the dictionary without sorting, keyed on McgGroup
            ' for both label and value.
            For Each cgKVP As KeyValuePair(Of String, IMasterfileRetriever) In _ControlGroupsDictionaryCurr
                cgItem = CType(cgKVP.Value, PERPAY.M_CONTROL_GROUP)
                If _sortMode = SortMode.ByCode Then
                    name = cgItem.McgGroup & " - " & cgItem.McgName
                Else
                    name = cgItem.McgName & " (" & cgItem.McgGroup & ")"
                End If
                .AddItem(name, cgItem.McgGroup)
            Next
            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception

            End Try

        End With

        With cmbRetirementSystem
            .Clear()
            .AddItem(Space(2), Space(2))
            Dim RetirementItem As PERPAY.M_RET_SYSTEM
            RetirementItem = Nothing
            Dim RetirementList As PERPAY.M_RET_SYSTEM() = Nothing
            Dim RetirementCnt As Integer = 0
            ' Retirement systems use the copy-then-sort pattern, so they follow _sortMode order as
            ' well as label format.
            For Each RetirementItemKVP As KeyValuePair(Of String, IMasterfileRetriever) In _RetirementSystemDictionary
                RetirementItem = CType(RetirementItemKVP.Value, PERPAY.M_RET_SYSTEM)
                ReDim Preserve RetirementList(RetirementCnt)
                RetirementList(RetirementCnt) = RetirementItem
                RetirementCnt += 1
            Next
            If Not RetirementList Is Nothing Then
                If _sortMode = SortMode.ByCode Then
                    Array.Sort(RetirementList, New DatabaseObjectsSorter.RetirementSystemSorterByCode)
                Else
                    Array.Sort(RetirementList, New DatabaseObjectsSorter.RetirementSystemSorterByName)
                End If
                For Each r As PERPAY.M_RET_SYSTEM In RetirementList
                    If _sortMode = SortMode.ByCode Then
                        name = r.MrsCode & " - " & r.MrsName
                    Else
                        name = r.MrsName & " (" & r.MrsCode & ")"
                    End If
                    ' The label uses MrsCode as is, but the stored value is MrsCode converted to
                    ' text and passed through GetFixedLengthString with length 2 and a space fill,
                    ' so label and value can differ.
                    .AddItem(name, GetFixedLengthString(r.MrsCode.ToString, 2, " "c, True))
                Next
            End If
            Try
                If .ListCount > 0 Then .SelectedIndex = 0
            Catch exec As Exception

            End Try
        End With
    End Sub

End Class
