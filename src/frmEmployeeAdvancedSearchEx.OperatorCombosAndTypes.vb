' Adds to the search form the fixed-width record types used to build and read job-code and
' pay-name strings, along with three event handlers. The request types turn their fields into
' padded strings through CoreRoutines.GetFixedLengthString, and the response types cut fields out
' of a string at fixed offsets. One shared handler reads the operator combo boxes and switches the
' matching masterfile code control between a single value and a range. When the fiscal year box is
' validated, the form is disabled while it calls LoadPaynames, then LoadFYDependentMasterfiles,
' then LoadMasterFileDataEx, and CurrFY goes back to its old value if any of those steps raised an
' error. A key filter lets only digits, '/' or '?' and a few editing keys into the two ACA class
' boxes.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetDatabases
Imports TELTANORSystem.GUI.Controls
Imports System.Text

Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

    ''' <summary>
    ''' Pairs a code kind with a code length so that two code definitions can be compared as one
    ''' value with the = and &lt;&gt; operators below.
    ''' </summary>
    Public Structure MasterfileCodeDef
        ''' <summary>
        ''' Numeric is 0 and Alphanumeric is 1, so a MasterfileCodeDef left at its default value has
        ''' the Numeric type and a length of 0.
        ''' </summary>
        Public Enum CodeType
            Numeric = 0
            Alphanumeric
        End Enum

        Public Type As CodeType
        Public Length As Integer
        ''' <summary>
        ''' The parameters differ from the fields only by case, and VB names are case-insensitive,
        ''' so the parameters hide the fields; without Me each line would assign a parameter to
        ''' itself and leave the fields at their defaults.
        ''' </summary>
        Public Sub New(type As CodeType, length As Integer)
            Me.Type = type
            Me.Length = length
        End Sub

        ''' <summary>
        ''' Two definitions are equal only when both the type and the length match, so (Numeric, 6)
        ''' and (Alphanumeric, 6) are unequal, and so are (Numeric, 6) and (Numeric, 4).
        ''' </summary>
        Public Shared Operator =(item1 As MasterfileCodeDef, item2 As MasterfileCodeDef) As Boolean
            Return item1.Type = item2.Type AndAlso item1.Length = item2.Length
        End Operator
        ''' <summary>
        ''' VB requires = and &lt;&gt; to be declared together; this one is the negation of = so the
        ''' two operators can never disagree.
        ''' </summary>
        Public Shared Operator <>(item1 As MasterfileCodeDef, item2 As MasterfileCodeDef) As Boolean
            Return Not item1 = item2
        End Operator
    End Structure

    ''' <summary>
    ''' Builds the 8-character key for a job-code lookup: 2 characters of district followed by 6
    ''' characters of job code.
    ''' </summary>
    Friend Structure JobCodeRequest
        Public DistrictCode As String
        Public JobCode As String

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder()
            ' The district is fitted to 2 characters with '0' as the fill, so a one-character
            ' district such as "5" still takes up two positions.
            sb.Append(CoreRoutines.GetFixedLengthString(DistrictCode, 2, "0"c, False))
            ' CChar(Space(1)) is a single space character, so the job code is fitted to 6
            ' characters with spaces as the fill.
            sb.Append(CoreRoutines.GetFixedLengthString(JobCode, 6, CChar(Space(1)), False))
            Return sb.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Holds one job-code reply read from a 46-character layout: district at 0-1, job code at 2-7,
    ''' name at 8-37 and abbreviation at 38-45.
    ''' </summary>
    Friend Structure JobCodeResponse
        Public DistrictCode As String
        Public JobCode As String
        Public JobCodeName As String
        Public JobCodeAbbrev As String

        ''' <summary>
        ''' Each field is cut out in its own Try, so a short reply still fills the fields it covers
        ''' and sets the rest to spaces of the field's width. For example, a 20-character string
        ''' gives a district and a job code, but Substring(8, 30) throws, so the name becomes 30
        ''' spaces and the abbreviation 8 spaces. A Nothing input throws at every Substring, so all
        ''' four fields come back as spaces.
        ''' </summary>
        Public Shared Function FromString(theString As String) As JobCodeResponse
            Dim resp As New JobCodeResponse
            Try
                ' Substring throws when the string has fewer than 2 characters, and the Catch then
                ' stands in two spaces.
                resp.DistrictCode = theString.Substring(0, 2)
            Catch ex As Exception
                resp.DistrictCode = Space(2)
            End Try
            Try
                resp.JobCode = theString.Substring(2, 6)
            Catch ex As Exception
                resp.JobCode = Space(6)
            End Try
            Try
                resp.JobCodeName = theString.Substring(8, 30)
            Catch ex As Exception
                resp.JobCodeName = Space(30)
            End Try
            Try
                resp.JobCodeAbbrev = theString.Substring(38, 8)
            Catch ex As Exception
                resp.JobCodeAbbrev = Space(8)
            End Try
            Return resp
        End Function
    End Structure

    ''' <summary>
    ''' Builds the 52-character pay-name request: the fiscal year fitted to 2 characters, followed
    ''' by 50 reserved spaces.
    ''' </summary>
    Public Class PAYNAME_REQUEST_BUFFER
        Public _theFY As String
        ''' <summary>
        ''' Always 50 spaces, and it is never set from outside, so every request carries the same
        ''' reserved tail.
        ''' </summary>
        Private _RFU As String = Space(50)
        ''' <summary>
        ''' 52 is 2 FY characters plus the 50 reserved characters, and ToString uses it as the
        ''' StringBuilder's starting capacity.
        ''' </summary>
        Public Shared ReadOnly BUFFERSIZE As Integer = 52

        Public Sub New(theFY As String)
            _theFY = theFY
        End Sub

        ''' <summary>
        ''' The fiscal year is fitted to 2 characters with '0' as the fill, then the reserved spaces
        ''' are appended.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder(BUFFERSIZE)
            sb.Append(CoreRoutines.GetFixedLengthString(_theFY, 2, "0"c, False))
            sb.Append(_RFU)
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>
    ''' Holds one pay-name entry read from a reply string, with the fiscal year in the first 2
    ''' characters and the pay-name code in the next 6.
    ''' </summary>
    Public Class PAYNAME_RECORD
        Private _theBuffer As String
        Public FY As String
        Public PayNameCode As String
        Private RFU As String
        ''' <summary>
        ''' FromString rejects any string shorter than this, even though it reads only the first 8
        ''' characters. The field is Shared and not ReadOnly, so an assignment anywhere changes the
        ''' length check for every parse.
        ''' </summary>
        Public Shared SIZE As Integer = 58

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing instead of throwing for unusable input, so callers must test the result
        ''' before using it.
        ''' </summary>
        Public Shared Function FromString(theString As String) As PAYNAME_RECORD
            Dim rec As PAYNAME_RECORD
            Dim buffer As String = theString
            ' VB's Trim returns an empty string for Nothing, so a Nothing argument lands here and
            ' returns Nothing instead of raising an error. A string of only spaces is also
            ' rejected, even when it is 58 or more characters long.
            If String.IsNullOrEmpty(Trim(buffer)) Then
                rec = Nothing
            ElseIf buffer.Length < SIZE Then
                rec = Nothing
            Else
                ' FY comes from positions 0-1 and PayNameCode from positions 2-7, while RFU is set
                ' to 50 spaces instead of being read from the buffer.
                rec = New PAYNAME_RECORD With {.FY = buffer.Substring(0, 2), .PayNameCode = buffer.Substring(2, 6), .RFU = Space(50)}
            End If
            Return rec
        End Function
    End Class

    ''' <summary>
    ''' Value is 0 and Range is 1; the operator combo handler below sets one of these on each
    ''' masterfile code control.
    ''' </summary>
    Public Enum MasterfileCodeSelectionType
        Value = 0
        Range
    End Enum
    ''' <summary>
    ''' Unspecified is -1, ByCode is 0 and ByName is 1.
    ''' </summary>
    Public Enum MasterfileSortMode
        Unspecified = -1
        ByCode = 0
        ByName
        ''' <summary>
        ''' Code has the same value as ByCode, so a comparison against either name gives the same
        ''' result.
        ''' </summary>
        Code = ByCode ' the spelling frmEmployeeAdvancedSearchEx.MasterFileLoading.vb compares with
    End Enum
    ''' <summary>
    ''' Numbering starts at 1, so Enhanced is 2 and no member has the value 0 that a field of this
    ''' type holds before it is assigned.
    ''' </summary>
    Public Enum POSCTL_MODE
        Standard = 1
        Enhanced
    End Enum
    ''' <summary>
    ''' One handler serves all 22 operator combo boxes and finds the right code control by comparing
    ''' the sender with each one. Combo index 0 or 1 selects Value mode and index 2 or higher
    ''' selects Range mode. The mode is assigned only when it would change, so choosing another
    ''' operator of the same kind leaves the control alone.
    ''' </summary>
    Private Sub cmbEmpTypeOP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEmpTypeOP.SelectedIndexChanged, cmbRepCodeOP.SelectedIndexChanged, cmbLeaveGrpOP.SelectedIndexChanged, cmbTerminationReasonOP.SelectedIndexChanged, cmbBargainingUnitOP.SelectedIndexChanged, cmbEthnicCodeOP.SelectedIndexChanged, cmbRetSysOP.SelectedIndexChanged, cmbPayCodeOP.SelectedIndexChanged, cmbJobCatOP.SelectedIndexChanged, cmbWorkLocOP.SelectedIndexChanged, cmbPayLocOP.SelectedIndexChanged, cmbControlGrpOP.SelectedIndexChanged, cmbBankTRTypeOP.SelectedIndexChanged, cmbJobCodeOP.SelectedIndexChanged, cmbPayScheduleOP.SelectedIndexChanged, cmbRaceEthnicOP.SelectedIndexChanged, cmbStatDedProfileOP.SelectedIndexChanged, cmbDPOOP.SelectedIndexChanged, cmbRaceOP.SelectedIndexChanged, cmbSalaryScheduleOP.SelectedIndexChanged, cmbWorkCalendarOP.SelectedIndexChanged, cmbVolDedOP.SelectedIndexChanged
        Try
            ' The cast throws if the sender is not a TELTANORComboBox. The empty Catch below
            ' swallows that and any error from a mode change, so a failure leaves the mode
            ' unchanged with no message.
            Dim cmbBox As TELTANORComboBox = CType(sender, TELTANORComboBox)
            ' Is compares object references, so each branch matches only the one combo box field
            ' it names, whichever event fired.
            If cmbBox Is cmbEmpTypeOP Then
                With cmbBox
                    ' SelectedIndex is -1 when nothing is selected; the method then returns and
                    ' keeps the control's current mode.
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    ' For example, index 1 keeps or sets Value, and index 2 switches a control
                    ' that is in Value mode over to Range.
                    If .SelectedIndex <= 1 Then
                        If ucEmpType.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucEmpType.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucEmpType.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucEmpType.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbRepCodeOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucRepCode.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucRepCode.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucRepCode.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucRepCode.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbLeaveGrpOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucLeaveGrp.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucLeaveGrp.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucLeaveGrp.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucLeaveGrp.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbEthnicCodeOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucEthnicCode.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucEthnicCode.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucEthnicCode.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucEthnicCode.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbBargainingUnitOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucBargainingUnit.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucBargainingUnit.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucBargainingUnit.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucBargainingUnit.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbTerminationReasonOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucTerminationReason.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucTerminationReason.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucTerminationReason.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucTerminationReason.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbPayCodeOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucPayCode.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucPayCode.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucPayCode.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucPayCode.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbRetSysOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucRetSys.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucRetSys.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucRetSys.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucRetSys.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbJobCatOP Then
                ' The job category combo drives ucJobCategory, whose name is not a plain copy of
                ' the combo's name.
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucJobCategory.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucJobCategory.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucJobCategory.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucJobCategory.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbWorkLocOP Then
                ' The work location combo drives ucWorkLocation.
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucWorkLocation.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucWorkLocation.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucWorkLocation.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucWorkLocation.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbPayLocOP Then
                ' The pay location combo drives ucPayLocation.
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucPayLocation.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucPayLocation.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucPayLocation.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucPayLocation.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbControlGrpOP Then
                ' The control group combo drives ucControlGroup.
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucControlGroup.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucControlGroup.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucControlGroup.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucControlGroup.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbBankTRTypeOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucBankTRType.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucBankTRType.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucBankTRType.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucBankTRType.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbJobCodeOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucJobCode.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucJobCode.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucJobCode.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucJobCode.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbRaceEthnicOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucRaceEthnic.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucRaceEthnic.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucRaceEthnic.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucRaceEthnic.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbRaceOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucRace.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucRace.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucRace.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucRace.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbWorkCalendarOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucWorkCalendar.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucWorkCalendar.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucWorkCalendar.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucWorkCalendar.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbSalaryScheduleOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucSalarySchedule.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucSalarySchedule.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucSalarySchedule.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucSalarySchedule.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbPayScheduleOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucPaySchedule.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucPaySchedule.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucPaySchedule.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucPaySchedule.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbStatDedProfileOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucStatDedProfile.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucStatDedProfile.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucStatDedProfile.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucStatDedProfile.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbDPOOP Then
                ' The DPO combo drives ucDPO, and the branch follows the same index rule as the
                ' others.
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucDPO.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucDPO.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucDPO.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucDPO.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            ElseIf cmbBox Is cmbVolDedOP Then
                With cmbBox
                    If .SelectedIndex < 0 Then
                        Exit Sub
                    End If
                    If .SelectedIndex <= 1 Then
                        If ucVolDed.CurrSelectionType = MasterfileCodeSelectionType.Value Then
                            Exit Sub
                        Else
                            ucVolDed.CurrSelectionType = MasterfileCodeSelectionType.Value
                        End If
                    Else
                        If ucVolDed.CurrSelectionType = MasterfileCodeSelectionType.Range Then
                            Exit Sub
                        Else
                            ucVolDed.CurrSelectionType = MasterfileCodeSelectionType.Range
                        End If
                    End If
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region " Logic "

    ''' <summary>
    ''' Under On Error Resume Next, a failing statement does not stop the method. That is why the
    ''' form is always enabled again and the message cleared at the end, even when loading fails.
    ''' </summary>
    Private Sub txtFY_Validated(sender As Object, e As EventArgs) Handles txtFY.Validated
        On Error Resume Next
        ' modGlobal.FormatNumericTextBox runs before the text is read, so strFY holds the
        ' formatted value, trimmed.
        Dim txtBox As TELTANORTextBox = CType(sender, TELTANORTextBox)
        modGlobal.FormatNumericTextBox(txtBox)
        Dim strFY As String = txtBox.Text.Trim
        ' A blank box falls back to UserYear, so clearing the box reloads for the user's own year,
        ' unless that is already the current one.
        If String.IsNullOrEmpty(Trim(strFY)) Then
            strFY = UserYear
        End If
        ' Returns when the year has not changed, so for example retyping "23" while CurrFY is "23"
        ' does not reload anything.
        If strFY = CurrFY Then
            Exit Sub
        End If
        ' The form is disabled while the loads run, so nothing can be used until it is enabled
        ' again at the end.
        Me.Enabled = False
        ' The old year is kept so that it can be put back if any loading step raises an error.
        Dim prevFY As String = CurrFY
        ' CurrFY is updated before the loads, and LoadFYDependentMasterfiles receives the new
        ' value as an argument.
        CurrFY = strFY
        ' Clearing Err here drops any error from the cast or the formatting, so only errors raised
        ' by the loading steps below can trigger the rollback.
        Err.Clear()
        DisplayMessage("Filtering masterfiles, please wait...")
        ' The order is pay names first, then the masterfiles that depend on the year for the
        ' selected district, and then LoadMasterFileDataEx.
        LoadPaynames()
        LoadFYDependentMasterfiles(SelectedDist, CurrFY)
        DisplayMessage("Loading masterfiles, please wait...")
        LoadMasterFileDataEx(False, True, False) 'load masterfile data but do not notify user
        ' Err keeps its number until it is cleared, so an error in any step since Err.Clear makes
        ' this test true, even though the later steps still ran. Only CurrFY is put back here.
        If Err.Number <> 0 Then
            CurrFY = prevFY
        End If
        ClearMessage()
        Me.Enabled = True
    End Sub
#End Region

#Region " Interface implementation "

    ''' <summary>
    ''' The IDataForm entry point does no work of its own and passes the object straight to
    ''' GetDataEx.
    ''' </summary>
    Public Sub GetData(data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.GetData
        GetDataEx(data)
    End Sub

#End Region

    ''' <summary>
    ''' Serves both ACA class boxes. It allows the top-row and keypad digits, Shift, the '/' and '?'
    ''' key, Backspace, Delete, Home and End, and every other key is suppressed. KeyCode leaves out
    ''' modifier keys, so Shift+1 reports D1 and gets through. Arrow keys are not in the list, so
    ''' Left and Right are blocked.
    ''' </summary>
    Private Sub txtACAClassFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtACAClassFrom.KeyDown, txtACAClassTo.KeyDown
        Try
            ' Array.IndexOf returns -1 when the key is not in the list, and that is the only case
            ' that is blocked.
            If Array.IndexOf({Keys.D0, Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D5, Keys.D6, Keys.D7, Keys.D8, Keys.D9, Keys.Shift, Keys.ShiftKey, Keys.NumPad0, Keys.NumPad1, Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, Keys.NumPad5, Keys.NumPad6, Keys.NumPad7, Keys.NumPad8, Keys.NumPad9, Keys.OemQuestion, Keys.Back, Keys.Delete, Keys.Home, Keys.End}, e.KeyCode) < 0 Then
                ' SuppressKeyPress also stops the KeyPress event that follows, so no character
                ' reaches the text box.
                e.SuppressKeyPress = True
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
