' Turns the OP10 request parameters into one fixed-width record string. Each field goes through
' GetFixedLengthString with its own width and pad character, and fields are appended in a fixed
' order. That order is the record layout, so moving one field shifts every field after it. A final
' pass sizes the whole string to SIZE.
Imports System.ComponentModel
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Partial Public Class frmOP10
    Inherits VirtualReportForm

    Partial Public Class OP10RequestParms : Implements IReportRequestParms

        Public Overrides Function ToString() As String Implements IReportRequestParms.ToString

            Dim builder As New StringBuilder(OP10RequestParms.SIZE)
            With builder
                .Append(GetFixedLengthString(Dist, 3, "0"c, False))
                .Append(getFullYear(FY))
                .Append(SiteNumber)
                .Append(GetFixedLengthString(StreamFile, 30, " "c, True))
                ' A non-numeric current district is written as "000" instead of being padded.
                If Not IsNumeric(CurrDist) Then
                    .Append("000")
                Else
                    .Append(GetFixedLengthString(CurrDist, 3, "0"c, False))
                End If
                ' Like SiteNumber, this is appended without a fixed width, so its length moves
                ' every later field.
                .Append(_GlobalYear)
                .Append(GetFixedLengthString(ReportTitle, 30, " "c, True))
                builder.Append(GetFixedLengthString(IIf(IncludeNonPrintableEmps, "Y", "N"), 1, " "c, True))

                .Append(GetFixedLengthString(ReportFormat, 1, " "c, True))

                ' Each block of ten entries takes 10 × 9 = 90 characters. An array with fewer than
                ' ten entries throws here.
                For i As Integer = 0 To 9
                    .Append(GetFixedLengthString(ClassRange(i), 9, " "c, True))
                Next

                For i As Integer = 0 To 9
                    .Append(GetFixedLengthString(BargUnit(i), 2, " "c, True))
                Next

                For i As Integer = 0 To 9
                    .Append(GetFixedLengthString(EmpType(i), 2, " "c, True))
                Next

                For i As Integer = 0 To 9
                    .Append(GetFixedLengthString(PayCode(i), 2, " "c, True))
                Next

                .Append(GetFixedLengthString(EmpListName, 8, " "c, True))

                For i As Integer = 0 To 19
                    .Append(GetFixedLengthString(EmpID(i), 9, " "c, True))
                Next

                .Append(GetFixedLengthString(Extract, 1, " "c, True))
                .Append(GetFixedLengthString(FormFlag, 1, " "c, True))

            End With

            ' Sizes the whole record to SIZE with trailing spaces.
            ToString = GetFixedLengthString(builder.ToString, OP10RequestParms.SIZE, " "c, True)

        End Function

    End Class


End Class
