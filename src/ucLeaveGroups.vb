' A user control that edits up to ten leave-group codes in text boxes named qtbCode1 to qtbCode10,
' always finding them by name in Me.Controls. Count sets how many boxes show and how many values
' are read out. CurrCodeDef sets each box's alignment and maximum length, and picks numeric
' formatting or fixed-length padding for values. CurrSelectionType lays the boxes out as single
' codes or as from/to pairs with separator labels. Values come in through SetValues or the
' selector form's ReturnData event, and go out through GetValues or SetupData; each of these paths
' reads CurrCodeDef.Type.
Imports System.ComponentModel
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports System.Windows.Forms

Public Class ucLeaveGroups

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Any error raised while clearing is ignored, so construction always finishes.
        On Error Resume Next
        ' Add any initialization after the InitializeComponent() call.
        Call ClearField()
    End Sub

    ''' <summary>
    ''' Valid values are 1 to 10. Setting Count shrinks the width to one pixel past the last shown
    ''' box; for example, 3 gives qtbCode3.Left + qtbCode3.Width + 1, shows boxes 1 to 3 and hides
    ''' boxes 4 to 10.
    ''' </summary>
    <Browsable(True), Category("Custom"), DefaultValue(10)> _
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
                ' Zero, negative or larger values leave the width as it is and store 10, so all
                ' boxes are shown.
                Case Else
                    _Count = 10
            End Select

            On Error Resume Next
            If (value <= 0) OrElse (value > 10) Then _Count = 10
            For i As Integer = 1 To _Count
                Dim qtb As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(qtb) Then
                    DirectCast(Me.Controls.Item(qtb), TELTANORTextBox).Visible = True
                End If
            Next

            ' At 10 every box is already visible, so there is nothing to hide.
            If _Count = 10 Then Exit Property

            For i As Integer = (_Count + 1) To 10
                Dim qtb As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(qtb) Then
                    DirectCast(Me.Controls.Item(qtb), TELTANORTextBox).Visible = False
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Clears all ten boxes, not just the first Count, so hidden boxes hold no old text either.
    ''' </summary>
    Public Sub ClearField()

        On Error Resume Next
        Dim codes(Count - 1) As String

        For i As Integer = 1 To 10
            Dim qtb As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(qtb) Then
                DirectCast(Me.Controls.Item(qtb), TELTANORTextBox).Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The boxes are cleared first and then filled in order from values(0). Boxes past the end of
    ''' the array stay empty, and entries past the tenth find no box and are skipped. Hidden boxes
    ''' are filled too. Any exception quietly stops the fill, and the boxes filled so far keep their
    ''' text.
    ''' </summary>
    Public Sub SetValues(values() As String)
        ClearField()
        If values Is Nothing Then Exit Sub
        Try
            Dim valueCount As Integer = values.Length
            For i As Integer = 1 To valueCount
                Dim qtb As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(qtb) Then
                    Dim txtb As TELTANORTextBox = DirectCast(Me.Controls.Item(qtb), TELTANORTextBox)
                    txtb.Text = values(i - 1)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(txtb)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns exactly Count entries. Numeric codes take the string returned by
    ''' FormatNumericTextBox. Other codes are fixed to CurrCodeDef.Length using spaces. An entry
    ''' whose box is missing, or whose step fails, stays Nothing.
    ''' </summary>
    Public Function GetValues(Optional padvalues As Boolean = True) As String()

        On Error Resume Next
        Dim codes(Count - 1) As String

        For i As Integer = 1 To Count
            Dim qtb As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(qtb) Then
                Dim txtb As TELTANORTextBox = DirectCast(Me.Controls.Item(qtb), TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    codes(i - 1) = FormatNumericTextBox(txtb)
                Else
                    codes(i - 1) = CoreRoutines.GetFixedLengthString(txtb.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
        Return codes
    End Function

#Region "Private implementation"
    ''' <summary>
    ''' Starts at 10 to match the DefaultValue attribute on Count.
    ''' </summary>
    Private _Count As Integer = 10

    ''' <summary>
    ''' For any code type other than Alphanumeric, only digits (character codes 48 to 57) and
    ''' backspace get through. For example, '7' (55) is kept and 'A' (65) is dropped by setting
    ''' e.Handled.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode10.KeyPress, qtbCode9.KeyPress, qtbCode8.KeyPress, qtbCode7.KeyPress, qtbCode6.KeyPress, qtbCode5.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, qtbCode2.KeyPress, qtbCode1.KeyPress
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If (Asc(e.KeyChar) < 48) Or (Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
            ' Backspace (8) falls below 48, so the check above has just rejected it; this lets it
            ' through again.
            If (Asc(e.KeyChar) = 8) Then
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry means typing replaces the existing code instead of adding
    ''' to it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim txtbox As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If Not txtbox Is Nothing Then txtbox.SelectAll()
    End Sub

#End Region
#Region "MASTERFILE SELECTOR ASSIST"
    ''' <summary>
    ''' Declared WithEvents so the handlers below receive the selector's events. A new instance is
    ''' made on each button click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    ''' <summary>
    ''' Writes the returned strings into the boxes from qtbCode1 upward. It does not clear first and
    ''' does not check Count, so boxes past s.Length keep their text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For i As Integer = 0 To s.Length - 1
            Dim qtb As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(qtb) Then
                Dim txtb As TELTANORTextBox = DirectCast(Me.Controls.Item(qtb), TELTANORTextBox)
                txtb.Text = s(i)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(txtb)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Replaces the array the selector passed ByRef with one of Count entries, fills it the same
    ''' way GetValues does, and reports Count as itemCount.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count

        For i As Integer = 1 To Count
            Dim qtb As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(qtb) Then
                Dim txtb As TELTANORTextBox = DirectCast(Me.Controls.Item(qtb), TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = FormatNumericTextBox(txtb)
                Else
                    s(i - 1) = CoreRoutines.GetFixedLengthString(txtb.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

#End Region
#Region "Initialization"
    ''' <summary>
    ''' Shows an icon on the selector button instead of its caption; if the icon lookup fails, the
    ''' button keeps its designer look.
    ''' </summary>
    Private Sub ucLeaveGroups_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        Try
            Me.btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            Me.btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

#End Region
#Region "Implementation of Messagable"
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef

    ''' <summary>
    ''' Setting this applies alignment and maximum length to all ten boxes at once; every read,
    ''' write and keypress path afterwards also checks its Type.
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
    ''' Stored only so it can be handed to the selector form when it opens.
    ''' </summary>
    Public Property CurrDataTable() As System.Data.DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As System.Data.DataTable)
            _currDataTable = value
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType

    ''' <summary>
    ''' Setting this lays the boxes out again at once.
    ''' </summary>
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            Call ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Alphanumeric codes are left-aligned and others right-aligned. MaxLength limits typed input
    ''' to def.Length. An exception stops the loop part way, so earlier boxes may already be
    ''' updated.
    ''' </summary>
    Private Sub EnforceDataDefinition(def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try

            For i As Integer = 1 To 10
                Dim qtbKey As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(qtbKey) Then
                    Dim qtb As TELTANORTextBox = DirectCast(Me.Controls.Item(qtbKey), TELTANORTextBox)
                    qtb.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    qtb.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NormalText, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NormalText)
                    qtb.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless the code type is Numeric; otherwise it formats the first Count boxes. In
    ''' the code shown it is called only from the selector button handler.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(sender As Object, e As System.EventArgs)
        On Error Resume Next

        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        For i As Integer = 1 To Count
            Dim qtb As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(qtb) Then
                Dim txtb As TELTANORTextBox = DirectCast(Me.Controls.Item(qtb), TELTANORTextBox)
                FormatNumericTextBox(txtb)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared by all ten boxes: once a box passes validation, numeric content in that box (the
    ''' sender) is formatted again.
    ''' </summary>
    Private Sub qtbCode1_Validated(sender As Object, e As System.EventArgs) _
   Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated

        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim txtb As TELTANORTextBox = DirectCast(sender, TELTANORTextBox)
        FormatNumericTextBox(txtb)
    End Sub

    ''' <summary>
    ''' Numeric boxes are formatted before the selector opens. ShowDialog blocks until the selector
    ''' closes, so the form is disposed only after any SetupData or ReturnData events it raised
    ''' while open.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                Call Me.FormatNumericTextBoxes(sender, e)
            End If

            _SelectorForm = New frmMasterFileSelect("useevents", "leavegrp", CurrDataTable, False, CurrSortMode)
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Box 1 stays where it is, because both loops start at 2. The pitch between boxes is 28 + 9 =
    ''' 37 pixels, the pair offset is 37 + 2 = 39, and the pair pitch is 2*28 + 2*9 + 2*2 = 78.
    ''' </summary>
    Private Sub ChangeSelectionType(selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim szSingle As New Size(479, 26)
            Dim szRange As New Size(524, 26)

            Dim ctlWidth As Integer = 28
            Const ctlHSpacer As Integer = 9
            Const lblSeparatorWidth As Integer = 2
            Dim pos1 As Integer = 117
            Dim ypos As Integer = 3

            Dim lblY As Integer = 7

            Dim ctlPitchWidth As Integer = ctlWidth + ctlHSpacer
            Dim rangeOffset As Integer = ctlPitchWidth + lblSeparatorWidth
            Dim lblPos1 As Integer = pos1 + ctlWidth
            Dim rangePitchWidth As Integer = 2 * ctlWidth + (2 * ctlHSpacer + 2 * lblSeparatorWidth)

            Dim lblBaseName As String = "lblRange_"

            Dim ctlBaseName As String = "qtbCode"

            Dim isRangeType1 As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
            ' In range mode the boxes form from/to pairs. Even boxes sit at 117 + (b/2 - 1)*78 +
            ' 39 and odd boxes at 117 + ((b-1)/2)*78, so pair (1,2) is at 117 and 156 and pair
            ' (3,4) is at 195 and 234.
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then

                Me.Size = szRange

                For b As Integer = 2 To 10
                    Dim ctl As TELTANORTextBox = Me.Controls.Item(ctlBaseName & b.ToString)
                    ' Layout stops at the first missing box; boxes after it are not moved.
                    If ctl Is Nothing Then Exit For

                    If (b Mod 2) = 0 Then
                        ctl.Location = (New System.Drawing.Point(pos1 + ((CInt(b / 2) - 1) * rangePitchWidth + rangeOffset), ypos))

                        Dim index As Integer = CInt(b / 2)
                        Dim lblname As String = lblBaseName & index.ToString
                        Dim lbl As Label = Nothing
                        ' Separator labels are made on the first switch to range mode, copying
                        ' lblRange's text and font, and reused after that. Label n sits at 145 +
                        ' 78*(n-1), just right of box 2n-1.
                        If Me.Controls.ContainsKey(lblname) Then
                            lbl = Me.Controls.Item(lblname)
                            lbl.Visible = isRangeType1
                            lbl.BringToFront()
                        Else
                            lbl = New Label()
                            lbl.Name = lblname
                            lbl.Text = Me.lblRange.Text
                            lbl.Font = Me.lblRange.Font
                            Me.Controls.Add(lbl)
                            With lbl
                                .Location = New System.Drawing.Point(lblPos1 + rangePitchWidth * (index - 1), lblY)
                                .Visible = isRangeType1
                                .BringToFront()
                            End With
                        End If
                    Else
                        ctl.Location = (New System.Drawing.Point(pos1 + (CInt((b - 1) / 2) * rangePitchWidth), ypos))
                    End If
                    ctl.BringToFront()
                Next

            Else

                ' In single mode the boxes are evenly spaced at 117 + (a-1)*37; for example, box 2
                ' is at 154 and box 10 at 450. Existing separator labels are hidden.
                For a As Integer = 2 To 10
                    Dim ctl As TELTANORTextBox = Me.Controls.Item(ctlBaseName & a.ToString)
                    If ctl Is Nothing Then Exit For

                    ctl.Location = (New System.Drawing.Point(pos1 + (a - 1) * ctlPitchWidth, ypos))

                    If (a Mod 2) = 0 Then
                        Dim index As Integer = CInt(a / 2)
                        Dim lblname As String = lblBaseName & index.ToString
                        If Me.Controls.ContainsKey(lblname) Then
                            Dim lbl As Label = Me.Controls.Item(lblname)
                            lbl.Visible = isRangeType1
                        End If
                    End If
                Next
                Me.Size = szSingle

            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region
#Region "Sort"


    ''' <summary>
    ''' Only stored and passed to the selector form; nothing in this control sorts.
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

#End Region

End Class
