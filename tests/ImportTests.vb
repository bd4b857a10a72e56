' frmOP12 (bulk import of 1095-C months and covered individuals) and frmOP12Numeric, opened from frmMain's
' module tree; files are picked in the grid's import dialog as a user does. What a test saves is taken out again.
Imports FenvaZo.GlobalServerCalls
Imports TELTANORSystem.TELTANORNetBase

Public Class ImportTests

    Private Shared Function Nodes(c As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return c.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(Nodes(n.Nodes)))
    End Function

    Private Shared Function OpenOP12() As frmOP12
        MainForm.OpenLinkNode(Nodes(MainForm.treeMain.Nodes).Select(Function(n) TryCast(n.Tag, LinkNode)).First(Function(l) l IsNot Nothing AndAlso Trim(l.MasterFileID) = "OP12"))
        Return Application.OpenForms.OfType(Of frmOP12)().Last()
    End Function

    ' Runs action; when a modal window that match picks opens, fill answers it.
    Private Shared Sub Answering(match As Func(Of Form, Boolean), fill As Action(Of Form), action As Action)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso match(x))
                               If f Is Nothing Then Return
                               t.Stop()
                               fill(f)
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
    End Sub

    ' Import Data with the file holding lines (a heading line first).
    Private Shared Sub Import(frm As frmOP12, ParamArray lines() As String)
        Dim file = Path.Combine(Path.GetTempPath(), "op12-" & Guid.NewGuid().ToString("N") & ".csv")
        IO.File.WriteAllLines(file, lines)
        Answering(Function(f) f.Text = "Import Data",
                  Sub(f)
                      f.Controls.OfType(Of TextBox)().First().Text = file
                      f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Import").PerformClick()
                  End Sub,
                  Sub() frm.tsbBulkImport.PerformClick())
    End Sub

    Private Shared Function Statuses(frm As frmOP12) As List(Of String)
        Return Enumerable.Range(0, frm.grdMain.RowCount).Select(Function(r) CStr(frm.grdMain.GetCellValue(0, r)).Trim()).ToList()
    End Function

    Private Shared Function Read1095C(ssn As String) As The1095CData
        Dim c As New The1095CData
        Assert.True(Get1095CData(c, "01", ssn, "2026"), c.DBError)
        Return c
    End Function

    <Fact>
    Public Sub MonthlyRowsNarrowAndWideVerifyMarkTheBadRowAndSaveShowsInThe1095C()
        OnUi(Sub()
                 Dim frm = OpenOP12()
                 Try
                     frm.rdoNarrow.Checked = True
                     Dim head = "Employee ID,Plan Start,Start Month,End Month,Box 14,Box 15,Box 16,Box 17"
                     Import(frm, head, "900-00-0004,1,1,6,1E,95.50,2C,", "104,1,7,12,1A,,2A,", "900000001,1,1,12,9Z,,,")
                     Assert.Equal({"900000004", "000104", "900000001"}, Enumerable.Range(0, 3).Select(Function(r) CStr(frm.grdMain.GetCellValue(2, r))))
                     frm.tsbVerify.PerformClick()
                     Assert.Equal({"Verified", "Verified", "Unknown offer of coverage code 9Z for Jan"}, Statuses(frm))
                     Assert.False(frm.tsbSave.Enabled)

                     frm.tsbClearGrid.PerformClick()
                     Import(frm, head, "900-00-0004,1,1,6,1E,95.50,2C,", "104,1,7,12,1A,,2A,")
                     frm.tsbVerify.PerformClick()
                     frm.tsbSave.PerformClick()
                     Assert.Equal({"Record Added", "Record Updated"}, Statuses(frm))
                     Dim c = Read1095C("900000004")
                     Assert.Equal({"1E", "1E", "1A", "1A"}, {0, 5, 6, 11}.Select(Function(i) c.RecordData.OfferOfCoverage(i)))
                     Assert.Equal({"2C", "2A"}, {0, 11}.Select(Function(i) c.RecordData.SafeHarbor(i)))
                     Assert.Equal(95.5, Val(c.RecordData.MVCAmountYr(5)))

                     frm.rdoWide.Checked = True
                     Dim months = Enumerable.Range(1, 12).Select(Function(m) If(m <= 3, "1H,,2B,", "1E,110.25,2C,90210")).ToArray()
                     Import(frm, "heading", "900000004,1," & String.Join(",", months))
                     frm.tsbVerify.PerformClick()
                     frm.tsbSave.PerformClick()
                     Assert.Equal("Record Updated", Statuses(frm).Single())
                     c = Read1095C("900000004")
                     Assert.Equal({"1H", "1E", "1E"}, {0, 3, 11}.Select(Function(i) c.RecordData.OfferOfCoverage(i)))
                     Assert.Equal({"90210", "110.25"}, {c.RecordData.MonthZip(11).Trim(), c.RecordData.MVCAmountYr(3).Trim()})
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
                 Dim frm = OpenOP12()
                 Dim req As New OP09CIManager.ACA1095C_CI_TABLEReqestParms("001", "2026", "900000004")
                 Try
                     frm.tsbCovered.PerformClick()
                     Assert.Equal("Normal", frm.tsbCovered.Text)
                     Dim head = "Employee ID,First,Middle,Last,Suffix,SSN,Birth Date,Jan,Feb,Mar,Apr,May,Jun,Jul,Aug,Sep,Oct,Nov,Dec"
                     Dim ruth = "900000004,RUTH,,DIAZ,,,07041985,Y,Y,Y,Y,Y,Y,N,N,N,N,N,N"
                     Import(frm, head, ruth, "900000004,SAM,J,DIAZ,JR,900-00-0011,,y,y,y,y,y,y,y,y,y,y,y,y", "900000002,TOM,,BAKER,,12345678A,,Y,,,,,,,,,,,")
                     frm.tsbVerify.PerformClick()
                     Assert.Equal({"Verified", "Verified", "Bad covered SSN '012345678A'"}, Statuses(frm))
                     Assert.False(frm.tsbSave.Enabled)

                     frm.tsbClearGrid.PerformClick()
                     Import(frm, head, ruth, "900000004,SAM,J,DIAZ,JR,900-00-0011,,y,y,y,y,y,y,y,y,y,y,y,y")
                     frm.tsbVerify.PerformClick()
                     frm.tsbSave.PerformClick()
                     Assert.Equal({"Record Added", "Record Added"}, Statuses(frm))
                     Dim got = OP09CIManager.GetACA1095C_CI_TABLEInfo(req).Items
                     Assert.Equal({"RUTH", "SAM"}, got.Select(Function(i) i.FirstName.Trim()))
                     Assert.Equal(#7/4/1985#, got(0).ACA_DOB)
                     Assert.Equal("YYYYYYNNNNNN", String.Concat(got(0).MonthFlags))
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
                 MainForm.cboSearchBy.SelectedIndex = 0
                 MainForm.txtSearch.Text = "*"
                 MainForm.btnSearch.PerformClick()
                 Dim pool = EmployeeLoader.EmployeePoolArray.Select(Function(e) e.SSN).ToList()
                 Assert.Equal(MainForm.grdResults.Rows.Count, pool.Count)
                 Assert.True(pool.Count > 1)
                 Dim frm = OpenOP12()
                 Try
                     frm.rdoNarrow.Checked = True
                     Assert.True(frm.tsbUseEmpResult.Enabled)
                     Answering(Function(f) TypeOf f Is frmOP12Numeric,
                               Sub(f)
                                   Dim n = DirectCast(f, frmOP12Numeric)
                                   n.txtPlanStart.Text = "1" : n.txtStartMonth.Text = "3" : n.txtEndMonth.Text = "12"
                                   n.txtBox14.Text = "1E" : n.txtBox15Value.Text = "88.00" : n.txtBox16.Text = "2C"
                                   n.tsbReturn.PerformClick()
                               End Sub,
                               Sub() frm.tsbUseEmpResult.PerformClick())
                     Assert.Equal(pool, Enumerable.Range(0, frm.grdMain.RowCount).Select(Function(r) CStr(frm.grdMain.GetCellValue(2, r))))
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
                 Dim save = Sub(blank As RetUploadData.BlankMeaning, c14 As String)
                                Dim up As New RetUploadData With {.UpdateMode = RetUploadData.UploadMode.Change, .BlankLines = blank}
                                up.AddNarrowLineToDataTable(New RetUploadData.NarrowDataLine With {.District = "001", .EmpID = "900000004", .PlanStart = "1",
                                    .StartMonth = "1", .EndMonth = "2", .Data14 = c14})
                                Assert.True(UpdateUploadData(up), up.DBError)
                            End Sub
                 save(RetUploadData.BlankMeaning.Ignore, "1E")
                 save(RetUploadData.BlankMeaning.Ignore, "")
                 Assert.Equal("1E", Read1095C("900000004").RecordData.OfferOfCoverage(1))
                 save(RetUploadData.BlankMeaning.Significant, "")
                 Dim c = Read1095C("900000004")
                 Assert.Equal("", c.RecordData.OfferOfCoverage(1).Trim())
                 c.UpdateMode = The1095CData.UploadMode.Delete
                 Assert.True(Update1095CData(c))
             End Sub)
    End Sub

End Class
