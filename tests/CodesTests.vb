' Benefit tables (frmOP05 / frmOP05Maint) and the ACA code master files (class codes with their import,
' offer-of-coverage and safe-harbor codes with their copy to the next year), each opened from frmMain's
' module tree and worked through its own buttons; the dialogs they open are worked while they are up.
' What a test adds is taken out again (the tests share one copy of the data).
Imports FenvaZo
Imports FenvaZo.GlobalServerCalls
Imports TELTANORSystem.TELTANORNetBase

Public Class CodesTests

#Region "Helpers"
    ' Opens the module-tree node with this MasterFileID as a user does; returns the screen it shows.
    Private Shared Function Open(Of T As Form)(id As String) As T
        Dim nodes As New List(Of TreeNode), walk As Action(Of TreeNodeCollection) = Nothing
        walk = Sub(c)
                   For Each n As TreeNode In c
                       nodes.Add(n) : walk(n.Nodes)
                   Next
               End Sub
        walk(MainForm.treeMain.Nodes)
        MainForm.OpenLinkNode(nodes.Select(Function(n) TryCast(n.Tag, LinkNode)).First(Function(l) l IsNot Nothing AndAlso Trim(l.MasterFileID) = id))
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ' A modal dialog is worked by act once it is up (queued before the call that opens it).
    Private Class Pending
        Public Ran As Boolean, Err As Exception
        Public Sub Check()
            If Err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Err).Throw()
            Assert.True(Ran, "the dialog did not open")
        End Sub
    End Class
    Private Shared Function WhenShown(Of T As Form)(act As Action(Of T), Optional cond As Func(Of T, Boolean) = Nothing) As Pending
        Dim p As New Pending, tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso x.Modal AndAlso (cond Is Nothing OrElse cond(x)))
                                If f Is Nothing Then Return
                                tm.Stop() : tm.Dispose() : p.Ran = True
                                Try
                                    act(f)
                                Catch ex As Exception
                                    p.Err = ex : f.Close()
                                End Try
                            End Sub
        tm.Start()
        Return p
    End Function

    Private Shared Sub Click(f As Form, name As String)
        Dim item = AllStrips(f).SelectMany(Function(s) s.Items.Find(name, True)).First()
        Assert.True(item.Enabled, name & " is disabled")
        item.PerformClick()
    End Sub
    Private Shared Function AllStrips(c As Control) As IEnumerable(Of ToolStrip)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) If(TypeOf x Is ToolStrip, {CType(x, ToolStrip)}, AllStrips(x)))
    End Function
    Private Shared Function Status(f As Form) As String
        Return String.Join("", AllStrips(f).SelectMany(Function(s) s.Items.Find("tsslMessage", False)).Select(Function(i) i.Text))
    End Function
    Private Shared Function Grid(f As Form) As DataGridView
        Return CType(f.Controls.Find("grdMain", True).First(), DataGridView)
    End Function
    Private Shared Function Cells(g As DataGridView, col As String) As List(Of String)
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells(col).Value).Trim()).ToList()
    End Function
    Private Shared Function RowOf(g As DataGridView, col As String, value As String) As DataGridViewRow
        Return g.Rows.Cast(Of DataGridViewRow)().First(Function(r) Not r.IsNewRow AndAlso Convert.ToString(r.Cells(col).Value).Trim() = value)
    End Function
#End Region

#Region "Benefit tables"
    Private Shared Sub Band(m As frmOP05Maint, i As Integer, low As String, high As String)
        m.GroupBox2.Controls("txtFTELow" & i).Text = low
        m.GroupBox2.Controls("txtFTEHigh" & i).Text = high
    End Sub
    ' Picks the second code of a picker's list through frmMasterFileSelect.
    Private Shared Sub PickSecond(button As Button)
        Dim sel = WhenShown(Of frmMasterFileSelect)(Sub(s)
                                                        s.qlstBxFrom.SelectedIndex = 1
                                                        s.qbttnAdd.PerformClick()
                                                        s.tlStrpBttnReturn.PerformClick()
                                                    End Sub)
        button.PerformClick()
        sel.Check()
    End Sub

    <Fact>
    Public Sub BenefitTablesListTheUsersDistrictTablesForTheYear()
        OnUi(Sub()
                 Dim f = Open(Of frmOP05)("OP05")
                 Assert.StartsWith("ACA Benefit Tables (2026/Update)", f.Text)
                 Assert.Equal({"BT01"}, Cells(f.grdMain, "colTableID"))
                 Assert.Equal({"105.00", "0.00"}, {Cells(f.grdMain, "colEEPays")(0), Cells(f.grdMain, "colProrateBase")(0)})
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub BenefitTableAddedAndChangedInMaintenanceShowsInListAndReopen()
        OnUi(Sub()
                 Dim f = Open(Of frmOP05)("OP05"), before = Messages.Count
                 Try
                     Dim add = WhenShown(Of frmOP05Maint)(Sub(m)
                                                              m.txtTableID.Text = "BT05" : m.txtEEPays.Text = "88.50" : m.chkProrate.Checked = True
                                                              Band(m, 1, "0.0000", "0.4999") : m.txtFTE1.Text = "0.5000"
                                                              Band(m, 2, "0.5000", "1.0000") : m.chkUseActual2.Checked = True
                                                              m.qtxtClassFrom1.Text = "0001" : m.qtxtClassTo1.Text = "0002" : m.qcmbRangeType1.SelectedValue = "1"
                                                              PickSecond(m.ucEmpType.btnPayCodeSelections)
                                                              PickSecond(m.ucBargainingUnit.btnPayCodeSelections)
                                                              PickSecond(m.ucRepCode.btnPayCodeSelections)
                                                              m.tsbSaveAndReturn.PerformClick()
                                                          End Sub)
                     f.tsbAdd.PerformClick()
                     add.Check()
                     Assert.Equal("Record successfully added.", Status(f))
                     f.grdMain.CurrentCell = RowOf(f.grdMain, "colTableID", "BT05").Cells(0)
                     Dim seen As New List(Of String)
                     Dim change = WhenShown(Of frmOP05Maint)(Sub(m)
                                                                 seen.AddRange({m.txtEEPays.Text, CStr(m.chkProrate.Checked), m.txtFTEHigh1.Text, m.txtFTE1.Text, m.txtFTELow2.Text,
                                                                                m.txtFTEHigh2.Text, CStr(m.chkUseActual2.Checked), m.qtxtClassTo1.Text, CStr(m.qcmbRangeType1.SelectedValue),
                                                                                m.ucEmpType.GetValues(False)(0), m.ucBargainingUnit.GetValues(False)(0), m.ucRepCode.GetValues(False)(0)})
                                                                 m.txtEEPays.Text = "90.00"
                                                                 m.tsbSaveAndReturn.PerformClick()
                                                             End Sub)
                     f.tsbChange.PerformClick()
                     change.Check()
                     Assert.Equal({"88.50", "True", "0.4999", "0.5000", "0.5000", "1.0000", "True", "0002", "1", "02", "02", "02"}, seen)
                     Assert.Equal("90.00", RowOf(f.grdMain, "colTableID", "BT05").Cells(1).Value)
                     Assert.DoesNotContain("Save changes?", Messages.Skip(before))
                 Finally
                     f.Close()
                     Dim t = OP5Manager.GetACABenTableDetail(New OP5Manager.ACABenTableDetailRequestParms("001", "2026", "BT05"))
                     OP5Manager.AddChangeDeleteACABenTable(New OP5Manager.AddChangeDeleteACABenTableRequestParm("2026", t) With {.UpdateMode = "D"})
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub BenefitTableWithGapOrOpenTopOrNoIdIsRefused()
        OnUi(Sub()
                 Dim f = Open(Of frmOP05)("OP05")
                 Dim refusals As New List(Of String)
                 Dim add = WhenShown(Of frmOP05Maint)(Sub(m)
                                                          Band(m, 1, "0.0000", "0.4000") : Band(m, 2, "0.6000", "1.0000")
                                                          m.tsbSaveAndReturn.PerformClick() : refusals.Add(Status(m))
                                                          m.txtTableID.Text = "BT06"
                                                          m.tsbSaveAndReturn.PerformClick() : refusals.Add(Status(m))
                                                          Band(m, 2, "", "")
                                                          m.tsbSaveAndReturn.PerformClick() : refusals.Add(Status(m))
                                                          refusals.Add(CStr(m.Visible))
                                                          m.tsbExit.PerformClick()
                                                      End Sub)
                 f.tsbAdd.PerformClick()
                 add.Check()
                 Assert.Equal({"TableID can't be empty", "Missing/Overlapping FTE ranges specified.", "FTE ranges must be specified all the way up to 1.0000", "True"}, refusals)
                 Assert.DoesNotContain("BT06", Cells(f.grdMain, "colTableID"))
                 f.Close()
             End Sub)
    End Sub
#End Region

#Region "Code master files"
    ' Adds codes a and b and saves; renames a, deletes b and saves; reopens: "code name" of each row.
    Private Shared Function AddChangeDelete(Of T As Form)(id As String, col As String, a As String, b As String, Optional choose As Action(Of T) = Nothing) As List(Of String)
        Dim f = Open(Of T)(id)
        If choose IsNot Nothing Then choose(f)
        Dim g = Grid(f)
        For Each code In {a, b}
            Click(f, "tsbAddLine")
            Dim r = RowOf(g, col, "")
            r.Cells(col).Value = code : r.Cells("Name").Value = "Name " & code : r.Cells("Abbrev").Value = "AB" & code
        Next
        Click(f, "tsbSave")
        RowOf(g, col, a).Cells("Name").Value = "Renamed " & a
        g.CurrentCell = RowOf(g, col, b).Cells(col)
        Click(f, "tsbDeleteLine")
        Click(f, "tsbSave")
        f.Close()
        f = Open(Of T)(id)
        If choose IsNot Nothing Then choose(f)
        Dim result = Cells(Grid(f), col).Zip(Cells(Grid(f), "Name"), Function(c, n) c & " " & n).ToList()
        f.Close()
        Return result
    End Function

    ' In the screen's copy dialog: ticks the codes and copies them, then ticks the first again and copies
    ' (refused). Returns the dialog's "can copy" marks of the codes before and after the copy.
    Private Shared Function CopyToNextYear(Of T As Form, TCopy As Form)(id As String, col As String, codes As String()) As String
        Dim f = Open(Of T)(id), marks As String = ""
        Dim dlg = WhenShown(Of TCopy)(Sub(d)
                                      Dim g = Grid(d), copy = CType(d.Controls.Find("btnCopy", True).First(), Button)
                                      Dim mark = Function() String.Join(",", codes.Select(Function(c) Convert.ToString(RowOf(g, col, c).Cells("CanChange").Value)))
                                      marks = mark()
                                      For Each c In codes
                                          RowOf(g, col, c).Cells("CopySelect").Value = True
                                      Next
                                      copy.PerformClick()
                                      marks &= "/" & mark()
                                      RowOf(g, col, codes(0)).Cells("CopySelect").Value = True
                                      copy.PerformClick()
                                      d.Close()
                                  End Sub)
        Click(f, "tsbCopy")
        dlg.Check()
        f.Close()
        Return marks
    End Function

    ' Bulk Import of a class-code file into district 01's screen: the counts frmErrStatus shows and the
    ' rows of frmErrReport (Details) when some failed.
    Private Shared Function Import(f As frmMFClassCode, lines As String(), report As List(Of String)) As String
        Dim file = Path.Combine(Path.GetTempPath(), "classcodes-" & Guid.NewGuid().ToString("N") & ".csv"), counts As String = ""
        IO.File.WriteAllLines(file, lines)
        Dim ask = WhenShown(Of Form)(Sub(d)
                                         d.Controls.OfType(Of TextBox)().First().Text = file
                                         d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Import").PerformClick()
                                     End Sub, Function(d) d.Text = "Import Data")
        Dim summary = WhenShown(Of frmErrStatus)(Sub(s)
                                                      counts = s.lblAddReqest.Text & "|" & s.lblAdded.Text & "|" & s.lblFailed.Text
                                                      If Not s.btnDetails.Enabled Then s.btnOK.PerformClick() : Return
                                                      Dim details = WhenShown(Of frmErrReport)(Sub(r)
                                                                                                   For Each row As DataGridViewRow In r.grdMain.Rows
                                                                                                       If Not row.IsNewRow Then report.Add(String.Join(",", row.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Trim(Convert.ToString(c.Value)))))
                                                                                                   Next
                                                                                                   r.tsbExit.PerformClick()
                                                                                               End Sub)
                                                      s.btnDetails.PerformClick()
                                                      details.Check()
                                                  End Sub)
        f.tsbBulkImport.PerformClick()
        ask.Check() : summary.Check()
        Return counts
    End Function

    <Fact>
    Public Sub ClassCodesAddChangeDeleteForAChosenDistrictAreThereOnReopen()
        OnUi(Sub()
                 Try
                     Assert.Equal({"0001 Teachers", "0002 Support Staff", "0007 Renamed 0007"},
                                  AddChangeDelete(Of frmMFClassCode)("MFCC", "ClassCode", "0007", "0008", Sub(f) f.cboDistricts.SelectedValue = "02"))
                 Finally
                     UpdateClassCodeMasterfile(New ClassCodeData With {.District = "02", .ClassCode = "0007", .UpdateMode = ClassCodeData.CCUpdateMode.Delete})
                 End Try
             End Sub)
    End Sub

    ' Import reports a code that is not numeric, one that exists and one the file repeats; the good rows are saved.
    <Fact>
    Public Sub ClassCodeImportSavesTheGoodRowsAndReportsTheBadOnes()
        OnUi(Sub()
                 Dim f = Open(Of frmMFClassCode)("MFCC"), report As New List(Of String)
                 Try
                     Assert.Equal("Add requests : 5|Added : 2|Failed : 3", Import(f, {"Class Code,Name,Abbrev", "10,Coaches,COACH", "AB,Bad code,BAD", "1,Again,AGAIN", "11,Aides,AIDE", "0011,Aides,AIDE"}, report))
                     Assert.Equal({"2,AB,Bad code,BAD,Class Code must be numeric.", "3,0001,Again,AGAIN,Class Code already exists.", "5,0011,Aides,AIDE,Class Code already exists."}, report)
                     Click(f, "tsbSave")
                     f.Close()
                     f = Open(Of frmMFClassCode)("MFCC")
                     Assert.Equal({"0001", "0002", "0003", "0010", "0011"}, Cells(f.grdMain, "ClassCode"))
                     Assert.Equal("Aides", Cells(f.grdMain, "Name")(4))
                 Finally
                     f.Close()
                     For Each c In {"0010", "0011"}
                         UpdateClassCodeMasterfile(New ClassCodeData With {.District = "01", .ClassCode = c, .UpdateMode = ClassCodeData.CCUpdateMode.Delete})
                     Next
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub OfferOfCoverageCodesAddChangeDeleteAreThereOnReopen()
        OnUi(Sub()
                 Try
                     Dim rows = AddChangeDelete(Of frmMFOfferOfCoverage)("MFOC", "OfferOfCov", "1X", "1Y")
                     Assert.Contains("1X Renamed 1X", rows)
                     Assert.Contains("1A Qualifying offer", rows)
                     Assert.DoesNotContain(rows, Function(r) r.StartsWith("1Y"))
                 Finally
                     UpdateOfferOfCovMasterfile(New OfferOfCovData With {.Year = "2026", .OfferOfCov = "1X", .UpdateMode = OfferOfCovData.CCUpdateMode.Delete})
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub OfferOfCoverageCopyToNextYearCopiesTheCheckedCodesAndRefusesOneThatExists()
        OnUi(Sub()
                 Try
                     Assert.Equal("Y,Y/N,N", CopyToNextYear(Of frmMFOfferOfCoverage, frmMFOfferOfCoverageCopy)("MFOC", "OfferOfCov", {"1A", "1B"}))
                     Assert.Contains("You cannot copy code 1A, it already exist in the fiscal year.", Messages)
                     Dim y As New OfferOfCovData With {.Year = "2027"}
                     Assert.True(GetOfferOfCovMasterfile(y))
                     Assert.Equal({"1A Qualifying offer", "1B MEC min value, employee only"}, y.MasterfileData.Rows.Cast(Of DataRow)().Select(Function(r) Trim(r("OfferOfCov")) & " " & Trim(r("Name"))))
                 Finally
                     For Each c In {"1A", "1B"}
                         UpdateOfferOfCovMasterfile(New OfferOfCovData With {.Year = "2027", .OfferOfCov = c, .UpdateMode = OfferOfCovData.CCUpdateMode.Delete})
                     Next
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub SafeHarborCodesAddChangeDeleteAreThereOnReopen()
        OnUi(Sub()
                 Try
                     Dim rows = AddChangeDelete(Of frmMFSafeHarbor)("MFSH", "SafeHarbor", "2X", "2Y")
                     Assert.Contains("2X Renamed 2X", rows)
                     Assert.Contains("2A Not employed in month", rows)
                     Assert.DoesNotContain(rows, Function(r) r.StartsWith("2Y"))
                 Finally
                     UpdateSafeHarborMasterfile(New SafeHarborData With {.Year = "2026", .SafeHarbor = "2X", .UpdateMode = SafeHarborData.CCUpdateMode.Delete})
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub SafeHarborCopyToNextYearCopiesTheCheckedCodesAndRefusesOneThatExists()
        OnUi(Sub()
                 Try
                     Assert.Equal("Y,Y/N,N", CopyToNextYear(Of frmMFSafeHarbor, frmMFSafeHarborCopy)("MFSH", "SafeHarbor", {"2C", "2F"}))
                     Assert.Contains("You cannot copy code 2C, it already exist in the fiscal year.", Messages)
                     Dim y As New SafeHarborData With {.Year = "2027"}
                     Assert.True(GetSafeHarborMasterfile(y))
                     Assert.Equal({"2C Enrolled in coverage", "2F W-2 safe harbor"}, y.MasterfileData.Rows.Cast(Of DataRow)().Select(Function(r) Trim(r("SafeHarbor")) & " " & Trim(r("Name"))))
                 Finally
                     For Each c In {"2C", "2F"}
                         UpdateSafeHarborMasterfile(New SafeHarborData With {.Year = "2027", .SafeHarbor = c, .UpdateMode = SafeHarborData.CCUpdateMode.Delete})
                     Next
                 End Try
             End Sub)
    End Sub
#End Region

End Class
