' A user control with ten code text boxes, named qtbCode1 to qtbCode10, for entering race or
' ethnic codes one by one or as from-to pairs. Count sets how many boxes are shown and how wide
' the control is. CurrCodeDef sets each box's alignment, content spec and maximum length, and
' decides whether values are formatted as numbers or padded to a fixed length. CurrSelectionType
' moves the boxes into single or range layout. Values come in through SetValues or the selector
' dialog's ReturnData and go out through GetValues or SetupData, all of which read CurrCodeDef, so
' it should be set first.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Public Class ucRaceEthnic
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' Errors from clearing during construction are ignored, so a box that is not yet ready
        ' does not stop the control from being built.
        Me.ClearField()
    End Sub
    ''' <summary>
    ''' Declared WithEvents so the ReturnData and SetupData handlers below attach to each new dialog
    ''' assigned in the button click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' The starting value 10 matches the DefaultValue attribute, so the designer treats all ten
    ''' boxes as the default.
    ''' </summary>
    Private _Count As Integer = 10
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(10)>
    <System.ComponentModel.Category("Custom")>
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value
            ' The width becomes the right edge of the last shown box plus one pixel; for Count = 3
            ' it is qtbCode3.Left + qtbCode3.Width + 1. A value outside 1 to 10 resets _Count to
            ' 10 but leaves the width as it was.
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
            If value <= 0 OrElse value > 10 Then _Count = 10
            ' Boxes are found by name, so a missing box is skipped rather than raising an error.
            For count1 = 1 To _Count
                Dim name = "qtbCode" & count1.ToString
                If Me.Controls.ContainsKey(name) Then
                    Dim tb = DirectCast(Me.Controls(name), TELTANORTextBox)
                    tb.Visible = True
                End If
            Next
            ' With all ten shown there is nothing to hide; otherwise, for Count = 4, boxes 5 to 10
            ' are hidden.
            If _Count = 10 Then Exit Property
            For idx As Integer = _Count + 1 To 10
                Dim name = "qtbCode" & idx.ToString
                If Me.Controls.ContainsKey(name) Then
                    Dim tb = DirectCast(Me.Controls(name), TELTANORTextBox)
                    tb.Visible = False
                End If
            Next
        End Set
    End Property

    Public Sub ClearField()
        On Error Resume Next
        Dim s(Count - 1) As String
        ' All ten boxes are cleared, not only the first Count, so hidden boxes do not keep old
        ' text.
        For idx = 1 To 10
            Dim name = "qtbCode" & idx.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim tb = DirectCast(Me.Controls(name), TELTANORTextBox)
                tb.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every box, then puts values(i - 1) into box i. Values past the tenth have no box and
    ''' are dropped. Values past Count still go into their boxes, even though those boxes are
    ''' hidden.
    ''' </summary>
    Public Sub SetValues(values() As String)
        Me.ClearField()
        If values Is Nothing Then Exit Sub
        Try
            For i = 1 To values.Length
                Dim name As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(name) Then
                    Dim tb = DirectCast(Me.Controls(name), TELTANORTextBox)
                    tb.Text = values(i - 1)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        FormatNumericTextBox(tb)
                    End If
                End If
            Next

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Returns exactly Count entries. A numeric code takes the string returned by
    ''' FormatNumericTextBox; any other type is padded with spaces to CurrCodeDef.Length through
    ''' GetFixedLengthString.
    ''' </summary>
    Public Function GetValues(Optional padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim s(Count - 1) As String
        For count1 = 1 To Count
            Dim name = "qtbCode" & count1.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim tb = DirectCast(Me.Controls(name), TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(count1 - 1) = FormatNumericTextBox(tb)
                Else
                    s(count1 - 1) = CoreRoutines.GetFixedLengthString(tb.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
        Return s
    End Function

    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles _
        qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, _
        qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress

        ' For any code type other than Alphanumeric, only the digits 0 to 9 (&H30 to &H39) get
        ' through. Backspace (8) is then allowed again so the user can still delete; for example,
        ' '5' passes and 'A' is blocked.
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < &H30 Or Asc(e.KeyChar) > &H39 Then
                e.Handled = True
            End If
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If
    End Sub

    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles qtbCode10.Enter, qtbCode9.Enter, qtbCode8.Enter, qtbCode7.Enter, qtbCode6.Enter, qtbCode5.Enter, qtbCode4.Enter, _
        qtbCode3.Enter, qtbCode2.Enter, qtbCode1.Enter

        ' Selecting the whole text on entry makes typing replace the current code instead of
        ' adding to it.
        Dim tb = TryCast(sender, TELTANORTextBox)
        If tb IsNot Nothing Then
            tb.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Fills the boxes in order from the dialog's result without clearing first, so boxes past
    ''' s.Length keep their earlier text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For idx = 0 To s.Length - 1
            Dim name As String = "qtbCode" & (idx + 1).ToString
            If Me.Controls.ContainsKey(name) Then
                Dim tb = DirectCast(Me.Controls(name), TELTANORTextBox)
                tb.Text = s(idx)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    FormatNumericTextBox(tb)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands the dialog the current entries: s is resized to Count and itemCount is set to Count.
    ''' The values are built the same way as in GetValues, so both give the same result.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Me.Count - 1) : itemCount = Me.Count
        For idx = 1 To Me.Count
            Dim name = "qtbCode" & idx.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim tb = DirectCast(Me.Controls(name), TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(idx - 1) = FormatNumericTextBox(tb)
                Else
                    s(idx - 1) = CoreRoutines.GetFixedLengthString(tb.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts an icon on the selector button and removes its caption; if the icon cannot be loaded,
    ''' the button keeps its designer look.
    ''' </summary>
    Private Sub ucRaceEthnic_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            Me.btnPayCodeSelections.Text = ""
        Catch ex As Exception
        End Try
    End Sub
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    ''' <summary>
    ''' Setting the definition applies it to all ten boxes at once, so it should come before values
    ''' are set or read.
    ''' </summary>
    Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            EnforceDataDefinition(value)
        End Set
        Get
            Return _currCodeDef
        End Get
    End Property
    Private _currDataTable As DataTable
    ''' <summary>
    ''' Only stored here; it becomes the data source of the selector dialog when the button is
    ''' clicked.
    ''' </summary>
    Property CurrDataTable As DataTable
        Set(value As DataTable)
            _currDataTable = value
        End Set
        Get
            Return _currDataTable
        End Get
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Each set runs the layout again, so setting the same type twice simply rebuilds the same
    ''' layout.
    ''' </summary>
    Property CurrSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
        Get
            Return _currSelectionType
        End Get
    End Property
    Private Sub EnforceDataDefinition(def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i = 1 To 10
                Dim name = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(name) Then
                    Dim tb = DirectCast(Me.Controls(name), TELTANORTextBox)
                    ' Alphanumeric codes are left aligned with an alphanumeric spec; every other
                    ' type is right aligned with an integer spec. Every box gets the definition's
                    ' Length as MaxLength, and an error stops the loop for the boxes that remain.
                    tb.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    tb.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integers)
                    tb.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        ' Only numeric codes are reformatted, and only the first Count boxes; the string returned
        ' for each box is not kept.
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        For idx = 1 To Count
            Dim name As String = "qtbCode" & idx.ToString
            If Me.Controls.ContainsKey(name) Then
                Dim t = DirectCast(Me.Controls(name), TELTANORTextBox)
                Dim s = FormatNumericTextBox(t)
            End If
        Next
    End Sub

    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, _
             qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        ' Reformats a numeric box once the user leaves it, so its display stays consistent while
        ' the other boxes are still being edited.
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        Dim tb As TELTANORTextBox = DirectCast(sender, TELTANORTextBox)
        FormatNumericTextBox(tb)
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            ' The shown boxes are reformatted before the dialog opens, so the dialog starts from
            ' normalized entries.
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If
            ' A new dialog is made for each click. ShowDialog is modal, so the SetupData and
            ' ReturnData handlers run during that call, before Dispose.
            Me._SelectorForm = New frmMasterFileSelect("useevents", "raceethnic", CurrDataTable, False, CurrSortMode)
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            ' Layout numbers: pairWidth = 28 + 8 + 1 = 37, pairSpacing = 39, space = 56 + 22 = 78
            ' and firstRangeLabelPos = 145. Box 1 is never moved.
            Dim originalSize As New Size(479, 26)
            Dim rangeSize As New Size(524, 26)
            Dim singleWidth As Integer = 28
            Dim pairWidth As Integer = singleWidth + (2 * 4) + 1
            Dim pairSpacing As Integer = pairWidth + 2
            Dim startPos As Integer = 117
            Dim qtb_top As Integer = 3
            Dim firstRangeLabelPos = startPos + singleWidth
            Dim label_top As Integer = 7
            Dim space As Integer = (2 * singleWidth) + 22
            Dim qtbName = "qtbCode"
            Dim lblName = "lblRange_"
            Dim visible = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
            If selType = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = rangeSize
                For i = 2 To 10
                    ' The Controls string indexer returns Nothing for a missing name, so the loop
                    ' stops at the first box that does not exist.
                    Dim qtb = DirectCast(Me.Controls(qtbName & i.ToString), TELTANORTextBox)
                    If qtb Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        ' Even boxes end a pair: box 2 goes to 117 + 39 = 156 and box 4 to 117 +
                        ' 78 + 39 = 234. For an even i, i / 2 is exact, so CInt does not round.
                        qtb.Location = New Point(startPos + ((CInt(i / 2) - 1) * space + pairSpacing), qtb_top)
                        Dim labelNumber = CInt(i / 2)
                        Dim labelName = lblName & labelNumber.ToString
                        Dim lbl As Label = Nothing
                        If Me.Controls.ContainsKey(labelName) Then
                            lbl = DirectCast(Me.Controls(labelName), Label)
                            lbl.Visible = visible
                            lbl.BringToFront()
                        Else
                            ' A range label that does not exist yet is made from lblRange's text
                            ' and font. Label n is placed at 145 + 78 × (n - 1), between the two
                            ' boxes of pair n.
                            lbl = New Label
                            lbl.Name = labelName
                            lbl.Text = Me.lblRange.Text
                            lbl.Font = Me.lblRange.Font
                            Me.Controls.Add(lbl)
                            With lbl
                                .Location = New Point(firstRangeLabelPos + (space * (labelNumber - 1)), label_top)
                                .Visible = visible : .BringToFront()
                            End With
                        End If
                    Else
                        ' Odd boxes start a pair: for box 3, x = 1, so it goes to 117 + 78 = 195,
                        ' one space after box 1.
                        Dim x = CInt((i - 1) / 2)
                        qtb.Location = New Point(startPos + (x * space), qtb_top)
                    End If
                    qtb.BringToFront()


                Next
            Else
                For i = 2 To 10
                    Dim qtb = DirectCast(Me.Controls(qtbName & i.ToString), TELTANORTextBox)
                    If qtb Is Nothing Then Exit For
                    ' In single mode the boxes sit 37 apart: box 2 at 154 and box 10 at 450. The
                    ' range labels are hidden, not removed.
                    qtb.Location = New Point(startPos + ((i - 1) * pairWidth), qtb_top)
                    If i Mod 2 = 0 Then
                        Dim labelNumber = CInt(i / 2)
                        Dim labelName = lblName & labelNumber.ToString
                        If Me.Controls.ContainsKey(labelName) Then
                            Dim lbl = DirectCast(Me.Controls(labelName), Label)
                            lbl.Visible = visible
                        End If
                    End If
                Next

                Me.Size = originalSize
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only stored here; it is passed to the selector dialog to choose its sort order.
    ''' </summary>
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Public Property CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
        Get
            Return _currSortMode
        End Get
    End Property

End Class
