Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Namespace EAManager
''' <summary>
''' Request Buffer used to update the EA records
''' </summary>
Public Class EA_RECORD_UPDATE_REQUEST_BUFFER
    ''' <summary>
    ''' Starting capacity of the StringBuilder only; the output length comes from the appended
    ''' fields.
    ''' </summary>
    Private Shared ReadOnly BUFFERSIZE As Integer = 1864
    ''' <summary>
    ''' Update mode, DISSN and FY are written into the record as given. Only the mode is also
    ''' tested: "D" cuts ToString down to the key. ToStringForPercentageValidation uses DISSN and FY
    ''' but never the mode.
    ''' </summary>
    Private _theUpdateMode As String
    Private _theDISSN As String
    Private _theFY As String
    ''' <summary>
    ''' Holds every field other than the key values passed in. Both serializers read it through
    ''' With, so it must not be Nothing when either is called, or the first member access throws.
    ''' </summary>
    Private _theObjEMPLOYEE_POSITION_RECORD As EMPLOYEE_POSITION_RECORD

    ''' <summary>
    ''' Only stores the four arguments and checks or formats nothing, so each serializer call
    ''' rebuilds its output from the stored values.
    ''' </summary>
    Public Sub New(theUpdateMode As String, theDISSN As String, theFY As String, theEMPLOYEE_POSITION_RECORD As EMPLOYEE_POSITION_RECORD)
        _theUpdateMode = theUpdateMode
        _theDISSN = theDISSN
        _theFY = theFY
        _theObjEMPLOYEE_POSITION_RECORD = theEMPLOYEE_POSITION_RECORD
    End Sub

    ''' <summary>
    ''' Field order and widths make up the record layout, so any change shifts every later field.
    ''' </summary>
    Public Overrides Function ToString() As String
        ' The capacity only presizes the builder; output longer than it still grows the buffer.
        Dim theSB As New System.Text.StringBuilder(BUFFERSIZE)
        With _theObjEMPLOYEE_POSITION_RECORD
            ' Text-like fields pass True as the last argument, while FY and the numeric fields
            ' pass False. Keep the same flag when moving a field, or its padding can change.
            theSB.Append(GetFixedLengthString(_theUpdateMode, 1, Space(1), True))
            theSB.Append(GetFixedLengthString(_theDISSN, 12, Space(1), True))
            ' FY is space-padded to 2 chars, unlike the zero-filled position and sequence numbers
            ' that follow.
            theSB.Append(GetFixedLengthString(_theFY, 2, Space(1), False))
            ' Position and sequence are zero-filled, unlike the space-padded text and amount
            ' fields.
            theSB.Append(GetFixedLengthString(.PositionNumber, 6, "0", False))
            theSB.Append(GetFixedLengthString(.SequenceNumber, 2, "0", False))
            ' Mode D sends only the 23-char key: mode, DISSN, FY, position and sequence. Every
            ' other mode appends the full assignment after it.
            If _theUpdateMode <> "D" Then
                ' Everything from here to the 26 trailing blanks is written only when the mode is
                ' not "D".
                theSB.Append(GetFixedLengthString(.PrimaryPosition, 1, " ", True))
                ' Days is zero-filled to 6 chars like the key numbers, not space-padded like the
                ' formatted amounts below.
                theSB.Append(GetFixedLengthString(.Days, 6, "0", False))
                ' Dates here are MMddyy, exactly 6 chars. A zero date becomes 6 blanks so later
                ' offsets still hold.
                If Not isZeroDate(StringToDate(.DateStart)) Then
                    ' StringToDate converts the record's text date for both the zero check and the
                    ' format, so the stored string need not already be in MMddyy form.
                    theSB.Append(GetFixedLengthString(Format(StringToDate(.DateStart), "MMddyy"), 6, CChar(" "), True))
                Else
                    theSB.Append(GetFixedLengthString(" ", 6, CChar(" "), True))
                End If
                If Not isZeroDate(StringToDate(.DateEnd)) Then
                    theSB.Append(GetFixedLengthString(Format(StringToDate(.DateEnd), "MMddyy"), 6, CChar(" "), True))
                Else
                    theSB.Append(GetFixedLengthString(" ", 6, CChar(" "), True))
                End If
                theSB.Append(GetFixedLengthString(.AllowOverride, 1, CChar(" "), True))
                ' Widths differ from the salary projection request. Months and salary years take 5
                ' chars here but 6 there, and dates take 6 chars instead of 10.
                theSB.Append(GetFixedLengthString(FormatNumericString(.MonthsYear.Trim(), "#0.00"), 5, Space(1), False))
                ' ##0.00 renders 260 as 260.00, exactly filling the 6-char field.
                theSB.Append(GetFixedLengthString(FormatNumericString(.DaysYear, "##0.00"), 6, Space(1), False))
                theSB.Append(GetFixedLengthString(FormatNumericString(.HoursDay, "#0.00"), 5, Space(1), False))
                ' WorkWeek is copied into one char with no numeric formatting.
                theSB.Append(GetFixedLengthString(.WorkWeek, 1, Space(1), False))
                theSB.Append(GetFixedLengthString(.PlacementSalarySchedule, 2, Space(1), True))
                theSB.Append(GetFixedLengthString(.PlacementRange, 4, Space(1), True))
                theSB.Append(GetFixedLengthString(.PlacementStep, 2, Space(1), True))
                theSB.Append(GetFixedLengthString(.ScheduleEditFlag, 1, Space(1), True))
                theSB.Append(GetFixedLengthString(.FrozenPlacement, 1, Space(1), True))
                theSB.Append(GetFixedLengthString(.AdvPlacementSchedule, 2, Space(1), True))
                theSB.Append(GetFixedLengthString(.AdvPlacementRange, 4, Space(1), True))
                theSB.Append(GetFixedLengthString(.AdvPlacementStep, 2, Space(1), True))
                If Not isZeroDate(StringToDate(.AdvancedDate)) Then
                    theSB.Append(GetFixedLengthString(Format(StringToDate(.AdvancedDate), "MMddyy"), 6, CChar(" "), True))
                Else
                    theSB.Append(GetFixedLengthString(" ", 6, CChar(" "), True))
                End If
                ' Percent uses the same ##0.00 pattern and 6-char width as in
                ' ToStringForPercentageValidation, so 100 is written as 100.00.
                theSB.Append(GetFixedLengthString(FormatNumericString(.Percent, "##0.00"), 6, Space(1), False))
                theSB.Append(GetFixedLengthString(FormatNumericString(.SalaryYears, "##0.00"), 5, Space(1), False))
                theSB.Append(GetFixedLengthString(.ContractType, 2, Space(1), True))
                theSB.Append(GetFixedLengthString(.WorkCalendar, 4, Space(1), True))
                theSB.Append(GetFixedLengthString(.ShiftWork, 2, Space(1), True))
                If Not isZeroDate(StringToDate(.EffectiveDate)) Then
                    theSB.Append(GetFixedLengthString(Format(StringToDate(.EffectiveDate), "MMddyy"), 6, CChar(" "), True))
                Else
                    theSB.Append(GetFixedLengthString(" ", 6, CChar(" "), True))
                End If
                theSB.Append(GetFixedLengthString(.BenefitFlag, 1, Space(1), True))
                ' The pattern ######0.00 gives up to 10 chars, for example 1234567.89, matching
                ' the 10-char field.
                theSB.Append(GetFixedLengthString(FormatNumericString(.BasePay, "######0.00"), 10, Space(1), False))
                theSB.Append(GetFixedLengthString(FormatNumericString(.BaseProjection, "######0.00"), 10, Space(1), False))
                theSB.Append(GetFixedLengthString(FormatNumericString(.PayRate, "######0.00"), 10, Space(1), False))
                theSB.Append(GetFixedLengthString(.PaySchedule, 6, Space(1), True))
                theSB.Append(GetFixedLengthString(FormatNumericString(.PayScheduleRateHour, "##0.00"), 6, Space(1), False))
                theSB.Append(GetFixedLengthString(.PayType, 2, Space(1), True))
                If Not isZeroDate(StringToDate(.UpdatePayDate)) Then
                    theSB.Append(GetFixedLengthString(Format(StringToDate(.UpdatePayDate), "MMddyy"), 6, CChar(" "), True))
                Else
                    theSB.Append(GetFixedLengthString(" ", 6, CChar(" "), True))
                End If

                ' Always blank; no record value is written into these 8 chars.
                theSB.Append(GetFixedLengthString(" ", 8, Space(1), False)) '' WAGECLASS/LABORHOURS/WAGECLASSDESCRIPTION
                theSB.Append(GetFixedLengthString(.SeniorityFlag, 2, Space(1), True))
                theSB.Append(GetFixedLengthString(FormatNumericString(.TotalBonus, "######0.00"), 10, Space(1), False))
                theSB.Append(GetFixedLengthString(FormatNumericString(.TotalBonusProjection, "######0.00"), 10, Space(1), False))
                ' BenefitMask is carried as one 64-char text field.
                theSB.Append(GetFixedLengthString(.BenefitMask, 64, Space(1), True))

                ' blankBonusSlots stays empty when all 20 slots are filled, since Space(0) returns
                ' an empty string.
                Dim blankBonusSlots As String = ""
                Dim emptyBonusSlotCnt As Integer = 20
                ' Same 20-slot rule as the projection request: Nothing or more than 20 codes gives
                ' 20 blank slots.
                If Not .EOBBonusCodes Is Nothing AndAlso .EOBBonusCodes.Length <= 20 Then
                    ' Worked case: 3 codes give 20 - 3 = 17 blank slots, each
                    ' EMPLOYEE_BONUS_CODE.BUFFERSIZE spaces wide, written after the 3 codes.
                    emptyBonusSlotCnt = 20 - .EOBBonusCodes.Length
                    For i As Integer = 0 To .EOBBonusCodes.Length - 1
                        ' Each code's ToString is appended without padding. The slot layout
                        ' therefore holds only if every code serializes to exactly
                        ' EMPLOYEE_BONUS_CODE.BUFFERSIZE chars.
                        theSB.Append(.EOBBonusCodes(i).ToString())
                    Next
                End If
                blankBonusSlots = Space(emptyBonusSlotCnt * EMPLOYEE_BONUS_CODE.BUFFERSIZE)

                ' Skipped when 20 codes fill every slot.
                If blankBonusSlots <> String.Empty Then theSB.Append(blankBonusSlots)

                ' The seniority date and the two base dates below follow the same
                ' MMddyy-or-six-blanks rule as the earlier dates.
                If Not isZeroDate(StringToDate(.SeniorityDate)) Then
                    theSB.Append(GetFixedLengthString(Format(StringToDate(.SeniorityDate), "MMddyy"), 6, CChar(" "), True))
                Else
                    theSB.Append(GetFixedLengthString(" ", 6, CChar(" "), True))
                End If
                theSB.Append(GetFixedLengthString(.Status, 6, Space(1), True))
                If Not isZeroDate(StringToDate(.LongBase)) Then
                    theSB.Append(GetFixedLengthString(Format(StringToDate(.LongBase), "MMddyy"), 6, CChar(" "), True))
                Else
                    theSB.Append(GetFixedLengthString(" ", 6, CChar(" "), True))
                End If
                If Not isZeroDate(StringToDate(.AnnBase)) Then
                    theSB.Append(GetFixedLengthString(Format(StringToDate(.AnnBase), "MMddyy"), 6, CChar(" "), True))
                Else
                    theSB.Append(GetFixedLengthString(" ", 6, CChar(" "), True))
                End If
                ' ContractNumber is the last record value written; only filler follows it.
                theSB.Append(GetFixedLengthString(.ContractNumber, 2, Space(1), True))
                ' 26 blanks close the full record.
                theSB.Append(Space(26))
            End If
        End With
        ' In mode "D" this returns the 23-char key alone.
        Return theSB.ToString()
    End Function

    ''' <summary>
    ''' Short record for percentage checks. Its fields take 12+2+6+6+6+6+4 = 42 chars, and 20
    ''' trailing blanks bring it to the 62 used as capacity. No update mode or sequence number is
    ''' sent.
    ''' </summary>
    Public Function ToStringForPercentageValidation() As String
        Dim theSB As New System.Text.StringBuilder(62)
        With _theObjEMPLOYEE_POSITION_RECORD
            ' Starts with DISSN rather than the update mode, so the offsets here do not match
            ' those in ToString.
            theSB.Append(GetFixedLengthString(_theDISSN, 12, Space(1), True))
            theSB.Append(GetFixedLengthString(_theFY, 2, Space(1), False))
            ' PositionNumber is zero-filled here, as in ToString's key.
            theSB.Append(GetFixedLengthString(.PositionNumber, 6, "0", False))
            ' A percent of 50 renders as 50.00 under ##0.00, five chars, and is padded to the
            ' 6-char field.
            theSB.Append(GetFixedLengthString(FormatNumericString(.Percent, "##0.00"), 6, Space(1), False))
            ' Start and end dates use the same MMddyy-or-six-blanks rule as ToString.
            If Not isZeroDate(StringToDate(.DateStart)) Then
                theSB.Append(GetFixedLengthString(Format(StringToDate(.DateStart), "MMddyy"), 6, CChar(" "), True))
            Else
                theSB.Append(GetFixedLengthString(" ", 6, CChar(" "), True))
            End If
            If Not isZeroDate(StringToDate(.DateEnd)) Then
                theSB.Append(GetFixedLengthString(Format(StringToDate(.DateEnd), "MMddyy"), 6, CChar(" "), True))
            Else
                theSB.Append(GetFixedLengthString(" ", 6, CChar(" "), True))
            End If
            ' WorkCalendar keeps its 4-char width from the full record.
            theSB.Append(GetFixedLengthString(.WorkCalendar, 4, Space(1), True))
            theSB.Append(Space(20))
        End With
        Return theSB.ToString()
    End Function
End Class
End Namespace
