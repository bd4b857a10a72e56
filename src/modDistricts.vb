' Caches district records and field-master entries at module level. GetFieldMasterField1 first
' fetches the user's district and year through GetDistrict. Then, only while
' _FieldMasterDictionary is empty, it loads the field master records and rebuilds
' _dtM_Field_Master as a blank row followed by one row for each field id on that district record.
' GetDistrict rebuilds dctDistrict from _GLDSYSDistrictsDictionary, keyed by district number
' joined with year, and uses _blnLookupRunning to turn away nested calls.
Imports System.Data
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.DBService
Imports TELTANORSystem.TELTANORNetBase
Public Module modDistricts
    ''' <summary>
    ''' When empty, the cache counts as not loaded, so the next call to GetFieldMasterField1 fills
    ''' it again.
    ''' </summary>
    Friend _FieldMasterDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _dsMasterFiles As New DataSet("MasterFiles")
    ''' <summary>
    ''' GetFieldMasterField1 keeps this same DataTable object and resets its rows, key and columns
    ''' in place, so any holder of the reference sees the rebuilt contents.
    ''' </summary>
    Friend _dtM_Field_Master As DataTable = _dsMasterFiles.Tables.Add("M_Field_Master")
    ''' <summary>
    ''' Holds the record last returned by GetDistrict, which is an empty DISTRICT when the lookup
    ''' found nothing.
    ''' </summary>
    Friend CurrentDistRecord As GLDSYS.DISTRICT
    ''' <summary>
    ''' Set to True only when the looked-up record matches both the user's district and year. Each
    ''' call of this sub sets it again, to False on no match.
    ''' </summary>
    Friend _booDistrictFound As Boolean = False
    Friend Sub GetFieldMasterField1()
        Dim dctTempDictionary As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
        CurrentDistRecord = GetDistrict(TELTANORClass.UserDiNo, TELTANORClass.UserYear)
        ' Both fields are compared because GetDistrict returns an empty record on blank input,
        ' during a nested call, or when the key is missing.
        _booDistrictFound = (CurrentDistRecord.No = TELTANORClass.UserDiNo AndAlso CurrentDistRecord.YrNo = TELTANORClass.UserYear)
        'Field Master by Field Code
        If _FieldMasterDictionary.Count = 0 Then
            dctTempDictionary.Clear()
            QSSXDSProxy.SetupMF("GLDSYS.M_FIELD_MASTER", "FIELD1", dctTempDictionary, "FieldMnemonic",
                                "No", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            _FieldMasterDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(dctTempDictionary, New GLDSYS.M_FIELD_MASTER, EntryPoint._MySocketProxy.ServerDataType)


            Try
                With _dtM_Field_Master
                    Dim ColumnToBePrimaryKey As DataColumn()
                    Dim rDataRow As DataRow

                    'reset the table
                    .Clear()
                    ' The key is cleared before the columns are removed, because DataTable will
                    ' not remove a column that belongs to the primary key.
                    .PrimaryKey = Nothing
                    .Columns.Clear()

                    'add the columns which will show in the dropdown
                    .Columns.Add("AuditDate", System.Type.GetType("System.DateTime"))
                    .Columns.Add("AuditId", System.Type.GetType("System.String"))
                    .Columns.Add("AuditTime", System.Type.GetType("System.Int32"))
                    .Columns.Add("FieldId", System.Type.GetType("System.String"))
                    .Columns.Add("FieldMnemonic", System.Type.GetType("System.String"))
                    .Columns.Add("FieldName", System.Type.GetType("System.String"))
                    .Columns.Add("FieldNameShort", System.Type.GetType("System.String"))
                    .Columns.Add("FieldSize", System.Type.GetType("System.Int32"))
                    .Columns.Add("FieldType", System.Type.GetType("System.String"))
                    .Columns.Add("Description", System.Type.GetType("System.String"))

                    'set the primary key
                    ReDim ColumnToBePrimaryKey(0)
                    ' With FieldMnemonic as the key, a field whose mnemonic is already in the
                    ' table is not added again.
                    ColumnToBePrimaryKey(0) = .Columns("FieldMnemonic")
                    .PrimaryKey = ColumnToBePrimaryKey

                    'create new row
                    rDataRow = .NewRow
                    ' The first row is blank and serves as a "no selection" entry. Its empty
                    ' FieldMnemonic is its key, so a record whose mnemonic is empty is later
                    ' turned away by Find.
                    rDataRow("AuditDate") = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
                    rDataRow("AuditId") = ""
                    rDataRow("AuditTime") = 0
                    rDataRow("FieldId") = ""
                    rDataRow("FieldMnemonic") = ""
                    rDataRow("FieldName") = ""
                    rDataRow("FieldNameShort") = ""
                    rDataRow("FieldSize") = 0
                    rDataRow("FieldType") = ""
                    rDataRow("Description") = ""
                    'add row to the table
                    .Rows.Add(rDataRow)

                    ' If the returned dictionary is Nothing, the table keeps only the blank row.
                    If _FieldMasterDictionary IsNot Nothing Then
                        Dim tblRecord As New GLDSYS.M_FIELD_MASTER
                        Dim i As Integer
                        i = 0
                        ' Rows follow the order of the ids on the district record, not the
                        ' dictionary order, and blank ids are skipped. For ids {"A1", " ", "B2"},
                        ' the table gets the blank row, then the A1 row and the B2 row, each only
                        ' if a record with that FieldId exists.
                        For i = 0 To CurrentDistRecord.AcFieldId.Length - 1
                            If CurrentDistRecord.AcFieldId(i).Trim <> "" Then
                                For Each dEntry As Collections.Generic.KeyValuePair(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever) In _FieldMasterDictionary
                                    tblRecord = CType(dEntry.Value, GLDSYS.M_FIELD_MASTER)
                                    If CurrentDistRecord.AcFieldId(i).Trim = tblRecord.FieldId.Trim Then
                                        rDataRow = .NewRow
                                        rDataRow("AuditDate") = tblRecord.AuditDate
                                        rDataRow("AuditId") = tblRecord.AuditId
                                        rDataRow("AuditTime") = tblRecord.AuditTime
                                        rDataRow("FieldId") = tblRecord.FieldId
                                        rDataRow("FieldMnemonic") = tblRecord.FieldMnemonic
                                        rDataRow("FieldName") = tblRecord.FieldName
                                        rDataRow("FieldNameShort") = tblRecord.FieldNameShort
                                        rDataRow("FieldSize") = tblRecord.FieldSize
                                        rDataRow("FieldType") = tblRecord.FieldType
                                        ' For example, mnemonic "X" with name "Name  " gives "X -
                                        ' Name".
                                        rDataRow("Description") = tblRecord.FieldMnemonic & " - " & _
                                                                               Trim(tblRecord.FieldName)
                                        If .Rows.Find(tblRecord.FieldMnemonic) Is Nothing Then .Rows.Add(rDataRow)
                                        ' Only the first record whose FieldId matches is used for
                                        ' each id.
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                    End If
                End With
            Catch ex As Exception
                ' A fill that failed, e.g. on a district record without field ids, is done again
                ' on the next call.
                _FieldMasterDictionary = New Dictionary(Of String, IMasterfileRetriever)
            End Try
        End If
        ' Lets waiting window messages run before control returns.
        Application.DoEvents()

    End Sub
    Friend dctDistrict As New Dictionary(Of String, IMasterfileRetriever)

    ''' <summary>
    ''' Set while a lookup is running. A call that arrives while it is True gets an empty record and
    ''' does not touch dctDistrict.
    ''' </summary>
    Dim _blnLookupRunning As Boolean
    Public Function GetDistrict(ByVal Di As String, ByVal Yr As String) As GLDSYS.DISTRICT
        '_______________________________________________________________________________
        '
        '   Description:  Load District Dictionary
        '
        '   Parameters:  String District, String Year
        '   Returns   :  District Tabel
        '	Date      :	09/14/2005
        '_______________________________________________________________________________

        Dim tblResultRecord As GLDSYS.DISTRICT
        Dim stDistrict As String
        Dim districtEntry As System.Collections.Generic.KeyValuePair(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever)
        Dim strUniqueKey As String
        ' The key is plain concatenation, so district "0401" with year "05" gives "040105". The
        ' keys built from No and YrNo below are made the same way.
        strUniqueKey = Di & Yr
        ' Blank input returns at once, before the guard flag is set and without touching the
        ' cache.
        If Trim(Di) = "" OrElse Trim(Yr) = "" Then
            Return New GLDSYS.DISTRICT
        ElseIf _blnLookupRunning Then
            Return New GLDSYS.DISTRICT
        End If
        _blnLookupRunning = True
        tblResultRecord = New GLDSYS.DISTRICT
        Try
            ' dctDistrict is replaced on each lookup that passes the checks above, so it always
            ' mirrors the current _GLDSYSDistrictsDictionary.
            dctDistrict = New Dictionary(Of String, IMasterfileRetriever)
            For Each districtEntry In _GLDSYSDistrictsDictionary
                stDistrict = CType(districtEntry.Value, GLDSYS.DISTRICT).No _
                             & CType(districtEntry.Value, GLDSYS.DISTRICT).YrNo
                ' If two entries share the same district and year, the first one seen is kept.
                If dctDistrict.ContainsKey(stDistrict) = False Then
                    dctDistrict.Add(stDistrict, districtEntry.Value)
                End If
            Next
            If dctDistrict.ContainsKey(strUniqueKey) Then
                tblResultRecord = CType(dctDistrict(strUniqueKey), GLDSYS.DISTRICT)
                ' The flag is cleared before this early return, so the next lookup is not turned
                ' away.
                _blnLookupRunning = False
                Return tblResultRecord
            End If

        Catch ex As Exception

        End Try
        Try
            ' This block is reached only when no match was returned above, either because the key
            ' was missing or because an exception was swallowed.
            If tblResultRecord.GlDiNo IsNot Nothing AndAlso tblResultRecord.YrNo IsNot Nothing Then
                If dctDistrict.ContainsKey(tblResultRecord.GlDiNo & tblResultRecord.YrNo) = False Then
                    dctDistrict.Add(tblResultRecord.GlDiNo & tblResultRecord.YrNo, tblResultRecord)
                End If
            End If
        Catch ex As Exception

        End Try
        ' The flag is cleared on this path too, even after an exception was caught, so later calls
        ' are not locked out.
        _blnLookupRunning = False
        Return tblResultRecord
    End Function
End Module
