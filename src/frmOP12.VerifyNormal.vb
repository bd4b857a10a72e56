' Checks the rows of the main grid against the server without saving them. It copies the import
' options and every grid row into an upload object set to Validate mode, sends them in one call,
' and writes each row's result back into the grid. Rows are read in one of two layouts, chosen by
' a radio button: narrow, with one value per box and a start and end month, or wide, with one
' column per month and box. Before anything is sent, each record's district must pass an access
' check and a lock check, or the whole run stops. The form's _booDataVerified flag ends True only
' when the call succeeds and no matched row reports an error, and EnableDisableMenu runs on every
' way out.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports TELTANORControls

Partial Public Class frmOP12
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Runs in three stages that must stay in this order: set the options on UploadData, add one
    ''' record per grid row, then send and map the results back. An early Exit Sub in the first two
    ''' stages means nothing reaches the server. Results are matched back by employee ID rather than
    ''' by row position, so the order of rows in the server's detail table does not matter here.
    ''' </summary>
    Private Sub VerifyNormal()
        ' Cleared first so that every early exit below leaves the data marked as not verified. It
        ' is set True only at the very end.
        _booDataVerified = False

        ' Reset at the start of each run; nothing later in this routine sets it again.
        _BooServerError = False
        Dim boolHasDataWithError As Boolean
        ' Holds the options and all record lines. After the server call, its RetDetailTable is
        ' read back to fill the grid's result column.
        Dim UploadData As New GlobalServerCalls.RetUploadData
        With UploadData
            ' Validate mode is sent for this run; the server's answers are only shown in the grid
            ' here.
            .UpdateMode = GlobalServerCalls.RetUploadData.UploadMode.Validate
            .Year = _GlobalYear
            ' The three format tests are separate Ifs. When none of the radio buttons is checked,
            ' Box15Format keeps the value the new object started with. If more than one were
            ' checked, the last one tested would win.
            If rdoNumeric.Checked = True Then
                .Box15Format = GlobalServerCalls.RetUploadData.FormatOf15.Numeric
            End If
            If rdoBT1Column.Checked = True Then
                .Box15Format = GlobalServerCalls.RetUploadData.FormatOf15.BenefitTable
            End If
            If rdoBT2Column.Checked = True Then
                .Box15Format = GlobalServerCalls.RetUploadData.FormatOf15.BenTableAndFTE
            End If
            ' Checked sends Significant for blank lines; unchecked sends Ignore, so this option
            ' always gets one of the two values.
            If chkBlankMonths.Checked = True Then
                .BlankLines = GlobalServerCalls.RetUploadData.BlankMeaning.Significant
            Else
                .BlankLines = GlobalServerCalls.RetUploadData.BlankMeaning.Ignore
            End If
            ' Narrow layout: each grid row becomes one NarrowDataLine with a single value per box,
            ' plus StartMonth and EndMonth. The Else branch handles the wide layout, where one row
            ' carries all twelve months.
            If rdoNarrow.Checked = True Then
                Try

                    ' A RowCount of zero adds no lines, and the empty upload is still sent to the
                    ' server below.
                    For RowNumber As Integer = 0 To grdMain.RowCount - 1
                        ' Starts at -1 because it is raised before each column is examined. The
                        ' first column therefore gets index 0, and ColNumber always equals the
                        ' position of c in the Columns collection, which is the index given to
                        ' GetCellValue.
                        Dim ColNumber As Integer = -1
                        Dim NarrowRecord As New GlobalServerCalls.RetUploadData.NarrowDataLine
                        With NarrowRecord
                            ' Each column is cast to DataGridViewTextBoxColumn, so the grid may
                            ' hold only text box columns. Any other type throws, the outer Catch
                            ' receives it, and the check ends before anything is sent.
                            For Each c As DataGridViewTextBoxColumn In grdMain.Columns
                                ' Raised for every column, including ones whose names match no
                                ' Case, so unknown columns are skipped without shifting the index
                                ' of the columns after them.
                                ColNumber += 1
                                Select Case c.Name
                                    ' The Status column is not sent; its empty Case only keeps it
                                    ' from being treated as a data column.
                                    Case "Status"

                                    Case "District"
                                        Try
                                            ' With ALL selected in the district box, each record
                                            ' takes its district from its own grid cell. With one
                                            ' district selected, every record gets that district
                                            ' and the cell is not read. A Nothing SelectedValue
                                            ' makes ToString throw, which the Catch below turns
                                            ' into the could-not-be-checked message.
                                            If cboDistricts.SelectedValue.ToString.ToUpper.Trim = "ALL" Then
                                                ' Padded to three characters with zeros, so a cell
                                                ' holding 7 becomes 007 and 12 becomes 012. Values
                                                ' of three or more characters pass unchanged.
                                                .District = grdMain.GetCellValue(ColNumber, RowNumber).ToString.PadLeft(3, "0")
                                            Else
                                                .District = cboDistricts.SelectedValue.ToString.PadLeft(3, "0")
                                            End If
                                            ' Checked for every row, so the first row whose
                                            ' district fails stops the whole run, even if earlier
                                            ' rows passed. Lines already added to UploadData are
                                            ' dropped with it, because the server call is never
                                            ' reached.
                                            If Not DistrictRecords.HasAccessToDistrict(.District) Then
                                                MsgBox("A record was imported for district " & .District & ", you do not have access to import for that district.")
                                                EnableDisableMenu()
                                                Exit Sub
                                            End If
                                            ' A district the user may access can still be locked
                                            ' for the current _GlobalYear on the employee screen,
                                            ' and a locked district also ends the run.
                                            If UserSecurityManager.USERSEC_ACASECL.IsScreenLocked(.District, _GlobalYear, UserSecurityManager.USERSEC_ACASECL.ScreenType.Employee) Then
                                                MsgBox("District " & .District & ", is locked you cannot import for that district.")
                                                EnableDisableMenu()
                                                Exit Sub
                                            End If
                                        Catch ex As Exception
                                            ' Any exception while reading the district or running
                                            ' the two checks stops the run here with a message.
                                            ' The other fields behave differently: their errors
                                            ' are swallowed.
                                            MsgBox("The district of an imported record could not be checked, you cannot import that record.")
                                            EnableDisableMenu()
                                            Exit Sub

                                        End Try

                                    ' Hyphens are removed, and the result is padded with zeros to
                                    ' six characters when it is shorter than seven, otherwise to
                                    ' nine. For example, 12-345 gives 12345, five characters, so
                                    ' 012345; 123-45-678 gives 12345678, eight characters, so
                                    ' 012345678. The same rule is repeated when results are
                                    ' matched back, and the two must stay identical or the lookups
                                    ' miss.
                                    Case "EmpID"
                                        Try
                                            Dim EmpID As String = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                            EmpID = EmpID.Replace("-", "")
                                            ' Trim affects only the length test. PadLeft works on
                                            ' the untrimmed string, so any spaces stay in the
                                            ' stored ID. A value longer than nine characters is
                                            ' kept whole, since PadLeft never shortens.
                                            If EmpID.Trim.Length < 7 Then
                                                .EmpID = EmpID.PadLeft(6, "0")
                                            Else
                                                .EmpID = EmpID.PadLeft(9, "0")
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    ' For this and the remaining fields, a failure to read or
                                    ' convert the cell is swallowed. The field keeps the value the
                                    ' new record began with, and the row is still added and sent.
                                    Case "PlanStart"
                                        Try
                                            .PlanStart = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                        Catch ex As Exception

                                        End Try

                                    ' StartMonth and EndMonth are read only in the narrow layout.
                                    ' The wide layout skips those columns because each month has
                                    ' its own columns there.
                                    Case "StartMonth"
                                        Try
                                            .StartMonth = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                        Catch ex As Exception

                                        End Try

                                    Case "EndMonth"
                                        Try
                                            .EndMonth = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                        Catch ex As Exception

                                        End Try

                                    Case "Data14"
                                        Try
                                            .Data14 = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                        Catch ex As Exception

                                        End Try

                                    Case "Data15"
                                        Try
                                            .Data15 = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                        Catch ex As Exception

                                        End Try

                                    ' BenFTE is read whenever a column of that name exists,
                                    ' whichever Box15Format radio button is checked.
                                    Case "BenFTE"
                                        Try
                                            .BenFTE = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                        Catch ex As Exception

                                        End Try

                                    Case "Data16"
                                        Try
                                            .Data16 = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                        Catch ex As Exception

                                        End Try

                                    Case "Data17"
                                        Try
                                            .Data17 = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                        Catch ex As Exception

                                        End Try

                                End Select
                            Next
                        End With
                        ' Added after all columns are read, so each grid row that gets this far
                        ' yields exactly one narrow line, even when some of its fields failed to
                        ' read.
                        UploadData.AddNarrowLineToDataTable(NarrowRecord)
                    Next RowNumber
                Catch ex As Exception
                    ' Any exception not caught per field, such as a column that is not a text box
                    ' column, ends the run here without a message, and _booDataVerified stays
                    ' False.
                    EnableDisableMenu()
                    Exit Sub
                End Try
            Else

            ' Wide layout: one WideDataLine per grid row, with each box held as an array indexed
            ' by month.
            Try
                For RowNumber As Integer = 0 To grdMain.RowCount - 1
                    Dim ColNumber As Integer = -1
                    ' The Data14, Data15, BenFTE, Data16 and Data17 arrays are written at indexes
                    ' 0 to 11 below. If an array is shorter or not created, the assignment throws
                    ' and that field's own Catch drops the month's value without a message.
                    Dim WideRecord As New GlobalServerCalls.RetUploadData.WideDataLine
                    With WideRecord
                        ' Each month field is chosen by column name, so the order of the columns
                        ' does not matter; ColNumber only supplies the position to read from.
                        For Each c As DataGridViewTextBoxColumn In grdMain.Columns
                            ColNumber += 1
                            Select Case c.Name
                                Case "Status"

                                Case "District"
                                    Try
                                        If cboDistricts.SelectedValue.ToString.ToUpper.Trim = "ALL" Then
                                            .District = grdMain.GetCellValue(ColNumber, RowNumber).ToString.PadLeft(3, "0")
                                        Else
                                            .District = cboDistricts.SelectedValue.ToString.PadLeft(3, "0")
                                        End If
                                        If Not DistrictRecords.HasAccessToDistrict(.District) Then
                                            MsgBox("A record was imported for district " & .District & ", you do not have access to import for that district.")
                                            EnableDisableMenu()
                                            Exit Sub
                                        End If
                                        If UserSecurityManager.USERSEC_ACASECL.IsScreenLocked(.District, _GlobalYear, UserSecurityManager.USERSEC_ACASECL.ScreenType.Employee) Then
                                            MsgBox("District " & .District & ", is locked you cannot import for that district.")
                                            EnableDisableMenu()
                                            Exit Sub
                                        End If
                                    Catch ex As Exception
                                        MsgBox("The district of an imported record could not be checked, you cannot import that record.")
                                        EnableDisableMenu()
                                        Exit Sub

                                    End Try

                                Case "EmpID"
                                    Try
                                        Dim EmpID As String = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                        EmpID = EmpID.Replace("-", "")
                                        If EmpID.Trim.Length < 7 Then
                                            .EmpID = EmpID.PadLeft(6, "0")
                                        Else
                                            .EmpID = EmpID.PadLeft(9, "0")
                                        End If
                                    Catch ex As Exception

                                    End Try

                                Case "PlanStart"
                                    Try
                                        .PlanStart = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                ' StartMonth and EndMonth columns are counted but not read in this
                                ' layout, since each month is stored separately.
                                Case "StartMonth"

                                Case "EndMonth"

                                ' Month prefixes map to array indexes from January 0 to December
                                ' 11, so MarData15 lands in Data15(2). Every month repeats the
                                ' same five boxes in the same pattern.
                                Case "JanData14"
                                    Try
                                        .Data14(0) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JanData15"
                                    Try
                                        .Data15(0) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JanBenFTE"
                                    Try
                                        .BenFTE(0) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JanData16"
                                    Try
                                        .Data16(0) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JanData17"
                                    Try
                                        .Data17(0) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "FebData14"
                                    Try
                                        .Data14(1) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "FebData15"
                                    Try
                                        .Data15(1) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "FebBenFTE"
                                    Try
                                        .BenFTE(1) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "FebData16"
                                    Try
                                        .Data16(1) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "FebData17"
                                    Try
                                        .Data17(1) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "MarData14"
                                    Try
                                        .Data14(2) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "MarData15"
                                    Try
                                        .Data15(2) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "MarBenFTE"
                                    Try
                                        .BenFTE(2) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "MarData16"
                                    Try
                                        .Data16(2) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "MarData17"
                                    Try
                                        .Data17(2) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "AprData14"
                                    Try
                                        .Data14(3) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "AprData15"
                                    Try
                                        .Data15(3) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "AprBenFTE"
                                    Try
                                        .BenFTE(3) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "AprData16"
                                    Try
                                        .Data16(3) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "AprData17"
                                    Try
                                        .Data17(3) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "MayData14"
                                    Try
                                        .Data14(4) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "MayData15"
                                    Try
                                        .Data15(4) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "MayBenFTE"
                                    Try
                                        .BenFTE(4) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "MayData16"
                                    Try
                                        .Data16(4) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "MayData17"
                                    Try
                                        .Data17(4) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JunData14"
                                    Try
                                        .Data14(5) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JunData15"
                                    Try
                                        .Data15(5) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JunBenFTE"
                                    Try
                                        .BenFTE(5) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JunData16"
                                    Try
                                        .Data16(5) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JunData17"
                                    Try
                                        .Data17(5) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JulData14"
                                    Try
                                        .Data14(6) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JulData15"
                                    Try
                                        .Data15(6) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JulBenFTE"
                                    Try
                                        .BenFTE(6) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JulData16"
                                    Try
                                        .Data16(6) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "JulData17"
                                    Try
                                        .Data17(6) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "AugData14"
                                    Try
                                        .Data14(7) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "AugData15"
                                    Try
                                        .Data15(7) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "AugBenFTE"
                                    Try
                                        .BenFTE(7) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "AugData16"
                                    Try
                                        .Data16(7) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "AugData17"
                                    Try
                                        .Data17(7) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "SepData14"
                                    Try
                                        .Data14(8) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "SepData15"
                                    Try
                                        .Data15(8) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "SepBenFTE"
                                    Try
                                        .BenFTE(8) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "SepData16"
                                    Try
                                        .Data16(8) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "SepData17"
                                    Try
                                        .Data17(8) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "OctData14"
                                    Try
                                        .Data14(9) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "OctData15"
                                    Try
                                        .Data15(9) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "OctBenFTE"
                                    Try
                                        .BenFTE(9) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "OctData16"
                                    Try
                                        .Data16(9) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "OctData17"
                                    Try
                                        .Data17(9) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "NovData14"
                                    Try
                                        .Data14(10) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "NovData15"
                                    Try
                                        .Data15(10) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "NovBenFTE"
                                    Try
                                        .BenFTE(10) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "NovData16"
                                    Try
                                        .Data16(10) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "NovData17"
                                    Try
                                        .Data17(10) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                ' December uses the last index, 11, so each array needs twelve
                                ' elements to hold a full year.
                                Case "DecData14"
                                    Try
                                        .Data14(11) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "DecData15"
                                    Try
                                        .Data15(11) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "DecBenFTE"
                                    Try
                                        .BenFTE(11) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "DecData16"
                                    Try
                                        .Data16(11) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                                Case "DecData17"
                                    Try
                                        .Data17(11) = grdMain.GetCellValue(ColNumber, RowNumber).ToString
                                    Catch ex As Exception

                                    End Try

                            End Select
                        Next
                    End With
                    ' Each row is added after all its columns are read, so the upload holds one
                    ' wide line per grid row, in grid order.
                    UploadData.AddWideLineToDataTable(WideRecord)
                Next RowNumber
            Catch ex As Exception
                ' Reached only by exceptions outside the per-field handlers. The run ends without
                ' a message and without contacting the server.
                EnableDisableMenu()
                Exit Sub
            End Try
            End If
        End With

        ' Pass the datatable to the server and validate.
        boolHasDataWithError = False
        ' One call sends every line. A False return marks the run as failed and leaves the grid's
        ' result column untouched; the result loop below runs only after a True return.
        If GlobalServerCalls.UpdateUploadData(UploadData) Then
            Try
                ' Walks the grid again rather than the server's table. A grid row whose ID is
                ' absent from RetDetailTable keeps its old result text and does not count as an
                ' error.
                For RowNumber As Integer = 0 To grdMain.RowCount - 1
                    'search for emp id
                    Dim tmpEmpID As String = grdMain.GetCellValue(2, RowNumber).ToString
                    ' The employee ID is read from column 2 by position, not by the EmpID column
                    ' name used above, so that column must stay at index 2 for the lookups to
                    ' match. The steps that follow repeat the ones used when building records, so
                    ' 12-345 again becomes 012345.
                    tmpEmpID = tmpEmpID.Replace("-", "")
                    If tmpEmpID.Trim.Length < 7 Then
                        tmpEmpID = tmpEmpID.PadLeft(6, "0")
                    Else
                        tmpEmpID = tmpEmpID.PadLeft(9, "0")
                    End If
                    ' Single quotes are doubled because DataTable.Select takes a filter expression
                    ' in which a quote ends the string literal, so an ID of O'Neil is searched for
                    ' as 'O''Neil'.
                    Dim tmprows() As DataRow = UploadData.RetDetailTable.Select("EmpID='" & tmpEmpID.Replace("'", "''") & "'")
                    ' Only the first matching row is used, so when several grid rows share one
                    ' normalised ID they all receive that row's message.
                    If tmprows.Length <> 0 Then
                        'Set the validation 
                        If tmprows(0)("ErrorMessages").ToString.Trim = "Validate OK" Then
                            ' Result text goes to column 0. The message must read Validate OK
                            ' after trimming for the row to count as verified. Any other text,
                            ' including an empty one, is shown as it is and marks the run as
                            ' failed.
                            grdMain.SetCellValue(0, RowNumber, "Verified")
                        Else
                            grdMain.SetCellValue(0, RowNumber, tmprows(0)("ErrorMessages").ToString)
                            boolHasDataWithError = True
                        End If
                    End If

                Next
            Catch ex As Exception
                ' An exception partway through the loop leaves the rows already updated with their
                ' new text and the rest unchanged, and the run counts as failed.
                boolHasDataWithError = True
            End Try
        Else
            ' A failed server call shows no message here; the only signs are the flag left False
            ' and the unchanged result column.
            boolHasDataWithError = True
        End If
        ' The flag becomes True only when the call succeeded and every matched row reported
        ' Validate OK. With zero grid rows and a successful call, it also becomes True.
        If boolHasDataWithError = False Then
            _booDataVerified = True
        End If
        ' Runs after _booDataVerified has its final value for this run, just as it does on every
        ' early exit above.
        EnableDisableMenu()
    End Sub
End Class
