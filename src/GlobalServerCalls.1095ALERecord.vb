' Holds one 1095 ALE record and converts it to and from a fixed-width text line of 749 characters,
' where every field sits at a set 1-based position read with Mid and written with the Mid
' statement. FromString parses a line into the public fields and arrays, then copies the twelve
' monthly flag and count values into the CountData table. ToString rebuilds the line from the
' scalar fields and arrays, but takes the monthly values from CountData rather than the arrays, so
' edits made through that table are what gets written. The constructor must run first because it
' creates CountData with its twelve month rows, which both conversions walk.
Imports System.Text

Partial Public NotInheritable Class GlobalServerCalls
	' A class for holding 1095 ALE information
	Partial Public Class The1095ALEData
		Partial Public Class The1095ALERecord
			''' <summary>
			''' Twenty one-character flags at positions 32 to 51 of the record line; VB array bounds
			''' are upper indexes, so (19) gives indexes 0 to 19.
			''' </summary>
			Public MiscFlags(19) As String
			Public FormatFlags(9) As String
			''' <summary>
			''' Six sets of twelve one-character monthly flags, stored back to back from position
			''' 442: set 1 covers 442 to 453, set 2 covers 454 to 465, and so on to set 6 ending at
			''' 513.
			''' </summary>
			Public T94MonthFlag1(11) As String
			Public T94MonthFlag2(11) As String
			Public T94MonthFlag3(11) As String
			Public T94MonthFlag4(11) As String
			Public T94MonthFlag5(11) As String
			Public T94MonthFlag6(11) As String
			''' <summary>
			''' Twelve six-digit monthly counts per array: the FE counts fill 514 to 585 and the TE
			''' counts fill 586 to 657, since 12 times 6 is 72 characters each.
			''' </summary>
			Public T94MonthCountFE(11) As Integer
			Public T94MonthCountTE(11) As Integer
			''' <summary>
			''' Four one-character process flags at 664 to 667, followed by four eight-character
			''' process dates at 668 to 699.
			''' </summary>
			Public ProcessFlag(3) As String
			Public ProcessDate(3) As String
			''' <summary>
			''' Sets every text field to an empty string and every number to zero, so ToString can
			''' pad them without meeting Nothing, then builds CountData.
			''' </summary>
			Public Sub New()
				Dim myRow As DataRow
				Dim myColumn As DataColumn

				District = 0
				Year = 0
				AuditID = ""
				AuditDate = ""
				AuditTime = ""
				For iCount As Integer = 0 To 19
					MiscFlags(iCount) = ""
				Next
				T94Name = ""
				ACAEIN = ""
				T94SigPin = ""
				T94SigTitle = ""
				T94SigDate = ""
				T94ContactPhone = ""
				T94ContactExt = ""
				ACALastName = ""
				ACAFirstName = ""
				ACAMiddleName = ""
				ACASuffix = ""
				ACAAddress1 = ""
				ACAAddress2 = ""
				ACACity = ""
				ACAState = ""
				ACAZipCode = ""
				For iCount As Integer = 0 To 9
					FormatFlags(iCount) = ""
				Next
				PlanStart = 0
				For iCount As Integer = 0 To 11
					T94MonthFlag1(iCount) = ""
					T94MonthFlag2(iCount) = ""
					T94MonthFlag3(iCount) = ""
					T94MonthFlag4(iCount) = ""
					T94MonthFlag5(iCount) = ""
					T94MonthFlag6(iCount) = ""
					T94MonthCountFE(iCount) = 0
					T94MonthCountTE(iCount) = 0
				Next
				T94Count1095C = 0
				For iCount As Integer = 0 To 3
					ProcessFlag(iCount) = ""
					ProcessDate(iCount) = ""
				Next
				AuthReceiptB = ""
				AuthSIDB = 0
				AuthReceiptC = ""
				AuthSIDC = 0
				LastReceiptB = ""
				LastSIDB = 0
				LastStatusB = ""
				LastReceiptC = ""
				LastSIDC = 0
				LastStatusC = ""
				' CountData holds one row per month with string columns for the six flags and both
				' counts; any failure while building it is swallowed, which leaves the table
				' partly built.
				Try
					CountData = New DataTable
					myColumn = New DataColumn()
					myColumn.ColumnName = "Month"
					myColumn.DataType = Type.GetType("System.String")
					myColumn.MaxLength = 50
					CountData.Columns.Add(myColumn)
					myColumn = New DataColumn()
					myColumn.ColumnName = "MonthFlag1"
					myColumn.DataType = Type.GetType("System.String")
					myColumn.MaxLength = 1
					CountData.Columns.Add(myColumn)
					myColumn = New DataColumn()
					myColumn.ColumnName = "MonthFlag2"
					myColumn.DataType = Type.GetType("System.String")
					myColumn.MaxLength = 1
					CountData.Columns.Add(myColumn)
					myColumn = New DataColumn()
					myColumn.ColumnName = "MonthFlag3"
					myColumn.DataType = Type.GetType("System.String")
					myColumn.MaxLength = 1
					CountData.Columns.Add(myColumn)
					myColumn = New DataColumn()
					myColumn.ColumnName = "MonthFlag4"
					myColumn.DataType = Type.GetType("System.String")
					myColumn.MaxLength = 1
					CountData.Columns.Add(myColumn)
					myColumn = New DataColumn()
					myColumn.ColumnName = "MonthFlag5"
					myColumn.DataType = Type.GetType("System.String")
					myColumn.MaxLength = 1
					CountData.Columns.Add(myColumn)
					myColumn = New DataColumn()
					myColumn.ColumnName = "MonthFlag6"
					myColumn.DataType = Type.GetType("System.String")
					myColumn.MaxLength = 1
					CountData.Columns.Add(myColumn)
					myColumn = New DataColumn()
					myColumn.ColumnName = "CountFE"
					myColumn.DataType = Type.GetType("System.String")
					myColumn.MaxLength = 6
					CountData.Columns.Add(myColumn)
					myColumn = New DataColumn()
					myColumn.ColumnName = "CountTE"
					myColumn.DataType = Type.GetType("System.String")
					myColumn.MaxLength = 6
					CountData.Columns.Add(myColumn)
					' Adds rows for months 1 to 12 in order, so row index 0 lines up with array
					' index 0 in FromString and with the first slot of each monthly block in
					' ToString; AcceptChanges marks each new row as unchanged.
					For CountMonth As Integer = 1 To 12
						myRow = CountData.NewRow
						myRow.Item("Month") = GetMonthName(CountMonth)
						CountData.Rows.Add(myRow)
						CountData.AcceptChanges()
					Next
				Catch ex As Exception
				End Try
			End Sub
			''' <summary>
			''' Joins the audit id, formatted date and formatted time with hyphens, for example id,
			''' date and time become "id-date-time"; an empty id or any exception gives "Not
			''' available" instead.
			''' </summary>
			Public Function CurrentAuditInfo() As String
				' Function to return the current audit information (id, date, time) for this record
				Dim AuditString As StringBuilder

				Try
					' Trim is called on AuditID, so a Nothing id throws and is caught below,
					' returning the same "Not available" text.
					If AuditID.Trim = "" Then
						Return "Not available"
					Else
						AuditString = New StringBuilder
						AuditString.Append(Trim(AuditID))
						AuditString.Append("-")
						AuditString.Append(FixDate(AuditDate))
						AuditString.Append("-")
						AuditString.Append(HPTimetoStrMulti(AuditTime, "HH:mm:ss"))
						Return AuditString.ToString
					End If
				Catch exAudit As Exception
					Return "Not available"
				End Try
			End Function
			''' <summary>
			''' Parses a record line into the fields at fixed 1-based offsets; Mid returns an empty
			''' string once the start is past the end of a short line, so missing trailing fields
			''' come back empty.
			''' </summary>
			Public Sub FromString(ByVal holdString As String)
				Dim FromStart As Integer
				Dim FromLength As Integer

				Try
					Try
						' Numeric fields are converted implicitly from text, and each has its own
						' Try so that a value that does not convert leaves the field as it was
						' while parsing goes on.
						District = Mid(holdString, 1, 3)
					Catch ex As Exception
					End Try
					Try
						Year = Mid(holdString, 4, 4)
					Catch ex As Exception
					End Try
					' Positions 8 to 31 hold the audit id, date and time, eight characters each.
					AuditID = Mid(holdString, 8, 8)
					AuditDate = Mid(holdString, 16, 8)
					AuditTime = Mid(holdString, 24, 8)
					FromStart = 32
					FromLength = 1
					' Reads twenty single characters one after another, moving FromStart forward
					' by FromLength each pass; the same cursor pattern handles every repeated
					' block below.
					For iCount As Integer = 0 To 19
						MiscFlags(iCount) = Mid(holdString, FromStart, FromLength)
						FromStart += FromLength
					Next
					T94Name = Mid(holdString, 52, 50)
					ACAEIN = Mid(holdString, 102, 10)
					T94SigPin = Mid(holdString, 112, 10)
					T94SigTitle = Mid(holdString, 122, 50)
					T94SigDate = Mid(holdString, 172, 8)
					T94ContactPhone = Mid(holdString, 180, 10)
					T94ContactExt = Mid(holdString, 190, 6)
					ACALastName = Mid(holdString, 196, 36)
					ACAFirstName = Mid(holdString, 232, 36)
					ACAMiddleName = Mid(holdString, 268, 36)
					ACASuffix = Mid(holdString, 304, 20)
					ACAAddress1 = Mid(holdString, 324, 36)
					ACAAddress2 = Mid(holdString, 360, 36)
					ACACity = Mid(holdString, 396, 22)
					ACAState = Mid(holdString, 418, 2)
					ACAZipCode = Mid(holdString, 420, 10)
					FromStart = 430
					FromLength = 1
					For iCount As Integer = 0 To 9
						FormatFlags(iCount) = Mid(holdString, FromStart, FromLength)
						FromStart += FromLength
					Next
					Try
						' PlanStart takes positions 440 and 441, right after the ten format flags
						' at 430 to 439.
						PlanStart = Mid(holdString, 440, 2)
					Catch ex As Exception
					End Try
					FromStart = 442
					FromLength = 1
					For iCount As Integer = 0 To 11
						T94MonthFlag1(iCount) = Mid(holdString, FromStart, FromLength)
						FromStart += FromLength
					Next
					FromStart = 454
					FromLength = 1
					For iCount As Integer = 0 To 11
						T94MonthFlag2(iCount) = Mid(holdString, FromStart, FromLength)
						FromStart += FromLength
					Next
					FromStart = 466
					FromLength = 1
					For iCount As Integer = 0 To 11
						T94MonthFlag3(iCount) = Mid(holdString, FromStart, FromLength)
						FromStart += FromLength
					Next
					FromStart = 478
					FromLength = 1
					For iCount As Integer = 0 To 11
						T94MonthFlag4(iCount) = Mid(holdString, FromStart, FromLength)
						FromStart += FromLength
					Next
					FromStart = 490
					FromLength = 1
					For iCount As Integer = 0 To 11
						T94MonthFlag5(iCount) = Mid(holdString, FromStart, FromLength)
						FromStart += FromLength
					Next
					FromStart = 502
					FromLength = 1
					For iCount As Integer = 0 To 11
						T94MonthFlag6(iCount) = Mid(holdString, FromStart, FromLength)
						FromStart += FromLength
					Next
					' Each monthly count is six characters, so month n starts at 514 + 6 × (n −
					' 1); for example month 3 reads 526 to 531.
					FromStart = 514
					FromLength = 6
					For iCount As Integer = 0 To 11
						Try
							T94MonthCountFE(iCount) = Mid(holdString, FromStart, FromLength)
						Catch ex As Exception
						End Try
						FromStart += FromLength
					Next
					FromStart = 586
					FromLength = 6
					For iCount As Integer = 0 To 11
						Try
							T94MonthCountTE(iCount) = Mid(holdString, FromStart, FromLength)
						Catch ex As Exception
						End Try
						FromStart += FromLength
					Next
					Try
						T94Count1095C = Mid(holdString, 658, 6)
					Catch ex As Exception
					End Try
					FromStart = 664
					FromLength = 1
					For iCount As Integer = 0 To 3
						ProcessFlag(iCount) = Mid(holdString, FromStart, FromLength)
						FromStart += FromLength
					Next
					FromStart = 668
					FromLength = 8
					For iCount As Integer = 0 To 3
						ProcessDate(iCount) = Mid(holdString, FromStart, FromLength)
						FromStart += FromLength
					Next
					' Due to a bug, for one of our states all '0's showed in the
					' receipt code for some records
					Try
						' A receipt area of exactly fifty "0" characters is replaced with spaces
						' before the receipt and SID fields are read; this changes only the local
						' copy of holdString, because the parameter is ByVal.
						If Mid(holdString, 700, 50) = "00000000000000000000000000000000000000000000000000" Then
							Mid(holdString, 700, 50) = Space(50)
						End If
					Catch ex As Exception
					End Try
					' The receipt area runs from 700 to 749: for B a ten-character receipt and a
					' two-digit SID, then the same for C, then the last receipt, SID and
					' one-character status for B and again for C.
					AuthReceiptB = Mid(holdString, 700, 10)
					Try
						AuthSIDB = Mid(holdString, 710, 2)
					Catch ex As Exception
					End Try
					AuthReceiptC = Mid(holdString, 712, 10)
					Try
						AuthSIDC = Mid(holdString, 722, 2)
					Catch ex As Exception
					End Try
					LastReceiptB = Mid(holdString, 724, 10)
					Try
						LastSIDB = Mid(holdString, 734, 2)
					Catch ex As Exception
					End Try
					LastStatusB = Mid(holdString, 736, 1)
					LastReceiptC = Mid(holdString, 737, 10)
					Try
						LastSIDC = Mid(holdString, 747, 2)
					Catch ex As Exception
					End Try
					LastStatusC = Mid(holdString, 749, 1)
				Catch ex As Exception
				End Try

				' Copies the parsed monthly arrays into CountData row by row, using iRow as the
				' array index, so ToString writes back what was just read.
				Try
					Dim iRow As Integer

					iRow = -1
					For Each oRow As DataRow In CountData.Rows
						iRow += 1
						oRow("MonthFlag1") = T94MonthFlag1(iRow)
						oRow("MonthFlag2") = T94MonthFlag2(iRow)
						oRow("MonthFlag3") = T94MonthFlag3(iRow)
						oRow("MonthFlag4") = T94MonthFlag4(iRow)
						oRow("MonthFlag5") = T94MonthFlag5(iRow)
						oRow("MonthFlag6") = T94MonthFlag6(iRow)
						oRow("CountFE") = T94MonthCountFE(iRow)
						oRow("CountTE") = T94MonthCountTE(iRow)
					Next
					CountData.AcceptChanges()
				Catch ex As Exception
				End Try
			End Sub
			''' <summary>
			''' Builds the 749-character line by overwriting slices of a blank buffer; the Mid
			''' statement never changes the buffer's length, and a value longer than its slot is cut
			''' to the slot width.
			''' </summary>
			Public Overrides Function ToString() As String
				Dim stringBuffer As String

				' The buffer starts as all spaces, so any field that is not written, such as
				' positions 8 to 31, stays blank in the output.
				stringBuffer = Space(749)
				Try
					' District is zero-padded on the left to three digits, so 7 becomes "007";
					' Year is space-padded on the right instead.
					Mid(stringBuffer, 1, 3) = District.ToString.PadLeft(3, "0"c)
					Mid(stringBuffer, 4, 4) = Year.ToString.PadRight(4, " "c)
					Dim ToStart As Integer = 32
					Dim ToLength As Integer = 1
					For iCount As Integer = 0 To 19
						Mid(stringBuffer, ToStart, ToLength) = MiscFlags(iCount).PadRight(ToLength, " "c)
						ToStart += ToLength
					Next
					Mid(stringBuffer, 52, 50) = T94Name.ToString.PadRight(50, " "c)
					Mid(stringBuffer, 102, 10) = ACAEIN.ToString.PadRight(10, " "c)
					Mid(stringBuffer, 112, 10) = T94SigPin.ToString.PadRight(10, " "c)
					Mid(stringBuffer, 122, 50) = T94SigTitle.ToString.PadRight(50, " "c)
					Mid(stringBuffer, 172, 8) = T94SigDate.ToString.PadRight(8, " "c)
					Mid(stringBuffer, 180, 10) = T94ContactPhone.ToString.PadRight(10, " "c)
					Mid(stringBuffer, 190, 6) = T94ContactExt.ToString.PadRight(6, " "c)
					Mid(stringBuffer, 196, 36) = ACALastName.ToString.PadRight(36, " "c)
					Mid(stringBuffer, 232, 36) = ACAFirstName.ToString.PadRight(36, " "c)
					Mid(stringBuffer, 268, 36) = ACAMiddleName.ToString.PadRight(36, " "c)
					Mid(stringBuffer, 304, 20) = ACASuffix.ToString.PadRight(20, " "c)
					Mid(stringBuffer, 324, 36) = ACAAddress1.ToString.PadRight(36, " "c)
					Mid(stringBuffer, 360, 36) = ACAAddress2.ToString.PadRight(36, " "c)
					Mid(stringBuffer, 396, 22) = ACACity.ToString.PadRight(22, " "c)
					Mid(stringBuffer, 418, 2) = ACAState.ToString.PadRight(2, " "c)
					Mid(stringBuffer, 420, 10) = ACAZipCode.ToString.PadRight(10, " "c)
					ToStart = 430
					ToLength = 1
					For iCount As Integer = 0 To 9
						Mid(stringBuffer, ToStart, ToLength) = FormatFlags(iCount).PadRight(ToLength, " "c)
						ToStart += ToLength
					Next
					' PlanStart becomes two zero-padded digits, so 4 becomes "04".
					Mid(stringBuffer, 440, 2) = PlanStart.ToString.PadLeft(2, "0"c)
					Try
						Dim ToStart1 As Integer = 442
						Dim ToLength1 As Integer = 1
						Dim ToStart2 As Integer = 454
						Dim ToLength2 As Integer = 1
						Dim ToStart3 As Integer = 466
						Dim ToLength3 As Integer = 1
						Dim ToStart4 As Integer = 478
						Dim ToLength4 As Integer = 1
						Dim ToStart5 As Integer = 490
						Dim ToLength5 As Integer = 1
						Dim ToStart6 As Integer = 502
						Dim ToLength6 As Integer = 1
						Dim ToStart7 As Integer = 514
						Dim ToLength7 As Integer = 6
						Dim ToStart8 As Integer = 586
						Dim ToLength8 As Integer = 6
						' Walks the CountData rows in order and keeps eight cursors, one per
						' monthly block, each moving by its field width after every row; a cell
						' that fails to convert is written as spaces for a flag or "000000" for a
						' count.
						For Each oRow As DataRow In CountData.Rows
							Try
								Mid(stringBuffer, ToStart1, ToLength1) = oRow("MonthFlag1").ToString.PadRight(ToLength1, " "c)
							Catch ex As Exception
								Mid(stringBuffer, ToStart1, ToLength1) = Space(ToLength1)
							End Try
							Try
								Mid(stringBuffer, ToStart2, ToLength2) = oRow("MonthFlag2").ToString.PadRight(ToLength2, " "c)
							Catch ex As Exception
								Mid(stringBuffer, ToStart2, ToLength2) = Space(ToLength2)
							End Try
							Try
								Mid(stringBuffer, ToStart3, ToLength3) = oRow("MonthFlag3").ToString.PadRight(ToLength3, " "c)
							Catch ex As Exception
								Mid(stringBuffer, ToStart3, ToLength3) = Space(ToLength3)
							End Try
							Try
								Mid(stringBuffer, ToStart4, ToLength4) = oRow("MonthFlag4").ToString.PadRight(ToLength4, " "c)
							Catch ex As Exception
								Mid(stringBuffer, ToStart4, ToLength4) = Space(ToLength4)
							End Try
							Try
								Mid(stringBuffer, ToStart5, ToLength5) = oRow("MonthFlag5").ToString.PadRight(ToLength5, " "c)
							Catch ex As Exception
								Mid(stringBuffer, ToStart5, ToLength5) = Space(ToLength5)
							End Try
							Try
								Mid(stringBuffer, ToStart6, ToLength6) = oRow("MonthFlag6").ToString.PadRight(ToLength6, " "c)
							Catch ex As Exception
								Mid(stringBuffer, ToStart6, ToLength6) = Space(ToLength6)
							End Try
							Try
								' Counts are zero-padded on the left, so a count of 42 is written
								' as "000042" in its six-character slot.
								Mid(stringBuffer, ToStart7, ToLength7) = oRow("CountFE").ToString.PadLeft(ToLength7, "0"c)
							Catch ex As Exception
								Mid(stringBuffer, ToStart7, ToLength7) = "000000"
							End Try
							Try
								Mid(stringBuffer, ToStart8, ToLength8) = oRow("CountTE").ToString.PadLeft(ToLength8, "0"c)
							Catch ex As Exception
								Mid(stringBuffer, ToStart8, ToLength8) = "000000"
							End Try
							ToStart1 += ToLength1
							ToStart2 += ToLength2
							ToStart3 += ToLength3
							ToStart4 += ToLength4
							ToStart5 += ToLength5
							ToStart6 += ToLength6
							ToStart7 += ToLength7
							ToStart8 += ToLength8
						Next
					Catch ex As Exception
					End Try
					' The 1095-C count fills 658 to 663, zero-padded like the monthly counts.
					Mid(stringBuffer, 658, 6) = T94Count1095C.ToString.PadLeft(6, "0"c)
					ToStart = 664
					ToLength = 1
					For iCount As Integer = 0 To 3
						Mid(stringBuffer, ToStart, ToLength) = ProcessFlag(iCount).PadRight(ToLength, " "c)
						ToStart += ToLength
					Next
					ToStart = 668
					ToLength = 8
					For iCount As Integer = 0 To 3
						Mid(stringBuffer, ToStart, ToLength) = ProcessDate(iCount).PadRight(ToLength, " "c)
						ToStart += ToLength
					Next
					' SIDs are zero-padded to two digits, while receipts and statuses are
					' space-padded on the right.
					Mid(stringBuffer, 700, 10) = AuthReceiptB.ToString.PadRight(10, " "c)
					Mid(stringBuffer, 710, 2) = AuthSIDB.ToString.PadLeft(2, "0"c)
					Mid(stringBuffer, 712, 10) = AuthReceiptC.ToString.PadRight(10, " "c)
					Mid(stringBuffer, 722, 2) = AuthSIDC.ToString.PadLeft(2, "0"c)
					Mid(stringBuffer, 724, 10) = LastReceiptB.ToString.PadRight(10, " "c)
					Mid(stringBuffer, 734, 2) = LastSIDB.ToString.PadLeft(2, "0"c)
					Mid(stringBuffer, 736, 1) = LastStatusB.ToString.PadRight(1, " "c)
					Mid(stringBuffer, 737, 10) = LastReceiptC.ToString.PadRight(10, " "c)
					Mid(stringBuffer, 747, 2) = LastSIDC.ToString.PadLeft(2, "0"c)
					Mid(stringBuffer, 749, 1) = LastStatusC.ToString.PadRight(1, " "c)
				Catch ex As Exception
				End Try
				' Because the outer Try swallows errors, a failure partway through returns the
				' line with only the fields written before the failure, and the rest left as
				' spaces.
				Return stringBuffer
			End Function
		End Class
		''' <summary>
		''' The three kinds of upload operation a caller can request.
		''' </summary>
		Public Enum UploadMode
			Add
			Change
			[Delete]
		End Enum
	End Class
	Public Class AddChangeDeleteInfo
		' Declared in full in GlobalServerCalls.CodeMasterfileData.vb (that one is built): Property Succeeded As Boolean
		' Property ServerResponse As String
		' Property UpdatedInfo As Object
	End Class
End Class
