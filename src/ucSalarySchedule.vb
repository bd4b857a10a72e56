' Backs a user control whose ten code boxes, qtbCode1 to qtbCode10, collect salary schedule codes
' and can hand them to a master file selector dialog or take them back from it. Count decides how
' many boxes show, and CurrCodeDef decides alignment, maximum length, whether keys are limited to
' digits and whether values are numeric-formatted or padded to a fixed length. CurrSelectionType
' lays the boxes out either as a plain row or as from/to pairs joined by range labels. The button
' builds a frmMasterFileSelect from CurrDataTable and CurrSortMode, and the SetupData and
' ReturnData handlers move values between it and the boxes. Boxes are reached by building the name
' "qtbCode" plus a number and looking it up in Me.Controls, so renaming a box silently drops it
' from every loop.
Imports System.ComponentModel
Imports TELTANORSystem
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.GUI.Controls.TELTANORLabel
Imports TELTANORSystem.GUI.Controls.TELTANORTextBox
Imports TELTANORSystem.GUI.Controls.TELTANORButton
Imports TELTANORSystem.GUI.Presentation.TELTANORLookAndFeel
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports FenvaZo.frmEmployeeAdvancedSearchEx
Imports TELTANORSystem.GUI.Presentation.MessageBox

Public Class ucSalarySchedule


    ''' <summary>
    ''' Declared WithEvents so the SetupData and ReturnData handlers below attach to whatever
    ''' instance is assigned; a new instance is created on each button click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Errors from ClearField are ignored so that creating the control does not fail.
        On Error Resume Next
        Call ClearField()


    End Sub

    ''' <summary>
    ''' Holds how many boxes are in use, from 1 to 10; out-of-range values fall back to 10.
    ''' </summary>
    Private _Count As Integer = 10
    <Browsable(True), DefaultValue(10), Category("Custom")>
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal Value As Integer)
            _Count = Value
            Dim i As Integer
            ' Width is set to the right edge of the last box in use plus one pixel, e.g. Count 3
            ' trims the control just past qtbCode3. A later CurrSelectionType assignment replaces
            ' this width with a fixed Size.
            Select Case Value
                Case 1
                    Me.Width = qtbCode1.Left + qtbCode1.Width + 1

                Case 2
                    Me.Width = qtbCode2.Left + qtbCode2.Width + 1

                Case 3
                    Me.Width = qtbCode3.Left + qtbCode3.Width + 1

                Case 4
                    Me.Width = qtbCode4.Left + qtbCode4.Width + 1

                Case 5
                    Me.Width = qtbCode5.Left + qtbCode5.Width + 1

                Case 6
                    Me.Width = qtbCode6.Left + qtbCode6.Width + 1

                Case 7
                    Me.Width = qtbCode7.Left + qtbCode7.Width + 1

                Case 8
                    Me.Width = qtbCode8.Left + qtbCode8.Width + 1

                Case 9
                    Me.Width = qtbCode9.Left + qtbCode9.Width + 1

                Case 10
                    Me.Width = qtbCode10.Left + qtbCode10.Width + 1

                ' Out-of-range values reset the count to 10 but leave the width unchanged.
                Case Else
                    _Count = 10
            End Select
            On Error Resume Next
            If Value <= 0 OrElse Value > 10 Then _Count = 10
            For i = 1 To _Count
                If Me.Controls.ContainsKey("qtbCode" & i.ToString) Then
                    With CType(Me.Controls("qtbCode" & i.ToString), TELTANORTextBox)
                        .Visible = True
                    End With
                End If
            Next i

            ' With all ten boxes in use there is nothing to hide.
            If _Count = 10 Then Exit Property

            ' Boxes past the count are hidden, not removed, so the loops that run to 10 still
            ' reach them.
            For i = _Count + 1 To 10
                If Me.Controls.ContainsKey("qtbCode" & i.ToString) Then
                    With CType(Me.Controls("qtbCode" & i.ToString), TELTANORTextBox)
                        .Visible = False
                    End With
                End If
            Next i
        End Set

    End Property

    Public Sub ClearField()
        Dim tbArr() As String
        Dim i As Integer
        On Error Resume Next
        ReDim tbArr(0 To Count - 1)
        ' Clears all ten boxes, including hidden ones, whatever Count is.
        For i = 1 To 10
            If Me.Controls.ContainsKey("qtbCode" & i.ToString) Then
                Call CType(Me.Controls("qtbCode" & i.ToString), TELTANORTextBox).Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every box first, then fills boxes in order from the array, so boxes past the array's
    ''' end stay empty; items past the tenth find no box and are skipped, while items past Count
    ''' still land in hidden boxes.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        Dim i As Integer

        Call ClearField()
        If values Is Nothing Then Exit Sub
        Try
            For i = 1 To values.Length
                If Me.Controls.ContainsKey("qtbCode" & i.ToString) Then
                    With CType(Me.Controls("qtbCode" & i.ToString), TELTANORTextBox)
                        .Text = values(i - 1)
                        ' Numeric codes are reformatted as each box is filled so that shown values
                        ' match what the user would get after leaving the box.
                        If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(CType(Me.Controls("qtbCode" & i.ToString), TELTANORTextBox))
                    End With
                End If
            Next i
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns an array of exactly Count items, one per box in use. Numeric codes come back as the
    ''' FormatNumericTextBox result, and other codes as the text padded with spaces to
    ''' CurrCodeDef.Length. Any item whose read fails is left as Nothing because errors are skipped.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        Dim tbArr() As String
        Dim I As Integer
        On Error Resume Next
        ReDim tbArr(0 _
                    To Count - 1)

        For I = 1 To Count
            If Me.Controls.ContainsKey("qtbCode" & I.ToString) Then
                With CType(Me.Controls("qtbCode" & I.ToString), TELTANORTextBox)
                    If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Numeric Then
                        tbArr(I - 1) = FormatNumericTextBox(CType(Me.Controls("qtbCode" & I.ToString), TELTANORTextBox))
                    Else
                        tbArr(I - 1) = GetFixedLengthString(.Text, CurrCodeDef.Length, " "c, True)
                    End If
                End With
            End If
        Next I
        Return tbArr
    End Function

    ''' <summary>
    ''' For any code type other than Alphanumeric, only the digits 0 to 9 (character codes 48 to 57)
    ''' and backspace are accepted; for example "-" (45) is discarded.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        If Not CurrCodeDef.Type = MasterfileCodeDef.CodeType.Alphanumeric Then
            If (Asc(e.KeyChar) < 48) Or (Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
            ' Backspace (8) falls outside the digit range and was just blocked, so it is let
            ' through again here.
            If Asc(e.KeyChar) = 8 Then
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on entry lets a typed value replace the old one.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim tb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If tb IsNot Nothing Then tb.SelectAll()
    End Sub

    ''' <summary>
    ''' Copies the selector's returned array into the boxes, item 0 into qtbCode1, so boxes past the
    ''' array's length keep their old text, unlike SetValues, which clears first.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s As String()) Handles _SelectorForm.ReturnData
        Dim i As Integer
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For i = 0 To s.Length - 1
            If Me.Controls.ContainsKey("qtbCode" & (i + 1).ToString) Then
                With CType(Me.Controls("qtbCode" & (i + 1).ToString), TELTANORTextBox)
                    .Text = s(i)
                    If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(CType(Me.Controls("qtbCode" & (i + 1).ToString), TELTANORTextBox))
                End With
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Supplies the selector with the current values: the ByRef array is replaced with Count items
    ''' and itemCount is set to match. The formatting repeats GetValues, so the two should change
    ''' together.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        Dim i As Integer
        On Error Resume Next
        ReDim s(0 To Count - 1)
        itemCount = Count
        For i = 1 To Count
            If Me.Controls.ContainsKey("qtbCode" & i.ToString) Then
                With CType(Me.Controls("qtbCode" & i.ToString), TELTANORTextBox)
                    If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Numeric Then
                        s(i - 1) = FormatNumericTextBox(CType(Me.Controls("qtbCode" & i.ToString), TELTANORTextBox))
                    Else
                        s(i - 1) = GetFixedLengthString(.Text, CurrCodeDef.Length, " "c, True)
                    End If
                End With
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Shows an icon instead of text on the selector button; any failure is ignored and leaves the
    ''' button as designed.
    ''' </summary>
    Private Sub ucSalarySchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""

        Catch ex As Exception

        End Try

    End Sub

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    ''' <summary>
    ''' Assigning a definition applies it to all ten boxes at once through EnforceDataDefinition;
    ''' later reads and formatting in this control all consult the stored value.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Set(ByVal Value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = Value
            EnforceDataDefinition(Value)
        End Set
        Get
            Return _currCodeDef
        End Get
    End Property

    Private _currDataTable As DataTable
    ''' <summary>
    ''' Passed unchanged to the selector dialog as its data each time the button is clicked.
    ''' </summary>
    Public Property CurrDataTable() As DataTable
        Set(ByVal Value As DataTable)
            _currDataTable = Value
        End Set
        Get
            Return _currDataTable
        End Get
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Assigning relays out the boxes through ChangeSelectionType and resets the control's size.
    ''' </summary>
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Set(ByVal Value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = Value
            ChangeSelectionType(Value)
        End Set
        Get
            Return _currSelectionType
        End Get
    End Property

    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Dim s As String
        Dim i As Integer
        Try
            For i = 1 To 10
                s = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(s) Then
                    With CType(Me.Controls(s), TELTANORTextBox)
                        ' Alphanumeric codes are left-aligned, and all other types right-aligned
                        ' like numbers.
                        .TextAlign = IIf(def.Type = MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                        .ContentSpec = IIf(def.Type = MasterfileCodeDef.CodeType.Alphanumeric, TELTANORTextSpec.Normal, TELTANORTextSpec.Normal)
                        ' The box length limit follows the definition, the same length GetValues
                        ' pads alphanumeric text to.
                        .MaxLength = def.Length
                    End With
                End If
            Next


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The sender and e arguments are not used; the method is called directly from the button
    ''' click.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim s As String
        Dim i As Integer
        On Error Resume Next


        ' Only numeric codes are reformatted; other types are left as typed.
        If CurrCodeDef.Type <> MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        For i = 1 To Count
            s = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(s) Then
                Call FormatNumericTextBox(CType(Me.Controls(s), TELTANORTextBox))
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Reformats a numeric box as the user leaves it.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        Dim qtb As TELTANORTextBox
        On Error Resume Next
        If CurrCodeDef.Type <> MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        qtb = CType(sender, TELTANORTextBox)
        Call FormatNumericTextBox(qtb)
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click

        Try

            ' Formats the boxes in use before the dialog opens so the values it works from are
            ' normalized.
            If CurrCodeDef.Type = MasterfileCodeDef.CodeType.Numeric Then Call FormatNumericTextBoxes(sender, e)
            ' The selector gets the table and the stored sort mode, converted to the dialog's own
            ' SortMode enumeration.
            _SelectorForm = New frmMasterFileSelect("useevents", "salaryschedule", CurrDataTable, False, CType(CurrSortMode, FenvaZo.frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            ' The dialog is disposed once ShowDialog returns; the field still refers to the
            ' disposed form until the next click.
            _SelectorForm.Dispose()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rearranges boxes 2 to 10 for the chosen selection type; a missing box ends the loop early,
    ''' and errors are swallowed.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Dim qtb As TELTANORTextBox
        Dim baseName As String
        Dim rangelblbaseName As String
        Dim isRange As Boolean

        Try


            ' Layout numbers: box width boxWidth = 21, list step boxIncr = 30, in-pair offset rbIncr = 32, pair
            ' step nextRangeLocation = 2 * 21 + 22 = 64, first box at x 117. qtbCode1 is never
            ' moved; the loops start at qtbCode2.
            Dim singleboxSize As Size = New Size(409, 26)
            Dim rangeboxSize As Size = New Size(454, 26)
            Dim boxWidth As Integer = 21
            Dim boxIncr As Integer = boxWidth + 9
            Dim rbIncr As Integer = boxIncr + 2
            Dim boxLeft As Integer = 117
            Dim boxTop As Integer = 3
            Dim rangeboxLeft As Integer = boxLeft + boxWidth
            Dim rangeLocationTop As Integer = 7
            Dim nextRangeLocation As Integer = (2 * boxWidth + 22)
            baseName = "qtbCode"
            rangelblbaseName = "lblRange_"
            isRange = (selType = MasterfileCodeSelectionType.Range)
            ' In range mode, boxes pair as 1-2, 3-4 and so on, each pair joined by a label named
            ' lblRange_ plus the pair number.
            If selType = MasterfileCodeSelectionType.Range Then
                Me.Size = rangeboxSize
                Dim i As Integer = 2
                Do
                    qtb = CType(Me.Controls((baseName & i.ToString)), TELTANORTextBox)
                    If qtb Is Nothing Then Exit Do
                    If ((i Mod 2) = 0) Then
                        ' Second box of a pair: for qtbCode2 x = 117 + 0 * 64 + 32 = 149; for
                        ' qtbCode4 x = 117 + 64 + 32 = 213.
                        qtb.Location = New Point(boxLeft + ((CInt(i / 2) - 1) * nextRangeLocation + rbIncr), boxTop)
                        Dim lbl_index As Integer = CInt(i / 2)
                        Dim rnglbl_base As String = (rangelblbaseName & lbl_index.ToString)
                        Dim rnglbl As Label = Nothing
                        If Me.Controls.ContainsKey(rnglbl_base) Then
                            rnglbl = CType(Me.Controls(rnglbl_base), Label)
                            rnglbl.Visible = isRange
                            rnglbl.BringToFront()
                        Else
                            rnglbl = New Label
                            rnglbl.Name = rnglbl_base
                            rnglbl.Text = (lblRange.Text)
                            rnglbl.Font = (lblRange.Font)
                            Me.Controls.Add(rnglbl)
                            With rnglbl
                                .Location = New Point(rangeboxLeft + nextRangeLocation * (lbl_index - 1), rangeLocationTop)
                                .Visible = isRange
                                .BringToFront()
                            End With
                        End If

                    Else
                        ' First box of a pair: for qtbCode3 x = 117 + 1 * 64 = 181; for qtbCode5 x
                        ' = 245.
                        qtb.Location = New Point(boxLeft + CInt((i - 1) / 2) * nextRangeLocation, boxTop)
                    End If
                    qtb.BringToFront()
                    i += 1
                Loop While i <= 10
            Else
                Dim i As Integer = 2
                Do
                    qtb = CType(Me.Controls((baseName & i.ToString)), TELTANORTextBox)
                    If qtb Is Nothing Then Exit Do
                    ' Single mode places boxes at 30-pixel steps, e.g. qtbCode2 at 147 and
                    ' qtbCode10 at 117 + 9 * 30 = 387.
                    qtb.Location = New Point(boxLeft + ((i - 1) * boxIncr), boxTop)
                    If (i Mod 2) = 0 Then
                        Dim lbl_index As Integer = CInt(i / 2)
                        Dim rnglbl_base As String = (rangelblbaseName & lbl_index.ToString)
                        If Me.Controls.ContainsKey(rnglbl_base) Then
                            ' Existing range labels are hidden here; none are created in this
                            ' mode.
                            CType(Me.Controls(rnglbl_base), Label).Visible = isRange
                        End If
                    End If
                    i += 1
                Loop While i <= 10
                ' The fixed size replaces any width the Count setter set.
                Me.Size = singleboxSize
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    ''' <summary>
    ''' Stored only for the selector dialog, which receives it on each button click.
    ''' </summary>
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Set(ByVal Value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = Value
        End Set
        Get
            Return _currSortMode
        End Get
    End Property

End Class
