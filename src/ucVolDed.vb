' A user control for entering a row of deduction codes in up to twenty text boxes named qtbCode1
' to qtbCode20, which most methods reach by building the name and looking it up in Me.Controls
' rather than through the designer fields. Count decides how many boxes are visible and how wide
' the control is, and it also bounds the reads done by GetValues, GetValuesString, the selector
' setup and the layout loops. Values come in through SetValues or the selector dialog's ReturnData
' event and go out through GetValues, GetValuesString or its SetupData event, each passing the box
' through FormatNumericTextBox. The lblEmp, Range and CurrSelectionType setters each rearrange the
' boxes, and the range layouts place lblRange_N labels, created on first use, between pairs of
' boxes.
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures

Public Class ucVolDed

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The dialog held here is declared WithEvents, so assigning a new form in the button click is
    ''' what connects the ReturnData and SetupData handlers below.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        On Error Resume Next

        ' On Error Resume Next above lets construction finish even if clearing fails; ClearField
        ' empties all twenty boxes, not just the ten that the default Count of 10 shows.
        ClearField()

    End Sub

    ''' <summary>
    ''' Number of boxes in use; only 1 to 10 or 20 are kept as given, and the Count setter maps any
    ''' other value to 10 or 20.
    ''' </summary>
    Private _Count As Integer = 10

    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(10)>
    <ComponentModel.Category("Custom")>
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal Value As Integer)

            _Count = Value
            ' Height is reset to one row of 26 on every set; only the case for 20 raises it to 52
            ' for a second row.
            Me.Height = 26

            ' Each case widens the control to the right edge of the last box in use plus one
            ' pixel; 20 uses box 10's edge because lblEmp gives boxes 11 to 20 the same Left as
            ' boxes 1 to 10.
            Select Case Value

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

                Case 20
                    Me.Width = qtbCode10.Left + qtbCode10.Width + 1
                    Me.Height = 52

                ' Any other value falls back to 10 and leaves the width as it was. For example, 15
                ' ends as 10 with boxes 11 to 20 hidden, while 0 or 25 are pushed on to 20 by the
                ' check below.
                Case Else
                    _Count = 10

            End Select

            On Error Resume Next
            ' Make the given number of fields visible.
            If Value <= 0 OrElse Value > 20 Then
                _Count = 20
            End If
            For i As Integer = 1 To _Count
                Dim ctlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctlName) Then
                    CType(Me.Controls(ctlName), TELTANORSystem.GUI.Controls.TELTANORTextBox).Visible = True
                End If
            Next

            ' With all twenty shown there is nothing to hide, so the property ends here.
            If _Count = 20 Then
                Exit Property
            End If

            ' Boxes past the count are hidden but keep their text; ClearField empties them, and
            ' SetValues calls ClearField before filling.
            For i As Integer = _Count + 1 To 20
                Dim ctlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctlName) Then
                    CType(Me.Controls(ctlName), TELTANORSystem.GUI.Controls.TELTANORTextBox).Visible = False
                End If
            Next

        End Set
    End Property

    ''' <summary>
    ''' Sets the caption before the boxes and moves boxes 1 to 10 to start just right of it, giving
    ''' box i+10 the same Left as box i. An empty caption is replaced by the default text before
    ''' measuring, so the layout uses the label's width with that text.
    ''' </summary>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(10)>
    <ComponentModel.Category("Custom")>
    Public Property lblEmp() As String
        Get
            Return lblEmployer.Text
        End Get
        Set(ByVal Value As String)

            lblEmployer.Text = Value

            If lblEmployer.Text = "" Then
                lblEmployer.Text = "       Ded-Num :"
            End If

            ' With the designer label at 22 and width 91, firstBoxLeft is 117. Boxes of width 30 then sit at
            ' 117, 156, 195 and so on, which matches the designer layout.
            Dim firstBoxLeft As Integer = lblEmployer.Left + lblEmployer.Width + 4

            For i As Integer = 1 To 10
                Dim txtName As String = "qtbCode" & i.ToString
                Dim txt2Name As String = "qtbCode" & (i + 10).ToString

                If Me.Controls.ContainsKey(txtName) Then

                    Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(txtName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    Dim txt2 As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(txt2Name), TELTANORSystem.GUI.Controls.TELTANORTextBox)

                    ' The step is box width plus 9, the same as numBoxToBox in the non-range
                    ' layout of ChangeSelectionType at 96 DPI.
                    txt.Left = firstBoxLeft + (i - 1) * (txt.Width + 9)
                    txt2.Left = txt.Left

                End If
            Next

        End Set
    End Property

    ''' <summary>
    ''' Written only by the Range property; the parameterless ChangeSelectionType reads it to decide
    ''' whether range labels are visible.
    ''' </summary>
    Private _Range As Boolean = False

    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(10)>
    <ComponentModel.Category("Custom")>
    Public Property Range() As Boolean
        Get
            Return _Range
        End Get
        Set(ByVal Value As Boolean)
            ' Only True triggers a relayout; setting False just stores the flag and leaves boxes
            ' and labels where the last layout put them.
            _Range = Value
            Select Case Value
                Case True
                    ChangeSelectionType()
            End Select
        End Set
    End Property

    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property

    Private _currDataTable As DataTable
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            ' Each new definition is applied to boxes 1 to 10 at once, re-applying alignment and
            ' maximum length.
            EnforceDataDefinition(value)
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ' Lays out the boxes immediately through the overload that takes the type; that layout
            ' does not read _Range.
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Empties every box that exists; missing boxes are skipped by the ContainsKey check.
    ''' </summary>
    Public Sub ClearField()

        On Error Resume Next

        Dim strArray(Me.Count - 1) As String

        ' All twenty boxes are cleared, whatever Count is.
        For i As Integer = 1 To 20

            Dim txtName As String = "qtbCode" & i.ToString

            If Me.Controls.ContainsKey(txtName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(txtName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                txt.Clear()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Fills boxes in order from the first array element after clearing all twenty, so boxes past
    ''' the array's length end empty. Values beyond Count go into hidden boxes up to 20 and are not
    ''' returned by GetValues; elements beyond 20 are ignored because no such control exists. A
    ''' Nothing array leaves everything cleared, and an exception stops the remaining assignments
    ''' silently.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)

        ClearField()

        If values IsNot Nothing Then
            Try
                Dim arrCount As Integer = values.Length
                For i As Integer = 1 To arrCount
                    Dim ctlName As String = "qtbCode" & i.ToString
                    If Me.Controls.ContainsKey(ctlName) Then
                        Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(ctlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                        txt.Text = values(i - 1)
                        ' Each box goes through FormatNumericTextBox as soon as it is filled, as
                        ' the Validated handler does when a user leaves a box.
                        FormatNumericTextBox(txt)
                    End If
                Next
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Returns one element per box in use, element i-1 holding what FormatNumericTextBox returns
    ''' for box i; a missing box leaves its element Nothing. With Count 3 the result has three
    ''' elements in box order.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()

        On Error Resume Next

        Dim newValues(Me.Count - 1) As String

        For i As Integer = 1 To Me.Count
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(ctlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                newValues(i - 1) = FormatNumericTextBox(txt)
            End If
        Next

        Return newValues

    End Function

    ''' <summary>
    ''' Joins the same per-box results as GetValues in box order with no separator between them.
    ''' </summary>
    Public Function GetValuesString(Optional ByVal padvalues As Boolean = True) As String

        Dim sbString As New StringBuilder()

        On Error Resume Next

        For i As Integer = 1 To Me.Count
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(ctlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                sbString.Append(FormatNumericTextBox(txt))
            End If
        Next

        Return sbString.ToString

    End Function

    ''' <summary>
    ''' Wired only to boxes 1 to 10. Any typed character outside '0' to '9' (codes 48 to 57) is
    ''' swallowed by setting Handled, then backspace (code 8) is let through again; this holds
    ''' whatever code type EnforceDataDefinition set.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress

        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If

        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If

    End Sub

    ''' <summary>
    ''' Selecting all on entry means typing replaces the existing code instead of inserting into it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter

        Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If txt IsNot Nothing Then
            txt.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' Writes the dialog's array into boxes from box 1 on without clearing first, so boxes past the
    ''' array's length keep their old values; elements past 20 are skipped. A Nothing array changes
    ''' nothing.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData

        On Error Resume Next

        If s Is Nothing Then Exit Sub

        For i As Integer = 0 To s.Length() - 1
            Dim ctlName As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(ctlName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(ctlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                txt.Text = s(i)
                FormatNumericTextBox(txt)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Both parameters are ByRef: the handler replaces the caller's array with a new one of Count
    ''' elements and sets itemCount to Count, handing the dialog the formatted values of the boxes
    ''' in use.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData

        On Error Resume Next

        ReDim s(Me.Count - 1)
        itemCount = Me.Count

        For i As Integer = 1 To Me.Count
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(ctlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                s(i - 1) = FormatNumericTextBox(txt)
            End If
        Next

    End Sub

    ''' <summary>
    ''' If the icon cannot be loaded, the exception skips the Text line, so the button keeps its
    ''' designer text instead of ending blank.
    ''' </summary>
    Private Sub ucVolDed_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            btnPayCodeSelections.Image = GetTELTANORIcon("icoPROPS16").ToBitmap()
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Applies to boxes 1 to 10 only; boxes 11 to 20 keep their designer settings. Alphanumeric
    ''' codes are left aligned and any other type right aligned, and MaxLength limits typing to the
    ''' definition's length. An exception leaves the boxes updated so far as they are.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)

        ' Sets the appropriate data definition in the text boxes
        ' based on the given code, like type, length, etc.

        Try

            For i As Integer = 1 To 10
                Dim txtName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(txtName) Then
                    Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(txtName), TELTANORSystem.GUI.Controls.TELTANORTextBox)

                    ' Set the alignment

                    txt.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)

                    ' Set the data type

                    txt.ContentSpec = _
                        IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, _
                            TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtsGeneral, _
                            TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtsGeneral)

                    ' Set the length

                    txt.MaxLength = def.Length

                End If

            Next

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Lays boxes 2 to Count on one row at qtbCode1's top, leaving box 1 in place. Sizes are scaled
    ''' when horizontal DPI is 120 or more. Range pairs the boxes with a label between the two boxes
    ''' of each pair; any other type spaces them evenly and hides existing labels. The loop stops at
    ''' the first missing box.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)

        ' Show the correct controls on the form based
        ' on the current selection type.

        Try

            Dim Large As Boolean
            Using g As System.Drawing.Graphics = Me.CreateGraphics()
                Large = g.DpiX >= 120
            End Using

            Dim dpiMultWidth As Double = 1.0
            Dim dpiMultNumBox As Double = 1.0
            Dim buttonOffset As Integer = 0

            If Large Then

                dpiMultWidth = 1.5
                dpiMultNumBox = 1.25
                buttonOffset = 40

            End If

            ' Size takes Integer, so scaled values are rounded: at 120 DPI or more the widths are
            ' 750 and 775.5, which becomes 776, and a box is 30 * 1.25 = 37.5, rounded to 38.
            Dim fullWidthSingle As New Size(500 * dpiMultWidth, 26)
            Dim fullWidthRange As New Size(517 * dpiMultWidth, 26)

            Dim numBoxWidth As Integer = 30 * dpiMultNumBox
            Dim numBoxToBox As Integer = numBoxWidth + 9
            Dim numBoxTextBox As Integer = numBoxToBox + 2

            ' At 96 DPI: numBoxWidth 30, numBoxToBox 39, numBoxTextBox 41, ucLeft 117, txtLeftEdge
            ' 147, the right edge of a 30-wide box 1 at 117, and rngBoth 82, the step from one
            ' pair to the next.
            Dim ucLeft As Integer = 117 + buttonOffset
            Dim ucTop As Integer = qtbCode1.Location.Y
            Dim txtLeftEdge As Integer = ucLeft + numBoxWidth
            Dim rngLblTop As Integer = 7
            Dim rngBoth As Integer = (2 * numBoxWidth) + 22

            Dim ctlNameTxt As String = "qtbCode"
            Dim ctlNameLbl As String = "lblRange_"

            Select Case selType

                Case frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range

                    Me.Size = fullWidthRange

                    For i As Integer = 2 To Me.Count

                        ' First, get the text box.

                        Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(Me.Controls(ctlNameTxt & i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)

                        If txt Is Nothing Then
                            Exit For
                        End If

                        ' Even boxes end a pair: box 2 goes to 117 + 0 * 82 + 41 = 158, box 4 to
                        ' 117 + 82 + 41 = 240. The pair's label, lblRange_1 for boxes 1 and 2,
                        ' sits at x 147 in the gap between them.
                        If i Mod 2 = 0 Then

                            ' Adjust the range label, show it if active,
                            ' hide it if not active, then move the text box.

                            txt.Location = New Point(ucLeft + (((i / 2) - 1) * rngBoth + numBoxTextBox), ucTop)

                            ' i is even here, so i / 2 is a whole number and j is the pair number.
                            Dim j As Integer = i / 2

                            Dim rngLblName As String = ctlNameLbl & j.ToString
                            Dim rngLbl As System.Windows.Forms.Label = Nothing

                            ' An existing label is only shown and brought forward, not moved; its
                            ' position is set once, when it is created below. Because it is named
                            ' and added to Controls, later layouts find it instead of making
                            ' another.
                            If Me.Controls.ContainsKey(rngLblName) Then

                                rngLbl = CType(Me.Controls(rngLblName), System.Windows.Forms.Label)
                                rngLbl.Visible = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
                                rngLbl.BringToFront()

                            Else

                                rngLbl = New System.Windows.Forms.Label()
                                rngLbl.Name = rngLblName
                                ' New labels copy the text and font of the designer lblRange.
                                rngLbl.Text = lblRange.Text
                                rngLbl.Font = lblRange.Font
                                Me.Controls.Add(rngLbl)

                                With rngLbl
                                    .Location = New Point(txtLeftEdge + (rngBoth * (j - 1)), rngLblTop)
                                    .Visible = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
                                    .BringToFront()
                                End With

                            End If

                        Else

                            ' Odd boxes start a pair: box 3 goes to 117 + 1 * 82 = 199, box 5 to
                            ' 281.
                            txt.Location = New Point((ucLeft + (((i - 1) / 2) * rngBoth)), ucTop)

                        End If

                        ' Runs after the label's BringToFront, so where they overlap the box stays
                        ' on top.
                        txt.BringToFront()

                    Next

                Case Else

                    For i As Integer = 2 To Me.Count

                        Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(Me.Controls(ctlNameTxt & i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)

                        If txt Is Nothing Then
                            Exit For
                        End If

                        ' Even spacing at 96 DPI puts box 2 at 156 and box 3 at 195, the same
                        ' positions lblEmp gives with the designer label.
                        txt.Location = New Point(ucLeft + ((i - 1) * numBoxToBox), ucTop)

                        ' Only labels that already exist are hidden; none are created in this
                        ' layout.
                        If i Mod 2 = 0 Then

                            Dim j As Integer = i / 2

                            Dim rngLblName As String = ctlNameLbl & j.ToString

                            If Me.Controls.ContainsKey(rngLblName) Then
                                Dim rngLbl As System.Windows.Forms.Label = CType(Me.Controls(rngLblName), System.Windows.Forms.Label)
                                rngLbl.Visible = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
                            End If

                        End If

                    Next

                    ' The size is set after the loop here but before it in the Range case; in both
                    ' the height becomes 26.
                    Me.Size = fullWidthSingle

            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Has an event handler signature but no Handles clause; the button click calls it directly to
    ''' run FormatNumericTextBox over boxes 1 to Count.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)

        On Error Resume Next

        For i As Integer = 1 To Me.Count
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(ctlName), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                FormatNumericTextBox(txt)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Shared by boxes 1 to 10, reformatting a box each time the user leaves it and it passes
    ''' validation.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated

        On Error Resume Next

        Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        FormatNumericTextBox(txt)

    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click

        Try

            FormatNumericTextBoxes(sender, e)

            ' ShowDialog is modal, so any ReturnData or SetupData the dialog raises arrives while
            ' this method waits; the form is disposed once it closes, and the field keeps pointing
            ' at it until the next click replaces it. Any exception is dropped without a message.
            _SelectorForm = New frmMasterFileSelect("useevents", "deductions", Me.CurrDataTable, False, CurrSortMode)
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Range layout used by the Range property. Unlike the overload above, it moves box 1 too,
    ''' derives the starting x from lblEmployer's right edge plus the DPI button offset, widens
    ''' pairs (rngBoth 90, step 40 at 96 DPI) and ties label visibility to _Range. It sets the size
    ''' to 550 by 26, or 825 by 26 at 120 DPI or more, whatever Count is.
    ''' </summary>
    Private Sub ChangeSelectionType()
        Try

            Dim Large As Boolean
            Using g As System.Drawing.Graphics = Me.CreateGraphics()
                Large = g.DpiX >= 120
            End Using

            Dim dpiMultWidth As Double = 1.0
            Dim dpiMultNumBox As Double = 1.0
            Dim buttonOffset As Integer = 0

            If Large Then

                dpiMultWidth = 1.5
                dpiMultNumBox = 1.25
                buttonOffset = 40

            End If

            Dim fullWidthSingle As New Size(550 * dpiMultWidth, 26)

            Dim numBoxWidth As Integer = 30 * dpiMultNumBox
            Dim numBoxToBox As Integer = numBoxWidth + 9 + 1
            ' With the designer label at 22 and width 91 at 96 DPI this is 117, so txtLeftEdge is
            ' 147, box 2 lands at 117 + 40 = 157 and box 4 at 117 + 90 + 40 = 247.
            Dim numBoxTextBox As Integer = lblEmployer.Left + lblEmployer.Width + 4 + buttonOffset
            Dim ucTop As Integer = qtbCode1.Location.Y
            Dim txtLeftEdge As Integer = numBoxTextBox + numBoxWidth
            Dim rngLblTop As Integer = 7
            Dim rngBoth As Integer = (2 * numBoxWidth) + 30

            Dim ctlNameTxt As String = "qtbCode"
            Dim ctlNameLbl As String = "lblRange_"

            ' _Range is Boolean, so selType here is True or False and sets label visibility
            ' directly; the Range setter calls this method only when the value is True.
            Dim selType = _Range

            qtbCode1.Left = numBoxTextBox

            Me.Size = fullWidthSingle

            For i As Integer = 2 To Me.Count

                Dim txt As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(Me.Controls(ctlNameTxt & i.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)

                If txt Is Nothing Then
                    Exit For
                End If

                If i Mod 2 = 0 Then

                    txt.Location = New Point(numBoxTextBox + (((i / 2) - 1) * rngBoth + numBoxToBox), ucTop)

                    Dim j As Integer = i / 2

                    Dim rngLblName As String = ctlNameLbl & j.ToString
                    Dim rngLbl As System.Windows.Forms.Label = Nothing

                    If Me.Controls.ContainsKey(rngLblName) Then
                        rngLbl = CType(Me.Controls(rngLblName), System.Windows.Forms.Label)
                        rngLbl.Visible = selType
                        rngLbl.BringToFront()
                    Else
                        rngLbl = New System.Windows.Forms.Label()
                        rngLbl.Name = rngLblName
                        rngLbl.Text = lblRange.Text
                        rngLbl.Font = lblRange.Font
                        Me.Controls.Add(rngLbl)
                        With rngLbl
                            ' Placed once at creation; later calls, including those from the other
                            ' overload, find the label by name and leave it where it is.
                            .Location = New Point(txtLeftEdge + (rngBoth * (j - 1)), rngLblTop)
                            .Visible = selType
                            .BringToFront()
                        End With
                    End If

                Else

                    ' Odd boxes start each pair at a multiple of rngBoth: box 3 at 117 + 1 * 90 =
                    ' 207, box 5 at 297.
                    txt.Location = New Point(numBoxTextBox + ((i - 1) / 2) * rngBoth, ucTop)

                End If

                txt.BringToFront()

            Next

        Catch ex As Exception

        End Try

    End Sub

End Class
