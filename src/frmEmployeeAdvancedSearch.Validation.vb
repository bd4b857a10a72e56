' Checks the advanced employee search criteria on the form, returning False at the first
' inconsistent entry and True once every check passes. Paired start/end date pickers are compared
' only when both hold a date other than ZERO_DATE. Month/day masked boxes go through
' ValidateMMDDMask and are then compared month first. Each numeric exemption range must be either
' fully filled with From strictly below To, or fully empty. When _selectedDist equals " A", a
' final rule requires a plain name with no "@" or "*". Each failure shows a message box, tries to
' move focus to the offending control and stops, so the user sees one problem per call.
#Region "Imports statements"

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
Imports TELTANORSystem.Shared
Imports TELTANORSystem.SearchFilters
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Data


#End Region

Partial Public Class frmEmployeeAdvancedSearch
    Inherits Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

#Region "Methods"


#Region "Validate"

    ''' <summary>
    ''' Runs every check in a fixed order and returns at the first failure, so later controls are
    ''' not examined until earlier ones pass. A new check must go before the final Return True and
    ''' follow the same message, focus and Return False pattern so callers get a consistent result.
    ''' </summary>
    Private Function ValidateData() As Boolean

        ' A date range is compared only when both pickers hold something other than ZERO_DATE,
        ' which this method treats as an unset date. With either side unset, the pair passes this
        ' check, so a start date alone is accepted.
        If dtpHireDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpHireDateEnd.DateOnScreen <> ZERO_DATE Then
            ' The test is strictly greater than, so equal start and end dates are allowed. For
            ' example, day 5 against day 5 of the same month passes, while day 6 against day 5
            ' fails.
            If dtpHireDateStart.DateOnScreen > dtpHireDateEnd.DateOnScreen Then
                MsgBox("HireDateStart should be greater than HireDateEnd", MsgBoxStyle.Critical)
                ' Focus is wrapped in an empty Try so that any exception from moving focus is
                ' swallowed and the method still reaches Return False. The same guard is used
                ' before every failure return below.
                Try
                    dtpHireDateStart.Focus()
                Catch exc As Exception
                End Try
                ' Returning here skips all remaining checks, including the other date pairs, the
                ' month/day masks and the exemption ranges.
                Return False
            End If
        ElseIf dtpHireDateStart.DateOnScreen <> ZERO_DATE OrElse dtpHireDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        ' Same rule as the hire date pair: the pair is checked only when both pickers are set, and
        ' the start picker receives focus on failure.
        If dtpOriginalHireDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpOriginalHireDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpOriginalHireDateStart.DateOnScreen > dtpOriginalHireDateEnd.DateOnScreen Then
                MsgBox("Original HireDateStart should be greater than Original HireDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpOriginalHireDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpOriginalHireDateStart.DateOnScreen <> ZERO_DATE OrElse dtpOriginalHireDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        If dtpRehireDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpRehireDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpRehireDateStart.DateOnScreen > dtpRehireDateEnd.DateOnScreen Then
                MsgBox("RehireDateStart should be greater than RehireDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpRehireDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpRehireDateStart.DateOnScreen <> ZERO_DATE OrElse dtpRehireDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        ' Termination dates form their own pair; an open or reversed hire date range above has no
        ' effect on this check.
        If dtpTerminationDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpTerminationDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpTerminationDateStart.DateOnScreen > dtpTerminationDateEnd.DateOnScreen Then
                MsgBox("TerminationDateStart should be greater than TerminationDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpTerminationDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpTerminationDateStart.DateOnScreen <> ZERO_DATE OrElse dtpTerminationDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        ' The TB expiration, fingerprint, evaluation due and last check pairs below repeat the
        ' same both-set, start-not-after-end rule, each focusing its own start picker.
        If dtpTBExpirationDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpTBExpirationDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpTBExpirationDateStart.DateOnScreen > dtpTBExpirationDateEnd.DateOnScreen Then
                MsgBox("TBExpirationDateStart should be greater than TBExpirationDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpTBExpirationDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpTBExpirationDateStart.DateOnScreen <> ZERO_DATE OrElse dtpTBExpirationDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        If dtpFingerprintDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpFingerprintDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpFingerprintDateStart.DateOnScreen > dtpFingerprintDateEnd.DateOnScreen Then
                MsgBox("FingerprintDateStart should be greater than FingerprintDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpFingerprintDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpFingerprintDateStart.DateOnScreen <> ZERO_DATE OrElse dtpFingerprintDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        If dtpEvaluationDueDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpEvaluationDueDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpEvaluationDueDateStart.DateOnScreen > dtpEvaluationDueDateEnd.DateOnScreen Then
                MsgBox("EvaluationDueDateStart should be greater than EvaluationDueDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpEvaluationDueDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpEvaluationDueDateStart.DateOnScreen <> ZERO_DATE OrElse dtpEvaluationDueDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        If dtpLastCheckDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpLastCheckDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpLastCheckDateStart.DateOnScreen > dtpLastCheckDateEnd.DateOnScreen Then
                MsgBox("LastCheckDateStart should be greater than LastCheckDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpLastCheckDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpLastCheckDateStart.DateOnScreen <> ZERO_DATE OrElse dtpLastCheckDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        ' The seniority pair and the P-prefixed seniority pair are validated independently;
        ' nothing here relates one pair to the other.
        If dtpSeniorityDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpSeniorityDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpSeniorityDateStart.DateOnScreen > dtpSeniorityDateEnd.DateOnScreen Then
                MsgBox("SeniorityDateStart should be greater than SeniorityDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpSeniorityDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpSeniorityDateStart.DateOnScreen <> ZERO_DATE OrElse dtpSeniorityDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        If dtpPSeniorityDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpPSeniorityDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpPSeniorityDateStart.DateOnScreen > dtpPSeniorityDateEnd.DateOnScreen Then
                MsgBox("PSeniorityDateStart should be greater than PSeniorityDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpPSeniorityDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpPSeniorityDateStart.DateOnScreen <> ZERO_DATE OrElse dtpPSeniorityDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        ' The misc date pair follows the same both-set rule, and its result has no bearing on the
        ' other pairs.
        If dtpMiscDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpMiscDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpMiscDateStart.DateOnScreen > dtpMiscDateEnd.DateOnScreen Then
                MsgBox("MiscDateStart should be greater than MiscDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpMiscDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpMiscDateStart.DateOnScreen <> ZERO_DATE OrElse dtpMiscDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        ' This is a full date range for birth date. The birth date month/day boxes are checked
        ' separately further down and do not interact with this pair.
        If dtpBirthDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpBirthDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpBirthDateStart.DateOnScreen > dtpBirthDateEnd.DateOnScreen Then
                MsgBox("BirthDateStart should be greater than BirthDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpBirthDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpBirthDateStart.DateOnScreen <> ZERO_DATE OrElse dtpBirthDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        ' The long base and ann base full-date pairs are checked before their month/day mask
        ' counterparts, so a bad full-date range is reported first.
        If dtpLongBaseDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpLongBaseDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpLongBaseDateStart.DateOnScreen > dtpLongBaseDateEnd.DateOnScreen Then
                MsgBox("LongBaseDateStart should be greater than LongBaseDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpLongBaseDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpLongBaseDateStart.DateOnScreen <> ZERO_DATE OrElse dtpLongBaseDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        If dtpAnnBaseDateStart.DateOnScreen <> ZERO_DATE AndAlso dtpAnnBaseDateEnd.DateOnScreen <> ZERO_DATE Then
            If dtpAnnBaseDateStart.DateOnScreen > dtpAnnBaseDateEnd.DateOnScreen Then
                MsgBox("AnnBaseDateStart should be greater than AnnBaseDateEnd", MsgBoxStyle.Critical)
                Try
                    dtpAnnBaseDateStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf dtpAnnBaseDateStart.DateOnScreen <> ZERO_DATE OrElse dtpAnnBaseDateEnd.DateOnScreen <> ZERO_DATE Then

        End If

        ' The start mask is passed to ValidateMMDDMask before the end mask, and a False result
        ' from either stops validation with focus on that box. No message is shown here for that
        ' case. Both masks must pass before the range comparison below parses their text.
        If Not ValidateMMDDMask(mskBirthDateMDStart) Then
            Try
                mskBirthDateMDStart.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        If Not ValidateMMDDMask(mskBirthDateMDEnd) Then
            Try
                mskBirthDateMDEnd.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        ' After Trim, a mask whose text is only "/" is treated as unfilled. When both masks are
        ' unfilled, or only one is, no comparison is made. The code splits and compares only when
        ' neither mask is just "/".
        If Trim(mskBirthDateMDStart.Text) = "/" AndAlso Trim(mskBirthDateMDEnd.Text) = "/" Then
        ElseIf Trim(mskBirthDateMDStart.Text) = "/" OrElse Trim(mskBirthDateMDEnd.Text) = "/" Then

        Else

            ' Splitting on "/" puts the month in element 0 and the day in element 1. For example,
            ' "03/15" becomes "03" and "15", which Integer.Parse turns into 3 and 15.
            Dim arrayStartMD() As String = Split(Trim(mskBirthDateMDStart.Text), "/")
            Dim arrayEndMD() As String = Split(Trim(mskBirthDateMDEnd.Text), "/")

            Dim startMonth As Integer = Integer.Parse(arrayStartMD(0))
            Dim endMonth As Integer = Integer.Parse(arrayEndMD(0))

            ' Months are compared first, and a later start month fails outright, so a range cannot
            ' wrap past year end. A start of "12/01" with an end of "01/31" gives 12 > 1 and is
            ' rejected.
            If startMonth > endMonth Then
                MsgBox("BirthDate month/date start month must be less then BirthDate month/date end month", MsgBoxStyle.OkOnly)
                Try
                    mskBirthDateMDStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If

            ' Days are parsed and compared only when the months match. A start of "03/15" against
            ' an end of "03/10" gives 15 > 10 and fails, while "02/28" to "03/01" passes on the
            ' month alone and "03/10" to "03/10" passes because equal days are allowed.
            If startMonth = endMonth Then
                Dim startDay As Integer = Integer.Parse(arrayStartMD(1))
                Dim endDay As Integer = Integer.Parse(arrayEndMD(1))
                If startDay > endDay Then
                    MsgBox("BirthDate month/date start day must be less then BirthDate month/date end day", MsgBoxStyle.OkOnly)
                    Try
                        mskBirthDateMDStart.Focus()
                    Catch exc As Exception
                    End Try
                    Return False
                End If
            End If

        End If

        ' The long base month/day masks follow the same sequence as the birth date masks: validate
        ' start, validate end, then compare month and then day, focusing the start box on a range
        ' failure.
        If Not ValidateMMDDMask(mskLongBaseDateMDStart) Then
            Try
                mskLongBaseDateMDStart.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        If Not ValidateMMDDMask(mskLongBaseDateMDEnd) Then
            Try
                mskLongBaseDateMDEnd.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        If Trim(mskLongBaseDateMDStart.Text) = "/" AndAlso Trim(mskLongBaseDateMDEnd.Text) = "/" Then
        ElseIf Trim(mskLongBaseDateMDStart.Text) = "/" OrElse Trim(mskLongBaseDateMDEnd.Text) = "/" Then

        Else

            Dim arrayStartMD() As String = Split(Trim(mskLongBaseDateMDStart.Text), "/")
            Dim arrayEndMD() As String = Split(Trim(mskLongBaseDateMDEnd.Text), "/")

            Dim startMonth As Integer = Integer.Parse(arrayStartMD(0))
            Dim endMonth As Integer = Integer.Parse(arrayEndMD(0))

            If startMonth > endMonth Then
                MsgBox("LongBaseDate month/date start month must be less then LongBaseDate month/date end month", MsgBoxStyle.OkOnly)
                Try
                    mskLongBaseDateMDStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If

            If startMonth = endMonth Then
                Dim startDay As Integer = Integer.Parse(arrayStartMD(1))
                Dim endDay As Integer = Integer.Parse(arrayEndMD(1))
                If startDay > endDay Then
                    MsgBox("LongBaseDate month/date start day must be less then LongBaseDate month/date end day", MsgBoxStyle.OkOnly)
                    Try
                        mskLongBaseDateMDStart.Focus()
                    Catch exc As Exception
                    End Try
                    Return False
                End If
            End If

        End If

        ' The ann base month/day masks are the last of the three month/day pairs and use the same
        ' steps and focus targets.
        If Not ValidateMMDDMask(mskAnnBaseDateMDStart) Then
            Try
                mskAnnBaseDateMDStart.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        If Not ValidateMMDDMask(mskAnnBaseDateMDEnd) Then
            Try
                mskAnnBaseDateMDEnd.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        If Trim(mskAnnBaseDateMDStart.Text) = "/" AndAlso Trim(mskAnnBaseDateMDEnd.Text) = "/" Then
        ElseIf Trim(mskAnnBaseDateMDStart.Text) = "/" OrElse Trim(mskAnnBaseDateMDEnd.Text) = "/" Then

        Else

            Dim arrayStartMD() As String = Split(Trim(mskAnnBaseDateMDStart.Text), "/")
            Dim arrayEndMD() As String = Split(Trim(mskAnnBaseDateMDEnd.Text), "/")

            Dim startMonth As Integer = Integer.Parse(arrayStartMD(0))
            Dim endMonth As Integer = Integer.Parse(arrayEndMD(0))

            If startMonth > endMonth Then
                MsgBox("AnnBaseDate month/date start month must be less then AnnBaseDate month/date end month", MsgBoxStyle.OkOnly)
                Try
                    mskAnnBaseDateMDStart.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If

            If startMonth = endMonth Then
                Dim startDay As Integer = Integer.Parse(arrayStartMD(1))
                Dim endDay As Integer = Integer.Parse(arrayEndMD(1))
                If startDay > endDay Then
                    MsgBox("AnnBaseDate month/date start day must be less then AnnBaseDate month/date end day", MsgBoxStyle.OkOnly)
                    Try
                        mskAnnBaseDateMDStart.Focus()
                    Catch exc As Exception
                    End Try
                    Return False
                End If
            End If

        End If

        ' An exemption range treats blank text after Trim as unset. Unlike the date pairs, it must
        ' be set on both sides or neither. Both filled is compared here, each one-sided case below
        ' is rejected, and both empty falls through to the next range.
        If Not String.IsNullOrEmpty(Trim(mskFederalExemptionRangeFrom.Text)) AndAlso Not String.IsNullOrEmpty(Trim(mskFederalExemptionRangeTo.Text)) Then
            ' Both texts are parsed with Integer.Parse, so integers are compared rather than
            ' strings: "9" against "10" compares 9 to 10 and passes.
            Dim startRange As Integer = Integer.Parse(Trim(mskFederalExemptionRangeFrom.Text))
            Dim endRange As Integer = Integer.Parse(Trim(mskFederalExemptionRangeTo.Text))
            ' From must be strictly less than To. From 2 with To 2 fails, in contrast to the date
            ' and month/day checks, which allow equal ends.
            If startRange >= endRange Then
                MsgBox("FederalExemptionRangeFrom value should be less than FederalExemptionRangeTo value", MsgBoxStyle.Critical)
                Try
                    mskFederalExemptionRangeFrom.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf Not String.IsNullOrEmpty(Trim(mskFederalExemptionRangeFrom.Text)) AndAlso String.IsNullOrEmpty(Trim(mskFederalExemptionRangeTo.Text)) Then
            MsgBox("Since FederalExemptionRangeFrom is specified, FederalExemptionRangeTo value must be specified too", MsgBoxStyle.Critical)
            Try
                mskFederalExemptionRangeTo.Focus()
            Catch exc As Exception
            End Try
            Return False
        ElseIf String.IsNullOrEmpty(Trim(mskFederalExemptionRangeFrom.Text)) AndAlso Not String.IsNullOrEmpty(Trim(mskFederalExemptionRangeTo.Text)) Then
            MsgBox("Since FederalExemptionRangeTo is specified, FederalExemptionRangeFrom value must be specified too", MsgBoxStyle.Critical)
            Try
                mskFederalExemptionRangeFrom.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        ' The state, county, city and local exemption ranges repeat the federal rules in that
        ' order, each with its own controls and messages.
        If Not String.IsNullOrEmpty(Trim(mskStateExemptionRangeFrom.Text)) AndAlso Not String.IsNullOrEmpty(Trim(mskStateExemptionRangeTo.Text)) Then
            Dim startRange As Integer = Integer.Parse(Trim(mskStateExemptionRangeFrom.Text))
            Dim endRange As Integer = Integer.Parse(Trim(mskStateExemptionRangeTo.Text))
            If startRange >= endRange Then
                MsgBox("StateExemptionRangeFrom value should be less than StateExemptionRangeTo value", MsgBoxStyle.Critical)
                Try
                    mskStateExemptionRangeFrom.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf Not String.IsNullOrEmpty(Trim(mskStateExemptionRangeFrom.Text)) AndAlso String.IsNullOrEmpty(Trim(mskStateExemptionRangeTo.Text)) Then
            MsgBox("Since StateExemptionRangeFrom is specified, StateExemptionRangeTo value must be specified too", MsgBoxStyle.Critical)
            Try
                mskStateExemptionRangeTo.Focus()
            Catch exc As Exception
            End Try
            Return False
        ElseIf String.IsNullOrEmpty(Trim(mskStateExemptionRangeFrom.Text)) AndAlso Not String.IsNullOrEmpty(Trim(mskStateExemptionRangeTo.Text)) Then
            MsgBox("Since StateExemptionRangeTo is specified, StateExemptionRangeFrom value must be specified too", MsgBoxStyle.Critical)
            Try
                mskStateExemptionRangeFrom.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        ' In the county range, as in the others, a one-sided entry is reported even when the
        ' filled side holds a valid number.
        If Not String.IsNullOrEmpty(Trim(mskCountyExemptionRangeFrom.Text)) AndAlso Not String.IsNullOrEmpty(Trim(mskCountyExemptionRangeTo.Text)) Then
            Dim startRange As Integer = Integer.Parse(Trim(mskCountyExemptionRangeFrom.Text))
            Dim endRange As Integer = Integer.Parse(Trim(mskCountyExemptionRangeTo.Text))
            If startRange >= endRange Then
                MsgBox("CountyExemptionRangeFrom value should be less than CountyExemptionRangeTo value", MsgBoxStyle.Critical)
                Try
                    mskCountyExemptionRangeFrom.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf Not String.IsNullOrEmpty(Trim(mskCountyExemptionRangeFrom.Text)) AndAlso String.IsNullOrEmpty(Trim(mskCountyExemptionRangeTo.Text)) Then
            MsgBox("Since CountyExemptionRangeFrom is specified, CountyExemptionRangeTo value must be specified too", MsgBoxStyle.Critical)
            Try
                mskCountyExemptionRangeTo.Focus()
            Catch exc As Exception
            End Try
            Return False
        ElseIf String.IsNullOrEmpty(Trim(mskCountyExemptionRangeFrom.Text)) AndAlso Not String.IsNullOrEmpty(Trim(mskCountyExemptionRangeTo.Text)) Then
            MsgBox("Since CountyExemptionRangeTo is specified, CountyExemptionRangeFrom value must be specified too", MsgBoxStyle.Critical)
            Try
                mskCountyExemptionRangeFrom.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        If Not String.IsNullOrEmpty(Trim(mskCityExemptionRangeFrom.Text)) AndAlso Not String.IsNullOrEmpty(Trim(mskCityExemptionRangeTo.Text)) Then
            Dim startRange As Integer = Integer.Parse(Trim(mskCityExemptionRangeFrom.Text))
            Dim endRange As Integer = Integer.Parse(Trim(mskCityExemptionRangeTo.Text))
            If startRange >= endRange Then
                MsgBox("CityExemptionRangeFrom value should be less than CityExemptionRangeTo value", MsgBoxStyle.Critical)
                Try
                    mskCityExemptionRangeFrom.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf Not String.IsNullOrEmpty(Trim(mskCityExemptionRangeFrom.Text)) AndAlso String.IsNullOrEmpty(Trim(mskCityExemptionRangeTo.Text)) Then
            MsgBox("Since CityExemptionRangeFrom is specified, CityExemptionRangeTo value must be specified too", MsgBoxStyle.Critical)
            Try
                mskCityExemptionRangeTo.Focus()
            Catch exc As Exception
            End Try
            Return False
        ElseIf String.IsNullOrEmpty(Trim(mskCityExemptionRangeFrom.Text)) AndAlso Not String.IsNullOrEmpty(Trim(mskCityExemptionRangeTo.Text)) Then
            MsgBox("Since CityExemptionRangeTo is specified, CityExemptionRangeFrom value must be specified too", MsgBoxStyle.Critical)
            Try
                mskCityExemptionRangeFrom.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        ' The local exemption range is the last numeric check; passing it leads to the name rule,
        ' which depends on _selectedDist.
        If Not String.IsNullOrEmpty(Trim(mskLocalExemptionRangeFrom.Text)) AndAlso Not String.IsNullOrEmpty(Trim(mskLocalExemptionRangeTo.Text)) Then
            Dim startRange As Integer = Integer.Parse(Trim(mskLocalExemptionRangeFrom.Text))
            Dim endRange As Integer = Integer.Parse(Trim(mskLocalExemptionRangeTo.Text))
            If startRange >= endRange Then
                MsgBox("LocalExemptionRangeFrom value should be less than LocalExemptionRangeTo value", MsgBoxStyle.Critical)
                Try
                    mskLocalExemptionRangeFrom.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If
        ElseIf Not String.IsNullOrEmpty(Trim(mskLocalExemptionRangeFrom.Text)) AndAlso String.IsNullOrEmpty(Trim(mskLocalExemptionRangeTo.Text)) Then
            MsgBox("Since LocalExemptionRangeFrom is specified, LocalExemptionRangeTo value must be specified too", MsgBoxStyle.Critical)
            Try
                mskLocalExemptionRangeTo.Focus()
            Catch exc As Exception
            End Try
            Return False
        ElseIf String.IsNullOrEmpty(Trim(mskLocalExemptionRangeFrom.Text)) AndAlso Not String.IsNullOrEmpty(Trim(mskLocalExemptionRangeTo.Text)) Then
            MsgBox("Since LocalExemptionRangeTo is specified, LocalExemptionRangeFrom value must be specified too", MsgBoxStyle.Critical)
            Try
                mskLocalExemptionRangeFrom.Focus()
            Catch exc As Exception
            End Try
            Return False
        End If

        ' The name rule is reached only after all range checks pass. It applies only when
        ' _selectedDist equals " A" exactly, including the leading space; any other value skips
        ' straight to Return True.
        If _selectedDist = " A" Then

            'When ALL districts selected we must specify Name and only that name with no wildcards.

            Dim ename As String = Trim(txtName.Text)
            ' Trim runs before this test, so a name made only of spaces counts as empty and is
            ' rejected.
            If String.IsNullOrEmpty(ename) Then
                MsgBox("Name must be specified when searching ALL districts", MsgBoxStyle.Critical)
                Try
                    txtName.Focus()
                Catch exc As Exception
                End Try
                Return False
            ElseIf (ename.Contains("@")) OrElse (ename.Contains("*")) Then
                MsgBox("Wildcard name search is not supported when searching ALL districts", MsgBoxStyle.Critical)
                Try
                    txtName.Focus()
                Catch exc As Exception
                End Try
                Return False
            End If

        End If

        ' Reaching this line means every date pair, month/day mask and exemption range passed,
        ' along with the name rule when _selectedDist required it.
        Return True

    End Function


#End Region ' Validate


#End Region ' Methods

End Class
