' Requests payname records from the server and returns them to the caller as a PAYNAME_RECORD
' array. GetPaynames resets the shared _SCB record cache, attaches ProcessGetPaynames and
' HandleTimeout to its events, and sends command "12" option "01". It then loops on DoEvents until
' _IsSearching is cleared. ProcessGetPaynames handles the reply, splits the cached text into
' fixed-size records and fills _GetPaynamesResult, which GetPaynames returns afterwards.
Imports System.Windows.Forms.Application
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

    Public Function GetPaynames(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, ByVal parms As PAYNAME_REQUEST_BUFFER, ByRef opErrInfo As String) As PAYNAME_RECORD()
        Dim tmpPARMS As String = parms.ToString
        ' Records are cached and reset before sending, so replies from an earlier request cannot
        ' mix into this result.
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        _SCB.SuppressStatus = True
        AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPaynames
        AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRXSUB", "GENERAL")
        Dim CI As New ServerCommandInfo(SearchSocket.TaskInfo, "12", "01", "00", "N", tmpPARMS)
        ' The flag is set and the result cleared before sending, so a reply with no records leaves
        ' the caller with Nothing.
        _IsSearching = True
        _GetPaynamesResult = Nothing
        With SearchSocket
            .CommandInfo = CI
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        ' Only clearing _IsSearching ends this wait; DoEvents keeps the form processing messages
        ' meanwhile.
        Do While _IsSearching
            DoEvents()
        Loop
        ' ProcessGetPaynames removes the handlers only for statuses "03" and "04", so they are
        ' removed again here and any exception is ignored.
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPaynames
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        Return _GetPaynamesResult
    End Function

    'GETTING PAYNAMES
    Private Sub ProcessGetPaynames(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Dim records() As String = Nothing
        ' Only replies to command "12" option "01" are handled; any other reply leaves the wait
        ' running.
        Select Case MH.strCmd
            Case "12"
                Select Case MH.strOption
                    Case "01"
                        Select Case MH.strStatus
                            Case "03"
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPaynames
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                                records = _SCB.Records
                                ' If the first cached entry is Nothing, _GetPaynamesResult stays
                                ' Nothing.
                                If Not records(LBound(records)) Is Nothing Then
                                    Dim sRecords() As String = SplitRecords(records, PAYNAME_RECORD.SIZE)
                                    ' One slot per chunk: three chunks of PAYNAME_RECORD.SIZE give
                                    ' UBound 2, which gives indices 0 to 2.
                                    ReDim _GetPaynamesResult(UBound(sRecords))
                                    Dim I As Integer = 0
                                    For Each record As String In sRecords
                                        _GetPaynamesResult(I) = PAYNAME_RECORD.FromString(record)
                                        I += 1
                                    Next
                                End If
                            Case "04"
                                RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessGetPaynames
                                RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
                        End Select
                        ' This runs for every status of this reply, not only "03" and "04", so any
                        ' such reply ends the wait in GetPaynames.
                        _IsSearching = False
                End Select
        End Select
    End Sub

End Class
