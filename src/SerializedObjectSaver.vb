''' <summary>
''' Stores and fetches a string under a key by sending settings commands through a socket proxy and
''' turning the asynchronous replies into blocking calls. Each public call fills a D_SETTINGS record
''' (user, fixed app and module ids, with the key as both section and key), serializes it with
''' AsString and sends it under one fixed task info. It then hooks handlers on the shared
''' EntryPoint._SCB callback and pumps Windows messages with DoEvents until a handler clears the
''' shared _IsSearching flag. Reads gather reply blocks in ProcessRetrieve. Saves send an opening
''' command from InitSocketConnection, the string in chunks and a closing command, then wait at most
''' about five seconds for ProcessCommand or HandleTimeout.
''' </summary>
Public Class SerializedObjectSaver

    ''' <summary>
    ''' Shared and overwritten by every constructor, so every instance sends through the proxy
    ''' passed to the most recently constructed instance.
    ''' </summary>
    Private Shared _searchSocketProxy As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
    ''' <summary>
    ''' Shared wait flags: _IsSearching keeps the DoEvents loops running until a reply handler,
    ''' HandleTimeout or the save timeout clears it; _IsProcessing is cleared at the same points.
    ''' </summary>
    Private Shared _IsSearching, _IsProcessing As Boolean
    ''' <summary>
    ''' Text gathered from "02" reply blocks for the current read; reset to Nothing at the start of
    ''' each read.
    ''' </summary>
    Dim _returnString As String = Nothing
    ''' <summary>
    ''' Length the finished read is cut to; zero or less makes a completed read return "".
    ''' </summary>
    Dim _returnStringLength As Integer = 0
    Public __id As String

    ''' <summary>
    ''' Applies the same callback preparation (no caching, cleared records, suppressed status) that
    ''' each request repeats before sending.
    ''' </summary>
    Public Sub New(ByRef pSearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy)
        _searchSocketProxy = pSearchSocket
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True
    End Sub

    ''' <summary>
    ''' Reads the value saved under theKey for the logged-in user. Returns the gathered text cut to
    ''' noOfBytes, "" when noOfBytes is not positive or nothing arrived, and the untrimmed text
    ''' (possibly Nothing) when the wait ends through "04" or a server timeout.
    ''' </summary>
    Public Function RetrieveSerializedObject(ByVal theKey As String, ByVal noOfBytes As Integer) As String
        Dim theSettings As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)

        ' Cleared first so blocks from an earlier read are not prefixed to this one.
        _returnString = Nothing
        _returnStringLength = noOfBytes

        Dim theValue As String = ""
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        theSettings.UserId = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName
        theSettings.KeyUserId = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName
        theSettings.KeyAppId = "QHRE"
        theSettings.KeyModId = "NETACA"
        theSettings.KeySection = theKey
        theSettings.KeyKey = theKey
        theSettings.SeAppId = "QHRE"
        theSettings.SeModId = "NETACA"
        theSettings.SeSection = theKey
        theSettings.SeUserId = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName
        theSettings.Value = theValue
        ' The request payload is the serialized settings record with an empty value; its layout
        ' follows the server data type of EntryPoint._MySocketProxy.
        theValue = theSettings.AsString(EntryPoint._MySocketProxy.ServerDataType)


        ' Every command in this class uses this same task info.
        _searchSocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("QHRE", "PROSET", "GENERAL")

        ' Reads use the code pair "01", "01"; saves use "02" with "01", "02" and "03" for the
        ' opening, chunk and closing commands.
        Dim theCommandInfo As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "01", "01", "Y", theValue)

        ' RecordSize is the payload length written into a four-character field filled with '0', so
        ' a 37-character payload gives a field built from "37".
        theCommandInfo.RecordSize = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(theValue.Length.ToString, 4, "0"c, False)

        ' Set before sending so that a reply handled during the wait can end it.
        _IsSearching = True
        ' Removing before adding keeps exactly one subscription; a doubled handler would append
        ' every block twice.
        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessRetrieve
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessRetrieve
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _searchSocketProxy.SendCommand(theCommandInfo)
        ' This loop has no time limit of its own: it ends only when ProcessRetrieve sees status
        ' "03" or "04", or HandleTimeout fires. DoEvents keeps the message loop running meanwhile.
        Do While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        Loop
        ' Unhooked so later traffic on the shared callback no longer reaches this instance.
        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessRetrieve
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Return _returnString
    End Function


    ''' <summary>
    ''' Same as the other overload, but the record is built for the given userID instead of the
    ''' logged-in user.
    ''' </summary>
    Public Function RetrieveSerializedObject(ByVal userID As String, ByVal theKey As String, ByVal noOfBytes As Integer) As String
        Dim theSettings As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)

        _returnString = Nothing
        _returnStringLength = noOfBytes

        Dim theValue As String = ""
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        theSettings.UserId = userID
        theSettings.KeyUserId = userID
        theSettings.KeyAppId = "QHRE"
        theSettings.KeyModId = "NETACA"
        theSettings.KeySection = theKey
        theSettings.KeyKey = theKey
        theSettings.SeAppId = "QHRE"
        theSettings.SeModId = "NETACA"
        theSettings.SeSection = theKey
        theSettings.SeUserId = userID
        theSettings.Value = theValue
        theValue = theSettings.AsString(EntryPoint._MySocketProxy.ServerDataType)


        _searchSocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("QHRE", "PROSET", "GENERAL")

        Dim theCommandInfo As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "01", "01", "Y", theValue)

        theCommandInfo.RecordSize = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(theValue.Length.ToString, 4, "0"c, False)

        _IsSearching = True
        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessRetrieve
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessRetrieve
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _searchSocketProxy.SendCommand(theCommandInfo)
        Do While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        Loop
        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessRetrieve
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Return _returnString
    End Function

    ''' <summary>
    ''' Handles reply headers for reads. Status "02" appends a block, "03" trims the text and ends
    ''' the wait, and "04" ends the wait without touching the text. Any other status is ignored, so
    ''' the read keeps waiting.
    ''' </summary>
    Private Sub ProcessRetrieve(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET,
                      ByVal strInfo As String,
                      ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Dim theStatus As String = MH.strStatus
        Select Case theStatus
            Case "02"         'progress
                ' The block length is record count times record size from the header: strNum_Recs
                ' "0002" and strRec_Size "0100" take the first 200 characters of strInfo. A block
                ' whose text is shorter than that is taken whole.
                Dim blockLength As Integer = CType(MH.strNum_Recs, Integer) * CType(MH.strRec_Size, Integer)
                ' A failing Substring, for instance on a Nothing strInfo, is swallowed and that
                ' block is skipped.
                Try
                    _returnString += strInfo.Substring(0, Math.Min(blockLength, strInfo.Length))
                Catch ex As Exception
                End Try
            Case "03"         'complete
                Try
                    ' Cuts the text to the requested length. With noOfBytes 10 and 25 characters
                    ' received, the first 10 are returned. With only 6 received, Substring throws,
                    ' the Catch swallows it and all 6 are returned.
                    If _returnStringLength > 0 AndAlso _returnString IsNot Nothing Then
                        _returnString = _returnString.Substring(0, _returnStringLength)
                    Else
                        _returnString = ""
                    End If
                Catch ex As Exception
                End Try
                ' Cleared only after trimming, so the waiting loop returns the final text.
                _IsSearching = False
            ' Ends the wait and leaves _returnString as gathered so far, which may still be
            ' Nothing.
            Case "04"
                _IsSearching = False
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Saves theString under theKey for the logged-in user. InitSocketConnection sends the opening
    ''' command and hooks the handlers. Each chunk is then sent as its own "02" command carrying the
    ''' raw chunk text, followed by an empty closing "03" command. There is no wait between these
    ''' sends.
    ''' </summary>
    Public Sub SaveSerializedObject(ByVal theKey As String, ByVal theString As String)
        InitSocketConnection(theKey)

        Dim theSettings As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)
        ' Splits the string with SplitStringIntoFixedSizeStringArray at size 8000, which also
        ' keeps each chunk's length within the four-digit RecordSize field.
        Dim theChunks() As String = SplitStringIntoFixedSizeStringArray(theString, 8000)
        ' When no chunks come back, only the opening command from InitSocketConnection has been
        ' sent and no wait takes place.
        If Not theChunks Is Nothing AndAlso theChunks.Length > 0 Then
            Dim theCommandInfo As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo
            Dim theValue As String = Nothing
            EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            EntryPoint._SCB.ResetRecords()
            EntryPoint._SCB.SuppressStatus = True
            theSettings.UserId = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName
            theSettings.KeyUserId = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName
            theSettings.KeyAppId = "QHRE"
            theSettings.KeyModId = "NETACA"
            theSettings.KeySection = theKey
            theSettings.KeyKey = theKey
            theSettings.SeAppId = "QHRE"
            theSettings.SeModId = "NETACA"
            theSettings.SeSection = theKey
            theSettings.SeUserId = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName
            theSettings.Value = theString
            _searchSocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("QHRE", "PROSET", "GENERAL")

            theCommandInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "02", "Y", theValue)

            For Each theChunk As String In theChunks
                theValue = theChunk
                theCommandInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "02", "Y", theValue)
                ' A full 8000-character chunk gives RecordSize "8000".
                theCommandInfo.RecordSize = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(theChunk.Length.ToString, 4, "0"c, False)
                _searchSocketProxy.SendCommand(theCommandInfo)
            Next

            ' Raised only after all chunks are sent; the wait that follows covers the replies to
            ' the whole sequence.
            _IsSearching = True
            theValue = ""
            ' Re-hooked here because ProcessCommand unhooks itself on the first reply it handles,
            ' which may already have happened before this point.
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
            AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            ' The closing command carries an empty value, so its RecordSize is built from a length
            ' of 0.
            _searchSocketProxy.SendCommand(New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "03", "Y", theValue) With {.RecordSize = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(theValue.Length.ToString, 4, "0"c, False)})

            'up till processing command is received
            Dim StartDT As DateTime = Now
            Dim TS As TimeSpan = Now - StartDT
            ' Ends at the first ProcessCommand call (whatever the reply's status), at
            ' HandleTimeout, or after five seconds. The caller is not told which of these
            ' happened.
            Do While _IsSearching
                System.Windows.Forms.Application.DoEvents()
                TS = Now - StartDT
                ' With no reply at all, both flags are cleared once five seconds have passed since
                ' the closing command was sent.
                If TS.TotalSeconds >= 5 Then
                    _IsSearching = False
                    _IsProcessing = False
                End If
            Loop
            ' Unhooked here as well because the loop may have ended by the five-second limit
            ' without ProcessCommand running.
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        End If
    End Sub


    ''' <summary>
    ''' Returns the number of handlers on the callback's process-command event, or -1 when the cast
    ''' to MySocketCallBack or the count call throws.
    ''' </summary>
    Private Function CallbackHandlerCount(ByVal SockProxy As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy) As Integer
        Try
            Return CType(SockProxy.MyCallBack, MySocketCallBack).CallbackNotifyProcessCommandEventHandlerCount()

        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Same save sequence for the given userID. Its guard also admits an empty chunk array, in
    ''' which case the closing command is still sent and the five-second wait still runs.
    ''' </summary>
    Public Sub SaveSerializedObject(ByVal userID As String, ByVal theKey As String, ByVal theString As String)
        InitSocketConnection(userID, theKey)

        Dim theSettings As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)
        Dim theChunks() As String = SplitStringIntoFixedSizeStringArray(theString, 8000)
        If Not theChunks Is Nothing AndAlso theChunks.Length >= 0 Then
            Dim theCommandInfo As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo
            Dim theValue As String = Nothing
            EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            EntryPoint._SCB.ResetRecords()
            EntryPoint._SCB.SuppressStatus = True
            theSettings.UserId = userID
            theSettings.KeyUserId = userID
            theSettings.KeyAppId = "QHRE"
            theSettings.KeyModId = "NETACA"
            theSettings.KeySection = theKey
            theSettings.KeyKey = theKey
            theSettings.SeAppId = "QHRE"
            theSettings.SeModId = "NETACA"
            theSettings.SeSection = theKey
            theSettings.SeUserId = userID
            theSettings.Value = theString
            _searchSocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("QHRE", "PROSET", "GENERAL")

            theCommandInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "02", "Y", theValue)

            For Each theChunk As String In theChunks
                theValue = theChunk
                theCommandInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "02", "Y", theValue)
                theCommandInfo.RecordSize = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(theChunk.Length.ToString, 4, "0"c, False)
                _searchSocketProxy.SendCommand(theCommandInfo)
            Next

            _IsSearching = True
            theValue = ""
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
            AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

            _searchSocketProxy.SendCommand(New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "03", "Y", theValue) With {.RecordSize = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(theValue.Length.ToString, 4, "0"c, False)})

            'up till processing command is received
            Dim StartDT As DateTime = Now
            Dim TS As TimeSpan = Now - StartDT
            Do While _IsSearching
                System.Windows.Forms.Application.DoEvents()
                TS = Now - StartDT
                If TS.TotalSeconds >= 5 Then
                    _IsSearching = False
                    _IsProcessing = False
                End If
            Loop
            RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        End If
    End Sub

    ''' <summary>
    ''' Sends the opening save command: a settings record for the logged-in user with an empty
    ''' value. ProcessCommand and HandleTimeout are hooked before the send so that a reply to this
    ''' command can be handled.
    ''' </summary>
    Private Sub InitSocketConnection(ByVal theKey As String)
        Dim theSettings As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)
        theSettings.UserId = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName
        theSettings.KeyUserId = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName
        theSettings.KeyAppId = "QHRE"
        theSettings.KeyModId = "NETACA"
        theSettings.KeySection = theKey
        theSettings.KeyKey = theKey
        theSettings.SeAppId = "QHRE"
        theSettings.SeModId = "NETACA"
        theSettings.SeSection = theKey
        theSettings.SeUserId = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName
        theSettings.Value = ""
        _searchSocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("QHRE", "PROSET", "GENERAL")

        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        Dim theValue As String = theSettings.AsString(EntryPoint._MySocketProxy.ServerDataType)
        _searchSocketProxy.SendCommand(New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "01", "Y", theValue) With {.RecordSize = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(theValue.Length.ToString, 4, "0"c, False)})
    End Sub

    ''' <summary>
    ''' Same opening command, with the record built for the given userID.
    ''' </summary>
    Private Sub InitSocketConnection(ByVal userID As String, ByVal theKey As String)
        Dim theSettings As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)
        theSettings.UserId = userID
        theSettings.KeyUserId = userID
        theSettings.KeyAppId = "QHRE"
        theSettings.KeyModId = "NETACA"
        theSettings.KeySection = theKey
        theSettings.KeyKey = theKey
        theSettings.SeAppId = "QHRE"
        theSettings.SeModId = "NETACA"
        theSettings.SeSection = theKey
        theSettings.SeUserId = userID
        theSettings.Value = ""
        _searchSocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("QHRE", "PROSET", "GENERAL")

        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
        AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        Dim theValue As String = theSettings.AsString(EntryPoint._MySocketProxy.ServerDataType)
        _searchSocketProxy.SendCommand(New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_searchSocketProxy.TaskInfo, "08", "02", "01", "Y", theValue) With {.RecordSize = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(theValue.Length.ToString, 4, "0"c, False)})
    End Sub

    ''' <summary>
    ''' Shared handler used by saves. It ignores the header and payload, so any reply unhooks both
    ''' handlers and clears both flags, ending the save wait.
    ''' </summary>
    Protected Friend Shared Sub ProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET,
                      ByVal strInfo As String,
                      ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessCommand
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _IsSearching = False
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Shared timeout handler for both reads and saves. It clears the flags, ending whichever wait
    ''' is running, and shows a status on the main form. It leaves itself hooked; the waiting
    ''' methods unhook it after their loops.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        _IsSearching = False
        _IsProcessing = False
        EntryPoint._mainForm.DisplayStatus("Server timed out")
    End Sub

End Class
