' Employer (ALE) screens as frmMain opens them: frmOP06 (+ frmOP06XML, frmOP06AllDist, frmOP06Copy) and frmOP07.
' A test that saves puts the employer records back afterwards.
Imports FenvaZo
Imports FenvaZo.GlobalServerCalls

''' <summary>
''' Tests for the employer screens, each run on frmMain's UI thread through OnUi. Tests that save
''' pass "ACAALE" so that table is put back afterwards, and later tests still see the same data.
''' </summary>
Public Class EmployerTests

    ''' <summary>
    ''' Reads the district's record for the year into a new The1095ALEData each call. It returns
    ''' Nothing when Get1095ALEData reports False, so callers can test for a missing record with
    ''' Assert.Null.
    ''' </summary>
    Private Shared Function Stored(district As String, year As String) As The1095ALEData
        Dim d As New The1095ALEData
        Return If(Get1095ALEData(d, district, year), d, Nothing)
    End Function

    <Fact>
    Public Sub EmployerRecordEditsAreSavedAndReadBack()
        ' The "ACAALE" argument restores the employer table after this test, even though it saves
        ' and then refuses a write.
        OnUi(Sub()
                 Dim f = Open(Of frmOP06)("OP06", "01")
                 Assert.Equal("Alder Unified School District", f.txtName.Text)
                 f.txtLastName.Text = "Quinn" : f.txtAddres1.Text = "9 Elm Street" : f.txtACAEIN.Text = "941234567"
                 f.txtPlanStart.Text = "07" : f.txtTitle.Text = "Director" : f.cboState.SelectedValue = "NV"
                 f.chkSection4980H.Checked = True : f.cboPrintForm.SelectedValue = "3"
                 f.cboPolicyType.SelectedValue = "B" : f.cboPolicyDefault.SelectedValue = "1"
                 ' Checks that the edits made the save button active before the menu item performs
                 ' the save.
                 Assert.True(f.tsbSaveAndStay.Enabled)
                 f.tsmSaveAndStay.PerformClick()
                 f.Close()
                 ' Closing and reopening makes the screen read the record from the store again, so
                 ' the values below come from what was saved, not from the still-open form.
                 f = Open(Of frmOP06)("OP06", "01")
                 Assert.Equal({"Quinn", "9 Elm Street", "941234567", "07", "Director", "NV", "3", "B"},
                              {f.txtLastName.Text, f.txtAddres1.Text, f.txtACAEIN.Text, f.txtPlanStart.Text, f.txtTitle.Text, CStr(f.cboState.SelectedValue), CStr(f.cboPrintForm.SelectedValue), CStr(f.cboPolicyType.SelectedValue)})
                 Assert.True(f.chkSection4980H.Checked)
                 ' AuditID is trimmed before comparing, so padding in the stored field does not
                 ' matter; the save stamps the current user.
                 Assert.Equal("TESTUSER", Stored("01", "2026").RecordData.AuditID.Trim())
                 f.Close()
                 ' A refused write reports its error on the record written, also after a read into another one.
                 Dim again = Stored("01", "2026") : Stored("02", "2026")
                 ' Switching an existing record to Add mode makes the write collide with the
                 ' stored key, so Update1095ALEData returns False.
                 again.UpdateMode = The1095ALEData.UploadMode.Add
                 Assert.False(Update1095ALEData(again))
                 Assert.Equal("Record already exists.", again.DBError)
             End Sub, "ACAALE")
    End Sub

    ' Edit 1094C: "Replacement" is refused until the last IRS response is R or E; then the status is saved with the record.
    <Fact>
    Public Sub TransmissionStatusIsCheckedAndSaved()
        OnUi(Sub()
                 Dim f = Open(Of frmOP06)("OP06", "01")
                 ' Messages is shared by all tests, so only entries after this count belong to
                 ' this test.
                 Dim before = Messages.Count, refusedStaysOpen = False
                 ' The handler must be queued before the click on btn1094CXLMEdit, because that
                 ' click shows frmOP06XML and only returns after it closes. The handler's timer
                 ' works the dialog while it is open.
                 WhenShown(Of frmOP06XML)(Sub(x)
                                              x.cboOption.SelectedValue = "R"
                                              x.cboLastRecID.SelectedValue = "A"
                                              x.btnOK.PerformClick()
                                              ' After the refused OK the dialog is still visible,
                                              ' which shows the refusal kept it open for another
                                              ' choice.
                                              refusedStaysOpen = x.Visible
                                              x.cboLastRecID.SelectedValue = "R"
                                              x.btnOK.PerformClick()
                                          End Sub)
                 f.btn1094CXLMEdit.PerformClick()
                 Assert.True(refusedStaysOpen)
                 ' The captured texts are joined with "|" so the expected phrase can be found
                 ' inside whichever message box carried it.
                 Assert.Contains("can only be used when the last trasmission was not accepted", String.Join("|", Messages.Skip(before)))
                 Assert.Equal("Option:  Transmit Replacement for Rejected Original", f.lbl1094COption.Text)
                 f.tsmSaveAndStay.PerformClick()
                 f.Close()
                 Dim rec = Stored("01", "2026").RecordData
                 ' After the save the chosen option sits in MiscFlags(9) and the last response in
                 ' LastStatusC, both "R".
                 Assert.Equal({"R", "R"}, {rec.MiscFlags(9), rec.LastStatusC})
             End Sub, "ACAALE")
    End Sub

    <Fact>
    Public Sub AllDistrictsShowsEveryDistrictOfTheYear()
        ' No tables are named for restoring here because the test only reads.
        OnUi(Sub()
                 Dim f = Open(Of frmOP06)("OP06", "01")
                 Dim shown As String = Nothing
                 WhenShown(Of frmOP06AllDist)(Sub(a)
                                                  ' The District column is joined in grid order.
                                                  ' Closing the dialog lets the PerformClick below
                                                  ' return.
                                                  shown = String.Join(",", a.grdMain.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("District").Value)))
                                                  a.Close()
                                              End Sub)
                 f.btnAllDistricts.PerformClick()
                 f.Close()
                 Assert.Equal("01,02", shown)
             End Sub)
    End Sub

    ' Copy to next year: the copy reads back with transmission and count fields cleared; a second copy is refused.
    <Fact>
    Public Sub CopyToNextYearClearsTransmissionAndRefusesExisting()
        OnUi(Sub()
                 Dim f = Open(Of frmOP06)("OP06", "01")
                 ' src is read before any copy, so the copied record can be compared with the
                 ' source year's values.
                 Dim before = Messages.Count, copyOffered = False, src = Stored("01", "2026").RecordData
                 ' These seed values must be non-empty and non-zero, or the cleared fields checked
                 ' at the end would prove nothing.
                 Assert.Equal({"Y", "120"}, {src.T94MonthFlag1(0), CStr(src.T94MonthCountFE(0))})
                 WhenShown(Of frmOP06AllDist)(Sub(a)
                                                  ' The copy dialog's handler is queued inside the
                                                  ' all-districts handler, just before mnuCopy opens
                                                  ' frmOP06Copy.
                                                  WhenShown(Of frmOP06Copy)(Sub(c)
                                                                                ' Cell 3 holds the district code and cell 1 the
                                                                                ' selection check box. The row is found by code so
                                                                                ' grid order does not matter.
                                                                                Dim row = c.grdMain.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(3).Value) = "01").Index
                                                                                c.grdMain.SetCellValue(1, row, True)
                                                                                c.btnCopy.PerformClick()
                                                                                ' The second select and copy repeats the first. By
                                                                                ' now 2026's district 01 exists in 2027, so this
                                                                                ' copy raises the refusal message.
                                                                                c.grdMain.SetCellValue(1, row, True)
                                                                                c.btnCopy.PerformClick()
                                                                                c.Close()
                                                                            End Sub)
                                                  copyOffered = a.mnuCopy.Enabled
                                                  a.mnuCopy.PerformClick()
                                                  a.Close()
                                              End Sub)
                 f.btnAllDistricts.PerformClick()
                 f.Close()
                 Assert.True(copyOffered)
                 ' Single() also proves the first copy showed no message at all.
                 Assert.Equal("You cannot copy district 01, it already exist in the fiscal year.", Messages.Skip(before).Single())
                 Dim rec = Stored("01", "2027").RecordData
                 Assert.Equal(src.T94Name, rec.T94Name)
                 Assert.Equal({0, 0, 0}, {rec.T94Count1095C, rec.T94MonthCountFE(0), rec.AuthSIDC})
                 ' All three fields are trimmed and joined, so an empty result means each one was
                 ' cleared, not just one of them.
                 Assert.Equal("", rec.T94MonthFlag1(0).Trim() & rec.MiscFlags(9).Trim() & rec.LastStatusC.Trim())
             End Sub, "ACAALE")
    End Sub

    <Fact>
    Public Sub MonthlyCountsAreSavedAndDeleteRemovesTheRecord()
        OnUi(Sub()
                 Dim f = Open(Of frmOP07)("OP07", "02")
                 ' Row 2 is the grid's third row. The flag is entered through the editing control
                 ' so the grid's edit handling runs, as it does when a user types.
                 f.grdMain.CurrentCell = f.grdMain.Rows(2).Cells("MonthFlag4")
                 f.grdMain.BeginEdit(True)
                 f.grdMain.EditingControl.Text = "Y"
                 f.grdMain.EndEdit()
                 ' CountFE is set straight on the cell value, with no editing control.
                 f.grdMain.Rows(2).Cells("CountFE").Value = "321"
                 f.txt1095CCount.Text = "44"
                 f.tsmSaveAndStay.PerformClick()
                 f.Close()
                 f = Open(Of frmOP07)("OP07", "02")
                 Assert.Equal({"Y", "321", "44"}, {CStr(f.grdMain.Rows(2).Cells("MonthFlag4").Value), CStr(f.grdMain.Rows(2).Cells("CountFE").Value), f.txt1095CCount.Text})
                 ' Delete leaves the screen open, in Add mode, for the save below.
                 f.tsmDelete.PerformClick()
                 Assert.Null(Stored("02", "2026"))
                 ' Saving from Add mode puts the district's record back.
                 f.txt1095CCount.Text = "5"
                 f.tsmSaveAndStay.PerformClick()
                 f.Close()
                 Assert.Equal(5, Stored("02", "2026").RecordData.T94Count1095C)
             End Sub, "ACAALE")
    End Sub

    ' Print screen and Show status (joined on frmOP06) do what the stand-ins provide: a page image and the status window.
    <Fact>
    Public Sub PrintScreenAndShowStatusWork()
        OnUi(Sub()
                 Dim f = Open(Of frmOP06)("OP06", "01")
                 ' Only an image written from one second before the click onward counts, so older
                 ' frmOP06 images left in the temp folder cannot pass the check.
                 Dim since = Date.Now.AddSeconds(-1)
                 f.tsmPrintScreen.PerformClick()
                 Assert.Contains(Directory.GetFiles(Path.GetTempPath(), "frmOP06-*.png"), Function(p) File.GetLastWriteTime(p) >= since)
                 f.tsmShowStatus.PerformClick()
                 ' Single() requires exactly one "Client server activity" window, and closing it
                 ' keeps it from staying open into later tests.
                 Application.OpenForms.Cast(Of Form)().Single(Function(x) x.Text = "Client server activity").Close()
                 f.Close()
             End Sub)
    End Sub

    ' Without Update access, or when the ACASECL rule locks the screen (2025: user level 3, district 01 at lock level 5), nothing can be saved.
    <Fact>
    Public Sub ScreensAreReadOnlyWithoutUpdateAccessOrWhenLocked()
        OnUi(Sub()
                 ' Both globals are saved here and put back in Finally, because later tests depend
                 ' on them.
                 Dim access = modGlobal._GlobalAccess, year = modGlobal._GlobalYear
                 Try
                     modGlobal._GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.View
                     Dim f = Open(Of frmOP06)("OP06", "01")
                     ' An edit is made so the save button would be enabled if access allowed it.
                     f.txtCity.Text = "Elsewhere"
                     Assert.Equal({False, False}, {f.tsbSaveAndStay.Enabled, f.tsbDelete.Enabled})
                     f.Close()
                     Dim g = Open(Of frmOP07)("OP07", "01")
                     g.txt1095CCount.Text = "1"
                     Assert.Equal({False, False}, {g.tsbSaveAndStay.Enabled, g.tsbDelete.Enabled})
                     g.Close()
                     ' Access goes back to its saved value and only the year changes, so read-only
                     ' mode now comes from the lock rule alone.
                     modGlobal._GlobalAccess = access : modGlobal._GlobalYear = "2025"
                     f = Open(Of frmOP06)("OP06", "01")
                     Assert.Equal(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.ReadOnlyMode, f.Mode)
                     f.Close()
                     ' District 02 comes up in Add mode, not read-only, so the lock does not cover
                     ' every district.
                     f = Open(Of frmOP06)("OP06", "02")
                     Assert.Equal(TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.ADD_RECORD_MODE, f.Mode)
                     f.Close()
                 Finally
                     modGlobal._GlobalAccess = access : modGlobal._GlobalYear = year
                     ' Open switched frmMain's district to 02, so it is picked back to 01.
                     MainForm.cboDistrict.SelectedValue = "01"
                 End Try
             End Sub)
    End Sub

End Class
