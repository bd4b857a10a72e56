''' <summary>
''' A user control of up to ten code text boxes, qtbCode1 to qtbCode10, for entering codes either as
''' a list of single codes or, in range layout, as from-to pairs with a label between each pair.
''' Count sets how many boxes show, and CurrSelectionType rearranges them through
''' ChangeSelectionType. CurrCodeDef sets alignment and maximum length, filters typed keys, and
''' decides whether values pass through FormatNumericTextBox. Values go in through SetValues or the
''' selector's ReturnData event and come out through GetValues or SetupData, each box being found by
''' its built name in Me.Controls. The button opens frmMasterFileSelect modally with CurrDataTable
''' and CurrSortMode, and only a returned selection raises DataChanged; every value path reads
''' CurrCodeDef.Type, so it should be set before values are read, written or typed.
''' </summary>
Public Class ucBargainingUnit
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Clearing at construction runs under On Error Resume Next, so a failure in ClearField
        ' never stops the control from being created.
        On Error Resume Next
        Call ClearField()
    End Sub

    ''' <summary>
    ''' Number of boxes in use, 1 to 10; it bounds GetValues, SetupData and FormatNumericTextBoxes,
    ''' while ClearField and EnforceDataDefinition always cover all ten boxes.
    ''' </summary>
    Private _Count As Integer = 10
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(10)> _
    <System.ComponentModel.Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value

            ' Width is cut to the right edge of the last shown box plus one pixel, so it follows
            ' where the boxes sit at that moment; e.g. Count = 3 gives qtbCode3.Left +
            ' qtbCode3.Width + 1. An out-of-range value resets the count to 10 but leaves the
            ' width as it was. ChangeSelectionType sets a fixed Size, so whichever of the two
            ' setters runs last decides the width.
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

            ' From here on errors are skipped, so a box that fails to show or hide does not stop
            ' the others.
            On Error Resume Next
            If value <= 0 OrElse value > 10 Then
                _Count = 10
            End If
            For cntr As Integer = 1 To _Count
                Dim ikey As String = "qtbCode" & cntr.ToString
                If Me.Controls.ContainsKey(ikey) Then
                    Dim ictrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                    ictrl = CType(Me.Controls.Item(ikey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ictrl.Visible = True
                End If
            Next

            ' With all ten in use nothing needs hiding; otherwise boxes _Count+1 to 10 are hidden,
            ' e.g. Count = 4 hides qtbCode5 to qtbCode10. Hidden boxes keep their text.
            If _Count = 10 Then
                Exit Property
            End If

            For cntr As Integer = _Count + 1 To 10
                Dim ikey As String = "qtbCode" & cntr.ToString
                If Me.Controls.ContainsKey(ikey) Then
                    Dim ictrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                    ictrl = CType(Me.Controls.Item(ikey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ictrl.Visible = False
                End If
            Next

        End Set
    End Property

    Public Sub ClearField()
        On Error Resume Next
        Dim resdates(0 To Count - 1) As String

        ' Clears all ten boxes, not just the first Count, so hidden boxes lose their text too.
        For cntr As Integer = 1 To 10
            Dim ikey As String = "qtbCode" & cntr.ToString
            If Me.Controls.ContainsKey(ikey) Then
                Dim ictrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                ictrl = CType(Me.Controls.Item(ikey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                ictrl.Clear()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Replaces the contents: every box is cleared, then values(i) goes into box i+1. A Nothing
    ''' array leaves all boxes blank. Values past the tenth are skipped because no such box exists,
    ''' but values past Count land in hidden boxes that GetValues never reads. Unlike a selector
    ''' return, this raises no DataChanged.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        Call ClearField()

        If IsNothing(values) = True Then
            Exit Sub
        End If

        ' Any exception, such as one from reading CurrCodeDef.Type, ends the loop silently,
        ' leaving the boxes written so far filled and the rest blank.
        Try
            For cntr As Integer = 1 To values.Length
                ' "qtbCode10"
                Dim ikey As String = "qtbCode" & cntr.ToString
                If Me.Controls.ContainsKey(ikey) Then
                    Dim ictrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                    ictrl = CType(Me.Controls.Item(ikey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ictrl.Text = values(cntr - 1)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        Call FormatNumericTextBox(ictrl)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns exactly Count strings, element i taken from box i+1. Numeric codes come back as
    ''' FormatNumericTextBox's result; others go through GetFixedLengthString with
    ''' CurrCodeDef.Length and a space fill. Under On Error Resume Next a failing element stays
    ''' Nothing and the loop goes on.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim retvalue(0 To Count - 1) As String

        For cntr As Integer = 1 To Count
            Dim ikey As String = "qtbCode" & cntr.ToString
            If Me.Controls.ContainsKey(ikey) Then
                Dim ictrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                ictrl = CType(Me.Controls.Item(ikey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    retvalue(cntr - 1) = FormatNumericTextBox(ictrl)
                Else
                    retvalue(cntr - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(ictrl.Text, Me.CurrCodeDef.Length, " ", True)
                End If
            End If
        Next

        Return retvalue
    End Function

    ''' <summary>
    ''' For any code type other than Alphanumeric, only the digits 0 to 9 (character codes 48 to 57)
    ''' and backspace (8) reach the box; e.g. '-' (45) or 'A' (65) is swallowed by setting Handled.
    ''' Pasted text raises no KeyPress and is not filtered here.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode10.KeyPress, qtbCode9.KeyPress, qtbCode8.KeyPress, qtbCode7.KeyPress, qtbCode6.KeyPress, qtbCode5.KeyPress, qtbCode4.KeyPress, qtbCode3.KeyPress, qtbCode2.KeyPress, qtbCode1.KeyPress
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry makes the first keystroke replace the old code instead of
    ''' appending to it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode10.Enter, qtbCode9.Enter, qtbCode8.Enter, qtbCode7.Enter, qtbCode6.Enter, qtbCode5.Enter, qtbCode4.Enter, qtbCode3.Enter, qtbCode2.Enter, qtbCode1.Enter
        Dim box As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If box IsNot Nothing Then
            box.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' WithEvents lets any SetupData or ReturnData the selector raises while shown modally reach
    ''' the handlers below. Each button click replaces this with a new instance.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Writes selection item i into box i+1 without clearing first, so boxes past the end of the
    ''' returned array keep their earlier text. A Nothing result changes nothing and raises no
    ''' event; otherwise DataChanged is raised, even if some writes failed under On Error Resume
    ''' Next.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If IsNothing(s) = True Then
            Exit Sub
        End If

        Dim ikey As String
        For i As Integer = 0 To s.Length - 1
            ikey = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(ikey) Then
                Dim ictrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                ictrl = CType(Me.Controls.Item(ikey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                ictrl.Text = s(i)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    Call FormatNumericTextBox(ictrl)
                End If
            End If
        Next

        RaiseEvent DataChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Hands the selector the current values through the ByRef parameters: itemCount becomes Count,
    ''' and s is replaced by a new Count-length array built by the same formatting rules as
    ''' GetValues.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        Dim result(0 To Count - 1) As String

        itemCount = Count

        For cntr As Integer = 1 To Count
            Dim ikey As String = "qtbCode" & cntr.ToString
            If Me.Controls.ContainsKey(ikey) Then
                Dim ictrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                ictrl = CType(Me.Controls.Item(ikey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    result(cntr - 1) = FormatNumericTextBox(ictrl)
                Else
                    result(cntr - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(ictrl.Text, Me.CurrCodeDef.Length, " ", True)
                End If
            End If
        Next

        s = result
    End Sub

    ''' <summary>
    ''' The button shows only the icon; if loading it fails, the button keeps the image and text it
    ''' already had.
    ''' </summary>
    Private Sub ucBargainingUnit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    ''' <summary>
    ''' Setting this re-applies alignment and maximum length to all ten boxes at once; the same
    ''' value's Type then steers key filtering, formatting and how values are returned.
    ''' </summary>
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value

            Call EnforceDataDefinition(value)
        End Set
    End Property

    Private _currDataTable As System.Data.DataTable
    ''' <summary>
    ''' Passed as given to the frmMasterFileSelect constructor on each button click; nothing else
    ''' here reads it.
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
    ''' Setting this re-lays the boxes at once through ChangeSelectionType, which also resizes the
    ''' control.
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

    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        ' A failure, e.g. in reading def.Type, is swallowed and leaves boxes not yet reached with
        ' their earlier settings.
        Try
            For cntr As Integer = 1 To 10
                Dim ikey As String = "qtbCode" & cntr.ToString
                If Me.Controls.ContainsKey(ikey) Then
                    Dim ictrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                    ictrl = CType(Me.Controls.Item(ikey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ' IIf evaluates both branches and returns Object, hence the CType back to the
                    ' enum. Alphanumeric codes align left and all other types right; MaxLength
                    ' follows def.Length, the same length GetValues pads to.
                    ictrl.TextAlign = CType(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right), HorizontalAlignment)
                    ictrl.ContentSpec = CType(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphabetic, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphabetic), TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec)
                    ictrl.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Not wired to any event by Handles; the button click calls it. It acts only for numeric codes
    ''' and only on boxes 1 to Count.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        For cntr As Integer = 1 To Count
            Dim ikey As String = "qtbCode" & cntr.ToString
            If Me.Controls.ContainsKey(ikey) Then
                Dim ictrl As TELTANORSystem.GUI.Controls.TELTANORTextBox
                ictrl = CType(Me.Controls.Item(ikey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                Call FormatNumericTextBox(ictrl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs once any box passes validation as focus leaves it, so numeric codes are reformatted as
    ''' soon as the user moves on. sender is assigned without a cast, relying on implicit
    ''' conversion.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub

        Dim txtbox As TELTANORSystem.GUI.Controls.TELTANORTextBox = sender
        Call FormatNumericTextBox(txtbox)
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                Call FormatNumericTextBoxes(sender, e)
            End If

            ' The dialog runs modally and is disposed once closed. Any exception, including one
            ' from reading CurrCodeDef, is swallowed, so a click can quietly do nothing.
            _SelectorForm = New frmMasterFileSelect("useevents", "bargainingunit", CurrDataTable, False, CurrSortMode)
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            ' Range layout widens the control to 454 and pairs the boxes; single layout lists them
            ' 30 pixels apart at 117 + (n-1)*30, e.g. box 2 at 147 and box 10 at 387, ending at
            ' 408 inside the 409 width. Box 1 is never moved.
            Dim orgSize As New Drawing.Size(409, 26)
            Dim newSize As New Drawing.Size(454, 26)
            Dim textBoxWidth As Integer = 21
            ' textBoxSpacingSingle is 30, the step between listed boxes; textBoxSpacingMulti is
            ' 32, the offset of a 'to' box from its 'from' box; rightStartPos is 138, the right
            ' edge of box 1.
            Dim textBoxSpacingSingle As Integer = textBoxWidth + 9
            Dim textBoxSpacingMulti As Integer = textBoxSpacingSingle + 2
            Dim leftStartPos As Integer = 117
            Dim textBoxTop As Integer = 3
            Dim rightStartPos As Integer = leftStartPos + textBoxWidth
            Dim labelTop As Integer = 7
            ' Range layout pairs the boxes as from-to: groupSpacing is 64, one pair's step. Odd box n
            ' sits at 117 + ((n-1)/2)*64 (box 3 at 181) and even box n at 117 + (n/2-1)*64 + 32
            ' (box 2 at 149). Box 10 ends at 426, inside the 454 width.
            Dim groupSpacing As Integer = (2 * textBoxWidth) + 22

            Dim controlPrefixQTextBox As String = "qtbCode"
            Dim controlPrefixRangeLabel As String = "lblRange_"

            Dim show As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)

            ' The control grows before the boxes move outward, and in the other branch it shrinks
            ' only after they move back.
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = newSize

                For loopcnt As Integer = 2 To 10
                    Dim obj As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(controlPrefixQTextBox & loopcnt.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ' Indexing Me.Controls by a missing name gives Nothing, so layout stops at the
                    ' first absent box.
                    If obj Is Nothing Then Exit For
                    If (loopcnt Mod 2) = 0 Then
                        obj.Location = New System.Drawing.Point(leftStartPos + (((CInt(loopcnt / 2) - 1) * groupSpacing) + textBoxSpacingMulti), textBoxTop)

                        'rangelabel
                        Dim labelNumber As Integer = loopcnt / 2
                        ' Each even box n gets label lblRange_(n/2) in the gap before it: label k
                        ' sits at 138 + (k-1)*64, so label 1 is at x 138, between box 1 ending at
                        ' 138 and box 2 at 149. Labels are made once, copying lblRange's text and
                        ' font, and found by name on later layouts.
                        Dim labelName As String = controlPrefixRangeLabel & labelNumber.ToString
                        Dim lbl As Windows.Forms.Label = Nothing
                        If Me.Controls.ContainsKey(labelName) Then
                            lbl = CType(Me.Controls(labelName), Windows.Forms.Label)
                            lbl.Visible = show
                            lbl.BringToFront()
                        Else
                            lbl = New Windows.Forms.Label
                            lbl.Name = labelName
                            lbl.Text = Me.lblRange.Text
                            lbl.Font = Me.lblRange.Font
                            Me.Controls.Add(lbl)
                            With lbl
                                .Location = New System.Drawing.Point((rightStartPos + ((labelNumber - 1) * groupSpacing)), labelTop)
                                .Visible = show
                                .BringToFront()
                            End With
                        End If
                    Else
                        obj.Location = New System.Drawing.Point(leftStartPos + (CInt((loopcnt - 1) / 2) * groupSpacing), textBoxTop)
                    End If
                    obj.BringToFront()
                Next
            Else
                For loopcnt As Integer = 2 To 10
                    Dim obj As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(controlPrefixQTextBox & loopcnt.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If obj Is Nothing Then Exit For
                    obj.Location = New System.Drawing.Point(leftStartPos + ((loopcnt - 1) * textBoxSpacingSingle), textBoxTop)
                    ' In single layout the range labels are only hidden, never removed, and only
                    ' if an earlier range layout created them.
                    If (loopcnt Mod 2) = 0 Then
                        Dim labelNumber As Integer = loopcnt / 2
                        Dim labelName As String = controlPrefixRangeLabel & labelNumber.ToString
                        If Me.Controls.ContainsKey(labelName) Then
                            Dim lbl As Windows.Forms.Label
                            lbl = CType(Me.Controls(labelName), Windows.Forms.Label)
                            lbl.Visible = show
                        End If
                    End If
                Next

                Me.Size = orgSize
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Passed to the selector constructor with CurrDataTable; nothing else here reads it.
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
