' Lets a user enter up to ten pay-schedule codes in a row of text boxes, either by typing or by
' picking them in a frmMasterFileSelect dialog. Count decides how many leading boxes are shown and
' read back, CurrCodeDef decides alignment, maximum length and whether only digits may be typed,
' and CurrSelectionType rearranges the boxes into from/to pairs with range labels. Values come in
' through SetValues or the dialog's ReturnData event and go out through GetValues or its SetupData
' event, with numeric codes formatted by FormatNumericTextBox and others fixed to the code length.
' Every routine finds the boxes by name ("qtbCode" plus 1 to 10) in Me.Controls, so a renamed box
' is skipped by all of them.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI.Controls
Public Class ucPaySchedule

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ClearField()
    End Sub

    ''' <summary>
    ''' Count is the number of leading boxes in use. Setting it resizes the control so its right
    ''' edge sits one pixel past the last used box, shows boxes 1 to Count and hides the rest; for
    ''' example Count = 3 shows qtbCode1 to qtbCode3, hides qtbCode4 to qtbCode10 and sets Width to
    ''' qtbCode3.Left + qtbCode3.Width + 1.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Custom")>
    <System.ComponentModel.DefaultValue(10)>
    Public Property Count() As Integer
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
                ' A value outside 1 to 10 falls back to 10 but leaves Width unchanged, since no
                ' branch sets it.
                Case Else
                    _Count = 10
            End Select
            On Error Resume Next
            If value <= 0 OrElse value > 10 Then _Count = 10
            For i As Integer = 1 To _Count
                Dim strCtlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(strCtlName) Then
                    Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(strCtlName)
                    txt.Visible = True
                End If
            Next
            ' With all ten in use there is nothing to hide.
            If _Count = 10 Then Exit Property
            For i As Integer = _Count + 1 To 10
                Dim strCtlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(strCtlName) Then
                    Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(strCtlName)
                    txt.Visible = False
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Clears all ten boxes regardless of Count, so hidden boxes keep no stale text.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim strResults(Count - 1) As String

        For i As Integer = 1 To 10
            Dim strCtlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(strCtlName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(strCtlName)
                txt.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clearing first means boxes past the end of values end up empty. values(0) goes to qtbCode1
    ''' and so on; entries past the tenth find no box and are skipped, and Count is not consulted,
    ''' so hidden boxes can be filled. An exception ends the loop and is swallowed, keeping the
    ''' boxes filled so far.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()

        If values Is Nothing Then Exit Sub
        Try
            For i As Integer = 1 To values.Length
                Dim strCtlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(strCtlName) Then
                    Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(strCtlName)
                    txt.Text = values(i - 1)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        FormatNumericTextBox(txt)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns exactly Count entries read from qtbCode1 onward; an entry whose box is missing stays
    ''' Nothing.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim strResults(Count - 1) As String

        For i As Integer = 1 To Count
            Dim strCtlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(strCtlName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(strCtlName)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    strResults(i - 1) = FormatNumericTextBox(txt)
                Else
                    ' Non-numeric codes are passed through GetFixedLengthString with
                    ' CurrCodeDef.Length and a space fill character.
                    strResults(i - 1) = GetFixedLengthString(txt.Text, CurrCodeDef.Length, " ", True)
                End If
            End If
        Next

        Return strResults
    End Function

    ''' <summary>
    ''' For any code type other than Alphanumeric, only digits and backspace reach the box; every
    ''' other key is marked Handled.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode9.KeyPress, qtbCode8.KeyPress, qtbCode7.KeyPress, qtbCode6.KeyPress, qtbCode5.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, qtbCode2.KeyPress, qtbCode1.KeyPress, qtbCode10.KeyPress
        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub
        If Asc(e.KeyChar) < Asc("0") Or Asc(e.KeyChar) > Asc("9") Then
            'CANCELS the character
            e.Handled = True
        End If

        ' Backspace (character code 8) lies below "0", so the test above cancels it; this
        ' re-allows it.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Selecting all on entry lets a typed code replace the old one.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim tb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If tb IsNot Nothing Then tb.SelectAll()
    End Sub

#Region "Events"
    ''' <summary>
    ''' Declared WithEvents so the dialog's ReturnData and SetupData events reach the handlers
    ''' below; a new dialog is assigned on each button click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' The default of 10 matches the DefaultValue(10) on Count.
    ''' </summary>
    Private _Count As Integer = 10

    ''' <summary>
    ''' Writes s(0) into qtbCode1 and onward, not limited by Count and without clearing boxes past
    ''' s.Length; a Nothing array changes nothing.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For i As Integer = 0 To s.Length - 1
            Dim strCtlName As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(strCtlName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(strCtlName)
                txt.Text = s(i)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    FormatNumericTextBox(txt)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands the dialog the current codes: s is replaced by an array of Count entries and itemCount
    ''' is set to Count, each entry built the same way as in GetValues, so Count = 4 yields four
    ''' entries.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count

        For i As Integer = 1 To Count
            Dim strCtlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(strCtlName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(strCtlName)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(txt)
                Else
                    s(i - 1) = GetFixedLengthString(txt.Text, CurrCodeDef.Length, " ", True)
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Any failure loading the icon leaves the button as designed.
    ''' </summary>
    Private Sub ucPaySchedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Setting this reapplies alignment and MaxLength to all ten boxes at once; the key filter,
    ''' Validated handler and value routines read it on each use, so it should be set before values
    ''' are typed or read.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property

    Private _currDataTable As DataTable
    ''' <summary>
    ''' Only stored; each button click passes it to the selector dialog.
    ''' </summary>
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Setting this re-lays the boxes immediately. It sets Me.Size while Count sets Me.Width, so
    ''' whichever is set last decides the width.
    ''' </summary>
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value

            ChangeSelectionType(value)
        End Set
    End Property

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef

    ''' <summary>
    ''' Alphanumeric codes align left and all others right. ContentSpec is Any in both cases, so
    ''' digit filtering rests on NumericKeyPressCheck. An exception is swallowed and leaves the
    ''' remaining boxes unchanged.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i As Integer = 1 To 10
                Dim strCtlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(strCtlName) Then
                    Dim qtb As TELTANORTextBox = Me.Controls.Item(strCtlName)
                    qtb.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    qtb.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.Any, TELTANOREnumerations.TELTANORTextSpec.Any)
                    qtb.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Formats only the first Count boxes and only for Numeric codes; the button click calls it
    ''' directly before opening the dialog.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        For i As Integer = 1 To Count
            Dim strCtlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(strCtlName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(strCtlName)
                FormatNumericTextBox(txt)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reformats a numeric box as soon as focus leaves it and validation passes.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated, qtbCode1.Validated
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        Dim txt As TELTANORTextBox = sender
        FormatNumericTextBox(txt)
    End Sub

    ''' <summary>
    ''' Numeric boxes are formatted first, then a new dialog is built with CurrDataTable and
    ''' CurrSortMode and shown modally; Finally disposes it even if ShowDialog throws, and the outer
    ''' Catch swallows any error.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If
            _SelectorForm = New frmMasterFileSelect("useevents", "payschedule",
                                                    CurrDataTable, False, CurrSortMode)
            Try
                _SelectorForm.ShowDialog()
            Finally
                _SelectorForm.Dispose()
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Range mode places boxes in from/to pairs with a label between the two; other modes space
    ''' them evenly. qtbCode1 never moves, so the loops start at 2.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim szDefault As New System.Drawing.Size(930, 26)
            Dim szRange As New System.Drawing.Size(930 + 34, 26)
            Dim single_width As Integer = 73
            Dim single_range_padding As Integer = single_width + 9
            Dim single_range_padding_adjust As Integer = single_range_padding + 2

            Dim ctrl_start_pos_x As Integer = 117
            Dim ctrl_start_pos_y As Integer = 3
            Dim lbl_start_pos_x As Integer = ctrl_start_pos_x + single_width
            Dim lbl_start_pos_y As Integer = 7

            ' rangeWidth, 73 * 2 + 22 = 168, is the step from one pair to the next.
            Dim rangeWidth As Integer = (single_width * 2) + 22

            Dim ctrl_base_name As String = "qtbCode"
            Dim lbl_base_name As String = "lblRange_"
            Dim lblVisible As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)

            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                ' Expand size
                Me.Size = szRange

                For i As Integer = 2 To Me.Count

                    Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(ctrl_base_name & (i).ToString)
                    ' Item by name returns Nothing when no such control exists, which stops the
                    ' layout at the first gap.
                    If tb Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        ' An even box is the second of its pair, e.g. i = 4 gives 117 + (2 - 1) *
                        ' 168 + 84 = 369.
                        tb.Location = New System.Drawing.Point(ctrl_start_pos_x + ((CInt(i / 2) - 1) * rangeWidth + single_range_padding_adjust),
                                                               ctrl_start_pos_y)
                        ' j numbers the pair, which names its label, e.g. i = 4 gives lblRange_2.
                        Dim j As Integer = Math.Round(i / 2)
                        Dim lbl_name As String = lbl_base_name & j.ToString
                        Dim lbl As System.Windows.Forms.Label = Nothing
                        If Me.Controls.ContainsKey(lbl_name) Then
                            lbl = Me.Controls.Item(lbl_name)
                            lbl.Visible = lblVisible : lbl.BringToFront()
                        Else
                            ' Labels are created on the first switch into Range, copying text and
                            ' font from lblRange, and are kept; later switches reuse them.
                            lbl = New System.Windows.Forms.Label
                            lbl.Name = lbl_name
                            lbl.Text = lblRange.Text
                            lbl.Font = lblRange.Font
                            Me.Controls.Add(lbl)
                            With lbl
                                ' Label j sits at 190 + 168 * (j - 1), so lblRange_1 at 190 falls
                                ' between qtbCode1 at 117 and qtbCode2 at 201.
                                .Location = New System.Drawing.Point(lbl_start_pos_x + rangeWidth * (j - 1), lbl_start_pos_y)
                                .Visible = lblVisible : .BringToFront()
                            End With
                        End If

                    Else
                        ' An odd box starts a pair, e.g. i = 3 gives 117 + 1 * 168 = 285.
                        tb.Location = New System.Drawing.Point(ctrl_start_pos_x + CInt((i - 1) / 2) * rangeWidth, ctrl_start_pos_y)
                    End If

                    tb.BringToFront()
                Next

            Else
                ' revert back size
                For i As Integer = 2 To Me.Count
                    Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(ctrl_base_name & i.ToString)
                    If tb Is Nothing Then Exit For
                    ' Even spacing of 82 pixels, e.g. qtbCode2 at 199 and qtbCode3 at 281;
                    ' lblVisible is False here, so existing labels are hidden.
                    tb.Location = New System.Drawing.Point(ctrl_start_pos_x + ((i - 1) * single_range_padding), ctrl_start_pos_y)
                    If i Mod 2 = 0 Then
                        Dim j As Integer = Math.Round(i / 2)
                        Dim lbl_name As String = lbl_base_name & j.ToString
                        If Me.Controls.ContainsKey(lbl_name) Then
                            Dim lbl As System.Windows.Forms.Label = Me.Controls.Item(lbl_name)
                            lbl.Visible = lblVisible
                        End If
                    End If
                Next
                ' The default size is restored only after the boxes have moved back.
                Me.Size = szDefault

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    ''' <summary>
    ''' Only stored; each button click passes it to the selector dialog.
    ''' </summary>
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property
End Class
