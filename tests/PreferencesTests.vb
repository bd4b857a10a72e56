' Preferences, hot keys, recently viewed employees, grid settings and the IRS error-file review, each
' opened from frmMain as a user does; then the rules they rest on (hot-key validation, the error-file parse).
Imports System.Reflection
Imports TELTANORSystem.TELTANORNetBase

Public Class PreferencesTests

    ' The user's pick in the colour dialog that the next click opens.
    Private Shared Sub ChooseColor(dialog As ColorDialog, c As Color)
        ' The colour dialog shows as a form whose type name is DialogForm. The handler sets the
        ' chosen colour on the ColorDialog and ends that form with OK, as a user's pick would.
        WhenShown(Of Form)(Sub(f)
                               dialog.Color = c
                               f.DialogResult = DialogResult.OK
                           End Sub, Function(f) f.GetType().Name = "DialogForm")
    End Sub

    Private Shared Function Setting(key As String) As String
        ' Every setting the tests check is read from the GENERAL section.
        Return QSSXDSProxy.SettingValue("GENERAL", key, "")
    End Function

    Private Shared Function OpenForms(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T)().ToList()
    End Function

    ' A key press as the main window's menus receive it.
    Private Shared Function PressKey(k As Keys) As Boolean
        ' The message's wParam carries only the key code, with the modifier bits masked off, while
        ' keyData carries the full key with modifiers. Reflection is needed because ProcessCmdKey
        ' is protected on Form.
        Dim args As Object() = {Message.Create(MainForm.Handle, &H100, New IntPtr(k And Keys.KeyCode), IntPtr.Zero), k}
        ' True means the main form took the key as one of its commands.
        Return CBool(GetType(Form).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(MainForm, args))
    End Function

    <Fact>
    Public Sub TreeColoursShowAreKeptAndDefaultRestoresThem()
        ' The dialog is driven in one OnUi call and the tree is read back in the next, so the
        ' change has been applied before it is checked.
        OnUi(Sub()
               ' The handler picks navy text on a light yellow back, unticks Bold, and confirms
               ' with OK.
               WhenShown(Of frmPreferences)(Sub(p)
                                                ChooseColor(p.ColorDialog1, Color.Navy)
                                                p.btnMainTreeForeColor.PerformClick()
                                                ChooseColor(p.ColorDialog1, Color.LightYellow)
                                                p.btnMainTreeBackColor.PerformClick()
                                                p.chkMainTreeBold.Checked = False
                                                p.btnOK.PerformClick()
                                            End Sub)
               MainForm.mnuPrefTreeColors.PerformClick()
           End Sub)
        OnUi(Sub()
                 Assert.Equal(Color.Navy.ToArgb(), MainForm.treeMain.ForeColor.ToArgb())
                 Assert.Equal(Color.LightYellow.ToArgb(), MainForm.treeMain.BackColor.ToArgb())
                 Assert.False(MainForm.treeMain.Font.Bold)
                 ' Colours are stored as the decimal text of their ARGB value, which is why the
                 ' compare goes through ToArgb both on screen and in the settings.
                 Assert.Equal({Color.Navy.ToArgb().ToString(), Color.LightYellow.ToArgb().ToString(), "False"},
                              {Setting("MainTreeForeColor"), Setting("MainTreeBackColor"), Setting("MainTreeBold")})
             End Sub)
        OnUi(Sub()
               WhenShown(Of frmPreferences)(Sub(p)
                                                ' Default brings back black on white in bold, and
                                                ' the stored settings follow, including Bold as
                                                ' "True".
                                                p.btnDefault.PerformClick()
                                                p.btnOK.PerformClick()
                                            End Sub)
               MainForm.mnuPrefTreeColors.PerformClick()
           End Sub)
        OnUi(Sub()
                 Assert.Equal({Color.Black.ToArgb(), Color.White.ToArgb()}, {MainForm.treeMain.ForeColor.ToArgb(), MainForm.treeMain.BackColor.ToArgb()})
                 Assert.True(MainForm.treeMain.Font.Bold)
                 Assert.Equal("True", Setting("MainTreeBold"))
             End Sub)
    End Sub

    <Fact>
    Public Sub HotKeyOpensItsScreenIsKeptAndATakenKeyIsRefused()
        OnUi(Sub()
               ' A hot key is tied to the node selected in the tree when the hot-key dialog opens.
               ' Here Ctrl+3 is bound to the XMLP node.
               MainForm.treeMain.SelectedNode = Node("XMLP")
               WhenShown(Of frmHotKeySetting)(Sub(h)
                                                  h.chkCtrl.Checked = True
                                                  h.cmbKeys.SelectedIndex = 3     ' D3
                                                  h.btnOK.PerformClick()
                                              End Sub)
               MainForm.mnuToolsHotKey.PerformClick()
               ' Any XML parser windows already open are closed, so the Single check after the key
               ' press counts only the window the hot key opened.
               OpenForms(Of frmXMLParser)().ForEach(Sub(f) f.Close())
               Assert.True(PressKey(Keys.Control Or Keys.D3))
               Assert.Single(OpenForms(Of frmXMLParser)())
               OpenForms(Of frmXMLParser)().ForEach(Sub(f) f.Close())
               ' The binding is read back from what the hot-key manager saved under the main
               ' form's name. The key is the Keys value's text, and its tag is the bound link
               ' node.
               Dim saved = HotkeyManager.DeserializeHKM(MainForm.Name)
               Assert.Equal("XMLP", CType(saved.UserDefinedHotKeys((Keys.Control Or Keys.D3).ToString()).Tag, LinkNode).MasterFileID)

               MainForm.treeMain.SelectedNode = Node("OP06")
               ' The same Ctrl+3 chosen for another node is refused on OK, and the dialog is then
               ' cancelled.
               WhenShown(Of frmHotKeySetting)(Sub(h)
                                                  h.chkCtrl.Checked = True
                                                  h.cmbKeys.SelectedIndex = 3
                                                  h.btnOK.PerformClick()
                                                  h.btnCancel.PerformClick()
                                              End Sub)
               MainForm.mnuToolsHotKey.PerformClick()
           End Sub)
        ' The refusal names the node that already holds the key by its screen title.
        Assert.Equal("This Hotkey has already been assigned to " & vbNewLine & "Review IRS Transmission Errors." & vbNewLine & "Please select a different combination.", Messages.Last())
    End Sub

    <Fact>
    Public Sub RecentlyViewedEmployeesKeepTheSetNumberAcrossARestartWhenAsked()
        ' setUp drives the recently-viewed dialog. A keep value of Nothing means Cancel, with the
        ' save box left unticked.
        Dim setUp = Sub(count As String, keep As Boolean?)
                        WhenShown(Of frmRecentlyUsedSetting)(Sub(r)
                                                                 r.txtNoOfEntries.Text = count
                                                                 r.chkSaveHistoryList.Checked = keep.GetValueOrDefault()
                                                                 If keep.HasValue Then r.btnOK.PerformClick() Else r.btnCancel.PerformClick()
                                                             End Sub)
                        MainForm.mnuPrefRecentlyViewed.PerformClick()
                    End Sub
        ' restart saves the list, clears it in memory and loads it back, as a restart of the
        ' program would, and returns the keys that were reloaded.
        Dim restart = Function()
                          MainForm.SaveRecentlyViewedEmployees()
                          MainForm.RecentlyViewedEmployeesListMgr.ClearEmployee()
                          MainForm.LoadRecentlyViewedEmployees()
                          Return MainForm.RecentlyViewedEmployeesListMgr.SubQueue.Select(Function(e) e.DI0SSNKey).ToArray()
                      End Function
        OnUi(Sub()
               ' The current settings are read first so the last step can put them back.
               Dim count = Setting("NoOfRecentlyViewedEmployees"), keep = Setting("SaveEmployeeHistoryList")
               setUp("2", True)
               MainForm.RecentlyViewedEmployeesListMgr.ClearEmployee()
               Search(0, "*")
               MainForm.PickRow(1)
               MainForm.PickRow(2)
               ' Picking row 1 and then row 2 lists row 2's employee first: the list keeps the
               ' most recent view at the front.
               Dim viewed = {2, 1}.Select(Function(i) CType(MainForm.grdResults.Rows(i).Tag, Employee.EMP_DATA).DI0SSNKey).ToArray()
               Assert.Equal(viewed, MainForm.RecentlyViewedEmployeesListMgr.SubQueue.Select(Function(e) e.DI0SSNKey))
               Assert.Equal(viewed, restart())
               setUp("2", False)
               ' With keep off, nothing survives the restart, yet both settings are still saved.
               Assert.Empty(restart())
               Assert.Equal({"2", "False"}, {Setting("NoOfRecentlyViewedEmployees"), Setting("SaveEmployeeHistoryList")})
               ' Cancel closes the dialog, and the typed "7" is not stored.
               setUp("7", Nothing)
               Assert.Empty(OpenForms(Of frmRecentlyUsedSetting)())
               Assert.Equal({"2", "False"}, {Setting("NoOfRecentlyViewedEmployees"), Setting("SaveEmployeeHistoryList")})
               setUp(count, CBool(keep))
           End Sub)
    End Sub

    <Fact>
    Public Sub GridAlternatingColourShowsIsKeptAndAHatchColourIsRefused()
        ' pick opens the grid-settings dialog and answers its colour dialog, which is reached
        ' through the non-public _CDL property. Button1 brings up the colour dialog, and OK
        ' confirms.
        Dim pick = Sub(c As Color)
                       MainForm.mnuPrefGridSettings.PerformClick()
                       Dim g = OpenForms(Of frmGridSettings)().Last()
                       ChooseColor(CType(GetType(frmGridSettings).GetProperty("_CDL", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(g), ColorDialog), c)
                       g.Button1.PerformClick()
                       g.btnOK.PerformClick()
                   End Sub
        OnUi(Sub()
               pick(Color.Honeydew)
               pick(Color.Yellow)
               ' The second pick, yellow, is not taken. Honeydew stays on the results grid's
               ' alternating rows and in the setting, which stores the colour's name.
               Assert.Equal(Color.Honeydew, MainForm.grdResults.AlternatingRowsDefaultCellStyle.BackColor)
               Assert.Equal("Honeydew", Setting("SearchGridAlternatingColor"))
           End Sub, "SETTINGS")
    End Sub

    <Fact>
    Public Sub ErrorFileShowsErrorsBySubmissionAndRecordWithTheirDistricts()
        Dim parser As frmXMLParser = Nothing
        ' rows selects the parser tree node with the given text and returns each bound row as
        ' submission, record, error code and district joined by "/".
        Dim rows = Function(text As String) As String()
                       parser.treeMain.SelectedNode = AllNodes(parser.treeMain.Nodes).First(Function(n) n.Text = text)
                       Return CType(parser.grdMain.DataSource, BindingSource).Cast(Of DataRowView)().
                           Select(Function(r) r("SubmissionID").ToString() & "/" & r("RecordID").ToString() & "/" & r("ErrorCode").ToString() & "/" & r("District").ToString()).ToArray()
                   End Function
        OnUi(Sub()
               MainForm.treeMain.SelectedNode = Node("XMLP")
               MainForm.mnuFileOpen.PerformClick()
               parser = OpenForms(Of frmXMLParser)().Last()
               WhenShown(Of Form)(Sub(f)
                                      ' The sample error file is reached from the test output
                                      ' folder by going three levels up to a data folder.
                                      parser.dlgFile.FileName = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "data", "irs-errors.xml")
                                      f.DialogResult = DialogResult.OK
                                  End Sub, Function(f) f.GetType().Name = "DialogForm")
               parser.btnOK.PerformClick()
               ' The tree lists the receipt, then the totals across all submissions, then each
               ' submission with its status and its own submission and form errors. The form
               ' errors add up: 2 + 1 = 3.
               Assert.Equal({"Receipt ID: 1095C-26-00000101", "All Submission Errors (1)", "All Form Errors (3)", "Submission: 001 - Rejected",
                             "Submission Errors (1)", "Form Errors (2)", "Submission: 002 - Accepted with Errors", "Submission Errors (0)", "Form Errors (1)"},
                            AllNodes(parser.treeMain.Nodes).Select(Function(n) n.Text))
               ' Before districts are loaded the District part of each row is empty.
               Assert.Equal({"001/000002/AIRSH100/", "001/000005/AIRSH102/"}, rows("Form Errors (2)"))
               parser.mnuLoadDistrict.PerformClick()
               ' Load District fills in each row's district. The submission-level error has no
               ' record ID, so its middle part is empty.
               Assert.Equal({"001//MANIFEST-025/001", "002/000001/AIRSH103/002"},
                            rows("All Submission Errors (1)").Concat(rows("Form Errors (1)")))
               ' Clear empties the tree and unbinds the grid.
               parser.tsmClear.PerformClick()
               Assert.Empty(parser.treeMain.Nodes)
               Assert.Null(parser.grdMain.DataSource)
               parser.Close()
           End Sub, "SETTINGS")
    End Sub

    <Fact>
    Public Sub CustomMessageBoxShowsTheTextsItsCallerPasses()
        Dim box As New MessageBoxCustom
        Dim result As DialogResult
        ' Answer makes the custom box return No; the Finally restores OK whatever the call did.
        Answer = DialogResult.No
        Try
            OnUi(Sub() result = box.ShowMsg("Keep the changes?", "Unsaved", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question,
                                            MessageBoxDefaultButton.Button2, YesButtonText:="Keep", NoButtonText:="Drop"))
        Finally
            Answer = DialogResult.OK
        End Try
        Assert.Equal(DialogResult.No, result)
        Assert.Equal("Keep the changes?", Messages.Last())
        ' The given texts replace the Yes and No captions while Cancel keeps its own. Button2 as
        ' the default makes No the AcceptButton, and Cancel is the CancelButton.
        Assert.Equal({"Unsaved", "Keep", "Drop", "Cancel"}, {box.Text, box.Yes.Text, box.No.Text, box.Cancel.Text})
        Assert.Same(box.No, box.AcceptButton)
        Assert.Same(box.Cancel, box.CancelButton)
        Dim before = Messages.Count
        ' A link node whose security flag is "X" is refused with a message naming its module
        ' instead of being opened.
        OnUi(Sub() MainForm.OpenLinkNode(New LinkNode With {.MasterFileID = "XMLP", .ModuleOrTaskName = "ACAXMLP", .SecurityFlag = "X"}))
        Assert.Equal({"Access to module ACAXMLP is not allowed"}, Messages.Skip(before))
    End Sub

    ' Hot-key validation: a modifier and a key are both needed, Shift never stands alone.
    <Fact>
    Public Sub HotKeyNeedsAModifierAndAKey()
        ' tried builds a hot-key dialog over a manager given D1 and F2, sets the three modifier
        ' boxes and the key index, clicks OK, and returns the new messages joined by "|". Index -1
        ' means no key chosen.
        Dim tried = Function(ctrl As Boolean, alt As Boolean, shift As Boolean, keyIndex As Integer) As String
                        Dim before = Messages.Count
                        OnUi(Sub()
                                 Dim h As New frmHotKeySetting(MainForm, New HotkeyManager(MainForm, {Keys.D1, Keys.F2}), Nothing)
                                 h.Show()
                                 h.chkCtrl.Checked = ctrl
                                 h.chkAlt.Checked = alt
                                 h.chkShift.Checked = shift
                                 h.cmbKeys.SelectedIndex = keyIndex
                                 h.btnOK.PerformClick()
                                 h.Close()
                             End Sub)
                        Return String.Join("|", Messages.Skip(before))
                    End Function
        ' No modifier, or Shift alone, gets the same refusal. Alt with no key gets "Please make a
        ' selection", while Ctrl with no key gets a message about the non-modifier key.
        Assert.Equal("At least one modifier key must be selected.", tried(False, False, False, 0))
        Assert.Equal("At least one modifier key must be selected.", tried(False, False, True, 0))
        Assert.Equal("Please make a selection", tried(False, True, False, -1))
        Assert.Equal("At least one key other than the modifier keys must be selected.", tried(True, False, False, -1))
    End Sub

    ' The error-file parse: a file that is not XML, or XML without error groups, is refused with a message.
    <Fact>
    Public Sub ErrorFileThatIsNotIrsErrorXmlIsRefused()
        ' import writes the content to a temp file, opens it through the parser's file dialog and
        ' OK, and returns the messages that raised, joined by "|".
        Dim import = Function(content As String) As String
                         Dim file = Path.GetTempFileName()
                         IO.File.WriteAllText(file, content)
                         Dim before = Messages.Count
                         Dim parser As New frmXMLParser
                         OnUi(Sub()
                                parser.Show()
                                WhenShown(Of Form)(Sub(f)
                                                       parser.dlgFile.FileName = file
                                                       f.DialogResult = DialogResult.OK
                                                   End Sub, Function(f) f.GetType().Name = "DialogForm")
                                parser.btnOK.PerformClick()
                                Assert.Empty(parser.treeMain.Nodes)
                                parser.Close()
                            End Sub)
                         Return String.Join("|", Messages.Skip(before))
                     End Function
        ' Comma-separated text fails XML parsing, and the message shown starts with the
        ' exception's type name.
        Assert.StartsWith("System.Xml.XmlException", import("employee,error" & vbLf & "ADAMS,R0000-918"))
        ' Well-formed XML that has no TransmitterErrorDetailGrp element gets its own message
        ' instead of an empty tree.
        Assert.Equal("The file holds no IRS transmission error details (TransmitterErrorDetailGrp).",
                     import("<?xml version=""1.0""?><Employees><Employee>ADAMS</Employee></Employees>"))
        ' A record ID with a single separator, as in the form's sample, is read without an error box.
        Assert.Equal("", import("<r xmlns:ns2=""x""><TransmitterErrorDetailGrp><UniqueRecordId>1095C-26-00000101|7</UniqueRecordId>" &
                                "<ns2:ErrorMessageDetail><ns2:Cd>AIRSH100</ns2:Cd></ns2:ErrorMessageDetail></TransmitterErrorDetailGrp></r>"))
    End Sub

End Class
