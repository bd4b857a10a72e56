' Report jobs as frmMain opens them: frmOP08 / frmOP10 / frmOP11 submit their request and show the job number and
' the script the stand-in server made of it; presets come back; frmReport launches over the job menu and its job
' reaches the recent jobs list. Then the rules the screens check before they send.
Imports FenvaZo
Imports TELTANORSystem.GUI.Controls

Public Class ReportTests

    ''' <summary>
    ''' Joins the response's script lines with line feeds and collapses runs of blanks, so an
    ''' expected line such as FORMAT "3" matches however far the stream pads its columns.
    ''' </summary>
    Private Shared Function Script(r As ReportLauncher.ReportRequestResponse) As String
        Return Squeeze(String.Join(vbLf, r.JobScriptInfo))
    End Function

    ' The script with each run of blanks as one blank.
    Private Shared Function Squeeze(s As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(s, " +", " ")
    End Function

    ''' <summary>
    ''' Controls.Find with True searches nested containers as well, so numbered boxes inside panels
    ''' are found by name alone; if no control has that name, indexing the empty result throws and
    ''' the test fails there.
    ''' </summary>
    Private Shared Function Box(f As Form, name As String) As TELTANORTextBox
        Return CType(f.Controls.Find(name, True)(0), TELTANORTextBox)
    End Function

    <Fact>
    Public Sub FormsRegisterSubmitsShowsJobAndScriptAndRefusesMissingFormat()
        OnUi(Sub()
                 ' The status line, the JOBS rows and the script viewer are checked in turn, so
                 ' one submit shows every place the job number must reach.
                 Dim f = Open(Of frmOP08)("OP08")
                 f.txtReportTitle.Text = "Register May"
                 f.cmbReportFormat.SelectedValue = "S"
                 f.cboExtract.SelectedValue = "7"
                 f.tsbSubmitJob.PerformClick()
                 Dim r = f.CurrReportRequestResponse
                 Assert.True(r.IsOK, r.ToString())
                 Assert.Equal("Job launched: " & r.JobNumber, StatusText(f))
                 ' Matching on the job number followed by "|" keeps a row of a longer job number
                 ' that merely starts with the same digits from counting as this job.
                 Assert.Contains(TELTANORSystem.StandIn.Store.Rows("JOBS"), Function(j) j.StartsWith(r.JobNumber & "|") AndAlso j.Contains("T95070ST"))
                 f.tsmViewJobScript.PerformClick()
                 ' Single with the Visible test fails if no script window is showing, or if more
                 ' than one is.
                 Dim viewer = Application.OpenForms.OfType(Of frmJobScript)().Single(Function(j) j.Visible)
                 Assert.Equal("Job Script - Job " & r.JobNumber, viewer.Text)
                 Dim shown = Squeeze(viewer.RichText)
                 ' Lines are compared after squeezing, so each expected line is written with
                 ' single blanks between its words.
                 For Each line In {"!JOB T95070ST,TESTUSER.ACA", "JOB " & r.JobNumber, "TITLE ""Register May""", "FORMAT ""S""", "EXTRACT ""7""", "DIST ""001"""}
                     Assert.Contains(line, shown)
                 Next
                 ' ValidateData refuses nothing here and the combos always hold a value under Mono: the stream itself
                 ' refuses a request without a format (what a stale preset leaves on .NET), sent through the same launcher.
                 Dim jobs = TELTANORSystem.StandIn.Store.Rows("JOBS").Count
                 ' An empty ReportFormat is sent straight through ReportLauncher rather than
                 ' through the screen, because the screen's own check never blocks it.
                 Dim noFormat As New frmOP08.OP08RequestParms With {.CurrDist = "01", .ReportTitle = "No format", .ReportFormat = "", .Extract = "4"}
                 Dim refused = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, noFormat)
                 Assert.False(refused.IsOK)
                 Assert.Equal("Error launching Job! Report format is required for T95070ST.", refused.ToString())
                 Assert.Equal(jobs, TELTANORSystem.StandIn.Store.Rows("JOBS").Count)
                 ' The OP08 viewer is hidden before frmReport opens its script window, so the
                 ' caption check that follows reads that window and not the one left from the OP08
                 ' job.
                 viewer.Hide()
                 ' frmReport's script window does not take the caption of the job shown before.
                 Dim rep = Open(Of frmReport)("PCL100")
                 rep.ViewJobScriptToolStripMenuItem.PerformClick()
                 Assert.DoesNotContain("Job " & r.JobNumber, EntryPoint.JobScriptForm.Text)
                 EntryPoint.JobScriptForm.Hide()
                 rep.Close()
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub PrintFormsSubmitsLayoutRangesCodesIdsAndList()
        OnUi(Sub()
                 Dim f = Open(Of frmOP10)("OP10")
                 f.txtReportTitle.Text = "Print run"
                 f.cmbReportFormat.SelectedValue = "3"
                 f.cboExtract.SelectedValue = "5"
                 f.cboFormFlag.SelectedValue = "4"
                 f.chkIncludeNonPrintableEmployees.Checked = True
                 ' The class range is sent as From, To and type run together: "0010", "0200" and
                 ' "3" give CLASS2 "001002003".
                 f.qtxtClassFrom2.Text = "0010" : f.qtxtClassTo2.Text = "0200" : f.qcmbRangeType2.SelectedValue = "3"
                 f.ucBargainingUnit.SetValues({"02"})
                 f.ucEmpType.SetValues({"CL"})
                 ' All twenty numbered ID boxes are filled, 900000001 to 900000020, so the script
                 ' is checked at both ends, EMPID1 and EMPID20.
                 For i = 1 To 20
                     Box(f, "qtxtSSN" & i).Text = (900000000 + i).ToString()
                 Next
                 f.cmbEmployeeList.SelectedIndex = 1
                 f.tsbSubmitJob.PerformClick()
                 Dim r = f.CurrReportRequestResponse
                 Assert.True(r.IsOK, r.ToString())
                 Assert.Equal("Job launched: " & r.JobNumber, StatusText(f))
                 Dim s = Script(r)
                 ' Each expected line only has to appear somewhere in the script, so their order
                 ' here does not matter.
                 For Each line In {"!RUN T95050ST", "FORMAT ""3""", "EXTRACT ""5""", "FORMFLAG ""4""", "INCLUDE ""Y""",
                                   "CLASS2 ""001002003""", "BU1 ""02""", "EMPTYPE1 ""CL""", "EMPLIST ""L:NEWHIR""",
                                   "EMPID1 ""900000001""", "EMPID20 ""900000020"""}
                     Assert.Contains(line, s)
                 Next
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub BuildMonthlyDataSubmitsDateAndChecks()
        OnUi(Sub()
                 Dim f = Open(Of frmOP11)("OP11")
                 f.txtReportTitle.Text = "Build June"
                 f.dtpIgnoreBefore.Value = #6/30/2026#
                 f.chkCheckLastPaid.Checked = True
                 f.chkCheckBenefits.Checked = True
                 ' As on OP10, From "0001", To "0099" and type "1" are run together and give
                 ' CLASS1 "000100991".
                 f.qtxtClassFrom1.Text = "0001" : f.qtxtClassTo1.Text = "0099" : f.qcmbRangeType1.SelectedValue = "1"
                 ' A four-digit ID is accepted, since 1 to 6 digits is allowed, and it is sent as
                 ' typed under the number of its box.
                 f.qtxtSSN3.Text = "4567"
                 f.tsbSubmitJob.PerformClick()
                 Dim r = f.CurrReportRequestResponse
                 Assert.True(r.IsOK, r.ToString())
                 Assert.Equal("Job launched: " & r.JobNumber, StatusText(f))
                 Dim s = Script(r)
                 For Each line In {"!RUN T95060ST", "TITLE ""Build June""", "IGNOREBEFORE ""06/30/2026""", "LASTPAID ""Y""",
                                   "PAYROLL ""N""", "BENEFITS ""Y""", "CLASS1 ""000100991""", "EMPID3 ""4567"""}
                     Assert.Contains(line, s)
                 Next
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub PresetsComeBackAfterClearOnEachScreen()
        OnUi(Sub()
                 Dim f8 = Open(Of frmOP08)("OP08")
                 f8.txtReportTitle.Text = "Preset 8" : f8.cmbReportFormat.SelectedValue = "S" : f8.cboExtract.SelectedValue = "7"
                 f8.tsbSaveReportPreset.PerformClick() : f8.tsbReset.PerformClick()
                 ' After Reset the screen shows its defaults (empty title, format "D", extract
                 ' "4"), so the retrieve that follows can only get its values from the saved
                 ' preset.
                 Assert.Equal({"", "D", "4"}, {f8.txtReportTitle.Text, CStr(f8.cmbReportFormat.SelectedValue), CStr(f8.cboExtract.SelectedValue)})
                 f8.tsbRetrieveReportPreset.PerformClick()
                 Assert.Equal({"Preset 8", "S", "7"}, {f8.txtReportTitle.Text, CStr(f8.cmbReportFormat.SelectedValue), CStr(f8.cboExtract.SelectedValue)})
                 f8.Close()

                 Dim f10 = Open(Of frmOP10)("OP10")
                 f10.txtReportTitle.Text = "Preset 10" : f10.cboFormFlag.SelectedValue = "6" : f10.qtxtClassFrom5.Text = "0300"
                 f10.qtxtClassTo5.Text = "0400" : f10.qcmbRangeType5.SelectedValue = "2" : f10.ucBargainingUnit.SetValues({"01", "03"})
                 f10.qtxtSSN7.Text = "123456789" : f10.cmbEmployeeList.SelectedIndex = 2
                 f10.tsbSaveReportPreset.PerformClick() : f10.tsbReset.PerformClick()
                 ' Joining range, ID and bargaining-unit values and trimming the result gives ""
                 ' only if Reset blanked all of them.
                 Assert.Equal("", Trim(f10.qtxtClassFrom5.Text & f10.qtxtSSN7.Text & Join(f10.ucBargainingUnit.GetValues(False), "")))
                 f10.tsbRetrieveReportPreset.PerformClick()
                 ' "CERTST  " keeps its trailing blanks, because the list's SelectedValue is
                 ' compared exactly as stored. The bargaining units drop blank slots before the
                 ' join, because GetValues(False) returns empty slots as well.
                 Assert.Equal({"Preset 10", "6", "0300", "0400", "2", "01 03", "123456789", "CERTST  "},
                              {f10.txtReportTitle.Text, CStr(f10.cboFormFlag.SelectedValue), f10.qtxtClassFrom5.Text, f10.qtxtClassTo5.Text,
                               CStr(f10.qcmbRangeType5.SelectedValue), Join(f10.ucBargainingUnit.GetValues(False).Where(Function(v) Trim(v) <> "").ToArray(), " "),
                               f10.qtxtSSN7.Text, CStr(f10.cmbEmployeeList.SelectedValue)})
                 f10.Close()

                 Dim f11 = Open(Of frmOP11)("OP11")
                 f11.txtReportTitle.Text = "Preset 11" : f11.dtpIgnoreBefore.Value = #1/15/2026# : f11.chkCheckPayroll.Checked = True
                 f11.tsbSaveReportPreset.PerformClick() : f11.tsbReset.PerformClick()
                 Assert.False(f11.chkCheckPayroll.Checked)
                 f11.tsbRetrieveReportPreset.PerformClick()
                 ' The date is read through DateOnScreen and written as yyyy-MM-dd, so the result
                 ' does not depend on the machine's date format.
                 Assert.Equal({"Preset 11", "2026-01-15", "True"}, {f11.txtReportTitle.Text, f11.dtpIgnoreBefore.DateOnScreen.ToString("yyyy-MM-dd"), f11.chkCheckPayroll.Checked.ToString()})
                 f11.Close()
             End Sub, "SETTINGS")
    End Sub

    <Fact>
    Public Sub ReportWindowLaunchesJobListsItInRecentJobsAndShowsScript()
        OnUi(Sub()
                 Dim f = Open(Of frmReport)("PCL100")
                 ' Open must return the same instance that EntryPoint holds as its report form,
                 ' since the menu items below act through that instance.
                 Assert.Same(EntryPoint._ReportForm, f)
                 f.SubmitToolStripMenuItem.PerformClick()
                 ' The last entry of __JobHistory is the job the submit just added; its number,
                 ' description and script are all checked against it.
                 Dim last = EntryPoint.__JobHistory.Last()
                 Assert.Contains("Job launched: " & last.Jobnum, Messages)
                 Assert.Equal("Submit Report Job (PCL100)", last.Desc)
                 Assert.Contains(TELTANORSystem.StandIn.Store.Rows("JOBS"), Function(j) j.StartsWith(last.Jobnum & "|") AndAlso j.Contains("QCC/QJS 03/01"))
                 f.ViewJobScriptToolStripMenuItem.PerformClick()
                 Assert.Contains("!JOB QJSMENU,TESTUSER.ACA", EntryPoint.JobScriptForm.RichText)
                 Assert.Contains("JOB " & last.Jobnum & " SUBMITTED", EntryPoint.JobScriptForm.RichText)
                 EntryPoint.JobScriptForm.Hide()

                 f.tsmRecentJobs.PerformClick()
                 ' Single checks that the menu opened exactly one recent-jobs window.
                 Dim jobs = Application.OpenForms.OfType(Of frmRecentJobs)().Single()
                 Dim grid = jobs.TeltanorGridNET1
                 Assert.Equal(EntryPoint.__JobHistory.Length, grid.RowCount)
                 ' The newest job is expected in the last grid row, so the grid keeps the
                 ' history's order rather than listing the newest first.
                 Assert.Equal(last.Jobnum, CStr(grid.GetCellValue(0, grid.RowCount - 1)))
                 jobs.tsmClear.PerformClick()
                 Assert.Equal(0, grid.RowCount)
                 Assert.Equal("Recently Submitted Jobs [Empty]", jobs.Text)
                 jobs.Close()
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub PrintFormsRefusesIncompleteClassRangesAndBadIds()
        OnUi(Sub()
                 Dim f = Open(Of frmOP10)("OP10")
                 ' Each case runs through this helper: it asserts the refusal, keeps the status
                 ' message, and then clears the form. Without the clear, an earlier incomplete
                 ' range would still be on the form and its message would come first.
                 Dim refusal = Function() As String
                                   Assert.False(f.ValidateData())
                                   Dim s = StatusText(f)
                                   f.ClearForm()
                                   Return s
                               End Function
                 ' A From Class with no To Class and no type fails on the missing To first, so
                 ' that check comes before the type check.
                 f.qtxtClassFrom1.Text = "0001"
                 Assert.Equal("To Class is required when From Class is entered.", refusal())
                 f.qtxtClassFrom3.Text = "0001" : f.qtxtClassTo3.Text = "0009"
                 Assert.Equal("Class Type is required when From Class is entered.", refusal())
                 ' "0090" to "0010" is a complete range with a type, so only the
                 ' From-greater-than-To rule can refuse it.
                 f.qtxtClassFrom4.Text = "0090" : f.qtxtClassTo4.Text = "0010" : f.qcmbRangeType4.SelectedValue = "1"
                 Assert.Equal("From Class may not be greater than To Class.", refusal())
                 ' A type with no From Class must be refused on its own, just as a From Class with
                 ' no type is.
                 f.qcmbRangeType6.SelectedValue = "2"
                 Assert.Equal("From Class is required when Class Type is entered.", refusal())
                 ' Eight digits is neither 1 to 6 nor 9, so it is refused.
                 f.qtxtSSN12.Text = "12345678"
                 Assert.Equal("SSN/EXTREF must be length 1-6 or 9 digits.", refusal())
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub BuildMonthlyDataRefusesToClassWithoutFromAndSevenDigitId()
        OnUi(Sub()
                 Dim f = Open(Of frmOP11)("OP11")
                 f.qtxtClassTo2.Text = "0050"
                 Assert.False(f.ValidateData())
                 Assert.Equal("From Class is required when To Class is entered.", StatusText(f))
                 f.ClearForm()
                 ' Seven digits falls between the two allowed lengths, 1 to 6 and 9.
                 f.qtxtSSN1.Text = "1234567"
                 Assert.False(f.ValidateData())
                 Assert.Equal("SSN/EXTREF must be length 1-6 or 9 digits.", StatusText(f))
                 f.ClearForm()
                 ' A cleared form passes, so every range and ID field may be left blank.
                 Assert.True(f.ValidateData())
                 f.Close()
             End Sub)
    End Sub

End Class
