' Manages up to ten code text boxes, qtbCode1 to qtbCode10, found by name through Me.Controls, and
' keeps them in step with a code definition, a count of boxes in use and a single or range layout.
' Callers set Count, CurrCodeDef and CurrSelectionType, then move values in and out with SetValues
' and GetValues. CurrCodeDef decides the alignment, the maximum length and the keystroke
' filtering. It also decides whether values go through numeric formatting or through
' CoreRoutines.GetFixedLengthString. The selection button opens frmMasterFileSelect: its SetupData
' event receives the current values, and its ReturnData event writes the chosen codes back into
' the boxes.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI.Controls

Public Class ucBankTRType

    ''' <summary>
    ''' Clears the boxes once the designer controls exist; On Error Resume Next lets construction go
    ''' on even if clearing raises.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next

        ClearField()

    End Sub


    ''' <summary>
    ''' The number of boxes in use, 1 to 10. Any other value is stored as 10 and leaves Width
    ''' unchanged. Count = 3 sets Width to qtbCode3.Left + qtbCode3.Width + 1, shows boxes 1 to 3
    ''' and hides boxes 4 to 10. The layout from ChangeSelectionType is not redone here, so set
    ''' Count before CurrSelectionType.
    ''' </summary>
    <System.ComponentModel.Browsable(True),
      System.ComponentModel.DefaultValue(10),
      System.ComponentModel.Category("Custom")>
    Public Property Count As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value
            Select Case value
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
                Case Else
                    _Count = 10
            End Select
            On Error Resume Next
            If value <= 0 OrElse value > 10 Then
                _Count = 10
            End If
            For i As Integer = 1 To _Count

                Dim name As String = "qtbCode" + i.ToString
                If Me.Controls.ContainsKey(name) Then
                    Dim txt As TELTANORTextBox
                    txt = Me.Controls(name)
                    txt.Visible = True
                End If
            Next

            ' With all ten boxes in use there is nothing left to hide.
            If _Count = 10 Then Exit Property

            For j As Integer = _Count + 1 To 10

                Dim name As String = "qtbCode" + j.ToString
                If Me.Controls.ContainsKey(name) Then
                    Dim txt As TELTANORTextBox
                    txt = Me.Controls(name)
                    txt.Visible = False
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Starts at 10, matching the DefaultValue attribute on Count.
    ''' </summary>
    Private _Count As Integer = 10
    Private _currDataTable As DataTable
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    ''' <summary>
    ''' Empties all ten boxes, whether they are visible or hidden.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim text(Me.Count - 1) As String

        For i As Integer = 1 To 10
            Dim name As String = "qtbCode" + i.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim txt As TELTANORTextBox
                txt = Me.Controls(name)
                txt.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every box, then copies values in order, with element 0 going into qtbCode1. A name
    ''' with no matching control is skipped, and values beyond Count land in hidden boxes. Under a
    ''' numeric definition each box is reformatted after its text is set. Any exception ends the
    ''' loop silently and leaves the earlier boxes filled.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If values Is Nothing Then Exit Sub

        Try
            For i As Integer = 1 To values.Length
                Dim name As String = "qtbCode" + i.ToString
                If Me.Controls.ContainsKey(name) Then
                    Dim txt As TELTANORTextBox
                    txt = Controls(name)
                    txt.Text = values(i - 1)
                    If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        FormatNumericTextBox(txt)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns exactly Count strings in box order. Numeric definitions use the string returned by
    ''' ModGlobal.FormatNumericTextBox; others use CoreRoutines.GetFixedLengthString with
    ''' CurrCodeDef.Length and a space character. A box that is not found leaves its slot Nothing,
    ''' and an error in one box does not stop the rest.
    ''' </summary>
    Public Function GetValues(Optional padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim valuearray(Me.Count - 1) As String

        For i As Integer = 1 To Me.Count
            Dim name As String = "qtbCode" + i.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim txt As TELTANORTextBox
                txt = Me.Controls(name)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    valuearray(i - 1) = ModGlobal.FormatNumericTextBox(txt)
                Else
                    valuearray(i - 1) = CoreRoutines.GetFixedLengthString(txt.Text, Me.CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next

        Return valuearray
    End Function

    ''' <summary>
    ''' For every definition type except Alphanumeric, any key whose character code is outside 48 to
    ''' 57 (the digits 0 to 9) is swallowed. Backspace, code 8, is let through afterwards because
    ''' the first test would have blocked it.
    ''' </summary>
    Private Sub NumericKeyPressCheck(sender As Object, e As KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode10.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress
        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            ' Only Allow Numbers 
            e.Handled = True
        End If

        If Asc(e.KeyChar) = 8 Then
            ' Allow Backspace so we can delete numbers
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Selects the whole entry on focus, so that typing replaces the old code.
    ''' </summary>
    Private Sub TextBox_Enter(sender As Object, e As EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim txt As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If txt Is Nothing Then Exit Sub
        txt.SelectAll()
    End Sub

    ''' <summary>
    ''' A new one is created on each button click; WithEvents wires its ReturnData and SetupData
    ''' events to the handlers below.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Writes the selected codes into the boxes starting at qtbCode1, reformatting each one under a
    ''' numeric definition. A Nothing array changes nothing, and boxes past the array's length keep
    ''' their text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub

        For i As Integer = 0 To s.Length - 1
            Dim name As String = "qtbCode" + (i + 1).ToString
            If Me.Controls.ContainsKey(name) Then
                Dim txt As TELTANORTextBox
                txt = Me.Controls(name)
                txt.Text = s(i)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    FormatNumericTextBox(txt)
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Gives the selector the current entries: s is replaced by a new array of Count items,
    ''' itemCount is set to Count, and each item is formatted as in GetValues.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Me.Count - 1)
        itemCount = Me.Count
        For i As Integer = 1 To Me.Count
            Dim name As String = "qtbCode" + i.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim txt As TELTANORTextBox
                txt = Me.Controls(name)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(txt)
                Else
                    s(i - 1) = CoreRoutines.GetFixedLengthString(txt.Text, Me.CurrCodeDef.Length, " "c, True)
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts the icoPROPS16 icon on the selection button and removes its caption; on failure the
    ''' button stays as designed.
    ''' </summary>
    Private Sub ucBankTRType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting a definition immediately reapplies alignment and MaxLength to all ten boxes.
    ''' SetValues, GetValues and the key, validation and selector handlers read its Type, so it must
    ''' be set before they run.
    ''' </summary>
    Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property

    ''' <summary>
    ''' Passed unchanged to frmMasterFileSelect when the selection button is clicked.
    ''' </summary>
    Property CurrDataTable As DataTable
        Get
            Return _currDataTable
        End Get
        Set(value As DataTable)
            _currDataTable = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this re-lays out the boxes using the Count that is current at that moment.
    ''' </summary>
    Property CurrSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Alphanumeric codes align left and all other types align right; every box gets the
    ''' definition's Length as MaxLength.
    ''' </summary>
    Private Sub EnforceDataDefinition(def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i As Integer = 1 To 10

                Dim name As String = "qtbCode" + i.ToString
                If Me.Controls.ContainsKey(name) Then
                    Dim txt As TELTANORTextBox
                    txt = Controls(name)
                    txt.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    txt.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.None, TELTANOREnumerations.TELTANORTextSpec.None)
                    txt.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reformats the first Count boxes under a numeric definition. It takes event-handler arguments
    ''' so that the click handler can pass its own through.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(sender As Object, e As EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        For i As Integer = 1 To Me.Count
            Dim name As String = "qtbCode" + i.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim txt As TELTANORTextBox
                txt = Me.Controls(name)
                ModGlobal.FormatNumericTextBox(txt)
            End If
        Next
    End Sub

    Private Sub qtbCode1_Validated(sender As Object, e As EventArgs) Handles qtbCode1.Validated, qtbCode10.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated
        'this is a workaround for tab control validation
        On Error Resume Next
        ' Only numeric definitions are reformatted once a box passes validation.
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim txt As TELTANORTextBox
        txt = sender
        ModGlobal.FormatNumericTextBox(txt)

    End Sub

    ''' <summary>
    ''' Reformats numeric entries, then opens a fresh selector modally with the current data table
    ''' and sort mode. The form is disposed as soon as the dialog returns, and any error is
    ''' swallowed.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(sender As Object, e As EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBoxes(sender, e)
            _SelectorForm = New frmMasterFileSelect("useevents", "banktr", CurrDataTable, False, CurrSortMode)
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Places boxes 2 to Count in a row at y 3; qtbCode1 keeps its designer position, and the loop
    ''' stops at the first missing box. Range mode pairs the boxes as from and to. From tbWidth 21
    ''' the derived values are 30, 32, 138 and 64, so box 2 goes to x 149, box 3 to x 181 and box 4
    ''' to x 213, and the label for pair n sits at x 138 + 64 × (n − 1), y 7. Single mode spaces the
    ''' boxes 30 apart starting at 117.
    ''' </summary>
    Private Sub ChangeSelectionType(selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim singlesize = New Size(409, 26)
            Dim rangesize = New Size(454, 26)
            Dim tbWidth = 21
            Dim tbToTbWidth = tbWidth + 9
            Dim tbMarginStart = tbToTbWidth + 2
            Dim tbToLblFrom = 117
            Dim lblTop = 3
            Dim lblStart = tbToLblFrom + tbWidth
            Dim lblTop2 = 7
            Dim lblWidth = 2 * tbWidth + 22
            Dim tbName = "qtbCode"
            Dim lblName = "lblRange_"
            Dim rangevisible As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = rangesize
                For i As Integer = 2 To Me.Count
                    Dim tb = Me.Controls(tbName + i.ToString)
                    If tb Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        tb.Location = New Point(tbToLblFrom + ((i / 2) - 1) * lblWidth + tbMarginStart, lblTop)
                        ' i is even here, so i / 2 is a whole number; box 4 uses the label
                        ' lblRange_2.
                        Dim num As Integer = i / 2
                        Dim lblNewName = lblName + num.ToString
                        Dim lbl As Label = Nothing
                        If Me.Controls.ContainsKey(lblNewName) Then
                            lbl = Me.Controls(lblNewName)
                            lbl.Visible = rangevisible
                            lbl.BringToFront()
                        Else
                            ' A missing label is cloned from lblRange's text and font and added
                            ' under the generated name, so later calls find it and reuse it
                            ' instead of adding another.
                            lbl = New Label
                            lbl.Name = lblNewName
                            lbl.Text = lblRange.Text
                            lbl.Font = lblRange.Font
                            Me.Controls.Add(lbl)
                            With lbl
                                .Location = New Point(lblStart + lblWidth * (num - 1), lblTop2)
                                .Visible = rangevisible
                                .BringToFront()
                            End With
                        End If
                    Else
                        ' Odd boxes start a new pair; (i − 1) / 2 is a whole number, so box 5
                        ' lands at 117 + 2 × 64 = 245.
                        tb.Location = New Point(tbToLblFrom + ((((i - 1) / 2) * lblWidth)), lblTop)
                    End If
                    tb.BringToFront()

                Next
            Else
                For j As Integer = 2 To Me.Count
                    Dim tb = Me.Controls(tbName + j.ToString)
                    If tb Is Nothing Then Exit For
                    tb.Location = New Point(tbToLblFrom + ((j - 1) * tbToTbWidth), lblTop)
                    ' Only labels that an earlier range layout created exist here to be hidden.
                    If j Mod 2 = 0 Then
                        Dim num As Integer = j / 2
                        Dim lblNewName = lblName + num.ToString
                        If Me.Controls.ContainsKey(lblNewName) Then
                            Dim lbl As Label = Me.Controls(lblNewName)
                            lbl.Visible = rangevisible
                        End If
                    End If
                Next
                Me.Size = singlesize
            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Passed to frmMasterFileSelect together with CurrDataTable when the selector opens.
    ''' </summary>
    Property CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property
End Class
