' Provides a row of up to ten code text boxes that are filled, read back and picked from a
' master-file list, either as single codes or as from-to pairs. CurrCodeDef decides whether the
' boxes take digits only, right-aligned and number-formatted, or free text, left-aligned and
' space-padded to the code length. CurrSelectionType lays the boxes out singly or in pairs with
' separator labels, and Count decides how many boxes show. Callers use SetValues and GetValues,
' while the picker button opens frmMasterFileSelect, which pulls current values through SetupData
' and pushes chosen ones back through ReturnData. Every loop finds boxes by the name qtbCode1 to
' qtbCode10, so renaming a box drops it silently.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Public Class ucJobCode
    ''' <summary>
    ''' WithEvents means each new selector assigned in the button click is hooked to the SetupData
    ''' and ReturnData handlers below.
    ''' </summary>
    Dim WithEvents _SelectorForm As frmMasterFileSelect

    Sub New()
        InitializeComponent()

        On Error Resume Next
        ' Empties all ten boxes as soon as the designer has created them; any error here is
        ' ignored.
        ClearField()
    End Sub
    ''' <summary>
    ''' Default of 10 matches the DefaultValue attribute, so all boxes show unless the designer or
    ''' caller lowers it.
    ''' </summary>
    Dim _Count As Integer = 10
    <ComponentModel.Browsable(True)> _
    <ComponentModel.DefaultValue(10)> _
    <ComponentModel.Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value

            'Set user controls length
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
                ' Out-of-range values fall back to 10 but leave the width as it was.
                Case Else
                    _Count = 10
            End Select
            'Set visibility
            On Error Resume Next
            ' Zero, negative or above-10 values show all ten boxes.
            If value <= 0 OrElse value > 10 Then _Count = 10
            For i As Integer = 1 To _Count
                Dim name As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(name) Then
                    With CType(Me.Controls(name), TELTANORTextBox)
                        .Visible = True
                    End With
                End If
            Next
            If _Count = 10 Then Exit Property
            ' Hides the boxes after the count, e.g. Count 4 hides qtbCode5 to qtbCode10.
            For i As Integer = _Count + 1 To 10
                Dim name As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(name) Then
                    With CType(Me.Controls(name), TELTANORTextBox)
                        .Visible = False
                    End With
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Clears all ten boxes regardless of Count, so hidden boxes are emptied too.
    ''' </summary>
    Sub ClearField()
        On Error Resume Next
        Dim values(Count - 1) As String
        For i As Integer = 1 To 10
            Dim name As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(name) Then
                With CType(Me.Controls(name), TELTANORTextBox)
                    .Clear()
                End With
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears first, then puts values(i-1) into box i. Count is ignored, so hidden boxes can
    ''' receive text, and elements past the tenth are skipped because no qtbCode11 exists. An
    ''' exception silently stops filling the remaining boxes.
    ''' </summary>
    Sub SetValues(ByVal values() As String)
        ClearField()
        If values Is Nothing Then Exit Sub
        Try
            For i As Integer = 1 To values.Length
                Dim name As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(name) Then
                    Dim currBox As TELTANORTextBox = CType(Me.Controls(name), TELTANORTextBox)
                    With currBox
                        .Text = values(i - 1)
                        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                            modGlobal.FormatNumericTextBox(currBox)
                        End If

                    End With
                End If
            Next
        Catch ex As Exception

        End Try
  
    End Sub
    Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        ' The result always has Count elements; a box that fails leaves its element Nothing and
        ' the loop carries on.
        Dim values(Count - 1) As String
        For i As Integer = 1 To Me.Count
            Dim name As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim currBox As TELTANORTextBox = CType(Me.Controls(name), TELTANORTextBox)
                With currBox
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        values(i - 1) = modGlobal.FormatNumericTextBox(currBox)
                    Else
                        ' Non-numeric codes are padded with spaces to CurrCodeDef.Length, the same
                        ' limit EnforceDataDefinition puts on MaxLength.
                        values(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString( _
                                .Text, _
                                CurrCodeDef.Length, " "c, True)
                    End If
                End With
            End If
        Next
        Return values
    End Function

    Private Sub NumericKeyPressCheck(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode10.KeyPress, qtbCode9.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, qtbCode2.KeyPress, qtbCode1.KeyPress, qtbCode8.KeyPress, qtbCode7.KeyPress, qtbCode6.KeyPress, qtbCode5.KeyPress
        ' Only Alphanumeric skips the filter; every other code type accepts digits only.
        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub
        ' Character codes 48 to 57 are '0' to '9'; anything else is swallowed.
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        ' Backspace is let through again so the user can still delete.
        If Asc(e.KeyChar) = 8 Then e.Handled = False
    End Sub

    Private Sub TextBox_Enter(ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles qtbCode10.Enter, qtbCode9.Enter, qtbCode4.Enter, qtbCode3.Enter, qtbCode2.Enter, qtbCode1.Enter, qtbCode8.Enter, qtbCode7.Enter, qtbCode6.Enter, qtbCode5.Enter
        Dim currTextBox As TELTANORTextBox
        ' Selecting everything on entry lets a new code replace the old one by typing.
        currTextBox = TryCast(sender, TELTANORTextBox)
        If currTextBox IsNot Nothing Then
            currTextBox.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Writes s(i) into box i+1 without clearing first, so unlike SetValues, boxes past s.Length
    ''' keep their earlier text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For i As Integer = 0 To s.Length - 1
            Dim name As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(name) Then
                Dim currBox As TELTANORTextBox = CType(Me.Controls(name), TELTANORTextBox)
                With currBox
                    .Text = s(i)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        modGlobal.FormatNumericTextBox(currBox)
                    End If

                End With
            End If
        Next
    End Sub
    Private Sub _SelectorForm_SetupData( _
            ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ' Hands the selector the current values: the ByRef array is resized to Count and filled
        ' exactly as GetValues does.
        ReDim s(Count - 1)
        itemCount = Count
        For i As Integer = 1 To Count
            Dim name As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim currBox As TELTANORTextBox = CType(Me.Controls(name), TELTANORTextBox)
                With currBox
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        s(i - 1) = modGlobal.FormatNumericTextBox(currBox)
                    Else
                        s(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString( _
                                .Text, _
                                CurrCodeDef.Length, " "c, True)
                    End If
                End With
            End If
        Next
    End Sub

    Private Sub ucJobCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' If the icon cannot be loaded, the button keeps its designer image and text.
            btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try

    End Sub

    Dim _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            ' Applying the definition at once keeps alignment and MaxLength in step with the code
            ' type for all ten boxes.
            EnforceDataDefinition(value)
        End Set
    End Property
    Dim _currDataTable As DataTable
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            ' Only stored; the button click passes it to the selector as its data.
            _currDataTable = value
        End Set
    End Property
    Dim _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ' Re-lays out the boxes each time the selection type changes.
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Sets alignment and MaxLength on all ten boxes, hidden ones included; an exception leaves the
    ''' rest of the boxes unchanged.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            Dim sn As Integer = 1
            Dim name As String = "qtbCode" & sn.ToString
            For sn = 1 To 10
                name = "qtbCode" & sn.ToString
                If Me.Controls.ContainsKey(name) Then
                    With CType(Me.Controls(name), TELTANORTextBox)
                        ' IIf returns Object, so CInt converts the chosen alignment back; both
                        ' branches are evaluated before the choice is made.
                        .TextAlign = CInt(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right))
                        .ContentSpec = CInt(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.None, TELTANOREnumerations.TELTANORTextSpec.None))
                        .MaxLength = def.Length
                    End With
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Formats boxes 1 to Count only when the code type is Numeric; it is called from the button
    ''' click rather than wired to an event.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)

        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For i As Integer = 1 To Count
            Dim name As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim currBox As TELTANORTextBox = CType(Me.Controls(name), TELTANORTextBox)
                modGlobal.FormatNumericTextBox(currBox)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reformats a numeric box once the user leaves it, so typed digits take the shared number
    ''' format.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode2.Validated, qtbCode1.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated

        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        modGlobal.FormatNumericTextBox(CType(sender, TELTANORTextBox))
    End Sub

    ''' <summary>
    ''' A fresh selector is built on every click and disposed after ShowDialog returns; any error is
    ''' swallowed and the values stay as they were.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(sender As Object, e As EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If
            ' CurrSortMode is cast to the selector's own SortMode type.
            _SelectorForm = New frmMasterFileSelect("useevents", "jobcode", CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception

        End Try

    End Sub

#Region "Selection Type properties and functions"

    ''' <summary>
    ''' Worked numbers: deltaPosition 51, dashWidth 53, startPoint2 159, dashWidth1 106 (the
    ''' horizontal step between pairs). Box 1 is never moved; boxes 2 to Count are.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            ' These fixed sizes override any width set earlier by Count.
            Dim sizeSetSelection As New System.Drawing.Size(619, 26)
            Dim sizeSetRange As New System.Drawing.Size(660, 26)
            Dim widthWithoutRange As Integer = 42
            Dim deltaPosition As Integer = widthWithoutRange + 9
            Dim dashWidth As Integer = deltaPosition + 2
            Dim startPoint1 As Integer = 117
            Dim startPointY As Integer = 3
            Dim startPoint2 As Integer = startPoint1 + widthWithoutRange
            Dim dashPointY As Integer = 7
            Dim dashWidth1 As Integer = 2 * widthWithoutRange + 22
            Dim codeName As String = "qtbCode"
            Dim lblName As String = "lblRange_"

            Dim IsRangeSel As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then 'range
                Me.Size = sizeSetRange
                ' Range layout places boxes as from-to pairs (1,2), (3,4) and so on.
                For i As Integer = 2 To Count
                    Dim tbCode As TELTANORTextBox = CType(Me.Controls(codeName & i.ToString), TELTANORTextBox)
                    ' Controls returns Nothing for a missing name, so the loop stops at the first
                    ' box that does not exist.
                    If tbCode Is Nothing Then Exit For
                    If i Mod 2 = 0 Then 'the second one for a range
                        ' Second box of a pair, e.g. i=2 gives 117+0+53=170 and i=4 gives
                        ' 117+106+53=276.
                        tbCode.Location = New Point(startPoint1 + ((CInt(i / 2) - 1) * dashWidth1 + dashWidth), startPointY)
                        ' Adding label 
                        Dim lblIndx As Integer = CInt(i / 2)
                        Dim lblRangeName As String = lblName & lblIndx.ToString
                        Dim rangeLabel As Label = Nothing
                        ' A label that already exists from an earlier Range layout is reused and
                        ' shown instead of being added again.
                        If Me.Controls.ContainsKey(lblRangeName) Then
                            rangeLabel = DirectCast(Me.Controls(lblRangeName), Label)
                            rangeLabel.Visible = IsRangeSel
                            rangeLabel.BringToFront()
                        Else
                            ' Created on the first Range layout, with the text and font of
                            ' lblRange; pair n sits at x=159+106*(n-1), e.g. pair 2 at 265.
                            rangeLabel = New Label
                            rangeLabel.Name = lblRangeName
                            rangeLabel.Text = Me.lblRange.Text
                            rangeLabel.Font = Me.lblRange.Font
                            Me.Controls.Add(rangeLabel)
                            With rangeLabel
                                .Location = New Point(startPoint2 + (dashWidth1 * (lblIndx - 1)), dashPointY)
                                .Visible = IsRangeSel
                                .BringToFront()
                            End With
                        End If

                    Else
                        ' First box of a pair, e.g. i=3 gives 117+1*106=223 and i=5 gives
                        ' 117+2*106=329.
                        tbCode.Location = New Point(startPoint1 + CInt((i - 1) / 2) * dashWidth1, startPointY)
                    End If
                    tbCode.BringToFront()
                Next
            Else
                For i As Integer = 2 To Count
                    Dim tbCode As TELTANORTextBox = CType(Me.Controls(codeName & i.ToString), TELTANORTextBox)
                    If tbCode Is Nothing Then Exit For
                    ' Even spacing of 51, e.g. i=2 gives 168 and i=10 gives 576.
                    tbCode.Location = New Point(startPoint1 + (i - 1) * deltaPosition, startPointY)

                    If (i Mod 2 = 0) Then
                        Dim lblIndx As Integer = CInt(i / 2)
                        Dim lblRangeName As String = lblName & lblIndx.ToString
                        If Me.Controls.ContainsKey(lblRangeName) Then
                            ' Hides any range labels left over from an earlier Range layout.
                            DirectCast(Me.Controls(lblRangeName), Label).Visible = IsRangeSel
                        End If

                    End If


                Next
                Me.Size = sizeSetSelection
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Only stored here; it is read when the selector is opened.
    ''' </summary>
    Dim _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property
#End Region
End Class
