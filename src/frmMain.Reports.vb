Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

''' <summary>
''' The report part of the main window: the user's saved employee lists that the report screens
''' offer (_EmployeeList), and the opening of the generic report window from the module tree.
''' </summary>
Partial Public Class frmMain

    Friend _EmployeeList() As Employee.EMPLOYEE_LIST
    Private _EmployeeListsReceived As Boolean

    ''' <summary>
    ''' The user's saved employee lists (HRE/HRELST 01/01, 80-character EMPLOYEE_LIST records) go
    ''' into _EmployeeList when the window loads.
    ''' </summary>
    Private Sub frmMain_LoadEmployeeLists(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _EmployeeList = New Employee.EMPLOYEE_LIST() {}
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
                _EmployeeList = Array.ConvertAll(recs, Function(rec) Employee.EMPLOYEE_LIST.FromString(rec))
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
