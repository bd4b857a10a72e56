' Loads payment records for a key and fiscal year from the server and keeps each one twice: in the
' inherited collection and as a row in a DataTable whose columns mirror the record's properties.
' GetData fills both stores. Sort(SortType) then takes rule entries from PP02PXDATA, splits them
' into global and district lists, and builds a DataTable sort expression. Sort(String) rebuilds
' the collection from the sorted rows. SaveData packs every record into one fixed-layout message
' and pumps window messages until ProcessSaveData or HandleTimeout clears the shared processing
' flag. District rules only apply once GetData has set the district.
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports FenvaZo.DataManager

Namespace EANewManager
    Public Class PAY_PAYMENT_RECORDS
        Inherits CCollection

#Region "Constructor & properties"

        Private _DM As DataManager.DataManager
        ''' <summary>
        ''' One-table dataset. Sort(String) reads its rows by column index, so the columns must stay
        ''' in the same order as _propInfo.
        ''' </summary>
        Private _dsPRDataset As New DataSet("PRDataset")
        Private _dtPayPayment As New DataTable("PayPayment")
        ''' <summary>
        ''' Properties of PAY_PAYMENT_RECORD in one fixed order, shared by the constructor,
        ''' InsertDatatableRow and Sort(String) to map properties to columns.
        ''' </summary>
        Private _propInfo() As PropertyInfo

        Private _district As String
        ''' <summary>
        ''' Raw rule entries. The code reads chars 0-3 as the option code, chars 5-6 as the district
        ''' ("00" meaning global) and everything from index 8 as the rule value.
        ''' </summary>
        Private _PP02PXDATA(), _PP02PXDATA_GLOBAL(), _PP02PXDATA_DISTRICT() As String
        Private _SortMethod As SortType

        ''' <summary>
        ''' Shared by every instance, so one pending save's flag is seen by all of them. SaveData
        ''' waits on it, and the callbacks clear it.
        ''' </summary>
        Private Shared _IsProcessing As Boolean
        Private Shared _IsBusy As Boolean

        Private _SaveDataErr As String
        Private _saveDataResult As Boolean

        Public Enum SortType
            None
            Basic 'Pay Type Asc, Payroll Beginning Asc, Payroll Ending Asc, Rate Desc.
            Method1 'Based on "Payment Record for District"
            Method2 'Based on "Payment Record for Global"
        End Enum

        ''' <summary>
        ''' True only while some instance is inside SaveData, across all instances.
        ''' </summary>
        Public Shared ReadOnly Property IsBusy() As Boolean
            Get
                Return _IsBusy
            End Get
        End Property


        Public Sub New()
            MyBase.New()
            _DM = New DataManager.DataManager()
            Dim classType As Type = GetType(PAY_PAYMENT_RECORD)
            _propInfo = classType.GetProperties()
            ' One column per property, added in _propInfo order and typed from the property type.
            For ctr As Integer = 0 To _propInfo.Length - 1
                _dtPayPayment.Columns.Add(_propInfo(ctr).Name, Type.GetType(_propInfo(ctr).PropertyType.FullName))
            Next

            _dsPRDataset.Tables.Add(_dtPayPayment)
        End Sub

        ''' <summary>
        ''' Adds to the collection only. GetData pairs this with InsertDatatableRow, so records
        ''' added through this method alone are not in the DataTable and are lost when Sort(String)
        ''' rebuilds the collection.
        ''' </summary>
        Public Sub Add(ByRef objPAY_PAYMENT_RECORD As PAY_PAYMENT_RECORD)
            BaseAdd(objPAY_PAYMENT_RECORD, Nothing, Nothing, Nothing)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As PAY_PAYMENT_RECORD
            Get
                Return DirectCast(BaseItem(Index), PAY_PAYMENT_RECORD)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Key As String) As PAY_PAYMENT_RECORD
            Get
                Return DirectCast(BaseItem(Key), PAY_PAYMENT_RECORD)
            End Get
        End Property

        Public Function GetData(ByVal DISSNKey As String, ByVal FY As String, ByVal ExcludeLumpRate As Boolean) As Boolean
            ' The lump-rate exclusion travels to the server as a one-character "Y"/"N" flag in the
            ' request.
            Dim reqBuffer = New PAY_PAYMENT_RECORDS_REQUEST_BUFFER(DISSNKey, FY, IIf(ExcludeLumpRate = True, "Y", "N").ToString)

            With _DM
                Dim sc As New MESSAGE_COMMAND
                sc.SearchSocket = _MySocketProxy
                sc.RequestBuffer = reqBuffer.ToString
                sc.MessageCommand = "04"
                sc.MessageOption = "48"
                sc.RecordSize = PAY_PAYMENT_RECORD.BUFFERSIZE

                .SetServerCommand(sc)
            End With

            Dim HasData As Boolean = False
            Dim tmpPayment As PAY_PAYMENT_RECORD
            Dim ResultSet() As String = Nothing
            ' The first two characters of the key become the district that Sort(SortType) matches
            ' against rule entries. A key shorter than two characters throws here, before the Try.
            _district = DISSNKey.Substring(0, 2)

            Try
                Clear()

                If Not _dsPRDataset.Tables(0) Is Nothing Then
                    _dsPRDataset.Tables(0).Rows.Clear()
                End If

                ' Set before the query, so an empty result or a first row of the wrong size still
                ' returns True. Only an exception during loading returns False.
                HasData = True
                ' The non-short-circuit And runs the query first and only then checks that rows
                ' came back.
                If _DM.ExecuteQueryCommand(ResultSet) And (ResultSet IsNot Nothing AndAlso ResultSet.Length > 0) Then
                    ' Only the first row's length is checked against the expected record size. If
                    ' it differs, nothing is loaded.
                    If (ResultSet(0).Length = TELTANORSystem.Databases.PERPAY.D_PAY_PAYMENT.GetSize(_MySocketProxy.ServerDataType)) Then
                        RowIndex = 0
                        For Each strResult As String In ResultSet
                            tmpPayment = New PAY_PAYMENT_RECORD(strResult)
                            Add(tmpPayment)
                            ' Keeps the DataTable row in step with the collection item so that
                            ' Sort can later rebuild the collection from sorted rows.
                            Me.InsertDatatableRow(tmpPayment)

                            RowIndex += 1
                        Next
                    End If
                End If

            Catch ex As Exception
                HasData = False
            Finally
                tmpPayment = Nothing
            End Try

            Return HasData
        End Function

        Public Sub Sort(ByVal sortMethod As SortType)
            Dim sortExp As StringBuilder = New StringBuilder
            ' The chosen method is stored even for None, which returns without reordering
            ' anything.
            _SortMethod = sortMethod
            If sortMethod = SortType.None Then Exit Sub

            Dim rule_rate As String = String.Empty
            Dim rule_speptype As String = String.Empty
            Dim rule_paytype As String = String.Empty
            Dim rule_payschedule As String = String.Empty

            If _SortMethod = SortType.Method1 Or _SortMethod = SortType.Method2 Then
                ' Rule entries are fetched only when none were supplied through the PP02PXDATA
                ' property or by an earlier call.
                If (_PP02PXDATA Is Nothing OrElse _PP02PXDATA.Length = 0) Then SHARED_CLASS.GetPP02PXDATA(_PP02PXDATA)

                Dim countGlobal As Integer = 0
                Dim countDistrict As Integer = 0
                Dim entryDistrict As String = ""
                ' The split is redone on every call, so a change of district or rule data takes
                ' effect at the next Sort.
                _PP02PXDATA_GLOBAL = Nothing
                _PP02PXDATA_DISTRICT = Nothing

                For ctr As Integer = 0 To _PP02PXDATA.Length - 1
                    ' Every entry must be at least seven characters long. Entries whose district
                    ' is neither "00" nor the loaded district are dropped.
                    entryDistrict = _PP02PXDATA(ctr).Substring(5, 2)
                    If entryDistrict = "00" Then
                        ReDim Preserve _PP02PXDATA_GLOBAL(countGlobal)
                        _PP02PXDATA_GLOBAL(countGlobal) = _PP02PXDATA(ctr)
                        countGlobal += 1
                    ElseIf entryDistrict = _district Then
                        ReDim Preserve _PP02PXDATA_DISTRICT(countDistrict)
                        _PP02PXDATA_DISTRICT(countDistrict) = _PP02PXDATA(ctr)
                        countDistrict += 1
                    End If
                Next

                ' Option codes are padded to four characters to match chars 0-3 of an entry, for
                ' example "PT  ".
                rule_rate = GetSortRule("RATE")
                rule_speptype = GetSortRule("SPEP")
                rule_paytype = GetSortRule("PT  ")
                rule_payschedule = GetSortRule("PS  ")
            End If

            Select Case _SortMethod
                Case SortType.Basic
                    ' Basic uses a fixed expression and consults no rule entries.
                    sortExp.Append("Active Asc, PayType Asc, PayrollBeg Asc, PayrollEnd Asc, Rate Desc")
                Case SortType.Method1
                    'Based on "Payment Record for District"
                    'Record Sorted First by: Pay Type (by priority)
                    If rule_paytype <> String.Empty Then
                        ' The rule value is read as 8-character pieces, each holding a pay type in
                        ' chars 0-3 and a three-digit priority in chars 5-7.
                        Dim paytypes() As String = SplitStringIntoFixedSizeStringArray(rule_paytype, 8)
                        Dim finalPTs() As String = Nothing

                        For i As Integer = 0 To paytypes.Length - 1
                            ' Moving the priority to the front lets a plain string sort order the
                            ' pieces by priority, since the digit fields are equal width. For
                            ' example, "REGX 002" becomes "002 REGX".
                            paytypes(i) = paytypes(i).Substring(5, 3) & " " & paytypes(i).Substring(0, 4)
                        Next

                        Array.Sort(Of String)(paytypes)

                        For i As Integer = 0 To paytypes.Length - 1
                            ReDim Preserve finalPTs(i)

                            ' Chars 4-7 of the reordered piece give the pay type back, so "002
                            ' REGX" yields "REGX". The result is pay types in priority order.
                            finalPTs(i) = paytypes(i).Substring(4, 4)
                        Next

                        If finalPTs.Length > 0 Then
                            ' Rewrites each row's PayType with a priority prefix so that "PayType
                            ' Asc" sorts by rule priority rather than by name.
                            SetFieldPriority("PayType", finalPTs)

                            sortExp.Append("PayType Asc")
                        End If
                    End If

                    'Then: Rate by order specified (H/L)
                    If rule_rate <> String.Empty Then
                        If sortExp.Length > 0 Then sortExp.Append(", ")

                        ' "H" sorts rates descending. Any other non-empty value sorts them
                        ' ascending.
                        If rule_rate = "H" Then
                            sortExp.Append("Rate Desc")
                        Else
                            sortExp.Append("Rate Asc")
                        End If
                    End If

                    'Then: PayrollBegin by order (Earliest first) Or (Latest First)
                    If rule_speptype <> String.Empty Then
                        If sortExp.Length > 0 Then sortExp.Append(", ")

                        ' "F" sorts payroll dates descending. Any other non-empty value sorts them
                        ' ascending.
                        If rule_speptype = "F" Then
                            sortExp.Append("PayrollBeg Desc, PayrollEnd Desc")
                        Else
                            sortExp.Append("PayrollBeg Asc, PayrollEnd Asc")
                        End If
                    End If

                Case SortType.Method2
                    'Based on "Payment Record for Global" :: Sorted First by: Pay Schedule
                    If rule_payschedule <> String.Empty Then
                        ' Pay schedule rules are read as 10-character pieces: the schedule in
                        ' chars 0-5 and a three-digit priority in chars 7-9. For example, "WEEKLY
                        ' 005" becomes "005 WEEKLY", and Substring(4, 6) then gives back "WEEKLY".
                        Dim payschedules() As String = SplitStringIntoFixedSizeStringArray(rule_payschedule, 10)
                        Dim finalPSs() As String = Nothing

                        For i As Integer = 0 To payschedules.Length - 1
                            payschedules(i) = payschedules(i).Substring(7, 3) & " " & payschedules(i).Substring(0, 6)
                        Next

                        Array.Sort(Of String)(payschedules)

                        For i As Integer = 0 To payschedules.Length - 1
                            ReDim Preserve finalPSs(i)

                            finalPSs(i) = payschedules(i).Substring(4, 6)
                        Next

                        If finalPSs.Length > 0 Then
                            SetFieldPriority("PaySchedule", finalPSs)

                            sortExp.Append("PaySchedule Asc")
                        End If
                    End If

                    'Then: Rate by order specified (H/L)
                    If rule_rate <> String.Empty Then
                        If sortExp.Length > 0 Then sortExp.Append(", ")

                        If rule_rate = "H" Then
                            sortExp.Append("Rate Desc")
                        Else
                            sortExp.Append("Rate Asc")
                        End If
                    End If

                    'Then: PayrollBegin by order (Earliest first) Or (Latest First)
                    If rule_speptype <> String.Empty Then
                        If sortExp.Length > 0 Then sortExp.Append(", ")

                        If rule_speptype = "F" Then
                            sortExp.Append("PayrollBeg Desc, PayrollEnd Desc")
                        Else
                            sortExp.Append("PayrollBeg Asc, PayrollEnd Asc")
                        End If
                    End If
            End Select

            ' If no rule was found, the expression stays empty and the current order is kept.
            If sortExp.Length > 0 Then Sort(sortExp.ToString)
        End Sub

        ''' <summary>
        ''' Looks in the district list first and falls back to the global list only when the
        ''' district gave an empty rule. A district entry with an empty value therefore also falls
        ''' back. Returns everything from index 8 of the first matching entry, or "" when none
        ''' matches.
        ''' </summary>
        Private Function GetSortRule(ByVal optionRule As String) As String
            Dim rule As String = ""

            If Not _PP02PXDATA_DISTRICT Is Nothing Then
                'Check district-level settings
                For i As Integer = 0 To _PP02PXDATA_DISTRICT.Length - 1
                    If _PP02PXDATA_DISTRICT(i).Substring(0, 4) = optionRule Then
                        rule = _PP02PXDATA_DISTRICT(i).Substring(8)
                        Exit For
                    End If
                Next
            End If

            If Not _PP02PXDATA_GLOBAL Is Nothing AndAlso rule = String.Empty Then
                'Check global-level settings
                For i As Integer = 0 To _PP02PXDATA_GLOBAL.Length - 1
                    If _PP02PXDATA_GLOBAL(i).Substring(0, 4) = optionRule Then
                        rule = _PP02PXDATA_GLOBAL(i).Substring(8)
                        Exit For
                    End If
                Next
            End If

            Return rule
        End Function

        ''' <summary>
        ''' Prefixes matching field values with " ~index~", the index zero-padded to the number of
        ''' digits in the priority count. Blank values get " ~count~ ". With 12 priorities, a value
        ''' at index 3 becomes " ~03~REGX" and a blank becomes " ~12~ ", so blanks sort after all
        ''' listed values. Values not in the list are left unchanged.
        ''' </summary>
        Private Sub SetFieldPriority(ByVal _fieldName As String, ByVal ParamArray _priorities() As String)
            If Not _dsPRDataset Is Nothing AndAlso Not _dsPRDataset.Tables(0) Is Nothing AndAlso _dsPRDataset.Tables(0).Rows.Count <> 0 Then
                Dim _field As String
                Dim _pToken As String
                Dim _pIndex As Integer
                Dim _bModify As Boolean

                For i As Integer = 0 To _dsPRDataset.Tables(0).Rows.Count - 1
                    _bModify = False
                    ' Values that are not strings, such as DBNull, come back as Nothing and their
                    ' rows are skipped.
                    _field = TryCast(_dsPRDataset.Tables(0).Rows(i).Item(_fieldName), String)

                    If Not _field Is Nothing Then
                        If _field = " " Or _field = String.Empty Then
                            _pToken = " ~" & _priorities.Length.ToString & "~ "
                            _field = _pToken
                            _bModify = True
                        Else
                            _pIndex = -1

                            For j As Integer = 0 To _priorities.Length - 1
                                ' Both sides are trimmed, so padding differences between the table
                                ' value and the rule piece do not prevent a match.
                                If _field.Trim = _priorities(j).Trim Then
                                    _pIndex = j
                                    Exit For
                                End If
                            Next

                            If Not _pIndex = -1 Then
                                _pToken = " ~" & _pIndex.ToString.PadLeft(_priorities.Length.ToString.Length, "0"c) & "~"
                                _field = _pToken & _field
                                _bModify = True
                            End If
                        End If

                        If _bModify Then _dsPRDataset.Tables(0).Rows(i).Item(_fieldName) = _field
                    End If
                Next
            End If
        End Sub

        Public Sub Sort(ByVal sortExpression As String)
            If Not _dsPRDataset.Tables(0) Is Nothing AndAlso _dsPRDataset.Tables(0).Rows.Count <> 0 Then
                ' An empty filter selects every row. The second argument orders the returned array
                ' and leaves the table itself unchanged.
                Dim SortedDataRowArray() As DataRow = _dsPRDataset.Tables(0).Select("", sortExpression)
                If SortedDataRowArray.Length > 0 Then
                    ' The collection is emptied and refilled with new record objects built from
                    ' the sorted rows. Previously held record references are no longer items of
                    ' this collection.
                    Me.Clear()

                    Dim tmpPayment As PAY_PAYMENT_RECORD
                    Dim PayPayment_Type As Type = GetType(PAY_PAYMENT_RECORD)
                    Dim propValue As Object

                    For rowCtr As Integer = 0 To SortedDataRowArray.Length - 1
                        tmpPayment = New PAY_PAYMENT_RECORD

                        For ctr As Integer = 0 To _propInfo.Length - 1
                            ' Columns are read by position, which relies on the constructor having
                            ' added them in _propInfo order.
                            propValue = SortedDataRowArray(rowCtr)(ctr)
                            If _propInfo(ctr).Name.ToUpper = "PAYTYPE" Or _propInfo(ctr).Name.ToUpper = "PAYSCHEDULE" Then
                                Dim field As String = propValue.ToString
                                Dim _pToken As String = String.Empty

                                ' A token of the form " ~digits~" is looked for and removed.
                                ' Only the new record objects get the stripped value; the
                                ' DataTable keeps the prefixed value.
                                Dim m As Match = Regex.Match(field, " ~\d+~")
                                If m.Success Then
                                    _pToken = m.Value
                                    ' For a blank that was prefixed as " ~12~ ", removing " ~12~"
                                    ' leaves the single space it started with.
                                    propValue = field.Replace(_pToken, String.Empty)
                                End If
                            End If

                            ' Each property is set by name through reflection with the column
                            ' value.
                            PayPayment_Type.InvokeMember(_propInfo(ctr).Name, BindingFlags.SetProperty, Nothing, tmpPayment, New Object() {propValue})
                        Next

                        Add(tmpPayment)
                    Next
                End If
            End If
        End Sub

        Private Sub InsertDatatableRow(ByRef _PayPayment As PAY_PAYMENT_RECORD)
            Dim PayPayment_Type As Type = GetType(PAY_PAYMENT_RECORD)
            Dim dr As DataRow = _dsPRDataset.Tables(0).NewRow()
            Dim propValue As Object

            For ctr As Integer = 0 To _propInfo.Length - 1
                ' Each property is read by reflection and written to the column of the same name.
                propValue = PayPayment_Type.InvokeMember(_propInfo(ctr).Name, BindingFlags.GetProperty, Nothing, _PayPayment, Nothing)
                dr(_propInfo(ctr).Name) = propValue
            Next

            _dsPRDataset.Tables(0).Rows.Add(dr)
        End Sub

#End Region

#Region "Data Update Routines"

        ''' <summary>
        ''' Save message layout: key, fiscal year, a two-digit record count, the audit flag and form
        ''' ID (through GetFixedLengthString with widths 1 and 4), then per record its string form,
        ''' a two-digit sequence number and its update mode, and finally 50 spaces.
        ''' </summary>
        Private Function GetSaveString(ByVal theDI0SSN As String, ByVal theFY As String, ByVal writeAudit As String, ByVal formID As String) As String
            Dim saveString As StringBuilder = New StringBuilder
            Dim ctr As Integer = Me.Count

            With saveString
                .Append(theDI0SSN)
                .Append(theFY)
                ' The count is taken from Count, so it includes any Nothing items that the loop
                ' below skips.
                .Append(Format(Me.Count, "00"))
                .Append(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(writeAudit, 1, " "c, True))
                .Append(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(formID, 4, " "c, True))

                For i As Integer = 0 To ctr - 1
                    Dim p As PAY_PAYMENT_RECORD = Me.Item(i)
                    If p IsNot Nothing Then
                        .Append(p.ToString)
                        ' Records in mode "A" send "00" instead of their sequence number.
                        If p.UpdateMode <> "A" Then
                            .Append(Format(p.SeqNo, "00"))
                        Else
                            .Append("00")
                        End If
                        .Append(p.UpdateMode)
                    End If
                Next

                .Append(Space(50))
            End With
            Return saveString.ToString
        End Function

        Public Function SaveData(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, ByVal theDI0SSN As String, ByVal theFY As String, ByVal writeAudit As String, ByVal formID As String, Optional ByRef opErrInfo As String = Nothing) As Boolean
            ' An empty collection returns True without contacting the server, and opErrInfo is
            ' left untouched.
            If Me.Count <= 0 Then Return True

            _IsBusy = True
            Dim strSaveString As String = GetSaveString(theDI0SSN, theFY, writeAudit, formID)

            ' Caching is switched off and earlier records are reset before the callbacks are
            ' attached, so the reply is handled fresh.
            _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            _SCB.ResetRecords()

            _SCB.SuppressStatus = False
            AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessSaveData
            AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            ' The flags and error are reset before sending so that a callback raised during or
            ' after the send can set them.
            _IsProcessing = True
            _saveDataResult = False
            _SaveDataErr = Nothing
            SearchSocket.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
            SearchSocket.SendCommand(New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(SearchSocket.TaskInfo, "05", "48", "00", "N", strSaveString))

            ' Blocks the caller while still pumping window messages, which lets the socket
            ' callbacks run. The loop ends only when ProcessSaveData or HandleTimeout clears the
            ' flag.
            While _IsProcessing
                Application.DoEvents()
            End While

            ' The callbacks may already have detached themselves. Detaching again here covers
            ' whichever way the wait ended, and any error is ignored.
            Try
                RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessSaveData
            Catch ex As Exception
            End Try

            Try
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception
            End Try

            _mainForm.DisplayStatus(Nothing)

            ' A non-empty error text supplied by the caller is kept. Otherwise the server's
            ' message is returned, which stays Nothing on success or timeout.
            If String.IsNullOrEmpty(opErrInfo) Then
                opErrInfo = _SaveDataErr
            End If

            _IsBusy = False
            Return _saveDataResult
        End Function

        ''' <summary>
        ''' Status "02" or "03" counts as success. Status "04" falls through to failure with strInfo
        ''' as the error text. Any other status is ignored and the wait continues.
        ''' </summary>
        Private Sub ProcessSaveData(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
            Select Case MH.strStatus
                Case "02", "03"
                    ' Detaching on the final reply keeps later messages from changing the stored
                    ' result.
                    RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessSaveData
                    RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

                    _saveDataResult = True
                    _IsProcessing = False
                    Exit Sub
                Case "04"
                Case Else
                    Exit Sub
            End Select

            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessSaveData
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            _saveDataResult = False
            _SaveDataErr = strInfo

            _IsProcessing = False
        End Sub

        ''' <summary>
        ''' The result stays False, as SaveData set it, and the error text stays Nothing. Clearing
        ''' the flag ends the wait loop.
        ''' </summary>
        Private Sub HandleTimeout(ByVal sender As System.Object)
            Try
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception
            End Try

            _mainForm.DisplayStatus("Server timed out")

            Try
                ' The progress window is closed unless employee-data progress is suppressed.
                ' Errors from closing it are ignored.
                If Employee.SuppressProgressForEmpData = False Then TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()
            Catch ex As Exception
            End Try

            _IsProcessing = False
        End Sub

#End Region

        ''' <summary>
        ''' Setting this only records the method. Reordering happens only when Sort is called.
        ''' </summary>
        Public Property SortMethod As SortType
            Get
                Return _SortMethod
            End Get
            Set(value As SortType)
                _SortMethod = value
            End Set
        End Property

        ''' <summary>
        ''' Lets a caller supply rule entries in advance. Sort(SortType) fetches them itself only
        ''' when this is Nothing or empty.
        ''' </summary>
        Public Property PP02PXDATA As String()
            Get
                Return _PP02PXDATA
            End Get
            Set(value As String())
                _PP02PXDATA = value
            End Set
        End Property
    End Class
End Namespace
