' Holds one employee position record that arrives as a single fixed-width text row of BUFFERSIZE
' characters, and exposes each slice as a string property. GetData first clears state through
' Initialize, runs the DataManager query and passes only the first returned row to
' GetDataFromString. That method cuts the row at fixed offsets into the private fields and turns a
' 1560-character block into an array of EMPLOYEE_BONUS_CODE objects. The setters share the
' _IsDirty flag: some mark it on any text change, numeric and date ones only when the converted
' values differ, and some never touch it. TotalBonus and TotalBonusProjection recompute their sums
' from the bonus array on every read, and Copy mirrors every field of another instance.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports FenvaZo.DataManager

Namespace EAManager
Public Class EMPLOYEE_POSITION_RECORD

    ''' <summary>
    ''' Each field holds the trimmed text of one fixed-width slice of the record, not a converted
    ''' value, so numbers and dates stay strings until a setter or caller converts them.
    ''' </summary>
    Private _PositionNumber As String = ""
    Private _PrimaryPosition As String = ""
    Private _PositionName As String = ""
    Private _JobCategoryAbbr As String = ""
    Private _LocationAbbr As String = ""
    Private _Days As String = ""
    Private _DateStart As String = ""
    Private _DateEnd As String = ""
    Private _AllowOverride As String = ""
    Private _MonthsYear As String = ""
    Private _DaysYear As String = ""
    Private _HoursDay As String = ""
    Private _WorkWeek As String = ""
    Private _PlacementSalarySchedule As String = ""
    Private _PlacementRange As String = ""
    Private _PlacementStep As String = ""
    Private _ScheduleEditFlag As String = ""
    Private _FrozenPlacement As String = ""
    Private _AdvPlacementSchedule As String = ""
    Private _AdvPlacementRange As String = ""
    Private _AdvPlacementStep As String = ""
    Private _AdvancedDate As String = ""
    Private _Percent As String = ""
    Private _PositionFTE As String = ""
    Private _EmployeeFTE As String = ""
    Private _SalaryYears As String = ""
    Private _ContractType As String = ""
    Private _WorkCalendar As String = ""
    Private _ShiftWork As String = ""
    Private _EffectiveDate As String = ""
    Private _ScheduleAmount1 As String = ""
    Private _PaymentType As String = ""
    Private _ScheduleAmount2 As String = ""
    Private _AdvPaymentType As String = ""
    Private _BenefitFlag As String = ""
    Private _BasePay As String = ""
    Private _BaseProjection As String = ""
    Private _PayRate As String = ""
    Private _PayScheduleRateHour As String = ""
    Private _PayType As String = ""
    Private _UpdatePayDate As String = ""
    Private _SeniorityFlag As String = ""
    Private _SeniorityHoursLongRate As String = ""
    Private _Supervisor As String = ""
    Private _TotalPay As String = ""
    Private _TotalProjection As String = ""
    Private _BenefitMask As String = ""
    Private _EOBDataMax As String = ""
    ''' <summary>
    ''' Stays Nothing until GetDataFromString builds it or the EOBBonusCodes setter assigns one, so
    ''' readers such as TotalBonus must handle Nothing.
    ''' </summary>
    Private _EOBBonusCodes() As EMPLOYEE_BONUS_CODE

    Private _FYStartDate As String = ""
    Private _FYEndDate As String = ""
    Private _PayRateRule As String = ""
    Private _SSLongFlag As String = ""
    Private _PaySchedule As String = ""

    Private _EODRecNum As String = ""
    Private _RecNumValid As String = ""
    Private _EOHRecNum As String = ""

    Private _SeniorityDate As String = ""
    Private _Status As String = ""
    Private _LongBase As String = ""
    Private _AnnBase As String = ""
    Private _ContractNumber As String = ""
    Private _RFU As String = ""

    ''' <summary>
    ''' Not part of the fixed-width row: GetDataFromString never sets it, so it only changes through
    ''' its property, Initialize or Copy.
    ''' </summary>
    Private _SequenceNumber As String = ""

    ''' <summary>
    ''' Caches the last sum computed by the TotalBonus getter; nothing else in the class reads it
    ''' apart from Copy.
    ''' </summary>
    Private _TotalBonus As Double = 0.0
    Private _TotalBonusProjection As Double = 00

    ''' <summary>
    ''' Set by the ScheduleEditFlag setter when the flag becomes "C" or "F", and cleared by any
    ''' other flag value.
    ''' </summary>
    Private _Recalculate As Boolean = False

    ''' <summary>
    ''' Shared change marker written by most setters; GetDataFromString sets it back to False after
    ''' a successful parse, so freshly loaded values count as unchanged.
    ''' </summary>
    Private _IsDirty As Boolean = False

    ''' <summary>
    ''' Minimum row length that GetDataFromString accepts; the last field, RFU, starts at offset
    ''' 1960 and is 48 characters long, so it ends exactly at 2008.
    ''' </summary>
    Public Shared ReadOnly BUFFERSIZE As Integer = 2008

    ''' <summary>
    ''' Clears every scalar field and both flags so a failed load does not leave values from an
    ''' earlier record. _EOBBonusCodes is not reset here, so after a failed GetData the previous
    ''' bonus array is still in place.
    ''' </summary>
    Private Sub Initialize()
        _PositionNumber = ""
        _PrimaryPosition = ""
        _PositionName = ""
        _JobCategoryAbbr = ""
        _LocationAbbr = ""
        _Days = ""
        _DateStart = ""
        _DateEnd = ""
        _AllowOverride = ""
        _MonthsYear = ""
        _DaysYear = ""
        _HoursDay = ""
        _WorkWeek = ""
        _PlacementSalarySchedule = ""
        _PlacementRange = ""
        _PlacementStep = ""
        _ScheduleEditFlag = ""
        _FrozenPlacement = ""
        _AdvPlacementSchedule = ""
        _AdvPlacementRange = ""
        _AdvPlacementStep = ""
        _AdvancedDate = ""
        _Percent = ""
        _PositionFTE = ""
        _EmployeeFTE = ""
        _SalaryYears = ""
        _ContractType = ""
        _WorkCalendar = ""
        _ShiftWork = ""
        _EffectiveDate = ""
        _ScheduleAmount1 = ""
        _PaymentType = ""
        _ScheduleAmount2 = ""
        _AdvPaymentType = ""
        _BenefitFlag = ""
        _BasePay = ""
        _BaseProjection = ""
        _PayRate = ""
        _PayScheduleRateHour = ""
        _PayType = ""
        _UpdatePayDate = ""
        _SeniorityFlag = ""
        _SeniorityHoursLongRate = ""
        _Supervisor = ""
        _TotalPay = ""
        _TotalProjection = ""
        _BenefitMask = ""
        _EOBDataMax = ""

        _FYStartDate = ""
        _FYEndDate = ""
        _PayRateRule = ""
        _SSLongFlag = ""
        _PaySchedule = ""

        _EODRecNum = ""
        _RecNumValid = ""
        _EOHRecNum = ""

        _SeniorityDate = ""
        _Status = ""
        _LongBase = ""
        _AnnBase = ""
        _ContractNumber = ""
        _RFU = ""

        _SequenceNumber = ""

        _TotalBonus = 0.0
        _TotalBonusProjection = 0.0

        _Recalculate = False
        _IsDirty = False
    End Sub
    ''' <summary>
    ''' Returns True only when the row is long enough and every slice and bonus code is parsed
    ''' without an exception. Each field is read as Substring(start, length) and then trimmed, so
    ''' PositionName, for example, covers characters 7 through 35.
    ''' </summary>
    Private Function GetDataFromString(ByVal theString As String) As Boolean
        Dim bSuccess As Boolean = False

        ' Trim here is the Visual Basic function, which turns Nothing into an empty string, so a
        ' Nothing or all-blank row is rejected without reaching theString.Length. Characters past
        ' offset 2008 are accepted but never read.
        If Not String.IsNullOrEmpty(Trim(theString)) AndAlso theString.Length >= EMPLOYEE_POSITION_RECORD.BUFFERSIZE Then
            Try
                ' The flag is raised before any slicing so that only the Catch branch can lower
                ' it. Fields assigned before an exception keep their new values, so a failed parse
                ' can leave the record partly filled.
                bSuccess = True
                '
                _PositionNumber = theString.Substring(0, 6).Trim
                _PrimaryPosition = theString.Substring(6, 1).Trim
                _PositionName = theString.Substring(7, 29).Trim
                _JobCategoryAbbr = theString.Substring(36, 8).Trim
                _LocationAbbr = theString.Substring(45, 8).Trim
                _Days = theString.Substring(53, 6).Trim
                _DateStart = theString.Substring(59, 6).Trim
                _DateEnd = theString.Substring(65, 6).Trim
                _AllowOverride = theString.Substring(71, 1).Trim
                _MonthsYear = theString.Substring(72, 5).Trim
                _DaysYear = theString.Substring(77, 6).Trim
                _HoursDay = theString.Substring(83, 5).Trim
                _WorkWeek = theString.Substring(88, 1).Trim
                _PlacementSalarySchedule = theString.Substring(89, 2).Trim
                _PlacementRange = theString.Substring(91, 4).Trim
                _PlacementStep = theString.Substring(95, 2).Trim
                _ScheduleEditFlag = theString.Substring(97, 1).Trim
                _FrozenPlacement = theString.Substring(98, 1).Trim
                _AdvPlacementSchedule = theString.Substring(99, 2).Trim
                _AdvPlacementRange = theString.Substring(101, 4).Trim
                _AdvPlacementStep = theString.Substring(105, 2).Trim
                _AdvancedDate = theString.Substring(107, 6).Trim
                _Percent = theString.Substring(113, 6).Trim
                _PositionFTE = theString.Substring(119, 6).Trim
                _EmployeeFTE = theString.Substring(125, 6).Trim
                _SalaryYears = theString.Substring(131, 5).Trim
                _ContractType = theString.Substring(136, 2).Trim
                _WorkCalendar = theString.Substring(138, 4).Trim
                _ShiftWork = theString.Substring(142, 2).Trim
                _EffectiveDate = theString.Substring(144, 6).Trim
                _ScheduleAmount1 = theString.Substring(150, 10).Trim
                _PaymentType = theString.Substring(160, 1).Trim
                _ScheduleAmount2 = theString.Substring(161, 10).Trim
                _AdvPaymentType = theString.Substring(171, 1).Trim
                _BenefitFlag = theString.Substring(172, 1).Trim
                _BasePay = theString.Substring(173, 10).Trim
                _BaseProjection = theString.Substring(183, 10).Trim
                _PayRate = theString.Substring(193, 9).Trim
                _PayScheduleRateHour = theString.Substring(202, 6).Trim
                _PayType = theString.Substring(208, 2).Trim
                _UpdatePayDate = theString.Substring(210, 8).Trim
                _SeniorityFlag = theString.Substring(218, 2).Trim
                _SeniorityHoursLongRate = theString.Substring(220, 8).Trim
                _Supervisor = theString.Substring(228, 15).Trim
                _TotalPay = theString.Substring(243, 10).Trim
                _TotalProjection = theString.Substring(253, 10).Trim
                _BenefitMask = theString.Substring(263, 64).Trim
                _EOBDataMax = theString.Substring(327, 2).Trim
                ' The block from offset 329 holds the bonus codes back to back; 329 + 1560 = 1889,
                ' which is where FYStartDate begins. The block is cut into pieces of
                ' EMPLOYEE_BONUS_CODE.BUFFERSIZE characters, and each piece becomes one object.
                Dim s() As String = SplitStringIntoFixedSizeStringArray(theString.Substring(329, 1560), EMPLOYEE_BONUS_CODE.BUFFERSIZE)
                ' The array is sized to match the number of pieces; UBound gives the last index,
                ' so n pieces give indices 0 through n-1.
                ReDim _EOBBonusCodes(UBound(s))
                Dim p As Integer = 0
                For Each line As String In s
                    ' Each EMPLOYEE_BONUS_CODE parses its own piece in its constructor; an
                    ' exception thrown there is caught below and makes the whole parse return
                    ' False.
                    _EOBBonusCodes(p) = New EMPLOYEE_BONUS_CODE(line)
                    p = p + 1
                Next
                ' These fields continue right after the bonus block, and each one starts where the
                ' previous one ends: 1889 + 8 = 1897, 1897 + 8 = 1905, and so on up to RFU.
                _FYStartDate = theString.Substring(1889, 8).Trim
                _FYEndDate = theString.Substring(1897, 8).Trim
                _PayRateRule = theString.Substring(1905, 2).Trim
                _SSLongFlag = theString.Substring(1907, 1).Trim
                _PaySchedule = theString.Substring(1908, 6).Trim

                _EODRecNum = theString.Substring(1914, 9).Trim
                _RecNumValid = theString.Substring(1923, 2).Trim
                _EOHRecNum = theString.Substring(1925, 9).Trim

                _SeniorityDate = theString.Substring(1934, 6).Trim
                _Status = theString.Substring(1940, 6).Trim
                _LongBase = theString.Substring(1946, 6).Trim
                _AnnBase = theString.Substring(1952, 6).Trim
                _ContractNumber = theString.Substring(1958, 2).Trim
                ' This is the last slice of the row: 1960 + 48 = 2008, which equals BUFFERSIZE.
                _RFU = theString.Substring(1960, 48).Trim 'new record
                ' Clearing the flag here means that values loaded from the row never count as user
                ' edits.
                _IsDirty = False
            Catch ex As Exception
                ' Any slicing or bonus-code exception ends the parse and is reported only through
                ' the False result; the exception itself is discarded.
                bSuccess = False
            End Try
        End If

        Return bSuccess
    End Function
    ''' <summary>
    ''' Initialize runs before the query, so on failure the scalar fields are blank instead of
    ''' stale. Only data(0) is parsed, and any further rows are ignored. The data check uses
    ''' AndAlso, so a Nothing array never reaches data.Length, while the outer And still evaluates
    ''' both sides.
    ''' </summary>
    Public Function GetData(ByVal DM As DataManager.DataManager) As Boolean
        Dim bSuccess As Boolean = False
        Dim data() As String = Nothing
        Initialize()
        If DM.ExecuteQueryCommand(data) And (Not data Is Nothing AndAlso data.Length > 0) Then
            bSuccess = GetDataFromString(data(0))
        End If
        Return bSuccess
    End Function
    ''' <summary>
    ''' Copies every field, including the flags, so the copy has the same IsDirty and Recalculate
    ''' state as src. The bonus array is a reference type, so after the copy both records share one
    ''' array, and changes to its elements show up in both.
    ''' </summary>
    Public Sub Copy(ByVal src As EMPLOYEE_POSITION_RECORD)

        _PositionNumber = src._PositionNumber
        _PrimaryPosition = src._PrimaryPosition
        _PositionName = src._PositionName
        _JobCategoryAbbr = src._JobCategoryAbbr
        _LocationAbbr = src._LocationAbbr
        _Days = src._Days
        _DateStart = src._DateStart
        _DateEnd = src._DateEnd
        _AllowOverride = src._AllowOverride
        _MonthsYear = src._MonthsYear
        _DaysYear = src._DaysYear
        _HoursDay = src._HoursDay
        _WorkWeek = src._WorkWeek
        _PlacementSalarySchedule = src._PlacementSalarySchedule
        _PlacementRange = src._PlacementRange
        _PlacementStep = src._PlacementStep
        _ScheduleEditFlag = src._ScheduleEditFlag
        _FrozenPlacement = src._FrozenPlacement
        _AdvPlacementSchedule = src._AdvPlacementSchedule
        _AdvPlacementRange = src._AdvPlacementRange
        _AdvPlacementStep = src._AdvPlacementStep
        _AdvancedDate = src._AdvancedDate
        _Percent = src._Percent
        _PositionFTE = src._PositionFTE
        _EmployeeFTE = src._EmployeeFTE
        _SalaryYears = src._SalaryYears
        _ContractType = src._ContractType
        _WorkCalendar = src._WorkCalendar
        _ShiftWork = src._ShiftWork
        _EffectiveDate = src._EffectiveDate
        _ScheduleAmount1 = src._ScheduleAmount1
        _PaymentType = src._PaymentType
        _ScheduleAmount2 = src._ScheduleAmount2
        _AdvPaymentType = src._AdvPaymentType
        _BenefitFlag = src._BenefitFlag
        _BasePay = src._BasePay
        _BaseProjection = src._BaseProjection
        _PayRate = src._PayRate
        _PayScheduleRateHour = src._PayScheduleRateHour
        _PayType = src._PayType
        _UpdatePayDate = src._UpdatePayDate
        _SeniorityFlag = src._SeniorityFlag
        _SeniorityHoursLongRate = src._SeniorityHoursLongRate
        _Supervisor = src._Supervisor
        _TotalPay = src._TotalPay
        _TotalProjection = src._TotalProjection
        _BenefitMask = src._BenefitMask
        _EOBDataMax = src._EOBDataMax
        _EOBBonusCodes = src._EOBBonusCodes

        _FYStartDate = src._FYStartDate
        _FYEndDate = src._FYEndDate
        _PayRateRule = src._PayRateRule
        _SSLongFlag = src._SSLongFlag
        _PaySchedule = src._PaySchedule

        _EODRecNum = src._EODRecNum
        _RecNumValid = src._RecNumValid
        _EOHRecNum = src._EOHRecNum

        _SeniorityDate = src._SeniorityDate
        _Status = src._Status
        _LongBase = src._LongBase
        _AnnBase = src._AnnBase
        _ContractNumber = src._ContractNumber
        _RFU = src._RFU

        _SequenceNumber = src._SequenceNumber

        _TotalBonus = src._TotalBonus
        _TotalBonusProjection = src._TotalBonusProjection

        _Recalculate = src._Recalculate
        _IsDirty = src._IsDirty
    End Sub


    ''' <summary>
    ''' Changes to PositionNumber never set _IsDirty, so changing only this field leaves the record
    ''' looking unchanged.
    ''' </summary>
    Public Property PositionNumber() As String
        Get
            PositionNumber = _PositionNumber
        End Get
        Set(ByVal value As String)
            _PositionNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Compares the old and new text directly, so any textual difference marks the record dirty.
    ''' </summary>
    Public Property PrimaryPosition() As String
        Get
            PrimaryPosition = _PrimaryPosition
        End Get
        Set(ByVal Value As String)
            If _PrimaryPosition <> Value Then _IsDirty = True
            _PrimaryPosition = Value
        End Set
    End Property

    ''' <summary>
    ''' Like PositionNumber, this setter and the next two store the value without touching _IsDirty.
    ''' </summary>
    Public Property PositionName() As String
        Get
            PositionName = _PositionName
        End Get
        Set(ByVal value As String)
            _PositionName = value
        End Set
    End Property

    Public Property JobCategoryAbbr() As String
        Get
            JobCategoryAbbr = _JobCategoryAbbr
        End Get
        Set(ByVal value As String)
            _JobCategoryAbbr = value
        End Set
    End Property

    Public Property LocationAbbr() As String
        Get
            LocationAbbr = _LocationAbbr
        End Get
        Set(ByVal value As String)
            _LocationAbbr = value
        End Set
    End Property

    ''' <summary>
    ''' The cheap text comparison runs first, and only differing strings are converted. If
    ''' StringToDouble gives the same number for both, for example "5" and "5.0", the record stays
    ''' clean.
    ''' </summary>
    Public Property Days() As String
        Get
            Days = _Days
        End Get
        Set(ByVal Value As String)
            If _Days <> Value Then
                If Not (StringToDouble(_Days) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _Days = Value
        End Set
    End Property

    ''' <summary>
    ''' Dates use the same two-step check with StringToDate, so two texts that convert to the same
    ''' date leave the record clean.
    ''' </summary>
    Public Property DateStart() As String
        Get
            DateStart = _DateStart
        End Get
        Set(ByVal Value As String)
            If _DateStart <> Value Then
                If Not (StringToDate(_DateStart) = StringToDate(Value)) Then
                    _IsDirty = True
                End If
            End If
            _DateStart = Value
        End Set
    End Property

    Public Property DateEnd() As String
        Get
            DateEnd = _DateEnd
        End Get
        Set(ByVal Value As String)
            If _DateEnd <> Value Then
                If Not (StringToDate(_DateEnd) = StringToDate(Value)) Then
                    _IsDirty = True
                End If
            End If
            _DateEnd = Value
        End Set
    End Property

    Public Property AllowOverride() As String
        Get
            AllowOverride = _AllowOverride
        End Get
        Set(ByVal Value As String)
            If _AllowOverride <> Value Then _IsDirty = True
            _AllowOverride = Value
        End Set
    End Property

    ''' <summary>
    ''' Compared as integers, so "012" replacing "12" leaves the record clean, provided
    ''' StringToInteger reads both the same way.
    ''' </summary>
    Public Property MonthsYear() As String
        Get
            MonthsYear = _MonthsYear
        End Get
        Set(ByVal Value As String)
            If _MonthsYear <> Value Then
                If Not (StringToInteger(_MonthsYear) = StringToInteger(Value)) Then
                    _IsDirty = True
                End If
            End If
            _MonthsYear = Value
        End Set
    End Property

    Public Property DaysYear() As String
        Get
            DaysYear = _DaysYear
        End Get
        Set(ByVal Value As String)
            If _DaysYear <> Value Then
                If Not (StringToDouble(_DaysYear) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _DaysYear = Value
        End Set
    End Property

    Public Property HoursDay() As String
        Get
            HoursDay = _HoursDay
        End Get
        Set(ByVal Value As String)
            If _HoursDay <> Value Then
                If Not (StringToDouble(_HoursDay) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _HoursDay = Value
        End Set
    End Property

    ''' <summary>
    ''' WorkWeek uses the integer comparison as well, not the double one.
    ''' </summary>
    Public Property WorkWeek() As String
        Get
            WorkWeek = _WorkWeek
        End Get
        Set(ByVal Value As String)
            If _WorkWeek <> Value Then
                If Not (StringToInteger(_WorkWeek) = StringToInteger(Value)) Then
                    _IsDirty = True
                End If
            End If
            _WorkWeek = Value
        End Set
    End Property

    Public Property PlacementSalarySchedule() As String
        Get
            PlacementSalarySchedule = _PlacementSalarySchedule
        End Get
        Set(ByVal Value As String)
            If _PlacementSalarySchedule <> Value Then _IsDirty = True
            _PlacementSalarySchedule = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the dirty check ignores surrounding spaces; the untrimmed Value is what gets stored.
    ''' Value must not be Nothing, because calling .Trim on it would throw.
    ''' </summary>
    Public Property PlacementRange() As String
        Get
            PlacementRange = _PlacementRange
        End Get
        Set(ByVal Value As String)
            If _PlacementRange.Trim <> Value.Trim Then _IsDirty = True
            _PlacementRange = Value
        End Set
    End Property

    Public Property PlacementStep() As String
        Get
            PlacementStep = _PlacementStep
        End Get
        Set(ByVal Value As String)
            If _PlacementStep <> Value Then _IsDirty = True
            _PlacementStep = Value
        End Set
    End Property

    ''' <summary>
    ''' The dirty check and the Recalculate update are independent. Recalculate is recomputed on
    ''' every assignment, so setting "C" turns it on, and a later "A" turns it off even when the
    ''' flag did not change. The match is exact, so "c" or " C" does not count.
    ''' </summary>
    Public Property ScheduleEditFlag() As String
        Get
            ScheduleEditFlag = _ScheduleEditFlag
        End Get
        Set(ByVal Value As String)
            If _ScheduleEditFlag <> Value Then _IsDirty = True
            ' Recalculate becomes True only for the exact values "C" and "F"; any other value sets
            ' it to False.
            _Recalculate = (Value = "C") Or (Value = "F")
            _ScheduleEditFlag = Value
        End Set
    End Property

    Public Property FrozenPlacement() As String
        Get
            FrozenPlacement = _FrozenPlacement
        End Get
        Set(ByVal Value As String)
            If _FrozenPlacement <> Value Then _IsDirty = True
            _FrozenPlacement = Value
        End Set
    End Property

    Public Property AdvPlacementSchedule() As String
        Get
            AdvPlacementSchedule = _AdvPlacementSchedule
        End Get
        Set(ByVal Value As String)
            If _AdvPlacementSchedule <> Value Then _IsDirty = True
            _AdvPlacementSchedule = Value
        End Set
    End Property

    ''' <summary>
    ''' Same trimmed comparison as PlacementRange, with the same requirement that Value not be
    ''' Nothing.
    ''' </summary>
    Public Property AdvPlacementRange() As String
        Get
            AdvPlacementRange = _AdvPlacementRange
        End Get
        Set(ByVal Value As String)
            If _AdvPlacementRange.Trim <> Value.Trim Then _IsDirty = True
            _AdvPlacementRange = Value
        End Set
    End Property

    Public Property AdvPlacementStep() As String
        Get
            AdvPlacementStep = _AdvPlacementStep
        End Get
        Set(ByVal Value As String)
            If _AdvPlacementStep <> Value Then _IsDirty = True
            _AdvPlacementStep = Value
        End Set
    End Property

    ''' <summary>
    ''' The advanced date uses the date check, like DateStart.
    ''' </summary>
    Public Property AdvancedDate() As String
        Get
            AdvancedDate = _AdvancedDate
        End Get
        Set(ByVal Value As String)
            If _AdvancedDate <> Value Then
                If Not (StringToDate(_AdvancedDate) = StringToDate(Value)) Then
                    _IsDirty = True
                End If
            End If
            _AdvancedDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Percent and both FTE fields below use the double check, so a reformatted but equal number
    ''' does not mark the record dirty.
    ''' </summary>
    Public Property Percent() As String
        Get
            Percent = _Percent
        End Get
        Set(ByVal Value As String)
            If _Percent <> Value Then
                If Not (StringToDouble(_Percent) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _Percent = Value
        End Set
    End Property

    Public Property PositionFTE() As String
        Get
            PositionFTE = _PositionFTE
        End Get
        Set(ByVal Value As String)
            If _PositionFTE <> Value Then
                If Not (StringToDouble(_PositionFTE) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _PositionFTE = Value
        End Set
    End Property

    Public Property EmployeeFTE() As String
        Get
            EmployeeFTE = _EmployeeFTE
        End Get
        Set(ByVal Value As String)
            If _EmployeeFTE <> Value Then
                If Not (StringToDouble(_EmployeeFTE) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _EmployeeFTE = Value
        End Set
    End Property

    Public Property SalaryYears() As String
        Get
            SalaryYears = _SalaryYears
        End Get
        Set(ByVal Value As String)
            If _SalaryYears <> Value Then
                If Not (StringToDouble(_SalaryYears) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _SalaryYears = Value
        End Set
    End Property

    ''' <summary>
    ''' ContractType, WorkCalendar and ShiftWork are compared as plain text with no conversion.
    ''' </summary>
    Public Property ContractType() As String
        Get
            ContractType = _ContractType
        End Get
        Set(ByVal Value As String)
            If _ContractType <> Value Then
                _IsDirty = True
            End If
            _ContractType = Value
        End Set
    End Property

    Public Property WorkCalendar() As String
        Get
            WorkCalendar = _WorkCalendar
        End Get
        Set(ByVal Value As String)
            If _WorkCalendar <> Value Then
                _IsDirty = True
            End If
            _WorkCalendar = Value
        End Set
    End Property

    Public Property ShiftWork() As String
        Get
            ShiftWork = _ShiftWork
        End Get
        Set(ByVal Value As String)
            If _ShiftWork <> Value Then
                _IsDirty = True
            End If
            _ShiftWork = Value
        End Set
    End Property

    ''' <summary>
    ''' A blank or whitespace-only value is stored as an empty string. Any other value is
    ''' left-padded with zeros to two characters, so "5" becomes "05". Longer values are kept as
    ''' they are, because PadLeft never shortens a string. Value must not be Nothing, because .Trim
    ''' would throw.
    ''' </summary>
    Public Property ContractNumber() As String
        Get
            ContractNumber = _ContractNumber
        End Get
        Set(ByVal Value As String)
            If _ContractNumber <> Value Then
                _IsDirty = True
            End If
            If Value.Trim = "" Then
                _ContractNumber = ""
            Else
                _ContractNumber = Value.PadLeft(2, "0"c)
            End If
        End Set
    End Property

    ''' <summary>
    ''' EffectiveDate uses the date check.
    ''' </summary>
    Public Property EffectiveDate() As String
        Get
            EffectiveDate = _EffectiveDate
        End Get
        Set(ByVal Value As String)
            If _EffectiveDate <> Value Then
                If Not (StringToDate(_EffectiveDate) = StringToDate(Value)) Then
                    _IsDirty = True
                End If
            End If
            _EffectiveDate = Value
        End Set
    End Property

    ''' <summary>
    ''' ScheduleAmount1 goes through the numeric check, so "100" replacing "100.00" leaves the
    ''' record clean if both convert to the same number.
    ''' </summary>
    Public Property ScheduleAmount1() As String
        Get
            ScheduleAmount1 = _ScheduleAmount1
        End Get
        Set(ByVal Value As String)
            If _ScheduleAmount1 <> Value Then
                If Not (StringToDouble(_ScheduleAmount1) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _ScheduleAmount1 = Value
        End Set
    End Property

    Public Property PaymentType() As String
        Get
            PaymentType = _PaymentType
        End Get
        Set(ByVal Value As String)
            If _PaymentType <> Value Then
                _IsDirty = True
            End If
            _PaymentType = Value
        End Set
    End Property

    ''' <summary>
    ''' ScheduleAmount2 is compared as plain text only, so "100" replacing "100.00" does mark the
    ''' record dirty.
    ''' </summary>
    Public Property ScheduleAmount2() As String
        Get
            ScheduleAmount2 = _ScheduleAmount2
        End Get
        Set(ByVal Value As String)
            If _ScheduleAmount2 <> Value Then
                _IsDirty = True
            End If
            _ScheduleAmount2 = Value
        End Set
    End Property

    Public Property AdvPaymentType() As String
        Get
            AdvPaymentType = _AdvPaymentType
        End Get
        Set(ByVal Value As String)
            If _AdvPaymentType <> Value Then
                _IsDirty = True
            End If
            _AdvPaymentType = Value
        End Set
    End Property

    Public Property BenefitFlag() As String
        Get
            BenefitFlag = _BenefitFlag
        End Get
        Set(ByVal Value As String)
            If _BenefitFlag <> Value Then
                _IsDirty = True
            End If
            _BenefitFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' BasePay, BaseProjection, PayRate and PayScheduleRateHour all use the numeric check.
    ''' </summary>
    Public Property BasePay() As String
        Get
            BasePay = _BasePay
        End Get
        Set(ByVal Value As String)
            If _BasePay <> Value Then
                If Not (StringToDouble(_BasePay) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _BasePay = Value
        End Set
    End Property

    Public Property BaseProjection() As String
        Get
            BaseProjection = _BaseProjection
        End Get
        Set(ByVal Value As String)
            If _BaseProjection <> Value Then
                If Not (StringToDouble(_BaseProjection) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _BaseProjection = Value
        End Set
    End Property

    Public Property PayRate() As String
        Get
            PayRate = _PayRate
        End Get
        Set(ByVal Value As String)
            If _PayRate <> Value Then
                If Not (StringToDouble(_PayRate) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _PayRate = Value
        End Set
    End Property

    Public Property PayScheduleRateHour() As String
        Get
            PayScheduleRateHour = _PayScheduleRateHour
        End Get
        Set(ByVal Value As String)
            If _PayScheduleRateHour <> Value Then
                If Not (StringToDouble(_PayScheduleRateHour) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _PayScheduleRateHour = Value
        End Set
    End Property

    Public Property PayType() As String
        Get
            PayType = _PayType
        End Get
        Set(ByVal Value As String)
            If _PayType <> Value Then
                _IsDirty = True
            End If
            _PayType = Value
        End Set
    End Property

    ''' <summary>
    ''' UpdatePayDate is a date field and uses the date check.
    ''' </summary>
    Public Property UpdatePayDate() As String
        Get
            UpdatePayDate = _UpdatePayDate
        End Get
        Set(ByVal Value As String)
            If _UpdatePayDate <> Value Then
                If Not (StringToDate(_UpdatePayDate) = StringToDate(Value)) Then
                    _IsDirty = True
                End If
            End If
            _UpdatePayDate = Value
        End Set
    End Property

    Public Property SeniorityFlag() As String
        Get
            SeniorityFlag = _SeniorityFlag
        End Get
        Set(ByVal Value As String)
            If _SeniorityFlag <> Value Then
                _IsDirty = True
            End If
            _SeniorityFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Compared numerically through StringToDouble, even though the field name mixes hours and
    ''' rate.
    ''' </summary>
    Public Property SeniorityHoursLongRate() As String
        Get
            SeniorityHoursLongRate = _SeniorityHoursLongRate
        End Get
        Set(ByVal Value As String)
            If _SeniorityHoursLongRate <> Value Then
                If Not (StringToDouble(_SeniorityHoursLongRate) = StringToDouble(Value)) Then
                    _IsDirty = True
                End If
            End If
            _SeniorityHoursLongRate = Value
        End Set
    End Property

    ''' <summary>
    ''' Supervisor, TotalPay and TotalProjection store the value without setting _IsDirty.
    ''' </summary>
    Public Property Supervisor() As String
        Get
            Supervisor = _Supervisor
        End Get
        Set(ByVal value As String)
            _Supervisor = value
        End Set
    End Property

    Public Property TotalPay() As String
        Get
            TotalPay = _TotalPay
        End Get
        Set(ByVal value As String)
            _TotalPay = value
        End Set
    End Property

    Public Property TotalProjection() As String
        Get
            TotalProjection = _TotalProjection
        End Get
        Set(ByVal value As String)
            _TotalProjection = value
        End Set
    End Property
    ''' <summary>
    ''' The 64-character mask is compared as whole text, so any change in any position marks the
    ''' record dirty.
    ''' </summary>
    Public Property BenefitMask() As String
        Get
            BenefitMask = _BenefitMask
        End Get
        Set(ByVal Value As String)
            If _BenefitMask <> Value Then
                _IsDirty = True
            End If
            _BenefitMask = Value
        End Set
    End Property

    ''' <summary>
    ''' Not tracked for changes. Nothing in this class ties it to the length of the bonus array.
    ''' </summary>
    Public Property EOBDataMax() As String
        Get
            EOBDataMax = _EOBDataMax
        End Get
        Set(ByVal Value As String)
            _EOBDataMax = Value
        End Set
    End Property

    ''' <summary>
    ''' Only BonusCode is compared, index by index across the new array, and the first difference
    ''' marks the record dirty. If the new array is longer than the old one, for example 4 entries
    ''' against 3, index 3 throws, and the Catch marks it dirty. A Nothing element also ends up in
    ''' the Catch. The array reference is stored as it is, not copied.
    ''' </summary>
    Public Property EOBBonusCodes() As EMPLOYEE_BONUS_CODE()
        Get
            EOBBonusCodes = _EOBBonusCodes
        End Get
        Set(ByVal Value As EMPLOYEE_BONUS_CODE())
            If Not _EOBBonusCodes Is Nothing AndAlso Not Value Is Nothing Then
                Try
                    Dim i As Integer
                    For i = 0 To Value.Length - 1
                        If _EOBBonusCodes(i).BonusCode <> Value(i).BonusCode Then _IsDirty = True : Exit For
                    Next
                Catch ex As Exception
                    _IsDirty = True
                End Try
            ElseIf _EOBBonusCodes Is Nothing And Not Value Is Nothing Then
                _IsDirty = True
            ElseIf Not _EOBBonusCodes Is Nothing And Value Is Nothing Then
                _IsDirty = True
            End If
            _EOBBonusCodes = Value
        End Set
    End Property


    ''' <summary>
    ''' The fiscal-year dates, PayRateRule and SSLongFlag store the value without setting _IsDirty.
    ''' </summary>
    Public Property FYStartDate() As String
        Get
            FYStartDate = _FYStartDate
        End Get
        Set(ByVal Value As String)
            _FYStartDate = Value
        End Set
    End Property

    Public Property FYEndDate() As String
        Get
            FYEndDate = _FYEndDate
        End Get
        Set(ByVal Value As String)
            _FYEndDate = Value
        End Set
    End Property

    Public Property PayRateRule() As String
        Get
            PayRateRule = _PayRateRule
        End Get
        Set(ByVal Value As String)
            _PayRateRule = Value
        End Set
    End Property

    Public Property SSLongFlag() As String
        Get
            SSLongFlag = _SSLongFlag
        End Get
        Set(ByVal Value As String)
            _SSLongFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' PaySchedule is compared as plain text, so any change marks the record dirty.
    ''' </summary>
    Public Property PaySchedule() As String
        Get
            PaySchedule = _PaySchedule
        End Get
        Set(ByVal Value As String)
            If _PaySchedule <> Value Then
                _IsDirty = True
            End If
            _PaySchedule = Value
        End Set
    End Property

    ''' <summary>
    ''' The three record-number fields are loaded from the row but never mark the record dirty when
    ''' set.
    ''' </summary>
    Public Property EODRecNum() As String
        Get
            EODRecNum = _EODRecNum
        End Get
        Set(ByVal Value As String)
            _EODRecNum = Value
        End Set
    End Property

    Public Property RecNumValid() As String
        Get
            RecNumValid = _RecNumValid
        End Get
        Set(ByVal Value As String)
            _RecNumValid = Value
        End Set
    End Property

    Public Property EOHRecNum() As String
        Get
            EOHRecNum = _EOHRecNum
        End Get
        Set(ByVal Value As String)
            _EOHRecNum = Value
        End Set
    End Property
    ''' <summary>
    ''' Uses the date check, like the other date fields.
    ''' </summary>
    Public Property SeniorityDate() As String
        Get
            SeniorityDate = _SeniorityDate
        End Get
        Set(ByVal Value As String)
            If _SeniorityDate <> Value Then
                If Not (StringToDate(_SeniorityDate) = StringToDate(Value)) Then
                    _IsDirty = True
                End If
            End If
            _SeniorityDate = Value
        End Set
    End Property
    ''' <summary>
    ''' Compared as plain text.
    ''' </summary>
    Public Property Status() As String
        Get
            Status = _Status
        End Get
        Set(ByVal Value As String)
            If _Status <> Value Then
                _IsDirty = True
            End If
            _Status = Value
        End Set
    End Property
    ''' <summary>
    ''' AnnBase and LongBase are both compared with StringToDate, so these six-character fields are
    ''' treated as dates for change detection.
    ''' </summary>
    Public Property AnnBase() As String
        Get
            AnnBase = _AnnBase
        End Get
        Set(ByVal Value As String)
            If _AnnBase <> Value Then
                If Not (StringToDate(_AnnBase) = StringToDate(Value)) Then
                    _IsDirty = True
                End If
            End If
            _AnnBase = Value
        End Set
    End Property
    Public Property LongBase() As String
        Get
            LongBase = _LongBase
        End Get
        Set(ByVal Value As String)
            If _LongBase <> Value Then
                If Not (StringToDate(_LongBase) = StringToDate(Value)) Then
                    _IsDirty = True
                End If
            End If
            _LongBase = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the last 48 characters of the row; changing it does not set _IsDirty.
    ''' </summary>
    Public Property RFU() As String
        Get
            RFU = _RFU
        End Get
        Set(ByVal Value As String)
            _RFU = Value
        End Set
    End Property
        
    ''' <summary>
    ''' Not filled from the row. Initialize clears it, and Copy carries it over.
    ''' </summary>
    Public Property SequenceNumber() As String
        Get
            SequenceNumber = _SequenceNumber
        End Get
        Set(ByVal Value As String)
            _SequenceNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Recomputed on every read rather than taken from the cache. An entry counts only when both
    ''' BonusCode and Amount are non-blank, but the value added is its PayrollAmount. For example,
    ''' entries with PayrollAmount "100.00" and "25.50" plus one blank-code entry give 125.5.
    ''' </summary>
    Public ReadOnly Property TotalBonus() As Double
        Get
            If _EOBBonusCodes Is Nothing Then Return 0.0
            Dim total As Double = 0.0
            For i As Integer = 0 To _EOBBonusCodes.Length - 1
                If _EOBBonusCodes(i).BonusCode.Trim <> String.Empty AndAlso _EOBBonusCodes(i).Amount.Trim <> String.Empty Then
                    total = total + StringToDouble(_EOBBonusCodes(i).PayrollAmount)
                End If
            Next
            ' The result is stored in _TotalBonus, so Copy carries over the last computed value.
            _TotalBonus = total
            Return _TotalBonus
        End Get
    End Property

    ''' <summary>
    ''' Works like TotalBonus, but counts entries with a non-blank BonusCode and Projection and adds
    ''' Projection itself. A Nothing array gives 0.0.
    ''' </summary>
    Public ReadOnly Property TotalBonusProjection() As Double
        Get
            If _EOBBonusCodes Is Nothing Then Return 0.0
            Dim total As Double = 0.0
            For i As Integer = 0 To _EOBBonusCodes.Length - 1
                If _EOBBonusCodes(i).BonusCode.Trim <> String.Empty AndAlso _EOBBonusCodes(i).Projection.Trim <> String.Empty Then
                    total = total + StringToDouble(_EOBBonusCodes(i).Projection)
                End If
            Next
            _TotalBonusProjection = total
            Return _TotalBonusProjection
        End Get
    End Property

    ''' <summary>
    ''' Can also be set directly, which overrides the value derived by ScheduleEditFlag until that
    ''' flag is assigned again.
    ''' </summary>
    Public Property Recalculate() As Boolean
        Get
            Recalculate = _Recalculate
        End Get
        Set(ByVal Value As Boolean)
            _Recalculate = Value
        End Set
    End Property

    ''' <summary>
    ''' Public setter so callers can clear the flag after saving, or force it on; GetDataFromString
    ''' also clears it after a successful load.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            IsDirty = _IsDirty
        End Get
        Set(ByVal Value As Boolean)
            _IsDirty = Value
        End Set
    End Property

End Class
End Namespace
