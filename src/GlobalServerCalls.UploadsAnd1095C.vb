' Builds fixed-width text records from upload and 1095-C data and exchanges them with the server
' through the shared socket proxy. Each server call follows the same sequence. It waits until the
' shared _IsProcessing flag is clear, resets the shared error fields, attaches a reply handler and
' a timeout handler to _SCB, and sends a command. It then pumps messages until a handler clears
' the flag, detaches the handlers and copies any error text onto the caller's data object. The
' reply handlers read a status code and fixed-size records from each reply, writing per-employee
' messages into detail tables or loading 1095-C record data, and UpdateUploadData splits detail
' rows into batches of 40 before each send.
Imports TELTANORSystem.TELTANORNetBase
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Controls.TELTANORTextBoxControl
Imports TELTANORSystem.GUI.Forms
Imports TELTANORSystem.Utilities
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORNetConstants

Partial Public NotInheritable Class GlobalServerCalls

    ''' <summary>
    ''' Builds one 41-character month segment from the row columns whose names are
    ''' GetMonthName(pMonth) followed by a suffix. Each field has its own Try, so a missing column
    ''' or bad value blanks only that field. The result is always 41 characters because the Mid
    ''' statement overwrites in place and never changes the string length, and values longer than a
    ''' field are cut off at its width.
    ''' </summary>
    Private Shared Function CreateLineForMonth(pMonth As Int32, row As DataRow) As String

        ' The line starts as all spaces, so fields that fail or are shorter than their slot stay
        ' blank-padded.
        Dim ResultString As String = Space(41) '41 characters per line

        Try
            Dim theMonth As String = GetMonthName(pMonth)
            ' FTE is usually decimal(5,2) Value
            ' Box15Amount is usually a decimal(9,2) Value
            Dim moneyBox14 As New TELTANORMoneyTextBoxControl
            ' The money controls serve only as formatters: setting Text and reading FormattedValue
            ' gives the number without dollar sign or commas at the set precision. This one
            ' formats Box15Amount with 2 decimals.
            moneyBox14.DisplayZeroWhenEmpty = False
            moneyBox14.DisplayDollarSign = False
            moneyBox14.DisplayCommas = False
            moneyBox14.MoneyPrecision = 2
            moneyBox14.AllowNegativeNumbers = True

            Dim moneyFTE As New TELTANORMoneyTextBoxControl
            moneyFTE.DisplayZeroWhenEmpty = False
            moneyFTE.DisplayDollarSign = False
            moneyFTE.DisplayCommas = False
            ' FTE is formatted at four decimal places and then left-padded with zeros to 12
            ' columns.
            moneyFTE.MoneyPrecision = 4
            moneyFTE.AllowNegativeNumbers = True

            ' Columns 1,2
            Try
                ' Mid writes at most the field width, so a flag value longer than 2 characters is
                ' truncated.
                Mid(ResultString, 1, 2) = row(theMonth & "UpdateFlag").ToString.PadRight(2, CChar(" "))
            Catch ex As Exception
            End Try

            ' Columns 3,4
            Try
                Mid(ResultString, 3, 2) = row(theMonth & "Box14").ToString.PadRight(2, CChar(" "))
            Catch ex As Exception
            End Try

            ' Columns 5-16 Numeric
            Try
                ' A blank amount stays blank instead of becoming zeros; otherwise the formatted
                ' value is right-aligned in columns 5-16 with leading zeros.
                If row(theMonth & "Box15Amount").ToString.Trim = "" Then
                    Mid(ResultString, 5, 12) = Space(12)
                Else
                    CType(moneyBox14, TextBox).Text = row(theMonth & "Box15Amount").ToString.Trim()
                    Mid(ResultString, 5, 12) = moneyBox14.FormattedValue.PadLeft(12, "0"c)
                End If
            Catch ex As Exception
                ' Any failure in this field, including one from the formatter, explicitly blanks
                ' the 12 columns.
                Mid(ResultString, 5, 12) = Space(12)
            End Try

            ' Columns 17-22 Character
            Try
                Mid(ResultString, 17, 6) = row(theMonth & "Box15Table").ToString.PadRight(6, CChar(" "))
            Catch ex As Exception
            End Try

            ' Columns 23-34 Numeric
            Try
                If row(theMonth & "Box15FTE").ToString.Trim = "" Then
                    Mid(ResultString, 23, 12) = Space(12)
                Else
                    ' Text that is not numeric is never given to the formatter and leaves columns
                    ' 23-34 blank.
                    If IsNumeric(row(theMonth & "Box15FTE").ToString.Trim) Then
                        CType(moneyFTE, TextBox).Text = row(theMonth & "Box15FTE").ToString.Trim()
                        Mid(ResultString, 23, 12) = moneyFTE.FormattedValue.PadLeft(12, "0"c)
                    Else
                        Mid(ResultString, 23, 12) = Space(12)
                    End If
                End If
            Catch ex As Exception
                Mid(ResultString, 23, 12) = Space(12)
            End Try

            ' Columns 35-36 Character
            Try
                Mid(ResultString, 35, 2) = row(theMonth & "Box16").ToString.PadRight(2, CChar(" "))
            Catch ex As Exception
            End Try

            ' Column 37 - 41 Character
            Try
                ' Columns that a short value does not cover keep the initial spaces.
                Mid(ResultString, 37, 5) = row(theMonth & "Box17").ToString.PadRight(2, CChar(" "))
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try

        ' After an outer failure this still returns the line, holding whatever fields were written
        ' up to that point.
        Return ResultString

    End Function

    ''' <summary>
    ''' Sends holdData as command STR_03 option "01" and blocks until ProcessUpdateRetUpdateData
    ''' ends the exchange. It returns True when no error status came back. _holdRetUploadData must
    ''' already reference the upload data, because both the handler and the error copy at the end
    ''' write to it.
    ''' </summary>
    Private Shared Function UpdateRetUpdateData(ByRef holdData As String) As Boolean

        ' Waits for any other server call still in progress, since every call shares
        ' _IsProcessing, _SCB and _mySocket; DoEvents keeps the message loop running during the
        ' wait.
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        ' The error fields are reset before the flag is raised, so an earlier call's error cannot
        ' leak into this result.
        _holdDBError = ""
        _hadDBError = False

        _IsProcessing = True

        '///////////////////////////////////////
        ' Set the CallBack Information
        '///////////////////////////////////////
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        ' Handlers are attached for this call only and removed afterwards. Attaching the same
        ' handler again without removing it would make it run once per registration.
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdateRetUpdateData
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _mySocket = _MySocketProxy

        _mySocket.TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")

        With _mySocket
            .CommandInfo = New ServerCommandInfo(_mySocket.TaskInfo, STR_03, "01", "00", "N", holdData)
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' This loop ends only when the reply handler or the timeout handler sets _IsProcessing to
        ' False.
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        Try
            ' Removal is wrapped in Try so a failure here cannot stop the result from being
            ' returned.
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdateRetUpdateData
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        ' Copies the server's error text onto the upload data, where the caller can read it after
        ' a False result.
        If _hadDBError Then
            _holdRetUploadData.DBError = _holdDBError
        End If

        Return Not _hadDBError

    End Function

    ''' <summary>
    ''' Handles only replies to STR_03 option "01". Statuses "01" and "02" keep the caller waiting,
    ''' "03" ends it successfully, and "04" or any other status ends it with strInfo kept as the
    ''' error text.
    ''' </summary>
    Private Shared Sub ProcessUpdateRetUpdateData(ByVal sender As System.Object,
                                          ByRef MH As MessageHeaderNET,
                                          ByVal strInfo As String,
                                          ByVal ServerReqStatus As ServerRequestStatus)
        If MH.strCmd = STR_03 And MH.strOption = "01" Then

            Dim RecSize As Integer = CInt(MH.strRec_Size)
            Dim NumRecs As Integer = CInt(MH.strNum_Recs)

            Select Case MH.strStatus
                ' "01" keeps the wait loop going without delivering data.
                Case "01" '100-Continue Input
                    _IsProcessing = True

                Case "02" '200-OK
                    ' "02" delivers records, but the exchange is not finished; only "03" or an
                    ' error status releases the caller.
                    _IsProcessing = True
                    If NumRecs > 0 Then
                        Dim i As Int32 = 1
                        Dim CurPos As Int32 = 1
                        For i = 1 To NumRecs
                            Try
                                ' Each reply record is RecSize characters long: a 10-character
                                ' EmpID followed by 80 characters of message. For example, with
                                ' RecSize 90 and three records, they start at positions 1, 91 and
                                ' 181.
                                Dim EmpID As String = Mid(strInfo, CurPos, 10)
                                Dim theError As String = Mid(strInfo, CurPos + 10, 80)
                                CurPos = CurPos + RecSize
                                'Find the detail using Emp ID

                                Dim theDetail() As DataRow = _holdRetUploadData.RetDetailTable.Select("EmpID='" & EmpID.Trim.Replace("'", "''") & "'")
                                ' Quotes in the ID are doubled so the filter expression stays
                                ' valid. Only the first matching row receives the message, and an
                                ' ID with no matching row is ignored.
                                If theDetail.Length <> 0 Then
                                    theDetail(0)("ErrorMessages") = theError
                                End If
                            Catch ex As Exception
                            End Try
                        Next i
                    End If
                Case "03"
                    _IsProcessing = False
                    _hadDBError = False
                Case "04"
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
    ''' Sends every RetDetailTable row to the server in fixed-width batches and collects the
    ''' per-employee messages the server returns into each row's ErrorMessages.
    ''' _holdCoveredUploadData is pointed at holdData first because UpdateCoveredUpdateData and its
    ''' reply handler write to it.
    ''' </summary>
    Friend Shared Function UpdateUploadData(ByRef holdData As CoveredUploadData) As Boolean

        Try
            _holdCoveredUploadData = holdData
            Dim thereWasAnErr As Boolean = False
            Dim anyBatchFailed As Boolean = False
            ' First Clear out all the error messages.
            For Each row As DataRow In holdData.RetDetailTable.Rows
                Try
                    ' Each message is reset to a single space; a row whose write fails is skipped.
                    row("ErrorMessages") = " "
                Catch ex As Exception
                End Try
            Next
            ' AcceptChanges marks the cleared messages as unchanged before the upload starts.
            holdData.RetDetailTable.AcceptChanges()

            ' Each batch begins with a 23-character header: columns 1-2 receive the record count,
            ' column 3 holds Y in Change mode or N otherwise, and the rest stay spaces.
            Dim theData As String = Space(23)
            If holdData.UpdateMode = CoveredUploadData.UploadMode.Change Then
                Mid(theData, 3, 1) = "Y"
            Else
                Mid(theData, 3, 1) = "N"
            End If
            Dim recCounter As Int32 = 0

            For Each row As DataRow In holdData.RetDetailTable.Rows
                recCounter = recCounter + 1
                ' Each employee becomes a 197-character record whose fields run through column
                ' 177; the remainder stays spaces. EmpID, Year and DateOfBirth are not padded, so
                ' shorter values leave trailing spaces and longer ones are truncated.
                Dim DetailLine As String = Space(197)
                ' District and SSN are zero-padded on the left, so a district of "7" becomes
                ' "007".
                Mid(DetailLine, 1, 3) = row("District").ToString.PadLeft(3, "0"c)
                Mid(DetailLine, 4, 10) = row("EmpID").ToString
                Mid(DetailLine, 14, 4) = row("Year").ToString
                Mid(DetailLine, 18, 36) = row("LastName").ToString.PadRight(36, " "c)
                Mid(DetailLine, 54, 36) = row("FirstName").ToString.PadRight(36, " "c)
                Mid(DetailLine, 90, 36) = row("MiddleName").ToString.PadRight(36, " "c)
                Mid(DetailLine, 126, 20) = row("Suffix").ToString.PadRight(20, " "c)
                Mid(DetailLine, 146, 10) = row("SSN").ToString.PadLeft(10, "0"c)
                Mid(DetailLine, 156, 10) = row("DateOfBirth").ToString
                ' Columns 166-177 hold one flag character per month, January through December.
                Mid(DetailLine, 166, 1) = row("JanFlag").ToString
                Mid(DetailLine, 167, 1) = row("FebFlag").ToString
                Mid(DetailLine, 168, 1) = row("MarFlag").ToString
                Mid(DetailLine, 169, 1) = row("AprFlag").ToString
                Mid(DetailLine, 170, 1) = row("MayFlag").ToString
                Mid(DetailLine, 171, 1) = row("JunFlag").ToString
                Mid(DetailLine, 172, 1) = row("JulFlag").ToString
                Mid(DetailLine, 173, 1) = row("AugFlag").ToString
                Mid(DetailLine, 174, 1) = row("SepFlag").ToString
                Mid(DetailLine, 175, 1) = row("OctFlag").ToString
                Mid(DetailLine, 176, 1) = row("NovFlag").ToString
                Mid(DetailLine, 177, 1) = row("DecFlag").ToString
                theData = theData & DetailLine
                ' At 40 records the header count is set to "40" and the batch is sent, then the
                ' string restarts with a fresh header. For example, 95 rows go out as batches of
                ' 40, 40 and 15.
                If recCounter = 40 Then
                    Mid(theData, 1, 2) = "40"
                    ' thereWasAnErr receives the result of the most recent batch, where True means
                    ' no error. anyBatchFailed remembers whether any batch returned False.
                    thereWasAnErr = UpdateCoveredUpdateData(theData)
                    If Not thereWasAnErr Then anyBatchFailed = True
                    recCounter = 0
                    theData = Space(23)
                    If holdData.UpdateMode = CoveredUploadData.UploadMode.Change Then
                        Mid(theData, 3, 1) = "Y"
                    Else
                        Mid(theData, 3, 1) = "N"
                    End If
                End If

            Next

            'Here we need to send our results
            If recCounter <> 0 Then
                ' The final partial batch writes its count as two digits, so 7 records become
                ' "07".
                Mid(theData, 1, 2) = recCounter.ToString.PadLeft(2, "0"c)
                thereWasAnErr = UpdateCoveredUpdateData(theData)
                If Not thereWasAnErr Then anyBatchFailed = True
            End If

            ' Hands back the object held in _holdCoveredUploadData, which was set from holdData at
            ' the start. With no rows, no batch is sent, thereWasAnErr stays False and the
            ' function returns False.
            holdData = _holdCoveredUploadData
            ' This returns False if any batch sent failed. The per-employee messages from
            ' every batch are already in RetDetailTable.
            Return thereWasAnErr And Not anyBatchFailed

        Catch ex As Exception
            If holdData IsNot Nothing Then
                ' Any exception during building or sending is reported through DBError and a False
                ' result.
                holdData.DBError = ex.Message
            End If
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Follows the same wait, send and wait sequence as UpdateRetUpdateData, but sends option "02"
    ''' with ProcessUpdateCoveredUpdateData as the reply handler and records errors on
    ''' _holdCoveredUploadData. It returns True when no error status came back.
    ''' </summary>
    Private Shared Function UpdateCoveredUpdateData(ByRef holdData As String) As Boolean

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        _holdDBError = ""
        _hadDBError = False

        _IsProcessing = True

        '///////////////////////////////////////
        ' Set the CallBack Information
        '///////////////////////////////////////
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdateCoveredUpdateData
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _mySocket = _MySocketProxy

        _mySocket.TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")

        With _mySocket
            .CommandInfo = New ServerCommandInfo(_mySocket.TaskInfo, STR_03, "02", "00", "N", holdData)
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdateCoveredUpdateData
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        ' A later successful batch does not clear DBError, so after UpdateUploadData it holds the
        ' message from the last batch that failed.
        If _hadDBError Then
            _holdCoveredUploadData.DBError = _holdDBError
        End If

        Return Not _hadDBError

    End Function

    ''' <summary>
    ''' Parses replies to STR_03 option "02" the same way ProcessUpdateRetUpdateData parses option
    ''' "01", matching rows in _holdCoveredUploadData.RetDetailTable.
    ''' </summary>
    Private Shared Sub ProcessUpdateCoveredUpdateData(ByVal sender As System.Object,
                                          ByRef MH As MessageHeaderNET,
                                          ByVal strInfo As String,
                                          ByVal ServerReqStatus As ServerRequestStatus)

        If MH.strCmd = STR_03 And MH.strOption = "02" Then

            Dim RecSize As Integer = CInt(MH.strRec_Size)
            Dim NumRecs As Integer = CInt(MH.strNum_Recs)

            Select Case MH.strStatus
                Case "01" '100-Continue Input
                    _IsProcessing = True

                Case "02" '200-OK
                    _IsProcessing = True
                    If NumRecs > 0 Then
                        Dim i As Int32 = 1
                        Dim CurPos As Int32 = 1
                        For i = 1 To NumRecs
                            Try
                                Dim EmpID As String = Mid(strInfo, CurPos, 10)
                                Dim theError As String = Mid(strInfo, CurPos + 10, 80)
                                ' CurPos advances by the header's RecSize rather than by 90, so
                                ' records may carry characters beyond the ID and message without
                                ' losing alignment.
                                CurPos = CurPos + RecSize
                                'Find the detail using Emp ID

                                Dim theDetail() As DataRow = _holdCoveredUploadData.RetDetailTable.Select("EmpID='" & EmpID.Trim.Replace("'", "''") & "'")
                                If theDetail.Length <> 0 Then
                                    theDetail(0)("ErrorMessages") = theError
                                End If
                            Catch ex As Exception
                            End Try
                        Next i
                    End If
                Case "03"
                    _IsProcessing = False
                    _hadDBError = False
                Case "04"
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
    ''' Requests 1095-C data for one employee, district and year as command "05" option "01".
    ''' ProcessGet1095CData loads the reply into RecordData of the object held in _holdThe1095CData,
    ''' which is then handed back through holdData.
    ''' </summary>
    Public Shared Function Get1095CData(ByRef holdData As The1095CData,
                             District As String,
                             EmpSSN As String,
                             Year As String) As Boolean
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        _holdDBError = ""
        _hadDBError = False
        ' The shared reference is set before sending because the reply handler writes into it.
        _holdThe1095CData = holdData

        ' The request is 39 characters: district zero-padded in columns 1-3, "EM" in 4-5, SSN in
        ' 6-15, year in 16-19, and spaces in 20-39. For example, a district of "12" is sent as
        ' "012".
        Dim theData As String = Space(39)
        Try
            ' If District, EmpSSN or Year is Nothing, filling stops at that field and the request
            ' is still sent with the remaining columns blank.
            Mid(theData, 1, 3) = District.PadLeft(3, "0"c)
            Mid(theData, 4, 2) = "EM"
            Mid(theData, 6, 10) = EmpSSN.PadRight(10, CChar(" "))
            Mid(theData, 16, 4) = Year.PadRight(4, CChar(" "))
        Catch ex As Exception
        End Try

        _IsProcessing = True

        '///////////////////////////////////////
        ' Set the CallBack Information
        '///////////////////////////////////////
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessGet1095CData
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _mySocket = _MySocketProxy

        _mySocket.TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")
        Dim SCI As New ServerCommandInfo(_mySocket.TaskInfo, "05", "01", "00", "N", theData)

        With _mySocket
            .CommandInfo = SCI
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Returns only after the reply handler or the timeout handler clears _IsProcessing.
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessGet1095CData
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        holdData = _holdThe1095CData

        ' Error text is stored on _holdThe1095CData after holdData has been reassigned from it.
        If _hadDBError Then
            _holdThe1095CData.DBError = _holdDBError
        End If

        Return Not _hadDBError

    End Function

    ''' <summary>
    ''' Handles replies to command "05" option "01", using the same status rules as the other reply
    ''' handlers. Each record in a "02" reply is passed to RecordData.FromString.
    ''' </summary>
    Private Shared Sub ProcessGet1095CData(ByVal sender As System.Object,
                                     ByRef MH As MessageHeaderNET,
                                     ByVal strInfo As String,
                                     ByVal ServerReqStatus As ServerRequestStatus)

        If MH.strCmd = "05" And MH.strOption = "01" Then

            Dim RecSize As Int32 = CInt(MH.strRec_Size)
            Dim NumRecs As Int32 = CInt(MH.strNum_Recs)

            Select Case MH.strStatus
                Case "01" '100-Continue Input
                    _IsProcessing = True

                Case "02" '200-OK
                    _IsProcessing = True
                    If NumRecs > 0 Then
                        Dim i As Int32 = 1
                        Dim CurPos As Int32 = 1
                        For i = 1 To NumRecs
                            Try
                                ' Each RecSize-long slice goes, in order, to FromString on the
                                ' same RecordData object; a slice that throws is skipped.
                                _holdThe1095CData.RecordData.FromString(Mid(strInfo, CurPos, RecSize))
                            Catch ex As Exception
                            End Try
                            ' CurPos advances outside the Try, so later records stay aligned even
                            ' when one slice fails.
                            CurPos = CurPos + RecSize
                        Next i
                    End If
                Case "03"
                    _IsProcessing = False
                    _hadDBError = False
                Case "04"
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
    ''' Sends the text of holdData.ToString as command "05" option "02" and waits for
    ''' ProcessUpdate1095CData or the timeout handler to clear _IsProcessing. On an error status the
    ''' text is written straight onto holdData.DBError rather than onto a shared reference.
    ''' </summary>
    Public Shared Function Update1095CData(ByRef holdData As The1095CData) As Boolean
        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        _holdDBError = ""
        _hadDBError = False

        _IsProcessing = True

        '///////////////////////////////////////
        ' Set the CallBack Information
        '///////////////////////////////////////
        _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdate1095CData
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _mySocket = _MySocketProxy

        _mySocket.TaskInfo = New ServerTaskInfo("HRE", "HRACA", "GENERAL")

        With _mySocket
            .CommandInfo = New ServerCommandInfo(_mySocket.TaskInfo, "05", "02", "00", "N", holdData.ToString)
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessUpdate1095CData
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        If _hadDBError Then
            holdData.DBError = _holdDBError
        End If

        ' True means no error status was recorded during this exchange.
        Return Not _hadDBError

    End Function

End Class
