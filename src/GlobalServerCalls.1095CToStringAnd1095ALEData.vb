' Builds fixed-width text records for 1095-C and ALE upload data, plus readable option and receipt
' labels for display. The1095CRecord.ToString writes each field into a 1009-character blank line
' at fixed 1-based columns using Mid statements, and steps through MonthData rows for the
' repeating monthly fields. The1095ALEData holds an upload mode, a The1095ALERecord and an empty
' string-typed MultiDistData table. Its ToString writes a 38-character header with district, year
' and a mode letter, then appends whatever RecordData.ToString returns. The label functions read
' receipt IDs, SIDs, statuses and flag letters from RecordData. The functions catch their own
' exceptions and return whatever text had been built before a failure.
Option Strict Off
Option Explicit On

Imports QSSNETBase.ModGlobals
Imports QSSNETBase.ModGlobalData
Imports QSSNETBase.clsAuditLogData
Imports TELTANORNetDatabases
Imports PRO = TELTANORNetDatabases.EFWPrimaryRoutines
Imports CON = TELTANORNetDatabases.EFWConstants
Imports BASE = QSSNETBase.ModGlobals
Imports System.Data
Imports QSSNETBase
Imports QSSNETShared

Partial Public NotInheritable Class GlobalServerCalls
    Inherits Object

    Partial Public Class The1095CData

        Partial Public Class The1095CRecord

            ''' <summary>
            ''' Builds the record by overwriting slices of a 1009-space string. A Mid statement
            ''' never changes the target's length, so the result is always 1009 characters. A value
            ''' longer than its slot keeps only its leading characters, and a shorter one is padded
            ''' before it is written.
            ''' </summary>
            Public Overrides Function ToString() As String
                Dim SpacedString As String
                ' Columns that no statement writes stay blank from this initial fill, for example
                ' 15, 20–43, 52–63, 508–531 and 949.
                SpacedString = Space(1009)
                Try
                    ' Mid positions are 1-based. District occupies columns 1–3 and is zero-filled
                    ' on the left, so district 7 is written as "007".
                    Mid(SpacedString, 1, 3) = District.ToString.PadLeft(3, "0")
                    Mid(SpacedString, 4, 2) = IDType.PadRight(2, " ")
                    ' SSN fills columns 6–14 and Year fills 16–19, so column 15 is left blank
                    ' between them.
                    Mid(SpacedString, 6, 9) = SSN.PadRight(9, " ")
                    Mid(SpacedString, 16, 4) = Year.ToString.PadRight(4, " ")
                    ' The single-character flags fill columns 44–51 one each. An empty flag
                    ' becomes one space through PadRight, so an empty value does not shift its
                    ' neighbours.
                    Mid(SpacedString, 44, 1) = FormFlag.PadRight(1, " ")
                    Mid(SpacedString, 45, 1) = NameFlag.PadRight(1, " ")
                    Mid(SpacedString, 46, 1) = AddressFlag.PadRight(1, " ")
                    Mid(SpacedString, 47, 1) = PrintFlag.PadRight(1, " ")
                    Mid(SpacedString, 48, 1) = ACASSNFlag.PadRight(1, " ")
                    Mid(SpacedString, 49, 1) = PolicyType.PadRight(1, " ")
                    Mid(SpacedString, 50, 1) = HoldFlag.PadRight(1, " ")
                    Mid(SpacedString, 51, 1) = IRSTransStatus.PadRight(1, " ")
                    ' ACASSN fills 64–73 and PlanStart fills 74–75. The first monthly offer slot
                    ' therefore begins at 76 with no gap.
                    Mid(SpacedString, 64, 10) = ACASSN.PadRight(10, " ")
                    ' PlanStart is zero-padded to two digits, so 3 is written as "03".
                    Mid(SpacedString, 74, 2) = PlanStart.ToString.PadLeft(2, "0")

                    Dim PosOffer As Integer
                    Dim LenOffer As Integer
                    Dim PosSafeHarbor As Integer
                    Dim LenSafeHarbor As Integer
                    Dim PosAmount As Integer
                    Dim LenAmount As Integer
                    Dim PosBenefitTable As Integer
                    Dim LenBenefitTable As Integer
                    Dim PosBenefitTableFTE As Integer
                    Dim LenBenefitTableFTE As Integer
                    Dim PosMVCFlag As Integer
                    Dim LenMVCFlag As Integer
                    Dim PosMonthFlag As Integer
                    Dim LenMonthFlag As Integer
                    Dim PosMonthZip As Integer
                    Dim LenMonthZip As Integer

                    ' This inner Try isolates the monthly block. If MonthData is Nothing or the
                    ' loop fails, the monthly columns stay blank, and the name, address and
                    ' process fields below are still written.
                    Try
                        ' Each monthly field has a start column and a width, and each later row
                        ' writes one width further right. The starts are spaced for twelve rows.
                        ' Twelve 2-character offers fill 76–99, ending where SafeHarbor starts at
                        ' 100. Twelve 12-character amounts fill 124–267, ending where BenefitTable
                        ' starts at 268.
                        PosOffer = 76
                        LenOffer = 2
                        PosSafeHarbor = 100
                        LenSafeHarbor = 2
                        PosAmount = 124
                        LenAmount = 12
                        ' Twelve 6-character BenefitTable slots fill 268–339 before the FTE slots
                        ' at 340. Twelve 12-character FTE slots fill 340–483 before the MVC flags
                        ' at 484, and twelve MVC flags fill 484–495 before the month flags at 496.
                        PosBenefitTable = 268
                        LenBenefitTable = 6
                        PosBenefitTableFTE = 340
                        LenBenefitTableFTE = 12
                        PosMVCFlag = 484
                        LenMVCFlag = 1
                        PosMonthFlag = 496
                        LenMonthFlag = 1
                        ' MonthZip starts at 950 with width 5, so twelve rows fill 950–1009, which
                        ' is the last column of the record.
                        PosMonthZip = 950
                        LenMonthZip = 5

                        Dim dr As DataRow
                        ' Rows are used in table order. The first row fills the first slot of
                        ' every monthly field, so the row order of MonthData decides which slot
                        ' each row's values land in.
                        For Each dr In MonthData.Rows
                            Try
                                ' Each field has its own Try, so a missing column or an
                                ' unconvertible value blanks only that one slot. A DBNull value
                                ' turns into an empty string and is padded to blanks.
                                Mid(SpacedString, PosOffer, LenOffer) = dr.Item("OfferOfCoverage").ToString.PadRight(LenOffer, " ")
                            Catch ex As Exception
                                Mid(SpacedString, PosOffer, LenOffer) = Space(LenOffer)
                            End Try
                            Try
                                Mid(SpacedString, PosSafeHarbor, LenSafeHarbor) = dr.Item("SafeHarbor").ToString.PadRight(LenSafeHarbor, " ")
                            Catch ex As Exception
                                Mid(SpacedString, PosSafeHarbor, LenSafeHarbor) = Space(LenSafeHarbor)
                            End Try
                            Try
                                ' Amount is right-aligned with leading spaces. A value whose text
                                ' is "125.50" becomes six spaces followed by the six characters.
                                ' BenefitTableFTE is aligned the same way, and the other monthly
                                ' fields are left-aligned.
                                Mid(SpacedString, PosAmount, LenAmount) = dr.Item("Amount").ToString.PadLeft(LenAmount, " ")
                            Catch ex As Exception
                                Mid(SpacedString, PosAmount, LenAmount) = Space(LenAmount)
                            End Try
                            Try
                                Mid(SpacedString, PosBenefitTable, LenBenefitTable) = dr.Item("BenefitTable").ToString.PadRight(LenBenefitTable, " ")
                            Catch ex As Exception
                                Mid(SpacedString, PosBenefitTable, LenBenefitTable) = Space(LenBenefitTable)
                            End Try
                            Try
                                Mid(SpacedString, PosBenefitTableFTE, LenBenefitTableFTE) = dr.Item("BenefitTableFTE").ToString.PadLeft(LenBenefitTableFTE, " ")
                            Catch ex As Exception
                                Mid(SpacedString, PosBenefitTableFTE, LenBenefitTableFTE) = Space(LenBenefitTableFTE)
                            End Try
                            Try
                                Mid(SpacedString, PosMVCFlag, LenMVCFlag) = dr.Item("MVCFlag").ToString.PadRight(LenMVCFlag, " ")
                            Catch ex As Exception
                                Mid(SpacedString, PosMVCFlag, LenMVCFlag) = Space(LenMVCFlag)
                            End Try
                            Try
                                Mid(SpacedString, PosMonthFlag, LenMonthFlag) = dr.Item("MonthFlag").ToString.PadRight(LenMonthFlag, " ")
                            Catch ex As Exception
                                Mid(SpacedString, PosMonthFlag, LenMonthFlag) = Space(LenMonthFlag)
                            End Try
                            Try
                                Mid(SpacedString, PosMonthZip, LenMonthZip) = dr.Item("MonthZip").ToString.PadRight(LenMonthZip, " ")
                            Catch ex As Exception
                                Mid(SpacedString, PosMonthZip, LenMonthZip) = Space(LenMonthZip)
                            End Try
                            ' Every position advances after each row, whether or not that row's
                            ' fields were written. This keeps all eight values from one row at the
                            ' same slot index.
                            PosOffer = PosOffer + LenOffer
                            PosSafeHarbor = PosSafeHarbor + LenSafeHarbor
                            PosAmount = PosAmount + LenAmount
                            PosBenefitTable = PosBenefitTable + LenBenefitTable
                            PosBenefitTableFTE = PosBenefitTableFTE + LenBenefitTableFTE
                            PosMVCFlag = PosMVCFlag + LenMVCFlag
                            PosMonthFlag = PosMonthFlag + LenMonthFlag
                            PosMonthZip = PosMonthZip + LenMonthZip
                        Next
                    Catch ex As Exception
                    End Try

                    ' The name and address block runs from 532 to 831, all left-aligned. A field
                    ' that is Nothing fails on PadRight here, and the outer Catch then returns the
                    ' record with every later column still blank.
                    Mid(SpacedString, 532, 36) = LastName.PadRight(36, " ")
                    Mid(SpacedString, 568, 36) = FirstName.PadRight(36, " ")
                    Mid(SpacedString, 604, 36) = MiddleName.PadRight(36, " ")
                    Mid(SpacedString, 640, 20) = Suffix.PadRight(20, " ")
                    Mid(SpacedString, 660, 36) = Address1.PadRight(36, " ")
                    Mid(SpacedString, 696, 36) = Address2.PadRight(36, " ")
                    Mid(SpacedString, 732, 22) = City.PadRight(22, " ")
                    Mid(SpacedString, 754, 2) = State.PadRight(2, " ")
                    Mid(SpacedString, 756, 10) = ZipCode.PadRight(10, " ")
                    Mid(SpacedString, 766, 36) = FAProvince.PadRight(36, " ")
                    Mid(SpacedString, 802, 30) = FAPostalCode.PadRight(30, " ")

                    Dim ProcessFlagPos As Integer = 832
                    Dim ProcessFlagLen As Integer = 1

                    ' ProcessFlag, ProcessDate and ProcessFMID are read at indices 0–3, so each
                    ' must have at least four elements. Otherwise the outer Catch ends the layout.
                    ' Four 1-character flags fill 832–835.
                    For i As Integer = 0 To 3
                        Mid(SpacedString, ProcessFlagPos, ProcessFlagLen) = ProcessFlag(i).PadRight(ProcessFlagLen, " ")
                        ProcessFlagPos = ProcessFlagPos + ProcessFlagLen
                    Next

                    ' Four 8-character dates fill 836–867, and the four 8-character IDs that
                    ' follow fill 868–899, ending right before the country code at 900.
                    Dim ProcessDatePos As Integer = 836
                    Dim ProcessDateLen As Integer = 8

                    For i As Integer = 0 To 3
                        Mid(SpacedString, ProcessDatePos, ProcessDateLen) = ProcessDate(i).PadRight(ProcessDateLen, " ")
                        ProcessDatePos = ProcessDatePos + ProcessDateLen
                    Next

                    Dim ProcessFMIDPos As Integer = 868
                    Dim ProcessFMIDLen As Integer = 8

                    For i As Integer = 0 To 3
                        Mid(SpacedString, ProcessFMIDPos, ProcessFMIDLen) = ProcessFMID(i).PadRight(ProcessFMIDLen, " ")
                        ProcessFMIDPos = ProcessFMIDPos + ProcessFMIDLen
                    Next

                    Mid(SpacedString, 900, 2) = FACountryCode.PadRight(2, " ")
                    Mid(SpacedString, 902, 30) = FACountryName.PadRight(30, " ")
                    ' EMReceipt fills 932–941. EMSID and EMRID are zero-filled, so 4 becomes "04"
                    ' in 942–943 and 123 becomes "00123" in 944–948.
                    Mid(SpacedString, 932, 10) = EMReceipt.PadRight(10, " ")
                    Mid(SpacedString, 942, 2) = EMSID.ToString.PadLeft(2, "0")
                    Mid(SpacedString, 944, 5) = EMRID.ToString.PadLeft(5, "0")

                Catch ex As Exception

                End Try
                ' This line is reached after any failure as well. The caller always gets a
                ' 1009-character string, and fields not yet written when the failure happened stay
                ' blank.
                Return SpacedString
            End Function
        End Class

        ''' <summary>
        ''' The1095ALEData.ToString writes these modes as a letter in column 18: Add is "A", Change
        ''' is "U" and Delete is "D".
        ''' </summary>
        ' Declared again in GlobalServerCalls.CoveredUploadAnd1095CData.vb (that one is built): Enum UploadMode
        '     Add = 0
        '     Change = 1
        '     Delete = 2
        ' End Enum

    End Class

    Partial Public Class The1095ALEData
        Public DBError As String
        ''' <summary>
        ''' The constructor sets this to Change, so a new instance's ToString writes "U" in column
        ''' 18 unless the caller picks another mode.
        ''' </summary>
        Public UpdateMode As UploadMode
        Public RecordData As The1095ALERecord
        ''' <summary>
        ''' The constructor builds this table empty with 25 columns. Code that fills or reads it
        ''' must use these exact column names, including "98OfferMethod".
        ''' </summary>
        Public MultiDistData As DataTable

        ''' <summary>
        ''' Sets defaults in order: the empty error text, the mode and a new record come first. The
        ''' table is built inside its own Try, so a failure while adding columns still leaves
        ''' RecordData and UpdateMode set.
        ''' </summary>
        Public Sub New()
            Try
                DBError = ""
                UpdateMode = UploadMode.Change
                RecordData = New The1095ALERecord
                Try
                    MultiDistData = New DataTable
                    ' A new DataColumn is created before every Add because a column object can
                    ' belong to only one table. Adding the same instance a second time raises an
                    ' exception.
                    Dim dc As New DataColumn
                    dc.ColumnName = "District"
                    ' Every column is typed String, including PlanStart and Date. Values are
                    ' stored as text, and any numeric or date use needs conversion by whoever
                    ' reads them.
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "DistName"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "DistEIN"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "DistAdd1"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "DistAdd2"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "City"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "State"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "Zip"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "ContactLName"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "ContactFName"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "ContactMName"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "Suffix"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "Phone"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "Ext"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "LockLevel"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "PlanStart"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "PlanDefault"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "PrintForm"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "PIN"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "Date"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "Title"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "QualOfferMethod"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "QualOfferMethodTranRelief"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "Section4980HTranRelief"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    dc = New DataColumn
                    dc.ColumnName = "98OfferMethod"
                    dc.DataType = System.Type.GetType("System.String")
                    MultiDistData.Columns.Add(dc)
                    ' Commits the table's current state so it starts with no pending changes. The
                    ' table has columns but no rows at this point.
                    MultiDistData.AcceptChanges()
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' The header is 38 characters: district in 1–3, year in 4–7, a mode letter in 18 and
        ''' blanks elsewhere. The record text follows from column 39. For example, district 12
        ''' becomes "012".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim SpacedString As String
            SpacedString = Space(38)
            Try
                ' If RecordData is Nothing, this line fails first and the result is just 38
                ' spaces.
                Mid(SpacedString, 1, 3) = RecordData.District.ToString.PadLeft(3, "0")
                Mid(SpacedString, 4, 4) = RecordData.Year.ToString.PadRight(4, " ")
                ' An UpdateMode value other than these three cases leaves column 18 blank.
                Select Case UpdateMode
                    Case UploadMode.Delete
                        Mid(SpacedString, 18, 1) = "D"
                    Case UploadMode.Change
                        Mid(SpacedString, 18, 1) = "U"
                    Case UploadMode.Add
                        Mid(SpacedString, 18, 1) = "A"
                End Select
                ' The record text is appended only after the header is complete. A failure inside
                ' RecordData.ToString leaves the header as the whole result.
                SpacedString = SpacedString & RecordData.ToString
            Catch ex As Exception
            End Try
            Return SpacedString
        End Function

        ''' <summary>
        ''' Returns "Option:  " followed by a description chosen by the trimmed letter at index 9 of
        ''' RecordData.MiscFlags. A, C, F, R and T pick specific texts, and anything else, including
        ''' a blank flag, gives the original-transmission text. If reading the flag fails, only the
        ''' prefix is returned.
        ''' </summary>
        Public Function Get1094COption() As String
            Get1094COption = "Option:  "
            Try
                Select Case RecordData.MiscFlags(9).Trim
                    Case ("A")
                        Get1094COption = Get1094COption & "Transmit 1095C Form Additions"
                    Case ("C")
                        Get1094COption = Get1094COption & "Transmit 1095C Corrections"
                    Case ("F")
                        Get1094COption = Get1094COption & "Transmit 1094C Form Totals Corrections"
                    Case ("R")
                        Get1094COption = Get1094COption & "Transmit Replacement for Rejected Original"
                    Case ("T")
                        Get1094COption = Get1094COption & "Transmit 1094C Authoritative Totals Only"
                    Case Else
                        Get1094COption = Get1094COption & "Transmit Original 1094C Counts+1095C Forms"
                End Select

            Catch ex As Exception
            End Try
        End Function
        ''' <summary>
        ''' Works like Get1094COption but reads index 10 and recognises only A, C and R. A flag of F
        ''' or T falls to the default text here.
        ''' </summary>
        Public Function Get1094BOption() As String
            Get1094BOption = "Option:  "
            Try
                Select Case RecordData.MiscFlags(10).Trim
                    Case ("A")
                        Get1094BOption = Get1094BOption & "Transmit 1095B Form Additions"
                    Case ("C")
                        Get1094BOption = Get1094BOption & "Transmit 1095B Form Corrections"
                    Case ("R")
                        Get1094BOption = Get1094BOption & "Transmit Replacement for Rejected Original"
                    Case Else
                        Get1094BOption = Get1094BOption & "Transmit Original 1095B Forms"
                End Select

            Catch ex As Exception
            End Try
        End Function
        ''' <summary>
        ''' Builds a line such as "Authoritative:  Receipt ID: XY-12345678    SID: 05". It splits
        ''' AuthReceiptC into its first two characters and the next eight. A receipt shorter than
        ''' ten characters gives shorter pieces rather than padding, because the Mid function
        ''' returns only the characters the string holds.
        ''' </summary>
        Public Function Get1094CAuthLabel() As String
            Get1094CAuthLabel = ""
            Try
                Get1094CAuthLabel = Get1094CAuthLabel & "Authoritative:  Receipt ID: "
                Try
                    Get1094CAuthLabel = Get1094CAuthLabel & Mid(RecordData.AuthReceiptC, 1, 2)
                Catch ex As Exception
                    Get1094CAuthLabel = Get1094CAuthLabel & Space(2)
                End Try
                Get1094CAuthLabel = Get1094CAuthLabel & "-"
                Try
                    Get1094CAuthLabel = Get1094CAuthLabel & Mid(RecordData.AuthReceiptC, 3, 8)
                Catch ex As Exception
                    Get1094CAuthLabel = Get1094CAuthLabel & Space(8)
                End Try
                Get1094CAuthLabel = Get1094CAuthLabel & "    SID: "
                ' A SID of 5 becomes "05". A SID of 100 or more keeps all its digits, because
                ' PadLeft never truncates.
                Get1094CAuthLabel = Get1094CAuthLabel & RecordData.AuthSIDC.ToString.PadLeft(2, "0")
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Uses the same layout as Get1094CAuthLabel, built from LastReceiptC and LastSIDC. The
        ''' stored IRS response text is then appended as-is at the end.
        ''' </summary>
        Public Function Get1094CLastLabel() As String
            Get1094CLastLabel = ""
            Try
                Get1094CLastLabel = Get1094CLastLabel & "Last:  Receipt ID: "
                Try
                    Get1094CLastLabel = Get1094CLastLabel & Mid(RecordData.LastReceiptC, 1, 2)
                Catch ex As Exception
                    Get1094CLastLabel = Get1094CLastLabel & Space(2)
                End Try
                Get1094CLastLabel = Get1094CLastLabel & "-"
                Try
                    Get1094CLastLabel = Get1094CLastLabel & Mid(RecordData.LastReceiptC, 3, 8)
                Catch ex As Exception
                    Get1094CLastLabel = Get1094CLastLabel & Space(8)
                End Try
                Get1094CLastLabel = Get1094CLastLabel & "    SID: "
                Get1094CLastLabel = Get1094CLastLabel & RecordData.LastSIDC.ToString.PadLeft(2, "0")
                Get1094CLastLabel = Get1094CLastLabel & "    IRS Response: "
                Try
                    Get1094CLastLabel = Get1094CLastLabel & RecordData.LastStatusC
                Catch ex As Exception
                    Get1094CLastLabel = Get1094CLastLabel & Space(1)
                End Try
            Catch ex As Exception
            End Try
        End Function
        ''' <summary>
        ''' Mirrors Get1094CLastLabel for the B fields, reading LastReceiptB, LastSIDB and
        ''' LastStatusB. It produces the same spacing and the same two-part receipt split.
        ''' </summary>
        Public Function Get1094BLastLabel() As String
            Get1094BLastLabel = ""
            Try
                Get1094BLastLabel = Get1094BLastLabel & "Last:  Receipt ID: "
                Try
                    Get1094BLastLabel = Get1094BLastLabel & Mid(RecordData.LastReceiptB, 1, 2)
                Catch ex As Exception
                    Get1094BLastLabel = Get1094BLastLabel & Space(2)
                End Try
                Get1094BLastLabel = Get1094BLastLabel & "-"
                Try
                    Get1094BLastLabel = Get1094BLastLabel & Mid(RecordData.LastReceiptB, 3, 8)
                Catch ex As Exception
                    Get1094BLastLabel = Get1094BLastLabel & Space(8)
                End Try
                Get1094BLastLabel = Get1094BLastLabel & "    SID: "
                Get1094BLastLabel = Get1094BLastLabel & RecordData.LastSIDB.ToString.PadLeft(2, "0")
                Get1094BLastLabel = Get1094BLastLabel & "    IRS Response: "
                Try
                    Get1094BLastLabel = Get1094BLastLabel & RecordData.LastStatusB
                Catch ex As Exception
                    Get1094BLastLabel = Get1094BLastLabel & Space(1)
                End Try
            Catch ex As Exception
            End Try
        End Function

        Partial Public Class The1095ALERecord
            ''' <summary>
            ''' Written zero-filled into columns 1–3 of the ALE header. A district above 999 has
            ''' four digits, and the Mid statement keeps only the first three.
            ''' </summary>
            Public District As Integer
            ''' <summary>
            ''' Written left-aligned into header columns 4–7. Mid keeps at most four characters of
            ''' its text.
            ''' </summary>
            Public Year As Integer
            Public AuditID As String
            Public AuditDate As String
            Public AuditTime As String
            Public T94Name As String
            Public ACAEIN As String
            Public T94SigPin As String
            Public T94SigTitle As String
            Public T94SigDate As String
            Public T94ContactPhone As String
            Public T94ContactExt As String
            Public ACALastName As String
            Public ACAFirstName As String
            Public ACAMiddleName As String
            Public ACASuffix As String
            Public ACAAddress1 As String
            Public ACAAddress2 As String
            Public ACACity As String
            Public ACAState As String
            Public ACAZipCode As String
            Public PlanStart As Integer
            Public T94Count1095C As Integer
            Public AuthReceiptB As String
            Public AuthSIDB As Integer
            ''' <summary>
            ''' The label functions split this receipt, LastReceiptB and LastReceiptC into a
            ''' 2-character part and an 8-character part joined by a hyphen. Each SID is shown
            ''' zero-padded to at least two digits.
            ''' </summary>
            Public AuthReceiptC As String
            Public AuthSIDC As Integer
            Public LastReceiptB As String
            Public LastSIDB As Integer
            Public LastStatusB As String
            Public LastReceiptC As String
            Public LastSIDC As Integer
            Public LastStatusC As String
            Public CountData As DataTable
        End Class
    End Class
End Class
