' Turns server requests over a socket proxy into blocking calls. Each request method sets the
' shared callback object EntryPoint._SCB to cache records, attaches a receive-complete handler and
' HandleTimeout, sends a task and command, then pumps Windows messages with DoEvents until a
' shared busy flag is cleared. The matching handler parses the cached fixed-width records into a
' shared result field, detaches itself and clears the flag; HandleTimeout clears the flags when
' the server does not answer. Because flags and results are shared fields, one request at a time
' can be relied on, and each caller reads its answer from the field its handler filled.
' UpdateUploadData packs DataTable rows into fixed-width batches of up to 15 records and sends
' each batch through UpdateRetUpdateData.
Partial Public NotInheritable Class GlobalServerCalls

  ''' <summary>
  ''' Shared busy flag. It is set before a request is sent, the wait loops spin on it, and the
  ''' handlers or HandleTimeout clear it to release the waiting caller.
  ''' </summary>
  Public Shared _IsProcessing As Boolean
  ''' <summary>
  ''' Used only by GetM_RCA_PSEUDOCODEs. It is true from the moment of sending until
  ''' ProcessGetM_RCA_PSEUDOCODEs accepts a matching reply or HandleTimeout runs.
  ''' </summary>
  Private Shared _IsSearching As Boolean
  Private Shared _ProgOption As TELTANORSystem.Databases.PERPAY.PROG_OPTION

  ''' <summary>
  ''' ProcessAllSalaryScheduleRecords writes this only when its parsing finishes without an
  ''' exception.
  ''' </summary>
  Private Shared _LastMessageHeader As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET

  Private Shared _PCSchedule As TELTANORSystem.Databases.PERPAY.D_PC_SCHEDULE

  Private Shared _PERSLoadHistoryRecords() As String
  Private Shared _STRSLoadHistoryRecords() As String
  Private Shared _mySocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
  Private Shared _numOfRecsReturned As Integer
  ''' <summary>
  ''' UpdateUploadData stores the caller's object here and hands back whatever this field refers to
  ''' once all batches are sent.
  ''' </summary>
  Private Shared _holdRetUploadData As RetUploadData
  Private Shared _holdTransInfoData As TransInfoData
  Private Shared _holdCoveredUploadData As CoveredUploadData
  Private Shared _holdThe1095CData As The1095CData
  Private Shared _holdThe1095ALEData As The1095ALEData
  Private Shared _holdClassCodeData As ClassCodeData
  Private Shared _holdSafeHarborData As SafeHarborData
  Private Shared _holdOfferOfCovData As OfferOfCovData

  '' Added for OARS
  Private Const STR_03 As String = "03"
  ''' <summary>
  ''' Handlers read status STR_03 as records returned and STR_04 as a reply without records. STR_03
  ''' also serves as the command code of the pseudocode request, and STR_11/STR_26 are the command
  ''' and option of the EID code table request.
  ''' </summary>
  Private Const STR_04 As String = "04"
  Private Const STR_11 As String = "11"
  Private Const STR_26 As String = "26"


#Region "Contract Changes"

  Private Shared _GetM_RCA_PSEUDOCODEResult As TELTANORSystem.Databases.RETSYS.M_RCA_PSEUDOCODE
  Private Shared _GetM_RCA_PSEUDOCODEResults As TELTANORSystem.Databases.RETSYS.M_RCA_PSEUDOCODE()
  ''' <summary>
  ''' Cleared at the start of each pseudocode request. It then receives either the server's info
  ''' text on status STR_04 or the message of an exception raised while parsing.
  ''' </summary>
  Public Shared _GetM_RCA_PSEUDOCODEResultErrorMsg As String

  ''' <summary>
  ''' GetEIDCodeTable replaces this with a new table on each call, and ProcessGetEIDCodeTable fills
  ''' it.
  ''' </summary>
  Private Shared _GetEIDCodeTableResult As EIDCodeValueTable

#End Region

  Private Shared _holdDBError As String = ""
  Private Shared _hadDBError As Boolean = False
  Private Shared _MultiDistCall As Boolean = False



  'added for runtime access vb.net
  Private Sub New()
  End Sub


#Region "Locally Accessed Functions"

  ''----------------------------------------------------------------------------------------------------------------
  '' Function: GetAllSalarySchedules()
  ''
  '' Summary: This function retrieves All SalarySchedules for the District's ID Codes.
  ''
  '' Parameters:
  ''      SearchSocket : Option Scoket     : // Socket for Processing the Server Requests
  ''
  ''
  '' RAE 11676 - New function to always get Salary Schedules for a specific district.
  ''
  ''----------------------------------------------------------------------------------------------------------------
  Friend Shared Function GetAllSalarySchedules(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy,
                                               ByVal District As String,
                                               ByVal Year As String,
                                               ByVal Mode As modGlobal.PlacementMode) As SalarySchedule()
    Dim oSearchParms As String
    Dim oTaskInfo As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo


    Try
      ' If district, year and mode all match the last request, the cached array is returned
      ' without contacting the server. An exception from the comparison just falls through to a
      ' new request.
      If _SalScheduleDist = District And _SalScheduleYear = Year And _SalScheduleMode = Mode Then
        GetAllSalarySchedules = _SalSchedule
        Exit Function
      End If
    Catch ex As Exception
      'Pass through
    End Try


    ' This is the same preparation every request in this class does before attaching its handler:
    ' cache records, reset the record buffer and suppress status.
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True


    ' Cleared before sending, so an early exit in the handler or a timeout leaves Nothing as the
    ' result, and the key is then dropped below.
    _SalSchedule = Nothing

    oSearchParms = ""

    Try
      ' Builds a 55-character block. Positions 1-2 hold the district padded to two digits ("7"
      ' becomes "07"), 3-4 the year, 5 the mode flag ("2" Enhanced, "1" otherwise), and the rest
      ' are spaces. Mid never lengthens the block, so a longer value keeps only its first
      ' characters. A Nothing District throws here, and the later fields stay blank.
      oSearchParms = oSearchParms.PadRight(55, " "c)
      Mid(oSearchParms, 1, 2) = District.PadLeft(2, "0")
      Mid(oSearchParms, 3, 2) = Year

      If Mode = PlacementMode.Enhanced Then
        Mid(oSearchParms, 5, 1) = "2" 'Enhanced
      Else
        Mid(oSearchParms, 5, 1) = "1" 'Standard
      End If

    Catch ex As Exception
      'Pass Through
    End Try

    ' The cache key is stored before the request is sent. A later call with the same key returns
    ' whatever this request leaves in _SalSchedule, unless that is Nothing.
    _SalScheduleDist = District
    _SalScheduleYear = Year
    _SalScheduleMode = Mode

    ' The handler is attached before the flag is set and the command sent. It matches replies on
    ' command "12" option "01", the pair sent here.
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAllSalaryScheduleRecords
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    _IsProcessing = True
    oTaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "PCTSUB", "GENERAL")
    SearchSocket.SendCommand(oTaskInfo, New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(oTaskInfo, "12", "01", "00", "N", oSearchParms))

    ' This loop has no limit of its own; it ends only when ProcessAllSalaryScheduleRecords or
    ' HandleTimeout clears _IsProcessing.
    Do While _IsProcessing = True
      System.Windows.Forms.Application.DoEvents()
    Loop

    ' Dropping the key makes the next call with the same arguments ask the server again, instead
    ' of returning this empty result from the cache.
    If _SalSchedule Is Nothing Then
      _SalScheduleDist = Nothing
    End If

    GetAllSalarySchedules = _SalSchedule
  End Function ' GetAllSalarySchedules

  ''' <summary>
  ''' A reply with any other command or option is ignored, so this handler stays attached and the
  ''' caller keeps waiting.
  ''' </summary>
  Private Shared Sub ProcessAllSalaryScheduleRecords(sender As Object,
                                                     ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET,
                                                     ByVal strInfo As String,
                                                     ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
    Dim strRecs() As String

    If MH.strCmd = "12" And MH.strOption = "01" Then
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAllSalaryScheduleRecords
      RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

      Dim Records() As String = EntryPoint._SCB.Records

      ' An empty first cached record counts as no data. The result stays Nothing and the wait is
      ' released.
      If Records(LBound(Records)) Is Nothing Then
        _SalSchedule = Nothing
        _IsProcessing = False
        Exit Sub
      End If

      strRecs = SplitRecords(Records, CInt(MH.strRec_Size))

      Try
        Select Case MH.strStatus
          Case STR_03
            ' Only the first 89 characters of each record are read. District is at 1-2, year at
            ' 3-4, schedule at 5-6, model at 7-8, a 30-character name at 9-38 and the type at 39;
            ' for example "0724..." gives district "07" and year "24".
            Dim LOADRECORDDETAILS As Integer = 89
            ReDim _SalSchedule(UBound(strRecs))

            For iRecCtr As Integer = 0 To UBound(strRecs)
              Dim tempString As String

              tempString = Mid(strRecs(iRecCtr), 1, LOADRECORDDETAILS)
              _SalSchedule(iRecCtr).District = Mid(tempString, 1, 2)
              _SalSchedule(iRecCtr).Year = Mid(tempString, 3, 2)
              _SalSchedule(iRecCtr).ScheduleNumber = Mid(tempString, 5, 2)
              _SalSchedule(iRecCtr).ModelNumber = Mid(tempString, 7, 2)
              _SalSchedule(iRecCtr).Name = Mid(tempString, 9, 30)
              _SalSchedule(iRecCtr).Type = Mid(tempString, 39, 1)
            Next iRecCtr

          ' Status "05", or any status not listed, leaves _SalSchedule as the Nothing set before
          ' sending.
          Case STR_04
            _SalSchedule = Nothing

          Case "05"

        End Select

        _LastMessageHeader = MH

      Catch ex As Exception
        _SalSchedule = Nothing
      End Try
      ' Cleared only after parsing, so the waiting caller never reads a half-filled array.
      _IsProcessing = False
    End If

  End Sub

#End Region

#Region "M_RCA_PSEUDOCODE WebService Function"

  Public Shared Function GetM_RCA_PSEUDOCODEs(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, parms As M_RCA_PSEUDOCODESearchParms) As TELTANORSystem.Databases.RETSYS.M_RCA_PSEUDOCODE()
    Dim OARS As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo

    ' Returns Nothing at once if any request is in flight, rather than waiting as GetEIDCodeTable
    ' does.
    If _IsProcessing = True Or _IsSearching = True Then
      Return Nothing
    End If

    Try
      Dim strParms As String = parms.AsString
      EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
      EntryPoint._SCB.ResetRecords()
      EntryPoint._SCB.SuppressStatus = True

      ' The handler is removed before it is added, so at most one copy is attached. This matters
      ' because the handler stays attached after a mismatched reply, and HandleTimeout does not
      ' detach it.
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetM_RCA_PSEUDOCODEs
      AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetM_RCA_PSEUDOCODEs
      RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
      AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

      ' The first loop below waits on _IsSearching until the handler accepts a reply. The handler
      ' then sets _IsProcessing for the time it spends parsing, which the second loop waits out.
      _IsProcessing = False
      _IsSearching = True

      ' Starts as a one-element array of the type's default value, so with no data, status STR_04
      ' or a timeout the caller gets that array rather than Nothing.
      ReDim _GetM_RCA_PSEUDOCODEResults(0)
      _GetM_RCA_PSEUDOCODEResult = Nothing
      _GetM_RCA_PSEUDOCODEResultErrorMsg = ""
      OARS = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRCART", "GENERAL")
      ' Command STR_03 with option "13" on HRE.HRCART.GENERAL is exactly what the handler's
      ' mhCheck string expects.
      Dim OARSsci As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(OARS, STR_03, "13", "01", "N", strParms)
      SearchSocket.SendCommand(OARS, OARSsci)

      'RAE 12700 Error - Control did not return to .aspx page 
      'so page kept processing and resent request causing excessive load on server
      Do While _IsSearching
        System.Windows.Forms.Application.DoEvents()
      Loop

      Do While _IsProcessing = True
        System.Windows.Forms.Application.DoEvents()
      Loop
    Catch
    End Try

    ' Any exception caught above still returns whatever the results array held at that moment.
    GetM_RCA_PSEUDOCODEs = _GetM_RCA_PSEUDOCODEResults
  End Function ' GetM_RCA_PSEUDOCODEs

  Private Shared Sub ProcessGetM_RCA_PSEUDOCODEs(sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
    Dim mhCheck As String = "HRE.HRCART.GENERAL.03.13"


    ' Builds "app.module.task.cmd.option" from the trimmed header fields and compares it with
    ' mhCheck.
    If MH.strTask_App.Trim & "." & MH.strTask_Module.Trim & "." & MH.strTask_Task.Trim & "." & MH.strCmd & "." & MH.strOption <> mhCheck Then
      'Somehow a different cal slipped through and was caught since we do not remove the handler
      Exit Sub
    End If

    Try
      _IsProcessing = True
      _IsSearching = False
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetM_RCA_PSEUDOCODEs
      RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

      Dim Records() As String = EntryPoint._SCB.Records

      ' Leaving here still runs the Finally block, which clears _IsProcessing and keeps the
      ' one-element default results.
      If Records(0) Is Nothing Then
        Exit Sub
      End If
      Select Case MH.strStatus
        Case STR_03
          Dim recs() As String = modGlobal.SplitRecords(Records, CInt(MH.strRec_Size))
          ReDim _GetM_RCA_PSEUDOCODEResults(recs.Length - 1)
          For i As Integer = 0 To recs.Length - 1
            _GetM_RCA_PSEUDOCODEResult = Nothing
            ' Each record is parsed using the server data type reported by
            ' EntryPoint._MySocketProxy.
            _GetM_RCA_PSEUDOCODEResult = _GetM_RCA_PSEUDOCODEResult.FromString(recs(i), EntryPoint._MySocketProxy.ServerDataType)
            _GetM_RCA_PSEUDOCODEResults(i) = _GetM_RCA_PSEUDOCODEResult
          Next
        Case STR_04
          _GetM_RCA_PSEUDOCODEResultErrorMsg = strInfo
      End Select
    Catch ee As Exception
      _GetM_RCA_PSEUDOCODEResultErrorMsg = ee.Message
    Finally
      ' Runs on every path, including exceptions, so the caller's second wait loop always ends
      ' once a matching reply arrives.
      _IsProcessing = False
    End Try


  End Sub ' ProcessGetM_RCA_PSEUDOCODEs

#End Region

#Region "Wrapper EIDCodeValueTable Methods"

  ''' <summary>
  ''' Non-event-handler based server service call used to fetch the EMPIDCode Tales for a District in
  ''' the EMPIDCode table
  ''' </summary>
  ''' <param name="SearchSocket">Socket used to communicate to the server</param>
  ''' <param name="parms">request parameters</param>
  ''' <returns>Table of all EMPIDCodes (Keyed by District, EID Code, Effective Date)</returns>
  ''' <remarks>Uses PXMN 11.26.03 even though the name is "Get EID Codes Table"</remarks>
  Public Shared Function GetEIDCodeTable(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, parms As GetEMPIDRequest) As EIDCodeValueTable
    ' Waits for any request already in flight to finish before preparing this one; _IsSearching is
    ' not checked.
    While _IsProcessing
      System.Windows.Forms.Application.DoEvents()
    End While
    Dim requestParms As String = parms.ToString
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    _IsProcessing = True
    ' A new empty table each call, so no records, status STR_04 or a timeout all return an empty
    ' table rather than Nothing.
    _GetEIDCodeTableResult = New EIDCodeValueTable
    Dim OARS As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo
    Dim sci As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo
    OARS = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRPXMN", "GENERAL")
    ' Task HRE.HRPXMN.GENERAL with command "11" and option "26".
    sci = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(OARS, STR_11, STR_26, "00", "Y", requestParms)
    SearchSocket.SendCommand(OARS, sci)

    Do While _IsProcessing
      System.Windows.Forms.Application.DoEvents()
    Loop
    GetEIDCodeTable = _GetEIDCodeTableResult
  End Function

  ''' <summary>
  ''' Server Socket Callback Handler for GetEIDCodesTable(ByRef SearchSocket As TELTANORSocketProxy,parms as GetEIDCodeRequest) As EIDCodeValueTable
  ''' Handles either an answer or an acknowledgement
  ''' </summary>
  ''' <param name="sender">object that sent the event... ignored</param>
  ''' <param name="MH">Socket's message header object... Status-Checked</param>
  ''' <param name="strInfo">Unused parsed record string since response set is received, parsed, and put in local DBTable object</param>
  ''' <param name="ServerReqStatus">the socket's internal object unpacked from MH but not used here</param>
  ''' <remarks></remarks>
  Private Shared Sub ProcessGetEIDCodeTable(sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
    ' The message header is not checked, so the first receive-complete after sending is taken as
    ' the reply. Detaching first keeps a later reply from entering this handler again.
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
      RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
      Select Case MH.strStatus
        Case STR_03
          Dim Records() As String = EntryPoint._SCB.Records
          ' Both a missing record array and an empty first record end the request with the empty
          ' table.
          If Records Is Nothing Then
            _IsProcessing = False
            Exit Sub
          End If
          If Records(LBound(Records)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
          End If
          _GetEIDCodeTableResult.Parse(Records)
          _IsProcessing = False
        Case STR_04
          _IsProcessing = False
      End Select
    Catch ex As Exception
    Finally
      ' Detaches again in its own Try and clears _IsProcessing on every path. The outer empty
      ' Catch swallows parse errors, so the caller just gets whatever the table held.
      Try
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

      Catch subex As Exception

      End Try
      EntryPoint._MySocketProxy.ResetServerRespondFlag(True)
      _IsProcessing = False
    End Try
  End Sub

#End Region

#Region "GENERAL PURPOSE FUNCTION(S)"

  ''----------------------------------------------------------------------------------------------------------------
  '' Function: HandleTimeout()
  ''
  '' Summary: This function is a general purpose function with the sole purpose of resetting _IsProcessing
  ''          and _IsSearching to False following a server timeout.
  ''
  ''----------------------------------------------------------------------------------------------------------------
  Private Shared Sub HandleTimeout(sender As Object)
    Try
      RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessUpdateRetUpdateData
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetTransInfoData
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessUpdateCoveredUpdateData
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGet1095CData
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessUpdate1095CData
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGet1095ALEData
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessUpdate1095ALEData
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAllSalaryScheduleRecords
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessUpdateOfferOfCovMasterfile
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetSafeHarborMasterfile
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetClassCodeMasterfile
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    Catch ex As Exception

    End Try
    ' Clearing these ends whichever wait loop is running.
    _IsProcessing = False
    _IsSearching = False

  End Sub


  ''' <summary>
  ''' The boiler plate record-spliting method for ARF processing data
  ''' </summary>
  ''' <param name="A">Raw string from the server's ARF socket code</param>
  ''' <param name="reclen">length of each record since AA Manager always concatenates them together and removes separators</param>
  ''' <param name="IncludeEmptyRecords">Optional parameter to include empty records.If left blank, they are ignored.</param>
  ''' <returns></returns>
  ''' <remarks>Today, this is Copied everywhere, breaking best practices, but it always worked, so don;t fix what 
  ''' "isn't broke"</remarks>
  Private Shared Function SplitRecords(ByVal A() As String, ByVal reclen As Integer, Optional ByVal IncludeEmptyRecords As Boolean = False) As String()
    Dim icount As Integer
    Dim position As Integer
    Dim RecCount As Integer = 0
    Dim strReturn() As String = Nothing

    If A Is Nothing Then Return Nothing

    For i As Integer = 0 To UBound(A)
      ' Empty and Nothing entries are skipped by default; with IncludeEmptyRecords True, an empty
      ' string still adds no pieces because its length is zero.
      If (IncludeEmptyRecords = False And String.IsNullOrEmpty(A(i))) Then Continue For
      position = 1
      For icount = 0 To CInt(A(i).Length / reclen) - 1
        RecCount += 1
        ' The array grows by one slot per piece, keeping pieces in input order across all entries.
        ReDim Preserve strReturn(RecCount - 1)
        Call Mid(A(i), position, reclen)
        strReturn(RecCount - 1) = Mid(A(i), position, reclen)
        position = position + reclen
      Next icount
    Next

    Return strReturn
  End Function


#End Region

  Friend Shared Function UpdateUploadData(ByRef holdData As RetUploadData) As Boolean
    Dim bResult As Boolean
    Dim strUpdate As String
    Dim recCount As Integer
    Dim bBatchFailed As Boolean = False

    Try
      _holdRetUploadData = holdData
      bResult = False

      ' Every row's ErrorMessages is reset to a single space before sending. A row where this
      ' fails is skipped without stopping the loop.
      For Each dr As DataRow In holdData.RetDetailTable.Rows
        Try
          dr("ErrorMessages") = " "
        Catch ex As Exception

        End Try
      Next
      ' Commits the cleared messages so they do not remain as pending row changes.
      holdData.RetDetailTable.AcceptChanges()

      ' The 23-character batch header holds the record count at positions 1-2 and a change-mode
      ' flag at position 3, "Y" for Change and "N" otherwise.
      strUpdate = Space(23)
      If holdData.UpdateMode = RetUploadData.UploadMode.Change Then
        Mid(strUpdate, 3, 1) = "Y"
      Else
        Mid(strUpdate, 3, 1) = "N"
      End If

      recCount = 0
      For Each row As DataRow In holdData.RetDetailTable.Rows
        recCount += 1
        ' The 19-character key holds district padded to three digits ("7" becomes "007") at 1-3,
        ' EmpID at 4-13, year at 14-17 and PlanStart at 18-19. It is followed by twelve
        ' CreateLineForMonth segments and 20 spaces.
        Dim strRec As String = Space(19)
        Mid(strRec, 1, 3) = row("District").ToString.PadLeft(3, "0"c)
        Mid(strRec, 4, 10) = row("EmpID").ToString
        Mid(strRec, 14, 4) = row("Year").ToString
        Mid(strRec, 18, 2) = row("PlanStart").ToString

        For iMonth As Integer = 1 To 12
          strRec &= CreateLineForMonth(iMonth, row)
        Next iMonth

        strRec &= Space(20)
        strUpdate &= strRec

        ' A full batch is sent at 15 records. For example, 32 rows are sent as batches counted
        ' "15", "15" and "02".
        If recCount = 15 Then
          Mid(strUpdate, 1, 2) = "15"
          ' A failure in any batch sent makes the result False. With no rows nothing is sent, and
          ' the result is False.
          bResult = UpdateRetUpdateData(strUpdate)
          If Not bResult Then bBatchFailed = True
          recCount = 0
          strUpdate = Space(23)
          If holdData.UpdateMode = RetUploadData.UploadMode.Change Then
            Mid(strUpdate, 3, 1) = "Y"
          Else
            Mid(strUpdate, 3, 1) = "N"
          End If
        End If
      Next

      ' Sends the final partial batch with its count padded to two digits.
      If recCount <> 0 Then
        Mid(strUpdate, 1, 2) = recCount.ToString.PadLeft(2, "0"c)
        bResult = UpdateRetUpdateData(strUpdate)
        If Not bResult Then bBatchFailed = True
      End If

      holdData = _holdRetUploadData
      ' True only when at least one batch was sent and none failed. An exception instead records
      ' its message in holdData.DBError and leaves the result False.
      UpdateUploadData = bResult And Not bBatchFailed
    Catch ex As Exception
      If holdData IsNot Nothing Then
        holdData.DBError = ex.Message
      End If
    End Try
  End Function ' UpdateUploadData


  Private Shared _booMetaDataSetup As Boolean = False

End Class ' GlobalServerCalls
