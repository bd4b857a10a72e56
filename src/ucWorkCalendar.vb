' Provides a row of up to ten code text boxes, qtbCode1 to qtbCode10, each holding one code value,
' or pairs of values shown as ranges, and passes the values to and from callers as string arrays.
' Count decides how many boxes are visible and used. CurrCodeDef decides alignment, maximum length
' and whether input is numeric. CurrSelectionType lays the boxes out singly or in pairs with
' separator labels. ChangeSelectionType positions only boxes 2 to Count and sets a fixed size, so
' Count should be set before CurrSelectionType. The button opens a modal selector form, and the
' SetupData and ReturnData handlers read the boxes for it and write the values it returns.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls

Public Class ucWorkCalendar
    Inherits System.Windows.Forms.UserControl

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        Call ClearField()

    End Sub

    ''' <summary>
    ''' Held WithEvents so its SetupData and ReturnData events reach the handlers below; each button
    ''' click assigns a new instance.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    ''' <summary>
    ''' Number of boxes in use, from 1 to 10. It sizes the arrays built by GetValues and the
    ''' SetupData handler, and it bounds the layout loops.
    ''' </summary>
    Private _Count As Integer = 10
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(10)> _
    <System.ComponentModel.Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal Value As Integer)
            ' The value is stored first. The Select then widens the control so it ends one pixel
            ' past the last visible box; for example, Count 3 gives qtbCode3.Left + qtbCode3.Width
            ' + 1. Values outside 1 to 10 reset the count to 10 and leave Width unchanged.
            _Count = Value
            Select Case Value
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

            If Value <= 0 OrElse Value > 10 Then _Count = 10

            ' Boxes 1 to the count are shown, and any box name missing from Controls is skipped.
            For i As Integer = 1 To _Count
                Dim fldName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(fldName) Then
                    With DirectCast(Me.Controls(fldName), TELTANORTextBox)
                        .Visible = True
                    End With
                End If
            Next

            ' With all ten boxes in use there is nothing left to hide.
            If _Count = 10 Then Exit Property

            ' Boxes after the count are hidden but keep their text, which ClearField and SetValues
            ' still change.
            For i As Integer = _Count + 1 To 10
                Dim fldName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(fldName) Then
                    With DirectCast(Me.Controls(fldName), TELTANORTextBox)
                        .Visible = False
                    End With
                End If
            Next
        End Set
    End Property


    ''' <summary>
    ''' Empties all ten boxes, visible or not. The constructor calls it once the designer controls
    ''' exist.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim vals(Count - 1) As String
        For n As Integer = 1 To 10
            Dim fldName As String = "qtbCode" & n.ToString
            If Me.Controls.ContainsKey(fldName) Then
                With DirectCast(Me.Controls(fldName), TELTANORTextBox)
                    .Clear()
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every box, then copies values in order, values(0) into qtbCode1 and so on. Entries
    ''' past the tenth find no box and are skipped, and entries past Count fill hidden boxes. With a
    ''' Numeric definition each box also goes through FormatNumericTextBox. Any exception ends the
    ''' loop silently and leaves the later boxes empty.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        Call ClearField()
        If values Is Nothing Then Exit Sub
        Try
            For n As Integer = 1 To values.Length
                Dim fldName As String = "qtbCode" & n.ToString
                If Me.Controls.ContainsKey(fldName) Then
                    With DirectCast(Me.Controls(fldName), TELTANORTextBox)
                        .Text = values(n - 1)
                        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Call FormatNumericTextBox(DirectCast(Me.Controls(fldName), TELTANORTextBox))
                    End With
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns one string per box in use, Count elements long. Numeric definitions take the result
    ''' of FormatNumericTextBox. Other types take GetFixedLengthString of the text, called with the
    ''' definition's Length and a space character. Under On Error Resume Next a failing line is
    ''' skipped, so its element can stay Nothing.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim vals(Count - 1) As String
        For n As Integer = 1 To Count
            Dim fldName As String = "qtbCode" & n.ToString
            If Me.Controls.ContainsKey(fldName) Then
                With DirectCast(Me.Controls(fldName), TELTANORTextBox)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        vals(n - 1) = FormatNumericTextBox(DirectCast(Me.Controls(fldName), TELTANORTextBox))
                    Else
                        vals(n - 1) = CoreRoutines.GetFixedLengthString(.Text, CurrCodeDef.Length, " "c, True)
                    End If
                End With
            End If
        Next
        Return vals
    End Function

    ''' <summary>
    ''' For any type other than Alphanumeric, only character codes 48 to 57 (the digits) and
    ''' backspace get through. 'A' (65) is marked handled and dropped, and '5' (53) passes.
    ''' Backspace (8) is first marked handled by the range test and then released.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on entry lets typing replace the whole code.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim qtb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If qtb Is Nothing Then Exit Sub
        qtb.SelectAll()
    End Sub

    ''' <summary>
    ''' Writes the selector's returned strings into the boxes in order, s(0) into qtbCode1. A
    ''' Nothing array changes nothing. The boxes are not cleared first, so boxes beyond the array
    ''' length keep their text. With a Numeric definition each written box is reformatted.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For i As Integer = 0 To s.Length - 1
            Dim name As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(name) = True Then
                With DirectCast(Me.Controls(name), TELTANORTextBox)
                    .Text = s(i)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        Call FormatNumericTextBox(DirectCast(Me.Controls(name), TELTANORTextBox))
                    End If
                End With
            End If
        Next   'i
    End Sub

    ''' <summary>
    ''' Builds the array the selector starts from. It is resized to Count, itemCount is set to
    ''' Count, and each element is filled the same way GetValues fills it, so the dialog sees the
    ''' values a caller would.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)
        itemCount = Count
        For i As Integer = 1 To Count
            Dim name As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(name) Then
                With DirectCast(Me.Controls(name), TELTANORTextBox)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        s(i - 1) = FormatNumericTextBox(DirectCast(Me.Controls(name), TELTANORTextBox))
                    Else
                        s(i - 1) = CoreRoutines.GetFixedLengthString(.Text, CurrCodeDef.Length, " "c, True)
                    End If
                End With
            End If
        Next   'i

    End Sub

    ''' <summary>
    ''' Replaces the button caption with an icon. If loading the icon fails, the exception is
    ''' swallowed before the caption is cleared, so the button keeps its designer text.
    ''' </summary>
    Private Sub ucWorkCalendar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    ''' <summary>
    ''' Setting the definition at once reapplies alignment and MaxLength to all ten boxes. Other
    ''' members read Type and Length from it on every call, so it must be set before values are
    ''' typed or read.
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

    Private _currDataTable As DataTable
    ''' <summary>
    ''' Passed unchanged to the selector form as its data source when the button is clicked.
    ''' </summary>
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Setting the type at once lays the boxes out again for single or range entry.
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
    ''' Alphanumeric codes align left and every other type aligns right. MaxLength becomes the
    ''' definition's Length, so typed codes cannot exceed it. An error is swallowed and leaves the
    ''' later boxes unchanged.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For n As Integer = 1 To 10
                Dim fldName As String = "qtbCode" & n.ToString
                If Me.Controls.ContainsKey(fldName) Then
                    With DirectCast(Me.Controls(fldName), TELTANORTextBox)
                        .TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                        .ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.All, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.All)
                        .MaxLength = def.Length
                    End With
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reformats every box in use when the definition is Numeric. It has an event-handler
    ''' signature, but in this class only the button click calls it.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For n As Integer = 1 To Count
            Dim fldName As String = "qtbCode" & n.ToString
            If Me.Controls.ContainsKey(fldName) Then
                Call FormatNumericTextBox(DirectCast(Me.Controls(fldName), TELTANORTextBox))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reformats a numeric box once it passes validation as focus leaves it.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, _
                                                                                                qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim qtb As TELTANORTextBox = DirectCast(sender, TELTANORTextBox)
        Call FormatNumericTextBox(qtb)
    End Sub

    ''' <summary>
    ''' Numeric boxes are formatted first. The selector is then shown modally with the current table
    ''' and sort mode and disposed once it closes. Its connection to the boxes is the SetupData and
    ''' ReturnData handlers above.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                Call FormatNumericTextBoxes(sender, e)
            End If
            _SelectorForm = New frmMasterFileSelect("useevents", "workcalendar", CurrDataTable, False, CurrSortMode)
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lays out boxes 2 to Count while qtbCode1 stays where it is. Both branches stop at the first
    ''' missing box, because Controls returns Nothing for an unknown key and the loop then exits.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)

        Try
            Dim szNormal As New System.Drawing.Size(500, 26)
            Dim szRange As New System.Drawing.Size(517, 26)

            Dim boxWidth As Integer = 30
            Dim spacing As Integer = boxWidth + 9
            Dim spacing_2 As Integer = spacing + 2
            Dim xStartNormal As Integer = 117
            Dim yStart As Integer = 3
            ' Range label positions start at 147 for the first label and add 82 (xLblStart) for
            ' each later pair.
            Dim xStartRange As Integer = xStartNormal + boxWidth
            Dim yLabel As Integer = 7
            Dim xLblStart As Integer = 2 * boxWidth + 22

            Dim tbBaseName As String = "qtbCode"
            Dim lblBaseName As String = "lblRange_"

            Dim visibility As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
            ' In range mode odd boxes start pairs at 117 plus 82 per earlier pair, and even boxes
            ' sit 41 to the right with a separator label between them. For example, qtbCode2 goes
            ' to 158 with lblRange_1 at 147, qtbCode3 to 199, and qtbCode4 to 240 with lblRange_2
            ' at 229.
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = szRange
                For n As Integer = 2 To Me.Count   'qtbCode2 to qtbCode + last (qtbCode1 is stationary at Left = 118)
                    Dim tb As TELTANORTextBox = DirectCast(Me.Controls(tbBaseName & n.ToString), TELTANORTextBox)
                    If tb Is Nothing Then Exit For
                    If n Mod 2 = 0 Then
                        tb.Location = New System.Drawing.Point(xStartNormal + ((CInt(n / 2) - 1) * xLblStart + spacing_2), yStart)
                        Dim idx As Integer = CInt(n / 2)
                        Dim lblKey As String = lblBaseName & idx.ToString
                        Dim lb As Label = Nothing
                        If Me.Controls.ContainsKey(lblKey) Then
                            lb = DirectCast(Me.Controls(lblKey), Label)
                            lb.Visible = visibility
                            lb.BringToFront()
                        Else
                            ' A missing separator label is created once, copying text and font
                            ' from the designer's lblRange, and later layouts reuse it.
                            lb = New Label
                            lb.Name = lblKey
                            lb.Text = lblRange.Text
                            lb.Font = lblRange.Font
                            Me.Controls.Add(lb)
                            With lb
                                .Location = New System.Drawing.Point(xStartRange + xLblStart * (idx - 1), yLabel)
                                .Visible = visibility
                                .BringToFront()
                            End With
                        End If
                    Else
                        tb.Location = New System.Drawing.Point(xStartNormal + (CInt((n - 1) / 2) * xLblStart), yStart)
                    End If
                    ' BringToFront keeps the boxes above the labels where they overlap.
                    tb.BringToFront()
                Next
            Else
                ' In single mode the boxes step by 39 pixels (box width plus 9), so qtbCode2 goes
                ' to 156 and qtbCode3 to 195. Any existing separator labels are hidden.
                For n As Integer = 2 To Me.Count   'qtbCode2 to qtbCode
                    Dim ctrl As TELTANORTextBox = DirectCast(Me.Controls(tbBaseName & n.ToString), TELTANORTextBox)
                    If ctrl Is Nothing Then Exit For
                    ctrl.Location = New System.Drawing.Point(xStartNormal + ((n - 1) * spacing), yStart)
                    If n Mod 2 = 0 Then   'Range separator control
                        Dim idx As Integer = CInt(n / 2)
                        If Me.Controls.ContainsKey(lblBaseName & idx.ToString) Then
                            Dim lb As Label = DirectCast(Me.Controls(lblBaseName & idx.ToString), Label)
                            lb.Visible = visibility
                        End If
                    End If
                Next
                ' This fixed size replaces the width the Count setter computed.
                Me.Size = szNormal
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    ''' <summary>
    ''' Passed to the selector form along with CurrDataTable.
    ''' </summary>
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property
End Class
