' Carries data for two uploads: covered-individual lines gathered into a DataTable of string
' columns, and 1095-C records that move between a fixed-width text layout and fields, arrays and a
' per-month DataTable. For the covered upload, the constructor builds RetDetailTable's columns,
' and each AddLineToDataTable call copies one CoveredDataLine into a new row, so the column names
' must match on both sides. For 1095-C data, The1095CRecord's constructor sets defaults and
' creates twelve month rows. FromString then fills the fields from a 1-based layout and copies the
' month arrays into those rows, and The1095CData.ToString puts a 37-character header before the
' record's own string form. Option Strict Off lets FromString assign substrings directly to
' Integer fields. The methods catch their own exceptions, so a failure shows up only as unchanged,
' empty or default values.
Option Strict Off
Option Explicit On

Imports System.Text
Imports TELTANORNetDatabases
Imports QSSNETBase
Imports QSSNETShared

Partial Public NotInheritable Class GlobalServerCalls

#Region "Class level declarations and methods to access them"
	
    
    Partial Public Class CoveredUploadData

        Public Class CoveredDataLine
            Public District As String
            Public EmpID As String
            Public LastName As String
            Public FirstName As String
            Public MiddleName As String
            Public Suffix As String
            Public SSN As String
            Public DateOfBirth As String
            Public JanFlag As String
            Public FebFlag As String
            Public MarFlag As String
            Public AprFlag As String
            Public MayFlag As String
            Public JunFlag As String
            Public JulFlag As String
            Public AugFlag As String
            Public SepFlag As String
            Public OctFlag As String
            Public NovFlag As String
            Public DecFlag As String
            ''' <summary>
            ''' Every field starts as an empty string rather than Nothing, so the Trim calls in
            ''' AddLineToDataTable work on a line whose caller set only some fields.
            ''' </summary>
            Public Sub New()

                District = ""
                EmpID = ""
                LastName = ""
                FirstName = ""
                MiddleName = ""
                Suffix = ""
                SSN = ""
                DateOfBirth = ""
                JanFlag = ""
                FebFlag = ""
                MarFlag = ""
                AprFlag = ""
                MayFlag = ""
                JunFlag = ""
                JulFlag = ""
                AugFlag = ""
                SepFlag = ""
                OctFlag = ""
                NovFlag = ""
                DecFlag = ""

            End Sub
        End Class

        Public DBError As String = ""
        ''' <summary>
        ''' AddLineToDataTable does not read this field; rows are stamped with modGlobal._GlobalYear
        ''' instead.
        ''' </summary>
        Public Year As String = ""
        Public RetDetailTable As New DataTable("RetDetailTable")
        ''' <summary>
        ''' Defaults to Validate until a caller switches it to Change.
        ''' </summary>
        Public UpdateMode As UploadMode = UploadMode.Validate
        Public Enum UploadMode
            Validate = 0
            Change = 1
        End Enum
        ''' <summary>
        ''' Builds 22 string columns in a fixed order: District, EmpID, Year, four name parts, SSN,
        ''' DateOfBirth, twelve month flags, then ErrorMessages. AddLineToDataTable looks columns up
        ''' by these exact names.
        ''' </summary>
        Sub New()
            ' Replaces the table made by the field initializer, so each instance starts with a
            ' fresh, empty table before the columns are added.
            RetDetailTable = Nothing
            RetDetailTable = New DataTable("RetDetailTable")
            Try
                ' holdtable is only another reference to RetDetailTable, so columns added through
                ' it land on the public table.
                Dim holdtable As DataTable = RetDetailTable
                Dim holdcolumn As DataColumn
                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "District"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)
                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "EmpID"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)
                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "Year"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)
                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "LastName"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)
                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "FirstName"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "MiddleName"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "Suffix"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "SSN"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "DateOfBirth"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "JanFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "FebFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "MarFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "AprFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "MayFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "JunFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "JulFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "AugFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "SepFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "OctFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "NovFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "DecFlag"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

                ' ErrorMessages is the one column AddLineToDataTable never fills, so every new row
                ' leaves it DBNull for later code to set.
                holdcolumn = New DataColumn()
                holdcolumn.ColumnName = "ErrorMessages"
                holdcolumn.DataType = System.Type.GetType("System.String")
                holdtable.Columns.Add(holdcolumn)

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Appends one row per call, in call order. District and EmpID are copied as given, and
        ''' every other text field is trimmed. A field set to Nothing makes Trim throw; the catch
        ''' below then drops the whole line without adding a row.
        ''' </summary>
        Public Sub AddLineToDataTable(holdLine As CoveredDataLine)
            Try
                Dim holdtable As DataTable = RetDetailTable
                Dim normalrow As DataRow
                normalrow = holdtable.NewRow
                normalrow("District") = holdLine.District
                normalrow("EmpID") = holdLine.EmpID
                ' Year comes from the module-wide modGlobal._GlobalYear, not from the line or this
                ' object's Year field.
                normalrow("Year") = modGlobal._GlobalYear
                normalrow("LastName") = holdLine.LastName.Trim
                normalrow("FirstName") = holdLine.FirstName.Trim
                normalrow("MiddleName") = holdLine.MiddleName.Trim
                normalrow("Suffix") = holdLine.Suffix.Trim
                normalrow("SSN") = holdLine.SSN.Trim
                normalrow("DateOfBirth") = holdLine.DateOfBirth.Trim
                normalrow("JanFlag") = holdLine.JanFlag.Trim
                normalrow("FebFlag") = holdLine.FebFlag.Trim
                normalrow("MarFlag") = holdLine.MarFlag.Trim
                normalrow("AprFlag") = holdLine.AprFlag.Trim
                normalrow("MayFlag") = holdLine.MayFlag.Trim
                normalrow("JunFlag") = holdLine.JunFlag.Trim
                normalrow("JulFlag") = holdLine.JulFlag.Trim
                normalrow("AugFlag") = holdLine.AugFlag.Trim
                normalrow("SepFlag") = holdLine.SepFlag.Trim
                normalrow("OctFlag") = holdLine.OctFlag.Trim
                normalrow("NovFlag") = holdLine.NovFlag.Trim
                normalrow("DecFlag") = holdLine.DecFlag.Trim
                holdtable.Rows.Add(normalrow)
                ' AcceptChanges after each add marks the row Unchanged, so GetChanges on this
                ' table never reports these rows as Added.
                holdtable.AcceptChanges()

            Catch ex As Exception

            End Try
        End Sub

    End Class
    Partial Public Class The1095CData

        Public DBError As String
        ' should be a blank line for a success OR an error condition string
        Public UpdateMode As UploadMode
        ''' <summary>
        ''' The chosen member decides the action letter that ToString writes in column 17: Delete
        ''' gives D, Change gives U and Add gives A.
        ''' </summary>
        Public Enum UploadMode
            Delete = 0
            Change = 1
            Add = 2
        End Enum

        Public RecordData As The1095CRecord

        ''' <summary>
        ''' Defaults to Change, so ToString writes "U" unless the caller picks another mode. A new,
        ''' empty record is created so ToString and callers never start with RecordData set to
        ''' Nothing.
        ''' </summary>
        Sub New()
            Try
                DBError = ""
                UpdateMode = UploadMode.Change
                RecordData = New The1095CRecord

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Writes a 37-character header in place, then appends RecordData's own string form. For
        ''' example, District 7, SSN "123456789", Year 2024 and mode Add give "007123456789" +
        ''' "2024" + "A", followed by twenty spaces.
        ''' </summary>
        Public Overrides Function ToString() As String
            ' The Mid statement overwrites characters in place and never lengthens the string, so
            ' the header stays exactly 37 characters. Columns 18 to 37 are never written and stay
            ' blank.
            Dim returnstring As String = Space(37)
            Try
                ' PadLeft zero-fills to three digits, e.g. 7 becomes "007". A District of 1000 or
                ' more yields four or more characters, and only the first three are written.
                Mid(returnstring, 1, 3) = RecordData.District.ToString.PadLeft(3, "0"c)
                ' PadLeft(3) changes only values shorter than three characters. Mid then writes at
                ' most nine characters from column 4, so an SSN shorter than nine leaves the rest
                ' of columns 4 to 12 blank.
                Mid(returnstring, 4, 9) = RecordData.SSN.ToString.PadLeft(3, "0"c)
                ' Year fills columns 13 to 16; the default Year of 0 becomes "0" followed by three
                ' spaces.
                Mid(returnstring, 13, 4) = RecordData.Year.ToString.PadRight(4, " "c)
                ' Any UpdateMode value outside the three enum members matches no case and leaves
                ' column 17 as a space.
                Select Case UpdateMode
                    Case UploadMode.Delete
                        Mid(returnstring, 17, 1) = "D"
                    Case UploadMode.Change
                        Mid(returnstring, 17, 1) = "U"
                    Case UploadMode.Add
                        Mid(returnstring, 17, 1) = "A"
                End Select


                ' If anything above throws, the catch skips this append and the header is returned
                ' as far as it was built; a RecordData of Nothing yields 37 spaces.
                returnstring &= RecordData.ToString
            Catch ex As Exception

            End Try

            Return returnstring
        End Function

        Partial Public Class The1095CRecord
            ''' <summary>
            ''' Holds an integer; FromString converts the first three characters of the text record,
            ''' e.g. "007" becomes 7.
            ''' </summary>
            Public District As Integer
            Public IDType As String
            Public SSN As String
            Public Year As Integer
            Public AuditID As String
            Public AuditDate As String
            Public AuditTime As String
            Public FormFlag As String
            Public NameFlag As String
            Public AddressFlag As String
            Public PrintFlag As String
            Public ACASSNFlag As String
            Public PolicyType As String
            Public HoldFlag As String
            Public IRSTransStatus As String
            Public MFRFU As String
            Public ACASSN As String
            Public PlanStart As Integer
            ''' <summary>
            ''' Each month array is declared with upper bound 11, giving twelve slots. Index 0 is
            ''' the first month and lines up with the first MonthData row.
            ''' </summary>
            Public OfferOfCoverage(11) As String
            Public SafeHarbor(11) As String
            Public MVCAmountYr(11) As String
            Public MVCBenTblYr(11) As String
            Public MVCBenTblFTE(11) As String
            Public MVCFlagYr(11) As String
            Public MonthFlagYr(11) As String
            Public MonthFlagYrRFU1(11) As String
            Public MonthFlagYrRFU2(11) As String
            Public LastName As String
            Public FirstName As String
            Public MiddleName As String
            Public Suffix As String
            Public Address1 As String
            Public Address2 As String
            Public City As String
            Public State As String
            Public ZipCode As String
            Public FAProvince As String ' area used for International address info
            Public FAPostalCode As String ' area used for International address info
            ''' <summary>
            ''' The process arrays have upper bound 3, giving four slots each; FromString reads four
            ''' consecutive entries into each one.
            ''' </summary>
            Public ProcessFlag(3) As String
            Public ProcessDate(3) As String
            Public ProcessFMID(3) As String
            Public FACountryCode As String
            Public FACountryName As String
            Public EMReceipt As String
            Public EMSID As Integer
            Public EMRID As Integer
            Public RFU As String
            Public MonthZip(11) As String
            ' Additional data
            Public MonthData As New DataTable

            ''' <summary>
            ''' Sets every scalar to empty or zero, except IDType, which defaults to "EM". It then
            ''' empties every array slot and builds MonthData with nine columns and twelve month
            ''' rows.
            ''' </summary>
            Sub New()

                District = 0
                IDType = "EM"
                SSN = ""
                Year = 0
                AuditID = ""
                AuditDate = ""
                AuditTime = ""
                FormFlag = ""
                NameFlag = ""
                AddressFlag = ""
                PrintFlag = ""
                ACASSNFlag = ""
                PolicyType = ""
                HoldFlag = ""
                IRSTransStatus = ""
                MFRFU = ""
                ACASSN = ""
                PlanStart = 0

                ' The loop bounds match the array declarations: 0 to 11 for the monthly arrays,
                ' and 0 to 3 for the process arrays further down.
                For Ctr As Integer = 0 To 11
                    OfferOfCoverage(Ctr) = ""
                    SafeHarbor(Ctr) = ""
                    MVCAmountYr(Ctr) = ""
                    MVCBenTblYr(Ctr) = ""
                    MVCBenTblFTE(Ctr) = ""
                    MVCFlagYr(Ctr) = ""
                    MonthFlagYr(Ctr) = ""
                    MonthFlagYrRFU1(Ctr) = ""
                    MonthFlagYrRFU2(Ctr) = ""
                    MonthZip(Ctr) = ""
                Next

                LastName = ""
                FirstName = ""
                MiddleName = ""
                Suffix = ""
                Address1 = ""
                Address2 = ""
                City = ""
                State = ""
                ZipCode = ""
                FAProvince = ""
                FAPostalCode = ""
                FACountryCode = ""
                FACountryName = ""
                For Ctr As Integer = 0 To 3
                    ProcessFlag(Ctr) = ""
                    ProcessDate(Ctr) = ""
                    ProcessFMID(Ctr) = ""
                Next

                EMReceipt = ""
                EMSID = 0
                EMRID = 0
                RFU = ""

                ' If building the table throws, the catch leaves MonthData with fewer columns or
                ' rows, but the field defaults set above still stand.
                Try
                    ' Build the monthly data table
                    MonthData = New DataTable
                    Dim newColumn As DataColumn = Nothing
                    newColumn = New DataColumn
                    With newColumn
                        .ColumnName = "Month"
                        .DataType = System.Type.GetType("System.String")
                        ' Each MaxLength matches the width FromString reads for that value: Month
                        ' 3, OfferOfCoverage 2, SafeHarbor 2, Amount 12, BenefitTable 6,
                        ' BenefitTableFTE 12, the two flags 1 and MonthZip 5. Parsed values
                        ' therefore fit their columns.
                        .MaxLength = 3
                    End With
                    MonthData.Columns.Add(newColumn)

                    newColumn = New DataColumn
                    With newColumn
                        .ColumnName = "OfferOfCoverage"
                        .DataType = System.Type.GetType("System.String")
                        .MaxLength = 2
                    End With
                    MonthData.Columns.Add(newColumn)

                    newColumn = New DataColumn
                    With newColumn
                        .ColumnName = "SafeHarbor"
                        .DataType = System.Type.GetType("System.String")
                        .MaxLength = 2
                    End With
                    MonthData.Columns.Add(newColumn)

                    newColumn = New DataColumn
                    With newColumn
                        .ColumnName = "Amount"
                        .DataType = System.Type.GetType("System.String")
                        .MaxLength = 12
                    End With
                    MonthData.Columns.Add(newColumn)

                    newColumn = New DataColumn
                    With newColumn
                        .ColumnName = "BenefitTable"
                        .DataType = System.Type.GetType("System.String")
                        .MaxLength = 6
                    End With
                    MonthData.Columns.Add(newColumn)

                    newColumn = New DataColumn
                    With newColumn
                        .ColumnName = "BenefitTableFTE"
                        .DataType = System.Type.GetType("System.String")
                        .MaxLength = 12
                    End With
                    MonthData.Columns.Add(newColumn)

                    newColumn = New DataColumn
                    With newColumn
                        .ColumnName = "MVCFlag"
                        .DataType = System.Type.GetType("System.String")
                        .MaxLength = 1
                    End With
                    MonthData.Columns.Add(newColumn)

                    newColumn = New DataColumn
                    With newColumn
                        .ColumnName = "MonthFlag"
                        .DataType = System.Type.GetType("System.String")
                        .MaxLength = 1
                    End With
                    MonthData.Columns.Add(newColumn)

                    newColumn = New DataColumn
                    With newColumn
                        .ColumnName = "MonthZip"
                        .DataType = System.Type.GetType("System.String")
                        .MaxLength = 5
                    End With
                    MonthData.Columns.Add(newColumn)

                    Dim newrow As DataRow = Nothing

                    ' Adds exactly twelve rows, for months 1 to 12 in order. FromString relies on
                    ' this order to pair row n with array index n-1.
                    For axyz As Integer = 1 To 12
                        newrow = MonthData.NewRow
                        newrow("Month") = GetMonthName(axyz)
                        MonthData.Rows.Add(newrow)
                        MonthData.AcceptChanges()
                    Next
                    ' End of creating the monthly data table

                Catch ex As Exception

                End Try
            End Sub

            ''' <summary>
            ''' Maps the trimmed one-character status to text, e.g. "T" gives "Transmitted to IRS".
            ''' A blank or unknown code gives "Not transmitted to IRS". If the status is Nothing,
            ''' Trim throws and the result is an empty string.
            ''' </summary>
            Public Function GetIRSResponse() As String
                Dim ReturnString As String = ""
                Try
                    Select Case IRSTransStatus.Trim
                        Case "C"
                            ReturnString &= "Corrected for retransmission"
                        Case "E"
                            ReturnString &= "Error returned by IRS"
                        Case "R"
                            ReturnString &= "Retransmitted to IRS"
                        Case "T"
                            ReturnString &= "Transmitted to IRS"
                        Case Else
                            ReturnString &= "Not transmitted to IRS"
                    End Select

                Catch ex As Exception

                End Try
                Return ReturnString
            End Function

            ''' <summary>
            ''' Builds "ID-date-time" from the audit fields, with the date passed through FixDate
            ''' and the time formatted as "HH:mm:ss" by HPTimetoStrMulti. For example, ID "ABC12345"
            ''' gives "ABC12345-", then the formatted date, "-" and the formatted time.
            ''' </summary>
            Public Function CurrentAuditInfo() As String
                Try
                    ' A blank audit ID short-circuits to "Not available". Any exception while
                    ' formatting the date or time returns the same text.
                    If AuditID.Trim = "" Then
                        Return "Not available"
                    End If
                    Dim holdAudit As New StringBuilder
                    holdAudit.Append(Trim(AuditID))
                    holdAudit.Append("-")
                    holdAudit.Append(FixDate(AuditDate))
                    holdAudit.Append("-")
                    holdAudit.Append(HPTimetoStrMulti(AuditTime, "HH:mm:ss"))
                    Return holdAudit.ToString
                Catch ex As Exception
                    Return "Not available"
                End Try
            End Function

            ''' <summary>
            ''' Reads a 1009-character, 1-based fixed-width record. The Mid function returns an
            ''' empty string for positions past the end, so a short input leaves its trailing fields
            ''' empty. If a statement outside the inner Try blocks throws, the rest of the parsing
            ''' is skipped, but the month table is still filled below.
            ''' </summary>
            Public Sub FromString(holdString As String)

                Try

                    Try
                        ' The implicit string-to-Integer conversion throws on blank or non-numeric
                        ' text, e.g. "   ". The catch then leaves District at its previous value,
                        ' which is 0 after the constructor.
                        District = Mid(holdString, 1, 3)
                    Catch ex As Exception

                    End Try

                    ' IDType uses positions 4 and 5, and SSN uses 6 to 14. Position 15 is skipped,
                    ' because Year starts at 16.
                    IDType = Mid(holdString, 4, 2)
                    SSN = Mid(holdString, 6, 9)
                    Try
                        ' Year uses positions 16 to 19; a conversion failure keeps the previous
                        ' Year.
                        Year = Mid(holdString, 16, 4)
                    Catch ex As Exception

                    End Try

                    ' The three audit fields are eight characters each and are kept untrimmed;
                    ' CurrentAuditInfo trims the ID itself.
                    AuditID = Mid(holdString, 20, 8)
                    AuditDate = Mid(holdString, 28, 8)
                    AuditTime = Mid(holdString, 36, 8)
                    ' Positions 44 to 51 hold eight one-character flags. IRSTransStatus, at 51, is
                    ' the code GetIRSResponse translates.
                    FormFlag = Mid(holdString, 44, 1)
                    NameFlag = Mid(holdString, 45, 1)
                    AddressFlag = Mid(holdString, 46, 1)
                    PrintFlag = Mid(holdString, 47, 1)
                    ACASSNFlag = Mid(holdString, 48, 1)
                    PolicyType = Mid(holdString, 49, 1)
                    HoldFlag = Mid(holdString, 50, 1)
                    IRSTransStatus = Mid(holdString, 51, 1)
                    MFRFU = Mid(holdString, 52, 12)
                    ' The ten-character field counts as empty only if it trims to exactly nine
                    ' zeros. For example, "000000000 " gives "", while ten zeros are kept as they
                    ' are.
                    If Mid(holdString, 64, 10).Trim = "000000000" Then
                        ACASSN = ""
                    Else
                        ACASSN = Mid(holdString, 64, 10)
                    End If
                    Try
                        ' Positions 74 and 75 hold PlanStart, e.g. "01" becomes 1; text that will
                        ' not convert keeps the previous value.
                        PlanStart = Mid(holdString, 74, 2)
                    Catch ex As Exception

                    End Try

                    ' Each month block begins where the previous one ends. OfferOfCoverage takes
                    ' 12 × 2 from 76, so SafeHarbor starts at 100; 100 + 24 = 124 for the amounts;
                    ' 124 + 12 × 12 = 268; then 268 + 12 × 6 = 340. After that, 340 + 144 = 484
                    ' starts the four one-character blocks at 484, 496, 508 and 520, which end at
                    ' 531.
                    Dim Starter As Integer = 76
                    Dim Length As Integer = 2

                    For index As Integer = 0 To 11
                        ' Multi-character month values are trimmed, whereas the one-character
                        ' flags read from 484 onward keep whatever character is there, including a
                        ' space.
                        OfferOfCoverage(index) = Mid(holdString, Starter, Length).Trim
                        Starter += Length
                    Next

                    Starter = 100
                    Length = 2
                    For index As Integer = 0 To 11
                        SafeHarbor(index) = Mid(holdString, Starter, Length).Trim
                        Starter += Length
                    Next

                    Starter = 124
                    Length = 12
                    For index As Integer = 0 To 11
                        MVCAmountYr(index) = Mid(holdString, Starter, Length).Trim
                        Starter += Length
                    Next

                    Starter = 268
                    Length = 6
                    For index As Integer = 0 To 11
                        MVCBenTblYr(index) = Mid(holdString, Starter, Length).Trim
                        Starter += Length
                    Next

                    Starter = 340
                    Length = 12
                    For index As Integer = 0 To 11
                        MVCBenTblFTE(index) = Mid(holdString, Starter, Length).Trim
                        Starter += Length
                    Next

                    Starter = 484
                    Length = 1
                    For index As Integer = 0 To 11
                        MVCFlagYr(index) = Mid(holdString, Starter, Length)
                        Starter += Length
                    Next

                    Starter = 496
                    Length = 1
                    For index As Integer = 0 To 11
                        MonthFlagYr(index) = Mid(holdString, Starter, Length)
                        Starter += Length
                    Next

                    Starter = 508
                    Length = 1
                    For index As Integer = 0 To 11
                        MonthFlagYrRFU1(index) = Mid(holdString, Starter, Length)
                        Starter += Length
                    Next

                    Starter = 520
                    Length = 1
                    For index As Integer = 0 To 11
                        MonthFlagYrRFU2(index) = Mid(holdString, Starter, Length)
                        Starter += Length
                    Next

                    ' The name and address fields keep their padding. LastName runs from 532 to
                    ' 567, and the fields follow back to back up to FAPostalCode, which ends at
                    ' 831.
                    LastName = Mid(holdString, 532, 36)
                    FirstName = Mid(holdString, 568, 36)
                    MiddleName = Mid(holdString, 604, 36)
                    Suffix = Mid(holdString, 640, 20)
                    Address1 = Mid(holdString, 660, 36)
                    Address2 = Mid(holdString, 696, 36)
                    City = Mid(holdString, 732, 22)
                    State = Mid(holdString, 754, 2)
                    ZipCode = Mid(holdString, 756, 10)
                    FAProvince = Mid(holdString, 766, 36)
                    FAPostalCode = Mid(holdString, 802, 30)

                    ' Positions 832 to 835 hold four one-character flags. The four eight-character
                    ' dates take 836 to 867, and the four eight-character IDs take 868 to 899.
                    Starter = 832
                    Length = 1
                    For index As Integer = 0 To 3
                        ProcessFlag(index) = Mid(holdString, Starter, Length)
                        Starter += Length
                    Next

                    Starter = 836
                    Length = 8
                    For index As Integer = 0 To 3
                        ProcessDate(index) = Mid(holdString, Starter, Length)
                        Starter += Length
                    Next

                    Starter = 868
                    Length = 8
                    For index As Integer = 0 To 3
                        ProcessFMID(index) = Mid(holdString, Starter, Length)
                        Starter += Length
                    Next

                    ' Country code uses 900 and 901, country name 902 to 931, and EMReceipt 932 to
                    ' 941.
                    FACountryCode = Mid(holdString, 900, 2)
                    FACountryName = Mid(holdString, 902, 30)
                    EMReceipt = Mid(holdString, 932, 10)
                    Try
                        ' Unlike District and Year, a failed conversion here resets the value to
                        ' 0. EMSID uses 942 and 943, and EMRID 944 to 948.
                        EMSID = Mid(holdString, 942, 2)
                    Catch ex As Exception
                        EMSID = 0
                    End Try
                    Try
                        EMRID = Mid(holdString, 944, 5)
                    Catch ex As Exception
                        EMRID = 0
                    End Try
                    ' Position 949 is a single character. The twelve five-character MonthZip
                    ' values then run from 950 to 1009, the last position the layout uses.
                    RFU = Mid(holdString, 949, 1)
                    Starter = 950
                    Length = 5
                    For index As Integer = 0 To 11
                        Try
                            MonthZip(index) = Mid(holdString, Starter, Length).Trim
                        Catch ex As Exception

                        End Try

                        Starter += Length
                    Next

                Catch ex As Exception

                End Try
                ' This block runs even when the parsing above stopped early, so the month rows
                ' receive whatever the arrays hold: newly parsed values up to the failure, and
                ' earlier values after it.
                Try
                    ' Starting at -1 and incrementing first gives index 0 for the first row. With
                    ' twelve rows from the constructor, indexes run 0 to 11. MonthFlagYrRFU1 and
                    ' MonthFlagYrRFU2 are not copied into the table.
                    Dim ctr As Integer = -1
                    For Each nrow As DataRow In MonthData.Rows
                        ctr += 1
                        nrow("OfferOfCoverage") = OfferOfCoverage(ctr)
                        nrow("SafeHarbor") = SafeHarbor(ctr)
                        nrow("Amount") = MVCAmountYr(ctr)
                        nrow("BenefitTable") = MVCBenTblYr(ctr)
                        nrow("BenefitTableFTE") = MVCBenTblFTE(ctr)
                        nrow("MVCFlag") = MVCFlagYr(ctr)
                        nrow("MonthFlag") = MonthFlagYr(ctr)
                        nrow("MonthZip") = MonthZip(ctr)

                    Next
                    ' Accepting the edits leaves every month row marked Unchanged, matching how
                    ' the rows were created.
                    MonthData.AcceptChanges()
                Catch ex As Exception

                End Try

            End Sub

        End Class

    End Class

#End Region

End Class
