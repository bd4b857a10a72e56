' Fetches and updates three server-side masterfiles (class code, safe harbor, offer of coverage)
' by sending fixed command codes through a shared socket proxy and turning the replies into
' DataTable rows. Each public function waits out any earlier request, copies its ByRef data into a
' shared field, clears the shared error state, sets _IsProcessing, attaches a handler to _SCB and
' sends the command. It then pumps messages with Application.DoEvents until the handler clears
' _IsProcessing. Afterwards it detaches the handlers and writes the shared data and any error text
' back to the caller. Because all functions share _IsProcessing, _hadDBError, _holdDBError and
' _SCB, only one request can be outstanding at a time.
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Partial Public NotInheritable Class GlobalServerCalls

#Region "Class Code Masterfile"
    ''' <summary>
    ''' Receive-complete handler for command "08" option "01". It fills
    ''' _holdClassCodeData.MasterfileData, which must already have the columns named below, from
    ''' records cached in _SCB. It always clears _IsProcessing on a matching reply, which ends the
    ''' caller's wait.
    ''' </summary>
    Private Shared Sub ProcessGetClassCodeMasterfile(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        'process record from server if it is of interest to this function

        Dim rowX As DataRow

        ' _SCB events are shared by every request, so replies with another command or option are
        ' ignored here and the wait keeps going.
        If MH.strCmd = "08" And MH.strOption = "01" Then
            Dim RecArray() As String = _SCB.Records
            ' If a success reply cached no records, the first entry is Nothing. The wait ends with
            ' no rows added and no DB error set, so the caller sees success with an empty table.
            ' Any other status goes on to the Select Case below, which stores the error.
            If RecArray(LBound(RecArray)) Is Nothing AndAlso MH.strStatus = STR_03 Then
                _IsProcessing = False
                Exit Sub
            End If

            'create new string array to hold records
            Dim ReturnedRecords() As String
            'Split records into array
            ReturnedRecords = SplitRecords(RecArray, MH.strRec_Size)

            ' An exception thrown while parsing is swallowed. Rows added before it stay in the
            ' table, no error flag is set, and _IsProcessing is still cleared below.
            Try
                Select Case MH.strStatus
                    Case STR_03
                        Dim recSize As Integer
                        ' Each record is fixed width, and its size depends on the server's data
                        ' type.
                        recSize = TELTANORSystem.Databases.PERPAY.TXI_M_ACA_CLASS_CODE.GetSize(_MySocketProxy.ServerDataType)
                        Dim objClassCode As TELTANORSystem.Databases.PERPAY.TXI_M_ACA_CLASS_CODE
                        Dim i As Int32
                        For i = 0 To UBound(ReturnedRecords)
                            objClassCode = New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_CLASS_CODE
                            ' Mid keeps at most recSize characters. Anything past the record size
                            ' is dropped, and a shorter string is passed through whole.
                            objClassCode = objClassCode.FromString(Mid(ReturnedRecords(i), 1, recSize), _MySocketProxy.ServerDataType)

                            ' Sequence numbers carry on from the caller's HighestSeqNum. With a
                            ' value of 5 and two records, the rows get SeqNo 6 and 7.
                            _holdClassCodeData.HighestSeqNum += 1

                            rowX = _holdClassCodeData.MasterfileData.NewRow()

                            rowX("ClassCode") = objClassCode.AcaClClassCode
                            rowX("Name") = objClassCode.AcaClName
                            rowX("Abbrev") = objClassCode.AcaClAbbr
                            rowX("AuditID") = objClassCode.AcaClAuditId
                            rowX("AuditDate") = FormatTELTANORDateString(objClassCode.AcaClAuditDate, False)
                            Try
                                ' If the audit time can't be converted by CInt or HPTimetoStr, the
                                ' cell stays DBNull and the row is still added.
                                rowX("AuditTime") = TELTANORSystem.TELTANORNetBase.CoreRoutines.HPTimetoStr(CInt(objClassCode.AcaClAuditTime), False)
                            Catch ex As Exception

                            End Try
                            rowX("SeqNo") = _holdClassCodeData.HighestSeqNum.ToString
                            ' The key is stored twice, so both key columns start equal for each
                            ' loaded row.
                            rowX("OriginalClassCode") = objClassCode.AcaClClassCode

                            _holdClassCodeData.MasterfileData.Rows.Add(rowX)
                            ' AcceptChanges marks each loaded row Unchanged, so later change
                            ' tracking on the table sees only edits made after loading.
                            _holdClassCodeData.MasterfileData.AcceptChanges()

                        Next
                    ' Both error branches keep the server's info text so the calling function can
                    ' hand it back in DBError.
                    Case STR_04, "05"
                        _hadDBError = True
                        _holdDBError = strInfo

                    Case Else
                        _hadDBError = True
                        _holdDBError = strInfo

                End Select

            Catch ex As Exception

            End Try

            ' Reached on any matching reply, error or not.
            _IsProcessing = False
        End If
    End Sub
    ''' <summary>
    ''' Sends the caller's class code changes with command "08" option "02" and blocks until the
    ''' server replies. It returns True when no DB error was reported; on failure, holdData.DBError
    ''' holds the server text.
    ''' </summary>
    Friend Shared Function UpdateClassCodeMasterfile(ByRef holdData As ClassCodeData) As Boolean
        ' Waits for any request already in flight, because the flags and _SCB below are shared
        ' with it.
        While _IsProcessing
            Application.DoEvents()
        End While

        _holdClassCodeData = holdData

        _holdDBError = ""
        _hadDBError = False

        Dim ServCmdInfo As ServerCommandInfo

        ' _IsProcessing is set and the handler is attached before SendCommand, so a fast reply
        ' can't be missed and the wait loop below can't exit at once.
        _IsProcessing = True
        ' Update replies come through NotifyProcessCommand with record caching off, since no rows
        ' are read back.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdateClassCodeMasterfile
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        'create server task & command info
        _mySocket = _MySocketProxy
        _mySocket.TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")
        ' The payload is whatever holdData.UpdateData() builds.
        ServCmdInfo = New ServerCommandInfo(_mySocket.TaskInfo, "08", "02", "00", "N", holdData.UpdateData())

        With _mySocket
            .CommandInfo = ServCmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)

        End With

        ' DoEvents lets socket callbacks and UI events run while waiting. Only the handler or
        ' whatever HandleTimeout does can end this loop.
        While _IsProcessing
            Application.DoEvents()
        End While

        Try
            ' Detaching stops this handler from reacting to later replies that reuse the same
            ' command and option.
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdateClassCodeMasterfile
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        ' Handing the shared copy back through ByRef lets the caller see the data as the request
        ' left it.
        holdData = _holdClassCodeData
        If _hadDBError Then
            holdData.DBError = _holdDBError
        End If
        Return Not _hadDBError
    End Function

    ''' <summary>
    ''' Status handler for the class code update. "01" and "02" keep the wait going, the success
    ''' status ends it cleanly, and anything else ends it with the info text stored as the error.
    ''' </summary>
    Private Shared Sub ProcessUpdateClassCodeMasterfile(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        'process record from server if it is of interest to this function
        If MH.strCmd = "08" And MH.strOption = "02" Then
            Select Case MH.strStatus
                ' Interim statuses leave _IsProcessing set, so the caller keeps waiting for a
                ' final status.
                Case "01"
                    _IsProcessing = True
                Case "02"
                    _IsProcessing = True
                Case STR_03
                    _IsProcessing = False
                    _hadDBError = False
                    'no records to process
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

#Region "Safe Harbor Masterfile"
    ''' <summary>
    ''' Loads safe harbor records with command "08" option "05" into a freshly built MasterfileData
    ''' table sorted by SeqNo. It returns True when no DB error was reported.
    ''' </summary>
    Friend Shared Function GetSafeHarborMasterfile(ByRef holdData As SafeHarborData) As Boolean
        While _IsProcessing
            Application.DoEvents()
        End While

        _holdSafeHarborData = holdData
        _holdDBError = ""
        _hadDBError = False

        Dim ServCmdInfo As ServerCommandInfo
        Dim col As DataColumn

        Try
            With _holdSafeHarborData

                ' Any earlier table is discarded, so the result holds only this request's rows.
                ' Columns are added in the try block, and a failure there is swallowed.
                .MasterfileData = Nothing
                .MasterfileData = New DataTable("MasterfileData")

                col = New DataColumn
                col.ColumnName = "SafeHarbor"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "Name"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "Abbrev"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "AuditID"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "AuditDate"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "AuditTime"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "SeqNo"
                ' SeqNo is numeric, so the view sorts 10 after 9, not between 1 and 2 as text
                ' would.
                col.DataType = Type.GetType("System.Double")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "OriginalSafeHarbor"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

            End With
        Catch ex As Exception

        End Try

        _numOfRecsReturned = -1

        _IsProcessing = True
        ' The get handler reads replies from _SCB.Records, so record caching is turned on.
        ' ResetRecords clears records left by earlier requests.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS

        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        ' Gets listen on NotifyReceiveComplete rather than NotifyProcessCommand, so the handler
        ' runs once the reply's records are in.
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSafeHarborMasterfile
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        'create server task & command info
        _mySocket = _MySocketProxy
        _mySocket.TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")
        ' The request payload is holdData.ToString. A non-blank SafeHarbor key in holdData also
        ' drives RecordToUpdate in the handler.
        ServCmdInfo = New ServerCommandInfo(_mySocket.TaskInfo, "08", "05", "00", "N", holdData.ToString)

        With _mySocket
            .CommandInfo = ServCmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetSafeHarborMasterfile
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        Try
            Dim strSort As String = ""
            Dim strSeq As String = ""
            Dim strSortText As String = ""
            strSort = "SeqNo"
            strSeq = " ASC"
            strSortText = "{0} {1}"

            ' String.Format with "SeqNo" and " ASC" gives "SeqNo  ASC". Rows get rising SeqNo
            ' values in arrival order, so the view keeps server order.
            _holdSafeHarborData.MasterfileData.DefaultView.Sort = String.Format(strSortText, strSort, strSeq)
        Catch ex As Exception

        End Try
        holdData = _holdSafeHarborData
        If _hadDBError Then
            holdData.DBError = _holdDBError
        End If

        Return Not _hadDBError

    End Function

    ''' <summary>
    ''' Receive-complete handler for the safe harbor get. It parses each cached record into a row of
    ''' _holdSafeHarborData.MasterfileData and clears _IsProcessing on every matching reply.
    ''' </summary>
    Private Shared Sub ProcessGetSafeHarborMasterfile(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        'process record from server if it is of interest to this function

        Dim rowX As DataRow

        If MH.strCmd = "08" And MH.strOption = "05" Then
            Dim RecArray() As String = _SCB.Records
            ' A success reply with nothing cached ends the wait with an empty table and no error.
            If RecArray(LBound(RecArray)) Is Nothing AndAlso MH.strStatus = STR_03 Then
                _IsProcessing = False
                Exit Sub
            End If

            'create new string array to hold records
            Dim ReturnedRecords() As String

            'Split records into array
            ReturnedRecords = SplitRecords(RecArray, MH.strRec_Size)

            Try
                Select Case MH.strStatus
                    Case STR_03
                        Dim recSize As Integer
                        recSize = TELTANORSystem.Databases.PERPAY.TXI_M_ACA_SAF_HARBOR.GetSize(_MySocketProxy.ServerDataType)
                        Dim objSafeHarbor As TELTANORSystem.Databases.PERPAY.TXI_M_ACA_SAF_HARBOR
                        Dim i As Int32
                        For i = 0 To UBound(ReturnedRecords)
                            objSafeHarbor = New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_SAF_HARBOR
                            ' Only the first recSize characters of each split record are parsed.
                            objSafeHarbor = objSafeHarbor.FromString(Mid(ReturnedRecords(i), 1, recSize), _MySocketProxy.ServerDataType)

                            _holdSafeHarborData.HighestSeqNum += 1

                            rowX = _holdSafeHarborData.MasterfileData.NewRow()

                            rowX("SafeHarbor") = objSafeHarbor.AcaShSafeHarbor
                            rowX("Name") = objSafeHarbor.AcaShName
                            rowX("Abbrev") = objSafeHarbor.AcaShAbbr
                            rowX("AuditID") = objSafeHarbor.AcaShAuditId
                            rowX("AuditDate") = FormatTELTANORDateString(objSafeHarbor.AcaShAuditDate, False)
                            Try
                                rowX("AuditTime") = TELTANORSystem.TELTANORNetBase.CoreRoutines.HPTimetoStr(CInt(objSafeHarbor.AcaShAuditTime), False)
                            Catch ex As Exception

                            End Try
                            ' The text value is converted to Double by the column's type when it
                            ' is stored.
                            rowX("SeqNo") = _holdSafeHarborData.HighestSeqNum.ToString
                            rowX("OriginalSafeHarbor") = objSafeHarbor.AcaShSafeHarbor
                            _holdSafeHarborData.MasterfileData.Rows.Add(rowX)
                            _holdSafeHarborData.MasterfileData.AcceptChanges()

                            Try
                                ' When the caller asked for a specific key, the parsed record is
                                ' kept as RecordToUpdate. With several records, the last one wins.
                                ' The try block covers a SafeHarbor that is Nothing, where Trim
                                ' would throw.
                                If Not _holdSafeHarborData.SafeHarbor.Trim = "" Then
                                    _holdSafeHarborData.RecordToUpdate = objSafeHarbor
                                End If
                            Catch ex As Exception

                            End Try

                        Next
                    ' Error statuses store the info text, and the rows already built are left
                    ' alone.
                    Case STR_04, "05"
                        _hadDBError = True
                        _holdDBError = strInfo
                    Case Else

                        _hadDBError = True
                        _holdDBError = strInfo

                End Select
            Catch ex As Exception

            End Try
            ' Reached on any matching reply, so the caller's wait always ends here.
            _IsProcessing = False
        End If
    End Sub

    ''' <summary>
    ''' Sends safe harbor changes built by holdData.UpdateData() with command "08" option "06". It
    ''' waits for a final status and returns True when none of the replies was an error.
    ''' </summary>
    Friend Shared Function UpdateSafeHarborMasterfile(ByRef holdData As SafeHarborData) As Boolean
        While _IsProcessing
            Application.DoEvents()
        End While

        _holdSafeHarborData = holdData
        _holdDBError = ""
        _hadDBError = False

        Dim ServCmdInfo As ServerCommandInfo

        _IsProcessing = True
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdateSafeHarborMasterfile
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        'create server task & command info
        _mySocket = _MySocketProxy
        _mySocket.TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")
        ' Option "06" must match the check in ProcessUpdateSafeHarborMasterfile, or the reply is
        ' ignored and the wait never ends from there.
        ServCmdInfo = New ServerCommandInfo(_mySocket.TaskInfo, "08", "06", "00", "N", holdData.UpdateData())

        With _mySocket
            .CommandInfo = ServCmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            Application.DoEvents()
        End While

        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdateSafeHarborMasterfile
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        holdData = _holdSafeHarborData
        If _hadDBError Then
            holdData.DBError = _holdDBError
        End If

        Return Not _hadDBError

    End Function

    ''' <summary>
    ''' Status handler for the safe harbor update. It follows the same rules as the class code
    ''' update handler, but matches option "06".
    ''' </summary>
    Private Shared Sub ProcessUpdateSafeHarborMasterfile(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        'process record from server if it is of interest to this function
        If MH.strCmd = "08" And MH.strOption = "06" Then

            Select Case MH.strStatus
                ' Interim statuses keep _IsProcessing True, so the caller keeps waiting.
                Case "01"
                    'these are informational messages
                    _IsProcessing = True
                Case "02"
                    'these are informational messages
                    _IsProcessing = True
                Case STR_03
                    _IsProcessing = False
                    _hadDBError = False
                    'no records to process
                Case STR_04
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
                Case Else

                    'stop processing and get outta here
                    _hadDBError = True
                    _holdDBError = strInfo
                    _IsProcessing = False
            End Select
        End If
    End Sub
#End Region

#Region "Offer Of Cov Masterfile"
    ''' <summary>
    ''' Loads offer of coverage records into a rebuilt MasterfileData table and sorts it by SeqNo.
    ''' It follows the same order of steps as the safe harbor get.
    ''' </summary>
    Friend Shared Function GetOfferOfCovMasterfile(ByRef holdData As OfferOfCovData) As Boolean
        While _IsProcessing
            Application.DoEvents()
        End While

        _holdOfferOfCovData = holdData
        _holdDBError = ""
        _hadDBError = False

        Dim ServCmdInfo As ServerCommandInfo
        Dim col As DataColumn

        Try
            With _holdOfferOfCovData

                ' The new table replaces the old one, so rows from an earlier load are not kept.
                .MasterfileData = Nothing
                .MasterfileData = New DataTable("MasterfileData")

                col = New DataColumn
                col.ColumnName = "OfferOfCov"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "Name"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "Abbrev"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "AuditID"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "AuditDate"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "AuditTime"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "SeqNo"
                col.DataType = Type.GetType("System.Double")
                .MasterfileData.Columns.Add(col)

                col = New DataColumn
                col.ColumnName = "OriginalOfferOfCov"
                col.DataType = Type.GetType("System.String")
                .MasterfileData.Columns.Add(col)
            End With
        Catch ex As Exception

        End Try

        _numOfRecsReturned = -1

        _IsProcessing = True
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS

        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetOfferOfCovMasterfile
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        'create server task & command info
        _mySocket = _MySocketProxy
        _mySocket.TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")
        ' The option code here is the constant STR_03. The handler matches on the same constant,
        ' so the two must stay in step.
        ServCmdInfo = New ServerCommandInfo(_mySocket.TaskInfo, "08", STR_03, "00", "N", holdData.ToString)

        With _mySocket
            .CommandInfo = ServCmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Ends when ProcessGetOfferOfCovMasterfile clears _IsProcessing, or through whatever
        ' HandleTimeout does.
        While _IsProcessing
            Application.DoEvents()
        End While

        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetOfferOfCovMasterfile
        Catch ex As Exception

        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        Try
            Dim strSort As String = ""
            Dim strSeq As String = ""
            Dim strSortText As String = ""
            strSort = "SeqNo"
            strSeq = " ASC"
            strSortText = "{0} {1}"

            ' The sort is set on the default view, so the table's row order itself is unchanged.
            _holdOfferOfCovData.MasterfileData.DefaultView.Sort = String.Format(strSortText, strSort, strSeq)
        Catch ex As Exception

        End Try
        holdData = _holdOfferOfCovData
        If _hadDBError Then
            holdData.DBError = _holdDBError
        End If

        Return Not _hadDBError

    End Function

    ''' <summary>
    ''' Receive-complete handler for the offer of coverage get. It turns cached records into table
    ''' rows and sets RecordToUpdate when the caller named a key.
    ''' </summary>
    Private Shared Sub ProcessGetOfferOfCovMasterfile(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        'process record from server if it is of interest to this function

        Dim rowX As DataRow

        ' STR_03 is compared here as an option code, separately from its use below as a status
        ' code.
        If MH.strCmd = "08" And MH.strOption = STR_03 Then
            Dim RecArray() As String = _SCB.Records
            ' An empty cache on a success reply ends the wait with no rows and no error, so the get
            ' reports success. An error reply goes on to store its text below.
            If RecArray(LBound(RecArray)) Is Nothing AndAlso MH.strStatus = STR_03 Then
                _IsProcessing = False
                Exit Sub
            End If

            'create new string array to hold records
            Dim ReturnedRecords() As String
            'Split records into array
            ReturnedRecords = SplitRecords(RecArray, MH.strRec_Size)

            Try
                Select Case MH.strStatus
                    Case STR_03
                        Dim recSize As Integer
                        recSize = TELTANORSystem.Databases.PERPAY.TXI_M_ACA_OFF_OF_COV.GetSize(_MySocketProxy.ServerDataType)
                        Dim objOfferOfCov As TELTANORSystem.Databases.PERPAY.TXI_M_ACA_OFF_OF_COV
                        Dim i As Int32
                        ' Rows are added in split order, each with the next sequence number.
                        For i = 0 To UBound(ReturnedRecords)
                            objOfferOfCov = New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_OFF_OF_COV
                            objOfferOfCov = objOfferOfCov.FromString(Mid(ReturnedRecords(i), 1, recSize), _MySocketProxy.ServerDataType)

                            _holdOfferOfCovData.HighestSeqNum += 1

                            rowX = _holdOfferOfCovData.MasterfileData.NewRow()

                            rowX("OfferOfCov") = objOfferOfCov.AcaOcOfferOfCov
                            rowX("Name") = objOfferOfCov.AcaOcName
                            rowX("Abbrev") = objOfferOfCov.AcaOcAbbr
                            rowX("AuditID") = objOfferOfCov.AcaOcAuditId
                            rowX("AuditDate") = FormatTELTANORDateString(objOfferOfCov.AcaOcAuditDate, False)
                            Try
                                rowX("AuditTime") = TELTANORSystem.TELTANORNetBase.CoreRoutines.HPTimetoStr(CInt(objOfferOfCov.AcaOcAuditTime), False)
                            Catch ex As Exception

                            End Try
                            ' SeqNo continues from the caller's HighestSeqNum, and the count is
                            ' not reset by the get.
                            rowX("SeqNo") = _holdOfferOfCovData.HighestSeqNum.ToString
                            rowX("OriginalOfferOfCov") = objOfferOfCov.AcaOcOfferOfCov
                            _holdOfferOfCovData.MasterfileData.Rows.Add(rowX)
                            _holdOfferOfCovData.MasterfileData.AcceptChanges()

                            Try
                                ' A blank or Nothing OfferOfCov leaves RecordToUpdate untouched.
                                ' Otherwise the last parsed record is kept.
                                If Not _holdOfferOfCovData.OfferOfCov.Trim = "" Then
                                    _holdOfferOfCovData.RecordToUpdate = objOfferOfCov
                                End If
                            Catch ex As Exception

                            End Try

                        Next
                    ' Error replies store the info text so the get returns False with DBError set.
                    Case STR_04, "05"
                        _hadDBError = True
                        _holdDBError = strInfo
                    Case Else

                        _hadDBError = True
                        _holdDBError = strInfo

                End Select
            Catch ex As Exception

            End Try
            ' Cleared after any matching reply, including ones whose parsing threw.
            _IsProcessing = False

        End If
    End Sub

#End Region

End Class
