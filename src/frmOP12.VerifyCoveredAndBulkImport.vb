' Builds, checks and fills the employee import grid of a partial form. VerifyCovered turns every
' grid row into a covered upload line, stops at the first row whose district the user cannot
' access or that is locked, sends the batch in Validate mode, then writes each matched row's
' server message into grid column 0. BulkImport sends Normal mode to BulkImportNormal and every
' other mode to BulkImportCovered. BulkImportNormal sets the grid's import settings from its
' visible non-Status columns, runs the user import, and appends padded rows after the existing
' ones. Both shown workers share the _booDataVerified flag and call EnableDisableMenu before
' returning.
Imports QSSNETControls.TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Controls
Imports TELTANORNetDatabases.BaseDatabases
Imports TELTANORNetDatabases.BaseDatabases.CodeFileTables
Imports TELTANORNetDatabases.BaseDatabases.ACADatabases
Imports System.Data.SqlClient
Imports TELTANORSystem

Partial Public Class frmOP12
    Inherits System.Windows.Forms.Form

    'This will hold the current import mode

    'These values will hold import grid values

    Private Sub VerifyCovered()
        ' One line object is filled per grid row; a new instance is made for each row so no values
        ' carry over from the previous row.
        Dim objDataLine As GlobalServerCalls.CoveredUploadData.CoveredDataLine
        ' Grid column index used with GetCellValue; it follows the order in which grdMain.Columns
        ' enumerates and is reset to -1 for each row.
        Dim intColCounter As Integer = -1

        ' Both flags start False so an aborted or failed check leaves the data unverified; only
        ' the end of this method can set _booDataVerified back to True.
        _booDataVerified = False
        _BooServerError = False

        'Move data back into a data table
        Dim objCoveredTable As New GlobalServerCalls.CoveredUploadData
        'Set the upload mode
        With objCoveredTable
            ' The batch is sent in Validate mode, and the per-row results are read back from
            ' RetDetailTable after the call.
            .UpdateMode = GlobalServerCalls.CoveredUploadData.UploadMode.Validate
            'Insert the year
            .Year = _GlobalYear

            ' An exception here stops the check before anything is sent to the server.
            Try
                'Loop through each row and create the line
                For icount As Integer = 0 To grdMain.RowCount - 1
                    objDataLine = New GlobalServerCalls.CoveredUploadData.CoveredDataLine
                    intColCounter = -1
                    With objDataLine
                        ' Every column must be a DataGridViewTextBoxColumn, because any other
                        ' column type fails the cast and the outer Catch then ends the whole check
                        ' without a message.
                        For Each objColumn As DataGridViewTextBoxColumn In grdMain.Columns
                            intColCounter += 1
                            ' Columns are matched by name, so their position in the grid does not
                            ' matter here; Status and unknown names add nothing to the line.
                            Select Case objColumn.Name
                                Case "Status"
                                    'Do nothing
                                Case "District"
                                    'Insert the district
                                    Try
                                        ' With ALL selected, each row's own District cell is used;
                                        ' otherwise every row takes the combo's district whatever
                                        ' its cell holds. Either way it is padded to three digits,
                                        ' e.g. "7" becomes "007".
                                        If cboDistricts.SelectedValue.ToString.ToUpper.Trim = "ALL" Then
                                            .District = grdMain.GetCellValue(intColCounter, icount).ToString.PadLeft(3, "0")
                                        Else
                                            .District = cboDistricts.SelectedValue.ToString.PadLeft(3, "0")
                                        End If

                                        'Check if user has access to row district or if screen is locked
                                        If DistrictRecords.HasAccessToDistrict(.District) = False Then
                                            MsgBox("A record was imported for district " & .District & ", you do not have access to import for that district.")
                                            EnableDisableMenu()
                                            Exit Sub
                                        End If
                                        ' The lock is checked for the row's district, the current
                                        ' _GlobalYear and the employee screen type.
                                        If UserSecurityManager.USERSEC_ACASECL.IsScreenLocked(.District, _GlobalYear, UserSecurityManager.USERSEC_ACASECL.ScreenType.Employee) = True Then
                                            MsgBox("District " & .District & ", is locked you cannot import for that district.")
                                            EnableDisableMenu()
                                            Exit Sub
                                        End If

                                    Catch ex As Exception
                                        ' Any error while reading the district or checking access,
                                        ' such as an empty combo value or cell, is treated as a
                                        ' refusal.
                                        MsgBox("District access could not be confirmed for an imported record, you cannot import that record.")
                                        EnableDisableMenu()
                                        Exit Sub
                                    End Try
                                Case "EmpID"
                                    'Insert the EmpId
                                    Try
                                        ' Dashes are removed, then a value of fewer than seven
                                        ' characters after trimming is padded to six digits and a
                                        ' longer one to nine, e.g. "123-45-6789" gives "123456789"
                                        ' and "4521" gives "004521". A failure leaves EmpID unset
                                        ' and the row is still sent.
                                        Dim strEmpID As String = grdMain.GetCellValue(intColCounter, icount).ToString
                                        strEmpID = strEmpID.Replace("-", "")
                                        If strEmpID.Trim.Length < 7 Then
                                            .EmpID = strEmpID.PadLeft(6, "0")
                                        Else
                                            .EmpID = strEmpID.PadLeft(9, "0")
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Case "FirstName"
                                    Try
                                        ' This field and the ones below are copied as cell text;
                                        ' an error on a cell is swallowed and leaves that property
                                        ' unset without dropping the row.
                                        .FirstName = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "MiddleName"
                                    Try
                                        .MiddleName = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "LastName"
                                    Try
                                        .LastName = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Suffix"
                                    Try
                                        .Suffix = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "SSN"
                                    Try
                                        .SSN = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "BirthDate"
                                    Try
                                        .DateOfBirth = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Jan"
                                    Try
                                        ' The twelve month flags are copied as the cell text with
                                        ' no conversion or check.
                                        .JanFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Feb"
                                    Try
                                        .FebFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Mar"
                                    Try
                                        .MarFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Apr"
                                    Try
                                        .AprFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "May"
                                    Try
                                        .MayFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Jun"
                                    Try
                                        .JunFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Jul"
                                    Try
                                        .JulFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Aug"
                                    Try
                                        .AugFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Sep"
                                    Try
                                        .SepFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Oct"
                                    Try
                                        .OctFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Nov"
                                    Try
                                        .NovFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                                Case "Dec"
                                    Try
                                        .DecFlag = grdMain.GetCellValue(intColCounter, icount).ToString
                                    Catch ex As Exception
                                    End Try
                            End Select
                        Next
                    End With

                    'Add line
                    .AddLineToDataTable(objDataLine)
                Next
            Catch ex As Exception
                ' Any error not caught per cell stops the check before the server call, with no
                ' message to the user.
                EnableDisableMenu()
                Exit Sub
            End Try
        End With

        ' Set by any row-level validation error, a failure while reading results, or a failed
        ' server call.
        Dim blnErrors As Boolean = False

        'send server call
        If GlobalServerCalls.UpdateUploadData(objCoveredTable) = True Then
            'Populate grid
            Try
                Dim intRowCounter As Integer
                For intRowCounter = 0 To grdMain.RowCount - 1
                    ' Column 2 is read by position as the employee ID, and the raw cell text is
                    ' used, so a row only matches when that text equals the EmpID held in the
                    ' returned table.
                    Dim strName As String = grdMain.GetCellValue(2, intRowCounter).ToString 'employee id
                    ' Single quotes are doubled for the DataTable.Select filter, e.g. O'Neil
                    ' becomes O''Neil, so the quote does not end the string.
                    Dim drow() As DataRow = objCoveredTable.RetDetailTable.Select("EmpID='" & strName.Replace("'", "''") & "'")
                    ' A row with no match keeps its previous Status and does not count as an
                    ' error. If several result rows share an ID, the first one's message is used
                    ' for every grid row with that ID.
                    If drow.Length <> 0 Then
                        ' Only the exact text "Validate OK" after trimming counts as success; any
                        ' other message is shown in the Status column and marks the batch as
                        ' having errors.
                        If drow(0)("ErrorMessages").ToString.Trim = "Validate OK" Then
                            grdMain.SetCellValue(0, intRowCounter, "Verified")
                        Else
                            grdMain.SetCellValue(0, intRowCounter, drow(0)("ErrorMessages").ToString)
                            blnErrors = True
                        End If
                    End If
                Next
            Catch ex As Exception
                ' An error while writing results marks the batch unverified even if the server
                ' accepted it.
                blnErrors = True
            End Try
        Else
            ' A False return from the server call is recorded apart from row errors in
            ' _BooServerError.
            _BooServerError = True
            blnErrors = True
        End If

        If blnErrors = False Then
            ' Data counts as verified only when the call succeeded and every matched row came back
            ' "Validate OK".
            _booDataVerified = True
        End If

        EnableDisableMenu()

    End Sub

    Private Sub BulkImport()
        ' Any mode other than Normal, not only one named covered mode, goes to BulkImportCovered.
        Select Case _ImportMode
            Case ImportMode.Normal
                BulkImportNormal()
            Case Else
                BulkImportCovered()
        End Select
    End Sub

    Private Sub BulkImportNormal()
        Dim objColumn As DataGridViewTextBoxColumn
        Dim intCols As Integer
        Dim intImportColCounter As Integer

        ' A new import voids any earlier verify and save, so both must be redone.
        _booDataVerified = False
        _booDataSaved = False

        'Find the number of columns
        intCols = 0
        ' Counts the fields expected per import record as the visible columns other than Status,
        ' e.g. eight visible columns including Status give seven.
        Try
            For Each objColumn In grdMain.Columns
                If objColumn.Visible = True Then
                    If objColumn.Name <> "Status" Then
                        intCols = intCols + 1
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

        ' Import index kept apart from the grid index, since hidden and Status columns are
        ' skipped; it starts at -1 and is raised before use, so the first import column is 0.
        intImportColCounter = -1

        With grdMain
            ' The append and remove-header choices from the previous import are restored before
            ' the user imports again.
            .ImportAppendData = SavedImportAppendData
            .ImportRemoveHeader = SavedImportRemoveHeader
            ' Records are read as delimited fields, not fixed-length lines.
            .ImportAllowFixedLengthFile = False
            .ImportColumns = intCols
            .ImportReturnFixedLengthFileRow = False

            Try
                For Each objColumn In grdMain.Columns
                    If objColumn.Visible = True Then
                        If objColumn.Name <> "Status" Then
                            intImportColCounter = intImportColCounter + 1
                            .ImportColumnDataName(intImportColCounter) = objColumn.Name
                            ' Every field is accepted as any characters; only the length and
                            ' required rules set below limit it.
                            .ImportColumnType(intImportColCounter) = TELTANORSystem.GUI.Controls.TELTANORGridNET.ColumnImportType.AnyChar
                            .ImportColumnHeader(intImportColCounter) = objColumn.HeaderText

                            ' District allows 3 characters, EmpID 11 (room for a dashed nine-digit
                            ' value such as "123-45-6789") and the three month fields 2, all
                            ' required. Other names are matched by substring in the order written,
                            ' so the first match wins, and a name matching none gets no length or
                            ' required setting.
                            Select Case objColumn.Name
                                Case "District"
                                    .ImportColumnMaxLen(intImportColCounter) = 3
                                    .ImportColumnRequired(intImportColCounter) = True
                                Case "EmpID"
                                    .ImportColumnMaxLen(intImportColCounter) = 11
                                    .ImportColumnRequired(intImportColCounter) = True
                                Case "PlanStart"
                                    .ImportColumnMaxLen(intImportColCounter) = 2
                                    .ImportColumnRequired(intImportColCounter) = True
                                Case "StartMonth"
                                    .ImportColumnMaxLen(intImportColCounter) = 2
                                    .ImportColumnRequired(intImportColCounter) = True
                                Case "EndMonth"
                                    .ImportColumnMaxLen(intImportColCounter) = 2
                                    .ImportColumnRequired(intImportColCounter) = True
                                Case Else
                                    If objColumn.Name.IndexOf("Data14") <> -1 Then
                                        .ImportColumnMaxLen(intImportColCounter) = 2
                                        .ImportColumnRequired(intImportColCounter) = False
                                    ElseIf objColumn.Name.IndexOf("Data15") <> -1 Then
                                        .ImportColumnMaxLen(intImportColCounter) = 15
                                        .ImportColumnRequired(intImportColCounter) = False
                                    ElseIf objColumn.Name.IndexOf("BenFTE") <> -1 Then
                                        .ImportColumnMaxLen(intImportColCounter) = 10
                                        .ImportColumnRequired(intImportColCounter) = False
                                    ElseIf objColumn.Name.IndexOf("Data16") <> -1 Then
                                        .ImportColumnMaxLen(intImportColCounter) = 2
                                        .ImportColumnRequired(intImportColCounter) = False
                                    ElseIf objColumn.Name.IndexOf("Data17") <> -1 Then
                                        .ImportColumnMaxLen(intImportColCounter) = 5
                                        .ImportColumnRequired(intImportColCounter) = False
                                    End If
                            End Select
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        End With

        ' Rows are added only when the user import reports True; otherwise the grid is left as it
        ' was.
        If grdMain.ImportUserData = True Then
            Dim intNum As Integer = 0
            Dim intColCounter As Integer

            'find the current number of rows
            Try
                ' Existing rows are counted before any are added, so imported row irow lands at
                ' grid row irow + intNum, e.g. with 5 rows already present, three imported rows
                ' become rows 5, 6 and 7.
                intNum = grdMain.RowCount
            Catch ex As Exception

            End Try

            Try
                With grdMain
                    ' One grid row is appended for each imported record before its cells are set.
                    For irow As Integer = 0 To .ImportRows - 1
                        .AddRow()

                        'Loop through each column
                        intColCounter = -1
                        ' This counter covers every grid column, hidden and Status included,
                        ' because SetCellValue takes the grid index while ImportGetCellData looks
                        ' the field up by column name.
                        For Each objColumn In grdMain.Columns
                            intColCounter += 1

                            If objColumn.Visible = True Then
                                If objColumn.Name <> "Status" Then
                                    ' An error on one cell is swallowed, leaving that cell empty,
                                    ' and the import moves on to the next column.
                                    Try
                                        Select Case objColumn.Name
                                            Case "District"
                                                ' The district is padded to three digits, e.g. "7"
                                                ' becomes "007".
                                                .SetCellValue(intColCounter, irow + intNum, .ImportGetCellData(irow, objColumn.Name).PadLeft(3, "0"))
                                            Case "EmpID"
                                                ' The EmpID gets the same dash removal and six- or
                                                ' nine-digit padding as in VerifyCovered.
                                                Dim strSSN As String = .ImportGetCellData(irow, objColumn.Name)
                                                strSSN = strSSN.Replace("-", "")
                                                If strSSN.Trim.Length < 7 Then
                                                    strSSN = strSSN.PadLeft(6, "0")
                                                Else
                                                    strSSN = strSSN.PadLeft(9, "0")
                                                End If
                                                .SetCellValue(intColCounter, irow + intNum, strSSN)
                                            Case "PlanStart"
                                                ' The month fields are padded to two digits, e.g.
                                                ' "3" becomes "03".
                                                .SetCellValue(intColCounter, irow + intNum, .ImportGetCellData(irow, objColumn.Name).PadLeft(2, "0"))
                                            Case "StartMonth"
                                                .SetCellValue(intColCounter, irow + intNum, .ImportGetCellData(irow, objColumn.Name).PadLeft(2, "0"))
                                            Case "EndMonth"
                                                .SetCellValue(intColCounter, irow + intNum, .ImportGetCellData(irow, objColumn.Name).PadLeft(2, "0"))
                                            Case Else
                                                ' The remaining named columns are copied as read,
                                                ' using the same substring order as the settings
                                                ' above; a visible column matching none of them gets
                                                ' no value.
                                                If objColumn.Name.IndexOf("Data14") <> -1 Then
                                                    .SetCellValue(intColCounter, irow + intNum, .ImportGetCellData(irow, objColumn.Name))
                                                ElseIf objColumn.Name.IndexOf("Data15") <> -1 Then
                                                    .SetCellValue(intColCounter, irow + intNum, .ImportGetCellData(irow, objColumn.Name))
                                                ElseIf objColumn.Name.IndexOf("BenFTE") <> -1 Then
                                                    .SetCellValue(intColCounter, irow + intNum, .ImportGetCellData(irow, objColumn.Name))
                                                ElseIf objColumn.Name.IndexOf("Data16") <> -1 Then
                                                    .SetCellValue(intColCounter, irow + intNum, .ImportGetCellData(irow, objColumn.Name))
                                                ElseIf objColumn.Name.IndexOf("Data17") <> -1 Then
                                                    .SetCellValue(intColCounter, irow + intNum, .ImportGetCellData(irow, objColumn.Name))
                                                End If
                                        End Select
                                    Catch ex As Exception

                                    End Try
                                End If
                            End If
                        Next
                    Next
                End With
            Catch ex As Exception
            End Try
        End If

        ' The user's append and header choices are saved here and restored at the start of the
        ' next import.
        SavedImportAppendData = grdMain.ImportAppendData
        SavedImportRemoveHeader = grdMain.ImportRemoveHeader

        'Enable/disable menu options
        EnableDisableMenu()
    End Sub

End Class
