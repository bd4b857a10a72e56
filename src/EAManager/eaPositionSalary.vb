' Defines fixed-width text records for salary schedule ranges, salary schedule steps and salary
' calculation. The two request-buffer classes build one fixed-width request string in ToString
' from values given to their constructors. The record classes go the other way: each slices a
' returned row at fixed offsets into its fields. The range and step records are built with a
' MESSAGE_COMMAND, and GetDataFromDB runs a DataManager query and turns each returned row into a
' new record through the string constructor. SALARY_CALCULATION_RECORD instead takes a DataManager
' from the caller and parses only the first row the query returns.
Imports System.Text

Imports FenvaZo.DataManager
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Namespace EAManager

#Region "SALARY_SCHEDULE_RANGES_RECORD"

    ''' <summary>
    ''' Parses a 50-character row as ID at 0–3, Description at 4–33 and Abbreviation at 34–41, all
    ''' trimmed; characters 42–49 are not read. A row of exactly 4 characters carries only the ID.
    ''' </summary>
    Public Class SALARY_SCHEDULE_RANGES_RECORD

        Private _ID As String
        Private _Description As String
        Private _Abbreviation As String
        Private _RFU As String

        ''' <summary>
        ''' Set only by the MESSAGE_COMMAND constructor; an instance built from a string keeps
        ''' Nothing here, and GetDataFromDB would pass that Nothing to DataManager.
        ''' </summary>
        Private _MC As MESSAGE_COMMAND

        ''' <summary>
        ''' Minimum length of a full row; only the first 42 characters are sliced.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 50
        ''' <summary>
        ''' Exact length of the ID-only row form handled before the full-length check.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZEPO As Integer = 4

        ''' <summary>
        ''' Called only from GetDataFromDB, so it clears the instance that runs the query, not the
        ''' records it returns.
        ''' </summary>
        Private Sub Initialize()
            _ID = ""
            _Description = ""
            _Abbreviation = ""
            _RFU = ""
        End Sub

        Public Sub New(ByVal MC As MESSAGE_COMMAND)
            _MC = MC
        End Sub

        ''' <summary>
        ''' Initialize is not called here, so any field the parse does not assign stays Nothing
        ''' rather than "". For example, a 20-character row leaves all four fields Nothing.
        ''' </summary>
        Public Sub New(ByVal theString As String)
            GetDataFromString(theString)
        End Sub

        Private Sub GetDataFromString(ByVal theString As String)
            Dim theReadString As String = theString

            ' VB Trim turns Nothing into "", so both a Nothing row and an all-space row return
            ' here without touching the fields.
            If (String.IsNullOrEmpty(Trim(theReadString))) Then
                Exit Sub
            End If

            ' A 4-character row such as " 12 " sets ID to "12" and leaves the other fields
            ' Nothing.
            If (theReadString.Length = SALARY_SCHEDULE_RANGES_RECORD.BUFFERSIZEPO) Then
                _ID = theReadString.Substring(0, 4).Trim
                Exit Sub
            End If

            ' Lengths 1–3 and 5–49 fall through to here and leave every field Nothing.
            If (theReadString.Length < SALARY_SCHEDULE_RANGES_RECORD.BUFFERSIZE) Then
                Exit Sub
            End If

            With Me
                _ID = theReadString.Substring(0, 4).Trim
                _Description = theReadString.Substring(4, 30).Trim
                _Abbreviation = theReadString.Substring(34, 8).Trim
                ' RFU is not taken from the row; a full row always gets eight spaces.
                _RFU = Space(8)
            End With

        End Sub

        ''' <summary>
        ''' Returns Nothing when the query reports failure or yields no rows; otherwise it returns
        ''' one record per row, in row order. A row that fails the length checks still produces a
        ''' record, only with Nothing fields.
        ''' </summary>
        Public Function GetDataFromDB() As SALARY_SCHEDULE_RANGES_RECORD()

            Call Initialize()

            Dim DM As New DataManager.DataManager(_MC)
            Dim aObjects() As SALARY_SCHEDULE_RANGES_RECORD = Nothing

            Dim aQueryResult() As String = Nothing
            ' Because `And` does not short-circuit, the array checks run even when the query
            ' reports False. A True result with a Nothing or empty array still ends in Nothing.
            If (DM.ExecuteQueryCommand(aQueryResult) And (Not aQueryResult Is Nothing AndAlso aQueryResult.Length > 0)) Then
                ReDim aObjects(UBound(aQueryResult, 1))
                Dim I As Integer = 0
                For Each theRec As String In aQueryResult
                    aObjects(I) = New SALARY_SCHEDULE_RANGES_RECORD(theRec)
                    I = I + 1
                Next
            End If
            Return aObjects
        End Function

#Region " Properties "

        Public Property ID() As String
            Get
                Return _ID
            End Get
            Set(value As String)
                _ID = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return _Description
            End Get
            Set(value As String)
                _Description = value
            End Set
        End Property

        Public Property Abbreviation() As String
            Get
                Return _Abbreviation
            End Get
            Set(value As String)
                _Abbreviation = value
            End Set
        End Property

        Public Property RFU() As String
            Get
                Return _RFU
            End Get
            Set(value As String)
                _RFU = value
            End Set
        End Property

#End Region

    End Class

#End Region

#Region "SALARY_SCHEDULE_STEPS_REQUEST_BUFFER"

    ''' <summary>
    ''' ToString builds the 33-character request: DINO 2, FY 2, schedule number 2, range 4, step 2
    ''' and control mode 1, followed by 20 reserved blanks. The widths passed to
    ''' GetFixedLengthString sum to 13, plus the 20 blanks.
    ''' </summary>
    Public Class SALARY_SCHEDULE_STEPS_REQUEST_BUFFER

        Private _theDINO As String
        Private _theFY As String
        Private _theSalaryScheduleNo As String
        Private _theRangeNo As String
        Private _theStepNo As String
        Private _theControlMode As String
        Private _RFU As String

        ''' <summary>
        ''' Used here only as the StringBuilder's starting capacity; it matches the widths written
        ''' in ToString.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 33

        Public Sub New(ByVal theDINO As String,
                        ByVal theFY As String,
                        ByVal theSalaryScheduleNo As String,
                        ByVal theRangeNo As String,
                        ByVal theStepNo As String,
                        ByVal theControlMode As String)
            _theDINO = theDINO
            _theFY = theFY
            _theSalaryScheduleNo = theSalaryScheduleNo
            _theRangeNo = theRangeNo
            _theStepNo = theStepNo
            _theControlMode = theControlMode
        End Sub

        Public Overrides Function ToString() As String
            Dim theBuffer As New StringBuilder(BUFFERSIZE)
            theBuffer.Append(GetFixedLengthString(_theDINO, 2, " ", False))
            theBuffer.Append(GetFixedLengthString(_theFY, 2, " ", False))
            theBuffer.Append(GetFixedLengthString(_theSalaryScheduleNo, 2, " ", False))
            theBuffer.Append(GetFixedLengthString(_theRangeNo, 4, " ", False))
            ' Step is the only field padded with "0" instead of a space.
            theBuffer.Append(GetFixedLengthString(_theStepNo, 2, "0", False))
            theBuffer.Append(GetFixedLengthString(_theControlMode, 1, " ", False))
            ' The reserved tail is always written as blanks.
            theBuffer.Append(Space(20)) 'RFU
            Return theBuffer.ToString
        End Function

    End Class

#End Region

#Region "SALARY_SCHEDULE_STEPS_RECORD"

    ''' <summary>
    ''' Parses an 861-character row: a one-character Valid flag at 0, then 840 characters of amounts
    ''' at 1–840 cut into 60 pieces of 14. The last 20 characters (841–860) are not read.
    ''' </summary>
    Public Class SALARY_SCHEDULE_STEPS_RECORD

        Private _Valid As String
        ''' <summary>
        ''' New String(60) {} has 61 elements (0–60), all Nothing. A full row replaces it with the
        ''' parsed array; any other row leaves these 61 Nothings in place.
        ''' </summary>
        Private _Amounts() As String = New String(60) {}
        Private _RFU As String

        Private _MC As MESSAGE_COMMAND

        Public Shared ReadOnly BUFFERSIZE As Integer = 861

        ''' <summary>
        ''' _Amounts is not reset here, so it keeps whatever array this instance already held.
        ''' </summary>
        Private Sub Initialize()
            _Valid = ""
            _RFU = ""
        End Sub

        Public Sub New(ByVal MC As MESSAGE_COMMAND)
            _MC = MC
        End Sub

        Public Sub New(ByVal theString As String)
            GetDataFromString(theString)
        End Sub

        Private Sub GetDataFromString(ByVal theString As String)

            Dim theReadString As String = theString

            If (String.IsNullOrEmpty(Trim(theReadString))) Then
                Exit Sub
            End If

            ' A short row leaves Valid and RFU as Nothing and Amounts as the initial 61-element
            ' array.
            If (theReadString.Length < SALARY_SCHEDULE_STEPS_RECORD.BUFFERSIZE) Then
                Exit Sub
            End If

            With Me
                _Valid = theReadString.Substring(0, 1).Trim
                ' Piece k covers characters 1+14k through 14+14k. So Amounts(0) is characters 1–14
                ' and Amounts(59) is 827–840. The pieces are not trimmed here.
                _Amounts = SplitStringIntoFixedSizeStringArray(theReadString.Substring(1, 840), 14)
                ' RFU is not taken from the row; a full row always gets 20 spaces.
                _RFU = Space(20)
            End With

        End Sub

        ''' <summary>
        ''' Same query-and-parse pattern as the range record: Nothing on failure or no rows,
        ''' otherwise one record per row, including records left unparsed by short rows.
        ''' </summary>
        Public Function GetDataFromDB() As SALARY_SCHEDULE_STEPS_RECORD()

            Call Initialize()

            Dim DM As New DataManager.DataManager(_MC)
            Dim aObjects() As SALARY_SCHEDULE_STEPS_RECORD = Nothing

            Dim aQueryResult() As String = Nothing
            ' As with ranges, `And` evaluates the array checks even when the query reports False.
            If (DM.ExecuteQueryCommand(aQueryResult) And (Not aQueryResult Is Nothing AndAlso aQueryResult.Length > 0)) Then
                ReDim aObjects(UBound(aQueryResult, 1))
                Dim I As Integer = 0
                For Each theRec As String In aQueryResult
                    aObjects(I) = New SALARY_SCHEDULE_STEPS_RECORD(theRec)
                    I = I + 1
                Next
            End If
            Return aObjects
        End Function

#Region " Properties "

        Public Property Valid() As String
            Get
                Return _Valid
            End Get
            Set(value As String)
                _Valid = value
            End Set
        End Property

        Public Property Amounts() As String()
            Get
                Return _Amounts
            End Get
            Set(value As String())
                _Amounts = value
            End Set
        End Property

        Public Property RFU() As String
            Get
                Return _RFU
            End Get
            Set(value As String)
                _RFU = value
            End Set
        End Property

#End Region

    End Class

#End Region

#Region "SALARY_CALCULATION_REQUEST_BUFFER"

    ''' <summary>
    ''' Serializes an employee's DISSN, the fiscal year and one EMPLOYEE_POSITION_RECORD into a
    ''' single fixed-width salary calculation request. The salary placement written first is chosen
    ''' by comparing an effective date with the position's advanced date.
    ''' </summary>
    Public Class SALARY_CALCULATION_REQUEST_BUFFER

        Private _theDISSN As String
        Private _theFY As String
        Private _theObjEMPLOYEE_POSITION_RECORD As EMPLOYEE_POSITION_RECORD

        ''' <summary>
        ''' Starting capacity only. The fixed fields passed below total 130 characters and the tail
        ''' 60, plus 20 bonus-code slots of EMPLOYEE_BONUS_CODE.BUFFERSIZE each.
        ''' </summary>
        Private Shared ReadOnly BUFFERSIZE As Integer = 1750

        Public Sub New(ByVal theDISSN As String,
                        ByVal theFY As String,
                        ByVal theEMPLOYEE_POSITION_RECORD As EMPLOYEE_POSITION_RECORD
                        )
            _theDISSN = theDISSN
            _theFY = theFY
            _theObjEMPLOYEE_POSITION_RECORD = theEMPLOYEE_POSITION_RECORD
        End Sub

        Public Overrides Function ToString() As String
            Dim aBuffer As New StringBuilder(BUFFERSIZE)

            Dim theOBJ As EMPLOYEE_POSITION_RECORD = _theObjEMPLOYEE_POSITION_RECORD
            With theOBJ

                aBuffer.Append(GetFixedLengthString(_theDISSN, 12, " ", True))      ' DISSN
                aBuffer.Append(GetFixedLengthString(_theFY, 2, " ", False))     ' FY
                ' The position number goes into the sequence-number slot, zero-padded to 6.
                aBuffer.Append(GetFixedLengthString(.PositionNumber, 6, "0", False))    ' theSeqNo

                ' Numeric fields are formatted before padding. Under "##0.00" a value of 180
                ' renders as 180.00, exactly the 6 characters allowed; "#0.00" renders 10 as 10.00
                ' in the 6-character months slot.
                aBuffer.Append(GetFixedLengthString(FormatNumericString(.DaysYear.Trim, "##0.00"), 6, " ", False))
                aBuffer.Append(GetFixedLengthString(FormatNumericString(.MonthsYear.Trim, "#0.00"), 6, " ", False))
                aBuffer.Append(GetFixedLengthString(FormatNumericString(.HoursDay.Trim, "#0.00"), 5, " ", False))

                ' With no advanced date the current placement is always sent. Otherwise an
                ' effective date decides whether the advanced placement has taken hold.
                If (isZeroDate(StringToDate(.AdvancedDate))) Then
                    aBuffer.Append(GetFixedLengthString(.PlacementSalarySchedule, 2, " ", True))    ' PlacementSalarySchedule
                    aBuffer.Append(GetFixedLengthString(.PlacementRange, 4, " ", True))     ' PlacementSalaryRange
                    aBuffer.Append(GetFixedLengthString(.PlacementStep, 2, " ", True))      ' PlacementSalaryStep
                Else
                    ' Every branch below assigns myEffectiveDate, so Date.MinValue is never
                    ' compared.
                    Dim myEffectiveDate As Date = Date.MinValue

                    ' The position's own effective date wins when it is set.
                    If (Not isZeroDate(StringToDate(.EffectiveDate))) Then
                        myEffectiveDate = StringToDate(.EffectiveDate)
                    Else
                        ' Without one, _SoftwareDate is clamped into the fiscal year of _theFY.
                        ' Example: a software date after the year's end becomes FiscalYearEndDate,
                        ' so an advanced date inside that year is reached and the advanced
                        ' placement is sent.
                        If (_SoftwareDate < FiscalYearBegDate(_theFY)) Then
                            myEffectiveDate = FiscalYearBegDate(_theFY)
                        ElseIf (_SoftwareDate > FiscalYearEndDate(_theFY)) Then
                            myEffectiveDate = FiscalYearEndDate(_theFY)
                        Else
                            myEffectiveDate = _SoftwareDate
                        End If
                    End If

                    ' The comparison uses >=, so an effective date equal to the advanced date
                    ' already selects the advanced placement.
                    If (myEffectiveDate >= StringToDate(.AdvancedDate)) Then
                        aBuffer.Append(GetFixedLengthString(.AdvPlacementSchedule, 2, " ", True))   ' PlacementSalarySchedule
                        aBuffer.Append(GetFixedLengthString(.AdvPlacementRange, 4, " ", True))    ' PlacementSalaryRange
                        aBuffer.Append(GetFixedLengthString(.AdvPlacementStep, 2, " ", True))       ' PlacementSalaryStep
                    Else
                        aBuffer.Append(GetFixedLengthString(.PlacementSalarySchedule, 2, " ", True))   ' PlacementSalarySchedule
                        aBuffer.Append(GetFixedLengthString(.PlacementRange, 4, " ", True))    ' PlacementSalaryRange
                        aBuffer.Append(GetFixedLengthString(.PlacementStep, 2, " ", True))       ' PlacementSalaryStep
                    End If

                End If

                ' The frozen flag, advanced date and advanced placement are written whichever
                ' placement was chosen above, so the receiver gets both sets.
                aBuffer.Append(GetFixedLengthString(.FrozenPlacement, 1, " ", True))
                If (Not isZeroDate(StringToDate(.AdvancedDate))) Then
                    ' A date that is set goes out as MM/dd/yyyy, filling all 10 characters; a zero
                    ' date becomes 10 blanks, keeping later offsets fixed.
                    aBuffer.Append(GetFixedLengthString(Format(StringToDate(.AdvancedDate), "MM/dd/yyyy"), 10, " ", True))
                Else
                    aBuffer.Append(GetFixedLengthString(" ", 10, " ", True))
                End If
                aBuffer.Append(GetFixedLengthString(.AdvPlacementSchedule, 2, " ", True))    ' AdvPlacementSchedule
                aBuffer.Append(GetFixedLengthString(.AdvPlacementRange, 4, " ", True))     ' AdvPlacementRange
                aBuffer.Append(GetFixedLengthString(.AdvPlacementStep, 2, " ", True))      ' AdvPlacementStep
                If (Not isZeroDate(StringToDate(.EffectiveDate))) Then
                    aBuffer.Append(GetFixedLengthString(Format(StringToDate(.EffectiveDate), "MM/dd/yyyy"), 10, " ", True))
                Else
                    aBuffer.Append(GetFixedLengthString(" ", 10, " ", True))
                End If
                ' The start and end dates follow the same set-or-blank rule, so every date slot
                ' stays 10 wide.
                If (Not isZeroDate(StringToDate(.DateStart))) Then
                    aBuffer.Append(GetFixedLengthString(Format(StringToDate(.DateStart), "MM/dd/yyyy"), 10, " ", True))     ' StartDate
                Else
                    aBuffer.Append(GetFixedLengthString(" ", 10, " ", True))     ' StartDate
                End If
                If (Not isZeroDate(StringToDate(.DateEnd))) Then
                    aBuffer.Append(GetFixedLengthString(Format(StringToDate(.DateEnd), "MM/dd/yyyy"), 10, " ", True))     ' EndDate
                Else
                    aBuffer.Append(GetFixedLengthString(" ", 10, " ", True))     ' EndDate
                End If

                aBuffer.Append(GetFixedLengthString(.ScheduleEditFlag, 1, " ", True))
                aBuffer.Append(GetFixedLengthString(.PaySchedule, 6, " ", True))
                aBuffer.Append(GetFixedLengthString(.WorkCalendar, 4, " ", True))
                ' Percent and SalaryYears use the same "##0.00" formatting in 6 characters as
                ' DaysYear.
                aBuffer.Append(GetFixedLengthString(FormatNumericString(.Percent.Trim, "##0.00"), 6, " ", False))
                aBuffer.Append(GetFixedLengthString(.EODRecNum, 9, " ", True))
                aBuffer.Append(GetFixedLengthString(.RecNumValid, 2, " ", True))
                aBuffer.Append(GetFixedLengthString(FormatNumericString(.SalaryYears.Trim, "##0.00"), 6, " ", False))
                aBuffer.Append(GetFixedLengthString(.PayType, 2, " ", True)) ' Pay Type
                ' There are always 20 bonus-code slots. Each supplied code is appended through its
                ' ToString, and the unused slots become blanks of EMPLOYEE_BONUS_CODE.BUFFERSIZE
                ' each. With 3 codes, 17 slots are blank. A Nothing array gives 20 blank slots,
                ' and so does an array of more than 20 codes, since none of them is appended.
                Dim theBonusCode As String = ""
                Dim theFillString As String = ""
                Dim theNoCodes As Integer = 20
                If Not (.EOBBonusCodes Is Nothing) Then
                    If (.EOBBonusCodes.Length <= 20) Then
                        theNoCodes = 20 - .EOBBonusCodes.Length
                        For I As Integer = 0 To (.EOBBonusCodes.Length) - 1
                            ' Each code's text is appended as its ToString returns it; this loop
                            ' does not pad or cut it to the slot width.
                            theBonusCode = (.EOBBonusCodes(I)).ToString
                            aBuffer.Append(theBonusCode)
                        Next
                    End If
                End If
                theFillString = Space(theNoCodes * EMPLOYEE_BONUS_CODE.BUFFERSIZE)
                ' The fill is empty only when exactly 20 codes occupy every slot.
                If (theFillString <> String.Empty) Then aBuffer.Append(theFillString)


                ' The tail is 60 characters either way: 60 blanks when __MPE is set, otherwise the
                ' LongBase and AnnBase dates (10 each, blank when zero) followed by 40 blanks.
                If (__MPE) Then
                    aBuffer.Append(Space(60))
                Else
                    If (Not isZeroDate(StringToDate(.LongBase))) Then
                        aBuffer.Append(GetFixedLengthString(Format(StringToDate(.LongBase), "MM/dd/yyyy"), 10, " ", True))    ' LongBase
                    Else
                        aBuffer.Append(GetFixedLengthString(" ", 10, " ", True))    ' LongBase
                    End If
                    If (Not isZeroDate(StringToDate(.AnnBase))) Then
                        aBuffer.Append(GetFixedLengthString(Format(StringToDate(.AnnBase), "MM/dd/yyyy"), 10, " ", True))     ' annBase
                    Else
                        aBuffer.Append(GetFixedLengthString(" ", 10, " ", True))     ' annBase
                    End If
                    aBuffer.Append(Space(40))
                End If
            End With

            Return aBuffer.ToString

        End Function

    End Class

#End Region

#Region "SALARY_CALCULATION_RECORD"

    ''' <summary>
    ''' Parses a 1700-character salary calculation result. Pay and longevity values sit at fixed
    ''' offsets 0–89, then 1560 characters of bonus codes at 90–1649, then a 50-character RFU at
    ''' 1650–1699. Every field except RFU is kept untrimmed.
    ''' </summary>
    Public Class SALARY_CALCULATION_RECORD

        Private _RecalculatedBasePay As String
        Private _RecalculatedTotalPay As String
        Private _PaySchedule As String
        Private _RecalculatedPayRate As String
        Private _RecalculatedRatePerHour As String
        Private _RecalculatedRatePerDay As String
        Private _PayType As String
        Private _LongevityPlateau As String
        Private _LongevityDollarRate As String
        Private _LongevityPercentRate As String
        Private _RecalculatedDaysPaid As String
        Private _BonusCodes() As EMPLOYEE_BONUS_CODE
        Private _RFU As String

        ''' <summary>
        ''' Minimum row length, matching 90 fixed characters, 1560 for bonus codes and 50 for RFU.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 1700

        ''' <summary>
        ''' All fields stay Nothing until GetData runs Initialize.
        ''' </summary>
        Public Sub New()
        End Sub

        Private Sub Initialize()
            _RecalculatedBasePay = ""
            _RecalculatedTotalPay = ""
            _PaySchedule = ""
            _RecalculatedPayRate = ""
            _RecalculatedRatePerHour = ""
            _RecalculatedRatePerDay = ""
            _PayType = ""
            _LongevityPlateau = ""
            _LongevityDollarRate = ""
            _LongevityPercentRate = ""
            _RecalculatedDaysPaid = ""
            _BonusCodes = Nothing
            _RFU = ""
        End Sub

        ''' <summary>
        ''' Returns False for a blank, Nothing or short row. Any exception inside the Try also
        ''' yields False, but fields assigned before the failure keep their new values.
        ''' </summary>
        Private Function GetDataFromString(ByVal theString As String) As Boolean

            Dim retVal As Boolean = False

            Dim theReadString As String = theString

            If (String.IsNullOrEmpty(Trim(theReadString))) Then
                Return retVal
            End If

            If (theReadString.Length < SALARY_CALCULATION_RECORD.BUFFERSIZE) Then
                Return retVal
            End If

            Try
                retVal = True
                With Me
                    ' These slices keep their padding; callers receive the raw fixed-width text.
                    _RecalculatedBasePay = theReadString.Substring(0, 12)
                    _RecalculatedTotalPay = theReadString.Substring(12, 12)
                    _PaySchedule = theReadString.Substring(24, 6)
                    _RecalculatedPayRate = theReadString.Substring(30, 12)
                    _RecalculatedRatePerHour = theReadString.Substring(42, 6)
                    _RecalculatedRatePerDay = theReadString.Substring(48, 8)
                    _PayType = theReadString.Substring(56, 2)
                    _LongevityPlateau = theReadString.Substring(58, 2)
                    _LongevityDollarRate = theReadString.Substring(60, 12)
                    _LongevityPercentRate = theReadString.Substring(72, 12)
                    _RecalculatedDaysPaid = theReadString.Substring(84, 6)
                    ' The bonus area at 90–1649 is split into EMPLOYEE_BONUS_CODE.BUFFERSIZE
                    ' pieces. Each piece becomes one EMPLOYEE_BONUS_CODE, so the array length
                    ' follows from 1560 divided by that size.
                    Dim aBonusCodes() As String = SplitStringIntoFixedSizeStringArray(theString.Substring(90, 1560), EMPLOYEE_BONUS_CODE.BUFFERSIZE)
                    ReDim _BonusCodes(UBound(aBonusCodes))
                    Dim I As Integer = 0
                    For Each theBC As String In aBonusCodes
                        _BonusCodes(I) = New EMPLOYEE_BONUS_CODE(theBC)
                        I = I + 1
                    Next
                    ' RFU is the only field trimmed.
                    _RFU = theString.Substring(1650, 50).Trim
                End With

            Catch ex As Exception
                retVal = False
            End Try

            Return retVal

        End Function

        ''' <summary>
        ''' The caller supplies a DataManager already set up for the query. Initialize runs first,
        ''' so a failed query leaves every string field "" and BonusCodes Nothing instead of values
        ''' from an earlier call.
        ''' </summary>
        Public Function GetData(ByVal DM As DataManager.DataManager) As Boolean

            Call Initialize()

            Dim retVal As Boolean = False
            Dim aQueryResult() As String = Nothing
            ' Only the first returned row is parsed; any further rows are ignored. As elsewhere,
            ' `And` evaluates the array checks even when the query reports False.
            If (DM.ExecuteQueryCommand(aQueryResult) And (Not aQueryResult Is Nothing AndAlso aQueryResult.Length > 0)) Then
                retVal = GetDataFromString(aQueryResult(0))
            End If

            Return retVal

        End Function

#Region " Properties "

        Public Property RecalculatedBasePay() As String
            Get
                Return _RecalculatedBasePay
            End Get
            Set(value As String)
                _RecalculatedBasePay = value
            End Set
        End Property

        Public Property RecalculatedTotalPay() As String
            Get
                Return _RecalculatedTotalPay
            End Get
            Set(value As String)
                _RecalculatedTotalPay = value
            End Set
        End Property

        Public Property PaySchedule() As String
            Get
                Return _PaySchedule
            End Get
            Set(value As String)
                _PaySchedule = value
            End Set
        End Property

        Public Property RecalculatedPayRate() As String
            Get
                Return _RecalculatedPayRate
            End Get
            Set(value As String)
                _RecalculatedPayRate = value
            End Set
        End Property

        Public Property RecalculatedRatePerHour() As String
            Get
                Return _RecalculatedRatePerHour
            End Get
            Set(value As String)
                _RecalculatedRatePerHour = value
            End Set
        End Property

        Public Property RecalculatedRatePerDay() As String
            Get
                Return _RecalculatedRatePerDay
            End Get
            Set(value As String)
                _RecalculatedRatePerDay = value
            End Set
        End Property

        Public Property PayType() As String
            Get
                Return _PayType
            End Get
            Set(value As String)
                _PayType = value
            End Set
        End Property

        Public Property LongevityPlateau() As String
            Get
                Return _LongevityPlateau
            End Get
            Set(value As String)
                _LongevityPlateau = value
            End Set
        End Property

        Public Property LongevityDollarRate() As String
            Get
                Return _LongevityDollarRate
            End Get
            Set(value As String)
                _LongevityDollarRate = value
            End Set
        End Property

        Public Property LongevityPercentRate() As String
            Get
                Return _LongevityPercentRate
            End Get
            Set(value As String)
                _LongevityPercentRate = value
            End Set
        End Property

        Public Property RecalculatedDaysPaid() As String
            Get
                Return _RecalculatedDaysPaid
            End Get
            Set(value As String)
                _RecalculatedDaysPaid = value
            End Set
        End Property

        Public Property BonusCodes() As EMPLOYEE_BONUS_CODE()
            Get
                Return _BonusCodes
            End Get
            Set(value As EMPLOYEE_BONUS_CODE())
                _BonusCodes = value
            End Set
        End Property

        Public Property RFU() As String
            Get
                Return _RFU
            End Get
            Set(value As String)
                _RFU = value
            End Set
        End Property

#End Region

    End Class

#End Region

End Namespace
