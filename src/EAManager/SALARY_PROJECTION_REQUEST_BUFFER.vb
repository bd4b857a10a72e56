' Builds the fixed-width salary projection request from an identifier, a fiscal year and the
' fields of an EMPLOYEE_POSITION_RECORD. ToString writes each field at a set width: numbers with
' two decimals, and dates as MM/dd/yyyy or ten blanks. Up to twenty bonus code slots come next,
' then a 50-character tail whose contents depend on __MPE. The constructor only stores its
' arguments, so the position record must not be Nothing when ToString runs.
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Namespace EAManager
''' <summary>
''' Request Buffer class used to retrieve salary projection information.
''' </summary>
Public Class SALARY_PROJECTION_REQUEST_BUFFER
    ''' <summary>
    ''' This is only the starting StringBuilder capacity. The fixed fields take 111 characters and
    ''' the tail 50, which leaves 1560 for the bonus slots, but nothing checks the built length
    ''' against this value.
    ''' </summary>
    Private Shared ReadOnly BUFFERSIZE As Integer = 1721
    Private _theDISSN As String
    Private _theFY As String
    Private _theObjEMPLOYEE_POSITION_RECORD As EMPLOYEE_POSITION_RECORD

    Public Sub New(theDISSN As String, theFY As String, theEMPLOYEE_POSITION_RECORD As EMPLOYEE_POSITION_RECORD)
        _theDISSN = theDISSN
        _theFY = theFY
        _theObjEMPLOYEE_POSITION_RECORD = theEMPLOYEE_POSITION_RECORD
    End Sub

    Public Overrides Function ToString() As String
        Dim theSB As New System.Text.StringBuilder(BUFFERSIZE)
        With _theObjEMPLOYEE_POSITION_RECORD
            ' Text fields pass True as the last argument and numeric fields pass False. Only the
            ' position number is padded with zeros instead of spaces.
            theSB.Append(GetFixedLengthString(_theDISSN, 12, Space(1), True))
            theSB.Append(GetFixedLengthString(_theFY, 2, Space(1), False))
            theSB.Append(GetFixedLengthString(.PositionNumber, 6, "0", False))
            ' Numeric values are trimmed and formatted to two decimals before being fitted to
            ' their width, so the formatted value has to fit in six characters, or five for hours.
            theSB.Append(GetFixedLengthString(FormatNumericString(.DaysYear.Trim(), "##0.00"), 6, Space(1), False))
            theSB.Append(GetFixedLengthString(FormatNumericString(.MonthsYear.Trim(), "#0.00"), 6, Space(1), False))
            theSB.Append(GetFixedLengthString(FormatNumericString(.HoursDay.Trim(), "#0.00"), 5, Space(1), False))
            theSB.Append(GetFixedLengthString(.PlacementSalarySchedule, 2, Space(1), True))
            theSB.Append(GetFixedLengthString(.PlacementRange, 4, Space(1), True))
            theSB.Append(GetFixedLengthString(.PlacementStep, 2, Space(1), True))
            theSB.Append(GetFixedLengthString(.FrozenPlacement, 1, Space(1), True))
            ' A date that converts to the zero date is written as ten spaces, which keeps the
            ' following fields at their offsets. Every date field below uses the same rule.
            If Not isZeroDate(StringToDate(.AdvancedDate)) Then
                theSB.Append(GetFixedLengthString(Format(StringToDate(.AdvancedDate), "MM/dd/yyyy"), 10, CChar(" "), True))
            Else
                theSB.Append(GetFixedLengthString(" ", 10, CChar(" "), True))
            End If
            theSB.Append(GetFixedLengthString(.AdvPlacementSchedule, 2, Space(1), True))
            theSB.Append(GetFixedLengthString(.AdvPlacementRange, 4, Space(1), True))
            theSB.Append(GetFixedLengthString(.AdvPlacementStep, 2, Space(1), True))
            If Not isZeroDate(StringToDate(.EffectiveDate)) Then
                theSB.Append(GetFixedLengthString(Format(StringToDate(.EffectiveDate), "MM/dd/yyyy"), 10, CChar(" "), True))
            Else
                theSB.Append(GetFixedLengthString(" ", 10, CChar(" "), True))
            End If
            If Not isZeroDate(StringToDate(.DateStart)) Then
                theSB.Append(GetFixedLengthString(Format(StringToDate(.DateStart), "MM/dd/yyyy"), 10, CChar(" "), True))
            Else
                theSB.Append(GetFixedLengthString(" ", 10, CChar(" "), True))
            End If
            If Not isZeroDate(StringToDate(.DateEnd)) Then
                theSB.Append(GetFixedLengthString(Format(StringToDate(.DateEnd), "MM/dd/yyyy"), 10, CChar(" "), True))
            Else
                theSB.Append(GetFixedLengthString(" ", 10, CChar(" "), True))
            End If
            theSB.Append(GetFixedLengthString(.ScheduleEditFlag, 1, Space(1), True))
            theSB.Append(GetFixedLengthString(.WorkCalendar, 4, Space(1), True))
            theSB.Append(GetFixedLengthString(FormatNumericString(.Percent.Trim(), "##0.00"), 6, Space(1), False))
            theSB.Append(GetFixedLengthString(FormatNumericString(.SalaryYears.Trim(), "##0.00"), 6, Space(1), False))
            Dim blankBonusSlots As String = ""
            Dim emptyBonusSlotCnt As Integer = 20
            ' With 3 codes, those 3 are written and 17 blank slots follow. With Nothing or more
            ' than 20 codes, no codes are written and all 20 slots are blank.
            If Not .EOBBonusCodes Is Nothing AndAlso .EOBBonusCodes.Length <= 20 Then
                emptyBonusSlotCnt = 20 - .EOBBonusCodes.Length
                For i As Integer = 0 To .EOBBonusCodes.Length - 1
                    theSB.Append(.EOBBonusCodes(i).ToString())
                Next
            End If
            ' Each empty slot is EMPLOYEE_BONUS_CODE.BUFFERSIZE spaces, so the bonus area keeps
            ' one width as long as each code's ToString yields that many characters.
            blankBonusSlots = Space(emptyBonusSlotCnt * EMPLOYEE_BONUS_CODE.BUFFERSIZE)

            ' Skipped when all 20 slots hold codes, because the padding is then empty.
            If blankBonusSlots <> String.Empty Then theSB.Append(blankBonusSlots)
            ' Both branches write exactly 50 characters: either 50 spaces, or two ten-character
            ' dates followed by 30 spaces.
            If __MPE Then
                theSB.Append(Space(50))
            Else
                If Not isZeroDate(StringToDate(.LongBase)) Then
                    theSB.Append(GetFixedLengthString(Format(StringToDate(.LongBase), "MM/dd/yyyy"), 10, CChar(" "), True))
                Else
                    theSB.Append(GetFixedLengthString(" ", 10, CChar(" "), True))
                End If
                If Not isZeroDate(StringToDate(.AnnBase)) Then
                    theSB.Append(GetFixedLengthString(Format(StringToDate(.AnnBase), "MM/dd/yyyy"), 10, CChar(" "), True))
                Else
                    theSB.Append(GetFixedLengthString(" ", 10, CChar(" "), True))
                End If
                theSB.Append(Space(30))
            End If
        End With
        Return theSB.ToString()
    End Function
End Class
End Namespace
