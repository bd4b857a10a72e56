''' <summary>
''' Lets the user view and change the global employee-search refresh settings through four radio
''' buttons and a numeric text box. Launch fills the controls through DisplayData, creating a
''' default SearchRefreshSettings if none exists, then shows the dialog modally; any behavior value
''' other than the three named ones selects rbUpto. OK writes the choices back through SaveData
''' before closing with DialogResult.OK: if no named button is checked the behavior becomes
''' RefreshWithConstraint, and text that does not parse is stored as 0. Cancel writes nothing.
''' txtUpto is enabled only while rbUpto is checked. Each handler swallows exceptions, so OK still
''' closes even if saving fails.
''' </summary>
Public Class dlgSearchRefreshOptions

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call SaveData()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub


    Public Sub Launch()
        Try
            Call DisplayData()
            Me.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DisplayData()
        Try
            txtUpto.Enabled = False
            If EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings Is Nothing Then
                EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings = New EmployeeSearchManager.SearchRefreshSettings()
            End If

            Select Case EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshBehavior
                Case EmployeeSearchManager.RefreshSetting.AlwaysRefresh
                    rbAlways.Checked = True
                Case EmployeeSearchManager.RefreshSetting.NeverRefresh
                    rbNever.Checked = True
                Case EmployeeSearchManager.RefreshSetting.Ask
                    rbAsk.Checked = True
                Case Else
                    rbUpto.Checked = True
                    txtUpto.Enabled = True
            End Select

            txtUpto.Text = EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshUpto.ToString
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SaveData()
        Try
            If rbAlways.Checked Then
                EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshBehavior = EmployeeSearchManager.RefreshSetting.AlwaysRefresh
            ElseIf rbNever.Checked Then
                EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshBehavior = EmployeeSearchManager.RefreshSetting.NeverRefresh
            ElseIf rbAsk.Checked Then
                EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshBehavior = EmployeeSearchManager.RefreshSetting.Ask
            Else
                EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshBehavior = EmployeeSearchManager.RefreshSetting.RefreshWithConstraint
            End If
            Dim refreshUpto As Integer = 0
            Integer.TryParse(txtUpto.Text, refreshUpto)
            EmployeeSearchManager.EmployeeSearchFieldsInfo.GlobalEmployeeSearchFieldsInfo.EmployeeSearchRefreshSettings.RefreshUpto = refreshUpto
        Catch ex As Exception
        End Try
    End Sub

    Private Sub rbUpto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUpto.CheckedChanged
        Try
            txtUpto.Enabled = rbUpto.Checked
        Catch ex As Exception
        End Try
    End Sub

End Class
