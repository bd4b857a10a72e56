' Builds the month grid for this form, fills the lookup tables behind its flag combo boxes and two
' grid drop-down columns, and writes the edited record back through Update1095CData.
' FormatMainGrid ties each column to a same-named field through DataPropertyName, so bound
' MonthData rows appear in those columns. SaveData reads SelectedValue from each combo that
' LoadComboBoxes fills, so the combos must be loaded before a save; an unloaded combo makes
' SaveData fail and return False. State shared across the methods is currInfo, Mode,
' _CurrentEmployee, _GlobalYear, _SaveClose and the column fields such as _MVCFlagCol, which both
' grid formatting and combo loading configure.
Option Strict Off

Imports System.Windows.Forms
Imports TELTANORSystem.TELTANORNetBase.Employee
Imports FenvaZo.GlobalServerCalls
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls

Partial Public Class frmOP09
    Inherits System.Windows.Forms.Form

#Region "Private Variables"

#End Region

#Region "Overrides Methods"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Columns are added in a fixed order and each new column is then named through its index (1 to
    ''' 8), which holds only while Month sits at index 0 and no other columns exist; reordering the
    ''' Add calls would put names and headers on the wrong columns.
    ''' </summary>
    Private Sub FormatMainGrid()

        With grdMain
            ' With auto generation off, binding a table shows only the nine columns built here,
            ' whatever other fields the table holds.
            .AutoGenerateColumns = False
            .AutoTabInReadOnlyCell = True

            ' The last argument is the GDI character set byte, passed as 0; both fonts are the
            ' same monospaced face so header and cell text line up.
            .GridFont = New Drawing.Font("Courier New", 9, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New Drawing.Font("Courier New", 9, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

            .Editable = True
            .ReadOnly = False
            .AllowUserToOrderColumns = True
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            ' Month is the only column created from plain text here and is read-only, so the user
            ' edits the other eight but cannot change which month a row belongs to.
            .Columns.Add("Month", "Month")
            .Columns("Month").HeaderText = "Month"
            .Columns("Month").Width = 50
            .Columns("Month").ReadOnly = True
            .Columns("Month").Visible = True
            .Columns("Month").SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns("Month").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Month").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' DataPropertyName links this column to the field of the same name in whatever table
            ' is bound to the grid; a mismatch leaves the column empty.
            .Columns("Month").DataPropertyName = "Month"

            ' The form's prebuilt column field is added as is; index 1 is right only because Month
            ' was added first.
            .Columns.Add(_OfferOfCoverageCol)
            .Columns(1).Name = "OfferOfCoverage"
            .Columns(1).HeaderText = "Offer Of Coverage"
            .Columns("OfferOfCoverage").Width = 80
            .Columns("OfferOfCoverage").ReadOnly = False
            .Columns("OfferOfCoverage").Visible = True
            .Columns("OfferOfCoverage").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("OfferOfCoverage").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("OfferOfCoverage").DataPropertyName = "OfferOfCoverage"
            .Columns("OfferOfCoverage").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_SafeHarborCol)
            .Columns(2).Name = "SafeHarbor"
            .Columns(2).HeaderText = "Safe Harbor"
            .Columns("SafeHarbor").Width = 100
            .Columns("SafeHarbor").ReadOnly = False
            .Columns("SafeHarbor").Visible = True
            .Columns("SafeHarbor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("SafeHarbor").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("SafeHarbor").DataPropertyName = "SafeHarbor"
            .Columns("SafeHarbor").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_AmountCol)
            .Columns(3).Name = "Amount"
            .Columns(3).HeaderText = "Amount"
            .Columns("Amount").Width = 120
            .Columns("Amount").ReadOnly = False
            .Columns("Amount").Visible = True
            .Columns("Amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Amount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Amount").DataPropertyName = "Amount"
            .Columns("Amount").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_BenefitTableCol)
            .Columns(4).Name = "BenefitTable"
            .Columns(4).HeaderText = "Benefit Table"
            .Columns("BenefitTable").Width = 120
            .Columns("BenefitTable").ReadOnly = False
            .Columns("BenefitTable").Visible = True
            .Columns("BenefitTable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("BenefitTable").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("BenefitTable").DataPropertyName = "BenefitTable"
            .Columns("BenefitTable").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_BenefitTableFTECol)
            .Columns(5).Name = "BenefitTableFTE"
            .Columns(5).HeaderText = "Benefit Table FTE"
            .Columns("BenefitTableFTE").Width = 120
            .Columns("BenefitTableFTE").ReadOnly = False
            .Columns("BenefitTableFTE").Visible = True
            .Columns("BenefitTableFTE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("BenefitTableFTE").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("BenefitTableFTE").DataPropertyName = "BenefitTableFTE"
            .Columns("BenefitTableFTE").SortMode = DataGridViewColumnSortMode.NotSortable

            ' This column's drop-down list is filled later by LoadComboBoxes, which sets its
            ' DataSource, so the grid can be formatted before the lists exist.
            .Columns.Add(_MVCFlagCol)
            .Columns(6).Name = "MVCFlag"
            .Columns(6).HeaderText = "MVC Flag"
            .Columns("MVCFlag").Width = 200
            .Columns("MVCFlag").ReadOnly = False
            .Columns("MVCFlag").Visible = True
            .Columns("MVCFlag").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MVCFlag").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MVCFlag").DataPropertyName = "MVCFlag"
            .Columns("MVCFlag").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_MonthFlagCol)
            .Columns(7).Name = "MonthFlag"
            .Columns(7).HeaderText = "Month Flag"
            .Columns("MonthFlag").Width = 100
            .Columns("MonthFlag").ReadOnly = False
            .Columns("MonthFlag").Visible = True
            .Columns("MonthFlag").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MonthFlag").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MonthFlag").DataPropertyName = "MonthFlag"
            .Columns("MonthFlag").SortMode = DataGridViewColumnSortMode.NotSortable

            .Columns.Add(_MonthZipCol)
            .Columns(8).Name = "MonthZip"
            .Columns(8).HeaderText = "Zip Code"
            .Columns("MonthZip").Width = 100
            .Columns("MonthZip").ReadOnly = False
            .Columns("MonthZip").Visible = True
            .Columns("MonthZip").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("MonthZip").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("MonthZip").DataPropertyName = "MonthZip"
            .Columns("MonthZip").SortMode = DataGridViewColumnSortMode.NotSortable
        End With

        ' Runs last so the stored layout under the key "frmOP09grid2" is applied to columns that
        ' already exist.
        TELTANORSystem.TELTANORNetBase.SaveCustomSettings.LoadGridSettings(grdMain, True, True, False, "frmOP09grid2")
    End Sub

    ''' <summary>
    ''' Each form combo gets a two-column String table (Value, Description) showing Description and
    ''' storing Value, which SaveData reads back as text. The grid's two drop-down columns get
    ''' Key/Description tables instead. Every section is wrapped in Try blocks that ignore errors,
    ''' so a failure leaves that list partly filled rather than stopping the form's load.
    ''' </summary>
    Private Sub LoadComboBoxes()

        'Form Flag

        Dim tableFlagForms As New DataTable("")
        Dim tmpNewRow As DataRow

        Try
            ' Clearing a freshly built table has no rows to remove; the columns added next are
            ' what the combo binds to.
            tableFlagForms.Clear()
            tableFlagForms.Columns.Add("Value", Type.GetType("System.String"))
            tableFlagForms.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception
            ' Ignore
        End Try

        Try
            tmpNewRow = tableFlagForms.NewRow
            ' A single space is the first entry and therefore index 0, the default selection once
            ' the table is bound.
            tmpNewRow.Item("Value") = " "
            tmpNewRow.Item("Description") = "Print form defined by district"
            tableFlagForms.Rows.Add(tmpNewRow)

            tmpNewRow = tableFlagForms.NewRow
            ' The integer is stored as the string "0" because the Value column is typed String, so
            ' SaveData later reads "0", not a number.
            tmpNewRow.Item("Value") = 0
            tmpNewRow.Item("Description") = "No form will be printed"
            tableFlagForms.Rows.Add(tmpNewRow)

            tmpNewRow = tableFlagForms.NewRow
            tmpNewRow.Item("Value") = 1
            tmpNewRow.Item("Description") = "Print 1095-C (I, II)"
            tableFlagForms.Rows.Add(tmpNewRow)

            tmpNewRow = tableFlagForms.NewRow
            tmpNewRow.Item("Value") = 2
            tmpNewRow.Item("Description") = "Print 1095-C (I, II, III)"
            tableFlagForms.Rows.Add(tmpNewRow)

            tmpNewRow = tableFlagForms.NewRow
            tmpNewRow.Item("Value") = 3
            tmpNewRow.Item("Description") = "Print 1095-B"
            tableFlagForms.Rows.Add(tmpNewRow)
        Catch ex As Exception
            ' Ignore
        End Try

        Try
            ' Binding happens after all rows are added, so the combo shows the complete list as
            ' soon as DataSource is set.
            cboFormFlag.DataSource = tableFlagForms
            cboFormFlag.DisplayMember = "Description"
            cboFormFlag.ValueMember = "Value"
        Catch ex As Exception
            ' Ignore
        Finally

        End Try

        ' Address Flag
        Dim tableAddressFlag As New DataTable("")
        Dim tmpAddressNewRow As DataRow

        Try
            tableAddressFlag.Clear()
            tableAddressFlag.Columns.Add("Value", Type.GetType("System.String"))
            tableAddressFlag.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception
            ' Ignore
        End Try

        Try
            tmpAddressNewRow = tableAddressFlag.NewRow
            ' Row order is significant: SaveData treats SelectedIndex 0 (this blank "Use 'MA'
            ' Address" row) as keep no address and blanks every address field, while index 1 ("O")
            ' or 2 ("F") saves the typed address.
            tmpAddressNewRow.Item("Value") = " "
            tmpAddressNewRow.Item("Description") = "Use 'MA' Address"
            tableAddressFlag.Rows.Add(tmpAddressNewRow)

            tmpAddressNewRow = tableAddressFlag.NewRow
            tmpAddressNewRow.Item("Value") = "O"
            tmpAddressNewRow.Item("Description") = "Override Address (US)"
            tableAddressFlag.Rows.Add(tmpAddressNewRow)

            tmpAddressNewRow = tableAddressFlag.NewRow
            tmpAddressNewRow.Item("Value") = "F"
            tmpAddressNewRow.Item("Description") = "Override Address (FA)"
            tableAddressFlag.Rows.Add(tmpAddressNewRow)
        Catch ex As Exception
            ' Ignore
        End Try

        Try
            cboAddressFlag.DataSource = tableAddressFlag
            cboAddressFlag.DisplayMember = "Description"
            cboAddressFlag.ValueMember = "Value"
        Catch ex As Exception
            ' Ignore
        Finally

        End Try

        ' Name Flag
        Dim tableNameFlag As New DataTable("")
        Dim tmpNameNewRow As DataRow

        Try
            tableNameFlag.Clear()
            tableNameFlag.Columns.Add("Value", Type.GetType("System.String"))
            tableNameFlag.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception
            ' Ignore
        End Try

        Try
            tmpNameNewRow = tableNameFlag.NewRow
            ' Blank value at index 0 again acts as the default; "O" is the only other choice.
            tmpNameNewRow.Item("Value") = " "
            tmpNameNewRow.Item("Description") = "Use 'MA' Name"
            tableNameFlag.Rows.Add(tmpNameNewRow)

            tmpNameNewRow = tableNameFlag.NewRow
            tmpNameNewRow.Item("Value") = "O"
            tmpNameNewRow.Item("Description") = "Override Name"
            tableNameFlag.Rows.Add(tmpNameNewRow)

            tmpNameNewRow = tableNameFlag.NewRow
        Catch ex As Exception
            ' Ignore
        End Try

        Try
            cboNameFlag.DataSource = tableNameFlag
            cboNameFlag.DisplayMember = "Description"
            cboNameFlag.ValueMember = "Value"
        Catch ex As Exception
            ' Ignore
        Finally

        End Try

        ' Policy Type
        Dim _tableUsage As New DataTable("")
        Dim tmpNewRowUsage As DataRow

        Try
            _tableUsage.Clear()
            _tableUsage.Columns.Add("Value", Type.GetType("System.String"))
            _tableUsage.Columns.Add("Description", Type.GetType("System.String"))
        Catch ex As Exception
            ' Ignore
        End Try

        Try
            tmpNewRowUsage = _tableUsage.NewRow
            ' Policy type codes are single letters; the blank first row is the default selection.
            tmpNewRowUsage.Item("Value") = " "
            tmpNewRowUsage.Item("Description") = "Use the District default value"
            _tableUsage.Rows.Add(tmpNewRowUsage)

            tmpNewRowUsage = _tableUsage.NewRow
            tmpNewRowUsage.Item("Value") = "B"
            tmpNewRowUsage.Item("Description") = "Employer-sponsored Coverage"
            _tableUsage.Rows.Add(tmpNewRowUsage)

            tmpNewRowUsage = _tableUsage.NewRow
            tmpNewRowUsage.Item("Value") = "C"
            tmpNewRowUsage.Item("Description") = "Government-sponsored Program"
            _tableUsage.Rows.Add(tmpNewRowUsage)

            tmpNewRowUsage = _tableUsage.NewRow
            tmpNewRowUsage.Item("Value") = "E"
            tmpNewRowUsage.Item("Description") = "Multiemployer Plan"
            _tableUsage.Rows.Add(tmpNewRowUsage)

            tmpNewRowUsage = _tableUsage.NewRow
            tmpNewRowUsage.Item("Value") = "F"
            tmpNewRowUsage.Item("Description") = "Other designated MEC"
            _tableUsage.Rows.Add(tmpNewRowUsage)

            tmpNewRowUsage = _tableUsage.NewRow
        Catch ex As Exception
            ' Ignore
        End Try

        Try
            cboPolicyType.DataSource = _tableUsage
            cboPolicyType.DisplayMember = "Description"
            cboPolicyType.ValueMember = "Value"
        Catch ex As Exception
            ' Ignore
        Finally

        End Try

        ' Grid drop-down for the MVCFlag field; unlike the form combos, its first row is "B", not
        ' blank. Values already in the bound MVCFlag field are matched against Key, so each stored
        ' code needs a row here to show a description.
        Dim tblMVCFlags As New DataTable
        Dim rowNew As DataRow
        With tblMVCFlags
            .Clear()
            .Columns.Add("Key", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))

            rowNew = .NewRow
            rowNew("Key") = "B"
            rowNew("Description") = "Blank Amount"
            .Rows.Add(rowNew)
            rowNew = .NewRow
            ' A single space, not an empty string, is the key for the combined choice, so a stored
            ' value must be exactly one space to match.
            rowNew("Key") = " "
            rowNew("Description") = "Benefit Table or Amount"
            .Rows.Add(rowNew)

            rowNew = .NewRow
            rowNew("Key") = "T"
            rowNew("Description") = "Benefit Table"
            .Rows.Add(rowNew)

            rowNew = .NewRow
            rowNew("Key") = "A"
            rowNew("Description") = "Amount"
            .Rows.Add(rowNew)
        End With

        ' ValueMember Key is what is written back to the bound cell; DisplayMember is only what
        ' the user sees.
        With _MVCFlagCol
            .DataSource = tblMVCFlags
            .ValueMember = "Key"
            .DisplayMember = "Description"
            .DropDownWidth = 100
        End With

        ' Month include/exclude list: a blank key means include and "X" means exclude. The rowNew
        ' variable from the MVC table is reused for these rows.
        Dim tbl As New DataTable
        With tbl
            .Clear()
            .Columns.Add("Key", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))

            rowNew = .NewRow
            rowNew("Key") = " "
            rowNew("Description") = "Include"
            .Rows.Add(rowNew)
            rowNew = .NewRow
            rowNew("Key") = "X"
            rowNew("Description") = "Exclude"
            .Rows.Add(rowNew)
        End With

        With _MonthFlagCol
            .DataSource = tbl
            .ValueMember = "Key"
            .DisplayMember = "Description"
            .DropDownWidth = 100
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when the delete or save reaches Update1095CData and succeeds. It returns
    ''' False in view mode, on failed verification, on a failed update (after showing DBError), or
    ''' on any exception, which is swallowed. The delete path sends currInfo with Delete mode and
    ''' never reads the controls.
    ''' </summary>
    Private Function SaveData(Optional ByVal IsDelete As Boolean = False) As Boolean
        Try
            ' Clears the status line first so an earlier success message is not left showing after
            ' a failed attempt.
            DisplayStatus("")

            ' View mode never writes, whether deleting or saving.
            If Mode = DATA_FORM_MODE.TELTANOR_VIEW Then
                Return False
            End If

            If IsDelete Then
                currInfo.UpdateMode = The1095CData.UploadMode.Delete
                If Not Update1095CData(currInfo) Then
                    MsgBox(currInfo.DBError)
                    Return False
                Else
                    DisplayStatus("Record was successfully deleted.")
                End If
            Else
                ' Commits the cell still in edit mode to its bound row; without it, the last value
                ' typed into the grid would be missing from MonthData.
                grdMain.EndEdit()

                ' AcceptChanges runs first, so the row states left by the helper on the next line
                ' are the only ones present when Update1095CData receives MonthData.
                currInfo.RecordData.MonthData.AcceptChanges()
                DataTableForceChangedRowsToUpdate(currInfo.RecordData.MonthData)
                ' Verification runs before UpdateMode is set, so a rejected save leaves UpdateMode
                ' unchanged.
                If Not VerifyData() Then Return False

                If Mode = DATA_FORM_MODE.TELTANOR_ADD Then
                    currInfo.UpdateMode = The1095CData.UploadMode.Add
                Else
                    currInfo.UpdateMode = The1095CData.UploadMode.Change
                End If

                With currInfo.RecordData

                    ' District, SSN and Year are filled from the current employee and global year
                    ' only when adding; in Change mode the values already in RecordData are kept,
                    ' so these key fields cannot be changed from this form.
                    If Mode = DATA_FORM_MODE.TELTANOR_ADD Then
                        .District = _CurrentEmployee.District
                        .SSN = _CurrentEmployee.SSN
                        .Year = _GlobalYear
                    End If

                    .LastName = txtLastName.Text.Trim
                    .FirstName = txtFirstName.Text.Trim
                    .MiddleName = txtMiddleName.Text.Trim
                    .Suffix = txtSuffix.Text.Trim

                    ' Depends on the Address Flag table order: index 0 (blank) clears all nine
                    ' address fields, while any override row saves both the US and foreign address
                    ' fields together.
                    If cboAddressFlag.SelectedIndex > 0 Then
                        .Address1 = txtAddres1.Text.Trim
                        .Address2 = txtAddres2.Text.Trim
                        .City = txtCity.Text.Trim
                        Try
                            ' SelectedValue is Nothing when no state is picked, so ToString throws
                            ' and the state is saved as an empty string. The outer Try means any
                            ' other failure skips the remaining address fields, leaving their
                            ' earlier values, and the save continues.
                            Try
                                .State = cboState.SelectedValue.ToString
                            Catch ex As Exception
                                .State = ""
                            End Try
                            .ZipCode = txtZIP.Text.Trim
                            .FAProvince = txtFAProvince.Text.Trim
                            .FAPostalCode = txtFAPostalCode.Text.Trim
                            Try
                                .FACountryCode = cboCountry.SelectedValue.ToString
                            Catch ex As Exception
                                .FACountryCode = ""
                            End Try
                            .FACountryName = Trim(txtCountryName.Text)
                        Catch ex As Exception

                        End Try
                    Else
                        .Address1 = String.Empty
                        .Address2 = String.Empty
                        .City = String.Empty
                        .State = String.Empty
                        .ZipCode = String.Empty
                        .FAProvince = String.Empty
                        .FAPostalCode = String.Empty
                        .FACountryCode = String.Empty
                        .FACountryName = String.Empty
                    End If
                    .ACASSN = txtACASSN.Text.Trim
                    ' These four reads are unguarded: a combo with no selection throws here, the
                    ' outer Catch returns False, and no message is shown.
                    .FormFlag = cboFormFlag.SelectedValue.ToString
                    .NameFlag = cboNameFlag.SelectedValue.ToString
                    .AddressFlag = cboAddressFlag.SelectedValue.ToString
                    .PolicyType = cboPolicyType.SelectedValue.ToString

                    ' Check boxes are saved as "Y" or a single space, matching the
                    ' blank-as-default convention of the combo values.
                    If chkOverrideSSN.Checked Then
                        .ACASSNFlag = "Y"
                    Else
                        .ACASSNFlag = " "
                    End If

                    If chkHoldFlag.Checked Then
                        .HoldFlag = "Y"
                    Else
                        .HoldFlag = " "
                    End If

                    ' Text such as "7" is assigned as is and relies on Option Strict Off for
                    ' conversion to PlanStart's type; empty or non-numeric text such as "abc"
                    ' saves 0.
                    If IsNumeric(txtPlanStart.Text.Trim) Then
                        .PlanStart = txtPlanStart.Text.Trim
                    Else
                        .PlanStart = 0
                    End If

                    ' On failure the database error text is shown and the form keeps what the user
                    ' typed, so the save can be retried.
                    If Not Update1095CData(currInfo) Then
                        MsgBox(currInfo.DBError)
                        Return False
                    Else
                        DisplayStatus("Record was successfully updated.")
                    End If

                End With
            End If

            ' Runs after both delete and save; when _SaveClose is set, DisplayData is skipped.
            If Not _SaveClose Then
                DisplayData()
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region


End Class
