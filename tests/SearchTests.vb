' Employee search and selection, from frmMain: the quick search and the advanced searches, picking an
' employee, saved searches, the code pickers and sorting, the list dialogs, search help and previous
' names; then the rules they rest on (saved-search round trip, import-status counts, the chunked settings store).
Imports FenvaZo

Public Class SearchTests

    ' Types the text into the InputBox the code opens and presses OK.
    Private Shared Sub AnswerInput(text As String)
        ' The handler is registered before the click that opens the box. The filter accepts only a
        ' modal form from an assembly other than frmMain's, so the application's own dialogs are
        ' never answered here.
        WhenShown(Of Form)(Sub(f)
                               f.Controls.OfType(Of TextBox)().First().Text = text
                               f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                           End Sub, Function(f) f.Modal AndAlso f.GetType().Assembly IsNot GetType(frmMain).Assembly)
    End Sub

    ''' <summary>
    ''' Each test that depends on the main list starts here. It turns cumulative mode off, unchecks
    ''' Terminated, selects district "01" and empties the list, so results do not carry over from
    ''' earlier tests.
    ''' </summary>
    Private Shared Sub ResetMain()
        MainForm.IsCumulativeSearchMode = False
        MainForm.chkTerminated.Checked = False
        MainForm.cboDistrict.SelectedValue = "01"
        MainForm.mnuEmployeeClear.PerformClick()
    End Sub

    Private Shared Function Status() As String
        Return MainForm.tsslStatus.Text
    End Function

    ''' <summary>
    ''' MainForm keeps one advanced-search form and ShowForm shows it again, so each test must set
    ''' the fields it relies on and put back any changes (such as CurrCodeDef) that later tests
    ''' would see.
    ''' </summary>
    Private Shared Function Advanced() As frmEmployeeAdvancedSearchEx
        Dim f As frmEmployeeAdvancedSearchEx = MainForm.AdvancedSearchForm
        f.ShowForm(MainForm, True)
        Return f
    End Function

    <Fact>
    Public Sub SearchesFindExactlyTheMatchingEmployees()
        OnUi(Sub()
                 ResetMain()
                 ' Lower-case "ad" finds an upper-case name, so the name search ignores case and
                 ' matches on the start of the name.
                 Assert.Equal({"ADAMS, MARY L"}, Search(0, "ad"))
                 Assert.Equal({"BAKER, JOHN"}, Search(2, "900-00-0002"))
                 Assert.Equal({"DIAZ, ROBERT"}, Search(3, "104"))
                 ' A terminated employee is left out until Terminated is checked. An empty result
                 ' sets its own status message.
                 Assert.Empty(Search(0, "CHEN"))
                 Assert.Equal("No employees match the search.", Status())
                 MainForm.chkTerminated.Checked = True
                 Assert.Equal({"CHEN, LINDA R"}, Search(0, "CHEN"))
                 MainForm.chkTerminated.Checked = False
                 MainForm.cboDistrict.SelectedValue = "02"
                 Assert.Equal({"EVANS, PAUL J"}, Search(1, "PAUL"))
                 MainForm.cboDistrict.SelectedValue = "01"
                 ' A blank search term does not search at all; it sets a prompt in the status
                 ' line.
                 Search(0, " ")
                 Assert.Equal("Enter a name, SSN or external reference to search for.", Status())

                 Dim f = Advanced()
                 f.ucRetSys.SetValues({"02"})
                 f.tsbPerformSearch.PerformClick()
                 ' A successful advanced search hides its form and puts its results in the main
                 ' list.
                 Assert.False(f.Visible)
                 Assert.Equal({"BAKER, JOHN"}, Listed())
                 f = Advanced()
                 f.txtACAClassFrom.Text = "3"
                 f.tsmPerformSearch.PerformClick()
                 Assert.Equal({"DIAZ, ROBERT"}, Listed())
                 f = Advanced()
                 ' Only the hire-date end is set, so the range is open at the start and bounded at
                 ' the end.
                 f.dtpHireDateEnd.DateOnScreen = #1/1/2017#
                 f.tsbPerformSearch.PerformClick()
                 Assert.Equal({"ADAMS, MARY L"}, Listed())
             End Sub)
    End Sub

    <Fact>
    Public Sub PickingSetsTheEmployeeAndCumulativeModeAddsToTheList()
        OnUi(Sub()
                 ResetMain()
                 Search(0, "BAKER")
                 Assert.Equal("900000002", MainForm.SelectedEmployee.SSN)
                 ' In cumulative mode a search adds to the list instead of replacing it, so the
                 ' earlier result stays as row 0 and the new one becomes row 1, which PickRow(1)
                 ' selects.
                 MainForm.IsCumulativeSearchMode = True
                 Search(0, "DIAZ")
                 MainForm.PickRow(1)
                 Assert.Equal("900000004", MainForm.SelectedEmployee.SSN)
                 ' Searching again for a name already in the list does not add it twice; the list
                 ' still holds the two employees in the order they were added.
                 Assert.Equal({"BAKER, JOHN", "DIAZ, ROBERT"}, Search(0, "BAKER"))
                 Assert.Equal({"900000002", "900000004"}, EmployeeLoader.EmployeePoolArray.Select(Function(e) e.SSN).ToArray())
                 Assert.Contains("Employee: DIAZ, ROBERT (01)", MainForm.lblEmployee.Text)
                 ' Cumulative mode is reset here because the flag stays on MainForm and would
                 ' change the results of later tests.
                 ResetMain()
             End Sub)
    End Sub

    <Fact>
    Public Sub SaveClearLoadAndDeleteASavedSearch()
        OnUi(Sub()
                 Dim f = Advanced()
                 f.ucRetSys.SetValues({"02"})
                 f.txtName.Text = "BA"
                 ' AnswerInput is queued before the save click, because the save asks for a name
                 ' in an InputBox.
                 AnswerInput("Retirement 02")
                 f.tsbSaveSettings.PerformClick()
                 Dim idx As Integer = f.tscmbSavedSearches.Items.IndexOf("Retirement 02")
                 ' Index 0 of the saved-search list is not a saved search, so a new entry must
                 ' land at 1 or above.
                 Assert.True(idx > 0)
                 f.tsmClearFields.PerformClick()
                 Assert.Equal("", Trim(f.ucRetSys.GetValues(False)(0)))
                 f.tscmbSavedSearches.SelectedIndex = idx
                 Assert.Equal("02", f.ucRetSys.GetValues(False)(0))
                 Assert.Equal("BA", f.txtName.Text)
                 f.tsmExit.PerformClick()
                 ' The name is read from the GENERAL setting whose key ends in the list index, and
                 ' it is checked only after exit, when the form has written its settings.
                 Assert.Equal("Retirement 02", TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx" & idx.ToString, ""))

                 f = Advanced()
                 f.tscmbSavedSearches.SelectedIndex = idx
                 f.tsbDeleteSettings.PerformClick()
                 Assert.DoesNotContain("Retirement 02", f.tscmbSavedSearches.Items.Cast(Of Object).Select(Function(o) o.ToString))
                 f.tsbExit.PerformClick()
                 ' After a delete and exit, the same key reads back as "", so the slot is emptied
                 ' rather than left holding the old name.
                 Assert.Equal("", TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx" & idx.ToString, ""))
             End Sub)
    End Sub

    <Fact>
    Public Sub TabChangeFocusSortByNameAndCodeAndPickCodesIntoTheSearch()
        OnUi(Sub()
                 ResetMain()
                 Dim f = Advanced()
                 f.tabSearch.SelectedTab = f.tpDates
                 ' Selecting a tab moves focus to a control inside it.
                 Assert.True(f.tpDates.Contains(f.ActiveControl))
                 f.tabSearch.SelectedTab = f.tpGeneralInfo
                 f.tsbSortByName.PerformClick()
                 Assert.Equal("Alder Unified (01)", f.cmbDistrict.Text)
                 ' After Sort By Name, the code list shows entries as "name (code)". Picking the
                 ' second entry stores only its code, "02".
                 Assert.Equal("Classified (02)", PickSecond(f.ucEmpType.btnPayCodeSelections))
                 Assert.Equal("02", f.ucEmpType.GetValues(False)(0))
                 f.tsmSortByCode.PerformClick()
                 Assert.Equal("01 - Alder Unified", f.cmbDistrict.Text)
                 ' After the switch to "code - name" order the picked code is still "02", so
                 ' re-sorting keeps earlier selections.
                 Assert.Equal("02", f.ucEmpType.GetValues(False)(0))
                 ' The distinct count of Value equals the row count, so the race/ethnic code table
                 ' holds each code only once.
                 Assert.Equal(f.Racecdt.DefaultView.ToTable(True, "Value").Rows.Count, f.Racecdt.Rows.Count)
                 f.cmbTerminated.SelectedIndex = 2
                 f.tsbPerformSearch.PerformClick()
                 Assert.Equal({"CHEN, LINDA R"}, Listed())

                 ' A letter typed into an alphanumeric code box is kept (race/ethnic codes are alphanumeric).
                 f = Advanced()
                 ' The rep-code box is made alphanumeric for this check, then set back to numeric
                 ' below, because the form instance is reused by later tests.
                 f.ucRepCode.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, 2)
                 For Each box In {f.ucRaceEthnic.qtbCode1, f.ucRepCode.qtbCode1}
                     KeyIn(box, "A")
                     Assert.Equal("A", box.Text)
                 Next
                 f.ucRepCode.CurrCodeDef = New frmEmployeeAdvancedSearchEx.MasterfileCodeDef(frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric, 2)
                 f.tsbExit.PerformClick()
             End Sub)
    End Sub

    <Fact>
    Public Sub CopyEmployeesFromAListAndTheGridImportStatus()
        OnUi(Sub()
                 ResetMain()
                 ' The recent-list size is saved and restored at the end, and the list is cleared
                 ' so it holds only the three employees searched here.
                 Dim recent = MainForm.RecentlyViewedEmployeesListMgr, size As Integer = recent.SubQueueSize
                 recent.ClearEmployee()
                 recent.SubQueueSize = 10
                 Search(0, "ADAMS")
                 Search(0, "BAKER")
                 Search(0, "DIAZ")
                 WhenShown(Of dlgCopyEmployeesFromListToGrid)(Sub(d)
                                                                  d.chkAddToGrid.Checked = True
                                                                  d.tsbReturnSelected.PerformClick()
                                                              End Sub)
                 MainForm.mnuEmployeeFromRecent.PerformClick()
                 Assert.Equal({"ADAMS, MARY L", "BAKER, JOHN", "DIAZ, ROBERT"}, Listed().OrderBy(Function(n) n).ToArray())

                 Dim lines As String() = Nothing
                 ' Of these five IDs, the first two name employees already in the grid (with and
                 ' without dashes), "12345" is malformed, "01999999999" matches no employee, and
                 ' only the last one loads, giving the four lines checked below.
                 AnswerInput("01900000001, 01-900-00-0002, 12345, 01999999999, 02900000005")
                 WhenShown(Of dlgImportErrors)(Sub(d)
                                                   lines = {d.lblInfo_0.Text, d.lblInfo_1.Text, d.lblInfo_2.Text, d.lblInfo.Text}
                                                   d.btnOK.PerformClick()
                                               End Sub)
                 ' Both handlers are registered before the menu click: the click first asks for
                 ' the IDs, then shows the results dialog.
                 MainForm.mnuEmployeeLoadIDs.PerformClick()
                 Assert.Equal({"2 employees are already in the search grid.", "2 Employee ID values are invalid.",
                               "No Inaccessible employees detected.", "1 of 5 requested employees was loaded."}, lines)
                 Assert.Contains("EVANS, PAUL J", Listed())
                 recent.SubQueueSize = size
             End Sub)
    End Sub

    <Fact>
    Public Sub SearchHelpAndPreviousNames()
        OnUi(Sub()
                 ResetMain()
                 Dim help As String = Nothing
                 WhenShown(Of frmEmpSearchHelp)(Sub(h)
                                                    help = h.TeltanorPanel1.Controls.OfType(Of TextBox)().First().Text
                                                    h.Close()
                                                End Sub)
                 MainForm.mnuHelpSearch.PerformClick()
                 Assert.Contains("press Perform Search (F3)", help)
                 Search(0, "ADAMS")
                 Dim names As String() = Nothing
                 WhenShown(Of frmPrevNames)(Sub(p)
                                                ' Each name is trimmed before joining, because the
                                                ' grid cells come back padded.
                                                names = p.grdMain.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Trim(CStr(r.Cells("LastName").Value)) & " " & Trim(CStr(r.Cells("FirstName").Value))).ToArray()
                                                p.Close()
                                            End Sub)
                 MainForm.mnuEmployeePrevNames.PerformClick()
                 Assert.Equal({"LOPEZ MARY"}, names)
             End Sub)
    End Sub

    ' A saved search's text reads back to the same spec; saving keeps the named searches in the first slots.
    <Fact>
    Public Sub SavedSearchRoundTrip()
        OnUi(Sub()
                 Dim spec As New Employee.EMPLOYEE_SEARCH_SPEC_EX With {.SearchType = Employee.EMP_SEARCH_TYPE.Advanced, .District = "02", .Value = "EV",
                     .TermFlag = Employee.EMP_TERM_FLAG.TerminatedOnly, .HireDateStart = "03/01/2012", .ACAFieldFrom = "0001", .ACAAssignment = "2",
                     .BUOperator = Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator.IB}
                 spec.BU(0) = "01" : spec.BU(1) = "03"
                 ' ToString(False) is used on both sides, so the round trip holds only if
                 ' fromString restores every field that text writes.
                 Dim text As String = spec.ToString(False)
                 Dim back = Employee.EMPLOYEE_SEARCH_SPEC_EX.fromString(text)
                 Assert.Equal(text, back.ToString(False))
                 ' Value is trimmed because the spec stores it padded; the other fields come back
                 ' exactly as set.
                 Assert.Equal({"02", "EV", "03/01/2012", "0001", "2"}, {back.District, Trim(back.Value), back.HireDateStart, back.ACAFieldFrom, back.ACAAssignment})
                 Assert.Equal(Employee.EMPLOYEE_SEARCH_SPEC_EX.SearchOperator.IB, back.BUOperator)

                 modGlobal.SettingsAdvancedSearch1XName = Nothing
                 modGlobal.SettingsAdvancedSearch2XName = "Evans"
                 modGlobal.SettingsAdvancedSearch2XValue = text
                 MainForm.SaveAdvancedSearchesX()
                 Assert.Equal("Evans", TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "ADVSEARCHNAMx1", ""))
                 ' The search text is read through the large-string saver under the matching
                 ' ADVSEARCHVAx key, not as a plain setting.
                 Assert.Equal(text, Global.FenvaZo.EntryPoint._MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", "ADVSEARCHVAx1", Nothing))
                 modGlobal.SettingsAdvancedSearch1XName = Nothing
                 MainForm.SaveAdvancedSearchesX()
             End Sub)
    End Sub

    ' Employee IDs loaded into the list: malformed or unknown ones are invalid, listed or repeated ones
    ' duplicates, those of a district the user may not open inaccessible; the rest are added.
    <Fact>
    Public Sub ImportStatusCounts()
        OnUi(Sub()
                 ResetMain()
                 Search(0, "ADAMS")
                 ' Eight IDs break down as: the first (already listed) and "010900000002" (a
                 ' repeat of the second) are duplicates; "1234", the ID with a letter, and the
                 ' unknown "01999999999" are invalid; the district "03" ID is inaccessible; the
                 ' second ID and the last one are imported. That gives 2 + 3 + 1 + 2 = 8.
                 Dim st = MainForm.LoadEmployeeIDs({"01900000001", "01-900-00-0002", "010900000002", "1234", "01-9A0000003", "01999999999", "03900000009", "02900000006"})
                 Assert.Equal({8, 2, 2, 3, 1}, {st.TotalRequested, st.TotalImported, st.DuplicateCount, st.InvalidDiSSNCount, st.InAccessibleCount})
                 ' Invalid IDs are kept as typed, in the order they were given.
                 Assert.Equal({"1234", "01-9A0000003", "01999999999"}, st.InvalidDiSSNDataTable.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
                 Assert.Equal("03900000009", st.InAccessibleDataTable.Rows(0)(0))
                 Assert.Equal({"ADAMS, MARY L", "BAKER, JOHN", "FOSTER, ANN"}, Listed().OrderBy(Function(n) n).ToArray())
             End Sub)
    End Sub

    ' Changed constraints search again as the refresh options say; the options are kept on the server.
    <Fact>
    Public Sub RefreshOptionsDecideWhetherTheListIsSearchedAgain()
        OnUi(Sub()
                 ResetMain()
                 ' Registers the dialog answer before opening the refresh options from the menu,
                 ' setting the Up To choice to n.
                 Dim setUpto = Sub(n As Integer)
                                   WhenShown(Of dlgSearchRefreshOptions)(Sub(d)
                                                                             d.rbUpto.Checked = True
                                                                             d.txtUpto.Text = n.ToString
                                                                             d.OK_Button.PerformClick()
                                                                         End Sub)
                                   MainForm.mnuEmployeeRefreshOptions.PerformClick()
                               End Sub
                 setUpto(2)
                 ' With a limit of 2 and three employees listed, checking Terminated leaves the
                 ' list as it was. Once the limit is 5, the same change runs the search again and
                 ' the list grows to four.
                 Assert.Equal(3, Search(0, "*").Length)
                 MainForm.chkTerminated.Checked = True
                 Assert.Equal(3, Listed().Length)
                 setUpto(5)
                 MainForm.chkTerminated.Checked = False
                 MainForm.chkTerminated.Checked = True
                 Assert.Equal(4, Listed().Length)
                 ' The options object is saved on the server, and SEARCHFLDLEN holds its length;
                 ' reading back that many characters must return a string of exactly that length.
                 Dim length As Integer = CInt(TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", "SEARCHFLDLEN", "0"))
                 Assert.Equal(length, New SerializedObjectSaver(Global.FenvaZo.EntryPoint._MySocketProxy).RetrieveSerializedObject("SEARCHFLD", length).Length)
                 MainForm.chkTerminated.Checked = False
             End Sub)
    End Sub

    ' Search settings are stored on the server in 8000-character chunks; a key never saved reads back as Nothing.
    <Fact>
    Public Sub StoredObjectSavedInChunksReadsBackExactly()
        OnUi(Sub()
                 ' The text cycles through every character code from 0 to 255, so control
                 ' characters and NUL must survive the chunked round trip as well.
                 Dim text = New String(Enumerable.Range(0, 9000).Select(Function(i) ChrW(i Mod 256)).ToArray())
                 Dim saver As New SerializedObjectSaver(Global.FenvaZo.EntryPoint._MySocketProxy)
                 saver.SaveSerializedObject("CORETEST", text)
                 Assert.Equal(text, saver.RetrieveSerializedObject("CORETEST", text.Length))
                 Assert.Null(saver.RetrieveSerializedObject("NOSUCHKEY", 10))
             End Sub)
    End Sub

End Class
