' Start-up: from EntryPoint.main to frmMain with the reporting year and access the seed gives.
Public Class StartTests

    <Fact>
    Public Sub StartUpShowsMainWindowWithYearAndAccess()
        OnUi(Sub()
                 Assert.Equal("ACA Management (2026/Update)", MainForm.Text)
                 Assert.Equal(Global.FenvaZo.UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.Update, Global.FenvaZo.modGlobal._GlobalAccess)
                 ' Arguments without a PORT pair (here: none could be parsed) still connect the JobMenu socket.
                 Dim args = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CmdLineDictionary
                 ' An empty dictionary gives SetupJobMenuSocket no arguments at all, so no PORT
                 ' pair can be found; the Finally block puts the saved dictionary back for the
                 ' tests that follow.
                 TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CmdLineDictionary = New Dictionary(Of String, String)
                 Try
                     ' EntryPoint and its method are not public, so reflection on frmMain's
                     ' assembly reaches them; renaming either makes this fail at run time, not at
                     ' compile time.
                     GetType(Global.FenvaZo.frmMain).Assembly.GetType("FenvaZo.EntryPoint").
                         GetMethod("SetupJobMenuSocket", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
                 Finally
                     TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CmdLineDictionary = args
                     TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()
                 End Try
             End Sub)
    End Sub

End Class

' The command-line start (modid="APP MODULE") refuses what it cannot open, each with its message.
Public Class CommandLineStartTests

    ''' <summary>
    ''' Counts the messages first and returns only the ones this call adds, joined with "|"; two new
    ''' messages give "first|second", and none gives an empty string.
    ''' </summary>
    Private Shared Function Refusal(modid As String) As String
        Dim before = Messages.Count
        OnUi(Sub() GetType(Global.FenvaZo.frmMain).Assembly.GetType("FenvaZo.EntryPoint").
                 GetMethod("RunByCommandArg", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).
                 Invoke(Nothing, New Object() {modid}))
        Return String.Join("|", Messages.Skip(before))
    End Function

    <Fact>
    Public Sub RefusesWrongFormatUnknownModuleAndMissingScreen()
        ' One token fails the format check, while two tokens get as far as the module lookup.
        Assert.Equal("Unexpected Module ID format in command line", Refusal("CARTACC"))
        Assert.Equal("Command line argument references an unknown Module NOSUCH", Refusal("QPAYROLL NOSUCH"))
        Assert.Equal("Masterfile for OP01 not found", Refusal("QPAYROLL CARTRM"))
    End Sub

    <Fact>
    Public Sub RefusesAModuleWhoseSecurityFlagIsX()
        Start()
        Dim modsec = TELTANORSystem.StandIn.Store.Rows("MODSEC")
        ' If no seed row has this prefix, i is -1 and the indexing below throws before anything is
        ' changed.
        Dim i = modsec.FindIndex(Function(r) r.StartsWith("QPAYROLL|ACAOP08|"))
        Dim seed = modsec(i)
        ' Only the third pipe-separated field changes, to X.
        modsec(i) = "QPAYROLL|ACAOP08|X|Y"
        Try
            Assert.Equal("Access to module CARTPCS is not allowed", Refusal("QPAYROLL CARTPCS"))
        Finally
            ' Restoring in Finally leaves the shared rows as seeded even when the assertion fails.
            modsec(i) = seed
        End Try
    End Sub

End Class
