' A user control that shows up to ten code boxes, qtbCode1 through qtbCode10, for entering or
' picking codes. Every routine finds its boxes by joining "qtbCode" and an index and looking that
' name up in the control collection, so a renamed box is silently skipped. CurrCodeDef sets
' whether entries are numeric or alphanumeric, their alignment and their maximum length. Count
' limits how many boxes are shown, read and handed to the selector. CurrSelectionType arranges the
' boxes in one row or in from-to pairs with range labels, and the selector button opens a modal
' frmMasterFileSelect whose SetupData and ReturnData events copy entries out and back in.
Imports TELTANORSystem.TELTANORNetBase
Imports System.ComponentModel

Public Class ucTerminationReason
    '//if you change this control to something else, change the TextBox names to ControlNames
    '//make sure the base validator returns the control as a TextBox or else you will lose validation
    '//if you are not inheriting a ValidControl like ucGenericTextBox or ucGenericComboBox as pay code is
    '//then change to the non-input Control name and change the namespace to TELTANORSystem.GUI.Controls
    '//make sure you populate the cboclientCodes in the parent control

    Private _Count As Integer = 10

    Public Sub New()

        ' This call is required by  the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' ClearField must run after InitializeComponent because it finds the boxes by name, and
        ' they exist only once the designer has added them; any error here is passed over.
        ClearField()
    End Sub

    <Browsable(True), System.ComponentModel.DefaultValue(10)> _
    <System.ComponentModel.Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value
            'reset size to 10' cover corner cases only reset as need.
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
            'then expand or shrink as necessary.
            On Error Resume Next
            ' Repeats the range check from Case Else so that _Count is certainly between 1 and 10
            ' before the loops below use it as their bound.
            If value <= 0 OrElse value > 10 Then
                _Count = 10
            End If
            'if you change this control to something else, change the TextBox names
            For i As Integer = 1 To _Count
                Dim cntrlName As String = "qtbCode" & i.ToString()
                If Not MyBase.Controls.ContainsKey(cntrlName) Then Continue For
                Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox ' TELTANORTextBox
                tb = DirectCast(MyBase.Controls.Item(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                tb.Visible = True
            Next
            ' With all ten boxes shown there is nothing to hide, so the setter ends here.
            If _Count = 10 Then Exit Property
            For i As Integer = _Count + 1 To 10
                Dim cntrlName As String = "qtbCode" & i.ToString()
                If Not MyBase.Controls.ContainsKey(cntrlName) Then Continue For
                Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
                tb = DirectCast(MyBase.Controls.Item(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                tb.Visible = False
            Next
        End Set
    End Property

    ''' <summary>
    ''' Empties all ten boxes whatever Count is, so a hidden box keeps no old text that a later
    ''' larger Count would reveal.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim values(Count - 1) As String
        'if you change this control to something else, change the TextBox names
        For i As Integer = 1 To 10
            Dim cntrlName As String = "qtbCode" & i.ToString()
            If Not MyBase.Controls.ContainsKey(cntrlName) Then Continue For
            Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
            tb = DirectCast(MyBase.Controls.Item(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
            tb.Clear()
        Next
    End Sub

    ''' <summary>
    ''' Clears every box first, then fills the boxes in order from the array. Entries past the tenth
    ''' find no box and are skipped, and boxes past the end of the array stay empty. Numeric codes
    ''' are reformatted as each box is filled. Any exception stops the filling of the remaining
    ''' boxes and is swallowed.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If values Is Nothing Then Exit Sub
        Try
            Dim c As Integer = values.Length
            'if you change this control to something else, change the TextBox names
            For i As Integer = 1 To c
                Dim cntrlName As String = "qtbCode" & i.ToString()
                If Not MyBase.Controls.ContainsKey(cntrlName) Then Continue For
                Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
                tb = DirectCast(MyBase.Controls.Item(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                tb.Text = values(i - 1)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    FormatNumericTextBox(tb)
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns exactly Count entries, one per shown box, and ignores hidden boxes. Numeric codes
    ''' take FormatNumericTextBox's return value. Other codes are brought to CurrCodeDef.Length with
    ''' a space fill. Errors are skipped one statement at a time, which can leave an entry as
    ''' Nothing.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()

        On Error Resume Next
        Dim values(Count - 1) As String
        'if you change this control to something else, change the TextBox names
        For i As Integer = 1 To Count
            Dim cntrlName As String = "qtbCode" & i.ToString()
            If Not MyBase.Controls.ContainsKey(cntrlName) Then Continue For
            Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
            tb = DirectCast(MyBase.Controls.Item(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                values(i - 1) = FormatNumericTextBox(tb)
            Else
                values(i - 1) = CoreRoutines.GetFixedLengthString(tb.Text, Me.CurrCodeDef.Length, " "c, True)
            End If
        Next
        Return values
    End Function


    ''' <summary>
    ''' For any code type other than Alphanumeric, only character codes 48 to 57, the digits 0-9,
    ''' get through. Code 8, backspace, is let through afterwards so the user can still delete.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode10.KeyPress, qtbCode9.KeyPress, qtbCode8.KeyPress, qtbCode7.KeyPress, qtbCode6.KeyPress, qtbCode5.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, qtbCode2.KeyPress, qtbCode1.KeyPress
        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub

        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 8 Then e.Handled = False
    End Sub


    ''' <summary>
    ''' Selecting all the text on entry means a typed code replaces the previous one instead of
    ''' being appended to it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
        tb = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If tb IsNot Nothing Then tb.SelectAll()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the two handlers below receive the dialog's events; a new dialog is
    ''' created on each button click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Writes the dialog's codes into boxes 1, 2, ... in order without checking Count, so a longer
    ''' result can fill hidden boxes; entries past the tenth have no box and are dropped.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub

        For i As Integer = 0 To s.Length - 1
            Dim cntrlName As String = "qtbCode" & (i + 1).ToString()
            If Not MyBase.Controls.ContainsKey(cntrlName) Then Continue For
            Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox 'TELTANORTextBox
            tb = DirectCast(MyBase.Controls.Item(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
            tb.Text = s(i)
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(tb)
        Next
    End Sub

    ''' <summary>
    ''' Hands the dialog the current entries: s is resized to Count, itemCount is set to Count, and
    ''' s is filled the same way GetValues fills its array.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count
        For i As Integer = 1 To Count
            Dim cntrlName As String = "qtbCode" & i.ToString()
            If Not MyBase.Controls.ContainsKey(cntrlName) Then Continue For
            Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
            tb = DirectCast(MyBase.Controls.Item(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                s(i - 1) = FormatNumericTextBox(tb)
            Else
                s(i - 1) = CoreRoutines.GetFixedLengthString(tb.Text, Me.CurrCodeDef.Length, " "c, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the button caption with an icon. If the icon cannot be loaded, the exception is
    ''' swallowed before Text is cleared, so the button keeps its designer caption.
    ''' </summary>
    Private Sub ucTerminationReason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    ''' <summary>
    ''' Setting the definition at once reapplies alignment, content spec and MaxLength to all ten
    ''' boxes; text already in them is not reformatted here.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal Value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = Value
            EnforceDataDefinition(Value)
        End Set
    End Property
    Private _currDataTable As DataTable
    ''' <summary>
    ''' Passed unchanged to the selector dialog's constructor each time the button is clicked.
    ''' </summary>
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal Value As DataTable)
            _currDataTable = Value
        End Set
    End Property
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Setting the selection type lays the boxes out again at once; Range gives the paired layout
    ''' and any other value the single row.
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

    ''' <summary>
    ''' Alphanumeric codes are left-aligned and others right-aligned, and MaxLength takes the
    ''' definition's Length so typing cannot exceed it. All ten boxes are set, hidden ones included.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            'if you change this control to something else, change the TextBox names
            For i As Integer = 1 To 10
                Dim cntrlName As String = "qtbCode" & i.ToString()
                If Not MyBase.Controls.ContainsKey(cntrlName) Then Continue For
                Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox 'TELTANORTextBox
                tb = DirectCast(MyBase.Controls.Item(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                tb.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                tb.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanum, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanum)
                tb.MaxLength = def.Length
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Formats each shown box as a numeric code, and does nothing when the definition is not
    ''' numeric. It takes event-handler arguments but is called directly from the selector button.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For i As Integer = 1 To Count
            Dim cntrlName As String = "qtbCode" & i.ToString()
            If Not MyBase.Controls.ContainsKey(cntrlName) Then Continue For
            Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox 'TELTANORTextBox
            tb = DirectCast(MyBase.Controls.Item(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
            FormatNumericTextBox(tb)
        Next
    End Sub

    ''' <summary>
    ''' Reformats a numeric code after the user leaves a box and validation has passed.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
        tb = DirectCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        FormatNumericTextBox(tb)
    End Sub

    ''' <summary>
    ''' Typed numeric codes are formatted before the dialog is built, so SetupData hands it
    ''' formatted values. ShowDialog blocks until the dialog closes, and the dialog is then
    ''' disposed. Any failure is swallowed.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If
            ' CurrSortMode is converted to the dialog's own SortMode enum with CType, which keeps
            ' the underlying number, so the two enums must keep matching values.
            _SelectorForm = New frmMasterFileSelect("useevents", "terminationreason", Me.CurrDataTable, False, CType(Me.CurrSortMode, frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            ' Box 1 is never moved; boxes 2-10 are placed relative to boxLeft 117 and boxTop 3.
            Dim singleboxSize As New System.Drawing.Size(479, 26)
            Dim rangeboxSize As New System.Drawing.Size(524, 26)
            Dim boxWidth As Integer = 28
            Dim boxIncr As Integer = boxWidth + 9 '37
            Dim rbIncr As Integer = boxIncr + 2 '39
            Dim boxLeft As Integer = 117
            Dim boxTop As Integer = 3
            Dim rangeboxLeft As Integer = boxLeft + boxWidth '145
            Dim rangeboxTop As Integer = 7
            Dim rangeboxIncr As Integer = 2 * boxWidth + 22 '78

            Dim baseName As String = "qtbCode"
            Dim rangelblbaseName As String = "lblRange_"

            ' The range layout pairs the boxes as from-to. Odd boxes start a pair every 78 pixels,
            ' even boxes sit 39 pixels after their partner, and label lblRange_n sits between
            ' them. Tracing it: box 2 lands at 117+39=156, box 3 at 117+78=195, box 4 at 234, box
            ' 5 at 273. Label 1 goes to 145 and label 2 to 223, both at top 7.
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                'change size and displayLocation when selType == Range
                Me.Size = rangeboxSize
                For i As Integer = 2 To 10
                    Dim cntrlName As String = baseName & i.ToString()
                    Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
                    tb = DirectCast(MyBase.Controls(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ' The string indexer returns Nothing for a missing name, so the layout ends at
                    ' the first absent box.
                    If tb Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        tb.Location = New System.Drawing.Point(boxLeft + ((CInt(i / 2) - 1) * rangeboxIncr + rbIncr), boxTop)
                        Dim lbl_index As Integer = CInt(i / 2)
                        Dim rnglbl_base As String = rangelblbaseName & lbl_index.ToString()
                        Dim rnglbl As System.Windows.Forms.Label = Nothing
                        ' Labels are created on first use and reused after that, so switching back
                        ' and forth adds no duplicates; new ones copy their text and font from the
                        ' designer's lblRange.
                        If (MyBase.Controls.ContainsKey(rnglbl_base)) Then
                            rnglbl = DirectCast(MyBase.Controls(rnglbl_base), System.Windows.Forms.Label)
                            rnglbl.Visible = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
                            rnglbl.BringToFront()
                        Else
                            'create a new range label and add it to Controls
                            rnglbl = New System.Windows.Forms.Label()
                            rnglbl.Name = rnglbl_base
                            rnglbl.Text = Me.lblRange.Text
                            rnglbl.Font = Me.lblRange.Font
                            MyBase.Controls.Add(rnglbl)
                            With rnglbl
                                .Location = New System.Drawing.Point(rangeboxLeft + (rangeboxIncr * (lbl_index - 1)), rangeboxTop)
                                .Visible = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
                                .BringToFront()
                            End With
                        End If
                    Else
                        tb.Location = New System.Drawing.Point(boxLeft + CInt((i - 1) / 2) * rangeboxIncr, boxTop)
                    End If
                    ' Brings the box above any range label that may overlap it.
                    tb.BringToFront()
                Next
            Else
                'change displayLocation when selType == multiselect
                For i As Integer = 2 To 10
                    Dim cntrlName As String = baseName & i.ToString()
                    Dim tb As TELTANORSystem.GUI.Controls.TELTANORTextBox
                    tb = DirectCast(MyBase.Controls(cntrlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If tb Is Nothing Then Exit For
                    ' The single-row layout places boxes 37 pixels apart. For example, box 2 goes
                    ' to 154 and box 10 to 117+9*37=450.
                    tb.Location = New System.Drawing.Point(boxLeft + ((i - 1) * boxIncr), boxTop)
                    If i Mod 2 = 0 Then
                        Dim lbl_index As Integer = CInt(i / 2)
                        Dim rnglbl_base As String = rangelblbaseName & lbl_index.ToString()
                        ' Range labels made earlier are hidden here rather than removed, ready for
                        ' a switch back to Range.
                        If MyBase.Controls.ContainsKey(rnglbl_base) Then
                            Dim rnglbl As System.Windows.Forms.Label = DirectCast(MyBase.Controls(rnglbl_base), System.Windows.Forms.Label)
                            rnglbl.Visible = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
                        End If
                    End If
                Next
                ' The size is set after the boxes are moved back, shrinking the control to 479
                ' wide.
                Me.Size = singleboxSize
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private _currSortMode As  _
        frmEmployeeAdvancedSearchEx.MasterfileSortMode
    ''' <summary>
    ''' Stored only to be passed on to the selector dialog when it is created.
    ''' </summary>
    Public Property CurrSortMode() As  _
        FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal Value As  _
            FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = Value
        End Set
    End Property

End Class
