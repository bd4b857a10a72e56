''' <summary>
''' Declares shared contracts and value types: string-output interfaces, a command request record, a
''' record-span description, and callbacks delivering a records array with a found flag, one also
''' carrying a message.
''' </summary>
Public Interface IReportRequestParms
  ''' <summary>
  ''' Redeclaring ToString makes it an interface member, so implementers must map it explicitly with
  ''' Implements.
  ''' </summary>
  Function ToString() As String
End Interface

Friend Interface IString
  Function AsString() As String
End Interface

''' <summary>
''' As a structure, assignment or ByVal passing copies every field; new values start with Nothing,
''' zero and False.
''' </summary>
Public Structure CommandKey
    Public CK_TaskApp As String
    Public CK_TaskModule As String
    Public CK_TaskTask As String
    Public CK_Command As String
    Public CK_Option As String
    Public CK_ipStatus As String
    Public CK_ipEncrypt As String
    Public CK_Key As String
    Public CK_BufferSize As Integer
    Public CK_StatusMessageSuccess As String
    Public CK_StatusMessageFail As String
    Public CK_BypassWait As Boolean
    Public CK_NumberofRecords As Integer
    Public CK_RecordSize As Integer
End Structure

Public Structure RecordNumberOf
    Public Count As Integer
    Public StartIndex As Integer
    Public Length As Integer
    Public UseRecordHeader As Boolean
End Structure

Public Delegate Sub InsertRecordsMessageDelegate(ByVal SBCRecords() As String, ByVal Mess As String, ByVal Found As Boolean)
Public Delegate Sub InsertRecordDelegate(ByVal SBCRecords() As String, ByVal Found As Boolean)
