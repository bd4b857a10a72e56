' Builds an in-memory table with one row per employee ID and twelve months of box 14 to 17 values,
' and fills it from uploaded lines in two shapes. The constructor fixes the columns.
' AddNarrowLineToDataTable takes a line that applies one set of values to a range of months, and
' AddWideLineToDataTable takes a line with a separate set of values for each of the twelve months.
' Both find the employee by EmpID, create the row on first sight with every month flagged "X",
' then overwrite the months the line supplies and set their flag to a blank. Box15Format and
' BlankLines are read on every call, so set them before adding lines; later lines for the same
' employee replace earlier ones month by month.
Imports System.Data.SqlClient
Imports QSSNETBase.clsQSSDB
Imports QSSNETControls
Imports QSSNETShared
Imports TELTANORNetDatabases.clsDBInterface

Partial Public NotInheritable Class GlobalServerCalls

#Region "Return Uploads"
    Partial Public Class RetUploadData

#Region "Constructor"
        ''' <summary>
        ''' The table gets 89 String columns: four identity columns, then seven columns for each of
        ''' the twelve months in a fixed order, then ErrorMessages. The add methods build month
        ''' column names at run time from a three-letter prefix plus a suffix such as "Box15Table",
        ''' so renaming a column here makes their lookups throw ArgumentException.
        ''' </summary>
        Public Sub New()
            RetDetailTable = Nothing
            ' This replaces the table the field declaration creates, which has no columns, so the
            ' add methods only work on an instance built by this constructor.
            RetDetailTable = New DataTable("RetDetailTable")
            Try
                With RetDetailTable
                    ' The one variable is reassigned to a fresh DataColumn before each Add,
                    ' because adding an instance that is already in the collection throws.
                    Dim dc As New DataColumn

                    ' District, EmpID, Year and PlanStart identify the row; EmpID is the key the
                    ' add methods search on, though no unique constraint enforces it.
                    dc.ColumnName = "District"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "EmpID"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "Year"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "PlanStart"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    ' Each month has a seven-column block that starts with its update flag. "X"
                    ' means no upload line has written that month, and a single space means one
                    ' has.
                    dc = New DataColumn
                    dc.ColumnName = "JanUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    ' Every value is kept as trimmed text, so numbers are not checked or converted
                    ' when they are stored.
                    dc = New DataColumn
                    dc.ColumnName = "JanBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    ' Box 15 is split over Amount, Table and FTE, and Box15Format decides which of
                    ' the three gets the uploaded value.
                    dc = New DataColumn
                    dc.ColumnName = "JanBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JanBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JanBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JanBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JanBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "FebUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "FebBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "FebBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "FebBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "FebBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "FebBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "FebBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MarUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MarBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MarBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MarBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MarBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MarBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MarBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AprUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AprBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AprBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AprBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AprBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AprBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AprBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MayUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MayBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MayBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MayBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MayBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MayBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "MayBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JunUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JunBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JunBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JunBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JunBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JunBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JunBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JulUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JulBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JulBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JulBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JulBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JulBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "JulBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AugUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AugBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AugBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AugBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AugBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AugBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "AugBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "SepUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "SepBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "SepBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "SepBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "SepBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "SepBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "SepBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "OctUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "OctBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "OctBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "OctBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "OctBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "OctBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "OctBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "NovUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "NovBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "NovBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "NovBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "NovBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "NovBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "NovBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "DecUpdateFlag"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "DecBox14"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "DecBox15Amount"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "DecBox15Table"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "DecBox15FTE"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "DecBox16"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    dc = New DataColumn
                    dc.ColumnName = "DecBox17"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)

                    ' Neither add method writes ErrorMessages, so in rows they create it stays
                    ' DBNull.
                    dc = New DataColumn
                    dc.ColumnName = "ErrorMessages"
                    dc.DataType = Type.GetType("System.String")
                    .Columns.Add(dc)
                End With
            Catch ex As Exception

            End Try
        End Sub
#End Region

#Region " Variable Declarations "

#End Region

#Region " Support Functions "
        ''' <summary>
        ''' Merges one narrow line into the employee's row, creating the row if needed, and applies
        ''' its values to every month from StartMonth to EndMonth. Errors are rethrown, so the
        ''' caller sees which line failed.
        ''' </summary>
        Public Sub AddNarrowLineToDataTable(ByVal holdLine As NarrowDataLine)
            ' Should not have to be in a try block.
            Try
                ' Single quotes in the ID are doubled so the filter expression stays valid: an ID
                ' of O'Neil becomes the filter EmpID='O''Neil'.
                Dim dr() As DataRow = RetDetailTable.Select("EmpID='" & Replace(holdLine.EmpID, "'", "''") & "'")
                ' UBound of an empty result is -1, which means the employee is new. When rows are
                ' added only through these methods there is at most one match, and dr(0) is the
                ' one updated.
                If UBound(dr) = -1 Then
                    Dim NewRow As DataRow
                    With RetDetailTable
                        NewRow = .NewRow
                        NewRow("District") = holdLine.District
                        NewRow("EmpID") = holdLine.EmpID
                        NewRow("Year") = _GlobalYear
                        ' PadLeft only lengthens: "3" becomes "03", while "12" and longer values
                        ' are kept as they are.
                        NewRow("PlanStart") = holdLine.PlanStart.PadLeft(2, "0")
                        ' All twelve flags start at "X". Box columns for months this line does not
                        ' touch stay DBNull rather than empty strings, and the flag is what shows
                        ' a month was never uploaded.
                        NewRow("JanUpdateFlag") = "X"
                        NewRow("FebUpdateFlag") = "X"
                        NewRow("MarUpdateFlag") = "X"
                        NewRow("AprUpdateFlag") = "X"
                        NewRow("MayUpdateFlag") = "X"
                        NewRow("JunUpdateFlag") = "X"
                        NewRow("JulUpdateFlag") = "X"
                        NewRow("AugUpdateFlag") = "X"
                        NewRow("SepUpdateFlag") = "X"
                        NewRow("OctUpdateFlag") = "X"
                        NewRow("NovUpdateFlag") = "X"
                        NewRow("DecUpdateFlag") = "X"
                        ' CInt throws on an empty or non-numeric month, and the outer catch passes
                        ' that on to the caller, so no row is added for this line. Months are 1-based
                        ' and the range is inclusive: 3 to 5 fills Mar, Apr and May. A start after
                        ' the end fills nothing, but the row is still added with every flag at "X".
                        Dim iStart As Integer = CInt(holdLine.StartMonth.Trim)
                        Dim iEnd As Integer = CInt(holdLine.EndMonth.Trim)
                        Dim m As Integer
                        For m = iStart To iEnd
                            ' The blank test does not depend on m, so in Ignore mode a line with
                            ' all five values blank exits on the first pass and writes no month.
                            ' In Significant mode the same line writes empty strings over its
                            ' whole range and flips those flags to a space.
                            If holdLine.Data14.Trim = "" AndAlso holdLine.Data15.Trim = "" AndAlso holdLine.BenFTE.Trim = "" _
                                AndAlso holdLine.Data16.Trim = "" AndAlso holdLine.Data17.Trim = "" _
                                AndAlso BlankLines = BlankMeaning.Ignore Then
                                Exit For
                            End If
                            ' The lookup succeeds only if GetMonthName returns the same
                            ' three-letter prefix the constructor used for that month.
                            Dim sMonthName As String = GetMonthName(m)
                            NewRow(sMonthName & "UpdateFlag") = " "
                            NewRow(sMonthName & "Box14") = holdLine.Data14.Trim
                            ' With Data15 "125.50": Numeric stores it in Box15Amount, BenefitTable
                            ' in Box15Table, and BenTableAndFTE in Box15Table with BenFTE in
                            ' Box15FTE. The other Box15 columns are set to "" so values from an
                            ' earlier line in another format are not left behind.
                            If Box15Format = FormatOf15.Numeric Then
                                NewRow(sMonthName & "Box15Amount") = holdLine.Data15.Trim
                                NewRow(sMonthName & "Box15Table") = ""
                                NewRow(sMonthName & "Box15FTE") = ""
                            Else
                                NewRow(sMonthName & "Box15Amount") = ""
                                If Box15Format = FormatOf15.BenefitTable Then
                                    NewRow(sMonthName & "Box15Table") = holdLine.Data15.Trim
                                    NewRow(sMonthName & "Box15FTE") = ""
                                Else
                                    ' This branch covers BenTableAndFTE and any other value of
                                    ' Box15Format.
                                    NewRow(sMonthName & "Box15Table") = holdLine.Data15.Trim
                                    NewRow(sMonthName & "Box15FTE") = holdLine.BenFTE.Trim
                                End If
                            End If
                            NewRow(sMonthName & "Box16") = holdLine.Data16.Trim
                            NewRow(sMonthName & "Box17") = holdLine.Data17.Trim
                        Next

                        ' The row is added only after the loop finishes, so an exception in the
                        ' loop leaves no row at all for a new employee.
                        .Rows.Add(NewRow)
                        ' AcceptChanges marks every row Unchanged, so RowState cannot later tell
                        ' uploaded rows or months from any others.
                        .AcceptChanges()
                    End With

                Else
                    ' This line belongs to an employee already in the table. Months in its range
                    ' are overwritten, other months keep what earlier lines wrote, and District
                    ' and PlanStart stay as the first line set them. The same CInt rule applies: a
                    ' bad month leaves the row unchanged and the error goes to the caller.
                    Dim iStart As Integer = CInt(holdLine.StartMonth.Trim)
                    Dim iEnd As Integer = CInt(holdLine.EndMonth.Trim)
                    Dim m As Integer
                    ' Values are written straight into the stored row. If a lookup throws partway
                    ' through, the months already written stay changed before the error is
                    ' rethrown.
                    For m = iStart To iEnd
                        If holdLine.Data14.Trim = "" AndAlso holdLine.Data15.Trim = "" AndAlso holdLine.BenFTE.Trim = "" _
                                AndAlso holdLine.Data16.Trim = "" AndAlso holdLine.Data17.Trim = "" _
                                AndAlso BlankLines = BlankMeaning.Ignore Then
                            Exit For
                        End If
                        Dim sMonthName As String = GetMonthName(m)
                        ' A space here replaces whatever flag the month had, including a space
                        ' from an earlier line.
                        dr(0)(sMonthName & "UpdateFlag") = " "
                        dr(0)(sMonthName & "Box14") = holdLine.Data14.Trim
                        If Box15Format = FormatOf15.Numeric Then
                            dr(0)(sMonthName & "Box15Amount") = holdLine.Data15.Trim
                            dr(0)(sMonthName & "Box15Table") = ""
                            dr(0)(sMonthName & "Box15FTE") = ""
                        Else
                            dr(0)(sMonthName & "Box15Amount") = ""
                            If Box15Format = FormatOf15.BenefitTable Then
                                dr(0)(sMonthName & "Box15Table") = holdLine.Data15.Trim
                                dr(0)(sMonthName & "Box15FTE") = ""
                            Else
                                dr(0)(sMonthName & "Box15Table") = holdLine.Data15.Trim
                                dr(0)(sMonthName & "Box15FTE") = holdLine.BenFTE.Trim
                            End If
                        End If
                        dr(0)(sMonthName & "Box16") = holdLine.Data16.Trim
                        dr(0)(sMonthName & "Box17") = holdLine.Data17.Trim
                    Next
                    ' Called after every line, so the row state is reset to Unchanged each time.
                    RetDetailTable.AcceptChanges()
                End If
            Catch ex As Exception
                ' A bare Throw passes the same exception on with its original stack trace.
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Merges one wide line into the employee's row, creating the row if needed. Array index 0
        ''' to 11 stands for January to December. An exception inside ends the call without reaching
        ''' the caller.
        ''' </summary>
        Public Sub AddWideLineToDataTable(ByVal holdLine As WideDataLine)
            Try
                ' Same apostrophe-doubling lookup as the narrow form, so rows from both shapes
                ' share one row per EmpID.
                Dim dr() As DataRow = RetDetailTable.Select("EmpID='" & Replace(holdLine.EmpID, "'", "''") & "'")
                If UBound(dr) = -1 Then
                    Dim NewRow As DataRow
                    With RetDetailTable
                        NewRow = .NewRow
                        NewRow("District") = holdLine.District
                        NewRow("EmpID") = holdLine.EmpID
                        NewRow("Year") = _GlobalYear
                        ' Same two-character padding as the narrow form; PlanStart and District
                        ' are taken only when the row is created.
                        NewRow("PlanStart") = holdLine.PlanStart.PadLeft(2, "0")
                        NewRow("JanUpdateFlag") = "X"
                        NewRow("FebUpdateFlag") = "X"
                        NewRow("MarUpdateFlag") = "X"
                        NewRow("AprUpdateFlag") = "X"
                        NewRow("MayUpdateFlag") = "X"
                        NewRow("JunUpdateFlag") = "X"
                        NewRow("JulUpdateFlag") = "X"
                        NewRow("AugUpdateFlag") = "X"
                        NewRow("SepUpdateFlag") = "X"
                        NewRow("OctUpdateFlag") = "X"
                        NewRow("NovUpdateFlag") = "X"
                        NewRow("DecUpdateFlag") = "X"
                        Dim m As Integer
                        ' Unlike the narrow form there is no month range: all twelve array slots
                        ' are checked on every line.
                        For m = 0 To 11
                            ' Unlike the narrow form, this test depends on m, and it skips only
                            ' that month. In Ignore mode an all-blank month is left untouched,
                            ' and filled months after it on the same line are still applied.
                            If holdLine.Data14(m).Trim = "" AndAlso holdLine.Data15(m).Trim = "" AndAlso holdLine.BenFTE(m).Trim = "" _
                               AndAlso holdLine.Data16(m).Trim = "" AndAlso holdLine.Data17(m).Trim = "" _
                               AndAlso BlankLines = BlankMeaning.Ignore Then
                                Continue For
                            End If
                            ' The arrays are zero-based but months are numbered from one, so m = 0
                            ' gives month 1 (Jan) and m = 11 gives month 12 (Dec).
                            Dim sMonthName As String = GetMonthName(m + 1)
                            NewRow(sMonthName & "UpdateFlag") = " "
                            NewRow(sMonthName & "Box14") = holdLine.Data14(m).Trim
                            ' Box 15 uses the same routing as the narrow form, read from slot m of
                            ' Data15 and BenFTE.
                            If Box15Format = FormatOf15.Numeric Then
                                NewRow(sMonthName & "Box15Amount") = holdLine.Data15(m).Trim
                                NewRow(sMonthName & "Box15Table") = ""
                                NewRow(sMonthName & "Box15FTE") = ""
                            Else
                                NewRow(sMonthName & "Box15Amount") = ""
                                If Box15Format = FormatOf15.BenefitTable Then
                                    NewRow(sMonthName & "Box15Table") = holdLine.Data15(m).Trim
                                    NewRow(sMonthName & "Box15FTE") = ""
                                Else
                                    NewRow(sMonthName & "Box15Table") = holdLine.Data15(m).Trim
                                    NewRow(sMonthName & "Box15FTE") = holdLine.BenFTE(m).Trim
                                End If
                            End If
                            NewRow(sMonthName & "Box16") = holdLine.Data16(m).Trim
                            NewRow(sMonthName & "Box17") = holdLine.Data17(m).Trim
                        Next

                        ' Rows.Add comes after the loop, so an index error on a short array skips
                        ' the new row; the catch below then ends the call.
                        .Rows.Add(NewRow)
                        .AcceptChanges()
                    End With

                Else
                    Dim m As Integer
                    ' Example in Ignore mode: if only slots 0 and 2 have values, Jan and Mar are
                    ' overwritten and get a space, and Feb and the rest keep their earlier values
                    ' and flags.
                    For m = 0 To 11
                        If holdLine.Data14(m).Trim = "" AndAlso holdLine.Data15(m).Trim = "" AndAlso holdLine.BenFTE(m).Trim = "" _
                                      AndAlso holdLine.Data16(m).Trim = "" AndAlso holdLine.Data17(m).Trim = "" _
                                      AndAlso BlankLines = BlankMeaning.Ignore Then
                            Continue For
                        End If
                        Dim sMonthName As String = GetMonthName(m + 1)
                        ' The flag is reset only for months that pass the blank test, so skipped
                        ' months keep their earlier state.
                        dr(0)(sMonthName & "UpdateFlag") = " "
                        dr(0)(sMonthName & "Box14") = holdLine.Data14(m).Trim
                        If Box15Format = FormatOf15.Numeric Then
                            dr(0)(sMonthName & "Box15Amount") = holdLine.Data15(m).Trim
                            dr(0)(sMonthName & "Box15Table") = ""
                            dr(0)(sMonthName & "Box15FTE") = ""
                        Else
                            dr(0)(sMonthName & "Box15Amount") = ""
                            If Box15Format = FormatOf15.BenefitTable Then
                                dr(0)(sMonthName & "Box15Table") = holdLine.Data15(m).Trim
                                dr(0)(sMonthName & "Box15FTE") = ""
                            Else
                                dr(0)(sMonthName & "Box15Table") = holdLine.Data15(m).Trim
                                dr(0)(sMonthName & "Box15FTE") = holdLine.BenFTE(m).Trim
                            End If
                        End If
                        dr(0)(sMonthName & "Box16") = holdLine.Data16(m).Trim
                        dr(0)(sMonthName & "Box17") = holdLine.Data17(m).Trim
                    Next
                    ' As in the narrow form, the row ends up Unchanged after each line.
                    RetDetailTable.AcceptChanges()
                End If
            Catch ex As Exception

            End Try
        End Sub

#End Region

        ''' <summary>
        ''' Validate or Change. Neither add method reads UpdateMode, so rows are built the same way
        ''' in both modes.
        ''' </summary>
        Public Enum UploadMode
            Validate
            Change
        End Enum

        ''' <summary>
        ''' Chooses which Box15 column gets a line's Data15 value, and whether BenFTE is stored at
        ''' all.
        ''' </summary>
        Public Enum FormatOf15
            Numeric
            BenefitTable
            BenTableAndFTE

        End Enum

        ''' <summary>
        ''' Significant means blank values are written as empty strings and count as an update.
        ''' Ignore means a line or month with all five values blank writes nothing.
        ''' </summary>
        Public Enum BlankMeaning
            Significant
            Ignore
        End Enum

        Public DBError As String = ""
        Public Year As String = ""
        ''' <summary>
        ''' Replaced by the constructor with the table that has columns; nothing should rely on this
        ''' initial empty table.
        ''' </summary>
        Public RetDetailTable As New DataTable("RetDetailTable")
        ''' <summary>
        ''' Defaults to Validate.
        ''' </summary>
        Public UpdateMode As UploadMode = UploadMode.Validate
        ''' <summary>
        ''' Defaults to Numeric, which sends Data15 to the Amount column. Changing it between lines
        ''' changes only months written afterwards.
        ''' </summary>
        Public Box15Format As FormatOf15 = FormatOf15.Numeric
        ''' <summary>
        ''' Defaults to Ignore, so blank input is skipped unless a caller asks for Significant.
        ''' </summary>
        Public BlankLines As BlankMeaning = BlankMeaning.Ignore


        ''' <summary>
        ''' One upload line that applies a single set of box values to every month from StartMonth
        ''' to EndMonth, both inclusive. Every field starts as "" so the Trim calls do not fail on
        ''' fields the caller never set.
        ''' </summary>
        Public Class NarrowDataLine
            Public District As String = ""
            Public EmpID As String = ""
            Public PlanStart As String = ""
            ''' <summary>
            ''' Kept as text and converted with CInt after Trim, so " 3 " is read as 3. They must
            ''' hold whole month numbers, and an empty value throws.
            ''' </summary>
            Public StartMonth As String = ""
            Public EndMonth As String = ""
            Public Data14 As String = ""
            Public Data15 As String = ""
            ''' <summary>
            ''' Stored only when Box15Format is BenTableAndFTE; otherwise it counts only toward the
            ''' blank-line test.
            ''' </summary>
            Public BenFTE As String = ""
            Public Data16 As String = ""
            Public Data17 As String = ""

        End Class

        ''' <summary>
        ''' One upload line with a separate value for each month, where index 0 is January and 11 is
        ''' December.
        ''' </summary>
        Public Class WideDataLine
            Public District As String = ""
            Public EmpID As String = ""
            Public PlanStart As String = ""
            ''' <summary>
            ''' Each array starts with twelve empty strings. A shorter array set by a caller throws
            ''' on the first missing index, and AddWideLineToDataTable catches that and ends the
            ''' call.
            ''' </summary>
            Public Data14() As String = {"", "", "", "", "", "", "", "", "", "", "", ""}
            Public Data15() As String = {"", "", "", "", "", "", "", "", "", "", "", ""}
            Public BenFTE() As String = {"", "", "", "", "", "", "", "", "", "", "", ""}
            Public Data16() As String = {"", "", "", "", "", "", "", "", "", "", "", ""}
            Public Data17() As String = {"", "", "", "", "", "", "", "", "", "", "", ""}
        End Class

    End Class
#End Region

#Region "Covered Uploads"
    Partial Public Class CoveredUploadData


    End Class
#End Region

End Class
