' Fills a selection form's source list and its numbered destination list boxes with master-file
' codes, and moves codes between them. Each Populate routine first calls HidePlanCodes. When
' strCallingForm is "useevents" it raises SetupData to get preset values and a box count. It then
' loads qlstBxFrom from either CurrDataTable or a modGlobal dictionary, matches the presets held
' in arrayEntryValue against the loaded codes, records hits in arrayEntryFound, passes each preset
' to AddTo and finally calls FillTo. The user adds further entries through qbttnAdd_Click and
' AddToLevel, and status text goes through DisplayStatus, which needs SetUpStatusStrips to have
' created _SSManager first.
Option Strict Off
Option Explicit On

Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.TELTANORStringFunctions
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports TELTANORSystem

Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form

#Region " Status Strip Declarations "
#End Region

#Region "Windows Form Designer generated code "

#End Region

#Region " ICONS and menus "
    ''' <summary>
    ''' Gives the form its icon and pairs each menu item with its toolbar button under one icon key;
    ''' any failure is swallowed, so the form still opens without icons.
    ''' </summary>
    Private Sub SetupIcons()
        Try
            Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

            modGlobal.SetupMenuAndButton(Me.tlStrpMnItmReturn, Me.tlStrpBttnReturn, "icoGO2LEFTRETURN_24", Nothing)
            modGlobal.SetupMenuAndButton(Me.tlStrpMnItmClose, Me.tlStrpBttnCancel, "icoCANCEL24", Nothing)
            modGlobal.SetupMenuAndButton(Me.tlStrpMnItmClear, Me.tlStrpBttnClear, "icoERASE24", Nothing)
            modGlobal.SetupMenuAndButton(Me.tlStrpMnItmSortByAlpha, Me.tlStrpBttnSortByAlpha, "icoORDERAS24", Nothing)
            modGlobal.SetupMenuAndButton(Me.tlStrpMnItmSortByDesc, Me.tlStrpBttnSortbyDesc, "icoFONTSML24", Nothing)
            modGlobal.SetupMenuAndButton(Me.tlStrpMnItmPrtScreen, Me.tlStrpBttnPrtScreen, "icoPRINTSCREEN24", Nothing)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region " Status Strips "

    ''' <summary>
    ''' Creates the status strip manager that DisplayStatus writes to; until this runs,
    ''' DisplayStatus can only log. The flags are passed as fixed values and the form starts in the
    ''' not-open data form mode.
    ''' </summary>
    Private Sub SetUpStatusStrips()
        _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)
        '!!!!!!!!!!!!!!!!!!!!!!!!!!! ONLY FOR STANDARD TYPE OF DATA ENTRY MODES
        _SSManager.SetUpStatusStrips(True, True, _
                                     True, False, _
                                     False, True, _
                                     True, True, _
                                     True, _
                                     ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.DataEntry, _
                                     TELTANOREnumerations.DATA_FORM_MODE.modeNotOpen)
    End Sub

    Protected Friend Sub DisplayStatus(ByVal message As String)
        Try
            ' The log write sits in its own Try so that a logging failure cannot stop the message
            ' from reaching the status strip below.
            If modGlobal.STATUSLogging Then modGlobal.AppendToSTATUSLog(message, Me.Name)
        Catch
        End Try
        Try
            ' Quietly skips display when SetUpStatusStrips has not run yet.
            If _SSManager Is Nothing Then Exit Sub
            _SSManager.setStatusMessage(message)
        Catch
        End Try
    End Sub

#End Region

#Region "Populate Functions"
    ''' <summary>
    ''' Binds CurrDataTable to qlstBxFrom and fills the destination boxes from arrayEntryValue; it
    ''' always returns an empty string.
    ''' </summary>
    Private Function PopulateGenericDataTable() As String
        HidePlanCodes()

        Select Case strCallingForm.ToLower
            ' The match is case-insensitive because of ToLower. The host supplies preset values
            ' and a box count through SetupData, SetValues takes those values, and only counts 1,
            ' 5, 6 and 10 hide boxes; any other count leaves the layout as it is.
            Case "useevents"
                Dim values(0) As String
                RaiseEvent SetupData(values, _itemCount)
                SetValues(values)

                If _itemCount = 5 Then
                    HideListBoxes5()
                ElseIf _itemCount = 1 Then
                    HideListBoxes1()
                ElseIf _itemCount = 6 Then
                    HideListBoxes6()
                ElseIf _itemCount = 10 Then
                    HideListBoxes10()
                End If
        End Select


        With qlstBxFrom
            ' The sort mode picks both the view order and the shown column: ByCode sorts on Value
            ' and shows Description_c, otherwise it sorts on D and shows Description_n. The sort
            ' is set before binding, so the list opens already ordered.
            Me.CurrDataTable.DefaultView.Sort = IIf(Me.CurrSortMode = FenvaZo.frmMasterFileSelect.SortMode.ByCode, "Value ASC", "D ASC")
            .DataSource = Me.CurrDataTable
            .DisplayMember = IIf(Me.CurrSortMode = FenvaZo.frmMasterFileSelect.SortMode.ByCode, "Description_c", "Description_n")
            .ValueMember = "Value"
        End With


        Dim code As String = ""
        Dim counter As Integer
        Dim tempArray(arrayEntryValue.Length - 1) As String

        ' Walks the table rows in stored order, not the sorted view. For each row, the first
        ' nonblank preset whose trimmed text equals the trimmed Value is marked found and given
        ' display text; Exit For stops at that first slot, so a duplicate preset slot stays
        ' unmatched.
        For Each ldrow As DataRow In Me.CurrDataTable.Rows
            code = ldrow.Item("Value")
            For counter = 0 To arrayEntryValue.Length - 1
                If Trim(arrayEntryValue(counter)) <> "" Then
                    If arrayEntryValue(counter).Trim() = code.Trim() Then
                        arrayEntryFound(counter) = True
                        ' Example: Value "7" and D "ABC" become "7  - ABC", with the code padded
                        ' to two characters before " - ".
                        tempArray(counter) = CStr(ldrow.Item("Value")).PadRight(2, " ") + " - " + CStr(ldrow.Item("D"))
                        Exit For
                    End If
                End If
            Next
        Next

        ' The second pass adds presets in array order, so box order follows arrayEntryValue. Blank
        ' presets are skipped. With booUseOnlyExistingCodes True an unmatched preset is skipped
        ' through the empty Then branch; otherwise it is added as its raw code padded to two
        ' characters.
        For counter = 0 To arrayEntryValue.Length - 1
            If Trim(Format(arrayEntryValue(counter), "")) <> "" Then
                If booUseOnlyExistingCodes = True And arrayEntryFound(counter) = False Then
                Else
                    ' A matched entry is at least code, padding and " - ", which is five
                    ' characters, so anything longer carries a description; an unmatched slot
                    ' never got text and falls back to the padded raw code, for example "3"
                    ' becomes "3 ".
                    If Format(tempArray(counter), "").Length > 5 Then
                        code = tempArray(counter)
                    Else
                        code = arrayEntryValue(counter).PadRight(2, " ")
                    End If
                    AddTo(code)
                End If
            End If
        Next
        ' FillTo runs once, after every preset has been placed.
        FillTo()
        Return ""
    End Function

    ''' <summary>
    ''' Follows the same flow as PopulateGenericDataTable but reads modGlobal._PayCodesDictionary
    ''' and adds plain strings to qlstBxFrom instead of binding a table; qbttnAdd_Click moves those
    ''' strings through its non-DataRowView branch. It always returns an empty string.
    ''' </summary>
    Private Function PopulatePayCode() As String
        HidePlanCodes()

        Select Case strCallingForm.ToLower
            Case "useevents"
                Dim values(0) As String
                RaiseEvent SetupData(values, _itemCount)
                SetValues(values)

                ' Here only the counts 5 and 10 hide boxes.
                If _itemCount = 5 Then
                    HideListBoxes5()
                ElseIf _itemCount = 10 Then
                    HideListBoxes10()
                End If

            Case "rca610", "rca620", "rca630", "rca640"

        End Select

        With qlstBxFrom
            Dim code As String = ""
            Dim counter As Integer
            Dim tempArray(arrayEntryValue.Length - 1) As String
            ' Each dictionary value must be an M_PAY_CODE, or CType throws InvalidCastException.
            ' Every pay code is listed in the source in the dictionary's enumeration order as "No
            ' - Name".
            For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In modGlobal._PayCodesDictionary
                Dim paycode = CType(kvp.Value, M_PAY_CODE)
                code = paycode.No
                .Items.Add(code.PadRight(2, " ") + " - " + CType(kvp.Value, M_PAY_CODE).Name())
                For counter = 0 To arrayEntryValue.Length - 1
                    If Trim(arrayEntryValue(counter)) <> "" Then
                        ' Trimmed, exact text comparison, so case matters: "a1" does not match
                        ' "A1".
                        If arrayEntryValue(counter).Trim() = code.Trim() Then
                            arrayEntryFound(counter) = True
                            tempArray(counter) = code.PadRight(2, " ") + " - " + CType(kvp.Value, M_PAY_CODE).Name()
                            Exit For
                        End If
                    End If
                Next
            Next

            For counter = 0 To arrayEntryValue.Length - 1
                If Trim(Format(arrayEntryValue(counter), "")) <> "" Then
                    If booUseOnlyExistingCodes = True And arrayEntryFound(counter) = False Then
                    Else
                        If Format(tempArray(counter), "").Length > 5 Then
                            code = tempArray(counter)
                        Else
                            code = arrayEntryValue(counter).PadRight(2, " ")
                        End If
                        AddTo(code)
                    End If
                End If
            Next
        End With
        FillTo()
        Return ""
    End Function


    Private Sub PopulateCommentTypes()

    End Sub
    ''' <summary>
    ''' Follows the same flow over modGlobal._RetirementSystemDictionary but compares codes as
    ''' integers. strCallingForm is compared as is here, not lowered, so only the exact text
    ''' "useevents" takes the event path. That path starts with a five-element values array and
    ''' always hides for five boxes.
    ''' </summary>
    Private Sub PopulateRetSystem()
        HidePlanCodes()

        Select Case strCallingForm
            Case "useevents"
                Dim values(4) As String
                RaiseEvent SetupData(values, _itemCount)
                SetValues(values)

                HideListBoxes5()
            Case "rca620", "rca630", "rca640", "rca650", "rca710"

        End Select

        With qlstBxFrom
            Dim code As String = ""
            Dim counter As Integer
            Dim entryValue As Integer
            Dim codeValue As Integer

            Dim tempArray(arrayEntryValue.Length - 1) As String
            For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In modGlobal._RetirementSystemDictionary
                Dim ret_sys = CType(kvp.Value, M_RET_SYSTEM)

                code = ret_sys.MrsCode.ToString
                ' Integer.TryParse leaves 0 in codeValue when the code is not a whole number.
                Integer.TryParse(code, codeValue)
                .Items.Add(code.PadRight(2, " ") + " - " + CType(kvp.Value, M_RET_SYSTEM).MrsName())
                For counter = 0 To arrayEntryValue.Length - 1
                    ' Each preset is parsed again for every row. A preset that fails to parse, or
                    ' is zero or negative, gives entryValue of 0 or less and never matches.
                    ' Example: preset "05" and MrsCode 5 both give 5 and match, and the entry text
                    ' uses the code as stored, "5  - " plus the name.
                    Integer.TryParse(arrayEntryValue(counter), entryValue)
                    If entryValue > 0 Then
                        If entryValue = codeValue Then
                            arrayEntryFound(counter) = True
                            tempArray(counter) = code.PadRight(2, " ") + " - " + CType(kvp.Value, M_RET_SYSTEM).MrsName()
                            Exit For
                        End If
                    End If
                Next
            Next

            For counter = 0 To arrayEntryValue.Length - 1
                ' Matching is numeric, but this pass only tests for blank text, so a nonnumeric
                ' preset such as "X" is still added as "X " when booUseOnlyExistingCodes is False.
                If Trim(Format(arrayEntryValue(counter), "")) <> "" Then
                    If booUseOnlyExistingCodes = True And arrayEntryFound(counter) = False Then
                    Else
                        If Format(tempArray(counter), "").Length > 5 Then
                            code = tempArray(counter)
                        Else
                            code = arrayEntryValue(counter).PadRight(2, " ")
                        End If
                        AddTo(code)
                    End If
                End If
            Next
        End With
        FillTo()
    End Sub
    Private Sub PopulateWorkCalendar()

    End Sub
    Private Sub PopulateContractType()

    End Sub
    Private Sub PopulatePayLine()
    End Sub

    Private Sub PopulateSalarySchedule()
    End Sub

    Private Sub PopulateJobCode()
    End Sub

    Private Sub PopulatePAFActionCode()
    End Sub

    Private Sub PopulateVolDed()

    End Sub
    Private Sub PopulateDependentCode()
    End Sub
    Private Sub PopulateLevelCode()
    End Sub

    Private Sub PopulatePlanCode()
    End Sub

    Private Sub PopulateBenefitStatus()
    End Sub
    Private Sub PopulatePackageCode()
    End Sub
    Private Sub PopulateReportCode()
    End Sub
    Private Sub PopulateLeaveGroup()
    End Sub
    Private Sub PopulateCmnType()
    End Sub
    Private Sub PopulatePayLocation()
    End Sub
    Private Sub PopulateCtrlGp()
    End Sub
    Private Function PopulateBargainingUnit() As String
        Return ""
    End Function
    Private Sub PopulateField()
    End Sub
    Private Function PopulatePaySched() As String
        Return ""
    End Function
    Private Function PopulateStaDed() As String
        Return ""
    End Function
    Private Function PopulatePayType() As String
        Return ""
    End Function

#End Region

#Region "ADD and Remove Functions for From to lists"
    ''' <summary>
    ''' Copies every selected source item into the destination boxes through AddTo, so the usual
    ''' duplicate check and first-empty-box placement apply; with nothing selected it shows a prompt
    ''' and changes nothing.
    ''' </summary>
    Private Sub qbttnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qbttnAdd.Click
        'uses the from listbox to populate the to ones
        Dim strEntry As Object

        If qlstBxFrom.SelectedItems.Count = 0 Then
            DisplayStatus("Please select items")
            Exit Sub
        End If
        ' DataRowView items are moved using their Description column. The plain strings that
        ' PopulatePayCode and PopulateRetSystem add to qlstBxFrom are moved as they are.
        For Each selItem As Object In qlstBxFrom.SelectedItems
            Dim drv As DataRowView = TryCast(selItem, DataRowView)
            If drv IsNot Nothing Then
                strEntry = drv("Description")
                AddTo(strEntry)
            Else
                AddTo(selItem)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only qlstbx0 to qlstbx9 are considered. If any of them has a selection, the first such box
    ''' in index order has its item at index 0 removed and fromCode appended, whichever item was
    ''' selected. Otherwise the first box whose item 0 reads as a single space is replaced in the
    ''' same way.
    ''' </summary>
    Private Sub AddToLevel(ByVal fromCode As Object)
        If qlstbx0.SelectedItem IsNot Nothing Then
            qlstbx0.Items.Remove(qlstbx0.Items.Item(0))
            qlstbx0.Items.Add(fromCode)
        ElseIf qlstbx1.SelectedItem IsNot Nothing Then
            qlstbx1.Items.Remove(qlstbx1.Items.Item(0))
            qlstbx1.Items.Add(fromCode)
        ElseIf qlstbx2.SelectedItem IsNot Nothing Then
            qlstbx2.Items.Remove(qlstbx2.Items.Item(0))
            qlstbx2.Items.Add(fromCode)
        ElseIf qlstbx3.SelectedItem IsNot Nothing Then
            qlstbx3.Items.Remove(qlstbx3.Items.Item(0))
            qlstbx3.Items.Add(fromCode)
        ElseIf qlstbx4.SelectedItem IsNot Nothing Then
            qlstbx4.Items.Remove(qlstbx4.Items.Item(0))
            qlstbx4.Items.Add(fromCode)
        ElseIf qlstbx5.SelectedItem IsNot Nothing Then
            qlstbx5.Items.Remove(qlstbx5.Items.Item(0))
            qlstbx5.Items.Add(fromCode)
        ElseIf qlstbx6.SelectedItem IsNot Nothing Then
            qlstbx6.Items.Remove(qlstbx6.Items.Item(0))
            qlstbx6.Items.Add(fromCode)
        ElseIf qlstbx7.SelectedItem IsNot Nothing Then
            qlstbx7.Items.Remove(qlstbx7.Items.Item(0))
            qlstbx7.Items.Add(fromCode)
        ElseIf qlstbx8.SelectedItem IsNot Nothing Then
            qlstbx8.Items.Remove(qlstbx8.Items.Item(0))
            qlstbx8.Items.Add(fromCode)
        ElseIf qlstbx9.SelectedItem IsNot Nothing Then
            qlstbx9.Items.Remove(qlstbx9.Items.Item(0))
            qlstbx9.Items.Add(fromCode)
        Else
            ' Reading Items.Item(0) throws ArgumentOutOfRangeException on an empty box, so every
            ' box checked before the match must hold at least one item. If no box holds " ",
            ' fromCode is not placed anywhere.
            If qlstbx0.Items.Item(0).ToString() = " " Then
                qlstbx0.Items.Remove(qlstbx0.Items.Item(0))
                qlstbx0.Items.Add(fromCode)
            ElseIf qlstbx1.Items.Item(0).ToString() = " " Then
                qlstbx1.Items.Remove(qlstbx1.Items.Item(0))
                qlstbx1.Items.Add(fromCode)
            ElseIf qlstbx2.Items.Item(0).ToString() = " " Then
                qlstbx2.Items.Remove(qlstbx2.Items.Item(0))
                qlstbx2.Items.Add(fromCode)
            ElseIf qlstbx3.Items.Item(0).ToString() = " " Then
                qlstbx3.Items.Remove(qlstbx3.Items.Item(0))
                qlstbx3.Items.Add(fromCode)
            ElseIf qlstbx4.Items.Item(0).ToString() = " " Then
                qlstbx4.Items.Remove(qlstbx4.Items.Item(0))
                qlstbx4.Items.Add(fromCode)
            ElseIf qlstbx5.Items.Item(0).ToString() = " " Then
                qlstbx5.Items.Remove(qlstbx5.Items.Item(0))
                qlstbx5.Items.Add(fromCode)
            ElseIf qlstbx6.Items.Item(0).ToString() = " " Then
                qlstbx6.Items.Remove(qlstbx6.Items.Item(0))
                qlstbx6.Items.Add(fromCode)
            ElseIf qlstbx7.Items.Item(0).ToString() = " " Then
                qlstbx7.Items.Remove(qlstbx7.Items.Item(0))
                qlstbx7.Items.Add(fromCode)
            ElseIf qlstbx8.Items.Item(0).ToString() = " " Then
                qlstbx8.Items.Remove(qlstbx8.Items.Item(0))
                qlstbx8.Items.Add(fromCode)
            ElseIf qlstbx9.Items.Item(0).ToString() = " " Then
                qlstbx9.Items.Remove(qlstbx9.Items.Item(0))
                qlstbx9.Items.Add(fromCode)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Puts fromCode into the first empty box from qlstbx0 up to qlstbx19, so the boxes fill in
    ''' index order. An entry that FindInTo reports as present is skipped, and when all twenty boxes
    ''' already hold items the entry is dropped without notice.
    ''' </summary>
    Private Sub AddTo(ByVal fromCode As Object)
        If FindInTo(fromCode) = False Then
            If qlstbx0.Items.Count = 0 Then
                qlstbx0.Items.Add(fromCode)
            ElseIf qlstbx1.Items.Count = 0 Then
                qlstbx1.Items.Add(fromCode)
            ElseIf qlstbx2.Items.Count = 0 Then
                qlstbx2.Items.Add(fromCode)
            ElseIf qlstbx3.Items.Count = 0 Then
                qlstbx3.Items.Add(fromCode)
            ElseIf qlstbx4.Items.Count = 0 Then
                qlstbx4.Items.Add(fromCode)
            ElseIf qlstbx5.Items.Count = 0 Then
                qlstbx5.Items.Add(fromCode)
            ElseIf qlstbx6.Items.Count = 0 Then
                qlstbx6.Items.Add(fromCode)
            ElseIf qlstbx7.Items.Count = 0 Then
                qlstbx7.Items.Add(fromCode)
            ElseIf qlstbx8.Items.Count = 0 Then
                qlstbx8.Items.Add(fromCode)
            ElseIf qlstbx9.Items.Count = 0 Then
                qlstbx9.Items.Add(fromCode)
            ElseIf qlstbx10.Items.Count = 0 Then
                qlstbx10.Items.Add(fromCode)
            ElseIf qlstbx11.Items.Count = 0 Then
                qlstbx11.Items.Add(fromCode)
            ElseIf qlstbx12.Items.Count = 0 Then
                qlstbx12.Items.Add(fromCode)
            ElseIf qlstbx13.Items.Count = 0 Then
                qlstbx13.Items.Add(fromCode)
            ElseIf qlstbx14.Items.Count = 0 Then
                qlstbx14.Items.Add(fromCode)
            ElseIf qlstbx15.Items.Count = 0 Then
                qlstbx15.Items.Add(fromCode)
            ElseIf qlstbx16.Items.Count = 0 Then
                qlstbx16.Items.Add(fromCode)
            ElseIf qlstbx17.Items.Count = 0 Then
                qlstbx17.Items.Add(fromCode)
            ElseIf qlstbx18.Items.Count = 0 Then
                qlstbx18.Items.Add(fromCode)
            ElseIf qlstbx19.Items.Count = 0 Then
                qlstbx19.Items.Add(fromCode)
            End If
        End If
    End Sub
#End Region

End Class
