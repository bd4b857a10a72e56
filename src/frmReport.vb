' A report form that submits a batch job to a server and, for the "rut010" selection, asks the
' server which history files are missing. The shared _ReportSelection, set through LoadSelection,
' decides how Load, Save, Retrieve, Submit and InvalidFiles behave. Submit and InvalidFiles send a
' command through a socket proxy and attach ProcessReport or ProcessFiles, plus HandleTimeout, as
' callbacks. They then spin on Application.DoEvents until those callbacks clear the shared
' _IsSearching and _IsProcessing flags. Because the flags and the selection are Shared, every open
' frmReport reads the same values.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANORNetBaseEnumerations

Public Class frmReport

    ''' <summary>
    ''' Shared buffer of job script lines. ProcessReport grows it with ReDim Preserve and fills it
    ''' from index intJobScriptEntries. The View Job Script menu joins it for display.
    ''' </summary>
    Public Shared holdJobScript(1) As String
    ''' <summary>
    ''' Shared cache of the pcl100 preset values. SaveData and RetrieveData replace the whole array
    ''' rather than editing single entries.
    ''' </summary>
    Shared dataPCL100(100) As String
    ''' <summary>
    ''' True from the moment a request is sent until the first reply or a timeout. The first polling
    ''' loop in Submit and the loop in InvalidFiles wait on it.
    ''' </summary>
    Private Shared _IsSearching As Boolean = False
    ''' <summary>
    ''' True while ProcessReport is handling a reply stream. It is cleared on end of data, on an
    ''' error status, or by HandleTimeout, and the second polling loop waits on it.
    ''' </summary>
    Private Shared _IsProcessing As Boolean = False
    ''' <summary>
    ''' Selection key shared by all instances. Every Select Case on the report type in this class
    ''' reads it.
    ''' </summary>
    Private Shared _ReportSelection As String
    ''' <summary>
    ''' Required-field highlight state, shared across forms. The PinkChanged event updates it and
    ''' Ctrl+H toggles it.
    ''' </summary>
    Private Shared _PinkON As Boolean
    Friend retrieveClick As Boolean = False
    ''' <summary>
    ''' Supplies the text for Description. SaveData and RetrieveData reach the MasterFileID through
    ''' _ReportForm.MyLinkNode.
    ''' </summary>
    Public Property MyLinkNode As LinkNode
    Friend ReportName As String = ""
    Friend snapshotFile() As String
    Friend snapshotSize As Integer
    Private _SSManager As TELTANORStatusStripManager
    Friend errorMsg As String
    ''' <summary>
    ''' Number of lines already stored in holdJobScript. Submit resets it to 0, and ProcessReport
    ''' uses it as the offset when it appends each chunk.
    ''' </summary>
    Private intJobScriptEntries As Integer
    Private strDesc As String
    ''' <summary>
    ''' File names sent in the last InvalidFiles request, each with a "PA" prefix. ProcessFiles
    ''' matches its status characters against these entries by index.
    ''' </summary>
    Dim holdfiles() As String
    ''' <summary>
    ''' Holds one status character per requested file, in the same order as holdfiles. ProcessFiles
    ''' fills it, and a "2" marks that file as missing.
    ''' </summary>
    Dim filesnotfound() As String
    ''' <summary>
    ''' Result of the last file check. ProcessFiles sets it, and InvalidFiles returns it once
    ''' polling ends.
    ''' </summary>
    Dim booFilesInvalid As Boolean
    Dim _ReportMessage As String
    Dim _StatusMessage As String
    Private _DEFAULTDESC As String = "Report"

    ''' <summary>
    ''' Runs once per type, so one subscription keeps _PinkON in step for every instance.
    ''' </summary>
    Shared Sub New()
        AddHandler RequiredFieldsHighlighter.PinkChanged, AddressOf HandlePinkModeChange
    End Sub

    Private Shared Sub HandlePinkModeChange(ByVal pinkOn As Boolean)
        _PinkON = pinkOn
    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Wraps the shared field, so instance code reads exactly what LoadSelection stored.
    ''' </summary>
    Friend Property ReportSelection As String
        Get
            Return _ReportSelection
        End Get
        Set(value As String)
            _ReportSelection = value
        End Set
    End Property

    ''' <summary>
    ''' Initializes the TELTANOR Status Strip at the bottom of the screen.  Also can be used to 
    ''' change modes on the status strip.
    '''  If frmTELTANORTemplate1.vb was used as the initial form a this code would not be needed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetUpStatusStrips()
        ' The manager has to exist before DisplayMsg is called, which is why frmReport_Load calls
        ' this first.
        _SSManager = New TELTANORStatusStripManager(CType(Me, System.Windows.Forms.Form))
        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.General, TELTANOREnumerations.DATA_FORM_MODE.NONE)
    End Sub

    ''' <summary>
    ''' Only trailing spaces are trimmed before the length test. "   " gives True, " a" gives False,
    ''' and Nothing also gives True because Len returns 0 for it.
    ''' </summary>
    Friend Function BlankStringValue(ByVal strValue As String) As Boolean
        'PROPOSE: Determines if the input is a blank value

        'RETURNS: True if the input string is blank or false if it has a value

        BlankStringValue = False

        If Len(RTrim(strValue)) < 1 Then
            BlankStringValue = True
        End If
    End Function
#Region "SCREEN CAPTION, BUTTONS AND MESSAGES"

    ' ACTIVATE MESSAGE PROCEDURES
    '_________________________________________________________________________
    '     DisplayMsg Procedure - use to put messages in the status bar
    '_________________________________________________________________________
    Friend Sub DisplayMsg(ByVal msg As String)
        'PROPOSE: Use DisplayMsg(msg) to put messages in the status bar.
        _SSManager.setStatusMessage(msg)
    End Sub


    '_________________________________________________________________________
    '     Title form Procedure
    '_________________________________________________________________________
    ''' <summary>
    ''' Builds the Form Caption on every screen
    ''' </summary>
    ''' <param name="strTitle"></param>
    Friend Sub SetFormTitle(ByVal strTitle As String)
        'PROPOSE: This will set up the caption on all pages with the Title, 
        '         the TELTANOR/OASIS label, the current year, current district number
        '         current district name.
        'NOTE:    The Year, Dist No and Dist Name Values are stored
        '         within the TELTANORClass.vb in QSSNETBase.
        Dim intSpaceBetween As Long
        Dim strTitleText As String
        Dim strProductName As String
        Dim strYearDist As String
        Dim strSpacing As String
        Dim intIndex As Long


        strTitleText = strTitle
        strProductName = "TELTANOR/OASIS"
        strYearDist = "Year: " & TELTANORClass.UserYear & " Dist: " & TELTANORClass.UserDiNo & " - " & RTrim(TELTANORClass.UserDiName)
        ' Pads the title to about 120 characters, with half the spare room on each side of the
        ' year/district text. Example: lengths 20 + 14 + 30 = 64 give (120 - 64) \ 2 = 28 spaces
        ' per gap. If the texts exceed 120 the value is negative, the loop never runs and no
        ' padding is added.
        intSpaceBetween = ((120 - (Len(strTitleText) + Len(strProductName) + Len(strYearDist))) \ 2)
        strSpacing = ""

        For intIndex = 1 To intSpaceBetween
            strSpacing = strSpacing & " "
        Next intIndex

        ' The order is title, gap, year/district, gap, product, so the product name ends up on the
        ' right.
        Me.Text = strTitleText & strSpacing & strYearDist & strSpacing & strProductName

    End Sub
    ''' <summary>
    ''' Only the "pcl100" selection persists anything, and every other selection is ignored. The
    ''' preset is keyed by the MasterFileID of _ReportForm's link node, so _ReportForm and its
    ''' MyLinkNode must be set first.
    ''' </summary>
    Public Shared Sub SaveData(x() As String)
        Select Case _ReportSelection
            Case "pcl100"
                dataPCL100 = x
                SaveUserPreset(_ReportForm.MyLinkNode.MasterFileID, dataPCL100)
        End Select

    End Sub

    ''' <summary>
    ''' pcl100 presets are keyed by MasterFileID and also refresh the dataPCL100 cache. rut010 uses
    ''' that literal key, and the three sub selections use their own selection text as the key. Any
    ''' other selection returns Nothing, so callers must test for it.
    ''' </summary>
    Public Shared Function RetrieveData() As String()
        Dim dataFinal(100) As String
        Select Case _ReportSelection
            Case "pcl100"
                dataPCL100 = GetUserPreset(_ReportForm.MyLinkNode.MasterFileID)
                Return dataPCL100
            Case "rut010"
                Return GetUserPreset("rut010")
            Case "rutsub", "rutsubp", "tsasub"
                Return GetUserPreset(_ReportSelection)
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Falls back to "Report" when no link node has been assigned. The result becomes strDesc,
    ''' which is used in the caption, the window menu and the job history.
    ''' </summary>
    Private Function Description() As String
        If _MyLinkNode Is Nothing Then
            Description = _DEFAULTDESC
        Else
            Description = Trim(_MyLinkNode.Description)
        End If
    End Function

#End Region
    ''' <summary>
    ''' Call this before the form loads or submits, because every selection-dependent branch reads
    ''' the shared value. Since it is Shared, the change applies to every open report form.
    ''' </summary>
    Public Shared Sub LoadSelection(selectTree As String)
        _ReportSelection = selectTree
    End Sub
    ''' <summary>
    ''' 1. There are Three main behaviors when a form Activates.
    '''   a) Form Loads/Initializes.
    '''   b) Form Retrieves Data.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set up first, because DisplayMsg dereferences _SSManager.
        SetUpStatusStrips()
        ' CHOOSE THE ICON AND ADD TOOL TIPS THAT DISPLAY ON THE SCREEN.
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        ' TOOL STRIP TOOL TIPS
        Me.tlStrpBttnSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tlStrpBttnSave.ToolTipText = "Save [Ctrl+A]"

        Me.tlStrpBttnRetrieve.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        Me.tlStrpBttnRetrieve.ToolTipText = "Retrieve [Ctrl+T]"

        Me.tlStrpBttnClear.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        Me.tlStrpBttnClear.ToolTipText = "Clear Screen [Shift+F1]"

        Me.tlStrpBttnSubmit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
        Me.tlStrpBttnSubmit.ToolTipText = "Submit [Ctrl+S]"

        Me.tlStrpBttnPrtScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tlStrpBttnPrtScreen.ToolTipText = "Print Screen [F11]"

        Me.tlStrpBttnClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tlStrpBttnClose.ToolTipText = "Close Form [F12]"

        ' Set up menu and buttons and add this form to the window menu list via WindowMenu_Add:
        SetupMenuAndButton(tsmRecentJobs, Nothing, "icoRECENTJOB24", Nothing)
        SetupMenuAndButton(ViewJobScriptToolStripMenuItem, Nothing, "icoVIEWJOB24", Nothing)

        Select Case _ReportSelection
            Case Else
        End Select
        ' Cached once here. Paint reuses it for the caption, and Submit records it as
        ' __LastLinkNodeText.
        strDesc = Description()
        WindowMenu_Add(Me, strDesc, False)
    End Sub
    Private Sub frmReport_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        ' SET SCREEN TITLE.
        Try
            ' Rebuilt on every paint. Exceptions are swallowed so a caption failure never breaks
            ' painting.
            CoreRoutines.SetupFormCaption(Me, strDesc, GetDistrictString(), "TELTANOR/OASIS")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmReport_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.BringToFront()
    End Sub

    Private Sub Form_KeyUp(sender As Object, e As KeyEventArgs) _
               Handles Me.KeyUp
        ' Ctrl+H flips the shared flag and then applies or removes the highlighting on this form
        ' to match it.
        If e.Control AndAlso e.KeyCode = Keys.H Then
            _PinkON = Not _PinkON     'toggle display

            If _PinkON Then
                RequiredFieldsHighlighter.HighlightRequiredFields(Me)
            Else
                RequiredFieldsHighlighter.UnHighlightRequiredFields(Me)

            End If
        End If
    End Sub

    Private Sub GetRequiredFields()
    End Sub
    Private Sub tlStrpBttnSubmit_Click(sender As Object, e As EventArgs) Handles tlStrpBttnSubmit.Click
        Submit()
    End Sub
    ''' <summary>
    ''' The form stays responsive only through DoEvents while the job request is outstanding.
    ''' </summary>
    Private Sub Submit()

        ' verify and/or save
        Dim MenuEntry As String = ""

        ' Starts a fresh job script: the entry count goes back to 0 so ProcessReport writes from
        ' index 0, and the script viewer's text box is cleared.
        intJobScriptEntries = 0
        frmJobScript.RichTextBox1.Clear()

        ' Starting them as pcl100/rut split
        Dim menu As String = "03"
        ' Both pcl100 and the default send menu "03" option "01".
        Dim menuOption As String = "01"

        Select Case _ReportSelection
            Case "pcl100"
                menu = "03"
                menuOption = "01"
        End Select
        ' Retrieve info from server
        ' All new code uses this SCB and associated Socket
        '------------------------------------------------------------------------
        Dim socProxy As TELTANORSocketProxy
        ' The job-menu callback is named after this form and caching is turned off. Its records
        ' are reset so stale records from an earlier request are not processed.
        socProxy = _SocketProxyJobMenu
        _SCBJobMenu._MyLocalName = "_SCBJobMenu"
        _SCBJobMenu._MyConsumerFormName = Name
        _SCBJobMenu.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SCBJobMenu.ResetRecords()   ' added for cleanliness

        _IsSearching = True
        _ReportMessage = ""
        _StatusMessage = ""
        ' Removing before adding keeps exactly one registration, even if an earlier Submit left
        ' the handler attached. RemoveHandler on a handler that is not attached does nothing.
        RemoveHandler _SCBJobMenu.NotifyProcessCommand, AddressOf ProcessReport
        AddHandler _SCBJobMenu.NotifyProcessCommand, AddressOf ProcessReport
        RemoveHandler _SCBJobMenu.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler _SCBJobMenu.NotifyServerTimeout, AddressOf HandleTimeout

        DisplayMsg("Sending Request ...")
        ' Records the description and start time of this job for the job history.
        __LastLinkNodeText = strDesc : __LastJobTime = Now
        socProxy.SendCommand(New ServerCommandInfo(socProxy.TaskInfo, menu, menuOption, _
                "00", "Y", MenuEntry))


        ' First wait: loops until ProcessReport or HandleTimeout clears _IsSearching. After 120
        ' seconds it calls HandleTimeout itself, which clears the flag so the loop ends after the
        ' message is shown.
        Dim start = Now
        Dim dif As TimeSpan = (Now - start)

        While _IsSearching

            Application.DoEvents()

            dif = (Now - start)

            If dif.TotalSeconds >= 120 Then
                HandleTimeout(Nothing)
                DisplayMsg("Request timed out after 2 minutes.  Request cancelled.")
            End If
        End While

        'If process is still going then wait
        While _IsProcessing
            Application.DoEvents()
        End While

        ' The prefix decides the message box: "Error…" shows a critical box and "Job launched: …"
        ' an information box. Any other non-empty text goes only to the status bar.
        If _ReportMessage <> "" Then
            'report out that a job has been issued, and its status
            DisplayMsg(_StatusMessage)		 'Put results on status bar	
            If _ReportMessage.StartsWith("Error") Then
                MsgBox(_ReportMessage, MsgBoxStyle.Critical, "Launch Job")
            ElseIf _ReportMessage.StartsWith("Job launched: ") Then
                MsgBox(_ReportMessage, MsgBoxStyle.Information, "Launch Job")
            End If

        End If

        CheckJobComplete()

        SetJobHistoryMenuState(tsmRecentJobs)

        ' Detached after every Submit whatever the outcome, so a late reply is not routed to this
        ' form.
        RemoveHandler _SCBJobMenu.NotifyProcessCommand, AddressOf ProcessReport
        RemoveHandler _SCBJobMenu.NotifyServerTimeout, AddressOf HandleTimeout

    End Sub

    Private Function CheckPCL100() As Boolean
        CheckPCL100 = Nothing

    End Function
    ''' <summary>
    ''' Only TELTANORTextBox and TELTANORDateTimePicker2 are checked, and ToControl is cast to the
    ''' same type as FromControl. Both sides empty is valid. One side alone fails and focuses the
    ''' empty side. Any exception in the checks falls through to True.
    ''' </summary>
    Private Function CheckGenericRange(FromControl As Control, ToControl As Control, Optional booIsnumeric As Boolean = False) As Boolean

        Try
            If TypeOf (FromControl) Is TELTANORTextBox Then
                If FromControl.Text Is Nothing OrElse FromControl.Text.Length = 0 Then
                    If (ToControl.Text IsNot Nothing AndAlso ToControl.Text.Length > 0) Then
                        DisplayMsg("From is required when To is entered")
                        FromControl.Focus()
                        Return False
                    End If
                Else
                    If ToControl.Text Is Nothing OrElse ToControl.Text.Length = 0 Then
                        DisplayMsg("To is required when From is entered")
                        ToControl.Focus()
                        Return False
                    Else
                        ' Left-pads both sides with zeros to the From box's MaxLength so the text
                        ' comparison orders numbers. Example: with MaxLength 5, "42" becomes
                        ' "00042" and "100" becomes "00100", so From < To, whereas "42" > "100" as
                        ' plain text.
                        If booIsnumeric Then
                            With CType(FromControl, TELTANORTextBox)
                                .Text = .Text.PadLeft(.MaxLength, "0"c)
                                CType(ToControl, TELTANORTextBox).Text = CType(ToControl, TELTANORTextBox).Text.PadLeft(.MaxLength, "0"c)
                            End With
                        End If
                        ' This is a string comparison, so without padding numeric values compare
                        ' character by character.
                        If FromControl.Text > ToControl.Text Then
                            DisplayMsg("From may not be greater than To")
                            FromControl.Focus()
                            Return False
                        End If
                    End If
                End If
            End If
            If TypeOf (FromControl) Is TELTANORDateTimePicker2 Then
                With CType(FromControl, TELTANORDateTimePicker2)
                    ' ZERO_DATE is the value treated as an empty date, and the empty/filled rules
                    ' mirror the text-box branch.
                    If .DateOnScreen = TELTANORDateTimePicker2.ZERO_DATE Then
                        If CType(ToControl, TELTANORDateTimePicker2).DateOnScreen <> TELTANORDateTimePicker2.ZERO_DATE Then
                            DisplayMsg("From date is required when To date is entered")
                            FromControl.Focus()
                            Return False
                        End If
                    Else
                        If CType(ToControl, TELTANORDateTimePicker2).DateOnScreen = TELTANORDateTimePicker2.ZERO_DATE Then
                            DisplayMsg("To date is required when From date is entered")
                            ToControl.Focus()
                            Return False
                        Else
                            If .DateOnScreen > CType(ToControl, TELTANORDateTimePicker2).DateOnScreen Then
                                DisplayMsg("From date may not be greater than To date")
                                FromControl.Focus()
                                Return False
                            End If
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the file list is not acceptable. Only "rut010" collects files, so any
    ''' other selection ends with a count of 0, the "At least one file" message and True. Cells are
    ''' read row by row, left to right, upper-cased and given a "PA" prefix.
    ''' </summary>
    Private Function InvalidFiles(ByRef FileGrid As TELTANORGridNET) As Boolean
        Dim isInvalid As Boolean = False
        Dim i, j As Integer
        Dim intFileCount As Integer = 0
        Dim file As String
        Dim fileEntry As String = ""
        ReDim holdfiles(112)
        ReDim filesnotfound(112)
        Select Case ReportSelection
            Case "rut010"
                For i = 0 To FileGrid.RowCount - 1
                    For j = 0 To FileGrid.ColumnCount - 1
                        Try
                            If FileGrid.GetCellValue(j, i) IsNot Nothing Then
                                file = FileGrid.GetCellValue(j, i).ToString.ToUpper
                                If file = "" Then
                                Else
                                    holdfiles(intFileCount) = "PA" & file
                                    intFileCount += 1
                                    If _MySocketProxy.ServerDataType = "QDBI" Then
                                        ' Each entry is right-aligned in a fixed width, 10 for
                                        ' QDBI and 8 otherwise. Example: "abc" becomes "PAABC",
                                        ' which a QDBI server receives as "     PAABC".
                                        fileEntry = fileEntry + ("PA" & file).PadLeft(10, " "c)
                                    Else
                                        fileEntry = fileEntry + ("PA" & file).PadLeft(8, " "c)
                                    End If

                                End If
                            End If
                        Catch ex As Exception

                        End Try

                    Next j
                Next i
        End Select

        'need to have at least one file entered
        If intFileCount = 0 Then
            DisplayMsg("At least one file must be entered")
            FileGrid.Focus()
            isInvalid = True
        Else

            ' Points the shared task information at the HRE/HRXSUB/GENERAL task before the file
            ' request is sent.
            With _TaskInformation
                .Task_App = "HRE"
                .Task_Module = "HRXSUB"
                .Task_Task = "GENERAL"
            End With
            _MySocketProxy.TaskInfo = _TaskInformation

            '************CONTROL CodeS*************
            '1. turn off caching
            _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING

            ' 2. empty the records collection in the call back to make sure it is clean.
            _SCB.ResetRecords()
            _IsSearching = True
            AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessFiles
            AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout

            ' Payload is the file count as four digits followed by the padded entries. Example:
            ' two files on a QDBI server send "0002" plus two 10-character fields.
            _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo, "12", "9", "00", "Y", intFileCount.ToString.PadLeft(4, "0"c) & fileEntry))
            ' This loop has no time limit of its own. It ends only when ProcessFiles or
            ' HandleTimeout clears _IsSearching.
            While _IsSearching

                Application.DoEvents()

            End While

            'If process is still going then wait
            While _IsProcessing
                Application.DoEvents()
            End While

            ' ProcessFiles set booFilesInvalid before it cleared the flags, so the value here
            ' belongs to this request.
            isInvalid = booFilesInvalid
        End If
        Return isInvalid
    End Function


    ''' <summary>
    ''' Status "01" is ignored. Status "02" stores one character of strInfo per requested file.
    ''' Status "03" marks the list valid and releases the wait. Status "04" falls through to build
    ''' the missing-files message, and any other status is ignored.
    ''' </summary>
    Protected Friend Sub ProcessFiles(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Dim i As Integer
        Select Case MH.strStatus
            Case "01"
                Exit Sub
            Case "02"
                ' Character i of strInfo lines up with holdfiles(i - 1), so position in the reply
                ' identifies the file.
                For i = 1 To strInfo.Length
                    filesnotfound(i - 1) = Mid(strInfo, i, 1)
                Next
                Exit Sub
            Case "03"
                RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessFiles
                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                booFilesInvalid = False
                _IsProcessing = False
                _IsSearching = False
                Exit Sub
            Case "04"
            Case Else
                Exit Sub
        End Select

        RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessFiles
        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        booFilesInvalid = True

        'fix for files missing but only showing up as a flash in
        'the status line then disappearing
        Dim intCounter As Integer = 0
        ' Caps the missing-file message at 7 names for QDBI servers and 4 otherwise.
        Dim intMaxCount As Integer
        If _MySocketProxy.ServerDataType = "QDBI" Then
            intMaxCount = 7
        Else
            intMaxCount = 4
        End If
        Dim strFilesMissing As String = "Cannot find these history file(s): "
        ' Example, non-QDBI: holdfiles PAA, PAB, PAC with status characters "1", "2", "2" produce
        ' "Cannot find these history file(s): PAB.HISTORY  PAC.HISTORY  ".
        For i = 1 To filesnotfound.Length
            Select Case filesnotfound(i - 1)
                Case "2"
                    If _MySocketProxy.ServerDataType = "QDBI" Then
                        strFilesMissing = strFilesMissing & holdfiles(i - 1) & "  "
                    Else
                        strFilesMissing = strFilesMissing & holdfiles(i - 1) & ".HISTORY  "
                    End If

                    intCounter += 1
                    If intCounter = intMaxCount Then Exit For
            End Select
        Next


        DisplayMsg(strFilesMissing)
        Select Case ReportSelection
            Case "rut010"
        End Select

        ' Flags are cleared last so InvalidFiles resumes only after booFilesInvalid and the
        ' message are set.
        _IsProcessing = False
        _IsSearching = False

    End Sub

    ''' <summary>
    ''' Submit and InvalidFiles both register this handler, so it detaches from both callback
    ''' objects. Each RemoveHandler sits in its own Try so one failure does not skip the rest, and
    ''' clearing both flags releases any polling loop.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessFiles
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCBJobMenu.NotifyProcessCommand, AddressOf ProcessReport
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCBJobMenu.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        _IsSearching = False
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Any reply sets _IsProcessing and clears _IsSearching, which moves Submit from its first wait
    ''' loop to its second.
    ''' </summary>
    Protected Friend Sub ProcessReport(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        _IsProcessing = True
        _IsSearching = False
        Dim ln As String
        Dim intMaxLen As Integer
        Dim i, numLines As Double

        ' Received data from the server socket
        Select Case MH.strCmd
            Case "01"    'only need the status
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "00"

                            Case "01"
                            Case "02", "03"
                                ' The code joins command, option and status, e.g. "Error launching
                                ' Job! (code:010102)".
                                _StatusMessage = "Error launching Job! (code:" & MH.strCmd & MH.strOption & MH.strStatus & ")"
                                _ReportMessage = _StatusMessage
                                RemoveHandler _SCBJobMenu.NotifyProcessCommand, AddressOf ProcessReport
                                RemoveHandler _SCBJobMenu.NotifyServerTimeout, AddressOf HandleTimeout

                                '***Threading***
                                _IsProcessing = False
                                Exit Sub
                            Case Else
                        End Select
                    Case Else
                End Select

            Case "03"   'handling Last Job
                Select Case MH.strOption
                    Case "00"
                        ' Argh!
                        ' Server simply sends 0101 or 0000, 
                        ' so you had to call "GetJobInfo" (handled in ProcessJobs routine)
                        ' to retrieve strMsgInfo from server.
                        If CoreRoutines.BlankStringValue(Strings.Left(strInfo, 4)) Then
                            _StatusMessage = "Error launching Job!"
                            _ReportMessage = _StatusMessage
                            RemoveHandler _SCBJobMenu.NotifyReceiveComplete, AddressOf ProcessReport
                            RemoveHandler _SCBJobMenu.NotifyServerTimeout, AddressOf HandleTimeout
                            _IsProcessing = False
                        Else
                            __LastJobNumber = Strings.Left(strInfo, 10).Trim
                            ' Success
                            _StatusMessage = "Last Job " & __LastJobNumber
                            _ReportMessage = "Job launched: " & __LastJobNumber

                        End If
                        booServerResponse = True
                        Exit Sub
                    Case "01"
                    Case Else
                        Exit Sub
                End Select
                Select Case MH.strStatus
                    Case "01"       'handle single message
                        Exit Sub
                    Case "02"
                        If CType(sender, TELTANORSocketProxy).ServerDataType = "MPE" Then
                            intMaxLen = 72
                        Else
                            intMaxLen = 128
                        End If
                        numLines = strInfo.Length / intMaxLen
                        If strInfo.Length Mod intMaxLen <> 0 Then numLines += 1
                        ReDim Preserve holdJobScript(CInt(numLines) + intJobScriptEntries)
                        For i = 1 To numLines
                            ' Line i is the slice starting at character 1 + (i - 1) * width.
                            ln = getJobScriptLine(Mid(strInfo, 1 + (CInt(i) - 1) * intMaxLen, intMaxLen))
                            holdJobScript(CInt(i - 1) + intJobScriptEntries) = ln
                        Next
                        intJobScriptEntries += CInt(numLines)
                        Exit Sub
                    Case "03"       '  end of data
                    Case Else
                End Select
                RemoveHandler _SCBJobMenu.NotifyReceiveComplete, AddressOf ProcessReport
                RemoveHandler _SCBJobMenu.NotifyServerTimeout, AddressOf HandleTimeout
                _IsProcessing = False

        End Select
    End Sub

    ''' <summary>
    ''' Only a chunk that is exactly "PACT" gets " !" and no newline. Every other chunk is trimmed,
    ''' prefixed with a space and ends with a newline.
    ''' </summary>
    Private Function getJobScriptLine(ByVal s1 As String) As String
        getJobScriptLine = ""
        If s1 = "PACT" Then
            getJobScriptLine &= " !" & s1.Trim
        Else
            getJobScriptLine &= " " & s1.Trim & Environment.NewLine
        End If
    End Function

#Region "FORM BUTTONS & MENUS EVENTS"

    Private Sub tlStrpBttnClear_Click(sender As Object, e As EventArgs) Handles tlStrpBttnClear.Click
        Select Case _ReportSelection
            Case "pcl100"

            Case "rut010"
        End Select
    End Sub

    Private Sub tlStrpBttnPrtScreen_Click(sender As Object, e As EventArgs) _
                Handles tlStrpBttnPrtScreen.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tlStrpBttnSave_Click(sender As Object, e As EventArgs) Handles tlStrpBttnSave.Click
        Select Case _ReportSelection
            Case "pcl100"
                SavePCL100()
        End Select
    End Sub
    Public Sub SavePCL100()
    End Sub
    ''' <summary>
    ''' One handler serves both the toolbar button and the Retrieve Presets menu item.
    ''' </summary>
    Private Sub tlStrpBttnRetrieve_Click(sender As Object, e As EventArgs) Handles tlStrpBttnRetrieve.Click, _
        RetrievePresetsToolStripMenuItem.Click
        Select Case _ReportSelection
            Case "pcl100"
                RetrievePCL100()
                Me.BringToFront()
        End Select

    End Sub
    Private Sub RetrievePCL100()
    End Sub
    Private Sub CancelCloseF12ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelCloseF12ToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub SavePresetsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePresetsToolStripMenuItem.Click
        Select Case _ReportSelection
            Case "pcl100"
                SavePCL100()
        End Select
    End Sub


    Private Sub ClearScreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearScreenToolStripMenuItem.Click
        Select Case _ReportSelection
            Case "pcl100"

        End Select
    End Sub

    Private Sub SubmitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubmitToolStripMenuItem.Click
        Submit()
    End Sub

    Private Sub PrintScreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintScreenToolStripMenuItem.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tlStrpBttnClose_Click(sender As Object, e As EventArgs) Handles tlStrpBttnClose.Click
        Me.Close()
    End Sub

    Private Sub ViewJobScriptToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewJobScriptToolStripMenuItem.Click
        Try
            Dim frmjs As frmJobScript
            frmjs = JobScriptForm
            ' Lines are joined with no separator because getJobScriptLine already ends each one
            ' with a newline. Exceptions are swallowed, so a failure leaves the viewer unopened.
            frmjs.RichText = Join(holdJobScript, "")
            frmjs.Show()

        Catch ex As Exception

        End Try
    End Sub

#End Region


    Private Sub frmReport_FormClosed(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                      Handles Me.FormClosed
        WindowMenu_Add(Me, "", True)
    End Sub

    Private Sub tsmRecentJobs_Click(sender As Object, e As EventArgs) Handles tsmRecentJobs.Click
        frmRecentJobs.UpdateGrid()
        frmRecentJobs.Show()
    End Sub
End Class
