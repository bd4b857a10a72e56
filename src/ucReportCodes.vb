' Provides a user control with up to ten code text boxes, qtbCode1 to qtbCode10, for entering
' report codes either as a list or as from/to ranges. Setting CurrCodeDef applies alignment, input
' spec and length to the boxes, CurrSelectionType rearranges the boxes and range labels, and Count
' decides how many boxes are shown and read. Values come in through SetValues or the selector
' dialog and go out through GetValues; numeric codes pass through FormatNumericTextBox and other
' codes are padded to the defined length. The button opens frmMasterFileSelect modally; its
' SetupData event pulls the current codes and its ReturnData event writes the chosen codes back
' and raises DataChanged.
Option Explicit On
Option Strict Off

Imports System.ComponentModel
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls

''' <summary>
''' Boxes are found by building the name "qtbCode" plus an index from 1 to 10 and looking it up in
''' Me.Controls. Most methods skip a missing name through ContainsKey, while ChangeSelectionType
''' stops at the first missing box.
''' </summary>
Public Class ucReportCodes

#Region "Master File Code Fields"
    ''' <summary>
    ''' Matches the DefaultValue(10) on Count, so the designer serializes Count only when a form
    ''' uses fewer boxes.
    ''' </summary>
    Private _Count As Integer = 10

    Public Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            ' The definition goes to all ten boxes, hidden ones included, so boxes shown later by
            ' raising Count already carry the right length and input spec.
            EnforceDataDefinition(value)
        End Set
    End Property

    Public Property CurrDataTable As DataTable
        Get
            Return _currDataTable
        End Get
        Set(value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Public Property CurrSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ' Layout happens as soon as the value is assigned. Because ChangeSelectionType sets
            ' Me.Size, it overwrites any width that Count set earlier, and setting Count
            ' afterwards narrows the control again.
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Alphanumeric codes get left alignment and the alphanumeric spec. Every other type gets right
    ''' alignment and the money-format spec, and MaxLength is the definition's Length in both cases.
    ''' Exceptions are swallowed, so boxes already handled keep their new settings.
    ''' </summary>
    Private Sub EnforceDataDefinition(def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i As Integer = 1 To 10
                Dim controlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(controlName) Then
                    With DirectCast(Me.Controls(controlName), TELTANORTextBox)
                        ' IIf evaluates both branches and returns Object; assigning that result to
                        ' these properties compiles only because Option Strict is Off.
                        .TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                        .ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.OnlyValidMoneyFormat)
                        .MaxLength = def.Length
                    End With
                End If

            Next
        Catch ex As Exception

        End Try
    End Sub

    Public Property CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property

    ''' <summary>
    ''' Count both sizes the control and limits what GetValues and SetupData read. For 1 to 10, the
    ''' width becomes that box's right edge plus one pixel: with qtbCode3 at Left 177 and 21 wide,
    ''' the control becomes 199 wide. Any other value, such as 0 or 12, becomes 10 but leaves the
    ''' width unchanged.
    ''' </summary>
    <Browsable(True), DefaultValue(10), Category("Custom")>
    Public Property Count As Integer
        Get
            Return _Count
        End Get
        Set(value As Integer)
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
                    _Count = 10
            End Select

            On Error Resume Next
            ' Repeats the 1-to-10 clamp so the show and hide loops below always get a valid count.
            If value > 0 AndAlso value <= 10 Then
                _Count = value
            Else
                _Count = 10
            End If
            Dim ctlName As String
            ' Boxes 1 to Count are shown and the rest hidden. Hidden boxes keep their text, and
            ' SetValues and ClearField still write to them.
            For i As Integer = 1 To _Count
                ctlName = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctlName) Then DirectCast(Me.Controls.Item(ctlName), TELTANORTextBox).Visible = True
            Next
            ' A count of 10 has nothing to hide.
            If _Count = 10 Then Exit Property
            For i As Integer = _Count + 1 To 10
                ctlName = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctlName) Then DirectCast(Me.Controls.Item(ctlName), TELTANORTextBox).Visible = False
            Next
        End Set
    End Property

    ''' <summary>
    ''' Backing fields for the four Curr properties. VB allows them to be declared after the
    ''' properties that use them.
    ''' </summary>
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef, _currDataTable As DataTable, _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType, _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode


    ''' <summary>
    ''' WithEvents lets the ReturnData and SetupData handlers below receive events from each new
    ''' dialog assigned in btnPayCodeSelections_Click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' Clears the boxes once InitializeComponent has created them; errors are ignored so
        ' construction does not fail here.
        Me.ClearField()

    End Sub

    ''' <summary>
    ''' Clears all ten boxes, regardless of Count.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim codes(Me.Count - 1) As String
        For i As Integer = 1 To 10
            Dim controlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(controlName) Then
                DirectCast(Me.Controls(controlName), TELTANORTextBox).Clear()
            End If
        Next

    End Sub

    ''' <summary>
    ''' The boxes are cleared first, so boxes past the end of values end up empty, and values past
    ''' the tenth are skipped because no such box exists. For numeric definitions each filled box is
    ''' reformatted at once. Unlike the selector path, this does not raise DataChanged.
    ''' </summary>
    Public Sub SetValues(values As String())
        Me.ClearField()
        If values Is Nothing Then Exit Sub

        Try
            For i As Integer = 1 To values.Length
                Dim controlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(controlName) Then
                    With DirectCast(Me.Controls(controlName), TELTANORTextBox)
                        .Text = values(i - 1)
                        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                            FormatNumericTextBox(DirectCast(Me.Controls(controlName), TELTANORTextBox))
                        End If
                    End With

                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns exactly Count entries in box order. Numeric codes take the string returned by
    ''' FormatNumericTextBox; other codes are space-padded by GetFixedLengthString to
    ''' CurrCodeDef.Length. Under On Error Resume Next, an entry whose read fails stays Nothing.
    ''' </summary>
    Public Function GetValues(Optional padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim codes(Me.Count - 1) As String
        For i As Integer = 1 To Me.Count
            Dim controlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(controlName) Then
                With DirectCast(Me.Controls(controlName), TELTANORTextBox)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        codes(i - 1) = FormatNumericTextBox(DirectCast(Me.Controls(controlName), TELTANORTextBox))
                    Else
                        codes(i - 1) = GetFixedLengthString(.Text, CurrCodeDef.Length, " "c, True)
                    End If

                End With
            End If
        Next
        Return codes
    End Function

    ''' <summary>
    ''' For any type other than Alphanumeric, only the digits 0 to 9 and backspace (character 8) get
    ''' through. Every other key, including a decimal point or minus sign, is marked handled and
    ''' dropped.
    ''' </summary>
    Private Sub NumericKeyPressCheck(sender As Object, e As KeyPressEventArgs) Handles qtbCode10.KeyPress, qtbCode9.KeyPress,
        qtbCode7.KeyPress, qtbCode6.KeyPress, qtbCode5.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, qtbCode2.KeyPress, qtbCode1.KeyPress,
        qtbCode8.KeyPress
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on entry lets a typed code replace the old one rather than being added to
    ''' it.
    ''' </summary>
    Private Sub TextBox_Enter(sender As Object, e As System.EventArgs) Handles qtbCode10.Enter, qtbCode9.Enter, qtbCode8.Enter,
        qtbCode7.Enter, qtbCode6.Enter, qtbCode5.Enter, qtbCode4.Enter, qtbCode3.Enter, qtbCode2.Enter, qtbCode1.Enter
        Dim txt As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If txt IsNot Nothing Then
            txt.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Copies s(0) onward into qtbCode1 onward without clearing first, so boxes past the end of s
    ''' keep their old text. A Nothing array returns before DataChanged is raised.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub

        For i As Integer = 0 To s.Length - 1
            Dim controlName As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(controlName) Then
                With DirectCast(Me.Controls(controlName), TELTANORTextBox)
                    .Text = s(i)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        FormatNumericTextBox(DirectCast(Me.Controls(controlName), TELTANORTextBox))
                    End If
                End With
            End If
        Next
        RaiseEvent DataChanged(Me, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Fills the dialog's arrays before it shows: s is resized to Count and itemCount is set to
    ''' match. Each entry is then built the same way GetValues builds its array, so the dialog opens
    ''' with the codes already typed.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Me.Count - 1)
        itemCount = Me.Count
        For i As Integer = 1 To Me.Count
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                With DirectCast(Me.Controls(ctlName), TELTANORTextBox)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        s(i - 1) = FormatNumericTextBox(DirectCast(Me.Controls(ctlName), TELTANORTextBox))
                    Else
                        s(i - 1) = GetFixedLengthString(.Text, CurrCodeDef.Length, " "c, True)
                    End If
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the button text with an icon. If the icon cannot be loaded, the exception skips
    ''' both assignments and the button keeps its designer text and image.
    ''' </summary>
    Private Sub ucReportCodes_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Reformats each visible box when the definition is numeric; sender and e are not used.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(sender As Object, e As EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For i As Integer = 1 To Me.Count
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                FormatNumericTextBox(DirectCast(Me.Controls(ctlName), TELTANORTextBox))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reformats a box once the user leaves it and validation succeeds, but only for numeric
    ''' definitions.
    ''' </summary>
    Private Sub qtbCode1_Validated(sender As Object, e As System.EventArgs) Handles qtbCode10.Validated, qtbCode9.Validated,
        qtbCode8.Validated, qtbCode7.Validated, qtbCode6.Validated, qtbCode5.Validated, qtbCode4.Validated, qtbCode3.Validated,
        qtbCode2.Validated, qtbCode1.Validated
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim txt As TELTANORTextBox = DirectCast(sender, TELTANORTextBox)
        FormatNumericTextBox(txt)
    End Sub

    ''' <summary>
    ''' Numeric boxes are formatted first so that SetupData hands the dialog formatted values.
    ''' ShowDialog blocks until the dialog closes, and meanwhile its events reach the handlers
    ''' above; the dialog is disposed afterwards. Errors are swallowed, so a failure while opening
    ''' shows nothing.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(sender As Object, e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If
            Me._SelectorForm = New frmMasterFileSelect("useevents", "repcode", Me.CurrDataTable, False, CurrSortMode)
            Me._SelectorForm.ShowDialog()
            Me._SelectorForm.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Range mode pairs the boxes as from and to: odd boxes start a pair and even boxes sit 32
    ''' pixels to the right, with a lblRange_ label between them. Pairs step by 64, so box 2 goes to
    ''' 149, box 3 to 181, box 4 to 213, and lblRange_1 to 138. List mode spaces boxes 30 apart,
    ''' putting box 2 at 147 and box 10 at 387. Box 1 keeps its designer position in both modes.
    ''' </summary>
    Private Sub ChangeSelectionType(selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim baseSize As New System.Drawing.Size(409, 26),
                rangeSize As New System.Drawing.Size(454, 26), fieldWidth As Integer = 21, separatorGap As Integer = fieldWidth + 9, interfieldsGap As Integer = separatorGap + 2,
                startLocationX As Integer = 117, startLocationY As Integer = 3, lblStartLocationX As Integer = startLocationX + fieldWidth,
                lblLocationY As Integer = 7, spaceIncrease As Integer = (2 * fieldWidth) + 22, controlBaseName As String = "qtbCode", lblBaseName As String = "lblRange_",
                rangemode As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)

            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = rangeSize
                Dim cbx As TELTANORTextBox
                For i As Integer = 2 To 10
                    ' Me.Controls returns Nothing for an unknown key, so the loop stops at the
                    ' first missing box instead of failing.
                    cbx = DirectCast(Me.Controls(controlBaseName & i.ToString), TELTANORTextBox)
                    If cbx Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        ' The / operator divides in floating point in VB; CType to Integer is
                        ' exact here because i is even.
                        cbx.Location = New System.Drawing.Point(startLocationX + ((CType((i / 2), Integer) - 1) * spaceIncrease + interfieldsGap), startLocationY)
                        Dim lblIdx As Integer = CType((i / 2), Integer)
                        Dim lblName As String = lblBaseName & lblIdx.ToString, lbl As Label = Nothing
                        If Me.Controls.ContainsKey(lblName) Then
                            lbl = DirectCast(Me.Controls(lblName), Label)
                            lbl.Visible = rangemode
                            lbl.BringToFront()
                        Else
                            ' A new label copies lblRange's text and font and is positioned here.
                            ' Later switches reuse it through the ContainsKey branch, which
                            ' changes only its visibility and z-order.
                            lbl = New Label() With {.Name = lblName, .Text = lblRange.Text, .Font = lblRange.Font}
                            Me.Controls.Add(lbl)
                            With lbl
                                .Location = New System.Drawing.Point(lblStartLocationX + (spaceIncrease * (lblIdx - 1)), lblLocationY)
                                .Visible = rangemode
                                .BringToFront()
                            End With
                        End If
                    Else
                        cbx.Location = New System.Drawing.Point(startLocationX + CType((i - 1) / 2, Integer) * spaceIncrease, startLocationY)
                    End If
                    cbx.BringToFront()
                Next
            Else

                Dim cbx As TELTANORTextBox
                For i As Integer = 2 To 10
                    cbx = DirectCast(Me.Controls(controlBaseName & i.ToString), TELTANORTextBox)
                    If cbx Is Nothing Then Exit For
                    cbx.Location = New System.Drawing.Point(startLocationX + (((i - 1) * separatorGap)), startLocationY)
                    If i Mod 2 = 0 Then
                        Dim lblName As String = lblBaseName & CType((i / 2), Integer).ToString
                        ' List mode only hides range labels that already exist; it creates none.
                        If Me.Controls.ContainsKey(lblName) Then DirectCast(Me.Controls(lblName), Label).Visible = rangemode
                    End If
                Next
                Me.Size = baseSize
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
