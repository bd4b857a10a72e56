' Handles the toolbar, menu and option events of frmOP12 and uploads its grid rows as
' covered-employee data. Most handlers share one pattern: they run only when the cursor is not
' already the wait cursor, set it while working, and restore it in Finally, so a second click or a
' nested event during work is ignored. Two flags, _booDataVerified and _booDataSaved, are reset
' whenever the grid contents are replaced and are set by a successful save, and several of these
' paths then call EnableDisableMenu. Saving goes through SaveData, which picks SaveNormal or
' SaveCovered by _ImportMode. SaveCovered builds one upload line per grid row, sends them all in
' one call and writes each row's returned outcome into grid column 0.
Partial Public Class frmOP12
    Inherits System.Windows.Forms.Form

#Region "Form Objects"

#End Region

    'Flag to prevent events from firing while form is loading

#Region "Private Form Variables"

#End Region

#Region "Normal Form Event Code"
    ''' <summary>
    ''' Shared by five radio buttons. CheckedChanged fires both for the button being cleared and for
    ''' the one being set, so only the now-checked sender reformats the grid; without the Checked
    ''' test FormatMainGrid would run twice per switch. Nothing runs while _FormLoading is true.
    ''' </summary>
    Private Sub rdoNarrow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoWide.CheckedChanged, rdoBT1Column.CheckedChanged, rdoBT2Column.CheckedChanged, rdoNumeric.CheckedChanged, rdoNarrow.CheckedChanged
        If Not _FormLoading Then
            ' If the wait cursor is already showing, another handler is mid-work, and this event
            ' is dropped.
            If Not Me.Cursor = Cursors.WaitCursor Then
                Try
                    Me.Cursor = Cursors.WaitCursor
                    If DirectCast(sender, System.Windows.Forms.RadioButton).Checked Then
                        FormatMainGrid()
                    Else
                        ' Exiting inside Try still runs Finally, so the cursor is restored on this
                        ' path too.
                        Exit Sub
                    End If
                Catch ex As Exception
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any district change rebuilds the grid layout through FormatMainGrid, behind the same loading
    ''' and wait-cursor guards as the radio buttons.
    ''' </summary>
    Private Sub cboDistricts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDistricts.SelectedIndexChanged
        If Not _FormLoading Then
            If Not Me.Cursor = Cursors.WaitCursor Then
                Try
                    Me.Cursor = Cursors.WaitCursor
                    FormatMainGrid()
                Catch ex As Exception
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub

    Private Sub tsmClearGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmClearGrid.Click, tsbClearGrid.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Emptying the grid invalidates any earlier verify or save, so both flags drop
                ' before the menu state is refreshed.
                grdMain.ClearGrid()
                _booDataVerified = False
                _booDataSaved = False
                EnableDisableMenu()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsmUseEmpResult_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmUseEmpResult.Click, tsbUseEmpResult.Click
        Dim FormMode As frmOP12Numeric.FormModeTypes
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' At most one of these three buttons sets the mode; if rdoWide or rdoNarrow is
                ' checked instead, FormMode keeps the enum's default zero value.
                If rdoNumeric.Checked Then FormMode = frmOP12Numeric.FormModeTypes.Numeric
                If rdoBT1Column.Checked Then FormMode = frmOP12Numeric.FormModeTypes.TableOnly
                If rdoBT2Column.Checked Then FormMode = frmOP12Numeric.FormModeTypes.TableAndFTE

                ' holdfrmOP12Numeric raises events, so while the modal dialog is open its
                ' ReturnData event reaches holdfrmOP12Numeric_ReturnData below, which refills the
                ' grid. The instance is disposed once ShowDialog returns.
                holdfrmOP12Numeric = New frmOP12Numeric(FormMode)
                holdfrmOP12Numeric.ShowDialog()
                holdfrmOP12Numeric.Dispose()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid with one row per employee in EmployeeLoader.EmployeePoolArray. Every row
    ''' takes the same plan, month and box values from s, and only the SSN differs. When the pool is
    ''' Nothing, the grid is left empty. Column 0 is not written here, which leaves it free for the
    ''' save status.
    ''' </summary>
    Private Sub holdfrmOP12Numeric_ReturnData(s As frmOP12Numeric.EventReturnData) Handles holdfrmOP12Numeric.ReturnData

        Try
            With grdMain
                .ClearGrid()
                _booDataVerified = False
                _booDataSaved = False
                ' Starts at -1 and is incremented before AddRow, so the first employee lands in
                ' row 0 and the index always equals the row just added.
                Dim NewEmpIndex As Integer = -1

                If EmployeeLoader.EmployeePoolArray IsNot Nothing Then
                    For Each e In EmployeeLoader.EmployeePoolArray
                        NewEmpIndex += 1
                        .AddRow()
                        ' District defaults to the user's district and is replaced by the combo's
                        ' value unless the combo says ALL, compared after trimming and
                        ' upper-casing. For example, a selection of 7 becomes 007. A Nothing
                        ' SelectedValue throws here and is reported by the Catch below.
                        Dim strDistrict As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
                        If Not cboDistricts.SelectedValue.ToString.ToUpper.Trim = "ALL" Then
                            strDistrict = cboDistricts.SelectedValue.ToString.PadLeft(3, "0")
                        End If
                        .SetCellValue(1, NewEmpIndex, strDistrict.PadLeft(3, "0"))
                        .SetCellValue(2, NewEmpIndex, e.SSN)
                        ' Plan start and months are left-padded to two digits, so 3 becomes 03;
                        ' values already two or more characters long are unchanged.
                        .SetCellValue(3, NewEmpIndex, s.PlanStart.PadLeft(2, "0"))
                        .SetCellValue(4, NewEmpIndex, s.StartMonth.PadLeft(2, "0"))
                        .SetCellValue(5, NewEmpIndex, s.EndMonth.PadLeft(2, "0"))
                        .SetCellValue(6, NewEmpIndex, s.Box14.Trim)
                        .SetCellValue(7, NewEmpIndex, s.Box15Value.Trim)
                        .SetCellValue(8, NewEmpIndex, s.Box15FTE.Trim)
                        .SetCellValue(9, NewEmpIndex, s.Box16.Trim)
                        .SetCellValue(10, NewEmpIndex, s.Box17.Trim)
                    Next
                End If
            End With
        Catch ex As Exception
            ' Rows added before the failure stay in the grid.
            DisplayStatus(ex.Message)
        End Try
        ' Sits outside the Try so the menu state is refreshed whether or not filling the grid
        ' succeeded.
        EnableDisableMenu()
    End Sub

    Private Sub tsbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSave.Click, tsbSave.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' The Boolean result is ignored here; only the close paths act on it.
                SaveData()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsbSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSaveClose.Click, tsbSaveClose.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' The form closes only when the save reports success, so a failed save keeps the
                ' user's rows on screen.
                If SaveData() Then Me.Close()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmClose.Click, tsbClose.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Only a verified grid triggers the prompt. Successful covered saves, clears,
                ' reloads and imports reset the flag, so the form then closes without asking.
                If _booDataVerified Then
                    Dim DR As DialogResult = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?",
                                                             "Save Dialog", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question,
                                                             MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore",
                                                             0, Nothing, ContentAlignment.TopLeft, ImageLayout.Center)
                    ' Cancel keeps the form open. Yes saves, and the form stays open if the save
                    ' fails. No falls through and closes without saving.
                    If DR = DialogResult.Cancel Then
                        Exit Sub
                    ElseIf DR = DialogResult.Yes Then
                        If Not SaveData() Then Exit Sub
                    End If
                End If
                Me.Close()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsbPrintForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPrint.Click, tsbPrintForm.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Unlike the other handlers, this one shows a failure to the user in a message
                ' box.
                TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
            Catch ex As Exception
                MessageBox.Show("The form could not be printed: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsbGridOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmGridOutput.Click, tsbGridOutput.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                grdMain.OutputGrid()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsbBulkImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmImportData.Click, tsbBulkImport.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' The flags are reset before the import runs, so even a failed import leaves the
                ' data counted as unverified and unsaved; the menu is not refreshed here.
                _booDataVerified = False
                _booDataSaved = False
                BulkImport()
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub tsbVerify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmVerify.Click, tsbVerify.Click
        If Not Me.Cursor = Cursors.WaitCursor Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' If VerifyData throws, the status call is skipped and the Catch discards the
                ' error.
                VerifyData()
                DisplayStatus(Nothing)
            Catch ex As Exception
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
#End Region

#Region "Private Sub Code"

    ''' <summary>
    ''' Routes the save by _ImportMode: Normal uses SaveNormal, and every other mode uses
    ''' SaveCovered. The result tells the close handlers whether closing may go ahead.
    ''' </summary>
    Private Function SaveData() As Boolean

        If _ImportMode = ImportMode.Normal Then
            Return SaveNormal()
        Else
            Return SaveCovered()
        End If

    End Function

    ''' <summary>
    ''' Builds a Change-mode upload for _GlobalYear with one CoveredDataLine per grid row and sends
    ''' it in a single UpdateUploadData call. It then matches the returned detail rows back to grid
    ''' rows and writes each row's outcome into column 0. Returns True only when the call succeeds
    ''' and no returned row carries an unrecognised message.
    ''' </summary>
    Private Function SaveCovered() As Boolean
        Dim holdReturnValue As Boolean = False
        Dim holdError As Boolean

        ' The form stays disabled while the grid is read and sent, so its contents cannot change
        ' mid-save; each Return below re-enables it first.
        Me.Enabled = False
        DisplayStatus("Saving data...")

        Dim UD As New GlobalServerCalls.CoveredUploadData
        With UD
            .UpdateMode = GlobalServerCalls.CoveredUploadData.UploadMode.Change
            .Year = _GlobalYear
            Try
                For RowCounter As Integer = 0 To grdMain.RowCount - 1
                    ' Tracks the position of dgtxt in the Columns collection, so GetCellValue
                    ' reads the cell of the column whose Name is being matched. It is incremented
                    ' before the Select, so the first column is 0.
                    Dim ColumnCounter As Integer = -1
                    Dim SDL As New GlobalServerCalls.CoveredUploadData.CoveredDataLine
                    With SDL
                        Dim dgtxt As DataGridViewTextBoxColumn
                        ' Every grid column must be a DataGridViewTextBoxColumn. Any other type
                        ' throws on the cast and is caught below, which stops the save before
                        ' anything is uploaded.
                        For Each dgtxt In grdMain.Columns
                            ColumnCounter += 1
                            Select Case dgtxt.Name
                                ' Status is an output column filled after the upload, so it is not
                                ' sent. Columns with names not listed here are skipped as well.
                                Case "Status"
                                Case "District"
                                    ' Each field has its own Try, so an error reading one cell
                                    ' leaves only that field unset, and the row is still uploaded.
                                    Try
                                        ' With ALL selected, each row keeps the district typed in
                                        ' its own cell; otherwise every row is sent with the
                                        ' selected district. Both are left-padded to three digits.
                                        If cboDistricts.SelectedValue.ToString.ToUpper.Trim = "ALL" Then

                                            .District = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString.PadLeft(3, "0")
                                        Else
                                            .District = cboDistricts.SelectedValue.ToString.PadLeft(3, "0")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Case "EmpID"
                                    Try
                                        Dim holdEmpID As String = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                        ' Dashes are removed, then short IDs are padded to six
                                        ' digits and longer ones to nine. For example, 12-345
                                        ' becomes 12345 and then 012345, while 123-45-678 becomes
                                        ' 12345678 and then 012345678. PadLeft never truncates, so
                                        ' longer values pass through unchanged.
                                        holdEmpID = holdEmpID.Replace("-", "")
                                        If holdEmpID.Trim.Length < 7 Then
                                            .EmpID = holdEmpID.PadLeft(6, "0")
                                        Else
                                            .EmpID = holdEmpID.PadLeft(9, "0")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Case "FirstName"
                                    Try
                                        .FirstName = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "MiddleName"
                                    Try
                                        .MiddleName = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "LastName"
                                    Try
                                        .LastName = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Suffix"
                                    Try
                                        .Suffix = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "SSN"
                                    Try
                                        .SSN = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "BirthDate"
                                    Try
                                        .DateOfBirth = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                ' Month columns are copied as text flags without any check of
                                ' their content.
                                Case "Jan"
                                    Try
                                        .JanFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Feb"
                                    Try
                                        .FebFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Mar"
                                    Try
                                        .MarFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Apr"
                                    Try
                                        .AprFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "May"
                                    Try
                                        .MayFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Jun"
                                    Try
                                        .JunFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Jul"
                                    Try
                                        .JulFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Aug"
                                    Try
                                        .AugFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Sep"
                                    Try
                                        .SepFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Oct"
                                    Try
                                        .OctFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Nov"
                                    Try
                                        .NovFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Dec"
                                    Try
                                        .DecFlag = grdMain.GetCellValue(ColumnCounter, RowCounter).ToString
                                    Catch ex As Exception
                                    End Try
                            End Select
                        Next
                    End With
                    ' The line is added once per row, after all its columns are read, even if some
                    ' fields failed.
                    .AddLineToDataTable(SDL)
                Next
            Catch ex As Exception
                ' Any failure while building the lines ends the save with False before anything is
                ' sent, and the status line shows the error.
                DisplayStatus(ex.Message)
                Me.Enabled = True
                Return False
            End Try

            holdError = False
            ' A False result means the whole call failed, and its error text comes from
            ' UD.DBError.
            If GlobalServerCalls.UpdateUploadData(UD) Then
                'Call successful

                Try
                    'Look at returned values
                    For RowCounter As Integer = 0 To grdMain.RowCount - 1
                        ' Results are matched by comparing the text in grid column 2 with the
                        ' EmpID column of RetDetailTable.
                        Dim SSN As String = grdMain.GetCellValue(2, RowCounter).ToString

                        ' Single quotes are doubled so the value stays a valid string literal in
                        ' the DataTable filter expression; for example, O'B becomes O''B.
                        Dim DR() As DataRow = UD.RetDetailTable.Select("EmpID='" & SSN.Replace("'", "''") & "'")
                        ' A grid row with no returned match keeps its old status and does not
                        ' count as an error. Only the first match is read.
                        If DR.Length <> 0 Then
                            ' The two known success messages become short labels. Any other
                            ' message is written verbatim into column 0 and marks the save as
                            ' failed.
                            If DR(0)("ErrorMessages").ToString.Trim = "record updated in db successfully" Then
                                grdMain.SetCellValue(0, RowCounter, "Record Updated")
                            ElseIf DR(0)("ErrorMessages").ToString.Trim = "record imported to db successfully" Then
                                grdMain.SetCellValue(0, RowCounter, "Record Added")
                            Else
                                grdMain.SetCellValue(0, RowCounter, DR(0)("ErrorMessages").ToString)
                                holdError = True
                            End If
                        End If
                    Next
                Catch ex As Exception
                    ' A failure while reading the results also counts as an error, even though the
                    ' upload itself succeeded.
                    holdError = True
                End Try
            Else
                'FAIL
                DisplayStatus(UD.DBError)
                Me.Enabled = True
                Return False
            End If

            ' On success the data counts as saved and unverified, so the close prompt will not
            ' appear again. When any row failed, both flags keep their values and False is
            ' returned.
            If Not holdError Then
                _booDataVerified = False
                _booDataSaved = True
                holdReturnValue = True
            End If
        End With


        Me.Enabled = True
        ' The status line is cleared on this path even when rows failed; their messages remain in
        ' column 0.
        DisplayStatus("")
        EnableDisableMenu()
        Return holdReturnValue

    End Function

#End Region

End Class
