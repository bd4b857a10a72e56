Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' The report part of the main window: the user's saved employee lists that the report screens
''' offer (_EmployeeList), and the opening of the generic report window from the module tree.
''' </summary>
Partial Public Class frmMain

    Friend _EmployeeList() As Employee.EMPLOYEE_LIST

    ''' <summary>
    ''' The user's saved employee lists (HRE/HRELST 01/01, 80-character EMPLOYEE_LIST records) go
    ''' into _EmployeeList when the window loads.
    ''' </summary>
    Private Sub frmMain_LoadEmployeeLists(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _EmployeeList = New Employee.EMPLOYEE_LIST() {}
        Dim recs() As String = Nothing
        Dim dm As New DataManager.DataManager(New DataManager.MESSAGE_COMMAND With {.SearchSocket = _MySocketProxy, .Module = "HRELST",
            .RequestBuffer = "", .MessageCommand = "01", .MessageOption = "01", .RecordSize = Employee.EMPLOYEE_LIST.BUFFERSIZE})
        ' A reply without records leaves recs as {Nothing}.
        If dm.ExecuteQueryCommand(recs) AndAlso recs IsNot Nothing AndAlso recs(0) IsNot Nothing Then
            _EmployeeList = Array.ConvertAll(recs, Function(rec) Employee.EMPLOYEE_LIST.FromString(rec))
        End If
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
