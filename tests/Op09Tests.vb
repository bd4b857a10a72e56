' frmOP09 (employee 1095-C) with frmOP09XML and frmOP09CI / frmOP09CIMaint, opened from frmMain's module tree
' on an employee picked from the search list. What a test changes is put back.
Imports FenvaZo
Imports FenvaZo.GlobalServerCalls

Public Class Op09Tests

    ' Searches every active employee of district 01, picks the one named, and opens the OP09 node as a double-click does.
    Private Shared Function OpenOP09(lastName As String) As frmOP09
        ' District "01" is set before the wildcard search, so the pool holds that district's
        ' employees. The row is found by a name that starts with the given last name, ignoring
        ' case, and First throws when none matches.
        MainForm.cboDistrict.SelectedValue = "01"
        Search(0, "*")
        ' PickRow makes that employee the current one, and the OP09 node opens on the current
        ' employee.
        MainForm.PickRow(MainForm.grdResults.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Name").Value).StartsWith(lastName, StringComparison.OrdinalIgnoreCase)).Index)
        Return Open(Of frmOP09)("OP09")
    End Function

    ' Types over a month cell and leaves it.
    Private Shared Sub TypeCell(f As frmOP09, row As Integer, col As Integer, text As String)
        ' CurrentCell must be set first because BeginEdit works on the current cell.
        ' BeginEdit(True) selects the old text so the typed keys replace it, and EndEdit commits
        ' through the cell's own checks, so a later read shows what the checks let through.
        f.grdMain.CurrentCell = f.grdMain.Rows(row).Cells(col)
        f.grdMain.BeginEdit(True)
        KeyIn(f.grdMain.EditingControl, text)
        f.grdMain.EndEdit()
    End Sub

    Private Shared Function Cell(f As frmOP09, row As Integer, col As Integer) As String
        Return CStr(f.grdMain.Rows(row).Cells(col).Value).Trim()
    End Function

    ' Puts a record read before the test back as it was.
    Private Shared Sub Restore(orig As The1095CData)
        ' Restore picks Add when the record is gone, as after a delete, and Change when it still
        ' exists, so it works whatever state the test ended in. The last-name compare confirms the
        ' write reached storage.
        orig.UpdateMode = If(Stored1095C(orig.RecordData.SSN) Is Nothing, The1095CData.UploadMode.Add, The1095CData.UploadMode.Change)
        Assert.True(Update1095CData(orig), orig.DBError)
        Assert.Equal(orig.RecordData.LastName, Stored1095C(orig.RecordData.SSN).RecordData.LastName)
    End Sub

    Private Shared Function EmployeeShown(f As frmOP09) As String
        ' The employee on screen is read from the status strip item named "EmployeePanel". Its
        ' text starts with the name before a comma and also carries a masked SSN.
        Return f.Controls.OfType(Of StatusStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)()).First(Function(i) i.Name = "EmployeePanel").Text
    End Function

    <Fact>
    Public Sub RecordChangesAreSavedAndDeleteRemovesTheRecord()
        OnUi(Sub()
                 Dim orig = Stored1095C("900000001")
                 Dim f = OpenOP09("ADAMS")
                 Try
                     ' Grid row 0 is January; columns 1, 2 and 3 hold offer of coverage, safe
                     ' harbor and amount. The amount is shown with two decimals.
                     Assert.Equal({"ADAMS", "MARY", "1E", "2C", "105.00"}, {f.txtLastName.Text, f.txtFirstName.Text, Cell(f, 0, 1), Cell(f, 0, 2), Cell(f, 0, 3)})
                     ' Save and Stay starts disabled on a freshly opened record. The edits that
                     ' follow are what make the save possible.
                     Assert.False(f.tsbSaveAndStay.Enabled)
                     f.cboNameFlag.SelectedValue = "O" : f.txtFirstName.Text = "MARIE"
                     f.cboAddressFlag.SelectedValue = "O" : f.txtAddres1.Text = "7 Cedar Lane" : f.txtCity.Text = "Reno"
                     f.cboState.SelectedValue = "NV" : f.txtZIP.Text = "89501"
                     f.cboFormFlag.SelectedValue = "2"
                     TypeCell(f, 0, 1, "1A") : TypeCell(f, 0, 2, "2B") : TypeCell(f, 0, 3, "99.5")
                     ' The form is saved and closed, then the employee is opened again, so every
                     ' value checked afterwards comes from storage rather than from the edited
                     ' controls.
                     f.tsbSaveAndStay.PerformClick()
                     f.Close()

                     f = OpenOP09("ADAMS")
                     Assert.Equal({"O", "MARIE", "O", "7 Cedar Lane", "Reno", "NV", "89501", "2"},
                                  {CStr(f.cboNameFlag.SelectedValue), f.txtFirstName.Text, CStr(f.cboAddressFlag.SelectedValue), f.txtAddres1.Text, f.txtCity.Text,
                                   CStr(f.cboState.SelectedValue), f.txtZIP.Text, CStr(f.cboFormFlag.SelectedValue)})
                     ' The typed "99.5" is reformatted to "99.50". February (row 1) keeps its
                     ' "1E", so only the edited January cells changed.
                     Assert.Equal({"1A", "2B", "99.50", "1E"}, {Cell(f, 0, 1), Cell(f, 0, 2), Cell(f, 0, 3), Cell(f, 1, 1)})
                     f.tsbNext.PerformClick()
                     ' Moving to the next employee shows that employee's own record with empty
                     ' address fields; the overrides typed for the first employee do not carry
                     ' over.
                     Assert.Equal({"BAKER", "", ""}, {f.txtLastName.Text, f.txtAddres1.Text, f.txtCity.Text})
                     ' Back on the first employee, so the delete below acts on the record that was
                     ' just changed.
                     f.tsbPrevious.PerformClick()

                     f.tsbDelete.PerformClick()
                     ' Delete removes the stored record at once, then leaves the form empty with
                     ' Delete disabled. The Finally's Restore writes the original record back.
                     Assert.Null(Stored1095C("900000001"))
                     Assert.False(f.tsbDelete.Enabled)
                     Assert.Equal("", f.txtLastName.Text)
                 Finally
                     f.Close()
                     Restore(orig)
                 End Try
             End Sub)
    End Sub

    ' An employee without a 1095-C record opens in Add mode with an empty monthly grid; saving adds the record.
    <Fact>
    Public Sub AnEmployeeWithoutARecordIsAdded()
        OnUi(Sub()
                 Assert.Null(Stored1095C("900000004"))
                 Dim f = OpenOP09("DIAZ")
                 Try
                     ' An employee with nothing stored still gets twelve month rows, one per
                     ' month, and Delete starts disabled because there is nothing to delete.
                     Assert.Equal({12, 0}, {f.grdMain.Rows.Count, If(f.tsbDelete.Enabled, 1, 0)})
                     TypeCell(f, 0, 1, "1A")
                     f.tsbSaveAndStay.PerformClick()
                     ' One typed January cell is enough for Save to add a whole record; the delete
                     ' that follows takes it out again.
                     Assert.Equal("1A", Stored1095C("900000004").RecordData.OfferOfCoverage(0))
                     f.tsbDelete.PerformClick()
                     Assert.Null(Stored1095C("900000004"))
                 Finally
                     f.Close()
                 End Try
             End Sub)
    End Sub

    ' Offer of coverage and safe harbor take two letters or digits, the amount a number with two decimals, the ZIP five digits.
    <Fact>
    Public Sub MonthCellsRefuseWhatTheirChecksDoNotAllow()
        OnUi(Sub()
                 Dim orig = Stored1095C("900000001")
                 Dim f = OpenOP09("ADAMS")
                 Try
                     ' Row 4 is May; column 8 is the ZIP. Each cell drops what its check refuses
                     ' and stops at its length. "1*H9" keeps "1H". "2-%" keeps "2-", so the
                     ' safe-harbor check allows "-". "12a.345" becomes "12.34": the letter is
                     ' dropped and two decimals kept. "9A02199" becomes "90219": five digits only.
                     TypeCell(f, 4, 1, "1*H9") : TypeCell(f, 4, 2, "2-%") : TypeCell(f, 4, 3, "12a.345") : TypeCell(f, 4, 8, "9A02199")
                     Assert.Equal({"1H", "2-", "12.34", "90219"}, {Cell(f, 4, 1), Cell(f, 4, 2), Cell(f, 4, 3), Cell(f, 4, 8)})
                     ' Column 5 takes four decimals, so "1.23456" is cut to "1.2345".
                     TypeCell(f, 4, 5, "1.23456")
                     Assert.Equal("1.2345", Cell(f, 4, 5))
                     f.tsbSaveAndStay.PerformClick()
                     Dim m = Stored1095C("900000001").RecordData
                     ' The stored values match what the cells showed, so the filtering happens
                     ' while typing and not only on display.
                     Assert.Equal({"1H", "2-", "12.34", "90219"}, {m.OfferOfCoverage(4), m.SafeHarbor(4), m.MVCAmountYr(4).Trim(), m.MonthZip(4)})
                 Finally
                     f.Close()
                     Restore(orig)
                 End Try
             End Sub)
    End Sub

    ' The screen's own checks refuse an override name without a name, a short override SSN and a US override without a state.
    <Fact>
    Public Sub OverridesWithoutTheirValuesAreRefused()
        OnUi(Sub()
                 Dim f = OpenOP09("ADAMS")
                 ' Messages collects the text of every message box shown. Counting it first lets
                 ' the test look only at the boxes this test raised, in order.
                 Dim before = Messages.Count
                 Try
                     ' Each of the three saves below is refused with its own message, one message
                     ' per attempt.
                     f.cboNameFlag.SelectedValue = "O" : f.txtFirstName.Text = ""
                     f.tsbSaveAndStay.PerformClick()
                     f.txtFirstName.Text = "MARY" : f.chkOverrideSSN.Checked = True : f.txtACASSN.Text = "9000"
                     f.tsbSaveAndStay.PerformClick()
                     f.chkOverrideSSN.Checked = False : f.txtACASSN.Text = "" : f.cboAddressFlag.SelectedValue = "O" : f.txtAddres1.Text = "1 Main" : f.txtCity.Text = "Alder"
                     f.tsbSaveAndStay.PerformClick()
                     Assert.Equal({"A name is required if the Name Flag is set to Override Name.",
                                   "A valid SSN is required if the Override 'MA' SSN is selected.",
                                   "A valid State must be entered when the Address Flag is set to Override Address (US)."}, Messages.Skip(before))
                     ' "90000000 " is eight digits and a space, and it is still refused as not a
                     ' valid SSN. The name flag stored afterwards is still " ", so none of the
                     ' refused saves wrote anything.
                     f.cboAddressFlag.SelectedValue = " " : f.chkOverrideSSN.Checked = True : f.txtACASSN.Text = "90000000 "
                     f.tsbSaveAndStay.PerformClick()
                     Assert.Equal("A valid SSN is required if the Override 'MA' SSN is selected.", Messages.Last())
                     Assert.Equal(" ", Stored1095C("900000001").RecordData.NameFlag)
                 Finally
                     ' IsDirty is cleared before Close, and the refused edits are left unsaved.
                     f.IsDirty = False
                     f.Close()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub ReprintAndUndoReprintChangeTheSavedPrintStatus()
        OnUi(Sub()
                 Dim f = OpenOP09("BAKER")
                 Try
                     ' The starting state: printed, first flag "P" with its date, and the button
                     ' offering to enable a reprint.
                     Assert.Equal({"Printed", "Enable Reprint", "P", "01/20/2026"}, {f.txtPrintStatus.Text, f.btnReprint.Text, f.txtFlag1.Text, f.txtDate1.Text})
                     f.btnReprint.PerformClick()
                     f.tsbSaveAndStay.PerformClick()
                     ' Enable Reprint plus a save stores print flag "C", and the screen then shows
                     ' "Will be reprinted" with the button offering Undo.
                     Assert.Equal("C", Stored1095C("900000002").RecordData.PrintFlag)
                     Assert.Equal({"Will be reprinted", "Undo Reprint"}, {f.txtPrintStatus.Text, f.btnReprint.Text})
                     f.btnReprint.PerformClick()
                     f.tsbSaveAndStay.PerformClick()
                     ' Undo Reprint plus a save returns the flag to "P" and the status to Printed.
                     Assert.Equal("P", Stored1095C("900000002").RecordData.PrintFlag)
                     Assert.Equal("Printed", f.txtPrintStatus.Text)
                 Finally
                     f.Close()
                 End Try
             End Sub)
    End Sub

    ' XML Edit: "C" (corrected) without a receipt is refused and the dialog stays; with one the fields are saved with the record.
    <Fact>
    Public Sub TransmissionFieldsAreSavedAndCorrectedNeedsAReceipt()
        OnUi(Sub()
                 Dim orig = Stored1095C("900000001")
                 Dim f = OpenOP09("ADAMS")
                 ' refusedStaysOpen records whether the XML dialog was still visible right after
                 ' the first OK, the one that is refused.
                 Dim before = Messages.Count, refusedStaysOpen = False
                 Try
                     WhenShown(Of frmOP09XML)(Sub(x)
                                                  x.cboIRSTransStatus.SelectedValue = "C"
                                                  ' Only the first receipt part is filled at this
                                                  ' point, so with status "C" this OK is refused with
                                                  ' exactly one message.
                                                  x.txtReceiptID1.Text = "1095C"
                                                  x.btnOK.PerformClick()
                                                  refusedStaysOpen = x.Visible
                                                  ' The dialog stays open, so the handler goes on to
                                                  ' fill both receipt parts and the submission and
                                                  ' record numbers, and the second OK is accepted.
                                                  x.txtReceiptID1.Text = "AB" : x.txtReceiptID2.Text = "12345678"
                                                  x.txtSubNum.Text = "7" : x.txtRecordID.Text = "42"
                                                  x.btnOK.PerformClick()
                                              End Sub)
                     f.btnXLMEdit.PerformClick()
                     Assert.True(refusedStaysOpen)
                     Assert.Equal("Corrected for retransmission can only be used when the IRS has previously received a transmission.", Messages.Skip(before).Single())
                     ' The main form shows the status by its full text, not by the code "C".
                     Assert.Equal("Corrected for retransmission", f.txtIRSTransStatus.Text)
                     f.tsbSaveAndStay.PerformClick()
                     f.Close()
                     Dim r = Stored1095C("900000001").RecordData
                     ' The receipt is stored as the two parts joined: "AB" and "12345678" become
                     ' "AB12345678". The submission and record IDs are stored as numbers.
                     Assert.Equal({"C", "AB12345678", "7", "42"}, {r.IRSTransStatus, r.EMReceipt, CStr(r.EMSID), CStr(r.EMRID)})
                     f = OpenOP09("ADAMS")
                     ' On reopening they are shown zero-padded: 7 becomes "07", 42 becomes
                     ' "00042", and the receipt is split back into its two parts.
                     Assert.Equal({"07", "AB", "12345678", "00042"}, {f.txtSubNum.Text, f.txtReceiptID1.Text, f.txtReceiptID2.Text, f.txtRecordID.Text})
                 Finally
                     f.Close()
                     Restore(orig)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub FirstPreviousNextLastStepThroughTheSearchedEmployees()
        OnUi(Sub()
                 Dim f = OpenOP09("BAKER")
                 Try
                     ' The search leaves three employees in the pool, in name order. First,
                     ' Previous, Next and Last move through that pool, not through the results
                     ' grid.
                     Dim pool = EmployeeLoader.EmployeePoolArray.Select(Function(e) e.LastName).ToList()
                     Assert.Equal({"ADAMS", "BAKER", "DIAZ"}, pool)
                     Dim seen As New List(Of String)
                     For Each b In {f.tsbFirst, f.tsbNext, f.tsbLast, f.tsbNext, f.tsbPrevious}
                         b.PerformClick()
                         seen.Add(EmployeeShown(f).Split(","c)(0) & "/" & f.txtLastName.Text)
                     Next
                     ' Each step records the status panel's name and the form's last name. The
                     ' third employee has no record, so the form's last name is empty, and Next on
                     ' the last employee stays on it.
                     Assert.Equal({"ADAMS/ADAMS", "BAKER/BAKER", "DIAZ/", "DIAZ/", "BAKER/BAKER"}, seen)
                     ' The status panel masks the SSN, showing only its last four digits.
                     Assert.Contains("***-**-0002", EmployeeShown(f))
                 Finally
                     f.Close()
                 End Try
             End Sub)
    End Sub

    ' CI: add, change and delete covered individuals through frmOP09CIMaint; the stored set follows.
    <Fact>
    Public Sub CoveredIndividualsAreAddedChangedAndDeleted()
        OnUi(Sub()
                 Dim f = OpenOP09("ADAMS")
                 Dim req As New OP09CIManager.ACA1095C_CI_TABLEReqestParms("001", "2026", "900000001")
                 Dim before = Messages.Count
                 Dim ci As frmOP09CI = Nothing
                 Try
                     f.btnCI.PerformClick()
                     ' The CI button opens the list without blocking, so the list is found among
                     ' the open forms. Single also checks that exactly one is open.
                     ci = Application.OpenForms.OfType(Of frmOP09CI)().Single()
                     ' Names are read through each row's bound object, so they follow the list as
                     ' it is rebound after each change.
                     Dim names = Function() ci.grdMain.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.DataBoundItem, OP09CIManager.ACA1095C_CI_TABLE).FirstName.Trim()).ToList()
                     Assert.Equal({"MARY", "NOAH"}, names())

                     WhenShown(Of frmOP09CIMaint)(Sub(d)
                                                      ' The first Save and Return, with no month ticked,
                                                      ' is refused with one message and the dialog stays
                                                      ' open. Ticking All 12 lets the second save through.
                                                      d.txtFirstName.Text = "LILY" : d.txtDOB.Text = "05/06/2015"
                                                      d.tsbSaveAndReturn.PerformClick()
                                                      d.chkAll12.Checked = True
                                                      d.tsbSaveAndReturn.PerformClick()
                                                  End Sub)
                     ci.tsbAdd.PerformClick()
                     Assert.Equal("Check All 12 Months or the months of coverage.", Messages.Skip(before).Single())
                     Assert.Equal({"MARY", "NOAH", "LILY"}, names())

                     ' Row 2 is the added individual; making it current is what Change and Delete
                     ' act on.
                     ci.grdMain.CurrentCell = ci.grdMain.Rows(2).Cells(1)
                     Dim shown As String() = Nothing
                     WhenShown(Of frmOP09CIMaint)(Sub(d)
                                                      shown = {d.txtFirstName.Text, d.txtLastName.Text, d.txtDOB.Text}
                                                      d.txtFirstName.Text = "LILIAN" : d.chkDec.Checked = False
                                                      d.tsbSaveAndReturn.PerformClick()
                                                  End Sub)
                     ci.tsbChange.PerformClick()
                     ' The change dialog opens filled from the selected individual. The last name,
                     ' never typed on add, is the employee's.
                     Assert.Equal({"LILY", "ADAMS", "05/06/2015"}, shown)
                     Dim lily = OP09CIManager.GetACA1095C_CI_TABLEInfo(req).Items.Single(Function(i) i.FirstName.Trim() = "LILIAN")
                     ' All 12 was saved earlier, so unticking December now stores Y for January to
                     ' November and N for December.
                     Assert.Equal("YYYYYYYYYYYN", String.Concat(lily.MonthFlags))
                     Assert.Equal(#5/6/2015#, lily.ACA_DOB)

                     ci.grdMain.CurrentCell = ci.grdMain.Rows(2).Cells(1)
                     ' Answer is the reply given to the next message box; Yes confirms the delete.
                     ' The Finally sets it back to OK so later tests get the usual reply.
                     Answer = DialogResult.Yes
                     ci.tsbDelete.PerformClick()
                     Assert.Equal({"MARY", "NOAH"}, names())
                     Assert.Equal({"MARY", "NOAH"}, OP09CIManager.GetACA1095C_CI_TABLEInfo(req).Items.Select(Function(i) i.FirstName.Trim()))
                 Finally
                     Answer = DialogResult.OK
                     If ci IsNot Nothing Then ci.Close()
                     f.Close()
                 End Try
             End Sub)
    End Sub

End Class
