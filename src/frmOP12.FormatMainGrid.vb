Imports System.Data.SqlClient
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Logic
Imports TELTANORSystem.Miscellaneous
Imports TELTANORSystem.Security
Imports FenvaZo.Objects.Codebooks
Imports QSSNETBase
Imports QSSNETControls
Imports TELTANORNetDatabases
Imports QSSNETShared
Imports System.ComponentModel

Partial Class frmOP12
	Inherits Form

	''' <summary>
	''' This rebuilds all columns of grdMain for the current _ImportMode and option controls. Call
	''' it again after any of those change, since the layout is fixed at the time of the call.
	''' </summary>
	Private Sub FormatMainGrid()
		' An exception anywhere below is caught silently. The grid then keeps only the columns
		' added before the failure, and the Finally block still runs.
		Try

			Dim intColCount As Integer

			' Only Normal gets the box layout. Covered falls to the Else branch and gets the
			' identity-and-month layout.
			If _ImportMode = ImportMode.Normal Then

				' Rebuilding the columns clears _booDataVerified, so verification has to be done
				' again for whatever is loaded into the new layout.
				_booDataVerified = False

				With grdMain
					' Columns.Add always appends to the end of the collection, so the grid has to
					' start empty here. Every index set in this branch counts from the first
					' column added after this clear.
					.ClearGrid()
					' Both layouts use the same fixed-width font for the cells and the headers.
					.GridFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
					' The header font is its own Font object with the same face, 9-point size,
					' style, unit and gdiCharSet of 0 as GridFont. To change the look, edit both
					' calls here and the matching pair in the other branch, or the layouts will
					' differ.
					.HeaderFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
					' Editable and ReadOnly are set on every rebuild, so whatever values the grid
					' held before the call do not carry into the new layout.
					.Editable = True
					' The grid itself is left writable, but every column added below is set
					' ReadOnly. That column setting is what stops cell edits in this layout.
					.ReadOnly = False

					'Row and column height width
					.RowHeadersWidth = 25
					' Resizing is disabled so the user cannot drag the row header away from the
					' 25-pixel width set above.
					.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

					'Configure the Alchemy Grid
					.SetUpColumns(0, 0)

					' intColCount must always equal the index of the column just added: it starts
					' at 0 for Status and is incremented before every later Columns.Add. This only
					' holds if the grid has no columns once ClearGrid and SetUpColumns(0, 0) have
					' run. If either call left a column behind, every index setter below would
					' configure the wrong column.
					intColCount = 0
					' The first argument is the column name, which stays fixed. The header passed
					' here is replaced by the HeaderText line that follows, so edit that line to
					' change what the user sees.
					.Columns.Add("Status", "Status")
					' At 250 pixels, Status is the widest column in every layout built here. No
					' other column is wider than 150.
					.Columns(intColCount).HeaderText = "Status"
					.Columns(intColCount).Width = 250
					.Columns(intColCount).ReadOnly = True
					' Status and EmpID are the only columns that are visible in every layout and
					' every option setting. District, Start Month, End Month and the BenFTE
					' columns can each be hidden.
					.Columns(intColCount).Visible = True
					' DefaultCellStyle and HeaderCell.Style are separate style objects, so cells
					' and header are each set to MiddleLeft. Setting only one would leave the
					' other at its own default alignment.
					.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' intColCount becomes 1, the index District receives from the Add that
					' follows.
					intColCount = intColCount + 1
					' District is always added, even when hidden, so EmpID stays at index 2 in
					' both layouts.
					.Columns.Add("District", "District")
					' Here the header text is identical to the column name, unlike EmpID and the
					' box columns, whose headers differ from their names.
					.Columns(intColCount).HeaderText = "District"
					.Columns(intColCount).Width = 70
					.Columns(intColCount).ReadOnly = True
					' Hidden is set first as the default. Every case the test below does not
					' accept, whether a Nothing selection or any value other than ALL, leaves
					' District present at 70 pixels but hidden.
					.Columns(intColCount).Visible = False
					' The IsNothing test guards the ToString call, because SelectedValue can be
					' Nothing when nothing is selected. In that case District stays hidden. It
					' becomes visible only when the selected value's text is exactly ALL.
					If IsNothing(cboDistricts.SelectedValue) = False Then
						' The whole text of the selected value is compared with the literal ALL.
						' For example, a selected value whose text is one district code fails the
						' test and District stays hidden, while ALL shows it.
						If cboDistricts.SelectedValue.ToString = "ALL" Then
							' In the Normal branch this is the only statement that can make
							' District visible.
							.Columns(intColCount).Visible = True
						End If
					End If
					' Alignment is set after the visibility test, so District gets the same
					' alignment whether or not it ends up visible.
					.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' intColCount becomes 2, so EmpID lands at index 2 as in the other layout.
					intColCount = intColCount + 1
					' Status, District and EmpID take indexes 0 to 2, with the same widths, in
					' both layouts.
					.Columns.Add("EmpID", "EmpID")
					' The header reads Employee ID, but the column name stays EmpID. Code that
					' finds this column by name must use EmpID.
					.Columns(intColCount).HeaderText = "Employee ID"
					' EmpID is 90 pixels wide in every layout, the same width as each box column.
					.Columns(intColCount).Width = 90
					.Columns(intColCount).ReadOnly = True
					.Columns(intColCount).Visible = True
					.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' intColCount becomes 3, giving Plan Start index 3 in this branch. In the
					' other branch index 3 is First Name, so any code that reads cells by index
					' must know which _ImportMode built the grid.
					intColCount = intColCount + 1
					' Plan Start is visible in both the narrow and the wide layout.
					.Columns.Add("PlanStart", "PlanStart")
					' The header says Plan Start Month while the name is PlanStart.
					.Columns(intColCount).HeaderText = "Plan Start Month"
					' At 50 pixels, Plan Start, Start Month and End Month are narrower than the
					' 90-pixel box columns.
					.Columns(intColCount).Width = 50
					.Columns(intColCount).ReadOnly = True
					.Columns(intColCount).Visible = True
					.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' intColCount becomes 4 for Start Month. End Month then takes 5.
					intColCount = intColCount + 1
					' As with Plan Start, the name StartMonth differs from the header text Start
					' Month set next, and lookups must use the name.
					.Columns.Add("StartMonth", "StartMonth")
					.Columns(intColCount).HeaderText = "Start Month"
					.Columns(intColCount).Width = 50
					.Columns(intColCount).ReadOnly = True
					' Start Month and End Month are always added, so the later indexes stay put,
					' but they are shown only in the narrow layout.
					If rdoNarrow.Checked = True Then
						' The narrow layout has a single set of box columns with Start Month and
						' End Month visible beside them. The wide layout has one set per month and
						' hides these two.
						.Columns(intColCount).Visible = True
					Else
						.Columns(intColCount).Visible = False
					End If
					.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' intColCount becomes 5 for End Month, the last column the narrow and wide
					' layouts share. From index 6 onward the two layouts differ.
					intColCount = intColCount + 1
					' EndMonth is named without a space, while its header text set next is End
					' Month.
					.Columns.Add("EndMonth", "EndMonth")
					.Columns(intColCount).HeaderText = "End Month"
					.Columns(intColCount).Width = 50
					.Columns(intColCount).ReadOnly = True
					' Same narrow-only rule as Start Month, so in the wide layout indexes 4 and 5
					' are present but never shown.
					If rdoNarrow.Checked = True Then
						.Columns(intColCount).Visible = True
					Else
						' Hiding rather than omitting keeps the wide month blocks starting at
						' index 6, the same index Data14 has in the narrow layout.
						.Columns(intColCount).Visible = False
					End If
					.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' The column set and order depend only on _ImportMode and rdoNarrow. The
					' narrow layout ends at index 10, giving 11 columns, and the wide layout ends
					' at 65. rdoNumeric changes only header text, and rdoBT2Column and
					' cboDistricts change only visibility, so those three never shift an index.
					If rdoNarrow.Checked = True Then
						'Narrow Matrix

						intColCount = intColCount + 1
						' In the narrow layout the box columns start at index 6, right after End
						' Month at 5.
						.Columns.Add("Data14", "Data14")
						' Data14 takes index 6. The narrow order Data14, Data15, BenFTE, Data16,
						' Data17 is repeated inside each wide month block, so a wide index equals
						' the narrow index plus 5 × (month − 1). For example, MarData16 is 9 + 5 ×
						' 2 = 19.
						.Columns(intColCount).HeaderText = "Box 14"
						' Every box column in both draft layouts is 90 pixels wide. The narrow
						' layout's total visible width is worked out at Data17.
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						' intColCount becomes 7 for Data15.
						intColCount = intColCount + 1
						.Columns.Add("Data15", "Data15")
						' Only the header text depends on rdoNumeric. The column name stays Data15
						' either way, so anything that looks the column up by name is unaffected.
						If rdoNumeric.Checked = True Then
							' With rdoNumeric checked the header ends in Value. In every other
							' state it ends in Benefit Table, because only that one control is
							' tested.
							.Columns(intColCount).HeaderText = "Box 15 Value"
						Else
							' The same two header endings are chosen for all twelve wide Data15
							' columns, so the narrow and wide layouts always agree on which
							' wording is shown.
							.Columns(intColCount).HeaderText = "Box 15 Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' BenFTE is added in every case and only hidden when rdoBT2Column is
						' unchecked. That way Data16 stays at index 9 and Data17 at 10 whatever
						' the option. Adding it conditionally would shift both columns.
						.Columns.Add("BenFTE", "BenFTE")
						' The header calls this column Box 15 Benefit FTE, but its name is BenFTE
						' and not a Data15 variant. A lookup by name must use BenFTE.
						.Columns(intColCount).HeaderText = "Box 15 Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						' Only rdoBT2Column decides this visibility. rdoNumeric, which picks the
						' Data15 header, is not consulted, so this code lets the two settings
						' combine in any way.
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						' This column is at index 9 in the narrow layout because BenFTE at 8 is
						' always present.
						intColCount = intColCount + 1
						.Columns.Add("Data16", "Data16")
						' Box 16 and Box 17 have fixed header text. Only Box 15 headers change
						' with rdoNumeric.
						.Columns(intColCount).HeaderText = "Box 16"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						' intColCount becomes 10, the final value in the narrow layout.
						intColCount = intColCount + 1
						' Data17 at index 10 is the last narrow column. The visible width is 250
						' Status + 90 EmpID + 3 × 50 month columns + 4 × 90 box columns = 850
						' pixels. Showing BenFTE adds 90 and showing District adds 70, for at most
						' 1010, plus the 25-pixel row header.
						.Columns.Add("Data17", "Data17")
						.Columns(intColCount).HeaderText = "Box 17"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
					Else
						'Wide Matrix
						intColCount = intColCount + 1
						' Wide column names are the three-letter month followed by the narrow
						' field name. For example, "Mar" & "Data15" gives MarData15 and "Dec" &
						' "BenFTE" gives DecBenFTE.
						.Columns.Add("JanData14", "JanData14")
						' JanData14 takes index 6, the same index as Data14 in the narrow layout,
						' because Start Month and End Month were added hidden rather than left
						' out.
						.Columns(intColCount).HeaderText = "Box 14 (Jan)"
						' To the left of the month blocks, only Status, EmpID, Plan Start and
						' optionally District can show: 250 + 90 + 50 = 390 pixels, or 460 with
						' District.
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' JanData15 takes index 7. Its header puts (Jan) between Box 15 and the
						' rdoNumeric ending, giving for example Box 15 (Jan) Value.
						.Columns.Add("JanData15", "JanData15")
						If rdoNumeric.Checked = True Then
							' Each wide Data15 column tests rdoNumeric separately. All twelve read
							' the same control during one call, so their headers always match one
							' another.
							.Columns(intColCount).HeaderText = "Box 15 (Jan) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Jan) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' JanBenFTE takes index 8, which is 6 + 2, the same as BenFTE in the
						' narrow layout.
						.Columns.Add("JanBenFTE", "JanBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Jan) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						' With every BenFTE column hidden, 48 of the 60 monthly columns show, at
						' 48 * 90 = 4320 pixels. With rdoBT2Column checked, all 60 show, at 5400
						' pixels, before the fixed columns on the left are counted.
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' JanData16 takes index 9. The block start 6 plus offset 3 gives the same
						' index as the narrow Data16.
						.Columns.Add("JanData16", "JanData16")
						.Columns(intColCount).HeaderText = "Box 16 (Jan)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' JanData17 takes index 10 and closes the January block of five columns at
						' indexes 6 to 10.
						.Columns.Add("JanData17", "JanData17")
						.Columns(intColCount).HeaderText = "Box 17 (Jan)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' The Feb block starts at index 11, that is, 6 + 5 * 1.
						.Columns.Add("FebData14", "FebData14")
						' Every block repeats the same five headers with its own three-letter
						' month in parentheses. Only that month text changes in both the names and
						' the headers.
						.Columns(intColCount).HeaderText = "Box 14 (Feb)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' FebData15 takes index 12, which is 7 + 5 × 1.
						.Columns.Add("FebData15", "FebData15")
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (Feb) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Feb) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' FebBenFTE at index 13 follows the same rdoBT2Column rule as JanBenFTE.
						' The BenFTE columns are the only monthly columns whose visibility changes
						' with an option. Data14, Data15, Data16 and Data17 are always shown.
						.Columns.Add("FebBenFTE", "FebBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Feb) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' FebData16 takes index 14 and FebData17 takes 15, ending February.
						.Columns.Add("FebData16", "FebData16")
						.Columns(intColCount).HeaderText = "Box 16 (Feb)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' FebData17 is the fifth and last column of its block, so the next Add
						' starts March.
						.Columns.Add("FebData17", "FebData17")
						.Columns(intColCount).HeaderText = "Box 17 (Feb)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' MarData14 starts the March block at index 16, which is 6 + 5 × 2. The
						' block runs to 20.
						.Columns.Add("MarData14", "MarData14")
						.Columns(intColCount).HeaderText = "Box 14 (Mar)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("MarData15", "MarData15")
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (Mar) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Mar) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' MarBenFTE is at index 18, the narrow BenFTE index 8 plus 5 × 2.
						.Columns.Add("MarBenFTE", "MarBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Mar) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("MarData16", "MarData16")
						.Columns(intColCount).HeaderText = "Box 16 (Mar)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("MarData17", "MarData17")
						.Columns(intColCount).HeaderText = "Box 17 (Mar)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' AprData14 starts April at index 21, which is 6 + 5 × 3. April runs to
						' 25.
						.Columns.Add("AprData14", "AprData14")
						.Columns(intColCount).HeaderText = "Box 14 (Apr)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("AprData15", "AprData15")
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (Apr) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Apr) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' AprBenFTE is index 23. Like every BenFTE column it is added even when it
						' will be hidden, so AprData16 stays at 24.
						.Columns.Add("AprBenFTE", "AprBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Apr) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' AprData16 is index 24, the narrow Data16 index 9 plus 5 × 3.
						.Columns.Add("AprData16", "AprData16")
						.Columns(intColCount).HeaderText = "Box 16 (Apr)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("AprData17", "AprData17")
						.Columns(intColCount).HeaderText = "Box 17 (Apr)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' May occupies indexes 26 to 30, starting at 6 + 5 × 4.
						.Columns.Add("MayData14", "MayData14")
						.Columns(intColCount).HeaderText = "Box 14 (May)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("MayData15", "MayData15")
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (May) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (May) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' MayBenFTE is index 28, shown only when rdoBT2Column is checked.
						.Columns.Add("MayBenFTE", "MayBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (May) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("MayData16", "MayData16")
						.Columns(intColCount).HeaderText = "Box 16 (May)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' MayData17 at index 30 ends May. The first five months account for 25 of
						' the 60 monthly columns.
						.Columns.Add("MayData17", "MayData17")
						.Columns(intColCount).HeaderText = "Box 17 (May)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' June occupies 31 to 35, so JunData15 is 32 and JunBenFTE is 33.
						.Columns.Add("JunData14", "JunData14")
						.Columns(intColCount).HeaderText = "Box 14 (Jun)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' JunData15 at index 32 takes the same rdoNumeric-dependent header ending
						' as every other Box 15 column.
						.Columns.Add("JunData15", "JunData15")
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (Jun) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Jun) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("JunBenFTE", "JunBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Jun) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("JunData16", "JunData16")
						.Columns(intColCount).HeaderText = "Box 16 (Jun)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("JunData17", "JunData17")
						.Columns(intColCount).HeaderText = "Box 17 (Jun)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' July, the seventh block, starts at 6 + 5 × 6 = 36 and runs to 40.
						.Columns.Add("JulData14", "JulData14")
						.Columns(intColCount).HeaderText = "Box 14 (Jul)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' JulData15 is index 37, which is 7 + 5 × 6.
						.Columns.Add("JulData15", "JulData15")
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (Jul) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Jul) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("JulBenFTE", "JulBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Jul) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("JulData16", "JulData16")
						.Columns(intColCount).HeaderText = "Box 16 (Jul)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("JulData17", "JulData17")
						.Columns(intColCount).HeaderText = "Box 17 (Jul)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' August occupies indexes 41 to 45.
						.Columns.Add("AugData14", "AugData14")
						.Columns(intColCount).HeaderText = "Box 14 (Aug)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("AugData15", "AugData15")
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (Aug) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Aug) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' AugBenFTE is index 43. Its 90 pixels count toward the 5400-pixel monthly
						' width only when rdoBT2Column is checked.
						.Columns.Add("AugBenFTE", "AugBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Aug) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("AugData16", "AugData16")
						.Columns(intColCount).HeaderText = "Box 16 (Aug)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("AugData17", "AugData17")
						.Columns(intColCount).HeaderText = "Box 17 (Aug)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' September occupies indexes 46 to 50.
						.Columns.Add("SepData14", "SepData14")
						.Columns(intColCount).HeaderText = "Box 14 (Sep)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("SepData15", "SepData15")
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (Sep) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Sep) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' SepBenFTE is index 48, the narrow index 8 plus 5 × 8.
						.Columns.Add("SepBenFTE", "SepBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Sep) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("SepData16", "SepData16")
						.Columns(intColCount).HeaderText = "Box 16 (Sep)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("SepData17", "SepData17")
						.Columns(intColCount).HeaderText = "Box 17 (Sep)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' October occupies indexes 51 to 55.
						.Columns.Add("OctData14", "OctData14")
						.Columns(intColCount).HeaderText = "Box 14 (Oct)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("OctData15", "OctData15")
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (Oct) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Oct) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' OctBenFTE is index 53.
						.Columns.Add("OctBenFTE", "OctBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Oct) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("OctData16", "OctData16")
						.Columns(intColCount).HeaderText = "Box 16 (Oct)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("OctData17", "OctData17")
						.Columns(intColCount).HeaderText = "Box 17 (Oct)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' November occupies indexes 56 to 60, the last block before December.
						.Columns.Add("NovData14", "NovData14")
						.Columns(intColCount).HeaderText = "Box 14 (Nov)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("NovData15", "NovData15")
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (Nov) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Nov) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' NovBenFTE is index 58.
						.Columns.Add("NovBenFTE", "NovBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Nov) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("NovData16", "NovData16")
						.Columns(intColCount).HeaderText = "Box 16 (Nov)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("NovData17", "NovData17")
						.Columns(intColCount).HeaderText = "Box 17 (Nov)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' The Dec block starts at index 61, that is, 6 + 5 * 11, and ends the grid
						' at index 65.
						.Columns.Add("DecData14", "DecData14")
						.Columns(intColCount).HeaderText = "Box 14 (Dec)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("DecData15", "DecData15")
						' DecData15 is index 62 and is the last of the twelve Box 15 headers set
						' from rdoNumeric.
						If rdoNumeric.Checked = True Then
							.Columns(intColCount).HeaderText = "Box 15 (Dec) Value"
						Else
							.Columns(intColCount).HeaderText = "Box 15 (Dec) Benefit Table"
						End If
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' DecBenFTE, at index 63, is the last of the twelve BenFTE columns, all of
						' which are shown or hidden together by rdoBT2Column.
						.Columns.Add("DecBenFTE", "DecBenFTE")
						.Columns(intColCount).HeaderText = "Box 15 (Dec) Benefit FTE"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						If rdoBT2Column.Checked = True Then
							.Columns(intColCount).Visible = True
						Else
							.Columns(intColCount).Visible = False
						End If
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						.Columns.Add("DecData16", "DecData16")
						.Columns(intColCount).HeaderText = "Box 16 (Dec)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

						intColCount = intColCount + 1
						' DecData17 at index 65 is the last column, so the wide layout holds 6
						' fixed columns plus 12 × 5 = 60 monthly ones, 66 in all. The visible
						' width is 390 + 5400 = 5790 pixels with BenFTE shown, or 390 + 4320 =
						' 4710 with it hidden, before District and the row header.
						.Columns.Add("DecData17", "DecData17")
						.Columns(intColCount).HeaderText = "Box 17 (Dec)"
						.Columns(intColCount).Width = 90
						.Columns(intColCount).ReadOnly = True
						.Columns(intColCount).Visible = True
						.Columns(intColCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
						.Columns(intColCount).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
					End If

				End With
			Else
				'Final Import (Additional Columns... No Box 14 or 15 Columns)
				_booDataVerified = False

				' The grid is cleared and restyled exactly as in the draft branch before the
				' columns are added.
				With grdMain
					' This branch runs for every _ImportMode other than Normal. It clears the grid
					' itself, so neither branch depends on the other having run first.
					.ClearGrid()
					' These are the same Courier New 9-point fonts as in the Normal branch. A font
					' change made in one branch must be repeated here to keep the layouts alike.
					.GridFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
					.HeaderFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
					' As in the Normal branch, the grid stays editable while each column below is
					' made ReadOnly.
					.Editable = True
					.ReadOnly = False

					'Row and column height width
					.RowHeadersWidth = 25
					' The 25-pixel row header is locked against resizing here as well, so it adds
					' the same 25 pixels to every layout's width.
					.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

					'Configure the Alchemy Grid
					.SetUpColumns(0, 0)

					' This branch uses literal indexes instead of a counter, so each literal must
					' match the order of the Columns.Add calls. Inserting or moving a column here
					' means renumbering every later index by hand. The draft branch avoids this by
					' using intColCount.
					.Columns.Add("Status", "Status")
					' Status is index 0 here too. Without a counter, each property call names its
					' index directly.
					.Columns(0).HeaderText = "Status"
					.Columns(0).Width = 250
					.Columns(0).ReadOnly = True
					.Columns(0).Visible = True
					.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' District is added at index 1 whether or not it will be shown, so EmpID and
					' everything after it keep fixed indexes.
					.Columns.Add("District", "District")
					.Columns(1).HeaderText = "District"
					.Columns(1).Width = 70
					.Columns(1).ReadOnly = True
					.Columns(1).Visible = False
					' This uses the same District rule as the draft layout: the column is hidden
					' unless the selected district is exactly ALL, and a Nothing selection keeps
					' it hidden.
					If IsNothing(cboDistricts.SelectedValue) = False Then
						If cboDistricts.SelectedValue.ToString = "ALL" Then
							' In this layout this is the only statement that can make District
							' visible.
							.Columns(1).Visible = True
						End If
					End If
					.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("EmpID", "EmpID")
					' EmpID is at index 2 with the header Employee ID, matching the draft layouts.
					' Indexes 0 to 2 therefore mean the same column in all three layouts.
					.Columns(2).HeaderText = "Employee ID"
					.Columns(2).Width = 90
					.Columns(2).ReadOnly = True
					.Columns(2).Visible = True
					.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' Indexes 3 to 8 hold the identity columns: First, Middle and Last Name,
					' Suffix, SSN and Birth Date. These exist only in this layout.
					.Columns.Add("FirstName", "FirstName")
					' First Name takes index 3, where the draft layouts have Plan Start. Code that
					' reads cells by index must pick the index set that matches _ImportMode.
					.Columns(3).HeaderText = "First Name"
					' The three name columns are 150 pixels each, the widest in this layout after
					' Status.
					.Columns(3).Width = 150
					.Columns(3).ReadOnly = True
					.Columns(3).Visible = True
					.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("MiddleName", "MiddleName")
					.Columns(4).HeaderText = "Middle Name"
					.Columns(4).Width = 150
					.Columns(4).ReadOnly = True
					.Columns(4).Visible = True
					.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("LastName", "LastName")
					.Columns(5).HeaderText = "Last Name"
					.Columns(5).Width = 150
					.Columns(5).ReadOnly = True
					.Columns(5).Visible = True
					.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("Suffix", "Suffix")
					' At 100 pixels, Suffix sits between the 90-pixel SSN and Birth Date columns
					' and the 150-pixel name columns.
					.Columns(6).HeaderText = "Suffix"
					.Columns(6).Width = 100
					.Columns(6).ReadOnly = True
					.Columns(6).Visible = True
					.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("SSN", "SSN")
					' SSN is index 7, and its name and header are both SSN.
					.Columns(7).HeaderText = "SSN"
					.Columns(7).Width = 90
					.Columns(7).ReadOnly = True
					.Columns(7).Visible = True
					.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(7).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("BirthDate", "BirthDate")
					' Birth Date at index 8 is the last identity column, and the month columns
					' start right after it.
					.Columns(8).HeaderText = "Birth Date"
					.Columns(8).Width = 90
					.Columns(8).ReadOnly = True
					.Columns(8).Visible = True
					.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(8).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' The month columns take indexes 9 to 20, so month m (1 to 12) is at index 8 +
					' m. For example, Jun is index 14. At 30 pixels each, the twelve months span
					' 360 pixels.
					.Columns.Add("Jan", "Jan")
					' The month columns are named with the bare three-letter month, without the
					' Data suffix of the wide layout. A lookup by name must use Jan here, not
					' JanData14.
					.Columns(9).HeaderText = "Jan"
					' At 30 pixels each, the month columns are the narrowest columns in any
					' layout, a third of the 90-pixel box columns.
					.Columns(9).Width = 30
					.Columns(9).ReadOnly = True
					.Columns(9).Visible = True
					.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(9).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("Feb", "Feb")
					.Columns(10).HeaderText = "Feb"
					.Columns(10).Width = 30
					.Columns(10).ReadOnly = True
					.Columns(10).Visible = True
					.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(10).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' Mar is index 11, which is 8 + 3.
					.Columns.Add("Mar", "Mar")
					.Columns(11).HeaderText = "Mar"
					.Columns(11).Width = 30
					.Columns(11).ReadOnly = True
					.Columns(11).Visible = True
					.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(11).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("Apr", "Apr")
					.Columns(12).HeaderText = "Apr"
					.Columns(12).Width = 30
					.Columns(12).ReadOnly = True
					.Columns(12).Visible = True
					.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(12).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("May", "May")
					' May, month 5, is index 13.
					.Columns(13).HeaderText = "May"
					.Columns(13).Width = 30
					.Columns(13).ReadOnly = True
					.Columns(13).Visible = True
					.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(13).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("Jun", "Jun")
					.Columns(14).HeaderText = "Jun"
					.Columns(14).Width = 30
					.Columns(14).ReadOnly = True
					.Columns(14).Visible = True
					.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(14).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("Jul", "Jul")
					' Jul is index 15, which is 8 + 7.
					.Columns(15).HeaderText = "Jul"
					.Columns(15).Width = 30
					.Columns(15).ReadOnly = True
					.Columns(15).Visible = True
					.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(15).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("Aug", "Aug")
					.Columns(16).HeaderText = "Aug"
					.Columns(16).Width = 30
					.Columns(16).ReadOnly = True
					.Columns(16).Visible = True
					.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(16).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("Sep", "Sep")
					' Sep is index 17, which is 8 + 9.
					.Columns(17).HeaderText = "Sep"
					.Columns(17).Width = 30
					.Columns(17).ReadOnly = True
					.Columns(17).Visible = True
					.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(17).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("Oct", "Oct")
					.Columns(18).HeaderText = "Oct"
					.Columns(18).Width = 30
					.Columns(18).ReadOnly = True
					.Columns(18).Visible = True
					.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(18).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					.Columns.Add("Nov", "Nov")
					' Nov is index 19, the second to last month column.
					.Columns(19).HeaderText = "Nov"
					.Columns(19).Width = 30
					.Columns(19).ReadOnly = True
					.Columns(19).Visible = True
					.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(19).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

					' Dec at index 20 is the last column, so this layout has 21 columns.
					.Columns.Add("Dec", "Dec")
					' With District hidden, this layout's visible width is 250 + 90 + 3 × 150 +
					' 100 + 90 + 90 + 12 × 30 = 1430 pixels. Showing District adds 70 for 1500,
					' and the 25-pixel row header comes on top.
					.Columns(20).HeaderText = "Dec"
					.Columns(20).Width = 30
					.Columns(20).ReadOnly = True
					.Columns(20).Visible = True
					.Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
					.Columns(20).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				End With
			End If

		Catch ex As Exception
			'Do Nothing
		Finally
			' This runs on every exit path, after either layout and also after a caught exception.
			EnableDisableMenu()
		End Try
	End Sub
End Class
