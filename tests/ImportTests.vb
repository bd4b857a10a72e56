' frmOP12 (bulk import of 1095-C months and covered individuals) and frmOP12Numeric, opened from frmMain's
' module tree; files are picked in the grid's import dialog as a user does. What a test saves is taken out again.
Imports FenvaZo.GlobalServerCalls

Public Class ImportTests

    ''' <summary>
    ''' Reads column 0 of every grid row, trimmed and in row order. Verify and Save write each row's
    ''' status text into that column, so the tests compare the whole list at once.
    ''' </summary>
    Private Shared Function Statuses(frm As frmOP12) As List(Of String)
        Return Enumerable.Range(0, frm.grdMain.RowCount).Select(Function(r) CStr(frm.grdMain.GetCellValue(0, r)).Trim()).ToList()
    End Function

    ''' <summary>
    ''' Narrow rows give one set of boxes for a range of months: Employee ID, Plan Start, Start
    ''' Month, End Month, then Boxes 14 to 17. Wide rows give the ID, the plan start and then twelve
    ''' month groups.
    ''' </summary>
    <Fact>
    Public Sub MonthlyRowsNarrowAndWideVerifyMarkTheBadRowAndSaveShowsInThe1095C()
        OnUi(Sub()
                 Dim frm = Open(Of frmOP12)("OP12")
                 Try
                     frm.rdoNarrow.Checked = True
                     Dim head = "Employee ID,Plan Start,Start Month,End Month,Box 14,Box 15,Box 16,Box 17"
                     ImportFile(frm.tsbBulkImport, head, "900-00-0004,1,1,6,1E,95.50,2C,", "104,1,7,12,1A,,2A,", "900000001,1,1,12,9Z,,,")
                     ' Column 2 shows how the import normalises the employee ID: "900-00-0004"
                     ' loses its dashes to become "900000004", the short "104" is zero-padded to
                     ' "000104", and "900000001" passes unchanged.
                     Assert.Equal({"900000004", "000104", "900000001"}, Enumerable.Range(0, 3).Select(Function(r) CStr(frm.grdMain.GetCellValue(2, r))))
                     frm.tsbVerify.PerformClick()
                     ' Verify judges each row on its own. The third row's "9Z" is refused with a
                     ' message naming the code and its first month, and with that row refused Save
                     ' stays disabled.
                     Assert.Equal({"Verified", "Verified", "Unknown offer of coverage code 9Z for Jan"}, Statuses(frm))
                     Assert.False(frm.tsbSave.Enabled)
                     ' A start month that is not a number stops the verify: no row is Verified and Save stays off.
                     frm.tsbClearGrid.PerformClick()
                     ImportFile(frm.tsbBulkImport, head, "900-00-0004,1,1,6,1E,95.50,2C,", "104,1,ab,12,1A,,2A,")
                     frm.tsbVerify.PerformClick()
                     Assert.DoesNotContain("Verified", Statuses(frm))
                     Assert.False(frm.tsbSave.Enabled)
                     ' Called directly on the upload object, the narrow-line conversion throws for
                     ' an empty start month. ThrowsAny accepts InvalidCastException or any type
                     ' derived from it.
                     Assert.ThrowsAny(Of InvalidCastException)(Sub() Call New RetUploadData().AddNarrowLineToDataTable(New RetUploadData.NarrowDataLine With {.EmpID = "104", .StartMonth = "", .EndMonth = "12"}))

                     ' Cleared and re-imported with only the two good rows, so this time Verify
                     ' passes every row and Save becomes available.
                     frm.tsbClearGrid.PerformClick()
                     ImportFile(frm.tsbBulkImport, head, "900-00-0004,1,1,6,1E,95.50,2C,", "104,1,7,12,1A,,2A,")
                     frm.tsbVerify.PerformClick()
                     frm.tsbSave.PerformClick()
                     ' The second row resolves to the same stored record as the first. The first
                     ' row adds the record and the second updates it, so one record ends up
                     ' holding both month ranges.
                     Assert.Equal({"Record Added", "Record Updated"}, Statuses(frm))
                     Dim c = Stored1095C("900000004")
                     ' Month arrays are zero-based (0 = January, 11 = December). The narrow row
                     ' for months 1–6 fills indexes 0..5 with 1E, and the row for months 7–12
                     ' fills 6..11 with 1A.
                     Assert.Equal({"1E", "1E", "1A", "1A"}, {0, 5, 6, 11}.Select(Function(i) c.RecordData.OfferOfCoverage(i)))
                     Assert.Equal({"2C", "2A"}, {0, 11}.Select(Function(i) c.RecordData.SafeHarbor(i)))
                     ' The Box 15 amount "95.50" is stored as text in the months its row covers;
                     ' June (index 5) is one of them. Val turns it back into 95.5 for the compare.
                     Assert.Equal(95.5, Val(c.RecordData.MVCAmountYr(5)))

                     frm.rdoWide.Checked = True
                     ' Each wide month is four fields: offer, amount, safe harbor and ZIP. With
                     ' the ID and plan start that makes 50 fields. Months 1–3 get 1H with no
                     ' amount; months 4–12 get 1E, 110.25 and ZIP 90210.
                     Dim months = Enumerable.Range(1, 12).Select(Function(m) If(m <= 3, "1H,,2B,", "1E,110.25,2C,90210")).ToArray()
                     ImportFile(frm.tsbBulkImport, "heading", "900000004,1," & String.Join(",", months))
                     frm.tsbVerify.PerformClick()
                     frm.tsbSave.PerformClick()
                     ' A single wide row for an employee who already has a record reports an
                     ' update, not an add.
                     Assert.Equal("Record Updated", Statuses(frm).Single())
                     c = Stored1095C("900000004")
                     Assert.Equal({"1H", "1E", "1E"}, {0, 3, 11}.Select(Function(i) c.RecordData.OfferOfCoverage(i)))
                     ' ZIP and amount come back padded, hence the Trim. December (index 11)
                     ' carries the ZIP and April (index 3) the amount, which shows each month
                     ' group landed in its own month.
                     Assert.Equal({"90210", "110.25"}, {c.RecordData.MonthZip(11).Trim(), c.RecordData.MVCAmountYr(3).Trim()})
                     ' Save and Close closes the screen once the save went through.
                     frm.tsbVerify.PerformClick()
                     frm.tsbSaveClose.PerformClick()
                     Assert.True(frm.IsDisposed)
                     ' The read-back copy is switched to Delete and sent, which removes the record
                     ' this test created so later tests start without it.
                     c.UpdateMode = The1095CData.UploadMode.Delete
                     Assert.True(Update1095CData(c))
                 Finally
                     frm.Close()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub CoveredModeImportVerifySaveShowsTheIndividuals()
        OnUi(Sub()
                 Dim frm = Open(Of frmOP12)("OP12")
                 ' The key is district, year and employee ID. It reads back the covered
                 ' individuals saved under this employee, and the Finally uses the same ID and
                 ' year to take them out again.
                 Dim req As New OP09CIManager.ACA1095C_CI_TABLEReqestParms("001", "2026", "900000004")
                 Try
                     frm.tsbCovered.PerformClick()
                     ' The toolbar button switches the grid to covered-individual rows. Its text
                     ' then reads "Normal", the mode it would switch back to.
                     Assert.Equal("Normal", frm.tsbCovered.Text)
                     Dim head = "Employee ID,First,Middle,Last,Suffix,SSN,Birth Date,Jan,Feb,Mar,Apr,May,Jun,Jul,Aug,Sep,Oct,Nov,Dec"
                     Dim ruth = "900000004,RUTH,,DIAZ,,,07041985,Y,Y,Y,Y,Y,Y,N,N,N,N,N,N"
                     ImportFile(frm.tsbBulkImport, head, ruth, "900000004,SAM,J,DIAZ,JR,900-00-0011,,y,y,y,y,y,y,y,y,y,y,y,y", "900000002,TOM,,BAKER,,12345678A,,Y,,,,,,,,,,,")
                     frm.tsbVerify.PerformClick()
                     ' The SSN "12345678A" is reported as '012345678A', so it is left-padded with
                     ' a zero before the check refuses it. The second row's lower-case "y" month
                     ' flags pass Verify.
                     Assert.Equal({"Verified", "Verified", "Bad covered SSN '012345678A'"}, Statuses(frm))
                     Assert.False(frm.tsbSave.Enabled)

                     frm.tsbClearGrid.PerformClick()
                     ImportFile(frm.tsbBulkImport, head, ruth, "900000004,SAM,J,DIAZ,JR,900-00-0011,,y,y,y,y,y,y,y,y,y,y,y,y")
                     frm.tsbVerify.PerformClick()
                     frm.tsbSave.PerformClick()
                     Assert.Equal({"Record Added", "Record Added"}, Statuses(frm))
                     Dim got = OP09CIManager.GetACA1095C_CI_TABLEInfo(req).Items
                     Assert.Equal({"RUTH", "SAM"}, got.Select(Function(i) i.FirstName.Trim()))
                     ' The birth date "07041985" is read as month, day, year, giving 4 July 1985.
                     ' The six Y and six N flags come back in month order and join to
                     ' "YYYYYYNNNNNN".
                     Assert.Equal(#7/4/1985#, got(0).ACA_DOB)
                     Assert.Equal("YYYYYYNNNNNN", String.Concat(got(0).MonthFlags))
                     ' The SSN typed with dashes is stored as nine bare digits.
                     Assert.Equal("900000011", got(1).ACA_SSN)
                 Finally
                     frm.Close()
                     OP09CIManager.AddChangeDeleteACA1095C_CI_TABLE(New OP09CIManager.AddChangeDeleteACA1095C_CI_TABLERequestParm("001", "900000004", "2026", New OP09CIManager.ACA1095C_CI_TABLEInfo()))
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub UseEmployeeResultsFillsOneRowPerLoadedEmployee()
        OnUi(Sub()
                 ' The wildcard search fills both the results grid and the employee pool. The test
                 ' needs their counts equal and more than one employee, so the
                 ' one-row-per-employee check means something.
                 Search(0, "*")
                 Dim pool = EmployeeLoader.EmployeePoolArray.Select(Function(e) e.SSN).ToList()
                 Assert.Equal(MainForm.grdResults.Rows.Count, pool.Count)
                 Assert.True(pool.Count > 1)
                 Dim frm = Open(Of frmOP12)("OP12")
                 Try
                     frm.rdoNarrow.Checked = True
                     Assert.True(frm.tsbUseEmpResult.Enabled)
                     ' The handler is registered before the click that opens the value dialog. It
                     ' fills in the narrow values and returns, and those values are then copied
                     ' onto every generated row.
                     WhenShown(Of frmOP12Numeric)(Sub(n)
                                                      n.txtPlanStart.Text = "1" : n.txtStartMonth.Text = "3" : n.txtEndMonth.Text = "12"
                                                      n.txtBox14.Text = "1E" : n.txtBox15Value.Text = "88.00" : n.txtBox16.Text = "2C"
                                                      n.tsbReturn.PerformClick()
                                                  End Sub)
                     frm.tsbUseEmpResult.PerformClick()
                     ' Column 2 lists the pool's SSNs in pool order: one grid row per loaded
                     ' employee, none skipped or repeated.
                     Assert.Equal(pool, Enumerable.Range(0, frm.grdMain.RowCount).Select(Function(r) CStr(frm.grdMain.GetCellValue(2, r))))
                     ' Typed values come back formatted: column 1 holds "001", plan start "1"
                     ' shows as "01" in column 3, and start month "3" as "03" in column 4. The
                     ' amount keeps its text "88.00" and Box 16 sits in column 9.
                     Assert.Equal({"001", "01", "03", "12", "1E", "88.00", "2C"}, {1, 3, 4, 5, 6, 7, 9}.Select(Function(c) CStr(frm.grdMain.GetCellValue(c, 0))))
                     frm.tsbVerify.PerformClick()
                     Assert.All(Statuses(frm), Sub(s) Assert.Equal("Verified", s))
                     Assert.True(frm.tsbSave.Enabled)
                 Finally
                     frm.Close()
                 End Try
             End Sub)
    End Sub

    ' "Blank Months Are Significant" unchecked: a blank row leaves the months as they are; checked: it clears them.
    <Fact>
    Public Sub BlankRowIgnoredOrClearingAsTheBlankMonthsBoxSays()
        OnUi(Sub()
                 ' The helper sends one narrow Change row for January–February straight through
                 ' UpdateUploadData, using the blank-line rule under test. The DB error text
                 ' becomes the assertion message if the update fails.
                 Dim save = Sub(blank As RetUploadData.BlankMeaning, c14 As String)
                                Dim up As New RetUploadData With {.UpdateMode = RetUploadData.UploadMode.Change, .BlankLines = blank}
                                up.AddNarrowLineToDataTable(New RetUploadData.NarrowDataLine With {.District = "001", .EmpID = "900000004", .PlanStart = "1",
                                    .StartMonth = "1", .EndMonth = "2", .Data14 = c14})
                                Assert.True(UpdateUploadData(up), up.DBError)
                            End Sub
                 save(RetUploadData.BlankMeaning.Ignore, "1E")
                 save(RetUploadData.BlankMeaning.Ignore, "")
                 ' After "1E" is written and then a blank Box 14 is sent under Ignore, February
                 ' (index 1) still holds 1E.
                 Assert.Equal("1E", Stored1095C("900000004").RecordData.OfferOfCoverage(1))
                 save(RetUploadData.BlankMeaning.Significant, "")
                 Dim c = Stored1095C("900000004")
                 ' Under Significant the same blank clears the month; it reads back empty once
                 ' trimmed.
                 Assert.Equal("", c.RecordData.OfferOfCoverage(1).Trim())
                 ' A wide row in Ignore mode skips its blank January and still applies March.
                 Dim wide As New RetUploadData With {.UpdateMode = RetUploadData.UploadMode.Change, .BlankLines = RetUploadData.BlankMeaning.Ignore}
                 Dim line As New RetUploadData.WideDataLine With {.District = "001", .EmpID = "900000004", .PlanStart = "1"}
                 ' Data14 is indexed from 0, so index 2 is March. Every other month is left blank
                 ' and, under Ignore, is not written.
                 line.Data14(2) = "1A"
                 wide.AddWideLineToDataTable(line)
                 Assert.True(UpdateUploadData(wide), wide.DBError)
                 c = Stored1095C("900000004")
                 Assert.Equal("1A", c.RecordData.OfferOfCoverage(2))
                 ' Deleting the record puts the data back as the test found it.
                 c.UpdateMode = The1095CData.UploadMode.Delete
                 Assert.True(Update1095CData(c))
             End Sub)
    End Sub

End Class
