' frmMain's preferences: the Tools menu items that open frmPreferences (tree colours), frmGridSettings
' (results grid), frmRecentlyUsedSetting (recently viewed employees) and frmXMLParser; the settings
' they change, read at start-up and written back on the server when a dialog closes, so they hold
' after a restart; the recently viewed employees kept in the .rve file between sessions.
Partial Class frmMain
    Private Sub frmMain_LoadPreferences(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SettingsSearchGridAlternatingColor = QSSXDSProxy.SettingValue("GENERAL", "SearchGridAlternatingColor", (New ColorConverter).ConvertToString(grdResults.AlternatingRowsDefaultCellStyle.BackColor))
        grdResults.AlternatingRowsDefaultCellStyle.BackColor = CType((New ColorConverter).ConvertFromString(SettingsSearchGridAlternatingColor), Color)
        LoadRecentlyViewedEmployees()
    End Sub

    Private Sub frmMain_ClosedPreferences(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveRecentlyViewedEmployees()
    End Sub

    Private Sub SavePreferences(ByVal sender As Object, ByVal e As EventArgs)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "MainTreeForeColor", SettingsTreeForeColor.ToArgb.ToString, "MainTreeForeColor", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "MainTreeBackColor", SettingsTreeBackColor.ToArgb.ToString, "MainTreeBackColor", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "MainTreeBold", SettingsTreeBold.ToString, "MainTreeBold", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "SearchGridAlternatingColor", SettingsSearchGridAlternatingColor, "SearchGridAlternatingColor", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "NoOfRecentlyViewedEmployees", SettingsNumberOfRecentlyViewedEmployees, "NoOfRecentlyViewedEmployees", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "SaveEmployeeHistoryList", SettingsSaveEmployeeHistoryList, "SaveEmployeeHistoryList", False)
        QSSXDSProxy.UpdateSettings()
        _RecentlyViewedEmployeesMgr.SubQueueSize = CInt(Val(SettingsNumberOfRecentlyViewedEmployees))
        ' Mono does not repaint the grid when its alternating row style changes.
        grdResults.Invalidate()
    End Sub

    ' The list of recently viewed employees comes back from the .rve file when the user keeps it.
    Friend Sub LoadRecentlyViewedEmployees()
        _RecentlyViewedEmployeesMgr.SubQueueSize = CInt(Val(SettingsNumberOfRecentlyViewedEmployees))
        If Not CBool(SettingsSaveEmployeeHistoryList) Then Exit Sub
        Dim saved As RecentlyViewedEmployeesManager = RecentlyViewedEmployeesManager.Deserialize()
        If saved Is Nothing Then Exit Sub
        For Each emp As Employee In saved.SubQueue.Reverse()
            _RecentlyViewedEmployeesMgr.EnqueueEmployee(emp)
        Next
    End Sub

    Friend Sub SaveRecentlyViewedEmployees()
        If CBool(SettingsSaveEmployeeHistoryList) Then
            RecentlyViewedEmployeesManager.Serialize(_RecentlyViewedEmployeesMgr)
        Else
            IO.File.Delete(RecentlyViewedEmployeesManager.SerializationFolder & "RecentlyViewedEmployeesManager.rve")
        End If
    End Sub

    Private Sub mnuPrefTreeColors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrefTreeColors.Click
        Dim frm As New frmPreferences
        AddHandler frm.FormClosed, AddressOf SavePreferences
        frm.ShowDialog(Me)
    End Sub

    Private Sub mnuPrefGridSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrefGridSettings.Click
        Dim frm As New frmGridSettings
        AddHandler frm.FormClosed, AddressOf SavePreferences
        frm.ShowForm()
    End Sub

    Private Sub mnuPrefRecentlyViewed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrefRecentlyViewed.Click
        Dim frm As New frmRecentlyUsedSetting
        AddHandler frm.FormClosed, AddressOf SavePreferences
        frm.ShowDialog(Me)
    End Sub

    Private Sub mnuToolsXMLParser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsXMLParser.Click
        OpenXMLParser()
    End Sub

    Private Sub OpenXMLParser()
        Dim frm As New frmXMLParser
        frm.Show()
    End Sub

End Class
