' A WinForms user control holding up to ten text boxes, qtbCode1 to qtbCode10, of which the first
' Count are shown, used to enter or pick a list of master-file codes. Setting CurrCodeDef sets
' alignment and maximum length on every box, and its type decides whether keystrokes are limited
' to digits and whether values go through FormatNumericTextBox. Setting CurrSelectionType lays the
' boxes out either evenly spaced or as range pairs. Values come in through SetValues or from a
' frmMasterFileSelect dialog opened by the button, whose SetupData and ReturnData events this
' control handles, and go out through GetValues. Every method finds a box by building its name and
' looking it up in Me.Controls, so a renamed box is skipped.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures


Public Class ucControlGroup

    Public Sub New()
        InitializeComponent()
        ' Errors from ClearField are ignored so construction still completes if a box lookup
        ' fails.
        On Error Resume Next
        ClearField()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Number of visible code boxes, 1 to 10. Setting it makes the control end one pixel right of
    ''' the last visible box, e.g. Count 3 gives Width = qtbCode3.Left + qtbCode3.Width + 1, then
    ''' shows boxes 1 to 3 and hides 4 to 10. A value outside 1..10 is stored as 10 and leaves the
    ''' width unchanged.
    ''' </summary>
    <System.ComponentModel.DefaultValue(10)>
    <System.ComponentModel.Category("Custom")>
    <System.ComponentModel.Browsable(True)>
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(value As Integer)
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
            If (value <= 0) OrElse (value > 10) Then _Count = 10

            Dim i As Integer
            Dim strName As String
            For i = 1 To _Count
                strName = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(strName) Then
                    Dim qtb As TELTANORTextBox = CType(Me.Controls(strName), TELTANORTextBox)
                    qtb.Visible = True
                End If
            Next

            ' With all ten boxes visible there is nothing left to hide.
            If _Count = 10 Then Exit Property

            For i = _Count + 1 To 10
                strName = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(strName) Then
                    Dim qtb As TELTANORTextBox = CType(Me.Controls(strName), TELTANORTextBox)
                    qtb.Visible = False
                End If
            Next
        End Set

    End Property
    Private _Count As Integer = 10

#End Region

    ''' <summary>
    ''' Empties all ten boxes, hidden ones included, so text left from a larger earlier Count does
    ''' not reappear when Count grows again.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim i As Integer
        Dim values(Me.Count - 1) As String
        Dim strName As String
        For i = 1 To 10
            strName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(strName) Then
                Dim qtb As TELTANORTextBox = CType(Me.Controls(strName), TELTANORTextBox)
                qtb.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears first so boxes past the end of values end up empty; values(0) goes to qtbCode1 and so
    ''' on, elements past the tenth have no box and are skipped, and hidden boxes still receive
    ''' text. Under a numeric definition each box is formatted right after its text is set. An
    ''' exception ends the loop quietly, keeping the boxes filled so far.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If values Is Nothing Then Exit Sub
        Try
            Dim max As Integer = values.Length
            Dim strName As String
            For i As Integer = 1 To max
                strName = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(strName) Then
                    Dim qtb As TELTANORTextBox = CType(Me.Controls(strName), TELTANORTextBox)
                    qtb.Text = values(i - 1)
                    If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(qtb)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns exactly Count entries, one per visible box. Numeric codes take the string
    ''' FormatNumericTextBox returns; other codes pass the text through GetFixedLengthString with
    ''' the definition's Length. Because errors are skipped, an entry whose conversion fails stays
    ''' Nothing.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim values(Me.Count - 1) As String
        Dim strName As String
        For i As Integer = 1 To Me.Count
            strName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(strName) Then
                Dim qtb As TELTANORTextBox = CType(Me.Controls(strName), TELTANORTextBox)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    values(i - 1) = FormatNumericTextBox(qtb)
                Else
                    values(i - 1) = CoreRoutines.GetFixedLengthString(qtb.Text, Me.CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
        Return values

    End Function

    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        ' Only non-Alphanumeric codes are restricted: any character outside '0' (48) to '9' (57)
        ' is swallowed by setting Handled, e.g. '-' (45) or 'A' (65), but backspace (8) is allowed
        ' again so the user can still delete.
        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub

        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If

        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If

    End Sub

    ''' <summary>
    ''' Selecting the whole text on focus makes typing replace the old code instead of appending to
    ''' it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode10.Enter, qtbCode9.Enter
        Dim b As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If b IsNot Nothing Then b.SelectAll()
    End Sub


    ''' <summary>
    ''' Recreated on every button click and disposed once its modal dialog closes; WithEvents lets
    ''' the two handlers below exchange data with it.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    ''' <summary>
    ''' Copies the returned codes into the boxes in order, s(0) into qtbCode1. It does not clear
    ''' first, so boxes beyond the returned count keep their earlier text, and items past the tenth
    ''' are ignored.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub

        Dim strName As String
        For i As Integer = 0 To s.Length - 1
            strName = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(strName) Then
                Dim qtb As TELTANORTextBox = CType(Me.Controls(strName), TELTANORTextBox)
                qtb.Text = s(i)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(qtb)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands the current entries to the selector: s is resized to Count, itemCount is set to Count,
    ''' and each slot is built the same way GetValues builds its result.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Me.Count - 1)
        itemCount = Me.Count
        Dim strName As String
        For i As Integer = 1 To Me.Count
            strName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(strName) Then
                Dim qtb As TELTANORTextBox = CType(Me.Controls(strName), TELTANORTextBox)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(qtb)
                Else
                    s(i - 1) = CoreRoutines.GetFixedLengthString(qtb.Text, Me.CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the button as an icon only; if the icon lookup throws, the Text line is skipped and
    ''' the button keeps its designer text.
    ''' </summary>
    Private Sub ucControlGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Setting the definition immediately reapplies it to all ten boxes. The key-press, validation
    ''' and value methods read its type on every call, so a change takes effect at once.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            Me.EnforceDataDefinition(value)
        End Set
    End Property
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef

    ''' <summary>
    ''' Passed unchanged to the selector dialog as its data each time the button is clicked.
    ''' </summary>
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property
    Private _currDataTable As DataTable

    ''' <summary>
    ''' Setting the type immediately relays out the boxes: Range pairs them up, and any other value
    ''' spaces them evenly.
    ''' </summary>
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            Me.ChangeSelectionType(value)
        End Set
    End Property
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType

    ''' <summary>
    ''' Alphanumeric codes are left aligned and all other types right aligned, and MaxLength becomes
    ''' the definition's Length on every box, visible or not. A failure part way leaves the
    ''' remaining boxes unchanged.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i As Integer = 1 To 10
                Dim strname As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(strname) Then
                    Dim QTB = CType(Me.Controls(strname), TELTANORTextBox)
                    QTB.TextAlign = CInt(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right))
                    QTB.ContentSpec = CInt(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.Text, TELTANOREnumerations.TELTANORTextSpec.Text))
                    QTB.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Formats each visible box in place and does nothing under a non-numeric definition; only the
    ''' button click calls it here.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim strName As String
        For i As Integer = 1 To Me.Count
            strName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(strName) Then
                Dim qtb As TELTANORTextBox = CType(Me.Controls(strName), TELTANORTextBox)
                FormatNumericTextBox(qtb)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reformats a numeric box each time it passes validation, so its text is formatted as soon as
    ''' focus leaves it.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode10.Validated, qtbCode9.Validated
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim qtb As TELTANORTextBox = CType(sender, TELTANORTextBox)
        FormatNumericTextBox(qtb)
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                Me.FormatNumericTextBoxes(sender, e)
            End If
            ' A new selector is built on each click with the current table and sort mode,
            ' CurrSortMode being converted to the selector's SortMode by its underlying value.
            ' ShowDialog blocks until the dialog closes, any codes it sends back arrive through
            ' ReturnData, and the form is then disposed.
            _SelectorForm = New frmMasterFileSelect("useevents", "controlgrp", Me.CurrDataTable, False, CType(Me.CurrSortMode, frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            ' Derived spacing: single step 51+9 = 60, range partner step 62, range group step
            ' 2*51+22 = 124, labels start at 117+51 = 168.
            Dim sizeControlSingle As New Size(710, 26)
            Dim sizeControlMulti As New Size(740, 26)
            Dim textBoxWidth As Integer = 51
            Dim textBoxSpacingSingle As Integer = textBoxWidth + 9
            Dim textBoxSpacingMulti As Integer = textBoxSpacingSingle + 2
            Dim textBoxTop As Integer = 3
            Dim labelTop As Integer = 7
            Dim leftStartPos As Integer = 117
            Dim rightStartPos As Integer = leftStartPos + textBoxWidth
            Dim groupSpacing As Integer = 2 * textBoxWidth + 22
            Dim controlPrefixQTextBox As String = "qtbCode"
            Dim controlPrefixRangeLabel As String = "lblRange_"
            Dim showRangeLabel As Boolean = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range


            ' Range layout: each even box sits 62 right of its odd partner. E.g. box 2 at 117+62 =
            ' 179, box 3 at 117+124 = 241, box 4 at 241+62 = 303. Label n lies between a pair at
            ' 168+124*(n-1), so label 1 at x 168 and label 2 at 292. qtbCode1 is never moved
            ' because both loops start at 2.
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = sizeControlMulti
                For i As Integer = 2 To Me.Count
                    Dim tb As TELTANORTextBox = CType(Me.Controls(controlPrefixQTextBox & i.ToString), TELTANORTextBox)
                    ' Me.Controls returns Nothing for an unknown name, so layout stops at the
                    ' first missing box.
                    If tb Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        tb.Location = New Point(leftStartPos + ((CInt(i / 2) - 1) * groupSpacing + textBoxSpacingMulti), textBoxTop)
                        Dim labelNumber As Integer = CInt(i / 2)
                        Dim labelName As String = controlPrefixRangeLabel & labelNumber.ToString
                        Dim lbl As Label = Nothing
                        If Me.Controls.ContainsKey(labelName) Then
                            lbl = CType(Me.Controls(labelName), Label)
                            lbl.Visible = showRangeLabel
                            lbl.BringToFront()
                        Else
                            ' Range labels are created on first use by copying lblRange's text and
                            ' font, then reused on later calls.
                            lbl = New Label
                            lbl.Name = labelName
                            lbl.Text = lblRange.Text
                            lbl.Font = lblRange.Font
                            Me.Controls.Add(lbl)
                            With lbl
                                .Location = New Point(rightStartPos + (groupSpacing * (labelNumber - 1)), labelTop)
                                .Visible = showRangeLabel
                                .BringToFront()
                            End With
                        End If
                    Else
                        tb.Location = New Point(leftStartPos + CInt((i - 1) / 2) * groupSpacing, textBoxTop)
                    End If
                    tb.BringToFront()
                Next
            Else
                ' Even layout: box i goes to 117 + (i-1)*60, so box 2 at 177 and box 10 at 657.
                ' Existing range labels are hidden, not removed.
                For i As Integer = 2 To Me.Count
                    Dim tb As TELTANORTextBox = CType(Me.Controls(controlPrefixQTextBox & i.ToString), TELTANORTextBox)
                    If tb Is Nothing Then Exit For
                    tb.Location = New Point(leftStartPos + (i - 1) * textBoxSpacingSingle, textBoxTop)
                    If i Mod 2 = 0 Then
                        Dim labelNumber As Integer = CInt(i / 2)
                        Dim labelName As String = controlPrefixRangeLabel & labelNumber.ToString
                        If Me.Controls.ContainsKey(labelName) Then
                            Dim lbl = CType(Me.Controls(labelName), Label)
                            lbl.Visible = showRangeLabel
                        End If
                    End If
                Next
                Me.Size = sizeControlSingle
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Passed to the selector dialog when the button is clicked; setting it has no other effect.
    ''' </summary>
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
End Class
