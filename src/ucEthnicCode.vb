''' <summary>
''' Composite input control holding up to ten code text boxes, named qtbCode1 to qtbCode10, which
''' are looked up by name at run time. Count decides how many boxes show. CurrCodeDef decides
''' alignment, maximum length, key filtering and numeric formatting. CurrSelectionType lays the
''' boxes out either as one row or as from/to pairs joined by range labels. Values come in through
''' SetValues or the selector dialog's ReturnData event and go out through GetValues or its
''' SetupData event, both converting each box by the same numeric-or-fixed-length rule. Because
''' ChangeSelectionType resets the control to a fixed size, setting CurrSelectionType after Count
''' overrides the width that Count chose.
''' </summary>
Public Class ucEthnicCode

    ''' <summary>
    ''' A new dialog is made on each button click; being WithEvents, assigning it connects its
    ''' ReturnData and SetupData events to the handlers below.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Number of visible boxes, kept between 1 and 10; every loop over active values stops here.
    ''' </summary>
    Private _Count As Integer = 10
    Private _currDataTable As DataTable
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' Starts with all ten boxes empty; On Error Resume Next keeps a failure here from stopping
        ' construction.
        ClearField()
    End Sub

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(10)>
    <System.ComponentModel.Category("Custom")>
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            ' Stored first so an out-of-range value can be replaced below, e.g. 0 or 12 ends up as
            ' 10.
            _Count = value
            ' Width is trimmed to the right edge of the last shown box plus one pixel, e.g. Count
            ' 3 makes the control end just past qtbCode3; in the Case Else branch the width is
            ' left as it was.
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

            ' Boxes 1 to Count are shown and the rest hidden; when Count is 10 there is nothing to
            ' hide, so the property exits before the second loop.
            For i As Integer = 1 To _Count
                Dim strKey As String = "qtbCode" & i.ToString
                If Controls.ContainsKey(strKey) Then
                    CType(Me.Controls(strKey), TELTANORSystem.GUI.Controls.TELTANORTextBox).Visible = True
                End If
            Next i

            If _Count = 10 Then Exit Property

            For i As Integer = _Count + 1 To 10
                Dim strKey As String = "qtbCode" & i.ToString
                If Controls.ContainsKey(strKey) Then
                    CType(Me.Controls(strKey), TELTANORSystem.GUI.Controls.TELTANORTextBox).Visible = False
                End If
            Next i
        End Set
    End Property

    Public Sub ClearField()
        On Error Resume Next
        Dim values(Count - 1) As String
        ' Clears all ten boxes, not only the visible ones, so hidden boxes carry no old text into
        ' later reads.
        For i As Integer = 1 To 10
            Dim strKey As String = "qtbCode" & i.ToString
            If Controls.ContainsKey(strKey) Then CType(Me.Controls(strKey), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
        Next i
    End Sub
    Public Sub SetValues(ByVal values() As String)
        ' Clearing first means a shorter array leaves the remaining boxes empty instead of keeping
        ' earlier text.
        ClearField()
        If values Is Nothing Then Exit Sub
        Try
            ' Entry i - 1 goes to qtbCode{i}; entries past the tenth find no box and are skipped,
            ' and entries beyond Count still fill hidden boxes.
            For i As Integer = 1 To values.Length
                Dim strKey As String = "qtbCode" & i.ToString
                If Controls.ContainsKey(strKey) Then
                    Dim currTxtBox As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(strKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    currTxtBox.Text = values(i - 1)
                    ' For numeric codes each box is run through FormatNumericTextBox right after
                    ' its text is set.
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(currTxtBox)
                End If
            Next i
        Catch ex As Exception
            'do nothing
        End Try
    End Sub
    Public Function GetValues(Optional padvalues As Boolean = True) As String()
        On Error Resume Next
        ' Holds exactly Count entries, one per visible box in order; numeric boxes yield the
        ' string FormatNumericTextBox returns, others go through GetFixedLengthString with
        ' CurrCodeDef.Length and a space fill character.
        Dim values(Count - 1) As String
        For i As Integer = 1 To Count
            Dim strKey As String = "qtbCode" & i.ToString
            If Controls.ContainsKey(strKey) Then
                Dim currTxtBox As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(strKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    values(i - 1) = FormatNumericTextBox(currTxtBox)
                Else
                    values(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(CType(Me.Controls(strKey), TELTANORSystem.GUI.Controls.TELTANORTextBox).Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next i
        Return values
    End Function

    ''' <summary>
    ''' For every type other than Alphanumeric, only characters with codes 48 to 57 (digits 0 to 9)
    ''' and backspace (8) get through; setting Handled drops the key.
    ''' </summary>
    Private Sub NumericKeyPressCheck(sender As Object, e As KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        If (CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric) Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Selecting all on entry lets a typed value replace the old one.
    ''' </summary>
    Private Sub TextBox_Enter(sender As Object, e As EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim s As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If s IsNot Nothing Then s.SelectAll()
    End Sub

    ''' <summary>
    ''' Writes the dialog's returned codes into the boxes in order from qtbCode1; unlike SetValues
    ''' it does not clear first, so boxes past the returned array keep their text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For i As Integer = 0 To s.Length - 1
            Dim strKey As String = "qtbCode" & (i + 1).ToString
            If Controls.ContainsKey(strKey) Then
                Dim currTxtBox As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(strKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                currTxtBox.Text = s(i)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(currTxtBox)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands the dialog the current values: resizes the ByRef array to Count, reports Count as
    ''' itemCount, and converts each box by the same rule as GetValues.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count
        For i As Integer = 1 To Count
            Dim strKey As String = "qtbCode" & i.ToString
            If Controls.ContainsKey(strKey) Then
                Dim currTxtBox As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(strKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(currTxtBox)
                Else
                    s(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(currTxtBox.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    Private Sub ucEthnicCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' If the icon can't be loaded, the exception skips the next line, so the button keeps
            ' its caption instead of showing nothing.
            Me.btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            Me.btnPayCodeSelections.Text = ""
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Setting a definition at once reapplies alignment and length limits to every box through
    ''' EnforceDataDefinition.
    ''' </summary>
    Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property
    Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(value As DataTable)
            _currDataTable = value
        End Set
    End Property
    ''' <summary>
    ''' Setting this lays the boxes out again through ChangeSelectionType, which also resets the
    ''' control's size.
    ''' </summary>
    Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property
    ''' <summary>
    ''' Applies to all ten boxes, hidden ones included: alphanumeric codes align left, others right,
    ''' and MaxLength equals def.Length so typing cannot go past the code length.
    ''' </summary>
    Private Sub EnforceDataDefinition(def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For j As Integer = 1 To 10
                Dim strKey As String = "qtbCode" & j.ToString
                If Controls.ContainsKey(strKey) Then
                    Dim currtextbox As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(strKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    currtextbox.TextAlign = CInt(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right))
                    currtextbox.ContentSpec = CInt(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qssNone, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qssNone))
                    currtextbox.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception
            Return
        End Try
    End Sub
    ''' <summary>
    ''' Reformats only the visible boxes, and only when the definition is numeric; it runs before
    ''' the selector dialog opens.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(sender As Object, e As EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Return
        For i As Integer = 1 To Count
            Dim strKey As String = "qtbCode" & i.ToString
            If Controls.ContainsKey(strKey) Then FormatNumericTextBox(CType(Me.Controls(strKey), TELTANORSystem.GUI.Controls.TELTANORTextBox))
        Next
    End Sub
    ''' <summary>
    ''' Reformats a numeric box as soon as it passes validation, not only when values are read out.
    ''' </summary>
    Private Sub qtbCode1_Validated(sender As Object, e As EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim currTextBox As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        FormatNumericTextBox(currTextBox)
    End Sub

    Private Sub btnPayCodeSelections_Click(sender As Object, e As EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBoxes(sender, e)
            ' The dialog gets CurrDataTable and CurrSortMode; its SetupData and ReturnData events
            ' are handled above, and it is disposed once ShowDialog returns.
            _SelectorForm = New frmMasterFileSelect("useevents", "ethniccode", CurrDataTable, False, CurrSortMode)
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Box 1 keeps its designer position; only boxes 2 to 10 move, and each loop stops at the first
    ''' missing box.
    ''' </summary>
    Private Sub ChangeSelectionType(selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim orgsize As New Size(479, 26)
            Dim newsize As New Size(524, 26)
            Dim boxwidth As Integer = 28
            ' With boxwidth 28: boxdistance 37 spaces boxes in a single row, openbetweendistance
            ' 39 separates the two boxes of a pair, bothBoxDistance 78 steps from one pair to the
            ' next, and labels start at 117 + 28 = 145.
            Dim boxdistance As Integer = boxwidth + 9
            Dim openbetweendistance As Integer = boxdistance + 2
            Dim firstBoxLeftPosition As Integer = 117
            Dim firstBoxTopPosition As Integer = 3
            Dim firstLabelLeftPosition As Integer = firstBoxLeftPosition + boxwidth
            Dim firstLabelTopPosition As Integer = 7
            Dim bothBoxDistance As Integer = 2 * boxwidth + 22
            Dim boxPrefix As String = "qtbCode"
            Dim labelPrefix As String = "lblRange_"

            Dim rangeVisibility As Boolean = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
            ' Range layout pairs odd and even boxes: box 2 lands at 117 + 0 + 39 = 156, box 3 at
            ' 117 + 78 = 195, box 4 at 117 + 78 + 39 = 234, so boxes 2n - 1 and 2n form the nth
            ' from/to pair.
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = newsize
                For i As Integer = 2 To 10
                    Dim currText As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(Me.Controls(boxPrefix & i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If currText Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        currText.Location = New System.Drawing.Point(firstBoxLeftPosition + ((CInt(i / 2) - 1) * bothBoxDistance + openbetweendistance), firstBoxTopPosition)
                        Dim j As Integer = CInt(i / 2)
                        ' One label per pair, named lblRange_n; it is made on first use with
                        ' lblRange's text and font, then reused on later switches.
                        Dim strKey As String = labelPrefix & j.ToString
                        Dim currLbl As System.Windows.Forms.Label = Nothing
                        If Me.Controls.ContainsKey(strKey) Then
                            currLbl = TryCast(Me.Controls(strKey), System.Windows.Forms.Label)
                            currLbl.Visible = rangeVisibility
                            currLbl.BringToFront()
                        Else
                            currLbl = New System.Windows.Forms.Label
                            currLbl.Name = strKey
                            currLbl.Text = lblRange.Text
                            currLbl.Font = lblRange.Font
                            Me.Controls.Add(currLbl)
                            With currLbl
                                ' Label n sits at 145 + 78 * (n - 1), e.g. 145 for the first pair,
                                ' just right of box 1 and before box 2 at 156.
                                .Location = New System.Drawing.Point(firstLabelLeftPosition + bothBoxDistance * (j - 1), firstLabelTopPosition)
                                .Visible = rangeVisibility
                                .BringToFront()
                            End With
                        End If
                    Else
                        currText.Location = New System.Drawing.Point(firstBoxLeftPosition + CInt((i - 1) / 2) * bothBoxDistance, firstBoxTopPosition)
                    End If
                    currText.BringToFront()
                Next
            Else
                ' Single-row layout: box i goes to 117 + (i - 1) * 37, e.g. box 2 at 154, and any
                ' range labels made earlier are hidden, not removed.
                For i As Integer = 2 To 10
                    Dim currText As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(Me.Controls(boxPrefix & i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If currText Is Nothing Then Exit For
                    currText.Location = New System.Drawing.Point(firstBoxLeftPosition + (i - 1) * boxdistance, firstBoxTopPosition)
                    If i Mod 2 = 0 Then
                        Dim j As Integer = CInt(i / 2)
                        Dim strKey As String = labelPrefix & j.ToString
                        If Me.Controls.ContainsKey(strKey) Then CType(Me.Controls(strKey), System.Windows.Forms.Label).Visible = rangeVisibility
                    End If
                Next
                ' The size is restored after the boxes move, while the range branch widens to 524
                ' before moving them.
                Me.Size = orgsize
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Read only when the selector dialog is built; setting it has no other effect here.
    ''' </summary>
    Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property

End Class
