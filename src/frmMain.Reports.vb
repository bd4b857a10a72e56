Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

''' <summary>
''' The report part of the main window: the user's saved employee lists that the report screens
''' offer, and the opening of the report screens from the module tree.
''' </summary>
Partial Public Class frmMain

    Private _EmployeeLists As List(Of Employee.EMPLOYEE_LIST)
    Private _EmployeeListsReceived As Boolean

    ''' <summary>
    ''' The user's saved employee lists (HRE/HRELST 01/01, 80-character EMPLOYEE_LIST records), read
    ''' from the server the first time they are asked for.
    ''' </summary>
    Friend ReadOnly Property _EmployeeList() As List(Of Employee.EMPLOYEE_LIST)
        Get
            If _EmployeeLists Is Nothing Then LoadEmployeeLists()
            Return _EmployeeLists
        End Get
    End Property

    Private Sub LoadEmployeeLists()
        _EmployeeLists = New List(Of Employee.EMPLOYEE_LIST)
        _EmployeeListsReceived = False
        _SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SCB.ResetRecords()
        AddHandler _SCB.NotifyReceiveComplete, AddressOf EmployeeListsReceived
        Dim ti As New ServerTaskInfo("HRE", "HRELST", "GENERAL")
        _MySocketProxy.SendCommand(ti, New ServerCommandInfo(ti, "01", "01", "00", "N", ""))
        Dim start As Date = Now
        Do Until _EmployeeListsReceived OrElse (Now - start).TotalSeconds >= 120
            Application.DoEvents()
        Loop
        RemoveHandler _SCB.NotifyReceiveComplete, AddressOf EmployeeListsReceived
    End Sub

    Private Sub EmployeeListsReceived(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd <> "01" OrElse MH.strOption <> "01" Then Exit Sub
        If MH.strStatus = "03" Then
            Dim recs() As String = SplitRecords(_SCB.Records, Employee.EMPLOYEE_LIST.BUFFERSIZE)
            If recs IsNot Nothing Then
                For Each rec As String In recs
                    _EmployeeLists.Add(Employee.EMPLOYEE_LIST.FromString(rec))
                Next
            End If
        End If
        _EmployeeListsReceived = True
    End Sub

    ''' <summary>
    ''' The generic report window (EntryPoint._ReportForm) for a report node: its selection is the
    ''' node's MasterFileID in lower case ("pcl100", "rut010"...).
    ''' </summary>
    Private Sub OpenReportForm(ByVal LN As LinkNode)
        If _ReportForm Is Nothing OrElse _ReportForm.IsDisposed Then _ReportForm = New frmReport
        _ReportForm.MyLinkNode = LN
        frmReport.LoadSelection(LCase(Trim(LN.MasterFileID)))
        _ReportForm.Show()
        _ReportForm.BringToFront()
    End Sub

End Class
