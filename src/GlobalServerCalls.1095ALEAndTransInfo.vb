' Fetches and saves 1095 ALE settings, transmission info rows and class code master data by
' sending fixed-format commands through one shared socket proxy and callback object. Each public
' function waits for any earlier request to finish and resets the shared error fields. It then
' stores the caller's data object in a shared field, attaches its reply handler and HandleTimeout,
' and sends the command. Next it pumps Windows messages until a handler clears _IsProcessing,
' detaches both handlers, and returns True unless an error status arrived. Handlers dispatch on
' the reply status: "01" and "02" keep the caller waiting, and "02" may carry records. STR_03 ends
' with success, while STR_04 or any other status ends with strInfo kept as the error text.
Imports System.Windows.Forms
Imports FenvaZo.EntryPoint
Imports FenvaZo.GlobalServerCalls
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.BasicUtilities

Partial Public NotInheritable Class GlobalServerCalls

#Region "Declarations"

#End Region

#Region "1095ALE"

#Region "Get 1095ALE data"

    ''' <summary>
    ''' Reacts only to replies for command 05 option 02 and records no data, only moving the shared
    ''' flags that a waiting caller loop watches; the record size and count header fields must be
    ''' numeric text or CInt raises.
    ''' </summary>
    Private Shared Sub ProcessUpdate1095CData(ByVal sender As Object, _
                                       ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
                                       ByVal strInfo As String, _
                                       ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If MH.strCmd = "05" And MH.strOption = "02" Then
            Dim iReclenAsInt As Integer = CInt(MH.strRec_Size)
            Dim iNumRecsToReceive As Integer = CInt(MH.strNum_Recs)

            ' Status "01" and "02" mean more is coming, STR_03 is a clean finish, and STR_04 or an
            ' unknown status is a failure whose text is in strInfo.
            Select Case MH.strStatus
                Case "01"
                    _IsProcessing = True
                Case "02"
                    _IsProcessing = True
                Case STR_03
                    _IsProcessing = False
                    _hadDBError = False
                Case STR_04
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
                Case Else
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
            End Select
        End If

    End Sub

    ''' <summary>
    ''' A blank District asks for every district, which makes the reply handler fill MultiDistData
    ''' rows; returns False and sets DBError when the server reports an error.
    ''' </summary>
    Public Shared Function Get1095ALEData(ByRef holdData As The1095ALEData, ByVal District As String, ByVal Year As String) As Boolean
        Dim sCommand As String

        ' All requests here share one flag, one callback object and one socket, so a new one must
        ' not start until the previous reply finished; DoEvents keeps the UI alive and lets the
        ' callbacks run.
        While _IsProcessing
            Application.DoEvents()
        End While

        _holdDBError = ""
        _hadDBError = False
        ' The reply handler writes into this shared field, which is copied back to holdData after
        ' the wait.
        _holdThe1095ALEData = holdData

        'cmd= 07 option= 01  len= 27  District(3) Year(4)
        sCommand = Space(27)

        ' Layout is district in positions 1 to 3, zero padded, then year in 4 to 7, space padded,
        ' with the rest blank; for example District "7" becomes "007". The Mid$ statement replaces
        ' at most the given length, so a longer year is cut to 4 characters. Any exception here is
        ' swallowed, and the command is sent with whatever was filled.
        Try
            If District.Trim = "" Then
                _MultiDistCall = True
            Else
                _MultiDistCall = False
                Mid$(sCommand, 1, 3) = District.PadLeft(3, "0"c)
            End If
            Mid$(sCommand, 4, 4) = Year.PadRight(4, " "c)
        Catch ex As Exception

        End Try

        ' Set before sending so the wait loop below cannot exit before the first reply arrives.
        _IsProcessing = True

        ' No caching pairs with NotifyProcessCommand, whose handler parses each reply itself; the
        ' class code call below instead pairs CACHE_RECORDS with NotifyReceiveComplete.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        'PROCESS CU
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessGet1095ALEData

        ' Handlers are attached before SendCommand so no early reply or timeout notification is
        ' missed.
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _mySocket = _MySocketProxy
        With _mySocket

            .TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")

            ' Command "07" option "01" must match the check in ProcessGet1095ALEData, or the
            ' handler ignores every reply and the wait never ends.
            .CommandInfo = New ServerCommandInfo(_mySocket.TaskInfo, "07", "01", "00", "N", sCommand)
            .SendCommand(.TaskInfo, .CommandInfo)

        End With

        ' Ends only when a handler sets the flag to False on a final status.
        While _IsProcessing
            Application.DoEvents()
        End While

        Try
            ' Each AddHandler adds another delegate, so skipping this removal would make the next
            ' call run the parser twice per reply.
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessGet1095ALEData

        Catch ex As Exception

        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        ' Returns True only when no error status was seen during this request.
        holdData = _holdThe1095ALEData
        If _hadDBError Then
            _holdThe1095ALEData.DBError = _holdDBError
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Handles replies to command 07 option 01, decoding each status "02" reply as
    ''' iNumRecsToReceive fixed-length records placed end to end.
    ''' </summary>
    Private Shared Sub ProcessGet1095ALEData(ByVal sender As Object, _
                                       ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
                                       ByVal strInfo As String, _
                                       ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        'cmd 07 OPT 01
        If MH.strCmd = "07" And MH.strOption = "01" Then
            Dim iRecLen As Integer = CInt(MH.strRec_Size)
            Dim iNumRecsToReceive As Integer = CInt(MH.strNum_Recs)

            Select Case MH.strStatus
                Case "01"
                    _IsProcessing = True


                Case "02"
                    _IsProcessing = True

                    ' Record i starts at 1 + (i - 1) * iRecLen; with iRecLen 500 and three records
                    ' the starts are 1, 501 and 1001.
                    If iNumRecsToReceive > 0 Then
                        Dim i As Integer = 1
                        Dim iStart As Integer = 1

                        For i = 1 To iNumRecsToReceive
                            Try

                                ' FromString overwrites RecordData with each record, so after a
                                ' single-district call it holds the last record parsed. The lock
                                ' level table is updated for every record, whatever the mode or
                                ' access.
                                _holdThe1095ALEData.RecordData.FromString(Mid$(strInfo, iStart, iRecLen))
                                'update Lock level
                                EntryPoint._mainForm.UpdateLockLevelTable(_holdThe1095ALEData.RecordData.District.ToString.PadLeft(2, "0"c), modGlobal._GlobalYear, _holdThe1095ALEData.RecordData.MiscFlags(1))
                                If _MultiDistCall = True Then
                                    ' Rows are added only in multi-district mode, and only for
                                    ' districts the user's change-district security grants.
                                    If UserSecurityManager.USERSEC_CHGDIS.HasAccess(_holdThe1095ALEData.RecordData.District) = True Then
                                        With _holdThe1095ALEData.RecordData
                                            Dim drData As DataRow = _holdThe1095ALEData.MultiDistData.NewRow
                                            drData.Item("District") = .District.ToString.PadLeft(2, "0"c)
                                            drData.Item("DistName") = .T94Name.Trim
                                            drData.Item("DistEIN") = .ACAEIN
                                            drData.Item("DistAdd1") = .ACAAddress1.Trim
                                            drData.Item("DistAdd2") = .ACAAddress2.Trim
                                            drData.Item("City") = .ACACity.Trim
                                            drData.Item("State") = .ACAState.Trim
                                            drData.Item("Zip") = .ACAZipCode.Trim
                                            drData.Item("ContactLName") = .ACALastName.Trim
                                            drData.Item("ContactFName") = .ACAFirstName.Trim
                                            drData.Item("ContactMName") = .ACAMiddleName.Trim
                                            drData.Item("Suffix") = .ACASuffix.Trim
                                            ' Seven characters become "123-4567" from "1234567",
                                            ' ten become "(123)456-7890" from "1234567890", and
                                            ' any other length is kept as trimmed.
                                            If .T94ContactPhone.Trim.Length = 7 Then
                                                drData.Item("Phone") = Mid$(.T94ContactPhone.Trim, 1, 3) & "-" & Mid$(.T94ContactPhone.Trim, 4, 4)
                                            ElseIf .T94ContactPhone.Trim.Length = 10 Then
                                                drData.Item("Phone") = "(" & Mid$(.T94ContactPhone.Trim, 1, 3) & ")" & Mid$(.T94ContactPhone.Trim, 4, 3) & "-" & Mid$(.T94ContactPhone.Trim, 7, 4)
                                            Else
                                                drData.Item("Phone") = .T94ContactPhone.Trim
                                            End If
                                            drData.Item("Ext") = .T94ContactExt.Trim
                                            ' A MiscFlags(1) digit from 1 to 9 gives "Level n";
                                            ' blank or anything else gives "Not Locked".
                                            Select Case .MiscFlags(1).Trim
                                                Case "1"
                                                    drData.Item("LockLevel") = "Level 1"
                                                Case "2"
                                                    drData.Item("LockLevel") = "Level 2"
                                                Case "3"
                                                    drData.Item("LockLevel") = "Level 3"
                                                Case "4"
                                                    drData.Item("LockLevel") = "Level 4"
                                                Case "5"
                                                    drData.Item("LockLevel") = "Level 5"
                                                Case "6"
                                                    drData.Item("LockLevel") = "Level 6"
                                                Case "7"
                                                    drData.Item("LockLevel") = "Level 7"
                                                Case "8"
                                                    drData.Item("LockLevel") = "Level 8"
                                                Case "9"
                                                    drData.Item("LockLevel") = "Level 9"
                                                Case Else
                                                    drData.Item("LockLevel") = "Not Locked"
                                            End Select
                                            ' Zero shows as blank; otherwise the value is two
                                            ' digits, so 3 becomes "03".
                                            If .PlanStart = 0 Then
                                                drData.Item("PlanStart") = ""
                                            Else
                                                drData.Item("PlanStart") = .PlanStart.ToString.PadLeft(2, "0"c)
                                            End If
                                            ' Only a trimmed "1" in MiscFlags(2) selects the
                                            ' regardless option; every other value, blank
                                            ' included, gives the zero-start wording.
                                            If .MiscFlags(2).Trim = "1" Then
                                                drData.Item("PlanDefault") = "Use regardless of Employee Plan Start"
                                            Else
                                                drData.Item("PlanDefault") = "Use if Employee Plan Start is Zero"
                                            End If

                                            ' MiscFlags(0) chooses the form description; values
                                            ' other than 1 to 3 mean no forms.
                                            Select Case .MiscFlags(0).Trim
                                                Case "1"
                                                    drData.Item("PrintForm") = "Print 1095-C (I, II)"
                                                Case "2"
                                                    drData.Item("PrintForm") = "Print 1095-C (I, II, III)"
                                                Case "3"
                                                    drData.Item("PrintForm") = "Print 1095-B"
                                                Case Else
                                                    drData.Item("PrintForm") = "No forms will be printed"
                                            End Select
                                            drData.Item("PIN") = .T94SigPin.Trim
                                            ' The stored CCYYMMDD text is turned into a date and
                                            ' then into the display string.
                                            drData.Item("Date") = FormatTELTANORDateString(getDateFromCCYYMMDDString(.T94SigDate), False)
                                            drData.Item("Title") = .T94SigTitle.Trim
                                            'iQualOfferMethod
                                            If .MiscFlags(3) = "Y" Then
                                                ' Flags 3 to 6 are compared untrimmed with an
                                                ' uppercase "Y"; any other value, blank or lowercase
                                                ' included, yields "N".
                                                drData.Item("QualOfferMethod") = "Y"
                                            Else
                                                drData.Item("QualOfferMethod") = "N"
                                            End If
                                            'iQualOfferMethodTranRelief
                                            If .MiscFlags(4) = "Y" Then
                                                drData.Item("QualOfferMethodTranRelief") = "Y"
                                            Else
                                                drData.Item("QualOfferMethodTranRelief") = "N"
                                            End If
                                            'iSection4980HTranRelief
                                            If .MiscFlags(5) = "Y" Then
                                                drData.Item("Section4980HTranRelief") = "Y"
                                            Else
                                                drData.Item("Section4980HTranRelief") = "N"
                                            End If
                                            'i98OfferMethod
                                            If .MiscFlags(6) = "Y" Then
                                                drData.Item("98OfferMethod") = "Y"
                                            Else
                                                drData.Item("98OfferMethod") = "N"
                                            End If
                                            ' AcceptChanges right after the add leaves the row
                                            ' unchanged, so the table starts with no pending
                                            ' edits.
                                            _holdThe1095ALEData.MultiDistData.Rows.Add(drData)
                                            _holdThe1095ALEData.MultiDistData.AcceptChanges()
                                        End With
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' Advancing outside the Try keeps later records aligned even when one
                            ' record fails and is skipped.
                            iStart = iStart + iRecLen
                        Next

                        'sort
                        Try
                            ' Sorting sets only the default view, so Rows keep arrival order and
                            ' the view re-sorts after each batch.
                            _holdThe1095ALEData.MultiDistData.DefaultView.Sort = "District ASC"
                        Catch ex As Exception
                        End Try

                    End If
                Case STR_03
                    _IsProcessing = False
                    _hadDBError = False
                Case STR_04
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
                Case Else
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
            End Select
        End If

    End Sub

#End Region

#Region "Update 1095ALE data"

    ''' <summary>
    ''' Sends the serialized holdData as command 07 option 02; the reply carries only a status, so
    ''' nothing is read back into holdData except error text.
    ''' </summary>
    Public Shared Function Update1095ALEData(ByRef holdData As The1095ALEData) As Boolean

        While _IsProcessing
            Application.DoEvents()
        End While

        _holdDBError = ""
        _hadDBError = False


        ' Set before sending so the wait below cannot end before the server answers.
        _IsProcessing = True

        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        'PROCESS CU
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdate1095ALEData

        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _mySocket = _MySocketProxy
        With _mySocket

            .TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")

            ' The payload is whatever holdData.ToString produces, so its layout must match what
            ' the server expects for this option.
            .CommandInfo = New ServerCommandInfo(_mySocket.TaskInfo, "07", "02", "00", "N", holdData.ToString)
            .SendCommand(.TaskInfo, .CommandInfo)

        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        Try
            ' Removed so later requests on the shared callback object don't also run this handler.
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdate1095ALEData
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        ' Unlike the read calls, the error text is written straight to the caller's object.
        If _hadDBError Then
            holdData.DBError = _holdDBError
            Return False

        Else
            Return True


        End If

    End Function

    ''' <summary>
    ''' Handles only command 07 option 02 replies and moves the shared flags; no records are read
    ''' even when status "02" arrives.
    ''' </summary>
    Private Shared Sub ProcessUpdate1095ALEData(ByVal sender As Object, _
                                       ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
                                       ByVal strInfo As String, _
                                       ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        'cmd 07 OPT 02
        If MH.strCmd = "07" And MH.strOption = "02" Then
            Dim iRecLen As Integer = CInt(MH.strRec_Size)
            Dim iNumRecsToReceive As Integer = CInt(MH.strNum_Recs)

            Select Case MH.strStatus
                Case "01"
                    _IsProcessing = True

                Case "02"
                    _IsProcessing = True
                Case STR_03
                    _IsProcessing = False
                    _hadDBError = False
                Case STR_04
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
                Case Else
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
            End Select
        End If

    End Sub


#End Region


#End Region


#Region "Trans Info Records"


    ''' <summary>
    ''' Sends holdData.ToString as command 07 option 10 and appends each returned record as a row of
    ''' TranInfoTable.
    ''' </summary>
    Public Shared Function GetTransInfoData(ByRef holdData As TransInfoData) As Boolean

        While _IsProcessing
            Application.DoEvents()
        End While

        _holdDBError = ""
        _hadDBError = False


        ' The reply handler adds rows through this shared reference.
        _holdTransInfoData = holdData

        _IsProcessing = True

        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        'PROCESS CU
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessGetTransInfoData
        ' Both handlers are attached before sending, and both are removed after the wait.
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _mySocket = _MySocketProxy
        With _mySocket

            .TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")

            ' Option "10" must match the check in ProcessGetTransInfoData.
            .CommandInfo = New ServerCommandInfo(_mySocket.TaskInfo, "07", "10", "00", "N", holdData.ToString)
            .SendCommand(.TaskInfo, .CommandInfo)

        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessGetTransInfoData
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        If _hadDBError Then
            _holdTransInfoData.DBError = _holdDBError
            Return False
        Else
            Return True
        End If


    End Function

    Private Shared Sub ProcessGetTransInfoData(ByVal sender As Object, _
                                      ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
                                      ByVal strInfo As String, _
                                      ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)


        ' Parses status "02" replies for command 07 option 10 into TranInfoTable rows.
        If MH.strCmd = "07" And MH.strOption = "10" Then
            Dim iRecLen As Integer = CInt(MH.strRec_Size)
            Dim iNumRecsToReceive As Integer = CInt(MH.strNum_Recs)

            Select Case MH.strStatus
                Case "01"
                    _IsProcessing = True


                Case "02"
                    _IsProcessing = True

                    ' Each record is 97 characters at fixed offsets: district 3, name 50, year 4,
                    ' then ID, SID and status groups, then two option characters. The start
                    ' advances by the header record size, so extra padding is skipped; with
                    ' iRecLen 100, the second district is characters 101 to 103 and its name 104
                    ' to 153. Values are stored untrimmed.
                    If iNumRecsToReceive > 0 Then
                        Dim i As Integer = 1
                        Dim iStart As Integer = 1
                        For i = 1 To iNumRecsToReceive

                            Try
                                With _holdTransInfoData.TranInfoTable
                                    Dim drData As DataRow = .NewRow

                                    drData("District") = Mid$(strInfo, iStart, 3)
                                    drData("Name") = Mid$(strInfo, iStart + 3, 50)
                                    drData("Year") = Mid$(strInfo, iStart + 53, 4)
                                    drData("AuthReceiptID") = Mid$(strInfo, iStart + 57, 10)
                                    drData("AuthReceiptSID") = Mid$(strInfo, iStart + 67, 2)
                                    drData("Last1094BID") = Mid$(strInfo, iStart + 69, 10)
                                    drData("Last1094BSID") = Mid$(strInfo, iStart + 79, 2)
                                    drData("Last1094BStatus") = Mid$(strInfo, iStart + 81, 1)
                                    drData("Last1094CID") = Mid$(strInfo, iStart + 82, 10)
                                    drData("Last1094CSID") = Mid$(strInfo, iStart + 92, 2)
                                    drData("Last1094CStatus") = Mid$(strInfo, iStart + 94, 1)
                                    drData("1094CTransmissionOption") = Mid$(strInfo, iStart + 95, 1)
                                    drData("1094BTransmissionOption") = Mid$(strInfo, iStart + 96, 1)

                                    iStart = iStart + iRecLen
                                    .Rows.Add(drData)
                                End With

                            Catch ex As Exception

                            End Try
                        Next
                        ' AcceptChanges runs once per batch, so the new rows are not marked as
                        ' added.
                        _holdTransInfoData.TranInfoTable.AcceptChanges()

                    End If
                Case STR_03
                    _IsProcessing = False
                    _hadDBError = False
                Case STR_04
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
                Case Else
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
            End Select
        End If

    End Sub

#End Region

#Region "ClassCodeData"

    ''' <summary>
    ''' Rebuilds MasterfileData with its column set before the request, so each call starts with an
    ''' empty table. It fetches with cached records and a receive-complete handler, then sorts the
    ''' view by SeqNo.
    ''' </summary>
    Friend Shared Function GetClassCodeMasterfile(ByRef holdData As ClassCodeData) As Boolean
        Dim oDataColumn As DataColumn

        While _IsProcessing
            Application.DoEvents()
        End While

        _holdClassCodeData = holdData

        _holdDBError = ""
        _hadDBError = False

        Try

            With _holdClassCodeData
                ' The old table is dropped, so rows from an earlier call never mix with new ones;
                ' schema errors are ignored and the request is still sent.
                .MasterfileData = Nothing
                .MasterfileData = New DataTable("MasterfileData")

                oDataColumn = New DataColumn()
                oDataColumn.ColumnName = "ClassCode"
                oDataColumn.DataType = System.Type.GetType("System.String")
                .MasterfileData.Columns.Add(oDataColumn)

                oDataColumn = New DataColumn()
                oDataColumn.ColumnName = "Name"
                oDataColumn.DataType = System.Type.GetType("System.String")
                .MasterfileData.Columns.Add(oDataColumn)

                oDataColumn = New DataColumn()
                oDataColumn.ColumnName = "Abbrev"
                oDataColumn.DataType = System.Type.GetType("System.String")
                .MasterfileData.Columns.Add(oDataColumn)

                oDataColumn = New DataColumn()
                oDataColumn.ColumnName = "AuditID"
                oDataColumn.DataType = System.Type.GetType("System.String")
                .MasterfileData.Columns.Add(oDataColumn)

                oDataColumn = New DataColumn()
                oDataColumn.ColumnName = "AuditDate"
                oDataColumn.DataType = System.Type.GetType("System.String")
                .MasterfileData.Columns.Add(oDataColumn)

                oDataColumn = New DataColumn()
                oDataColumn.ColumnName = "AuditTime"
                oDataColumn.DataType = System.Type.GetType("System.String")
                .MasterfileData.Columns.Add(oDataColumn)

                '<To support add>

                oDataColumn = New DataColumn()
                ' SeqNo is a Double so the sort is numeric: 10 comes after 9, not between 1 and 2
                ' as text would.
                oDataColumn.ColumnName = "SeqNo"
                oDataColumn.DataType = System.Type.GetType("System.Double")
                .MasterfileData.Columns.Add(oDataColumn)

                oDataColumn = New DataColumn()
                oDataColumn.ColumnName = "OriginalClassCode"
                oDataColumn.DataType = System.Type.GetType("System.String")
                .MasterfileData.Columns.Add(oDataColumn)

            End With

        Catch ex As Exception

            'Ignore any exceptions.

        End Try

        ' Reset before each request so a count from an earlier call cannot carry over.
        _numOfRecsReturned = -1

        _IsProcessing = True

        ' Caching mode here collects the reply records, and the handler runs once on
        ' NotifyReceiveComplete rather than per reply.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()

        _SCB.SuppressStatus = True

        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetClassCodeMasterfile

        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _mySocket = _MySocketProxy

        With _mySocket

            'Set the server task info.
            .TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")

            ' Command "08" option "01", with the serialized holdData as payload.
            .CommandInfo = New ServerCommandInfo(_mySocket.TaskInfo, "08", "01", "00", "N", holdData.ToString)
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()

        End While

        Try
            ' Removed after the wait so the next request does not also fire this handler.
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetClassCodeMasterfile
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        Catch ex As Exception

        End Try
        Try
            Dim strSort As String = ""
            Dim strASCDESC As String = ""
            Dim strFormat As String = ""

            strSort = "SeqNo"
            strASCDESC = " ASC"

            strFormat = "{0} {1}"

            ' The sort applies only to the default view, and any failure is ignored so it cannot
            ' turn a successful load into a failure.
            _holdClassCodeData.MasterfileData.DefaultView.Sort = String.Format(strFormat, strSort, strASCDESC)

        Catch ex As Exception

        End Try

        ' The caller gets the rebuilt table, and the result is True exactly when no error status
        ' arrived.
        holdData = _holdClassCodeData

        If _hadDBError Then
            holdData.DBError = _holdDBError
        End If

        Return Not (_hadDBError)

    End Function

#End Region

End Class
