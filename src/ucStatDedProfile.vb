' A row of up to ten code text boxes, qtbCode1 to qtbCode10, for entering or picking codes either
' as a flat list or, in range mode, as pairs separated by range labels. The host sets CurrCodeDef
' to fix each box's length and alignment, CurrSelectionType to choose the layout, and Count to
' choose how many boxes show. Codes come in through SetValues or the selector dialog's ReturnData
' event, and go out through GetValues or its SetupData event. On the way, numeric codes are
' formatted with modGlobal.FormatNumericTextBox and other codes are fixed to the defined length.
' Most paths branch on CurrCodeDef.Type and swallow errors, so a failure leaves boxes partly
' updated instead of throwing.
Option Strict Off
Option Explicit On

Public Class ucStatDedProfile

#Region " Global variables "


    ''' <summary>
    ''' Code picker dialog, declared WithEvents so that its SetupData and ReturnData events reach
    ''' the handlers below while it is shown. A new instance is assigned on each button click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Number of visible code boxes, kept between 1 and 10. The Count setter stores 10 for any
    ''' other value.
    ''' </summary>
    Private _Count As Integer = 10
    ''' <summary>
    ''' Handed unchanged to the selector dialog as its data; nothing else in this control reads it.
    ''' </summary>
    Private _currDataTable As DataTable
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

#End Region

#Region " Constructor "

    ''' <summary>
    ''' The designer controls must exist before ClearField looks them up by name. Errors from
    ''' clearing are ignored so that construction goes on.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        On Error Resume Next
        ClearField()
    End Sub

#End Region

#Region " Custom properties "

    ''' <summary>
    ''' Sizes the control so its right edge sits one pixel past the last visible box, then shows
    ''' boxes 1 to Count and hides the rest. For example, Count = 3 gives Width = qtbCode3.Left +
    ''' qtbCode3.Width + 1 and hides qtbCode4 to qtbCode10. For 0, negative values or values above
    ''' 10, _Count is stored as 10 and the width is left unchanged.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(10)> _
    <System.ComponentModel.Category("Custom")> _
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
                Case Else
                    _Count = 10
            End Select
            On Error Resume Next
            ' Repeats the range check from the Select block so that _Count is 10 before the
            ' visibility loops use it.
            If value <= 0 OrElse value > 10 Then _Count = 10
            For i As Integer = 1 To _Count
                Dim ctrlname As String = String.Concat("qtbCode", i.ToString)
                If Me.Controls.ContainsKey(ctrlname) Then
                    Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlname), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ctrl.Visible = True
                End If
            Next
            ' With all ten boxes shown, there is nothing to hide.
            If _Count = 10 Then Exit Property
            For i As Integer = _Count + 1 To 10
                Dim ctrlname As String = String.Concat("qtbCode", i.ToString)
                If Me.Controls.ContainsKey(ctrlname) Then
                    Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlname), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ctrl.Visible = False
                End If
            Next
        End Set
    End Property

#End Region

#Region " Public methods "

    ''' <summary>
    ''' Empties all ten boxes, not only the visible ones, so hidden boxes do not keep old text that
    ''' would reappear if Count is raised.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim s(Count - 1) As String
        For i As Integer = 1 To 10
            Dim ctrlname As String = String.Concat("qtbCode", i.ToString)
            If Me.Controls.ContainsKey(ctrlname) Then
                Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlname), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                ctrl.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears first, then writes values(0) to qtbCode1, values(1) to qtbCode2 and so on. Entries
    ''' past the tenth find no box and are skipped, and boxes past the end of the array stay empty.
    ''' Numeric codes are reformatted after each write. Any exception ends the loop silently,
    ''' leaving the earlier boxes filled.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If values Is Nothing Then Exit Sub
        Try
            For i As Integer = 1 To values.Length
                Dim ctrlname As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctrlname) Then
                    Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlname), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    qtb.Text = values(i - 1)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        FormatNumericTextBox(qtb)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns exactly Count entries, one per visible box; text in hidden boxes is ignored. Numeric
    ''' codes come back as returned by modGlobal.FormatNumericTextBox. Other codes are passed
    ''' through GetFixedLengthString with CurrCodeDef.Length and a space fill character, so every
    ''' entry has the defined length.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim s(Count - 1) As String
        For i As Integer = 1 To Count
            Dim ctrlname As String = String.Concat("qtbCode", i.ToString)
            If Me.Controls.ContainsKey(ctrlname) Then
                Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlname), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = modGlobal.FormatNumericTextBox(ctrl)
                Else
                    s(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(ctrl.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
        Return s
    End Function

#End Region

#Region " Private and other non shared methods "

    ''' <summary>
    ''' Unless the code type is Alphanumeric, only the digits 0 to 9 (character codes 48 to 57) and
    ''' backspace (8) get through; any other key is marked handled and dropped. Backspace is
    ''' re-allowed after the digit test because its code, 8, falls below 48.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub
        If (Asc(e.KeyChar) < 48) Or (Asc(e.KeyChar) > 57) Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text when a box gets focus lets a typed code replace the old one instead of
    ''' being inserted into it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim tb = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If tb IsNot Nothing Then
            tb.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Writes the codes chosen in the selector dialog, s(0) into qtbCode1 onward, using the same
    ''' mapping as SetValues. Unlike SetValues it does not clear first, so boxes beyond s.Length
    ''' keep their previous text. A Nothing array changes nothing.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Return
        For i As Integer = 0 To s.Length - 1
            Dim ctrlname As String = String.Concat("qtbCode", (i + 1).ToString)
            If Me.Controls.ContainsKey(ctrlname) Then
                Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlname), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                qtb.Text = s(i)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    FormatNumericTextBox(qtb)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Answers the dialog's request for the current codes. s is replaced with a new Count-element
    ''' array and itemCount is set to Count. The array is filled with the same formatting as
    ''' GetValues, so the dialog sees what GetValues would return.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count
        For i As Integer = 1 To Count
            Dim ctrlname As String = String.Concat("qtbCode", i.ToString)
            If Me.Controls.ContainsKey(ctrlname) Then
                Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlname), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = modGlobal.FormatNumericTextBox(ctrl)
                Else
                    s(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(ctrl.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the button caption with a shared icon. If loading the icon throws, the caption line
    ''' is skipped and the button keeps its designer text.
    ''' </summary>
    Private Sub ucStatDedProfile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Setting the definition at once reapplies alignment and maximum length to all ten boxes. The
    ''' getter decides numeric versus text handling in every formatting and keypress path.
    ''' </summary>
    Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property

    Property CurrDataTable() As System.Data.DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As System.Data.DataTable)
            _currDataTable = value
        End Set
    End Property

    ''' <summary>
    ''' Setting the selection type at once re-lays out the boxes and range labels for that type.
    ''' </summary>
    Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Left-aligns alphanumeric codes and right-aligns all other types. Setting MaxLength to
    ''' def.Length stops typing beyond the length that GetValues fixes. ContentSpec is set to None
    ''' for both types.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i As Integer = 1 To 10
                Dim ctrlname As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctrlname) Then
                    Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlname), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    qtb.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    qtb.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None)
                    qtb.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reformats boxes 1 to Count, but only for numeric codes. It is not wired to an event; the
    ''' selection button calls it before the dialog opens.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For i As Integer = 1 To Count
            Dim ctrlname As String = String.Concat("qtbCode", i.ToString)
            If Me.Controls.ContainsKey(ctrlname) Then
                Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrlname), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                FormatNumericTextBox(ctrl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared Validated handler for all ten boxes. When the user leaves a box holding a numeric
    ''' code, the code is reformatted, using the sender to find the box.
    ''' </summary>
    Private Sub qtbCode1_Validated(sender As Object, e As EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        modGlobal.FormatNumericTextBox(ctrl)
    End Sub

    ''' <summary>
    ''' Normalizes the numeric boxes, then opens a new selector dialog modally with this control's
    ''' data table and sort mode. While the dialog is assigned to the WithEvents field, its
    ''' SetupData and ReturnData events run the handlers above. The dialog is disposed after it
    ''' closes, and any error is swallowed.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBoxes(sender, e)
            _SelectorForm = New frmMasterFileSelect("useevents", "statdedprofile", Me.CurrDataTable, False, CType(Me.CurrSortMode, frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Places boxes 2 to Count; qtbCode1 keeps its designer position. Each box is 73 wide. A flat
    ''' layout steps 82 per box (73 + 9). A range layout steps 168 per pair (2 × 73 + 22), with the
    ''' second box of a pair 84 to the right of the first.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim usualControlSize As New Size(930, 26)
            Dim alternateControlSize As New Size(964, 26)
            Dim usualControlWidth As Integer = 73
            Dim usualSpacingWidth As Integer = usualControlWidth + 9
            Dim alternateSpacingWidth As Integer = usualSpacingWidth + 2
            Dim usualStartXpoint As Integer = 117
            Dim usualY As Integer = 3
            Dim lblRangeXPoint As Integer = usualStartXpoint + usualControlWidth
            Dim lblRangeY As Integer = 7
            Dim startSpacingForAlternateXPoint As Integer = 2 * usualControlWidth + 22

            Dim ctrls As String = "qtbCode"
            Dim ctrlLabelRanges As String = "lblRange_"

            Dim isRange As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
            ' Range mode widens the control to 964 so that the extra gap per pair still fits.
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = alternateControlSize
                For i As Integer = 2 To Me.Count
                    'If on odd position, put tbox with respect to left of prev lbl
                    'If on even position, put tbox with respect to control 1 of same group
                    Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrls & i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ' Controls.Item by name returns Nothing for a missing box, so layout stops at
                    ' the first gap.
                    If ctrl Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        ' Even-numbered boxes close a pair, 84 to the right of the pair's start:
                        ' qtbCode2 lands at 117 + 84 = 201 and qtbCode4 at 117 + 168 + 84 = 369.
                        ctrl.Location = New Point(usualStartXpoint + ((CInt(i / 2) - 1) * startSpacingForAlternateXPoint) + alternateSpacingWidth, usualY)
                        Dim ind As Integer = CInt(i / 2)
                        ' Label n sits between boxes 2n-1 and 2n, at x = 190 + (n-1) × 168, so
                        ' label 1 falls at 190, between qtbCode1 and qtbCode2 at 201. Missing
                        ' labels are created once, copying lblRange's text and font; later calls
                        ' find them by name.
                        Dim CtrlLabelName As String = ctrlLabelRanges & ind.ToString
                        Dim lbl As System.Windows.Forms.Label = Nothing
                        If Me.Controls.ContainsKey(CtrlLabelName) Then
                            lbl = CType(Me.Controls.Item(CtrlLabelName), System.Windows.Forms.Label)
                            lbl.Visible = isRange
                            lbl.BringToFront()
                        Else
                            lbl = New System.Windows.Forms.Label
                            lbl.Name = CtrlLabelName
                            lbl.Text = Me.lblRange.Text
                            lbl.Font = Me.lblRange.Font
                            Me.Controls.Add(lbl)
                            lbl.Location = New Point(lblRangeXPoint + ((ind - 1) * startSpacingForAlternateXPoint), lblRangeY)
                            lbl.Visible = isRange
                            lbl.BringToFront()
                        End If
                    Else
                        ' Odd-numbered boxes open a pair: qtbCode3 lands at 117 + 1 × 168 = 285
                        ' and qtbCode5 at 117 + 2 × 168 = 453.
                        ctrl.Location = New Point(usualStartXpoint + ((CInt((i - 1) / 2)) * startSpacingForAlternateXPoint), usualY)
                    End If
                    ' Keeps each box drawn above any range label it overlaps.
                    ctrl.BringToFront()
                Next
            Else
                For i As Integer = 2 To Me.Count
                    Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls.Item(ctrls & i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If ctrl Is Nothing Then Exit For
                    ' Flat layout: qtbCode2 lands at 117 + 82 = 199 and qtbCode10 at 117 + 9 × 82
                    ' = 855. Existing range labels are hidden here, and none are created.
                    ctrl.Location = New Point(usualStartXpoint + ((i - 1) * usualSpacingWidth), usualY)
                    If i Mod 2 = 0 Then
                        Dim ind As Integer = CInt(i / 2)
                        Dim CtrlLabelName As String = ctrlLabelRanges & ind.ToString
                        If Me.Controls.ContainsKey(CtrlLabelName) Then
                            Dim lbl As System.Windows.Forms.Label = CType(Me.Controls.Item(CtrlLabelName), System.Windows.Forms.Label)
                            lbl.Visible = isRange
                        End If
                    End If
                Next
                Me.Size = usualControlSize
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passed to the selector dialog when it opens; setting it has no other effect in this control.
    ''' </summary>
    Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property


#End Region

End Class
