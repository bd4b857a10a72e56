#Region " Imports "

Imports System.Text
Imports System.Threading

Imports QSSSystem = TELTANORSystem
Imports QSSNetBase = TELTANORSystem.TELTANORNetBase
Imports QSSDataStructures = TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.Databases
Imports System.Windows.Forms

Imports QSSSystem.QSSNetBase.QSSGlobal
Imports QSSGlobal = TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports QSSClass = TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports QSSSocketProxy = TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy

#End Region


''' <summary>
''' Startup runs in a fixed order: connect, JobMenu socket, settings, user security, masterfiles,
''' module security, and then the reporting year, before any form is shown.
''' </summary>
Module EntryPoint


#Region " Global JobNumber Constantants  "

#Region " Paycheck History " 'PCS/PCP
    'CARTPCS "OP08" / PCP() "OP09"
#End Region

#Region " Roster "
    'Roster Updates -" OP10" "G101-199"
    'CARTRS () “G101" /CARTRP () "GG10”
    'RCA620() “G102” / (RCA610) “G110”
#End Region

#Region "Labor Distribution "
    'CARTLDS(OP14)/ CARTLDP (OP15)
    'CARTPLS(OP10) / CARTFLS (OP11)
    'CARTPLP  (OP12) / CARTFLP (OP13)
#End Region

#Region "General "
    'CARTGEN (OPR5)
    'CARTIFS (OP33) /CARTIFP (OP34)
    'CARTAI (OP36)/ CARTPI (OP37) / RCA670 (OP24) CARTMP(OP35)
#End Region

#Region "Comments"
    'CARTCO (OP05) / RCA820 (OP16) / CARTPW (OP38) "RCA825"
#End Region

#Region "Earnings/Deduction"
    'RCA661 (G161) / CARTMR87 (OP26)
    'RCA 680 (OP27) / RCA 681 (OP28) / CARTXDP (OP41)
#End Region

#Region "Positions"
    'CARTCTL (OP04) /  RCA 640 (OP21) / CARTACC (OP07) / CARTXX (OP40)
    'RCA 630 (OP20) / CARTSUB (OP06)
#End Region

#Region "Budgeting"
    'RCA 710 (OP30)  /  RCA 740 (OP31)  /  RCA 730 (OP29)
#End Region

#Region "Separations "
    'RCA 610 (G110) /RCA620 (G102) / RCA 660 (OP23) / RCA 700 (OP17)
    'RCA 810 (OP25) AC Form (OP22)
#End Region

#Region "Grievance "
    'CARTGR (OP03) / CARTGW (OP02) / CARTGI (OP01)
#End Region

#End Region

#Region " Added for Database Streams "
    ''' <summary>
    ''' Used as the length of an external reference key. A 6-character empid on the command line is
    ''' searched by external reference.
    ''' </summary>
    Friend Const EMP_EXT_REF_LEN As Integer = 6
#End Region

#Region " Tree Image Keys "
    ''' <summary>
    ''' These values are both the index and, as text, the key of each icon in imgTree. Each _D
    ''' variant is the next odd number after its base icon.
    ''' </summary>
    Friend Const TREE_SUBMENU As Integer = 0
    Friend Const TREE_SUBMENU_D As Integer = 1
    Friend Const TREE_LOCKED As Integer = 2
    Friend Const TREE_LOCKED_D As Integer = 3
    Friend Const TREE_NOACCESS As Integer = 4
    Friend Const TREE_NOACCESS_D As Integer = 5
    Friend Const TREE_REGULAR As Integer = 6
    Friend Const TREE_REGULAR_D As Integer = 7
    Friend Const TREE_SELECTED As Integer = 8
    Friend Const TREE_SELECTED_D As Integer = 9
    Friend Const TREE_EXPAND As Integer = 10
    Friend Const TREE_EXPAND_D As Integer = 11
    Friend Const TREE_COLLAPSE As Integer = 12
    Friend Const TREE_COLLAPSE_D As Integer = 13
    Friend Const TREE_MACRONODE As Integer = 14
#End Region

    Friend Const CHGDIS0 As String = "CHGDIS0"
    Friend Const CHGDIS1 As String = "CHGDIS1"
    Friend Const EMPMASK As String = "EMPMASK"
    Friend Const GUIEMPID As String = "GUIEMPID"
    Friend Const GETEMX As String = "GETEMX"
    Friend Const RCA640 As String = "RCA640"
    Friend Const CAPDLXML As String = "CAPDLXML"
    Friend Const PP0002KC As String = "PP0002KC"
    Friend Const PP02MAMD As String = "PP02MAMD"      'Audit Trail
    Friend Const PPNCLOG As String = "PPNCLOG"       'Audit Last
    Friend Const PPSECAH As String = "PPSECAH"         'Audit Active History
    Friend Const PP02CO00 As String = "PP02CO00"        'Clause Maintenance
    Friend Const PP02CO01 As String = "PP02CO01"        'Clause Maintenance
    Friend Const PP02CO02 As String = "PP02CO02"         'Clause Maintenance
    Friend Const PP02CO03 As String = "PP02CO03"         'Clause Maintenance
    Friend Const PP02CO04 As String = "PP02CO04"        'Clause Maintenance
    Friend Const PP02CO05 As String = "PP02CO05"        'Clause Maintenance
    Friend Const PP02CO06 As String = "PP02CO06"         'Clause Maintenance
    Friend Const PP02CO07 As String = "PP02CO07"        'Clause Maintenance
    Friend Const PP02CO08 As String = "PP02CO08"         'Clause Maintenance
    Friend Const PP02CO09 As String = "PP02CO09"        'Clause Maintenance
    Friend Const PP02CO10 As String = "PP02CO10"        'Clause Maintenance
    Friend Const PP02CO11 As String = "PP02CO11"        'Clause Maintenance
    Friend Const PP02CO12 As String = "PP02CO12"         'Clause Maintenance
    Friend Const PP02CO13 As String = "PP02CO13"        'Clause Maintenance
    Friend Const PP02CO14 As String = "PP02CO14"        'Clause Maintenance
    Friend Const PP02TE As String = "PP02TE"               'Time Exception Maintenance


#Region " Added for RCA841 Debugging "
    Friend Const POSCTL As String = "POSCTL"
    Friend Const PPSECPH As String = "PPSECPH"
#End Region

    Friend Const PP02TC As String = "PP02TC"

    Friend Const PP02BM As String = "PP02BM"            'Budget Maintnenace
    Friend Const BMFLDD As String = "BMFLDD"
    Friend Const BMFLDM As String = "BMFLDM"
    Friend Const BMINVC As String = "BMINVC"

    Friend Const RCA2PI As String = "RCA2PI"        'Position Maintenance
    Friend Const RCA2PM As String = "RCA2PM"
    Friend Const CARTCTL As String = "CARTCTL"
    Friend Const RCACOMMENTS As String = "RCACOMMENTS"  'Empid comments history for RCA820
    Friend Const CARTSUB As String = "CARTSUB"      'Append Duplicate AU#s in the Operator List


#Region " Capture data Layout as XML "
    Friend Const CHGDIS As String = "CHGDIS"

    ''' <summary>
    ''' Exit codes passed to Environment.Exit: 0 normal, -1 abortive without save, -2 abnormal.
    ''' </summary>
    Public Const EXIT_NORMAL As Integer = 0              'Normal termination (with save)
    Public Const EXIT_ABORTIVE As Integer = -1              'Abortive exit (no save)
    Public Const EXIT_ABNORMAL As Integer = -2              'Abnormal termination (disk or program failure)
#End Region

    Private _SettingsReceived As Boolean = False
    Private _ReadyToShowForm As Boolean = False
    Private _MasterfilesReceived As Boolean = False

    Private _theQuikPeekDicString As String = Nothing


#Region "Global Variables, Constants, Enums and Structures "
    Friend _QSSStartup As New QSSNetBase.QSSStartup
    Friend _mainForm As frmMain = New frmMain

    Friend _TaskInformation As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo
    Friend _MySocketProxy As TELTANORNetBase.TELTANORSocketProxy

    ''' <summary>
    ''' This dictionary is filled once in GetUserSecurity, keyed by the request names EMPMASK,
    ''' GUIEMPID, GETEMX, POSCTL and CHGDIS.
    ''' </summary>
    Friend _SecuritySettings As New Dictionary(Of String, String)

    Friend _MyLargeStringSaver As LargeStringSaver

    Private Sub QSSUnhandledExceptionHandler(ByVal sender As Object,
                                            ByVal e As System.UnhandledExceptionEventArgs)
        Try
            Dim theException As Exception = CType(e.ExceptionObject, Exception)
            Dim theExceptionDetail As String = QSSNetBase.QSSExceptionManager.GetExceptionDetail(theException)
            Dim theAlertMessage As String =
            "An exception has occurred in the program. " & vbNewLine & vbNewLine &
            "Would you like to let QSS know about this?" & vbNewLine & vbNewLine
            ' The exception is logged before any dialog appears, so it is recorded even if every
            ' question is answered No.
            QSSNetBase.QSSExceptionManager.LogException(theException, False)
            If MsgBox(theAlertMessage, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                QSSNetBase.QSSExceptionManager.EmailException(theException)
                If MsgBox("Would you like to see the exception information?",
                           MsgBoxStyle.Information Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                    MsgBox("Exception Information:" & vbNewLine & vbNewLine & theExceptionDetail & vbNewLine,
                           MsgBoxStyle.Information, Nothing)
                End If
            End If

            ' Answering No leaves the process running after the exception.
            If MsgBox("Would you like to close the program? (Recommended)",
                       MsgBoxStyle.Information Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                Environment.Exit(EXIT_ABNORMAL)
            End If

        Catch e1 As Exception
            ' If anything fails while handling the exception, the program exits with EXIT_ABNORMAL
            ' rather than risk a second failure.
            Environment.Exit(EXIT_ABNORMAL)
        End Try
    End Sub

    Private Sub QSSThreadExceptionHandler(ByVal sender As Object,
                                         ByVal e As Threading.ThreadExceptionEventArgs)
        Try
            Dim theException As Exception = e.Exception
            Dim theExceptionDetail As String = QSSNetBase.QSSExceptionManager.GetExceptionDetail(theException)
            Dim theAlertMessage As String =
            "An exception has occurred in the program. " & vbNewLine & vbNewLine &
            "Would you like to let QSS know about this?" & vbNewLine & vbNewLine
            QSSNetBase.QSSExceptionManager.LogException(theException, False)
            If MsgBox(theAlertMessage, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                QSSNetBase.QSSExceptionManager.EmailException(theException)
                If MsgBox("Would you like to see the exception information?",
                           MsgBoxStyle.Information Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                    MsgBox("Exception Information:" & vbNewLine & vbNewLine & theExceptionDetail & vbNewLine,
                           MsgBoxStyle.Information, Nothing)
                End If
            End If

            If MsgBox("Would you like to close the program? (Recommended)",
                       MsgBoxStyle.Information Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                Environment.Exit(EXIT_ABNORMAL)
            End If

        Catch e1 As Exception
            Environment.Exit(EXIT_ABNORMAL)
        End Try
    End Sub

    Friend WithEvents _SCB As New MySocketCallBack
    Friend WithEvents _XDSCB As New MyXDSCallBack
    Friend WithEvents _STCB As New MyServerTimerCallBack
    Friend WithEvents _SSCB As New MyServerStatusCallBack

    Friend ReadOnly Property JobScriptForm As frmJobScript
        Get
            ' A closed form is disposed, so a new instance is created whenever the previous one
            ' has been closed.
            If _JobScriptForm Is Nothing OrElse _JobScriptForm.IsDisposed Then
                _JobScriptForm = New frmJobScript
            End If
            Return _JobScriptForm
        End Get
    End Property
    Private _JobScriptForm As New frmJobScript

    Friend _ReportForm As New frmReport

    Friend _QStartup As New QSSNetBase.QSSStartup


#End Region

#Region "Methods"

    <STAThread()>
    Public Sub main(ByVal cmdArgs As String())

        Dim modid As String = ""
        ' The exception handlers are attached first so failures during connection and loading are
        ' also reported.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf QSSUnhandledExceptionHandler
        AddHandler Application.ThreadException, AddressOf QSSThreadExceptionHandler
        ' With arguments, CmdLineDictionary holds only the parsed pairs. If parsing fails, it is
        ' left as it was and no modid is read.
        If cmdArgs.Length > 0 Then

            'Here we parse the cmdArgs into a Dictionary(Of String, String) in QSSGlobal.CmdLineDictionary
            'so it can be access as a Global var.
            If QSSNetBase.QSSCommandLineParser.ParseCmdLineString(Join(cmdArgs, " ")) Then
                CmdLineDictionary = QSSCommandLineParser.GetCmdLineKeyPairs

                'If the modid parameter was used then we parse that and call a special routine
                'which will retrieve a module based on the modid, improvised.
                With CmdLineDictionary
                    If .ContainsKey("modid") Then
                        modid = .Item("modid")
                    End If
                End With
            End If
        Else

            'Since we did not get any port or server, time to improvise.
            'we will default to the QSS set port and server then.
            CmdLineDictionary.Add("PORT", QSSGlobal.GetQSSStringRes("PORT"))
            ' These defaults apply only when there are no arguments at all. SetupJobMenuSocket
            ' later reads the PORT entry.
            CmdLineDictionary.Add("SID", QSSGlobal.GetQSSStringRes("SID"))
        End If

        'Here we instruct all the HookUpHandlers what the form's Close button does in their own Window Tasks 
        QSSClass.RegisterMainForm(_mainForm)

        'Here we instruct all the HookUpHandlers what the Settings property page do. 
        QSSGlobal.RegisterTerminator(_mainForm)

        'RegisterSocketCallBack here
        QSSGlobal.RegisterSocketCallBack(_SCB)
        QSSGlobal.RegisterXDSCallBack(_XDSCB)
        QSSGlobal.RegisterServerTimerCallBack(_STCB)
        QSSGlobal.RegisterClientServerStatusCallBack(_SSCB)

        QSSGlobal.ApplicationFriendlyName = "ACA Management"
        QSSGlobal.UpdateProgressIcon(QSSGlobal.GetTELTANORIcon("icoCONTACT24"))

        'Here we call the QSSGlobal.QSSStartup routine to connect now to the server
        QSSStartup.QSSStartUp(False, 9, -1)

        'We send the command to get the ModulesFav table from QCC
        QSSStartup.SetupQCC()

        'Here we get the QSSDataStructures.TaskInformation from QSSLocalMachine
        If System.Windows.Forms.Application.OpenForms.Count > 0 Then AddStatus(1, "Setup communication to QSSControlCenter")

        _TaskInformation.Task_App = "HRE"
        _TaskInformation.Task_Module = "HRACA"
        _TaskInformation.Task_Task = "GENERAL"
        ' The same three task values are assigned again after SetupComms, so the proxy below
        ' receives exactly these values whatever SetupComms left in the structure.
        _QSSStartup.SetupComms(_TaskInformation, "QPERSONNEL", "NETACA")
        _TaskInformation.Task_App = "HRE"
        _TaskInformation.Task_Module = "HRACA"
        _TaskInformation.Task_Task = "GENERAL"

        _MySocketProxy = QSSStartup.ClientSocket
        _MySocketProxy.TaskInfo = _TaskInformation

        ' __MPE is True only when the server reports the data type MPE.
        __MPE = _MySocketProxy.ServerDataType = "MPE"
        Application.DoEvents()

        'by default, we want to set up the connection for the menu
        SetupJobMenuSocket()

        _MyLargeStringSaver = New LargeStringSaver("HRE", "NETACA")


        '******************************************************************************************

        'Here we also want to tack on the form loading and handling before the ShowProgress and ShowForm
        'methods are fired.
        QSSStartup.GetSettings(QSSClass.UserName, "HRE", "NETACA", "GENERAL", Nothing, False, False)

        Application.DoEvents()

        QSSGlobal.ShowProgress(ApplicationFriendlyName, "Requested XDS for Settings. Waiting for reply...",
                         84, True, False, 0)

        ' DoEvents keeps the message loop running so the settings callback can arrive and set
        ' _SettingsReceived. There is no timeout, so startup stays here until
        ' _XDSCB_DoneGettingSettings completes.
        Do While _SettingsReceived = False
            Application.DoEvents()
        Loop

        Application.DoEvents()

        QSSGlobal.ShowProgress(ApplicationFriendlyName, "Settings received. Requesting UserSec from XDS..",
                               90, True, False, 0)

        'Here we get the UserSecurity with the server, in this case, QCC
        GetUserSecurity()
        Application.DoEvents()

        QSSGlobal.ShowProgress(ApplicationFriendlyName, "Received User Security...",
                         93, True, False, 0)


        'We get the masterfiles to be used by combo controls, 
        LoadMasterFiles()

        Application.DoEvents()

        QSSGlobal.ShowProgress(ApplicationFriendlyName,
                               "Requested XDS for master files. Waiting for reply...",
                               96,
                               True, False, 0)

        ' Same wait pattern as for settings. _MasterfilesReceived is set only at the very end of
        ' _XDSCB_DoneGettingMF, after all four masterfile dictionaries are filled.
        Do While _MasterfilesReceived = False
            Application.DoEvents()
        Loop

        'Here we load up the images needed by the treeview
        SetupImageLists()
        ' The security request must go out before the retrieve, which reads what the request
        ' brought back.
        QSSXDSProxy.SecurityRequestForModule("QPERSONNEL", "NETACA")
        QSSXDSProxy.SecurityRetrieveForModule("QPERSONNEL", "NETACA", False, True)
        ' The order of these three assignments matters. The server flag is read first. It is then
        ' lowered to R without global write access. AllAccess is checked last, so it restores W
        ' even after that downgrade.
        __GlobalSecurityFlag = QSSXDSProxy.SecurityRetrieveAccessFlag("QPERSONNEL", "NETACA", "", True)
        If Not TELTANORNetBase.TELTANORGlobal.GlobalWriteAccess Then __GlobalSecurityFlag = "R"

        If UserSecurityManager.USERSEC_ACAQSS.AllAccess Then __GlobalSecurityFlag = "W"

        ApplicationFriendlyName = "ACA Management"


#Region "Data Updates"
        'sets the properties of the _GlobalYear property. Sets the _GlobalAccess and _GlobalYearAccess
        If UserSecurityManager.USERSEC_ACAYEAR.Enabled Then

            Dim theDefaultYear As System.DateTime = System.DateTime.Now
            Dim theAccessYear As String = ""
            ' January to March still count as the previous reporting year; from April on the
            ' current calendar year is used. A run in February of year N gives N-1, and a run in
            ' April of year N gives N.
            If theDefaultYear.Month > 3 Then

                theAccessYear = theDefaultYear.Year.ToString

            Else
                theAccessYear = (theDefaultYear.Year - 1).ToString

            End If

            Dim YearInQSSSettings As String = ""
            Try
                YearInQSSSettings = QSSXDSProxy.SettingValue("GENERAL", "GlobalYear", "")
            Catch ex As Exception
            End Try

            ' A numeric GlobalYear saved in settings overrides the month-based year. Any other
            ' saved value leaves the computed year in place.
            If YearInQSSSettings <> "" AndAlso IsNumeric(YearInQSSSettings) Then

                theAccessYear = YearInQSSSettings

            End If

            Dim thePrivilege As String = ""

            'this is to apply the privileges in the QSSSettings
            Try

                thePrivilege = QSSXDSProxy.SettingValue("GENERAL", "GlobalAccess", "")

            Catch ex As Exception

            End Try

            ' Update is granted only when the GlobalAccess setting is W and the module flag worked
            ' out above is also W. Every other setting value, including one that could not be
            ' read, gives View.
            Select Case thePrivilege

                Case "W"

                    If __GlobalSecurityFlag = "W" Then

                        _GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.Update

                    Else

                        _GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.View

                    End If

                Case "R"

                    'In the case where the version is just viewing the older year
                    _GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.View

                Case Else
                    _GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.View

            End Select


            ' Any exception in this block is swallowed. Startup then continues with whatever year
            ' and access values had been set by that point.
            Try

                ' For a valid year, the label is started as " (" plus the year, and the checks
                ' below add the suffix. For example, 2024 with update rights gives "
                ' (2024/Update)".
                If UserSecurityManager.USERSEC_ACAYEAR.IsValidYear(theAccessYear) Then

                    _GlobalYear = theAccessYear

                    Dim thePrefix As String = " (" & _GlobalYear

                    _GlobalYearAccess = thePrefix

                Else

                    ' The first valid year is used read-only as a fallback. The GoTo skips the
                    ' update-label checks, which apply only to a year that passed IsValidYear.
                    _GlobalYear = UserSecurityManager.USERSEC_ACAYEAR.FirstValidYear

                    _GlobalYearAccess = " (" & _GlobalYear & "/View)"

                    _GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.View

                    GoTo ReadyToStartApp

                End If

                ' The label says Update only when the access level is Update and the chosen year
                ' itself allows updates. Otherwise it says View.
                If _GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.Update Then

                    If UserSecurityManager.USERSEC_ACAYEAR.HasUpdateAccess(theAccessYear) Then

                        _GlobalYearAccess += "/Update)"

                    Else

                        _GlobalYearAccess += "/View)"
                        _GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.View ' the screens read the access, not the label

                    End If

                Else

                    _GlobalYearAccess += "/View)"

                End If

            Catch ex As Exception

            End Try

        Else

            ' When year security is off, the year comes from the same month rule, and access is
            ' always View.
            Dim theDefaultYear As System.DateTime = System.DateTime.Now

            If theDefaultYear.Month > 3 Then

                _GlobalYearAccess = " (" & theDefaultYear.Year & "/View)"

                _GlobalYear = theDefaultYear.Year.ToString

                _GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.View

            Else

                _GlobalYearAccess = " (" & (theDefaultYear.Year - 1) & "/View)"

                _GlobalYear = (theDefaultYear.Year - 1).ToString

                _GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.View

            End If


        End If
ReadyToStartApp:

#End Region
        ' Without a modid the main form runs as usual. With one, RunByCommandArg decides what
        ' opens.
        If modid = "" Then
            'this process should be invoked by clicking on the module icon it in QCC
            'or by the regular shortcut icon where we do not pass any cmd line parameters
            Application.Run(_mainForm)
        Else
            'this code path is designed to take the cmd line modid parameter and  
            'based on its value, "falsely" click on the underlying node in the tree
            'thereby executing that module
            RunByCommandArg(modid)
        End If
    End Sub

    Friend Sub ShowAbout()

        QSSSystem.GUI.GlobalDialogs.QSSAbout.LaunchAbout()

    End Sub

    Friend Sub GetUserSecurity()

        Dim theSecurityReply As String = Nothing

        theSecurityReply = QSSClass.ProcessRequestForUSERSEC(EMPMASK, 1, 70)

        Dim theSB_EMPMASK As New StringBuilder(theSecurityReply)

        theSecurityReply = QSSClass.ProcessRequestForUSERSEC(GUIEMPID, 1, 70)

        Dim theSB_GUIEMPID As New StringBuilder(theSecurityReply)

        theSecurityReply = QSSClass.ProcessRequestForUSERSEC(GETEMX, 1, 70)

        Dim theSB_GETEMX As New StringBuilder(theSecurityReply)

#Region "Sec Grp 1 for PositionMaint"

        theSecurityReply = QSSClass.ProcessRequestForUSERSEC(POSCTL, 1, 70)

        Dim theSB_POSCTL As New StringBuilder(theSecurityReply)

#End Region


        theSecurityReply = QSSClass.ProcessRequestForUSERSEC(CHGDIS0, 1, 70)

        theSecurityReply = Trim(theSecurityReply)

        Const FiftyChars As Integer = 50

        ' Each half is forced to exactly 50 characters. This keeps the CHGDIS1 part starting at
        ' index 50 of the combined string, however long the raw reply was.
        theSecurityReply = QSSNetBase.CoreRoutines.GetFixedLengthString(theSecurityReply, FiftyChars, " "c, True)

        Dim theSB_CHGDIS As New StringBuilder(theSecurityReply)

        theSecurityReply = QSSClass.ProcessRequestForUSERSEC(CHGDIS1, 1, 70)

        theSecurityReply = Trim(theSecurityReply)

        theSecurityReply = QSSNetBase.CoreRoutines.GetFixedLengthString(theSecurityReply, FiftyChars, " "c, True)

        theSB_CHGDIS = theSB_CHGDIS.Append(theSecurityReply)

        Try


            ' Index UserDiNo-1 is forced to Y so that the user's own district is always marked.
            ' For example, district 57 sets index 56, which is the seventh character of the
            ' CHGDIS1 half. A district number that is non-numeric or past the 100 characters is
            ' ignored by the empty Catch.
            theSB_CHGDIS.Chars(CInt(QSSClass.UserDiNo) - 1) = "Y"c

        Catch ex As Exception

        End Try


        ' Dictionary.Add throws when a key already exists, so GetUserSecurity can fill
        ' _SecuritySettings only once per session.
        With _SecuritySettings

            .Add(EMPMASK, theSB_EMPMASK.ToString())

            .Add(GUIEMPID, theSB_GUIEMPID.ToString())

            .Add(GETEMX, theSB_GETEMX.ToString())

            .Add(POSCTL, theSB_POSCTL.ToString())

            .Add(CHGDIS, theSB_CHGDIS.ToString())

        End With

    End Sub

    ''' <summary>
    ''' a simple class used to hold the history of the submitted job numbers
    ''' </summary>
    Public Class JobHistoryItem

        ''' <summary>
        ''' One entry per submitted job. Entries are created only through AddToJobHistory.
        ''' </summary>
        Public Property Desc As String = ""
        Public Property Jobnum As String = ""
        Public Property RanAt As Date
        Public Property StreamName As String
            Get
                ' The name is stored as given but always returned in upper case.
                Return Format(_StreamName, "").ToUpper
            End Get
            Set(ByVal value As String)
                _StreamName = value
            End Set
        End Property
        Private _StreamName As String

        Public Sub New(ByVal Jobnum As String, ByVal Desc As String, ByVal StreamName As String, ByVal RanAt As Date)
            _Desc = Desc
            _Jobnum = Jobnum
            _RanAt = RanAt
            _StreamName = StreamName
        End Sub

    End Class

    ''' <summary>
    ''' stores the recent jobs for the current session
    ''' UNTIL I find a persistent use for this
    ''' </summary>
    Friend __JobHistory() As JobHistoryItem
    ''' <summary>
    ''' stores the name of the stream from the last job run
    ''' </summary>
    Friend __LastStreamFile As String
    ''' <summary>
    ''' stores the text of the last job run. the linknode.displayname is saved here
    ''' </summary>
    Friend __LastLinkNodeText As String
    ''' <summary>
    ''' stores the value of the last job number
    ''' </summary>
    Friend __LastJobNumber As String
    ''' <summary>
    ''' stores the value of the time the last job was run
    ''' </summary>
    Friend __LastJobTime As DateTime

    ''' <summary>
    ''' flag to indicate if the app is closing. this can be used if the form is closing and it has an instance
    ''' of an open dialog box (viewer?)
    ''' </summary>
    Friend __AppIsClosing As Boolean


    ''' <summary>
    ''' allows others to add a job (after run) to the job history stack
    ''' </summary>
    ''' <param name="Jobnum"></param>
    ''' <param name="Desc"></param>
    ''' <param name="StreamName"></param>
    Friend Sub AddToJobHistory(ByVal Jobnum As String, ByVal Desc As String, ByVal StreamName As String, ByVal RanAt As Date)

        ' The array grows by one slot per added job, so the oldest job stays at index 0 and the
        ' newest is last.
        If __JobHistory Is Nothing Then
            ReDim __JobHistory(0)
        Else
            ReDim Preserve __JobHistory(__JobHistory.Length)
        End If

        __JobHistory(__JobHistory.Length - 1) = New JobHistoryItem(Jobnum, Desc, StreamName, RanAt)

        ' The Last fields are cleared so the next job's CheckJobComplete starts from empty values.
        ' Assigning Nothing to a DateTime sets it to DateTime.MinValue.
        __LastJobNumber = ""
        __LastLinkNodeText = ""
        __LastJobTime = Nothing
        __LastStreamFile = ""

        'if the user is currently looking at the recent jobs form, then update it
        If frmRecentJobs.Visible Then frmRecentJobs.UpdateGrid()

    End Sub

    Friend Sub ClearJobHistory()

        __JobHistory = Nothing
        'if the user is currently looking at the recent jobs form, then update it
        If frmRecentJobs.Visible Then frmRecentJobs.UpdateGrid()

    End Sub

    ''' <summary>
    ''' checks to make sure the job number is there before saving the info into the array
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub CheckJobComplete()

        If __LastJobNumber <> "" Then
            Try
                ' The stream name is cut at the first ".!" sequence. For example, "PAYRPT.!01" is
                ' stored as "PAYRPT".
                AddToJobHistory(__LastJobNumber, __LastLinkNodeText, Split(__LastStreamFile, ".!")(0), __LastJobTime)
            Catch ex As Exception

            End Try
        Else

            'could certainly add a private var to keep track of just the stream, but for now, 
            'I think this says what really makes sense in this case
            Try
                ' A run with no job number is still recorded, with "error" in place of the number.
                AddToJobHistory("error", __LastLinkNodeText, Split(__LastStreamFile, ".!")(0), __LastJobTime)
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' returns whether or not anyone has stored a recent job item for the current session
    ''' </summary>
    ''' <returns></returns>
    Friend Function IsJobHistoryEmpty() As Boolean
        ' Nothing, which ClearJobHistory sets, counts as empty just like a zero-length array.
        Return __JobHistory Is Nothing OrElse __JobHistory.Length = 0
    End Function

    ''' <summary>
    ''' sets the count/state of the recent job(s) item
    ''' </summary>
    ''' <param name="tsmRecentJobs"></param>
    ''' <remarks></remarks>
    Friend Sub SetJobHistoryMenuState(ByVal tsmRecentJobs As System.Windows.Forms.ToolStripItem)
        Try
            Dim newText As String = GetJobHistoryMenuText()

            tsmRecentJobs.Text = newText
            ' The menu item is disabled by looking for the "[Empty]" marker, so this must stay in
            ' step with the text built by GetJobHistoryMenuText.
            tsmRecentJobs.Enabled = Not newText.Contains("[Empty]")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' this is a simplification that could be used internally. but for clarity, the tools which need to set or change
    ''' the recentjob text calls the earlier method which sets this value AS WELL AS sets the control's state
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetJobHistoryMenuText() As String

        ' Both Nothing, set by ClearJobHistory, and a zero-length array count as empty.
        If __JobHistory Is Nothing OrElse __JobHistory.Length = 0 Then
            Return "Recently Submitted Jobs [Empty]"
        ElseIf __JobHistory.Length = 1 Then
            Return "Recently Submitted Jobs [1 item]"
        ElseIf __JobHistory.Length <> 1 Then
            ' For example, three jobs give "Recently Submitted Jobs [3 items]".
            Return "Recently Submitted Jobs [" & __JobHistory.Length.ToString & " items]"
        Else
            Return "Recently Submitted Jobs [Empty]"
        End If

    End Function

#Region "Local Methods (to _XDSCB & _SSCB) "

    Private Sub SetupImageLists()

        With _mainForm


            ' Images are added in the same order as the TREE_ constants and keyed by their numbers
            ' as text. Both Images(TREE_LOCKED) and Images("2") therefore find the same icon, as
            ' long as this order and the constants stay in step.
            With .imgTree

                'TREE_SUBMENU = 0
                .Images.Add(TREE_SUBMENU.ToString, GetTELTANORIcon("icoCHILDMENU16"))
                '            TREE_SUBMENU_D  = 1
                .Images.Add(TREE_SUBMENU_D.ToString, _
                            GetTELTANORIcon("icoCHILDMENU16_D"))

                '            TREE_LOCKED  = 2
                .Images.Add(TREE_LOCKED.ToString, _
                            GetTELTANORIcon("icoDOCLOCKED16"))

                '            TREE_LOCKED_D  = 3
                .Images.Add(TREE_LOCKED_D.ToString, _
                            GetTELTANORIcon("icoDOCLOCKED16_D"))


                '            TREE_NOACCESS  = 4
                .Images.Add(TREE_NOACCESS.ToString, _
                            GetTELTANORIcon("icoDOCNOACCESS16"))

                '            TREE_NOACCESS_D  = 5
                .Images.Add(TREE_NOACCESS_D.ToString, _
                            GetTELTANORIcon("icoDOCNOACCESS16_D"))

                '            TREE_REGULAR  = 6
                .Images.Add(TREE_REGULAR.ToString, _
                            GetTELTANORIcon("icoQSSJOBMENU16"))

                '            TREE_REGULAR_D  = 7
                .Images.Add(TREE_REGULAR_D.ToString, _
                            GetTELTANORIcon("icoQSSJOBMENU16_D"))


                '            TREE_SELECTED  = 8
                .Images.Add(TREE_SELECTED.ToString, _
                            GetTELTANORIcon("icoDOCRIGHTGREEN16"))


                '            TREE_SELECTED_D  = 9
                .Images.Add(TREE_SELECTED_D.ToString, _
                            GetTELTANORIcon("icoDOCRIGHTGREEN16_D"))


                '            TREE_EXPAND  = 10
                .Images.Add(TREE_EXPAND.ToString, _
                            GetTELTANORIcon("icoEXPANDBRANCHES16"))


                '            TREE_EXPAND_D  = 11
                .Images.Add(TREE_EXPAND_D.ToString, _
                            GetTELTANORIcon("icoEXPANDBRANCHES16_D"))


                '            TREE_COLLAPSE  = 12
                .Images.Add(TREE_COLLAPSE.ToString, _
                            GetTELTANORIcon("icoCOLLAPSEBRANCHES16"))

                '            TREE_COLLAPSE_D  = 13
                .Images.Add(TREE_COLLAPSE_D.ToString, _
                            GetTELTANORIcon("icoCOLLAPSEBRANCHES16_D"))

                '            TREE_MACRONODE  = 14 
                .Images.Add(TREE_MACRONODE.ToString, _
                            GetTELTANORIcon("icoEXECUTE16"))

            End With

            With .imgOther

                .Images.Add("SEARCH4PEOPLE", TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("search"))
                .Images.Add("BYEXTREF", TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPASTE24"))
                .Images.Add("BYSSN", TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATERAWNOGROUP24"))
                .Images.Add("BYEXTREF", TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFONT24"))

            End With

        End With

    End Sub


    ''' <summary>
    ''' Here's where you load up all the masterfiles to be used in the application at OnLoad or later.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadMasterFiles()

        'We add first the masterfile(s) in the ADDMF cache
        QSSXDSProxy.ADDMF("PERPAY.DISTRICT", " ")
        ' ADDMF only queues a masterfile. Nothing is fetched until GetRequestedMF sends the
        ' request, and the reply comes back through _XDSCB_DoneGettingMF.
        QSSXDSProxy.ADDMF("PERPAY.M_PAY_CODE", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_RET_SYSTEM", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_PAY_TYPE", " ")

        'and here we request it from the server
        QSSXDSProxy.GetRequestedMF(True)

    End Sub

    Private Function GetArrayOfQPColumnDictionaryKeys(ByVal pDicString As String) As String()

        ' Nothing gives Nothing. Otherwise every piece between "|" signs is returned, so "a|b|c"
        ' gives three keys.
        If pDicString Is Nothing Then Return Nothing

        Return Split(pDicString, "|", -1)

    End Function
    Private Sub _XDSCB_DoneGettingMF(ByVal sender As System.Object) Handles _XDSCB.DoneGettingMF

        Dim TotalItems As Integer = 4
        Dim CurrentItem As Integer = 0

        Dim selectionParms As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
        selectionParms.Clear()
        'Here we populate the Selection Column List... 
        Dim query As Integer = CInt(IIf(Trim(_MySocketProxy.ServerDataType) = "MPE", 2, 3))
        ' Query 2 is used when the trimmed server data type is MPE, and 3 otherwise. The pay type
        ' masterfile further down always passes 2.
        selectionParms.Add("KeyFieldsNET", QSSXDSProxy.SetListDisplay("No", 1, query, "", "", "", 0, 0, "", "", "", 0, 0, "", "", "", 0, 0, "", ""))

        QSSXDSProxy.SetupMF("PERPAY.DISTRICT", "DISTRICT1", selectionParms,
                            "No", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")


        _DistrictsDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(selectionParms, CType(Nothing, PERPAY.DISTRICT), _MySocketProxy.ServerDataType)

        CurrentItem += 1
        ' Progress advances by one quarter per masterfile: 25, 50, 75 and finally 100.
        Dim percentCompleted As Integer = CInt(CurrentItem / TotalItems * 100)

        ' setup the datatable picker to build the dataset needed by the combo
        Dim dpSetup As New QSSNetBase.SettingsMFDataTable
        With dpSetup
            .SelectionParms = selectionParms
            .targetObject = New PERPAY.DISTRICT(Nothing)
            .ServerDataType = _MySocketProxy.ServerDataType
            .CreateDisplayColumn = False
            ReDim .FieldsToBeIncluded(0)
            .FieldsToBeIncluded(0) = "No"

            'add this property because we DO care about the real object
            .ReturnTheObject = True
            .ReturnObjectColumnName = "DataObject"
            .Sorted = False
        End With


        Dim tmpDistrictDataTable As DataTable = QSSXDSProxy.ReturnMFAsDataTable(dpSetup)
        Try
            ' The Access column is added empty. Rows the user may change get Y, and all others
            ' stay null. One bad row does not stop the rest of the loop.
            tmpDistrictDataTable.Columns.Add("Access", System.Type.GetType("System.String"))
            For Each row As DataRow In tmpDistrictDataTable.Rows
                Try
                    If UserSecurityManager.USERSEC_CHGDIS.HasAccess(CInt(row.Item("No"))) Then row.Item("Access") = "Y"
                Catch ex As Exception
                End Try

            Next

        Catch ex As Exception

        End Try

        ' The district table is published whether or not the Access marking succeeded.
        DistrictRecords.DistrictDataSet = tmpDistrictDataTable

        'SETUP querying the PayCode MasterFile
        selectionParms.Clear()
        'Here we populate the Selection Column List... 
        selectionParms.Add("KeyFieldsNET", QSSXDSProxy.SetListDisplay("No", 1, query, "", "", "", 0, 0, "", "", "", 0, 0, "", "", "", 0, 0, "", ""))

        QSSXDSProxy.SetupMF("PERPAY.M_PAY_CODE", "PAYCODE1", selectionParms,
                    "No", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")


        _PayCodesDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(selectionParms, CType(Nothing, PERPAY.M_PAY_CODE),
                                                                     _MySocketProxy.ServerDataType)


        CurrentItem += 1
        percentCompleted = CInt(CurrentItem / TotalItems * 100)


        selectionParms.Clear()
        'Here we populate the Selection Column List...
        selectionParms.Add("KeyFieldsNET", QSSXDSProxy.SetListDisplay("MrsCode", 1, query, "", "", "", 0, 0, "", "", "", 0, 0, "", "", "", 0, 0, "", ""))
        QSSXDSProxy.SetupMF("PERPAY.M_RET_SYSTEM", "RETSYS1", selectionParms,
                            "MrsCode", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")


        _RetirementSystemDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(selectionParms, CType(Nothing, PERPAY.M_RET_SYSTEM), _MySocketProxy.ServerDataType)


        CurrentItem += 1
        percentCompleted = CInt(CurrentItem / TotalItems * 100)

        selectionParms.Clear()

        'Here we populate the Selection Column List...
        selectionParms.Add("keyFieldsNET", QSSXDSProxy.SetListDisplay("CODE", 1, 2, "", "", "", 0, 0, "", "", "", 0, 0, "", "", "", 0, 0, "", ""))
        QSSXDSProxy.SetupMF("PERPAY.M_PAY_TYPE", "CODE1",
                            selectionParms, "Code",
                            "Code", "No", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        _PayTypeDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(selectionParms, New PERPAY.M_PAY_TYPE(Nothing), _MySocketProxy.ServerDataType)

        CurrentItem += 1
        percentCompleted = CInt(CurrentItem / TotalItems * 100)

        ' This must remain the last step, because main leaves its wait loop as soon as this flag
        ' is True.
        _MasterfilesReceived = True
        Application.DoEvents()
    End Sub


    Private Sub _XDSCB_DoneGettingSettings(ByVal sender As System.Object, ByVal settingsEntry() As QSSNetBase.QSSXDSProxy.SettingsEntryNET) Handles _XDSCB.DoneGettingSettings

        'Here we put all the values of the settings which are needed in ShowForm()


        Dim TotalItems As Integer = 37
        Dim CurrentItem As Integer = 0
        Dim percentCompleted As Integer

        ' Static keeps this flag across calls. Only the first settings reply is applied, and any
        ' later DoneGettingSettings events do nothing.
        Static bGettingSettingsFirstTime As Boolean = False

        If Not bGettingSettingsFirstTime Then

            ApplySettingFormLocSize(SettingsMainFormLocSize, "MAINFORMLOCSIZE",
                                          CenterLocSize("0,0,1041,676"))
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)

            SettingsExpandedNodes = QSSXDSProxy.SettingValue("GENERAL", "EXPANDEDNODES", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)
            SettingsMainFormTreeWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormTreeWidth", "319")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)
            SettingsMainFormGridColNameWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColNameWidth", "150")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)
            SettingsMainFormGridColIDWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColIDWidth", "85")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)

            SettingsMainFormGridColGWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColGWidth", "30")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsMainFormGridColTYWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColTYWidth", "35")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)

            SettingsMainFormGridColSiteWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColSiteWidth", "50")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)

            SettingsMainFormGridColBUWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColBUWidth", "35")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)

            SettingsMainFormGridColRCWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColRCWidth", "35")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)

            SettingsMainFormGridColLGWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColLGWidth", "35")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsMainFormGridColTerminatedWidth = QSSXDSProxy.SettingValue("GENERAL",
                                                                              "MainFormGridColTerminatedWidth", "100")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsMainFormGridColWorkPhoneWidth = QSSXDSProxy.SettingValue("GENERAL",
                                                                             "MainFormGridColWorkPhoneWidth", "130")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsAdvancedSearch1XName = QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx1", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsAdvancedSearch2XName = QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx2", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsAdvancedSearch3XName = QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx3", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsAdvancedSearch4XName = QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx4", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsAdvancedSearch5XName = QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx5", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsAdvancedSearch6XName = QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx6", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsAdvancedSearch7XName = QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx7", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsAdvancedSearch8XName = QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx8", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsAdvancedSearch9XName = QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx9", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsAdvancedSearch10XName = QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx10", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            ' These byte counts are kept as the stored strings, with 0 when nothing has been
            ' saved.
            SettingsAppSettingsManagerSavedBytesCountU = QSSXDSProxy.SettingValue("GENERAL", "ALLSETTINGSLENGTH_U", "0")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsRecentlyViewedEmployeesManagerSavedBytesCount = QSSXDSProxy.SettingValue("GENERAL",
                                                                                             "RECENTLYVIEWEDLENGTH", "0")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            SettingsNumberOfRecentlyViewedEmployees = QSSXDSProxy.SettingValue("GENERAL",
                                                                               "NoOfRecentlyViewedEmployees", "10")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)
            SettingsSaveEmployeeHistoryList = QSSXDSProxy.SettingValue("GENERAL",
                                                                       "SaveEmployeeHistoryList", True.ToString)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)
            ' Boolean.Parse accepts True or False in any case. Any other stored text throws here,
            ' before _SettingsReceived is set.
            SettingsAutoHighlightRequiredFields = Boolean.Parse(QSSXDSProxy.SettingValue("GENERAL", _
                                                                       "highlightrequiredfields", False.ToString))
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)
            ' CBool also accepts numeric text: 0 is False and any other number is True.
            SettingsAddToGrid = CBool(QSSXDSProxy.SettingValue("GENERAL", "ADDTOGRID", CStr(False)))
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)
            SettingsSortChronologically = Boolean.Parse(QSSXDSProxy.SettingValue("GENERAL", _
                                                                                 "SortChronologically", False.ToString))
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)
            SettingsFocusOnSearchPanel = Boolean.Parse(QSSXDSProxy.SettingValue("GENERAL", "FocusOnSearchPanel", False.ToString))
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)
            SettingsMainFormTreeHotKeys = QSSXDSProxy.SettingValue("GENERAL", "MAINFORMTREEHOTKEYS", Nothing)
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)
            Dim iEmpSearchDefIdx As Integer = 0
            ' If parsing fails, TryParse sets iEmpSearchDefIdx to 0, which selects the first
            ' search tab.
            Integer.TryParse(QSSXDSProxy.SettingValue("GENERAL", "EmpSearchDefIdx", "0"), iEmpSearchDefIdx)
            SettingsEmployeeSearchDefaultTabIndex = iEmpSearchDefIdx
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)

            Dim theTreeColorArgB As String = QSSXDSProxy.SettingValue("GENERAL", "MainTreeForeColor", "")
            CurrentItem += 1
            ' Only a numeric, non-zero ARGB value is used. Zero, which would be fully transparent
            ' black, is treated like a missing value and gives the default black.
            If IsNumeric(theTreeColorArgB) AndAlso theTreeColorArgB <> "0" Then
                SettingsTreeForeColor = Color.FromArgb(CInt(theTreeColorArgB))
            Else
                SettingsTreeForeColor = Color.Black
            End If

            ' The variable is reused for the back colour, with the same rules and a default of
            ' white.
            theTreeColorArgB = QSSXDSProxy.SettingValue("GENERAL", "MainTreeBackColor", "")
            CurrentItem += 1
            If IsNumeric(theTreeColorArgB) AndAlso theTreeColorArgB <> "0" Then
                SettingsTreeBackColor = Color.FromArgb(CInt(theTreeColorArgB))
            Else
                SettingsTreeBackColor = Color.White
            End If

            Dim isTreeBold As String = QSSXDSProxy.SettingValue("GENERAL", _
                                        "MainTreeBold", "True")
            CurrentItem += 1
            ' Only the text True turns bold on. Any other stored value turns it off.
            If isTreeBold = "True" Then
                SettingsTreeBold = True
            Else

                SettingsTreeBold = False
            End If


            SettingsEmployeeSearchFieldsInfoSavedBytesCount = QSSXDSProxy.SettingValue("GENERAL", "SEARCHFLDLEN", "0")
            CurrentItem += 1
            percentCompleted = CInt(CurrentItem / TotalItems * 100)


            ' This flag must be set last, because main resumes as soon as it turns True and reads
            ' the Settings values assigned above.
            _SettingsReceived = True

            bGettingSettingsFirstTime = True

        End If
    End Sub


#End Region

    Private Sub _SCB_NotifyProcessCommand( _
           ByVal sender As Object, _
           ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, _
           ByVal strInfo As String, _
           ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus) Handles _SCB.NotifyProcessCommand

    End Sub

    Private Sub _SCB_NotifyReceiveComplete( _
           ByVal sender As Object, _
           ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, _
           ByVal strInfo As String, _
           ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus) Handles _SCB.NotifyReceiveComplete

    End Sub


#Region " Command Line processing "

    ''' <summary>
    ''' Accept a string representing a module name and do one of two things.. The format is as follows:
    ''' APP MODULENAME
    ''' For now, we accept the app QPAYROLL and we accept the following subapp and modules:
    ''' PAYCHECKHIST CARTPCS
    ''' PAYCHECKHIST CARTPCP
    ''' The link node module is NOT allowed through this function since the structure of the tree and link node is
    ''' needed by the implied decimal stuff. so, instead, we will refer to the MasterFileViewer routine to get it.
    ''' </summary>
    ''' <param name="modid"></param>
    ''' <remarks></remarks>
    Private Sub RunByCommandArg(ByVal modid As String)
        Dim passInEmpKey As Boolean

        Dim startUpForm As Form = Nothing

        Dim targetMasterFileID As String = ""
        Dim empKey As String = ""

        ' Split with no delimiter splits on single spaces. The modid must be exactly "APP MODULE",
        ' for example "QPAYROLL CARTPCS". A doubled space yields an empty middle part, so the
        ' value is rejected.
        Dim parts() As String = Split(modid)
        If parts.Length <> 2 Then
            MessageBox.Show("Unexpected Module ID format in command line", ApplicationFriendlyName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1,
                            "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing,
                            ContentAlignment.TopLeft, ImageLayout.Center)
            Exit Sub
        End If

        ' Only the module name is used. The application part is checked for presence but never
        ' compared.
        Dim modName As String = parts(1).Trim.ToUpper

        'this switch will return the parameters to get the correct masterfileviewer to retrieve
        Select Case Trim(modName).ToUpper

            ' An empty module name leaves quietly, with no message.
            Case ""
                GoTo Exiting

#Region " Paycheck History (PCH) "


            Case "CARTRM"
                targetMasterFileID = "OP01"
                passInEmpKey = True

            Case "CARTRP"
                targetMasterFileID = "OP02"
                passInEmpKey = True

            Case "CARTRS"
                targetMasterFileID = "OP03"    'This is not a masterfile.  It is a work area (rptx300)
                passInEmpKey = True

            Case "CARTPCS"
                targetMasterFileID = "OP08"

            Case "CARTPCP"
                targetMasterFileID = "OP09"
#End Region

#Region " Roster (Roster Update G101-G199, OPR4, OPR5) "

            Case "CARTLDS"
                targetMasterFileID = "OP14"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTLDP"
                targetMasterFileID = "OP15"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLS"
                targetMasterFileID = "OP10"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLS"
                targetMasterFileID = "OP11"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLP"
                targetMasterFileID = "OP12"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLP"
                targetMasterFileID = "OP13"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG10"
                targetMasterFileID = "G101"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG11"
                targetMasterFileID = "G111"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG12"
                targetMasterFileID = "G121"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG13"
                targetMasterFileID = "G131"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG14"
                targetMasterFileID = "G141"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG15"
                targetMasterFileID = "G151"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG16"
                targetMasterFileID = "G161"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG17"
                targetMasterFileID = "G171"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG18"
                targetMasterFileID = "G181"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG19"
                targetMasterFileID = "G191"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTPLPG99"
                targetMasterFileID = "G991"    'This is not a masterfile.  It is a work area (rptx300)

#End Region


#Region " General "


            Case "CARTFLPG10"
                targetMasterFileID = "G102"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLPG11"
                targetMasterFileID = "G112"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLPG12"
                targetMasterFileID = "G122"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLPG13"
                targetMasterFileID = "G132"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLPG14"
                targetMasterFileID = "G142"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLPG15"
                targetMasterFileID = "G152"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLPG16"
                targetMasterFileID = "G162"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLPG17"
                targetMasterFileID = "G172"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLPG18"
                targetMasterFileID = "G182"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTFLPG19"
                targetMasterFileID = "G192"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTGEN"
                targetMasterFileID = "OPR5"

            Case "CARTMR87"
                targetMasterFileID = "OP26"


#End Region

#Region "Positions"
            ' CARTCTL, CARTSUB and RCA640 are the module constants, and their values equal their
            ' names, so these cases match the same text as the quoted ones.
            Case CARTCTL
                targetMasterFileID = "OP04"    'This is not a masterfile.  It is a work area (rptx300)

            Case "CARTCO"
                targetMasterFileID = "OP05"


            Case CARTSUB
                targetMasterFileID = "OP06"


            Case "CARTACC"
                targetMasterFileID = "OP07"

            Case "RCA820"
                targetMasterFileID = "OP16"

            Case "RCA825"
                targetMasterFileID = "OP17"

#End Region

#Region "Separations "


            ' RCA610 and RCA620 both resolve to OP18, so either name opens the same tree node.
            Case "RCA610"
                targetMasterFileID = "OP18"

            Case "RCA620"
                targetMasterFileID = "OP18"

            Case "RCA630"
                targetMasterFileID = "OP20"

            Case RCA640
                targetMasterFileID = "OP21"

            Case "RCA650"
                targetMasterFileID = "OP22"

            Case "RCA660"
                targetMasterFileID = "OP23"

            Case "RCA670"
                targetMasterFileID = "OP24"

            Case "RCA680"
                targetMasterFileID = "OP27"

            Case "RCA681"
                targetMasterFileID = "OP28"

            Case "RCA710"
                targetMasterFileID = "OP30"

            Case "RCA730"
                targetMasterFileID = "OP29"


            Case "RCA740"
                targetMasterFileID = "OP31"

            Case "RCA810"
                targetMasterFileID = "OP25"


            Case "RCA900"
                targetMasterFileID = "OP32"

            Case "CARTIFS"
                targetMasterFileID = "OP33"

            Case "CARTIFP"
                targetMasterFileID = "OP34"


            Case "CARTMP"
                targetMasterFileID = "OP35"
                passInEmpKey = True

            Case "CARTAI"
                targetMasterFileID = "OP36"
                passInEmpKey = True

            Case "CARTPI"
                targetMasterFileID = "OP37"
                passInEmpKey = True

            Case "CARTPW"
                targetMasterFileID = "OP38"


            Case "CARTFXP"
                targetMasterFileID = "OP39"

            Case "CARTXX"
                targetMasterFileID = "OP40"

            Case "CARTXDP"
                targetMasterFileID = "OP41"
#End Region

            ' Unknown module names are reported and end the command-line start.
            Case Else

                MessageBox.Show("Command line argument references an unknown Module " &
                                modName, ApplicationFriendlyName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                                MessageBoxDefaultButton.Button1,
                                "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing,
                                ContentAlignment.TopLeft, ImageLayout.Center)
                Return
        End Select

        'send a request to the server to return the LinkNode array holding all the linknodes
        'in the tree
        Dim LinkNodes() As LinkNode = LinkNode.RetrieveAll(_MySocketProxy, "")

        Dim theLinkNodeMatchingMF As LinkNode = Nothing

        'if we find a LinkNode with the correct masterfileid, 
        '(which represents the linknode in the tree that would otherwise be accessed by regular tree navigation)
        'then we stop processing and use that object as the selected link node
        For Each LN As LinkNode In LinkNodes

            ' The first link node whose trimmed MasterFileID equals the target wins. Any later
            ' duplicates are ignored.
            If Trim(LN.MasterFileID) = targetMasterFileID Then

                theLinkNodeMatchingMF = LN

                Exit For

            End If

        Next

        If theLinkNodeMatchingMF Is Nothing Then

            MessageBox.Show("Masterfile for " & targetMasterFileID & " not found", ApplicationFriendlyName,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1,
                            "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing,
                            ContentAlignment.TopLeft, ImageLayout.Center)

            Return

        Else

            'set the security flag in the linknode (yes, itthen has to be set 
            '(after all the order and Exit must have been changed, the matrix itself wasn't setup to handle these changes)
            'will come from the method that sets the linknode's. the issue: the linknode contains the access level that the user has
            'for that module.  to properly validate, we must send a request for that applicable module that is/was located in the linknode
            'since the info to do that is saved in the linknode we have a chicken and egg problem. so to get around that, create a new method that
            'will take a linknode as a parameter, perform the security call, get the flag and put it directly in the linknode, without having to
            'send on a roundtrip to the server every time, especially since the returned array of linknodes (used below) already contains that information
            SetLinkNodeSecFlag(theLinkNodeMatchingMF)

            'now, warn the user if the effective security on the module will be SX (which means no access at all)
            If theLinkNodeMatchingMF.SecurityFlag = "X" Then
                'so, the access is explictly turned off for this user
                'show the error message and return from the command argument processing (time to wait for anther adventure in life)
                MessageBox.Show("Access to module " & modName & " is not allowed", ApplicationFriendlyName,
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1,
                                "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing,
                                ContentAlignment.TopLeft, ImageLayout.Center)
                ' X means the module or task is explicitly denied, so nothing is opened for it.
                Return
            End If
        End If
        '
        'Now obtain the major key for the link node. If it was supplied in theCmdLineKeyPairs, then
        'construct the appropriate structure to send to the employee search code. we're reusing a 
        'system which is tuned for searches for single employees
        '
        'NOTE:  create additional code here if more general key (say part of a case pair for capital budget) is 
        'supplied to the command line.
        'OK:  now see if the employee formatted key is required. if not, skip this part (passInEmpKey =true)
        'but if the LN node is one which needs an emp key, then get it from the cmdline pairs, test that it
        'is a valid format based on the length of the key and retrieve the appropriate emp_data struct

        If passInEmpKey Then

            ' Modules flagged with passInEmpKey cannot start without an empid argument.
            If Not CmdLineDictionary.ContainsKey("empid") Then

                MessageBox.Show("Required employee ID not supplied on the command line", ApplicationFriendlyName,
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1,
                                "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing,
                                ContentAlignment.TopLeft, ImageLayout.Center)

                Return

            Else

                empKey = CmdLineDictionary.Item("empid")

            End If

            Dim empsearchSpec As New Employee.EMPLOYEE_SEARCH_SPEC()

            empsearchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            ' A 6-character key is treated as an external reference, which matches
            ' EMP_EXT_REF_LEN. A 9-character key is treated as an SSN. Any other length leaves
            ' SearchCategory at its default.
            If empKey.Length = EMP_EXT_REF_LEN Then
                empsearchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference

            ElseIf empKey.Length = 9 Then

                empsearchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchBySSN

            End If

            'testing added to pick up search based on DOBht or company. 
            If CmdLineDictionary.ContainsKey("di") Then

                ' A di argument on the command line overrides the user's own district for this
                ' search.
                empsearchSpec.District = CmdLineDictionary.Item("di")

            Else

                empsearchSpec.District = QSSClass.UserDiNo

            End If

            empsearchSpec.FiscalYear = QSSClass.UserYear
            ' The search value is sent padded to 40 characters. A 6-character key gets 34 trailing
            ' spaces.
            empsearchSpec.Value = empKey.PadRight(40)
            empsearchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            empsearchSpec.TermFlag = Employee.EMP_TERM_FLAG.Both

            Dim Emp_Data() As Employee.EMP_DATA = Employee.Search(_MySocketProxy, empsearchSpec)

            ' Only the first match is used, and only when it carries a district. With no match, no
            ' employee is selected and no error is shown.
            If Not (Emp_Data Is Nothing) AndAlso Emp_Data.Length > 0 Then

                If Emp_Data(0).District IsNot Nothing Then

                    Employee.getDisplayedName(Employee.FromStructure(Emp_Data(0)))

                    'passing the Employee Data structures to the _mainForm.SelectedEmployee
                    'will trigger the setter for the Selected Employee. 
                    _mainForm.SelectedEmployee = Emp_Data(0)

                End If
            End If
        End If

        ' The node is clicked on the main window once it is shown, as the tree would do.
        _mainForm.StartUpLinkNode = theLinkNodeMatchingMF : startUpForm = _mainForm

        ' Application.Run is reached only when startUpForm has been assigned.
        If Not startUpForm Is Nothing Then

            Application.Run(startUpForm)

        End If

Exiting:
    End Sub

    Private Sub SetLinkNodeSecFlagOld(ByRef LN As LinkNode)
        'here the security hierarchy applies. handle the application level of read vs write.
        'we will ignore the SX flag here, since this routine is used to ensure the security of the
        'link node which will lead to the form, if an app(link?) node is outside of the RCM, then
        'it is too late to ensure anytging

        Dim theSecFlag As String = __GlobalSecurityFlag

        ' security for this module within QPC. always on application read at this point
        Select Case theSecFlag
            ' This variant looks only at the application flag: R stays R, W stays W, and anything
            ' else becomes X.
            Case "R" 'read only app and it's tasks will yield read only access
                LN.SecurityFlag = "R"
            Case "W" 'dep on sec of the task (which could be Y or R)
                ' handled by the base function here since that's a "Y" with a tasksecmgr = "R"
                LN.SecurityFlag = "W"
            Case Else 'not on the application, assume no access to either app(link?) node or it's tasks
                LN.SecurityFlag = "X"
        End Select

    End Sub

    Friend Sub SetLinkNodeSecFlag(ByRef LN As LinkNode)
        'here the security hierarchy applies. handle the application level of read vs write.
        'we will ignore the SX flag here, since this routine is used to ensure the security of the
        'link node which will lead to the form, if an app(link?) node is outside of the RCM, then
        'it is too late to ensure anytging

        Dim theModuleTask As String = Trim(LN.ModuleOrTaskFlag)

        ' With an empty ModuleOrTaskFlag, LN.SecurityFlag is left exactly as it was.
        If theModuleTask = "" Then

            '    'something went wrong, the linknode MUST have a task or module flag, this is a TASC BUG

        Else

            Dim theModuleTaskName As String = Trim(LN.ModuleOrTaskName)

            Dim theTaskSecurityFlag As String = ""

            ' next test the mod/task RCM to validate that the module or task is not set to SX
            QSSXDSProxy.SecurityRequestForModule("QPAYROLL", theModuleTaskName)
            ' The security request must precede the retrieve, and both are made under QPAYROLL
            ' with the node's name.
            QSSXDSProxy.SecurityRetrieveForModule("QPAYROLL", theModuleTaskName, False, True)
            ' the module sec takes precedence when looking into a module
            If theModuleTask = "M" Then

                ' An M node takes the module's own flag.
                theTaskSecurityFlag =
                    QSSXDSProxy.SecurityRetrieveAccessFlag("QPAYROLL", theModuleTaskName, "", True)

            ElseIf theModuleTask = "T" Then
                'not all taskson the module tree are links to a module. some of them are links to a task window
                'if it's not a module, then just assume  it's a task and that the user is interested in the real task sec flag
                '(as compared to having the lowest level app sec do the job and just pass into each task)
                'so here, we want to pass in "" as the task name and the target task name as the first param
                theTaskSecurityFlag =
                    QSSXDSProxy.SecurityRetrieveAccessFlag("QPAYROLL", "", theModuleTaskName, True)

            End If

            ' security for this module within QPC. always on application read at this point
            Select Case theTaskSecurityFlag
                ' Only R, W and the else branch are possible outcomes. A flag other than M or T
                ' leaves theTaskSecurityFlag empty, so the node falls through to X.
                Case "R" 'read only app and it's tasks will yield read only access (shouldn't happen here, if module/task is set but all else also have R)

                    LN.SecurityFlag = "R"

                Case "W" 'use the app to determine the security level now

                    ' A W on the module or task is capped by the application flag, so the node can
                    ' be writable only when __GlobalSecurityFlag is also W.
                    If __GlobalSecurityFlag = "W" Then
                        LN.SecurityFlag = "W"
                    Else
                        LN.SecurityFlag = "R"
                    End If

                Case Else 'access is explicitly turned off for the module/task.

                    LN.SecurityFlag = "X"

            End Select

        End If

    End Sub

#End Region

    Private Sub SetupJobMenuSocket()

        QSSGlobal.ShowProgress(ApplicationFriendlyName, "Connecting JobMenu socket 1...", 20, True, False, 0)

        QSSGlobal.RegisterSocketCallBack(_SCBJobMenu)
        QSSGlobal.RegisterServerTimerCallBack(_STCBJobMenu)
        QSSGlobal.RegisterClientServerStatusCallBack(_SSCBJobMenu)

        QSSGlobal.ShowProgress(ApplicationFriendlyName, "Connecting JobMenu socket 2...", 30, True, False, 0)

        'Here we're getting the Port and Server of QCC from ModuleList
        Dim theCmdLinePort As String = QSSGlobal.GetQSSStringRes("PORT")
        If CmdLineDictionary.ContainsKey("PORT") Then theCmdLinePort = CmdLineDictionary("PORT")
        Dim theQCCPort As String = QSSClass.GetServerPortFromModuleName("QSYSTEM", "JOBMENU", theCmdLinePort)
        ' Without a PORT in CmdLineDictionary the default port resource is used. The port and
        ' QSSClass.Server are passed as the third arguments to these lookups.
        Dim theQCCServer As String = QSSClass.GetServerIPFromModuleName("QSYSTEM", "JOBMENU", QSSClass.Server)
        'Here we setup the TaskInfo for QCC which can be a combination of App, Module and Task
        ' listed in QSSNetBase.TaskType
        Dim myTaskCodeQCC As String = "QCC"
        Dim myModuleCodeQCC As String = "QJS"
        Dim myGeneralTaskCodeQCC As String = "GENERAL"

        ' taskInfoQCC is used for the connection, and a separate instance with the same three
        ' codes is then set as the socket's TaskInfo.
        Dim taskInfoQCC As New QSSDataStructures.ServerTaskInfo(myTaskCodeQCC, myModuleCodeQCC, myGeneralTaskCodeQCC)

        ' A failure while connecting is swallowed. Startup then continues without the JobMenu
        ' socket, and _SocketProxyJobMenu may stay Nothing.
        Try
            'here we initialize the second socket. The parameters required are SessionID, 
            'TaskInfo for QCC and the Server and Port of QCC

            'from ModuleList already
            QSSGlobal.ShowProgress(ApplicationFriendlyName, _
                                   "Connecting JobMenu socket 3..." & _
                                   "Server>" & theQCCServer & "<" & _
                                   "TI.tasPort>" & theQCCPort & "<" & _
                                   "task.app>" & taskInfoQCC.Task_App & _
                                   taskInfoQCC.Task_Module & _
                                    taskInfoQCC.Task_Task, _
                                   40, True, False, 0)

            ' The JobMenu callbacks were registered above, before this socket is created and
            ' handed _SCBJobMenu.
            _SocketProxyJobMenu = QSSSocketProxy.GetAdditionalSocket("JOBMENUSOCKET", taskInfoQCC, theQCCServer, theQCCPort, _SCBJobMenu)

            QSSGlobal.ShowProgress(ApplicationFriendlyName, "Connecting JobMenu socket 4...", 40, True, False, 0)

            'Here we set _TaskInformationQCC and we will set the taskinfo into _ServerProxyQCC  using the 2nd constructor
            'of SetCommsKeyResponse()
            _TaskInformationJobMenu = New QSSDataStructures.ServerTaskInfo(myTaskCodeQCC, myModuleCodeQCC, myGeneralTaskCodeQCC)

            QSSGlobal.ShowProgress(ApplicationFriendlyName, "Connecting JobMenu socket 5...", 40, True, False, 0)
            'Here we are setting the SocketProxy for this socket with the specific TaskInfo by 
            'directly initializing the property's namesake variable in QSSApplicationBase
            _SocketProxyJobMenu.TaskInfo = _TaskInformationJobMenu

            QSSGlobal.ShowProgress(ApplicationFriendlyName,
                                   "JobMenu socket connected ",
                                   50, True, False, 0)

        Catch ex As Exception

        End Try

    End Sub


    Private Sub _SCBJobMenu_NotifyErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String) Handles _SCBJobMenu.NotifyErrorInfo

    End Sub

    Private Sub _SCBJobMenu_NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus) Handles _SCBJobMenu.NotifyProcessCommand

    End Sub

    Private Sub _SCBJobMenu_NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus) Handles _SCBJobMenu.NotifyReceiveComplete

    End Sub

    Private Sub _SCBJobMenu_NotifyServerTimeout(ByVal sender As Object) Handles _SCBJobMenu.NotifyServerTimeout

    End Sub

    Friend WithEvents _SCBJobMenu As New MySocketCallBack
    Friend WithEvents _STCBJobMenu As New MyServerTimerCallBack
    Friend WithEvents _SSCBJobMenu As New MyServerStatusCallBack
    Friend _SocketProxyJobMenu As QSSSocketProxy
    Friend _TaskInformationJobMenu As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo

#End Region

    Friend booServerResponse As Boolean
End Module
