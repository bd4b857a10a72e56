' Imports a user-chosen file into the covered-employee grid and normalizes each value as it is
' copied into new grid rows. BulkImportCovered first describes the import layout to the grid from
' its visible columns other than Status, then runs the grid's import, then copies each imported
' row into a newly added grid row with per-column cleanup. CovertValueToDate turns loose date text
' into a short date string, or an empty string, for the BirthDate column. The append and
' remove-header options are restored from SavedImportAppendData and SavedImportRemoveHeader before
' the import and saved back afterwards, so the user's choices carry over to the next import.
Imports TELTANORSystem.GUI.Controls

Partial Public Class frmOP12
    Inherits Form

    Private Sub BulkImportCovered()

        ' Any import changes the grid, so earlier verification and save state no longer apply and
        ' both flags start over as False.
        _booDataVerified = False
        _booDataSaved = False
        Dim intColumns As Integer = 0
        ' Starts at -1 so the first increment in the layout loop gives import index 0.
        Dim intColumn As Integer = -1
        Try
            ' Counts the columns the import file must supply; an exception stops the count at
            ' whatever was reached.
            For Each objColumn As DataGridViewTextBoxColumn In grdMain.Columns
                If objColumn.Visible = True AndAlso objColumn.Name <> "Status" Then
                    intColumns += 1
                End If
            Next
        Catch ex As System.Exception

        End Try
        With grdMain
            .ImportAppendData = SavedImportAppendData
            .ImportRemoveHeader = SavedImportRemoveHeader
            .ImportAllowFixedLengthFile = False
            .ImportColumns = intColumns
            .ImportReturnFixedLengthFileRow = False
            Try
                ' Same filter and column order as the counting loop, so import indices 0 to
                ' intColumns-1 match the count. Every column is read as a string; named columns
                ' get their own length and required rules, and any other visible column is a
                ' one-character flag.
                For Each objColumn As DataGridViewTextBoxColumn In grdMain.Columns
                    If objColumn.Visible = True AndAlso objColumn.Name <> "Status" Then
                        intColumn += 1
                        .ImportColumnDataName(intColumn) = objColumn.Name
                        .ImportColumnType(intColumn) = TELTANORGridNET.ColumnImportType.IMPORT_COLUMN_TYPE_STRING
                        .ImportColumnHeader(intColumn) = objColumn.HeaderText
                        Select Case objColumn.Name
                            Case "District"
                                .ImportColumnMaxLen(intColumn) = 3
                                .ImportColumnRequired(intColumn) = True
                            Case "EmpID"
                                .ImportColumnMaxLen(intColumn) = 11
                                .ImportColumnRequired(intColumn) = True
                            Case "FirstName"
                                .ImportColumnMaxLen(intColumn) = 36
                                .ImportColumnRequired(intColumn) = True
                            Case "MiddleName"
                                .ImportColumnMaxLen(intColumn) = 36
                                .ImportColumnRequired(intColumn) = False
                            Case "LastName"
                                .ImportColumnMaxLen(intColumn) = 36
                                .ImportColumnRequired(intColumn) = True
                            Case "Suffix"
                                .ImportColumnMaxLen(intColumn) = 20
                                .ImportColumnRequired(intColumn) = False
                            Case "SSN"
                                .ImportColumnMaxLen(intColumn) = 11
                                .ImportColumnRequired(intColumn) = False
                            Case "BirthDate"
                                .ImportColumnMaxLen(intColumn) = 10
                                .ImportColumnRequired(intColumn) = False
                            Case Else
                                .ImportColumnMaxLen(intColumn) = 1
                                .ImportColumnRequired(intColumn) = False
                        End Select
                    End If
                Next
            Catch ex As System.Exception

            End Try
        End With

        ' Rows are copied only when the grid's import returns True.
        If grdMain.ImportUserData Then
            Dim intRow As Integer = 0
            Try
                ' Existing row count taken before rows are added, so import row i is written to
                ' grid row intRow + i; with 5 rows already present, import row 0 goes to row 5.
                intRow = grdMain.RowCount
            Catch ex As System.Exception

            End Try
            Try
                With grdMain
                    For intRowIndex As Integer = 0 To .ImportRows - 1
                        .AddRow()
                        intColumn = -1
                        For Each objColumn As DataGridViewTextBoxColumn In grdMain.Columns
                            ' This index counts every column, hidden ones and Status included,
                            ' because SetCellValue takes the grid column position while import
                            ' data is fetched by column name.
                            intColumn += 1
                            If objColumn.Visible = True AndAlso objColumn.Name <> "Status" Then
                                ' A failure on one cell leaves that cell unset and moves on to the
                                ' next column.
                                Try
                                    Select Case objColumn.Name
                                        Case "District"
                                            ' Short district codes are zero-filled to three
                                            ' characters, e.g. "7" becomes "007".
                                            .SetCellValue(intColumn, intRowIndex + intRow, .ImportGetCellData(intRowIndex, objColumn.Name).PadLeft(3, "0"c))
                                        Case "EmpID"
                                            Dim strEmpID As String = .ImportGetCellData(intRowIndex, objColumn.Name)
                                            strEmpID = strEmpID.Replace("-", "")
                                            ' The length test uses trimmed text but padding does
                                            ' not trim. Shorter IDs are padded to 6, longer ones
                                            ' to 9: "1234" becomes "001234"; "12-345-67" becomes
                                            ' "1234567", which has length 7 and becomes
                                            ' "001234567".
                                            If strEmpID.Trim.Length < 7 Then
                                                strEmpID = strEmpID.PadLeft(6, "0"c)
                                            Else
                                                strEmpID = strEmpID.PadLeft(9, "0"c)
                                            End If
                                            .SetCellValue(intColumn, intRowIndex + intRow, strEmpID)
                                        Case "FirstName"
                                            .SetCellValue(intColumn, intRowIndex + intRow, .ImportGetCellData(intRowIndex, objColumn.Name).Trim)
                                        Case "MiddleName"
                                            .SetCellValue(intColumn, intRowIndex + intRow, .ImportGetCellData(intRowIndex, objColumn.Name).Trim)
                                        Case "LastName"
                                            .SetCellValue(intColumn, intRowIndex + intRow, .ImportGetCellData(intRowIndex, objColumn.Name).Trim)
                                        Case "Suffix"
                                            .SetCellValue(intColumn, intRowIndex + intRow, .ImportGetCellData(intRowIndex, objColumn.Name).Trim)
                                        Case "SSN"
                                            Dim strSSN As String = .ImportGetCellData(intRowIndex, objColumn.Name)
                                            strSSN = strSSN.Replace("-", "")
                                            ' A blank SSN is left blank, so an optional empty
                                            ' value is not turned into zeros; "12-34-567" becomes
                                            ' "001234567".
                                            If strSSN.Trim <> "" Then
                                                strSSN = strSSN.PadLeft(9, "0"c)
                                            End If
                                            .SetCellValue(intColumn, intRowIndex + intRow, strSSN)
                                        Case "BirthDate"
                                            Try
                                                Dim strDate As String = .ImportGetCellData(intRowIndex, objColumn.Name)
                                                ' In Visual Basic a string compared with Nothing
                                                ' treats Nothing as "", so an empty cell also takes
                                                ' the Else branch.
                                                If strDate <> Nothing Then
                                                    ' The helper returns a culture short date or "";
                                                    ' CDate parses that text back under the same culture
                                                    ' before it is reformatted for the cell.
                                                    strDate = CovertValueToDate(strDate)

                                                    If strDate.Trim() <> "" Then
                                                        .SetCellValue(intColumn, intRowIndex + intRow, getMMDDYYYYDateFromDate(CDate(strDate)))
                                                    Else
                                                        .SetCellValue(intColumn, intRowIndex + intRow, "")
                                                    End If
                                                Else
                                                    .SetCellValue(intColumn, intRowIndex + intRow, "")
                                                End If
                                            Catch ex As System.Exception
                                                ' Any failure in parsing or formatting leaves the
                                                ' birth date empty, not the raw text.
                                                Dim strDate As String = ""
                                                .SetCellValue(intColumn, intRowIndex + intRow, strDate)
                                            End Try
                                        Case Else
                                            ' Only an exact "y" or "Y" with no surrounding spaces
                                            ' gives "Y"; anything else, blanks included, is stored
                                            ' as "N", which fits the one-character length set for
                                            ' these columns.
                                            If .ImportGetCellData(intRowIndex, objColumn.Name).ToUpper = "Y" Then
                                                .SetCellValue(intColumn, intRowIndex + intRow, "Y")
                                            Else
                                                .SetCellValue(intColumn, intRowIndex + intRow, "N")
                                            End If
                                    End Select
                                Catch ex As System.Exception

                                End Try
                            End If
                        Next
                    Next
                End With
            Catch ex As System.Exception
            End Try
        End If
        ' Kept so the next import starts with the options the user just chose.
        SavedImportAppendData = grdMain.ImportAppendData
        SavedImportRemoveHeader = grdMain.ImportRemoveHeader
        EnableDisableMenu()

    End Sub

    ''' <summary>
    ''' Text containing a slash is left to IsDate and CDate under the current culture. Text without
    ''' a slash is read as MMDDYY when it has 6 characters or MMDDYYYY when it has 8. Any other
    ''' length, or a date that cannot be built, returns "". The "d" format yields the current
    ''' culture's short date.
    ''' </summary>
    Private Function CovertValueToDate(ByVal pString As String) As String
        Dim strDate As String

        If InStr(pString, "/") > 0 Then
            Try
                If IsDate(pString) Then
                    strDate = CDate(pString).ToString("d")
                Else
                    strDate = ""

                End If
            Catch ex As System.Exception
                strDate = ""

            End Try

        Else
            ' For "031599", month is 03 and day is 15, and the two-digit year "99" is expanded by
            ' getFullYear.
            If pString.Length = 6 Then
                Dim srtDateValue As Date = Date.MinValue
                Try
                    ' Non-digit text makes CInt throw, and an impossible month or day makes the
                    ' Date constructor throw; both end in "".
                    srtDateValue = New Date(CInt(getFullYear(pString.Substring(4, 2))), CInt(pString.Substring(0, 2)), CInt(pString.Substring(2, 2)))
                Catch ex As Exception
                    strDate = ""
                    Return strDate
                End Try

                strDate = srtDateValue.ToString("d")
            ElseIf pString.Length = 8 Then
                Dim srtDateValue As Date = Date.MinValue
                Try
                    ' For "03151999" the year is 1999, the month 3 and the day 15; "13011999"
                    ' fails because there is no month 13.
                    srtDateValue = New Date(CInt(pString.Substring(4, 4)), CInt(pString.Substring(0, 2)), CInt(pString.Substring(2, 2)))
                Catch ex As Exception
                    strDate = ""
                    Return strDate
                End Try

                strDate = srtDateValue.ToString("d")
            Else
                strDate = ""
            End If
        End If

        Return strDate
    End Function

End Class
