' A user control that holds up to ten code text boxes, qtbCode1 to qtbCode10, and finds each one
' by name in its Controls collection rather than through the designer fields. CurrCodeDef sets how
' the boxes behave: their alignment, maximum length, which keys they accept and whether they get
' numeric formatting. CurrSelectionType lays the boxes out either in a single row or as from/to
' pairs with range labels between them. Values come in through SetValues or the selector dialog's
' ReturnData event and go out through GetValues or the SetupData event, and both outgoing paths
' format each entry in the same way. Count and ChangeSelectionType both set the control's width,
' so whichever runs last decides it.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Public Class ucEmpTypes

    ''' <summary>
    ''' Declared WithEvents so that the ReturnData and SetupData handlers below bind to it; a new
    ''' dialog is assigned here each time the selector button is clicked.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Raised only after the selector dialog has written its returned codes into the boxes; typing
    ''' and SetValues do not raise it.
    ''' </summary>
    Public Event DataChanged(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Number of active code boxes, kept between 1 and 10 by the setter.
    ''' </summary>
    Private _Count As Integer = 10
    <System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(10), System.ComponentModel.Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            ' The width is cut back to the right edge of the last active box plus one pixel; for
            ' example, Count = 3 gives Width = qtbCode3.Left + qtbCode3.Width + 1.
            _Count = value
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
                    ' A value of zero, a negative value or anything above 10 is stored as 10, but
                    ' the width is left as it was.
                    _Count = 10 ' over check - assume 10
            End Select

            'turn on all qtbCode control under the given number
            On Error Resume Next
            If value <= 0 OrElse value > 10 Then _Count = 10
            ' Shows boxes 1 through _Count, and the second loop hides the rest; for example, Count
            ' = 4 leaves boxes 1 to 4 visible and 5 to 10 hidden.
            For i As Integer = 1 To _Count
                Dim ControlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ControlName) Then
                    Dim codeBox As TELTANORTextBox = Me.Controls.Item(ControlName)
                    codeBox.Visible = True
                End If
            Next
            ' With all ten boxes active there is nothing left to hide.
            If _Count = 10 Then Exit Property
            For i As Integer = _Count + 1 To 10
                Dim ControlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ControlName) Then
                    Dim codeBox As TELTANORTextBox = Me.Controls.Item(ControlName)
                    codeBox.Visible = False
                End If
            Next
        End Set

    End Property
    ''' <summary>
    ''' Clears all ten boxes whatever Count is, so hidden boxes are emptied too.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim temp(Count - 1) As String
        For i As Integer = 1 To 10
            Dim ControlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ControlName) Then
                Dim codeBox As TELTANORTextBox = Me.Controls.Item(ControlName)
                codeBox.Clear()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears every box first, so boxes past the end of values end up blank; values(0) goes into
    ''' qtbCode1, and entries beyond the tenth find no control and are skipped.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        Me.ClearField()
        If values IsNot Nothing Then
            ' Count is not checked here, so hidden boxes can receive text; any exception stops the
            ' fill partway without being reported.
            Try
                For i As Integer = 1 To values.Length
                    Dim ControlName As String = "qtbCode" & i.ToString
                    If Me.Controls.ContainsKey(ControlName) Then
                        Dim codeBox As TELTANORTextBox = Me.Controls.Item(ControlName)
                        codeBox.Text = values(i - 1)
                        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(codeBox)
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns exactly Count entries, with index i - 1 taken from qtbCodei; an entry stays Nothing
    ''' if its box cannot be found or a line fails under On Error Resume Next.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim retvalue(Me.Count - 1) As String
        For i As Integer = 1 To Me.Count
            Dim ControlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ControlName) Then
                Dim codeBox As TELTANORTextBox = Me.Controls.Item(ControlName)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    retvalue(i - 1) = FormatNumericTextBox(codeBox)
                Else
                    ' Non-numeric codes are padded with spaces to the defined code length, which
                    ' is the same length EnforceDataDefinition sets as MaxLength.
                    retvalue(i - 1) = GetFixedLengthString(codeBox.Text, Me.CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
        Return retvalue
    End Function

    ''' <summary>
    ''' For any type other than Alphanumeric, only the digits 0 to 9 (character codes 48 to 57) and
    ''' backspace get through; for example, 'A' (65) is swallowed.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        'currCodeDef has the needed information
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
            ' Backspace (8) falls outside the digit range and was rejected by the line above, so
            ' it is let through again here.
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If
    End Sub
    ''' <summary>
    ''' Selecting all the text on entry means typing replaces the existing code instead of adding to
    ''' it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim txtbox As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If txtbox IsNot Nothing Then txtbox.SelectAll()
    End Sub

    ''' <summary>
    ''' Called while the selector dialog is open; s(0) goes into qtbCode1, and so on, without regard
    ''' to Count. DataChanged is raised unless s is Nothing.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s As String()) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For i As Integer = 0 To s.Length - 1
            Dim ControlName As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(ControlName) Then
                Dim codeBox As TELTANORTextBox = Me.Controls.Item(ControlName)
                codeBox.Text = s(i)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(codeBox)
            End If
        Next
        RaiseEvent DataChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Hands the dialog the current codes through ByRef parameters, sized to Count and formatted
    ''' exactly as GetValues formats them.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Me.Count - 1)
        itemCount = Me.Count
        For i As Integer = 1 To Me.Count
            Dim ControlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ControlName) Then
                Dim codeBox As TELTANORTextBox = Me.Controls.Item(ControlName)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(codeBox)
                Else
                    s(i - 1) = GetFixedLengthString(codeBox.Text, Me.CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' If the icon cannot be loaded, the button keeps its designer image and text.
    ''' </summary>
    Private Sub ucEmpTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Setting CurrCodeDef applies its type and length to all ten boxes at once; nearly every
    ''' handler then reads its Type.
    ''' </summary>
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return Me._currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            Me._currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property

    ''' <summary>
    ''' Passed to the selector dialog as the data it lists.
    ''' </summary>
    Private _currDataTable As DataTable
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return Me._currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            ' Setting this also moves the boxes and shows or hides the range labels straight away.
            Me._currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' used to set the property of the number of qtbCode associated to the value of thecontrol
    ''' </summary>
    ''' <param name="def">The value from the master file dictionary with one pas per code</param>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i As Integer = 1 To 10
                Dim ControlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ControlName) Then
                    Dim codeBox As TELTANORTextBox = Me.Controls.Item(ControlName)
                    ' Alphanumeric codes are left-aligned and every other type is right-aligned.
                    codeBox.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, _
                                              HorizontalAlignment.Left, HorizontalAlignment.Right)
                    codeBox.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, _
                                              TELTANOREnumerations.TELTANORTextSpec.Normal, TELTANOREnumerations.TELTANORTextSpec.Normal)
                    codeBox.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Has an event-handler signature but is called directly from the button click; it formats only
    ''' the first Count boxes, and only for Numeric codes.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For i As Integer = 1 To Me.Count
            Dim ControlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ControlName) Then
                Dim codeBox As TELTANORTextBox = Me.Controls.Item(ControlName)
                FormatNumericTextBox(codeBox)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reformats a numeric box once it passes validation, typically when focus leaves it.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim control As TELTANORTextBox = CType(sender, TELTANORTextBox)
        FormatNumericTextBox(control)

    End Sub


    ''' <summary>
    ''' The dialog is modal, so SetupData and ReturnData both fire during ShowDialog, before Dispose
    ''' runs; the field keeps pointing at the disposed dialog until the next click.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBoxes(sender, e)
            _SelectorForm = New frmMasterFileSelect("useevents", "EmpType", CurrDataTable, False, CurrSortMode)
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' forces the control to ajust visible to either one (frmEmployeeAdvancedSeach) or range
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            ' Worked layout figures: NormStepper = 37, StartTextBoxSize = 39, RangeTextBoxLeftLoc
            ' = 145 and RangeStepper = 78.
            Dim theSmallSize As New Size(479, 26)
            Dim theBigSize As New Size(524, 26)
            Dim NormTextBoxSize As Integer = 28
            Dim NormStepper As Integer = NormTextBoxSize + 9
            Dim StartTextBoxSize As Integer = NormStepper + 2
            Dim FirstTextBoxLeftLoc As Integer = 117
            Dim TextBoxTopPos As Integer = 3
            Dim RangeTextBoxLeftLoc As Integer = FirstTextBoxLeftLoc + NormTextBoxSize
            Dim RangeLabelTextBoxTopLoc As Integer = 7
            Dim RangeStepper As Integer = 2 * NormTextBoxSize + 22

            Dim TELTANORTextBoxname As String = "qtbCode"
            Dim lblRangename As String = "lblRange_"
            ' Range labels are visible only in Range mode; in single mode the same flag hides
            ' them.
            Dim visible As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                ' qtbCode1 is never moved by either branch, so it is assumed to sit at x = 117.
                ' Each loop stops at the first box name that is missing.
                Me.Size = theBigSize
                For i As Integer = 2 To 10
                    Dim codeBox As TELTANORTextBox = Me.Controls(TELTANORTextBoxname & i.ToString)
                    If codeBox Is Nothing Then
                        Exit For
                    Else

                        If i Mod 2 = 0 Then
                            ' Even boxes are the upper bound of a pair; for example, qtbCode2 goes
                            ' to 117 + 0 + 39 = 156 and qtbCode4 to 117 + 78 + 39 = 234.
                            codeBox.Location = New Point(FirstTextBoxLeftLoc + ((CInt(i / 2) - 1) * RangeStepper + StartTextBoxSize), TextBoxTopPos)
                            Dim labelnumber As Integer = CInt(i / 2)
                            Dim labelname As String = lblRangename & labelnumber.ToString
                            Dim templb As Label = Nothing
                            ' Label n sits at 145 + 78 × (n - 1), in the gap between a pair; label
                            ' 1 at 145 begins where qtbCode1 ends (117 + 28) and stops before
                            ' qtbCode2 at 156.
                            If Me.Controls.ContainsKey(labelname) Then
                                templb = Me.Controls(labelname)
                                templb.Visible = visible
                                templb.BringToFront()
                            Else
                                ' Range labels are created the first time they are needed, copying
                                ' lblRange's text and font and named lblRange_1 to lblRange_5, so
                                ' later calls reuse them.
                                templb = New Label
                                templb.Name = labelname
                                templb.Text = Me.lblRange.Text
                                templb.Font = Me.lblRange.Font
                                Me.Controls.Add(templb)
                                With templb
                                    .Location = New Point(RangeTextBoxLeftLoc + RangeStepper * (labelnumber - 1), RangeLabelTextBoxTopLoc)
                                    .Visible = visible
                                    .BringToFront()
                                End With
                            End If
                        Else
                            ' Odd boxes start each pair; for example, qtbCode3 goes to 117 + 1 ×
                            ' 78 = 195 and qtbCode5 to 273.
                            codeBox.Location = New Point(FirstTextBoxLeftLoc + CInt((i - 1) / 2) * RangeStepper, TextBoxTopPos)
                        End If
                        codeBox.BringToFront()
                    End If
                Next
            Else
                For i As Integer = 2 To 10
                    Dim codeBox As TELTANORTextBox = Me.Controls(TELTANORTextBoxname & i.ToString)
                    If codeBox Is Nothing Then
                        Exit For
                    Else
                        ' Single mode places the boxes 37 pixels apart, so qtbCode2 is at 154 and
                        ' qtbCode10 at 450.
                        codeBox.Location = New Point(FirstTextBoxLeftLoc + (i - 1) * NormStepper, TextBoxTopPos)
                        If i Mod 2 = 0 Then
                            Dim labelnumber As Integer = CInt(i / 2)
                            Dim labelname As String = lblRangename & labelnumber.ToString
                            If Me.Controls.ContainsKey(labelname) Then
                                Dim templb As Label = Me.Controls(labelname)
                                templb.Visible = visible
                            End If
                        End If
                    End If
                Next
                ' This fixed size overrides any width that the Count setter chose earlier.
                Me.Size = theSmallSize
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passed to the selector dialog together with CurrDataTable.
    ''' </summary>
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property

    ''' <summary>
    ''' Clears every box once the designer has created them, so the control starts out empty.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        On Error Resume Next
        Me.ClearField()
    End Sub

End Class
