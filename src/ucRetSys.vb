Imports TELTANORSystem.GUI.Controls

' Retirement system code picker of the advanced search (frmEmployeeAdvancedSearchEx places it on
' the Payroll tab); missing from the first commit and written like its siblings (ucPayCode): up to
' ten code boxes qtbCode1..qtbCode10 (value list, or from-to pairs in range mode) and a button that
' opens frmMasterFileSelect ("retsys") on CurrDataTable.
Public Class ucRetSys
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Never shown itself. ChangeSelectionType copies its Text and Font to the per-pair "-" labels,
    ''' so changing it here restyles every separator.
    ''' </summary>
    Friend WithEvents lblRange As New Label With {.Name = "lblRange", .AutoSize = True, .Text = "-", .Visible = False,
        .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold), .Location = New Point(5, 10)}
    Friend WithEvents btnRetSysSelections As New Button With {.Name = "btnRetSysSelections", .Location = New Point(0, 0), .Size = New Size(26, 26), .TabIndex = 70}
    Friend WithEvents lblEmployer As New Label With {.Name = "lblEmployer", .Location = New Point(22, 6), .Size = New Size(91, 13),
        .Text = "Retirement :", .TextAlign = ContentAlignment.TopRight}
    ''' <summary>
    ''' Declared WithEvents so that the SetupData and ReturnData handlers below attach to each new
    ''' dialog assigned in the button's Click handler.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ' All ten code boxes are in use (the siblings' default Count; the search never sets another).
    Private Const Count As Integer = 10

    ''' <summary>
    ''' Builds the boxes from 10 down to 1. Box idx sits at x = 117 + (idx - 1) * 30, so box 1 is at
    ''' 117 and box 10 is at 387. Its right edge is then 408, inside the 409-pixel width.
    ''' ChangeSelectionType moves the boxes later when range mode is chosen.
    ''' </summary>
    Public Sub New()
        Me.Size = New Size(409, 26)
        Me.Controls.Add(lblRange)
        For idx As Integer = 10 To 1 Step -1
            Dim qtb As New TELTANORTextBox With {.Name = "qtbCode" & idx.ToString, .MaxLength = 2, .Size = New Size(21, 20),
                .Location = New Point(117 + (idx - 1) * 30, 3), .TabIndex = 70 + idx,
                .ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NumbersOnly}
            AddHandler qtb.KeyPress, AddressOf NumericKeyPressCheck
            AddHandler qtb.Enter, Sub(s, e) CType(s, TELTANORTextBox).SelectAll()
            ' Reformats only when the definition is Numeric. Other types keep the typed text as it
            ' is.
            AddHandler qtb.Validated, Sub(s, e) If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(CType(s, TELTANORTextBox))
            Me.Controls.Add(qtb)
        Next
        Me.Controls.Add(btnRetSysSelections)
        Me.Controls.Add(lblEmployer)
        ClearField()
    End Sub

    ''' <summary>
    ''' Finds a box by its name through the Controls string indexer. Callers pass only 1 to 10, the
    ''' names the constructor created.
    ''' </summary>
    Private Function CodeBox(idx As Integer) As TELTANORTextBox
        Return TryCast(Me.Controls("qtbCode" & idx.ToString), TELTANORTextBox)
    End Function

    Public Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Public Property CurrDataTable As DataTable
    Public Property CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Storing the value also re-lays out the boxes, so setting this property is what switches
    ''' between list and range layout.
    ''' </summary>
    Public Property CurrSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property

    Public Sub ClearField()
        For idx As Integer = 1 To 10
            CodeBox(idx).Clear()
        Next
    End Sub

    ''' <summary>
    ''' Clears first, so boxes past the end of the array come out empty. Nothing leaves all ten
    ''' empty, and entries beyond the tenth are ignored. For example, three values fill boxes 1 to 3
    ''' and blank boxes 4 to 10.
    ''' </summary>
    Public Sub SetValues(values() As String)
        ClearField()
        If values Is Nothing Then Return
        For idx As Integer = 1 To Math.Min(values.Length, 10)
            CodeBox(idx).Text = values(idx - 1)
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(CodeBox(idx))
        Next
    End Sub

    ''' <summary>
    ''' Always returns Count entries, one per box, empty boxes included. Numeric boxes give
    ''' FormatNumericTextBox's return value. Other boxes go through GetFixedLengthString with the
    ''' definition's Length and a space fill character.
    ''' </summary>
    Public Function GetValues(Optional padvalues As Boolean = True) As String()
        Dim values(Count - 1) As String
        For idx As Integer = 1 To Count
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                values(idx - 1) = FormatNumericTextBox(CodeBox(idx))
            Else
                values(idx - 1) = CoreRoutines.GetFixedLengthString(CodeBox(idx).Text, CurrCodeDef.Length, " "c, True)
            End If
        Next
        Return values
    End Function

    Private Sub NumericKeyPressCheck(sender As Object, e As KeyPressEventArgs)
        ' Every type except Alphanumeric accepts only digits and backspace (character code 8).
        ' Setting Handled drops any other key.
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Asc(e.KeyChar) = 8)
        End If
    End Sub

    Private Sub ucRetSys_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A failed icon lookup is swallowed, so the button simply shows no image.
        Try
            btnRetSysSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnRetSysSelections_Click(sender As Object, e As EventArgs) Handles btnRetSysSelections.Click
        Try
            ' The dialog calls back through SetupData to read the current boxes and through
            ' ReturnData to write the choice. CType carries the sort mode across by its underlying
            ' value.
            _SelectorForm = New frmMasterFileSelect("useevents", "retsys", Me.CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            _SelectorForm.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        ' Both values are ByRef, so the dialog receives the ten current box values and a capacity
        ' of Count.
        s = GetValues()
        itemCount = Count
    End Sub

    Private Sub _SelectorForm_ReturnData(s() As String) Handles _SelectorForm.ReturnData
        ' Unlike SetValues, this does not clear first. If three codes come back, boxes 4 to 10
        ' keep their earlier text.
        If s Is Nothing Then Exit Sub
        For inx As Integer = 0 To Math.Min(s.Length, 10) - 1
            CodeBox(inx + 1).Text = s(inx)
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then FormatNumericTextBox(CodeBox(inx + 1))
        Next
    End Sub

    ' Range mode pairs the boxes (1-2, 3-4, ...) with a "-" between each pair, as the siblings do.
    Private Sub ChangeSelectionType(selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Dim isRange As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)
        ' The pair width is 64: two 21-pixel boxes plus a 22-pixel gap.
        Dim spacing As Integer = 2 * 21 + 22
        ' Box 1 is never moved and stays at 117 in both modes.
        For idx As Integer = 2 To 10
            If isRange Then
                ' In range mode, odd boxes start a pair and even boxes end it, 32 pixels further
                ' on. For example, box 2 goes to 149, box 3 to 181, and box 10 to 117 + 4 * 64 +
                ' 32 = 405.
                CodeBox(idx).Left = If(idx Mod 2 = 0, 117 + (idx \ 2 - 1) * spacing + 32, 117 + ((idx - 1) \ 2) * spacing)
            Else
                CodeBox(idx).Left = 117 + (idx - 1) * 30
            End If
            If idx Mod 2 = 0 Then
                Dim lblName As String = "lblRange_" & (idx \ 2).ToString
                If Not Me.Controls.ContainsKey(lblName) Then
                    ' Each pair's dash is created once, at x = 138 + 64 * (pair - 1). Pair 1's
                    ' dash sits at 138, between box 1's right edge (138) and box 2 (149). Later
                    ' calls reuse the dash.
                    Me.Controls.Add(New Label With {.Name = lblName, .Text = lblRange.Text, .Font = lblRange.Font, .AutoSize = True,
                                                    .Location = New Point(117 + 21 + spacing * (idx \ 2 - 1), 7)})
                End If
                Me.Controls(lblName).Visible = isRange
                ' Raised above the boxes so that no box covers the dash.
                Me.Controls(lblName).BringToFront()
            End If
        Next
        ' 454 pixels holds the range layout's last box, which ends at 426.
        Me.Size = If(isRange, New Size(454, 26), New Size(409, 26))
    End Sub

End Class
