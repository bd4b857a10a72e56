' A user control that holds up to ten code text boxes named qtbCode1 to qtbCode10, with "race"
' passed to its selector form. Count sets how many boxes are visible, CurrCodeDef sets their
' alignment, length and numeric handling, and CurrSelectionType lays them out either as a row of
' single codes or as from/to pairs with copies of lblRange between them. Values come in through
' SetValues or the selector's ReturnData event and go out through GetValues or its SetupData
' event. Every member finds boxes by name, so a renamed box is skipped rather than reported.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports System.Drawing

Public Class ucRace

    ''' <summary>
    ''' Created anew on each button click and disposed once its modal dialog closes, so its two
    ''' events can only fire while the dialog is open.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Matches the DefaultValue of 10 on Count, so all ten boxes start usable before any setter
    ''' runs.
    ''' </summary>
    Private _Count As Integer = 10
    ''' <summary>
    ''' Read only when the selector is opened, where it is handed over as the form's data source.
    ''' </summary>
    Private _currDataTable As DataTable
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' ClearField clears all ten boxes no matter what Count is; On Error Resume Next keeps a
        ' bad cast from aborting construction.
        ClearField()
    End Sub

    <Browsable(True), DefaultValue(10), System.ComponentModel.Category("Custom")>
    Public Property Count As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value
            ' Width ends one pixel past the last visible box, e.g. Count 3 gives qtbCode3.Left +
            ' qtbCode3.Width + 1. Values outside 1 to 10 fall back to 10 and leave Width
            ' unchanged; CurrSelectionType also sets Size, so whichever of the two is set last
            ' decides the width.
            Select Case value
                Case 1 : [Width] = qtbCode1.Left + qtbCode1.Width + 1
                Case 2 : [Width] = qtbCode2.Left + qtbCode2.Width + 1
                Case 3 : [Width] = qtbCode3.Left + qtbCode3.Width + 1
                Case 4 : [Width] = qtbCode4.Left + qtbCode4.Width + 1
                Case 5 : [Width] = qtbCode5.Left + qtbCode5.Width + 1
                Case 6 : [Width] = qtbCode6.Left + qtbCode6.Width + 1
                Case 7 : [Width] = qtbCode7.Left + qtbCode7.Width + 1
                Case 8 : [Width] = qtbCode8.Left + qtbCode8.Width + 1
                Case 9 : [Width] = qtbCode9.Left + qtbCode9.Width + 1
                Case 10 : [Width] = qtbCode10.Left + qtbCode10.Width + 1
                Case Else
                    _Count = 10
            End Select

            On Error Resume Next
            ' Makes sure an out-of-range value has fallen back to 10 before the show and hide
            ' loops use _Count.
            If value <= 0 OrElse value > 10 Then _Count = 10
            For i As Integer = 1 To _Count
                Dim ctlName As String = "qtbCode" & i.ToString
                If Controls.ContainsKey(ctlName) Then
                    With DirectCast(Controls(ctlName), TELTANORTextBox)
                        .Visible = True
                    End With
                End If
            Next

            ' With all ten shown there is nothing to hide.
            If _Count = 10 Then Return

            ' Hidden boxes keep their text, but GetValues and SetupData read only the first Count
            ' boxes, so that text is not returned.
            For i As Integer = _Count + 1 To 10
                Dim ctlName As String = "qtbCode" & i.ToString
                If Controls.ContainsKey(ctlName) Then
                    With DirectCast(Controls(ctlName), TELTANORTextBox)
                        .Visible = False
                    End With
                End If
            Next
        End Set
    End Property

    Public Sub ClearField()
        On Error Resume Next
        Dim gList(Count - 1) As String

        For i As Integer = 1 To 10
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                With DirectCast(Me.Controls(ctlName), TELTANORTextBox)
                    .Clear()
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' values(0) goes to qtbCode1, and so on. Entries past Count still fill hidden boxes, and
    ''' entries past ten find no box and are skipped. An exception stops filling at that point,
    ''' leaving the earlier boxes set and the rest cleared. CurrCodeDef should be set first, because
    ''' its Type decides numeric formatting.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If values IsNot Nothing Then
            Try
                For i As Integer = 1 To values.Length
                    Dim ctlName As String = "qtbCode" & i.ToString
                    If Controls.ContainsKey(ctlName) Then

                        Dim ctl As TELTANORTextBox = DirectCast(Controls(ctlName), TELTANORTextBox)

                        ctl.Text = values(i - 1)

                        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                            modGlobal.FormatNumericTextBox(ctl)
                        End If
                    End If
                Next
            Catch e As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns exactly Count entries, one per visible box. If a box cannot be read under On Error
    ''' Resume Next, its slot stays Nothing.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim gList(Count - 1) As String

        For i As Integer = 1 To Count
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                With DirectCast(Me.Controls(ctlName), TELTANORTextBox)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        gList(i - 1) = modGlobal.FormatNumericTextBox(DirectCast(Me.Controls(ctlName), TELTANORTextBox))
                    Else
                        ' For non-numeric definitions each value goes through GetFixedLengthString
                        ' with CurrCodeDef.Length and a space fill character.
                        gList(i - 1) = CoreRoutines.GetFixedLengthString(.Text, CurrCodeDef.Length, " "c, True)
                    End If
                End With
            End If
        Next

        Return gList

    End Function

    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        ' Any type other than Alphanumeric accepts only the digits 0 to 9 (ASCII 48 to 57) plus
        ' backspace (8). For example '-' (45) is rejected, and so is Ctrl+V (character 22).
        If (Not CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric) Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
            'Allow backspace too
            If Asc(e.KeyChar) = 8 Then
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting the whole box on entry lets a typed code replace the old one.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim cCode As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If cCode IsNot Nothing Then
            cCode.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Fills boxes in order starting at qtbCode1, without checking Count, so a longer result can
    ''' fill hidden boxes. A Nothing result leaves every box unchanged.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next

        If s Is Nothing Then Exit Sub
        For i As Integer = 0 To s.Length - 1
            Dim ctlName As String = "qtbCode" & (i + 1).ToString
            If Me.Controls.ContainsKey(ctlName) Then
                With DirectCast(Me.Controls(ctlName), TELTANORTextBox)
                    .Text = s(i)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        modGlobal.FormatNumericTextBox(DirectCast(Me.Controls(ctlName), TELTANORTextBox))
                    End If
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' The selector passes the array ByRef; it is resized to Count and filled the same way as
    ''' GetValues, so the dialog opens with the current entries and itemCount tells it how many
    ''' slots there are.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Count - 1)

        itemCount = Count

        For i As Integer = 1 To Count
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                With DirectCast(Me.Controls(ctlName), TELTANORTextBox)
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        s(i - 1) = modGlobal.FormatNumericTextBox(DirectCast(Me.Controls(ctlName), TELTANORTextBox))
                    Else
                        s(i - 1) = CoreRoutines.GetFixedLengthString(.Text, CurrCodeDef.Length, " "c, True)
                    End If
                End With
            End If
        Next

    End Sub

    Private Sub ucRace_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If the icon cannot be loaded, the exception is swallowed and the button keeps its
            ' designer text.
            btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
            btnPayCodeSelections.Text = ""
        Catch ex As Exception
        End Try

    End Sub

    
    ''' <summary>
    ''' Setting this reapplies alignment and maximum length to all ten boxes, hidden ones included.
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
    Public Property CurrDataTable() As System.Data.DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As System.Data.DataTable)
            _currDataTable = value
        End Set
    End Property

    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Alphanumeric codes are left-aligned and all other types right-aligned. MaxLength equals
    ''' def.Length, so typed text never exceeds the length GetValues fixes it to.
    ''' </summary>
    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For i As Integer = 1 To 10
                Dim ctlName As String = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctlName) Then
                    With DirectCast(Controls(ctlName), TELTANORTextBox)
                        .TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, System.Windows.Forms.HorizontalAlignment.Left, System.Windows.Forms.HorizontalAlignment.Right)
                        .ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Text, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Text)
                        .MaxLength = def.Length
                    End With
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Covers only the first Count boxes. It is called before the selector opens so the dialog
    ''' reads formatted values.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For i As Integer = 1 To Count
            Dim ctlName As String = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                modGlobal.FormatNumericTextBox(DirectCast(Me.Controls(ctlName), TELTANORTextBox))
            End If
        Next
    End Sub

    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        ' Reformats a numeric box once focus leaves it and validation succeeds; other code types
        ' are left as typed.
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        modGlobal.FormatNumericTextBox(DirectCast(sender, TELTANORTextBox))
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If
            ' The data table and sort mode are read at click time. The sort mode is converted with
            ' CType, which relies on the two enums sharing underlying values.
            _SelectorForm = New frmMasterFileSelect("useevents", "race", CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode))
            ' ShowDialog blocks, so SetupData and ReturnData run before Dispose on the next line.
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The box and label positions are fixed pixel values. Box 1 is never moved because both loops
    ''' start at 2. A missing box comes back as Nothing from Controls and ends the loop.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try

            Dim codeWidth As Integer = 25
            Dim normalSize As System.Drawing.Size = New System.Drawing.Size(452, 26)
            Dim rangeSize As System.Drawing.Size = New System.Drawing.Size(497, 26)
            Dim offset As Integer = 9
            Dim singlecodeWidth As Integer = codeWidth + offset + 2
            Dim startLeft As Integer = 117
            Dim startTop As Integer = 3
            Dim rangeStartLeft As Integer = startLeft + codeWidth
            Dim rangeStartTop As Integer = 7
            ' A range pair takes 2 * 25 + 22 = 72 pixels, and the "to" box sits singlecodeWidth =
            ' 36 pixels after the "from" box.
            Dim rangeCodeWidth As Integer = 2 * codeWidth + 22
            Dim boxPrefix As String = "qtbCode"
            Dim labelPrefix As String = "lblRange_"

            Select Case selType
                Case frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
                    Me.Size = rangeSize
                    For i As Integer = 2 To Count
                        Dim ctl As TELTANORTextBox = DirectCast(Me.Controls(boxPrefix & i.ToString), TELTANORTextBox)

                        If ctl Is Nothing Then
                            Exit For
                        End If
                        ' Even boxes are range ends. For example box 4 sits at 117 + (2 - 1) * 72
                        ' + 36 = 225, and its label lblRange_2 sits at 142 + 72 = 214, top 7.
                        If i Mod 2 = 0 Then
                            ctl.Location = New System.Drawing.Point(startLeft + (CInt(i / 2) - 1) * rangeCodeWidth + singlecodeWidth, startTop)

                            Dim lblID As Integer = CInt(i / 2)
                            Dim lblName As String = labelPrefix & lblID.ToString
                            Dim lbl As Label = Nothing
                            ' Labels made on an earlier switch are reused. New ones copy the text
                            ' and font of the designer's lblRange, and only pairs within Count get
                            ' one.
                            If Me.Controls.ContainsKey(lblName) Then
                                lbl = DirectCast(Me.Controls(lblName), Label)
                                lbl.Visible = True
                                lbl.BringToFront()
                            Else
                                lbl = New Label()
                                lbl.Name = lblName
                                lbl.Text = lblRange.Text
                                lbl.Font = lblRange.Font
                                Me.Controls.Add(lbl)
                                With lbl
                                    Dim lblLeft As Integer = rangeStartLeft + (rangeCodeWidth * (lblID - 1))
                                    .Location = New System.Drawing.Point(lblLeft, rangeStartTop)
                                    .Visible = True
                                    .BringToFront()
                                End With
                            End If
                        Else
                            ' Odd boxes start a pair, e.g. box 3 at 117 + 1 * 72 = 189.
                            ctl.Location = New System.Drawing.Point(startLeft + CInt((i - 1) / 2) * rangeCodeWidth, startTop)
                        End If

                        ctl.BringToFront()
                    Next
                Case Else
                    For i As Integer = 2 To Count
                        Dim ctl As TELTANORTextBox = DirectCast(Me.Controls(boxPrefix & i.ToString), TELTANORTextBox)

                        If ctl Is Nothing Then Exit For

                        ' In single mode boxes are spaced 34 pixels apart, e.g. box 2 at 151 and
                        ' box 10 at 423. Range labels for pairs within Count are hidden rather
                        ' than removed, so switching back reuses them.
                        ctl.Location = New System.Drawing.Point(startLeft + ((i - 1) * (codeWidth + offset)), startTop)
                        If i Mod 2 = 0 Then
                            Dim lblID As Integer = CInt(i / 2)
                            Dim lblName As String = labelPrefix & lblID.ToString
                            If Me.Controls.ContainsKey(lblName) Then
                                DirectCast(Me.Controls(lblName), Label).Visible = False
                            End If
                        End If
                    Next
                    Me.Size = normalSize
            End Select

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stored only. It takes effect the next time the selector button is clicked.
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
