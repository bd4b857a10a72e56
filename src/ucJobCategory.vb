' A row of up to ten text boxes, found by the names qtbCode1 to qtbCode10, holds the parts of a
' code, and Count decides how many are shown and how wide the control is. CurrCodeDef drives the
' per-box rules: alignment and maximum length when it is set, digit-only typing unless it is
' alphanumeric, and numeric formatting or space padding when values are read. Values come in
' through SetValues or the selector dialog's ReturnData event and go out through GetValues or its
' SetupData event. Every one of these paths builds "qtbCode" plus an index and looks that name up
' in Controls. CurrSelectionType lays the boxes out either as a single row or as range pairs.
Imports QSSSystem.QSSNetBase
Imports QSSSystem.GUI.Controls
Imports System.ComponentModel
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports QSSTextBox = TELTANORSystem.GUI.Controls.TELTANORTextBox

Public Class ucJobCategory

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' ClearField runs with errors ignored, so a failure while clearing cannot stop the control
        ' from being constructed.
        On Error Resume Next
        ClearField()
    End Sub
    <Browsable(True)> _
    <DefaultValue(10)> _
    <Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value
            ' The width snaps to the right edge of the last visible box plus one pixel. For
            ' example, Count = 3 gives qtbCode3.Left + qtbCode3.Width + 1. A value outside 1 to 10
            ' leaves the width unchanged but resets _Count to 10.
            Select Case value
                Case 1
                    Me.Width = Me.qtbCode1.Left + Me.qtbCode1.Width + 1
                Case 2
                    Me.Width = Me.qtbCode2.Left + Me.qtbCode2.Width + 1
                Case 3
                    Me.Width = Me.qtbCode3.Left + Me.qtbCode3.Width + 1
                Case 4
                    Me.Width = Me.qtbCode4.Left + Me.qtbCode4.Width + 1
                Case 5
                    Me.Width = Me.qtbCode5.Left + Me.qtbCode5.Width + 1
                Case 6
                    Me.Width = Me.qtbCode6.Left + Me.qtbCode6.Width + 1
                Case 7
                    Me.Width = Me.qtbCode7.Left + Me.qtbCode7.Width + 1
                Case 8
                    Me.Width = Me.qtbCode8.Left + Me.qtbCode8.Width + 1
                Case 9
                    Me.Width = Me.qtbCode9.Left + Me.qtbCode9.Width + 1
                Case 10
                    Me.Width = Me.qtbCode10.Left + Me.qtbCode10.Width + 1
                Case Else
                    _Count = 10
            End Select
            On Error Resume Next
            ' The clamp is repeated so the loops below use 10 for out-of-range input. For example,
            ' Count = 0 shows all ten boxes.
            If value <= 0 OrElse value > 10 Then
                _Count = 10
            End If
            For i As Integer = 1 To _Count
                Dim aKey As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(aKey) Then
                    Dim aTextBox As QSSTextBox = Me.Controls.Item(aKey)
                    aTextBox.Visible = True
                End If
            Next
            ' When all ten boxes are visible, there is nothing to hide.
            If _Count = 10 Then Exit Property
            For i As Integer = _Count + 1 To 10
                Dim aKey As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(aKey) Then
                    Dim aTextBox As QSSTextBox = Me.Controls.Item(aKey)
                    aTextBox.Visible = False
                End If
            Next
        End Set
    End Property
    Public Sub ClearField()
        On Error Resume Next
        Dim fields() As String
        ReDim fields(Me.Count - 1)
        ' All ten boxes are cleared regardless of Count, so hidden boxes lose their text too.
        For j As Integer = 1 To 10
            Dim aKey As String = "qtbCode" & j.ToString
            If Me.Controls.ContainsKey(aKey) Then
                Dim aTextBox As QSSTextBox = Me.Controls.Item(aKey)
                aTextBox.Clear()
            End If
        Next
    End Sub
    Public Sub SetValues(ByVal values() As String)
        ' Clearing first means boxes beyond values.Length end up empty rather than keeping old
        ' text.
        ClearField()
        If Not values Is Nothing Then
            Try
                ' Element i - 1 goes into box i. Elements past the tenth have no box and are
                ' skipped, and elements past Count fill hidden boxes. An exception stops the
                ' filling of any remaining boxes and is swallowed.
                For i As Integer = 1 To values.Length
                    Dim aKey As String = "qtbCode" & i.ToString
                    If Me.Controls.ContainsKey(aKey) Then
                        Dim aTextBox As QSSTextBox = Me.Controls.Item(aKey)
                        aTextBox.Text = values(i - 1)
                        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                            FormatNumericTextBox(aTextBox)
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The result has exactly Count elements, one per visible box. Numeric codes take the string
    ''' returned by FormatNumericTextBox; other codes take the text fixed to CurrCodeDef.Length with
    ''' spaces. Because errors are resumed, an element whose read fails stays Nothing.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim retval() As String
        ReDim retval(Me.Count - 1)
        For j As Integer = 1 To Me.Count
            Dim aKey As String = "qtbCode" & j.ToString
            If Me.Controls.ContainsKey(aKey) Then
                Dim aTextBox As QSSTextBox = Me.Controls.Item(aKey)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    retval(j - 1) = FormatNumericTextBox(aTextBox)
                Else
                    retval(j - 1) = GetFixedLengthString(aTextBox.Text, Me.CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
        Return retval
    End Function
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode10.KeyPress, qtbCode9.KeyPress, qtbCode8.KeyPress, qtbCode7.KeyPress, qtbCode6.KeyPress, qtbCode5.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, qtbCode2.KeyPress, qtbCode1.KeyPress
        ' For any code type other than Alphanumeric, characters outside '0' to '9' (codes 48 to
        ' 57) are swallowed. Backspace (code 8) is then allowed back in so the user can still
        ' delete.
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If
    End Sub
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode10.Enter, qtbCode9.Enter, qtbCode8.Enter, qtbCode7.Enter, qtbCode6.Enter, qtbCode5.Enter, qtbCode4.Enter, qtbCode3.Enter, qtbCode2.Enter, qtbCode1.Enter
        Dim aTextBox As QSSTextBox = TryCast(sender, QSSTextBox)
        ' Selecting the whole contents on entry means typing replaces the existing part instead of
        ' appending to it.
        If Not aTextBox Is Nothing Then aTextBox.SelectAll()
    End Sub
    ''' <summary>
    ''' A new dialog is assigned here on each button click. WithEvents connects the ReturnData and
    ''' SetupData handlers below to whichever instance is current.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' The initial value of 10 matches the DefaultValue attribute on Count.
    ''' </summary>
    Private _Count As Integer = 10
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        ' Boxes are not cleared first, so boxes past s.Length keep their previous text. A Nothing
        ' array leaves every box untouched.
        If s Is Nothing Then Exit Sub
        For i As Integer = 0 To s.Length - 1
            Dim aKey As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(aKey) Then
                Dim aTextBox As QSSTextBox = Me.Controls.Item(aKey)
                aTextBox.Text = s(i)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    FormatNumericTextBox(aTextBox)
                End If
            End If
        Next
    End Sub
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ' The ByRef array and itemCount are sized to Count and filled the same way as GetValues,
        ' so the selector receives the current entries in their formatted or padded form.
        ReDim s(Me.Count - 1)
        itemCount = Me.Count
        For i As Integer = 1 To Me.Count
            Dim aKey As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(aKey) Then
                Dim aTextBox As QSSTextBox = Me.Controls.Item(aKey)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(aTextBox)
                Else
                    s(i - 1) = GetFixedLengthString(aTextBox.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub
    Private Sub ucJobCategory_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' If the icon lookup fails, the exception skips the next line, so the button keeps its
            ' designer caption instead of showing a blank face.
            Me.btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            Me.btnPayCodeSelections.Text = ""
        Catch ex As Exception
        End Try
    End Sub
    Public Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return Me._currCodeDef
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            Me._currCodeDef = value
            ' Setting the definition immediately reapplies alignment and maximum length to the
            ' boxes.
            EnforceDataDefinition(value)
        End Set
    End Property
    Public Property CurrDataTable As DataTable
        Get
            Return Me._currDataTable
        End Get
        Set(value As DataTable)
            Me._currDataTable = value
        End Set
    End Property
    Public Property CurrSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return Me._currSelectionType
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            Me._currSelectionType = value
            ' Changing the selection type immediately relays out the boxes and labels.
            ChangeSelectionType(value)
        End Set
    End Property
    Private _currDataTable As DataTable
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    ''' <summary>
    ''' All ten boxes, hidden ones included, get left alignment for alphanumeric codes and right
    ''' alignment otherwise, with MaxLength equal to the definition's Length. Errors are swallowed.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For j As Integer = 1 To 10
                Dim aKey As String = "qtbCode" & j.ToString
                If Me.Controls.ContainsKey(aKey) Then
                    Dim aTextBox As QSSTextBox = Me.Controls.Item(aKey)
                    aTextBox.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    aTextBox.ContentSpec = TELTANORTextSpec.NoSpec
                    aTextBox.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This is called directly from the button click rather than wired to an event. It touches only
    ''' the visible boxes 1 to Count, and only for numeric codes.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For i As Integer = 1 To Me.Count
            Dim aKey As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(aKey) Then
                Dim aTextBox As QSSTextBox = Me.Controls.Item(aKey)
                FormatNumericTextBox(aTextBox)
            End If
        Next
    End Sub
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode10.Validated, qtbCode9.Validated, qtbCode8.Validated, qtbCode7.Validated, qtbCode6.Validated, qtbCode5.Validated, qtbCode4.Validated, qtbCode3.Validated, qtbCode2.Validated, qtbCode1.Validated
        On Error Resume Next
        ' Leaving a box reformats it, so a numeric entry is shown in its formatted form as soon as
        ' focus moves on.
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim atb As QSSTextBox = sender
        FormatNumericTextBox(atb)
    End Sub
    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPayCodeSelections.Click
        Try
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                ' The visible boxes are formatted before the dialog opens, so the values it reads
                ' back match what the user sees.
                FormatNumericTextBoxes(sender, e)
            End If
            ' The sort mode is converted between the two enums by its underlying value. The dialog
            ' is shown modally and disposed once it closes, and any exception is swallowed.
            _SelectorForm = New frmMasterFileSelect("useevents", "jobcat", Me.CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' In range mode the boxes form pairs (1,2), (3,4) and so on, each pair taking rangeReset = 82
    ''' pixels. Odd box j sits at 117 + ((j - 1) / 2) × 82, and even box j sits at 117 + (j / 2 - 1)
    ''' × 82 + 41, with a label at 147 + (j / 2 - 1) × 82. For example, box 3 is at 199, box 4 at
    ''' 240, and label 2 at 229. The loop starts at 2, so box 1 is never moved.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim originalSize As Size = New Size(500, 26)
            Dim rangeSize As Size = New Size(517, 26)

            Dim oneWidth As Integer = 30
            Dim spacing As Integer = oneWidth + 9
            Dim rangespacing As Integer = spacing + 2
            Dim leftStart As Integer = 117
            Dim topStart As Integer = 3

            Dim rangeX As Integer = leftStart + oneWidth
            Dim rangeY As Integer = 7
            Dim rangeReset As Integer = 2 * oneWidth + 22

            Dim aKey As String = "qtbCode"
            Dim lKey As String = "lblRange_"
            Dim lvis As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)

            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = rangeSize

                ' The loop stops at the first missing box name, so no later box is repositioned.
                For j As Integer = 2 To Me.Count
                    Dim atb As QSSTextBox = Me.Controls(aKey & j.ToString)
                    If atb Is Nothing Then Exit For

                    If (j Mod 2 = 0) Then
                        atb.Location = New Point(leftStart + ((CInt(j / 2) - 1) * (rangeReset) + rangespacing), topStart)
                        Dim alblIndex As Integer = CInt(j / 2)
                        Dim alblKey As String = lKey & alblIndex.ToString
                        Dim alb As Label = Nothing
                        ' Range labels are created only once, named lblRange_ plus the pair index
                        ' and copying lblRange's text and font. Later calls reuse them and only
                        ' change their visibility.
                        If Me.Controls.ContainsKey(alblKey) Then
                            alb = Me.Controls(alblKey)
                            alb.Visible = lvis
                            alb.BringToFront()
                        Else
                            alb = New Label
                            alb.Name = lKey & alblIndex.ToString
                            alb.Text = Me.lblRange.Text
                            alb.Font = Me.lblRange.Font
                            Me.Controls.Add(alb)
                            With alb
                                .Location = New Point(rangeX + ((rangeReset) * (alblIndex - 1)), rangeY)
                                .Visible = lvis
                                .BringToFront()
                            End With
                        End If

                    Else
                        atb.Location = New Point((leftStart + ((CInt((j - 1) / 2)) * (rangeReset))), topStart)
                    End If
                    atb.BringToFront()
                Next
            Else
                For j As Integer = 2 To Me.Count
                    Dim atb As QSSTextBox = Me.Controls(aKey & j.ToString)
                    If atb Is Nothing Then Exit For
                    ' In single mode the boxes are spaced 39 pixels apart at 117 + (j - 1) × 39.
                    ' For example, box 2 is at 156 and box 10 at 468. Labels created in range mode
                    ' are hidden, not removed.
                    atb.Location = New Point(leftStart + ((j - 1) * spacing), topStart)
                    If (j Mod 2 = 0) Then
                        Dim alblIndex As Integer = CInt(j / 2)
                        Dim alblKey As String = lKey & alblIndex.ToString
                        If Me.Controls.ContainsKey(alblKey) Then
                            Dim alb As Label = Me.Controls(alblKey)
                            alb.Visible = lvis
                        End If
                    End If

                Next

                Me.Size = originalSize
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The sort mode is only stored here. It is read when the selector dialog is created on a
    ''' button click.
    ''' </summary>
    Public Property CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
End Class
