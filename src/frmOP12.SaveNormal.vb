' Gathers every row of the grid into one upload object, sends it to the server in a single call,
' and writes each row's outcome back into the grid. Rows are packed in one of two shapes: a narrow
' line with single values per field, or a wide line whose fields are twelve month slots filled
' from month-prefixed columns. The format, blank-line and year settings are fixed on the upload
' object before any row is added. The form stays disabled for the whole save and is re-enabled on
' every return path. The result is True only when the server call succeeds and no row comes back
' with an unrecognised message.
Imports QSSNETBase
Imports QSSNETShared
Imports TELTANORNetDatabases

Partial Public Class frmOP12
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Returns False on any of three paths: a packing error, a failed server call, or at least one
   ''' row whose result message is not one of the two success texts. Only the fully successful path
   ''' changes the verified and saved flags.
   ''' </summary>
   Private Function SaveNormal() As Boolean

      ' Ret stays False unless the final row-error check passes; the early returns never touch it.
      Dim Ret As Boolean = False

      ' Keeps the user from editing the grid while the server call runs. Every exit path below
      ' turns the form back on.
      Me.Enabled = False
      ' The status text set here stays on screen until one of the exits replaces it, either with
      ' an error message or with an empty string.
      DisplayStatus("Saving data...")

      ' RetData carries the request out and the results back. Lines are appended to it below, and
      ' after the call its RetDetailTable and DBError are read.
      Dim RetData As New GlobalServerCalls.RetUploadData

      With RetData
         ' Every save uses the Change mode, whatever is already on the server for these rows.
         .UpdateMode = GlobalServerCalls.RetUploadData.UploadMode.Change
         .Year = modGlobal._GlobalYear

         ' The three format checks are separate Ifs rather than an If/ElseIf chain. If more than
         ' one box were checked, the last one tested would win. If none is checked, Box15Format
         ' keeps whatever value a new RetUploadData starts with.
         If Me.rdoNumeric.Checked Then
            .Box15Format = GlobalServerCalls.RetUploadData.FormatOf15.Numeric
         End If
         If Me.rdoBT1Column.Checked Then
            .Box15Format = GlobalServerCalls.RetUploadData.FormatOf15.BenefitTable
         End If
         If Me.rdoBT2Column.Checked Then
            .Box15Format = GlobalServerCalls.RetUploadData.FormatOf15.BenTableAndFTE
         End If

         ' The checkbox maps directly to one of two BlankMeaning values, so BlankLines is always
         ' set explicitly.
         If Me.chkBlankMonths.Checked Then
            .BlankLines = GlobalServerCalls.RetUploadData.BlankMeaning.Significant
         Else
            .BlankLines = GlobalServerCalls.RetUploadData.BlankMeaning.Ignore
         End If

         ' Only the narrow radio button is tested; any other state falls to the wide layout in the
         ' Else branch.
         If Me.rdoNarrow.Checked Then
            ' This Try covers the whole row loop. An error outside the per-cell handlers stops
            ' the save before anything is sent.
            Try
               ' R walks every grid row by index. With zero rows the loop adds nothing, but the
               ' upload is still sent below.
               For R = 0 To Me.grdMain.RowCount - 1
                  ' C starts at -1 and is bumped before each use, so it holds the zero-based
                  ' position of col in the Columns enumeration. GetCellValue takes the column
                  ' first and the row second.
                  Dim C As Integer = -1
                  Dim NewLine As New GlobalServerCalls.RetUploadData.NarrowDataLine
                  With NewLine
                     ' The loop variable is typed as a text-box column. A column of any other type
                     ' raises a cast error here, which is caught by the outer Try and abandons the
                     ' whole save.
                     For Each col As DataGridViewTextBoxColumn In Me.grdMain.Columns
                        C = C + 1
                        ' Columns are matched by Name, so their order in the grid does not matter,
                        ' and names not listed are skipped. Status has an empty case, so its text
                        ' is never sent.
                        Select Case col.Name

                           Case "Status"
                           Case "District"
                              Try
                                 ' When the district combo holds ALL (compared trimmed and
                                 ' upper-cased), each row's own cell is used. Otherwise the
                                 ' combo's value replaces the cell for every row. Either way the
                                 ' value is left-padded with zeros to three characters, so 7
                                 ' becomes 007, while longer values pass unchanged. If
                                 ' SelectedValue is Nothing, the ToString call throws, the empty
                                 ' Catch absorbs it, and District keeps its default.
                                 If Me.cboDistricts.SelectedValue.ToString.ToUpper.Trim = "ALL" Then
                                    .District = Me.grdMain.GetCellValue(C, R).ToString.PadLeft(3, "0")
                                 Else
                                    .District = Me.cboDistricts.SelectedValue.ToString.PadLeft(3, "0")
                                 End If
                              Catch ex As Exception
                              End Try
                           Case "EmpID"
                              Try
                                 ' Dashes are removed first, then the trimmed length picks the
                                 ' width. For example, 12-345 becomes 12345, which has length 5
                                 ' and pads to 012345. Likewise, 1234-5678 becomes 12345678, which
                                 ' has length 8 and pads to 012345678. The padding works on the
                                 ' untrimmed text, so surrounding spaces count toward the width.
                                 Dim StrTemp As String = Me.grdMain.GetCellValue(C, R).ToString
                                 StrTemp = StrTemp.Replace("-", "")
                                 If StrTemp.Trim.Length < 7 Then
                                    .EmpID = StrTemp.PadLeft(6, "0")
                                 Else
                                    .EmpID = StrTemp.PadLeft(9, "0")
                                 End If
                              Catch ex As Exception
                              End Try
                           ' PlanStart and the fields after it are sent as raw cell text with no
                           ' reshaping. When a read throws, that field alone is left at its
                           ' default and the next column is processed.
                           Case "PlanStart"
                              Try
                                 .PlanStart = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           ' StartMonth and EndMonth are read only in the narrow layout; the wide
                           ' layout takes month position from the column name instead.
                           Case "StartMonth"
                              Try
                                 .StartMonth = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "EndMonth"
                              Try
                                 .EndMonth = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "Data14"
                              Try
                                 .Data14 = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "Data15"
                              Try
                                 .Data15 = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "BenFTE"
                              Try
                                 .BenFTE = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "Data16"
                              Try
                                 .Data16 = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "Data17"
                              Try
                                 .Data17 = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                        End Select
                     Next
                  End With

                  ' Each grid row yields exactly one narrow line, even if every field assignment
                  ' failed and was swallowed.
                  .AddNarrowLineToDataTable(NewLine)
               Next
            Catch ex As Exception
               ' No server call has been made at this point. The lines already appended to RetData
               ' are simply dropped when the method returns.
               DisplayStatus(ex.Message)
               Me.Enabled = True
               Return False
            End Try
         Else
            ' The wide branch mirrors the narrow one: same row loop, same column counter and same
            ' District, EmpID and PlanStart handling. Only the per-month fields differ.
            Try
               For R = 0 To Me.grdMain.RowCount - 1

                  Dim C As Integer = -1
                  ' Each wide line is indexed by month, 0 for January through 11 for December; a
                  ' column name such as MarData15 lands in Data15(2).
                  Dim NewLine As New GlobalServerCalls.RetUploadData.WideDataLine
                  With NewLine
                     For Each col As DataGridViewTextBoxColumn In Me.grdMain.Columns
                        C = C + 1
                        Select Case col.Name
                           Case "Status"
                           Case "District"
                              Try
                                 If Me.cboDistricts.SelectedValue.ToString.ToUpper.Trim = "ALL" Then
                                    .District = Me.grdMain.GetCellValue(C, R).ToString.PadLeft(3, "0")
                                 Else
                                    .District = Me.cboDistricts.SelectedValue.ToString.PadLeft(3, "0")
                                 End If
                              Catch ex As Exception
                              End Try
                           Case "EmpID"
                              Try
                                 Dim StrTemp As String = Me.grdMain.GetCellValue(C, R).ToString
                                 StrTemp = StrTemp.Replace("-", "")
                                 If StrTemp.Trim.Length < 7 Then
                                    .EmpID = StrTemp.PadLeft(6, "0")
                                 Else
                                    .EmpID = StrTemp.PadLeft(9, "0")
                                 End If
                              Catch ex As Exception
                              End Try

                           Case "PlanStart"
                              Try
                                 .PlanStart = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try

                           ' Both month-range columns have empty cases in this layout, so any
                           ' values in them are not uploaded.
                           Case "StartMonth"
                           Case "EndMonth"

                           ' The index writes rely on the arrays of a new WideDataLine already
                           ' existing with twelve slots. A write that fails is absorbed by its own
                           ' Catch and leaves that slot unset.
                           Case "JanData14"
                              Try
                                 .Data14(0) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JanData15"
                              Try
                                 .Data15(0) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JanBenFTE"
                              Try
                                 .BenFTE(0) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JanData16"
                              Try
                                 .Data16(0) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JanData17"
                              Try
                                 .Data17(0) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try

                           ' February fills slot 1 of each of the five arrays, following the same
                           ' pattern as January.
                           Case "FebData14"
                              Try
                                 .Data14(1) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "FebData15"
                              Try
                                 .Data15(1) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "FebBenFTE"
                              Try
                                 .BenFTE(1) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "FebData16"
                              Try
                                 .Data16(1) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "FebData17"
                              Try
                                 .Data17(1) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "MarData14"
                              Try
                                 .Data14(2) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "MarData15"
                              Try
                                 .Data15(2) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "MarBenFTE"
                              Try
                                 .BenFTE(2) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "MarData16"
                              Try
                                 .Data16(2) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "MarData17"
                              Try
                                 .Data17(2) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           ' The index is always the calendar month number minus one, so April is
                           ' 3.
                           Case "AprData14"
                              Try
                                 .Data14(3) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "AprData15"
                              Try
                                 .Data15(3) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "AprBenFTE"
                              Try
                                 .BenFTE(3) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "AprData16"
                              Try
                                 .Data16(3) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "AprData17"
                              Try
                                 .Data17(3) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "MayData14"
                              Try
                                 .Data14(4) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "MayData15"
                              Try
                                 .Data15(4) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "MayBenFTE"
                              Try
                                 .BenFTE(4) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "MayData16"
                              Try
                                 .Data16(4) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "MayData17"
                              Try
                                 .Data17(4) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           ' June uses slot 5 across Data14, Data15, BenFTE, Data16 and Data17.
                           Case "JunData14"
                              Try
                                 .Data14(5) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JunData15"
                              Try
                                 .Data15(5) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JunBenFTE"
                              Try
                                 .BenFTE(5) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JunData16"
                              Try
                                 .Data16(5) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JunData17"
                              Try
                                 .Data17(5) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JulData14"
                              Try
                                 .Data14(6) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JulData15"
                              Try
                                 .Data15(6) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JulBenFTE"
                              Try
                                 .BenFTE(6) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JulData16"
                              Try
                                 .Data16(6) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "JulData17"
                              Try
                                 .Data17(6) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "AugData14"
                              Try
                                 .Data14(7) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "AugData15"
                              Try
                                 .Data15(7) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "AugBenFTE"
                              Try
                                 .BenFTE(7) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "AugData16"
                              Try
                                 .Data16(7) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "AugData17"
                              Try
                                 .Data17(7) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           ' September is slot 8, not 9, because the arrays are zero-based.
                           Case "SepData14"
                              Try
                                 .Data14(8) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "SepData15"
                              Try
                                 .Data15(8) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "SepBenFTE"
                              Try
                                 .BenFTE(8) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "SepData16"
                              Try
                                 .Data16(8) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "SepData17"
                              Try
                                 .Data17(8) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "OctData14"
                              Try
                                 .Data14(9) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "OctData15"
                              Try
                                 .Data15(9) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "OctBenFTE"
                              Try
                                 .BenFTE(9) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "OctData16"
                              Try
                                 .Data16(9) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "OctData17"
                              Try
                                 .Data17(9) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "NovData14"
                              Try
                                 .Data14(10) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "NovData15"
                              Try
                                 .Data15(10) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "NovBenFTE"
                              Try
                                 .BenFTE(10) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "NovData16"
                              Try
                                 .Data16(10) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "NovData17"
                              Try
                                 .Data17(10) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           ' December is the last slot, index 11; a column for any later month
                           ' name would be ignored by the Select Case.
                           Case "DecData14"
                              Try
                                 .Data14(11) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "DecData15"
                              Try
                                 .Data15(11) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "DecBenFTE"
                              Try
                                 .BenFTE(11) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "DecData16"
                              Try
                                 .Data16(11) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                           Case "DecData17"
                              Try
                                 .Data17(11) = Me.grdMain.GetCellValue(C, R).ToString
                              Catch ex As Exception
                              End Try
                        End Select
                     Next
                  End With
                  ' As in the narrow branch, one wide line is appended per grid row regardless of
                  ' how many cells were read successfully.
                  .AddWideLineToDataTable(NewLine)
               Next
            Catch ex As Exception
               ' A failure here also ends the save before any upload, and the partly filled
               ' RetData is discarded.
               DisplayStatus(ex.Message)
               Me.Enabled = True
               Return False
            End Try
         End If
      End With


      ' --- this is a risky call: we are inserting all the records regardless of what is in the 
      ' --- database for performance reasons... which makes sense since we cannot rely on the 
      ' --- unique key (the personnel id) as it has duplicates sometimes; or it might not exist
      ' --- for few hundred employees; or we might be at the beginning of the year and have no data
      ' --- in the database...
      Dim hasRowError As Boolean = False
      ' Everything is sent in one call. True means the call itself succeeded, and per-row outcomes
      ' are then read from RetDetailTable. False means nothing row-level is examined, and DBError
      ' is shown instead.
      If GlobalServerCalls.UpdateUploadData(RetData) Then
         ' Any exception inside this Try stops the status updates for the remaining rows, but the
         ' method still goes on to the final check. In that case hasRowError reflects only the
         ' rows handled before the failure.
         Try
            ' Grid rows are matched to result rows by employee ID rather than by position, because
            ' the result table's order is not relied on.
            For R = 0 To Me.grdMain.RowCount - 1
               ' --- get the status for this row: we need the employee ID to get there
               Dim empid As String
               ' Column 2 is taken to be EmpID here, and the cell text is shaped the same way as
               ' the value sent before it is used as the lookup key.
               empid = Convert.ToString(Me.grdMain.GetCellValue(2, R)).Replace("-", "")
               ' Convert.ToString turns a Nothing cell into an empty string, so an empty cell
               ' becomes 000000 here instead of throwing.
               If empid.Trim.Length < 7 Then
                  empid = empid.PadLeft(6, "0")
               Else
                  empid = empid.PadLeft(9, "0")
               End If
               Dim DRs() As DataRow
               ' Single quotes are doubled so that an apostrophe in the cell cannot break the
               ' filter expression.
               DRs = RetData.RetDetailTable.Select("EmpID='" & empid.Replace("'", "''") & "'")
               ' When no result row matches, the grid's status cell keeps its old text, and that
               ' row does not count as an error. With duplicate IDs, only the first match, DRs(0),
               ' is used, so every grid row sharing that ID shows the same outcome.
               If DRs.Length <> 0 Then
                  ' The comparison is exact and case-sensitive after trimming. Any change in the
                  ' server's wording of these two messages would turn every row into an error row.
                  If DRs(0)("ErrorMessages").ToString.Trim = "record updated in db successfully" Then
                     Me.grdMain.SetCellValue(0, R, "Record Updated")
                  ElseIf DRs(0)("ErrorMessages").ToString.Trim = "record imported to db successfully" Then
                     Me.grdMain.SetCellValue(0, R, "Record Added")
                  Else
                     ' Any other message is shown as-is in the first column, and it marks the
                     ' whole save as not fully successful.
                     Me.grdMain.SetCellValue(0, R, DRs(0)("ErrorMessages").ToString)
                     hasRowError = True
                  End If
               End If
            Next
         Catch ex As Exception

         End Try

      Else
         ' --- something went terribly wrong. Alert the user
         DisplayStatus(RetData.DBError)
         ' On a failed call, the form is unlocked and the method returns before any row status or
         ' flag is changed.
         Me.Enabled = True
         Return False
      End If

      ' Row errors leave both flags at their earlier values and make the method return False, even
      ' though the call succeeded and other rows may have been written.
      If hasRowError = False Then
         Ret = True
         Me._booDataVerified = False
         Me._booDataSaved = True
      End If

      ' This exit is reached both on full success and when row errors occurred. The status text is
      ' cleared in both cases, so row problems remain visible only in the grid's first column.
      Me.Enabled = True
      DisplayStatus("")
      ' EnableDisableMenu runs after the flags above have been updated, so it sees the outcome of
      ' this save.
      EnableDisableMenu()

      ' Ret is True only when every row result that could be matched was one of the two success
      ' texts.
      Return Ret

   End Function


End Class
