' Presents a code value as up to ten text boxes, qtbCode1 to qtbCode10, which callers fill with
' SetValues and read back as a string array with GetValues. Count sets how many boxes show and the
' control's width. CurrCodeDef decides whether values are numerically formatted (Type 0) or padded
' with spaces to the code length. The button opens frmMasterFileSelect, which pulls the on-screen
' values through SetupData and pushes its choice back through ReturnData.
Option Explicit On

Imports System.ComponentModel
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

Public Class ucDPO
    '*
    '* Declare variables used in custom properties
    '*
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Number of shown boxes, kept within 1 to 10 by the Count setter; 10 matches the DefaultValue
    ''' attribute.
    ''' </summary>
    Private _Count As Integer = 10
    Private _currDataTable As DataTable
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Formatting code treats Type 0 as numeric, while the key filter tests for anything other than
    ''' Alphanumeric; Length drives MaxLength and the padding in GetValues.
    ''' </summary>
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    ''' <summary>
    ''' Any failure inside ClearField is ignored and construction still completes.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        '*
        '* As a rule, New in a user control is reserved for
        '* creating objects and wiring events
        '* To be on the safe side, wrap the whole thing within
        '* an On Error Resume Next and call it a day.
        '*
        On Error Resume Next
        '*
        ClearField()
        '*
    End Sub


    <Browsable(True)> _
    <DefaultValue(10)> _
    <Category("Custom")> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            '*
            '* Save value in private object
            '*
            _Count = value
            '* Adjust box width
            Select Case value
                Case 1
                    MyBase.Width = qtbCode1.Left + qtbCode1.Width + 1
                Case 2
                    MyBase.Width = qtbCode2.Left + qtbCode2.Width + 1
                Case 3
                    MyBase.Width = qtbCode3.Left + qtbCode3.Width + 1
                Case 4
                    MyBase.Width = qtbCode4.Left + qtbCode4.Width + 1
                Case 5
                    MyBase.Width = qtbCode5.Left + qtbCode5.Width + 1
                Case 6
                    MyBase.Width = qtbCode6.Left + qtbCode6.Width + 1
                Case 7
                    MyBase.Width = qtbCode7.Left + qtbCode7.Width + 1
                Case 8
                    MyBase.Width = qtbCode8.Left + qtbCode8.Width + 1
                Case 9
                    MyBase.Width = qtbCode9.Left + qtbCode9.Width + 1
                Case 10
                    MyBase.Width = Me.qtbCode10.Left + Me.qtbCode10.Width + 1
                Case Else
                    _Count = 10
            End Select
            '*
            '* Set visibility 
            '*
            On Error Resume Next
            If value <= 0 OrElse value > 10 Then
                _Count = 10
            End If
            Dim ctlName As String
            For i As Integer = 1 To _Count
                ctlName = "qtbCode" & i.ToString
                If Controls.ContainsKey(ctlName) Then
                    CType(Controls(ctlName), TELTANORTextBox).Visible = True
                End If
            Next
            If _Count = 10 Then Exit Property
            For i As Integer = _Count + 1 To 10
                ctlName = "qtbCode" & i.ToString
                If Controls.ContainsKey(ctlName) Then
                    CType(Controls(ctlName), TELTANORTextBox).Visible = False
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Clears all ten boxes, not only the first Count, so hidden boxes keep no text left there by
    ''' SetValues or ReturnData.
    ''' </summary>
    Public Sub ClearField()
        '*
        '* Clear values
        '* On Error Resume Next: Errors trapped in case more controls than values
        '*
        On Error Resume Next
        '*
        '* Declare variables
        '*
        Dim values(Count - 1) As String
        '*
        '* Paint Text boxes
        '* On Error Resume Next: Trapping not found
        '*
        Dim currContName As String
        For i As Integer = 1 To 10
            currContName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(currContName) Then
                Dim currCont As TELTANORTextBox = CType(Me.Controls(currContName), TELTANORTextBox)
                currCont.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts from a cleared control, then puts values(i - 1) into box i, so a two-element array
    ''' fills boxes 1 and 2 and leaves 3 to 10 empty. Elements past the tenth have no box and are
    ''' skipped, while elements past Count still land in hidden boxes. An exception stops filling
    ''' there and is swallowed.
    ''' </summary>
    Public Sub SetValues(values() As String)
        '*
        '* Clear values
        '*
        ClearField()
        If Not values Is Nothing Then
            '*
            '* Enumerate values
            '* already containing all spaces
            Try
                Dim ValCount = values.Length
                Dim currContName As String
                For i As Integer = 1 To ValCount
                    currContName = "qtbCode" & i.ToString
                    If Me.Controls.ContainsKey(currContName) Then
                        Dim currTELTANORTextBox As TELTANORTextBox = CType(Me.Controls(currContName), TELTANORTextBox)
                        currTELTANORTextBox.Text = values(i - 1)
                        If CurrCodeDef.Type = 0 Then
                            modGlobal.FormatNumericTextBox(currTELTANORTextBox)
                        End If
                    End If
                    '*
                Next
            Catch ex As Exception

            End Try
            '*
        End If
    End Sub

    ''' <summary>
    ''' Returns exactly Count elements, one per shown box in order. Numeric codes take the value
    ''' returned by FormatNumericTextBox; others are forced to CurrCodeDef.Length with space
    ''' padding. An error on one box leaves that element Nothing and the loop continues.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        '*
        '* Get values
        '* On Error Resume Next: Errors trapped in case more controls than values
        '*
        On Error Resume Next
        Dim retVal(Count - 1) As String
        Dim currContName As String
        For i As Integer = 1 To Count
            currContName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(currContName) Then
                Dim currTELTANORTextBox As TELTANORTextBox = CType(Me.Controls(currContName), TELTANORTextBox)
                If CurrCodeDef.Type = 0 Then
                    retVal(i - 1) = modGlobal.FormatNumericTextBox(currTELTANORTextBox)
                Else
                    retVal(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(currTELTANORTextBox.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
        Return retVal
        '*
    End Function

    ''' <summary>
    ''' For non-Alphanumeric codes, any key outside '0' to '9' (48 to 57) is marked handled so it is
    ''' not typed. The backspace test must come second, because the range test rejects backspace (8)
    ''' first. For example '5' is typed, while 'A' (65) and Enter (13) are dropped.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode10.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress
        '* Accepts only digits and backspace
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                ' If the character is not a number then insure it is not displayed
                e.Handled = True
            End If
            If Asc(e.KeyChar) = 8 Then
                ' If the character is a backspace, let it through
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting everything on entry makes typing replace the existing code instead of inserting
    ''' into it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim selTextBox As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If Not selTextBox Is Nothing Then
            selTextBox.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Fills boxes 1, 2, … from the selector's strings. Unlike SetValues, it does not clear first,
    ''' so boxes past the returned array keep their text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        Dim currContName As String
        For i As Integer = 0 To s.Length - 1
            currContName = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(currContName) Then
                Dim currTELTANORTextBox As TELTANORTextBox = CType(Me.Controls(currContName), TELTANORTextBox)
                currTELTANORTextBox.Text = s(i)
                If CurrCodeDef.Type = 0 Then
                    modGlobal.FormatNumericTextBox(currTELTANORTextBox)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Both arguments are ByRef, so the selector receives a new Count-element array, built the same
    ''' way as in GetValues, together with Count as itemCount.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        '* Get current data from the screen
        ReDim s(Me.Count - 1)
        itemCount = Count
        Dim currContName As String
        For i As Integer = 1 To Me.Count
            currContName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(currContName) Then
                Dim currTELTANORTextBox As TELTANORTextBox = CType(Me.Controls(currContName), TELTANORTextBox)
                If CurrCodeDef.Type = 0 Then
                    s(i - 1) = modGlobal.FormatNumericTextBox(currTELTANORTextBox)
                Else
                    s(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(currTELTANORTextBox.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' If the icon cannot be loaded, the error is swallowed and the button keeps its designer
    ''' caption.
    ''' </summary>
    Private Sub ucDPO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting a definition immediately reapplies alignment and MaxLength to all ten boxes; text
    ''' already entered is not reformatted.
    ''' </summary>
    Public Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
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

    ''' <summary>
    ''' Relays the boxes for the Count in effect at the moment of setting, so set Count first.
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

    ''' <summary>
    ''' Alphanumeric codes are left-aligned and all others right-aligned; ContentSpec comes out
    ''' normal either way. MaxLength limits typing but does not trim existing text.
    ''' </summary>
    Private Sub EnforceDataDefinition(def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            Dim currContName As String
            For i As Integer = 1 To 10
                currContName = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(currContName) Then
                    Dim currTELTANORTextBox As TELTANORTextBox = CType(Me.Controls(currContName), TELTANORTextBox)
                    currTELTANORTextBox.TextAlign = CType(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right), HorizontalAlignment)
                    currTELTANORTextBox.ContentSpec = CType(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANOREnumerations.TELTANORTextSpec.normal, TELTANOREnumerations.TELTANORTextSpec.normal), TELTANOREnumerations.TELTANORTextSpec)
                    currTELTANORTextBox.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has an event-handler signature but no Handles clause; the button click calls it directly.
    ''' Only the first Count boxes are formatted.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(sender As Object, e As EventArgs)
        '*
        '* Enforces decimal representation to numeric text boxes
        '*
        On Error Resume Next
        If CurrCodeDef.Type <> 0 Then Exit Sub
        Dim currContName As String
        For i As Integer = 1 To Count
            currContName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(currContName) Then
                Dim currTELTANORTextBox As TELTANORTextBox = CType(Me.Controls(currContName), TELTANORTextBox)
                modGlobal.FormatNumericTextBox(currTELTANORTextBox)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reformats just the box being left, once it passes validation.
    ''' </summary>
    Private Sub qtbCode1_Validated(sender As Object, e As EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, _
    qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, _
    qtbCode9.Validated, qtbCode10.Validated
        '*
        '* Enforces decimal representation to numeric text boxes
        '*
        On Error Resume Next
        If CurrCodeDef.Type <> 0 Then Exit Sub
        '*
        '* Format the validated text box 
        '*
        Dim type1TextBox As TELTANORTextBox = CType(sender, TELTANORTextBox)
        modGlobal.FormatNumericTextBox(type1TextBox)
    End Sub

    ''' <summary>
    ''' A fresh selector is created on each click. ShowDialog blocks while SetupData and ReturnData
    ''' fire, and the form is then disposed. CType between the two sort-mode enums converts by
    ''' underlying value.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(sender As Object, e As EventArgs) Handles btnPayCodeSelections.Click
        Try
            '*
            '* Show selector form
            '*
            If CurrCodeDef.Type = 0 Then
                FormatNumericTextBoxes(sender, e)
            End If
            _SelectorForm = New frmMasterFileSelect("useevents", "dpo", CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Box 1 is never moved. The derived spacings are fieldIncr = 37, rangeFieldIncr = 39 and
    ''' rangeIncr = 2 * 28 + 22 = 78, and the first range label sits at 117 + 28 = 145. Both
    ''' branches set the size, overriding the width chosen by Count.
    ''' </summary>
    Private Sub ChangeSelectionType(selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim startSize As New System.Drawing.Size(333, 26)
            Dim rangeSize As New System.Drawing.Size(378, 26)
            Dim coeff As Integer = 28
            Dim fieldIncr As Integer = coeff + 9
            Dim rangeFieldIncr As Integer = fieldIncr + 2
            Dim firstLeft As Integer = 117
            Dim Top As Integer = 3
            Dim firstRangeLabelLeft As Integer = firstLeft + coeff
            Dim rangeLabelTop As Integer = 7
            Dim rangeIncr As Integer = 2 * coeff + 22
            Dim textBoxPrefix As String = "qtbCode"
            Dim rangeLabelPrefix As String = "lblRange_"
            Dim isRange As Boolean = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range

            ' Odd box i starts a pair at 117 + ((i - 1) / 2) * 78, and even box i sits 39 to its
            ' right. So boxes 1 and 2 are at 117 and 156, and boxes 3 and 4 at 195 and 234. A
            ' missing box returns Nothing and ends the loop.
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                MyBase.Size = rangeSize
                For i As Integer = 2 To Me.Count
                    Dim currTextBox As TELTANORTextBox = CType(Controls(textBoxPrefix + i.ToString), TELTANORTextBox)
                    If currTextBox Is Nothing Then Exit For
                    If i Mod 2 = 0 Then
                        currTextBox.Location = New Drawing.Point(firstLeft + ((CInt(i / 2) - 1) * rangeIncr + rangeFieldIncr), Top)
                        Dim lblRangeIdx As Integer = CInt(i / 2)
                        Dim rgLblName As String = rangeLabelPrefix & lblRangeIdx.ToString
                        Dim rgLabel As Label = Nothing
                        ' Label lblRange_n sits between boxes 2n - 1 and 2n, at 145 + 78 * (n -
                        ' 1). It is created once, copying lblRange's text and font, and is then
                        ' found by name on later calls.
                        If Controls.ContainsKey(rgLblName) Then
                            rgLabel = CType(Controls(rgLblName), Label)
                            rgLabel.Visible = isRange
                            rgLabel.BringToFront()
                        Else
                            rgLabel = New Label
                            rgLabel.Name = rgLblName
                            rgLabel.Text = lblRange.Text
                            rgLabel.Font = lblRange.Font
                            Controls.Add(rgLabel)
                            With rgLabel
                                .Location = New Drawing.Point(firstRangeLabelLeft + rangeIncr * (lblRangeIdx - 1), rangeLabelTop)
                                .Visible = isRange
                                .BringToFront()
                            End With
                        End If
                    Else
                        currTextBox.Location = New Drawing.Point(firstLeft + CInt((i - 1) / 2) * rangeIncr, Top)
                    End If
                    ' The box is brought forward after its label, so it draws on top wherever the
                    ' two overlap.
                    currTextBox.BringToFront()
                Next
            Else
                ' Single mode places box i at 117 + (i - 1) * 37, so box 2 is at 154 and box 3 at
                ' 191. Range labels created earlier are hidden.
                For i As Integer = 2 To Count
                    Dim currTextBox As TELTANORTextBox = CType(Controls(textBoxPrefix + i.ToString), TELTANORTextBox)
                    If currTextBox Is Nothing Then Exit For
                    currTextBox.Location = New Drawing.Point(firstLeft + (i - 1) * fieldIncr, Top)
                    If i Mod 2 = 0 Then
                        Dim rLabel As String = rangeLabelPrefix + CType(i / 2, Integer).ToString
                        If Controls.ContainsKey(rLabel) Then
                            CType(Controls(rLabel), Label).Visible = isRange
                        End If
                    End If
                Next
                MyBase.Size = startSize
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Stored only; it is read when the selector opens.
    ''' </summary>
    Public Property CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property


End Class
