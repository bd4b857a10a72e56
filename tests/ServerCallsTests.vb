' The program's server calls (GlobalServerCalls, OP5Manager, OP09CIManager, SerializedObjectSaver) against the
' stand-in server, run behind the program's start: each write is read back through the same callers, and
' what a test adds is taken out again (the tests share one copy of the data).
Imports FenvaZo.GlobalServerCalls

Public Class ServerCallsTests

    Private Shared Function Col(t As DataTable, name As String) As List(Of String)
        Return t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(name)).Trim()).ToList()
    End Function

    <Fact>
    Public Sub EmployerRecordAddReadDeleteThenNotFound()
        OnUi(Sub()
                 Dim ale As New The1095ALEData With {.UpdateMode = The1095ALEData.UploadMode.Add}
                 ale.RecordData.District = 1 : ale.RecordData.Year = 2031 : ale.RecordData.T94Name = "Alder Unified 2031"
                 Assert.True(Update1095ALEData(ale))
                 Dim back As New The1095ALEData
                 Assert.True(Get1095ALEData(back, "01", "2031"))
                 Assert.Equal("Alder Unified 2031", back.RecordData.T94Name.Trim())
                 Assert.Equal("TESTUSER", back.RecordData.AuditID.Trim())
                 back.UpdateMode = The1095ALEData.UploadMode.Delete
                 Assert.True(Update1095ALEData(back))
                 Dim gone As New The1095ALEData
                 Assert.False(Get1095ALEData(gone, "01", "2031"))
                 Assert.StartsWith("No employer record", gone.DBError)
             End Sub)
    End Sub

    <Fact>
    Public Sub Employee1095CAddReadDelete()
        OnUi(Sub()
                 Dim c As New The1095CData With {.UpdateMode = The1095CData.UploadMode.Add}
                 With c.RecordData
                     .District = 2 : .SSN = "900000006" : .Year = 2026 : .LastName = "FOSTER" : .PlanStart = 1
                     .MonthData.Rows(0)("OfferOfCoverage") = "1E" : .MonthData.Rows(0)("SafeHarbor") = "2C"
                 End With
                 Assert.True(Update1095CData(c))
                 Dim back As New The1095CData
                 Assert.True(Get1095CData(back, "02", "900000006", "2026"))
                 Assert.Equal({"1E", "2C", "FOSTER", "TESTUSER"}, {back.RecordData.OfferOfCoverage(0), back.RecordData.SafeHarbor(0), back.RecordData.LastName.Trim(), back.RecordData.AuditID.Trim()})
                 back.UpdateMode = The1095CData.UploadMode.Delete
                 Assert.True(Update1095CData(back))
                 Assert.False(Get1095CData(New The1095CData, "02", "900000006", "2026"))
             End Sub)
    End Sub

    <Fact>
    Public Sub CoveredIndividualsSaveReplacesTheSet()
        OnUi(Sub()
                 Dim req As New OP09CIManager.ACA1095C_CI_TABLEReqestParms("001", "2026", "900000003")
                 Dim people = {"MAY", "LEO"}.Select(Function(n) New OP09CIManager.ACA1095C_CI_TABLE With {
                     .DistNo = "001", .EmpSSN = "900000003", .TaxYear = "2026", .LastName = "CHEN", .FirstName = n,
                     .ACA_SSN = "", .ACA_DOB = #3/4/2015#, .MonthFlags = Enumerable.Repeat("Y", 12).ToArray()}).ToArray()
                 Dim save = Function(info As OP09CIManager.ACA1095C_CI_TABLEInfo) OP09CIManager.AddChangeDeleteACA1095C_CI_TABLE(
                     New OP09CIManager.AddChangeDeleteACA1095C_CI_TABLERequestParm("001", "900000003", "2026", info))
                 Dim res = save(New OP09CIManager.ACA1095C_CI_TABLEInfo(people))
                 Assert.True(res.Succeeded, res.ServerResponse)
                 Dim got = OP09CIManager.GetACA1095C_CI_TABLEInfo(req)
                 Assert.Equal({"MAY", "LEO"}, got.Items.Select(Function(i) i.FirstName.Trim()))
                 Assert.Equal(#3/4/2015#, got.Items(1).ACA_DOB)
                 got.Items(0).DeleteFlag = True
                 Assert.True(save(got).Succeeded)
                 Assert.Equal({"LEO"}, OP09CIManager.GetACA1095C_CI_TABLEInfo(req).Items.Select(Function(i) i.FirstName.Trim()))
                 Assert.True(save(New OP09CIManager.ACA1095C_CI_TABLEInfo()).Succeeded)
             End Sub)
    End Sub

    <Fact>
    Public Sub BenefitTableAddShowsInListAndDetail()
        OnUi(Sub()
                 Dim t = OP5Manager.GetACABenTableDetail(New OP5Manager.ACABenTableDetailRequestParms("001", "2026", "BT01"))
                 Assert.Equal("BT01", t.TableID.Trim())
                 t.TableID = "BT09" : t.EEPays = "77.00"
                 Dim res = OP5Manager.AddChangeDeleteACABenTable(New OP5Manager.AddChangeDeleteACABenTableRequestParm("2026", t) With {.UpdateMode = "A"})
                 Assert.True(res.Succeeded, res.ServerResponse)
                 Dim list = OP5Manager.GetACABenTableSelectionInfo(New OP5Manager.ACABenTableSelectionRequestParms("001", "2026"))
                 Assert.Equal(77, Val(list.Items.Single(Function(i) i.TableID.Trim() = "BT09").EEPays))
                 Dim back = OP5Manager.GetACABenTableDetail(New OP5Manager.ACABenTableDetailRequestParms("001", "2026", "BT09"))
                 Assert.Equal({"BT09", "TESTUSER"}, {back.TableID.Trim(), back.AuditID.Trim()})
                 Assert.True(OP5Manager.AddChangeDeleteACABenTable(New OP5Manager.AddChangeDeleteACABenTableRequestParm("2026", back) With {.UpdateMode = "D"}).Succeeded)
             End Sub)
    End Sub

    <Fact>
    Public Sub CodeTablesWriteThenRead()
        OnUi(Sub()
                 Dim cc As New ClassCodeData With {.District = "01", .ClassCode = "9", .UpdateMode = ClassCodeData.CCUpdateMode.Add}
                 cc.RecordToUpdate.AcaClName = "Coaches"
                 Assert.True(UpdateClassCodeMasterfile(cc), cc.DBError)
                 Dim oc As New OfferOfCovData With {.Year = "2031", .OfferOfCov = "1Z", .UpdateMode = OfferOfCovData.CCUpdateMode.Add}
                 oc.RecordToUpdate.AcaOcName = "Test offer"
                 Assert.True(UpdateOfferOfCovMasterfile(oc), oc.DBError)
                 Dim sh As New SafeHarborData With {.Year = "2031", .SafeHarbor = "2Z", .UpdateMode = SafeHarborData.CCUpdateMode.Add}
                 sh.RecordToUpdate.AcaShName = "Test harbor"
                 Assert.True(UpdateSafeHarborMasterfile(sh), sh.DBError)

                 cc = New ClassCodeData With {.District = "01"}
                 Assert.True(GetClassCodeMasterfile(cc))
                 Assert.Equal("Coaches", cc.MasterfileData.Select("ClassCode = '0009'").Single()("Name").ToString().Trim())
                 oc = New OfferOfCovData With {.Year = "2031"}
                 Assert.True(GetOfferOfCovMasterfile(oc))
                 Assert.Equal({"1Z", "Test offer", "TESTUSER"}, {Col(oc.MasterfileData, "OfferOfCov").Single(), Col(oc.MasterfileData, "Name").Single(), Col(oc.MasterfileData, "AuditID").Single()})
                 sh = New SafeHarborData With {.Year = "2031", .SafeHarbor = "2Z"}
                 Assert.True(GetSafeHarborMasterfile(sh))
                 Assert.Equal("Test harbor", sh.RecordToUpdate.AcaShName.Trim())
                 Assert.True(UpdateClassCodeMasterfile(New ClassCodeData With {.District = "01", .ClassCode = "9", .UpdateMode = ClassCodeData.CCUpdateMode.Delete}))
             End Sub)
    End Sub

    <Fact>
    Public Sub StoredObjectSavedInChunksReadsBackExactly()
        OnUi(Sub()
                 Dim text = New String(Enumerable.Range(0, 9000).Select(Function(i) ChrW(i Mod 256)).ToArray())
                 Dim saver As New SerializedObjectSaver(Global.FenvaZo.EntryPoint._MySocketProxy)
                 saver.SaveSerializedObject("CORETEST", text)
                 Assert.Equal(text, saver.RetrieveSerializedObject("CORETEST", text.Length))
                 Assert.Null(saver.RetrieveSerializedObject("NOSUCHKEY", 10))
             End Sub)
    End Sub

    <Fact>
    Public Sub UploadValidatesEachRowAndCommitShowsInThe1095C()
        OnUi(Sub()
                 Dim up As New RetUploadData With {.UpdateMode = RetUploadData.UploadMode.Validate}
                 up.AddNarrowLineToDataTable(New RetUploadData.NarrowDataLine With {.District = "01", .EmpID = "900000004", .PlanStart = "1",
                     .StartMonth = "1", .EndMonth = "12", .Data14 = "1E", .Data15 = "95.50", .Data16 = "2C"})
                 up.AddNarrowLineToDataTable(New RetUploadData.NarrowDataLine With {.District = "01", .EmpID = "999999999", .StartMonth = "1", .EndMonth = "1", .Data14 = "1E"})
                 Assert.True(UpdateUploadData(up), up.DBError)
                 Dim msgs = Col(up.RetDetailTable, "ErrorMessages")
                 Assert.Equal("Validate OK", msgs(0))
                 Assert.StartsWith("Employee 999999999 not found", msgs(1))
                 Dim c As New The1095CData
                 Assert.False(Get1095CData(c, "01", "900000004", "2026"))

                 up.RetDetailTable.Rows.RemoveAt(1)
                 up.UpdateMode = RetUploadData.UploadMode.Change
                 Assert.True(UpdateUploadData(up), up.DBError)
                 Assert.Equal("record imported to db successfully", Col(up.RetDetailTable, "ErrorMessages").Single())
                 Assert.True(Get1095CData(c, "01", "900000004", "2026"))
                 Assert.Equal({"1E", "2C", "DIAZ"}, {c.RecordData.OfferOfCoverage(11), c.RecordData.SafeHarbor(11), c.RecordData.LastName.Trim()})
                 Assert.Equal(95.5, Val(c.RecordData.MVCAmountYr(0)))
                 c.UpdateMode = The1095CData.UploadMode.Delete
                 Assert.True(Update1095CData(c))
             End Sub)
    End Sub

End Class
