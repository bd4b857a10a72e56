' Shows the recent job history from EntryPoint.__JobHistory in a grid and keeps the window's
' location, size, column widths and column order in settings. The form's Load handler sets the
' icons and the title, then restores the saved layout. After that it registers the window with
' WindowMenu_Add and sets _FormLoaded. Moves and resizes only save the layout once _FormLoaded is
' set, so restoring the layout does not overwrite it. UpdateGrid is public and rebuilds every row
' from the shared history each time it is called.
Option Explicit On
Public Class frmRecentJobs
    ''' <summary>
    ''' Becomes True at the end of Load. Until then the LocationChanged and ResizeEnd handlers skip
    ''' SaveLocSize.
    ''' </summary>
    Private _FormLoaded As Boolean
    ''' <summary>
    ''' The ordinal of each member is used as the column index in SetCellValue, so the order must
    ''' match the grid's column order.
    ''' </summary>
    Private Enum cols
        JobNumber
        Desc
        Stream
        Dates
    End Enum

    Private Sub tsmGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGridOutput.Click, tsbGridOutput.Click
        Me.TeltanorGridNET1.OutputGrid()
    End Sub

    Private Sub tsmPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrint.Click, tsbPrint.Click
        PrintForm(Me, True, True, "")
    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click, tsbClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empties both the grid and the shared history, then refreshes the title, because the text
    ''' comes from the history.
    ''' </summary>
    Private Sub tsmClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClear.Click, tsbClear.Click
        Me.TeltanorGridNET1.ClearGrid()
        EntryPoint.ClearJobHistory()
        Me.Text = EntryPoint.GetJobHistoryMenuText()
    End Sub

    ''' <summary>
    ''' Clears the grid first, so calling it again rebuilds the grid rather than adding rows twice.
    ''' </summary>
    Public Sub UpdateGrid()
        Me.Text = EntryPoint.GetJobHistoryMenuText()
        With Me.TeltanorGridNET1
            .ClearGrid()
            If EntryPoint.__JobHistory Is Nothing Then Exit Sub
            Try
                ' Any exception in this loop ends the fill quietly, and the rows already added
                ' stay in the grid.
                For Each JobInfo As EntryPoint.JobHistoryItem In EntryPoint.__JobHistory
                    ' Entries with no job number get no row.
                    If JobInfo.Jobnum IsNot Nothing Then
                        .AddRow()
                        ' The new row is always the last one, so RowCount - 1 is its index.
                        .SetCellValue(cols.JobNumber, .RowCount - 1, JobInfo.Jobnum)
                        .SetCellValue(cols.Desc, .RowCount - 1, JobInfo.Desc)
                        .SetCellValue(cols.Stream, .RowCount - 1, JobInfo.StreamName)
                        .SetCellValue(cols.Dates, .RowCount - 1, FormatTELTANORDateString(JobInfo.RanAt, True))
                    End If
                Next
            Catch ex As Exception
            End Try
        End With
    End Sub

    Private Sub frmRecentJobs_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WindowMenu_Add(Me, "", True)
    End Sub

    Private Sub frmRecentJobs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadIcons()
        Me.Text = EntryPoint.GetJobHistoryMenuText()
        SetWindowLocationAndSize()
        ' Description returns the title set above, so the window menu entry shows the job history
        ' text.
        WindowMenu_Add(Me, Description(), False)
        _FormLoaded = True
    End Sub

    Private Sub frmRecentJobs_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveLocSize()
    End Sub

    Private Sub frmRecentJobs_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        ' Moves made while the form is hidden are not saved.
        If _FormLoaded AndAlso Me.Visible = True Then
            SaveLocSize()
        End If
    End Sub

    Private Sub frmRecentJobs_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If _FormLoaded Then
            SaveLocSize()
        End If
    End Sub
    Private Sub SaveLocSize()
        ' The location and size are only stored in Normal state, so the bounds of a minimised or
        ' maximised window are never saved. The column layout is saved in every state.
        If Me.WindowState = FormWindowState.Normal Then SaveFormLocSize(Me, SettingsRecentJobsFormLocSize)
        Dim cW As String = ""
        Dim cP As String = ""
        ' Builds comma lists in column order. For example, widths 80 and 200 give "80,200" once
        ' the trailing comma is trimmed.
        For i As Integer = 0 To Me.TeltanorGridNET1.ColumnCount - 1
            cW &= Me.TeltanorGridNET1.Columns(i).Width.ToString & ","
            cP &= Me.TeltanorGridNET1.Columns(i).DisplayIndex.ToString & ","
        Next
        cW = cW.TrimEnd(","c)
        cP = cP.TrimEnd(","c)
        SettingsRecentJobsFormColWidths = cW
        SettingsRecentJobsFormColPositions = cP
    End Sub
    Private Sub SetWindowLocationAndSize()
        Try
            ' Any failure here leaves the form's current location and size unchanged. The column
            ' restore below still runs.
            SetupFormLocSize(Me, SettingsRecentJobsFormLocSize, False)
        Catch ex As Exception
        End Try
        Try
            'Note that the saved values will be read in as strings instead of numbers
            Dim cW As String = SettingsRecentJobsFormColWidths
            Dim cP As String = SettingsRecentJobsFormColPositions
            ' An empty setting keeps the widths set in the designer.
            If cW <> "" Then
                Dim tP() As String
                tP = Split(cW, ",")
                For i As Int32 = 0 To tP.Length - 1
                    ' Entries beyond the current column count are ignored, so a longer saved list
                    ' does no harm.
                    If TeltanorGridNET1.Columns.Count > i Then
                        If IsNumeric(tP(i)) Then
                            With Me.TeltanorGridNET1.Columns(i)
                                Dim newWidth As Int32 = .Width
                                ' If parsing fails, newWidth still holds the current width, so the
                                ' width is left unchanged.
                                Integer.TryParse(tP(i), newWidth)
                                .Width = newWidth
                            End With
                        End If
                    End If
                Next
            End If
            If cP <> "" Then
                Dim tP() As String
                tP = Split(cP, ",")
                For i As Int32 = 0 To tP.Length - 1
                    If TeltanorGridNET1.Columns.Count > i Then
                        If IsNumeric(tP(i)) Then
                            ' Positions outside 0 to ColumnCount - 1 are skipped. With 4 columns,
                            ' a saved "7" is ignored.
                            If CInt(tP(i)) >= 0 AndAlso CInt(tP(i)) < TeltanorGridNET1.Columns.Count Then
                                With TeltanorGridNET1.Columns(i)
                                    Dim newDisplayIndex As Int32 = .DisplayIndex
                                    ' Any exception in either loop ends the restore quietly, and
                                    ' the columns already changed keep their new values.
                                    Integer.TryParse(tP(i), newDisplayIndex)
                                    .DisplayIndex = newDisplayIndex
                                End With
                            End If
                        End If
                    End If
                Next
            End If


        Catch ex As Exception
        End Try
    End Sub
    Private Sub LoadIcons()
        Me.Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        Me.tsmClear.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        Me.tsbClear.Image = Me.tsmClear.Image
        ' The tooltip joins the menu text with its shortcut, so "Close" with "Alt+F4" would give
        ' "Close [Alt+F4]".
        Me.tsbClear.ToolTipText = Me.tsmClear.Text & " [" & Me.tsmClear.ShortcutKeyDisplayString & "]"
        Me.tsmClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbClose.Image = Me.tsmClose.Image
        Me.tsbClose.ToolTipText = Me.tsmClose.Text & " [" & Me.tsmClose.ShortcutKeyDisplayString & "]"
        Me.tsmGridOutput.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoGRIDOUTPUT24").ToBitmap
        Me.tsbGridOutput.Image = Me.tsmGridOutput.Image
        Me.tsbGridOutput.ToolTipText = Me.tsmGridOutput.Text & " [" & Me.tsmGridOutput.ShortcutKeyDisplayString & "]"
        Me.tsmPrint.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrint.Image = Me.tsmPrint.Image
        Me.tsbPrint.ToolTipText = Me.tsmPrint.Text & " [" & Me.tsmPrint.ShortcutKeyDisplayString & "]"
    End Sub
    ''' <summary>
    ''' Returns the current title. After Load this is the job history menu text.
    ''' </summary>
    Private Function Description() As String
        Return Me.Text
    End Function

End Class
