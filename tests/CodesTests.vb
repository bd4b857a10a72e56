' Benefit tables (frmOP05 / frmOP05Maint) and the ACA code master files (class codes with their import,
' offer-of-coverage and safe-harbor codes with their copy to the next year), each opened from frmMain's
' module tree and worked through its own buttons; the dialogs they open are worked while they are up.
' What a test adds is taken out again (the tests share one copy of the data).
Imports FenvaZo
Imports FenvaZo.GlobalServerCalls

''' <summary>
''' Drives the benefit-table list and maintenance screens and the class, offer-of-coverage and
''' safe-harbor code screens through their toolbar buttons and grids, then checks the grids, status
''' text, messages and stored records they leave. Each test runs its body through OnUi. A dialog
''' that a click opens is handled by a WhenShown callback, registered just before that click. The
''' callback fills fields, presses buttons and copies what it sees into a local variable that the
''' test asserts on after the click returns. AddChangeDelete and CopyToNextYear are generic over the
''' form type, so the code screens share one add/rename/delete round trip and one copy round trip.
''' Cleanup goes through OP5Manager or the masterfile update calls in delete mode, in Finally blocks
''' in all but one test.
''' </summary>
Public Class CodesTests

#Region "Helpers"
    ''' <summary>
    ''' Searches every tool strip of the form, nested items included, and fails with the item's name
    ''' when it is greyed out, so a disabled button stops the test here instead of letting it go on.
    ''' First throws when no strip has the name.
    ''' </summary>
    Private Shared Sub Click(f As Form, name As String)
        Dim item = Strips(f).SelectMany(Function(s) s.Items.Find(name, True)).First()
        Assert.True(item.Enabled, name & " is disabled")
        item.PerformClick()
    End Sub
    ''' <summary>
    ''' The screens and their copy dialogs keep their grid under the name grdMain, possibly nested
    ''' in other controls. The cast throws if that control is not a DataGridView.
    ''' </summary>
    Private Shared Function Grid(f As Form) As DataGridView
        Return CType(f.Controls.Find("grdMain", True).First(), DataGridView)
    End Function
    ''' <summary>
    ''' Gives one column as trimmed text and skips the grid's new-row placeholder. Convert.ToString
    ''' turns a Nothing or DBNull cell into an empty string.
    ''' </summary>
    Private Shared Function Cells(g As DataGridView, col As String) As List(Of String)
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells(col).Value).Trim()).ToList()
    End Function
    ''' <summary>
    ''' Finds the first real row whose trimmed cell equals value exactly, and throws when none does.
    ''' With value "" it finds a row whose cell is still empty.
    ''' </summary>
    Private Shared Function RowOf(g As DataGridView, col As String, value As String) As DataGridViewRow
        Return g.Rows.Cast(Of DataGridViewRow)().First(Function(r) Not r.IsNewRow AndAlso Convert.ToString(r.Cells(col).Value).Trim() = value)
    End Function
#End Region

#Region "Benefit tables"
    ''' <summary>
    ''' Looks the boxes up by name among GroupBox2's direct controls, so i must match an existing
    ''' txtFTELow/txtFTEHigh pair.
    ''' </summary>
    Private Shared Sub Band(m As frmOP05Maint, i As Integer, low As String, high As String)
        m.GroupBox2.Controls("txtFTELow" & i).Text = low
        m.GroupBox2.Controls("txtFTEHigh" & i).Text = high
    End Sub
    <Fact>
    Public Sub BenefitTablesListTheUsersDistrictTablesForTheYear()
        OnUi(Sub()
                 Dim f = Open(Of frmOP05)("OP05")
                 Assert.StartsWith("ACA Benefit Tables (2026/Update)", f.Text)
                 ' Seeded data give the user's district a single table for 2026, BT01, with EE
                 ' pays 105.00 and a zero prorate base.
                 Assert.Equal({"BT01"}, Cells(f.grdMain, "colTableID"))
                 Assert.Equal({"105.00", "0.00"}, {Cells(f.grdMain, "colEEPays")(0), Cells(f.grdMain, "colProrateBase")(0)})
                 ' A table the server does not have reads back as Nothing, not as a blank table.
                 Assert.Null(OP5Manager.GetACABenTableDetail(New OP5Manager.ACABenTableDetailRequestParms("001", "2026", "BT99")))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub BenefitTableAddedAndChangedInMaintenanceShowsInListAndReopen()
        OnUi(Sub()
                 ' The message count is taken now, so the check at the end looks only at messages
                 ' raised during this test.
                 Dim f = Open(Of frmOP05)("OP05"), before = Messages.Count
                 Try
                     ' Registered before tsbAdd opens the dialog. It fills a two-band table
                     ' (0–0.4999 with a fixed FTE of 0.5, then 0.5–1 using actual FTE), one class
                     ' range, and the second entry of each of the three pickers, then saves and
                     ' returns.
                     WhenShown(Of frmOP05Maint)(Sub(m)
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
                     Assert.Equal("Record successfully added.", StatusText(f))
                     ' Making a cell of BT05's row current is what makes tsbChange open that
                     ' table.
                     f.grdMain.CurrentCell = RowOf(f.grdMain, "colTableID", "BT05").Cells(0)
                     Dim seen As New List(Of String)
                     ' Every field is read back before EE pays changes, so the list checks what
                     ' the server stored and returned, not what the add dialog held.
                     WhenShown(Of frmOP05Maint)(Sub(m)
                                                    seen.AddRange({m.txtEEPays.Text, CStr(m.chkProrate.Checked), m.txtFTEHigh1.Text, m.txtFTE1.Text, m.txtFTELow2.Text,
                                                                   m.txtFTEHigh2.Text, CStr(m.chkUseActual2.Checked), m.qtxtClassTo1.Text, CStr(m.qcmbRangeType1.SelectedValue),
                                                                   m.ucEmpType.GetValues(False)(0), m.ucBargainingUnit.GetValues(False)(0), m.ucRepCode.GetValues(False)(0)})
                                                    m.txtEEPays.Text = "90.00"
                                                    m.tsbSaveAndReturn.PerformClick()
                                                End Sub)
                     f.tsbChange.PerformClick()
                     ' The last three values are the first selection of each picker, as chosen by
                     ' PickSecond during the add.
                     Assert.Equal({"88.50", "True", "0.4999", "0.5000", "0.5000", "1.0000", "True", "0002", "1", "02", "02", "02"}, seen)
                     ' Cell 1 is read by position, so EE pays must stay the grid's second column.
                     Assert.Equal("90.00", RowOf(f.grdMain, "colTableID", "BT05").Cells(1).Value)
                     ' No save prompt may appear, because the dialog saved before returning.
                     Assert.DoesNotContain("Save changes?", Messages.Skip(before))
                 Finally
                     f.Close()
                     ' The delete sends the stored record back with UpdateMode "D". Reading it
                     ' first supplies the full record the delete call takes.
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
                 ' Makes three saves in one dialog and takes each refusal from the dialog's status
                 ' text. The first has no ID. The second has a gap between 0.4000 and 0.6000. The
                 ' third clears band 2, so the top stops at 0.4000. The recorded True shows the
                 ' dialog is still up after all three.
                 WhenShown(Of frmOP05Maint)(Sub(m)
                                                Band(m, 1, "0.0000", "0.4000") : Band(m, 2, "0.6000", "1.0000")
                                                m.tsbSaveAndReturn.PerformClick() : refusals.Add(StatusText(m))
                                                m.txtTableID.Text = "BT06"
                                                m.tsbSaveAndReturn.PerformClick() : refusals.Add(StatusText(m))
                                                Band(m, 2, "", "")
                                                m.tsbSaveAndReturn.PerformClick() : refusals.Add(StatusText(m))
                                                refusals.Add(CStr(m.Visible))
                                                ' Leaves without saving, so BT06 must not reach the
                                                ' list.
                                                m.tsbExit.PerformClick()
                                            End Sub)
                 f.tsbAdd.PerformClick()
                 Assert.Equal({"TableID can't be empty", "Missing/Overlapping FTE ranges specified.", "FTE ranges must be specified all the way up to 1.0000", "True"}, refusals)
                 Assert.DoesNotContain("BT06", Cells(f.grdMain, "colTableID"))
                 ' Bands one 0.0001 step apart leave no gap.
                 WhenShown(Of frmOP05Maint)(Sub(m)
                                                ' Band 1 ends at 0.3999 and band 2 starts at 0.4000,
                                                ' which is exactly one 0.0001 step apart.
                                                m.txtTableID.Text = "BT07" : Band(m, 1, "0.0000", "0.3999") : Band(m, 2, "0.4000", "1.0000")
                                                m.tsbSaveAndReturn.PerformClick()
                                                ' If a refusal keeps the dialog open, this closes it
                                                ' so the test can still reach its assertion.
                                                If m.Visible Then m.tsbExit.PerformClick()
                                            End Sub)
                 f.tsbAdd.PerformClick()
                 Assert.Equal("Record successfully added.", StatusText(f))
                 f.Close()
                 ' This cleanup is outside any Finally, so a failed assertion above leaves BT07 in
                 ' the shared data.
                 Dim t = OP5Manager.GetACABenTableDetail(New OP5Manager.ACABenTableDetailRequestParms("001", "2026", "BT07"))
                 OP5Manager.AddChangeDeleteACABenTable(New OP5Manager.AddChangeDeleteACABenTableRequestParm("2026", t) With {.UpdateMode = "D"})
             End Sub)
    End Sub
#End Region

#Region "Code master files"
    ' Adds codes a and b and saves; renames a, deletes b and saves; reopens: "code name" of each row.
    Private Shared Function AddChangeDelete(Of T As Form)(id As String, col As String, a As String, b As String, Optional choose As Action(Of T) = Nothing) As List(Of String)
        ' choose runs after every open. The class-code screen opens on district 01, so the
        ' caller's district pick has to be repeated on the reopen.
        Dim f = Open(Of T)(id)
        If choose IsNot Nothing Then choose(f)
        Dim g = Grid(f)
        For Each code In {a, b}
            Click(f, "tsbAddLine")
            ' The row just added is found by its still-empty code cell.
            Dim r = RowOf(g, col, "")
            r.Cells(col).Value = code : r.Cells("Name").Value = "Name " & code : r.Cells("Abbrev").Value = "AB" & code
        Next
        ' The first save stores both codes, so the rename and delete that follow act on stored
        ' rows rather than pending inserts.
        Click(f, "tsbSave")
        RowOf(g, col, a).Cells("Name").Value = "Renamed " & a
        ' The row to delete is made current before tsbDeleteLine is clicked.
        g.CurrentCell = RowOf(g, col, b).Cells(col)
        Click(f, "tsbDeleteLine")
        Click(f, "tsbSave")
        f.Close()
        f = Open(Of T)(id)
        If choose IsNot Nothing Then choose(f)
        ' Codes and names are paired by position. Both lists skip the placeholder row, so they
        ' line up.
        Dim result = Cells(Grid(f), col).Zip(Cells(Grid(f), "Name"), Function(c, n) c & " " & n).ToList()
        f.Close()
        Return result
    End Function

    ' In the screen's copy dialog: ticks the codes and copies them, then ticks the first again and copies
    ' (refused). Returns the dialog's "can copy" marks of the codes before and after the copy.
    Private Shared Function CopyToNextYear(Of T As Form, TCopy As Form)(id As String, col As String, codes As String()) As String
        Dim f = Open(Of T)(id), marks As String = ""
        WhenShown(Of TCopy)(Sub(d)
                                Dim g = Grid(d), copy = CType(d.Controls.Find("btnCopy", True).First(), Button)
                                ' Joins each code's CanChange value with commas. For two codes
                                ' copied successfully this gives "Y,Y" before and "N,N" after, so
                                ' marks ends as "Y,Y/N,N".
                                Dim mark = Function() String.Join(",", codes.Select(Function(c) Convert.ToString(RowOf(g, col, c).Cells("CanChange").Value)))
                                marks = mark()
                                For Each c In codes
                                    RowOf(g, col, c).Cells("CopySelect").Value = True
                                Next
                                copy.PerformClick()
                                marks &= "/" & mark()
                                ' Copying the first code again is meant to be refused. The caller
                                ' checks the refusal message.
                                RowOf(g, col, codes(0)).Cells("CopySelect").Value = True
                                copy.PerformClick()
                                d.Close()
                            End Sub)
        ' The callback above is already registered when tsbCopy opens the dialog, and it closes
        ' the dialog itself.
        Click(f, "tsbCopy")
        f.Close()
        Return marks
    End Function

    <Fact>
    Public Sub ClassCodesAddChangeDeleteForAChosenDistrictAreThereOnReopen()
        OnUi(Sub()
                 Try
                     ' District 02 is seeded with 0001 and 0002. The round trip adds 0007 and
                     ' 0008, renames 0007 and deletes 0008, which leaves three rows.
                     Assert.Equal({"0001 Teachers", "0002 Support Staff", "0007 Renamed 0007"},
                                  AddChangeDelete(Of frmMFClassCode)("MFCC", "ClassCode", "0007", "0008", Sub(f) f.cboDistricts.SelectedValue = "02"))
                     ' With unsaved edits, cancelling a district change keeps the district shown.
                     Dim g = Open(Of frmMFClassCode)("MFCC")
                     Click(g, "tsbAddLine")
                     ' Answer is Cancel only around the district change, so the prompt about
                     ' unsaved edits is declined. It is set back to OK for every later prompt.
                     Answer = DialogResult.Cancel : g.cboDistricts.SelectedValue = "02" : Answer = DialogResult.OK
                     Assert.Equal("01", CStr(g.cboDistricts.SelectedValue))
                     g.Close()
                 Finally
                     ' Only 0007 is removed here, because 0008 was already deleted in the round
                     ' trip.
                     UpdateClassCodeMasterfile(New ClassCodeData With {.District = "02", .ClassCode = "0007", .UpdateMode = ClassCodeData.CCUpdateMode.Delete})
                 End Try
             End Sub)
    End Sub

    ' Bulk Import: frmErrStatus counts the rows and frmErrReport (Details) lists the refused ones with why (a code
    ' not numeric, one that exists, one the file repeats); the good rows are saved.
    <Fact>
    Public Sub ClassCodeImportSavesTheGoodRowsAndReportsTheBadOnes()
        OnUi(Sub()
                 Dim f = Open(Of frmMFClassCode)("MFCC"), counts As String = Nothing, report As New List(Of String)
                 Try
                     ' The status handler registers the report handler before clicking Details, so
                     ' both dialogs are worked during the one import.
                     WhenShown(Of frmErrStatus)(Sub(s)
                                                    counts = s.lblAddReqest.Text & "|" & s.lblAdded.Text & "|" & s.lblFailed.Text
                                                    WhenShown(Of frmErrReport)(Sub(r)
                                                                                   For Each row As DataGridViewRow In r.grdMain.Rows
                                                                                       If Not row.IsNewRow Then report.Add(String.Join(",", row.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Trim(Convert.ToString(c.Value)))))
                                                                                   Next
                                                                                   r.tsbExit.PerformClick()
                                                                               End Sub)
                                                    s.btnDetails.PerformClick()
                                                End Sub)
                     ' Rows are numbered from 1 after the header. Row 2 "AB" is not numeric, row 3
                     ' "1" matches the seeded 0001, and row 5 "0011" matches the 11 added from row
                     ' 4. That leaves 10 and 11 added, as the counts show.
                     ImportFile(f.tsbBulkImport, "Class Code,Name,Abbrev", "10,Coaches,COACH", "AB,Bad code,BAD", "1,Again,AGAIN", "11,Aides,AIDE", "0011,Aides,AIDE")
                     Assert.Equal("Add requests : 5|Added : 2|Failed : 3", counts)
                     Assert.Equal({"2,AB,Bad code,BAD,Class Code must be numeric.", "3,0001,Again,AGAIN,Class Code already exists.", "5,0011,Aides,AIDE,Class Code already exists."}, report)
                     ' tsbSave is pressed before reopening, so the reopen shows what was stored.
                     Click(f, "tsbSave")
                     f.Close()
                     f = Open(Of frmMFClassCode)("MFCC")
                     ' Codes come back four digits wide and in order, with the seeded 0001–0003
                     ' around the two imported ones.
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
                     ' Only membership is checked, because the year's seeded codes are listed too.
                     Dim rows = AddChangeDelete(Of frmMFOfferOfCoverage)("MFOC", "OfferOfCov", "1X", "1Y")
                     Assert.Contains("1X Renamed 1X", rows)
                     Assert.Contains("1A Qualifying offer", rows)
                     Assert.DoesNotContain(rows, Function(r) r.StartsWith("1Y"))
                 Finally
                     ' Only 1X needs removing, because 1Y was deleted in the round trip.
                     UpdateOfferOfCovMasterfile(New OfferOfCovData With {.Year = "2026", .OfferOfCov = "1X", .UpdateMode = OfferOfCovData.CCUpdateMode.Delete})
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub OfferOfCoverageCopyToNextYearCopiesTheCheckedCodesAndRefusesOneThatExists()
        OnUi(Sub()
                 Try
                     ' 1A and 1B are copyable at first and taken afterwards. The second copy of 1A
                     ' produces the message checked next.
                     Assert.Equal("Y,Y/N,N", CopyToNextYear(Of frmMFOfferOfCoverage, frmMFOfferOfCoverageCopy)("MFOC", "OfferOfCov", {"1A", "1B"}))
                     Assert.Contains("You cannot copy code 1A, it already exist in the fiscal year.", Messages)
                     ' Reads 2027 straight through the masterfile call to confirm that both codes
                     ' were stored with their names.
                     Dim y As New OfferOfCovData With {.Year = "2027"}
                     Assert.True(GetOfferOfCovMasterfile(y))
                     Assert.Equal({"1A Qualifying offer", "1B MEC min value, employee only"}, y.MasterfileData.Rows.Cast(Of DataRow)().Select(Function(r) Trim(r("OfferOfCov")) & " " & Trim(r("Name"))))
                 Finally
                     ' Both copied codes are deleted from 2027 only, so the 2026 originals stay.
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
                     ' Only membership is checked, for the same reason as the offer-of-coverage
                     ' test.
                     Dim rows = AddChangeDelete(Of frmMFSafeHarbor)("MFSH", "SafeHarbor", "2X", "2Y")
                     Assert.Contains("2X Renamed 2X", rows)
                     Assert.Contains("2A Not employed in month", rows)
                     Assert.DoesNotContain(rows, Function(r) r.StartsWith("2Y"))
                 Finally
                     ' Only 2X needs removing, because 2Y was deleted in the round trip.
                     UpdateSafeHarborMasterfile(New SafeHarborData With {.Year = "2026", .SafeHarbor = "2X", .UpdateMode = SafeHarborData.CCUpdateMode.Delete})
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub SafeHarborCopyToNextYearCopiesTheCheckedCodesAndRefusesOneThatExists()
        OnUi(Sub()
                 Try
                     ' 2C and 2F are copyable at first and taken afterwards. The repeat copy of 2C
                     ' produces the refusal message.
                     Assert.Equal("Y,Y/N,N", CopyToNextYear(Of frmMFSafeHarbor, frmMFSafeHarborCopy)("MFSH", "SafeHarbor", {"2C", "2F"}))
                     Assert.Contains("You cannot copy code 2C, it already exist in the fiscal year.", Messages)
                     Dim y As New SafeHarborData With {.Year = "2027"}
                     Assert.True(GetSafeHarborMasterfile(y))
                     Assert.Equal({"2C Enrolled in coverage", "2F W-2 safe harbor"}, y.MasterfileData.Rows.Cast(Of DataRow)().Select(Function(r) Trim(r("SafeHarbor")) & " " & Trim(r("Name"))))
                 Finally
                     ' Both copies are removed from 2027, so the next run finds them copyable
                     ' again.
                     For Each c In {"2C", "2F"}
                         UpdateSafeHarborMasterfile(New SafeHarborData With {.Year = "2027", .SafeHarbor = c, .UpdateMode = SafeHarborData.CCUpdateMode.Delete})
                     Next
                 End Try
             End Sub)
    End Sub
#End Region

End Class
