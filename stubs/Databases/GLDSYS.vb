' Stand-in for the missing TELTANOR framework: the GLDSYS (general ledger) record types, fixed-width text layouts.
Namespace TELTANORSystem.Databases.GLDSYS

    ' District by year with its account-number format: up to 8 account fields (id, start, length, delimiter, N/A type).
    <Layout("No:2 YrNo:2 GlDiNo:2 AcctTitle:30 AcNoFields:1 ObjectLoc:1 AcFieldId:4x8 AcFieldStart:2x8 AcFieldLen:2x8 AcFieldDelim:1x8 AcFieldType:1x8")>
    Public Class DISTRICT : Inherits FixedRecord(Of DISTRICT)
        Public Property No As String : Public Property YrNo As String : Public Property GlDiNo As String : Public Property AcctTitle As String
        Public Property AcNoFields As Integer : Public Property ObjectLoc As Integer : Public Property AcFieldId As String()
        Public Property AcFieldStart As Integer() : Public Property AcFieldLen As Integer() : Public Property AcFieldDelim As String() : Public Property AcFieldType As String()
    End Class

    <Layout("FieldId:4 FieldMnemonic:8 FieldName:30 FieldNameShort:12 FieldSize:3 FieldType:1 AuditId:8 AuditDate:8 AuditTime:8")>
    Public Class M_FIELD_MASTER : Inherits FixedRecord(Of M_FIELD_MASTER)
        Public Property FieldId As String : Public Property FieldMnemonic As String : Public Property FieldName As String : Public Property FieldNameShort As String
        Public Property FieldSize As Integer : Public Property FieldType As String
        Public Property AuditId As String : Public Property AuditDate As Date : Public Property AuditTime As Integer
    End Class
End Namespace
