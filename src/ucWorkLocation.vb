' A user control that shows up to ten code text boxes, qtbCode1 to qtbCode10, for entering work
' location codes either one per box or as from/to pairs. Count decides how many boxes are visible
' and how wide the control is. CurrCodeDef sets alignment, key filtering and maximum length, and
' decides whether values are numerically formatted or space padded. CurrSelectionType rearranges
' the boxes and the range labels. Values enter through SetValues or the selector's ReturnData
' event and leave through GetValues or SetupData, and every one of those paths reads
' CurrCodeDef.Type.
Imports System.Xml.XPath
Imports TELTANORSystem
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.QSSNETShared
Imports TELTANORSystem.TELTANORNetDatabases


Public Class ucWorkLocation
    ''' <summary>
    ''' Declared WithEvents so that the ReturnData and SetupData handlers attach to each new
    ''' selector form the button click creates.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Number of visible boxes, kept between 1 and 10; the default of 10 matches the DefaultValue
    ''' attribute on Count.
    ''' </summary>
    Private _Count As Integer = 10
    Private _currDataTable As DataTable
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    Public Sub New()
        'This call is required by the designer.
        InitializeComponent()

        ' Any error from clearing during construction is ignored.
        On Error Resume Next
        ClearField()
    End Sub

    <System.ComponentModel.Category("Custom")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(10)> _
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value
            ' The control's right edge sits one pixel past the last visible box; for example,
            ' Count 3 sets Width to qtbCode3.Left + qtbCode3.Width + 1.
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
                ' A value outside 1 to 10 leaves the width unchanged and is stored as 10, so all
                ' ten boxes are then shown.
                Case Else
                    _Count = 10
            End Select

            On Error Resume Next
            If value <= 0 OrElse value > 10 Then _Count = 10
            ' Shows boxes 1 through Count; with Count 10 nothing remains to hide.
            For Idx As Integer = 1 To _Count
                Dim theCodeFieldName As String = "qtbCode" & Idx.ToString()
                If (Me.Controls.ContainsKey(theCodeFieldName)) Then
                    Dim TB As TELTANORTextBox = CType(Me.Controls(theCodeFieldName), TELTANORTextBox)
                    TB.Visible = True
                End If
            Next
            If (_Count = 10) Then Exit Property

            ' Hides the boxes after Count; for example, Count 4 hides qtbCode5 to qtbCode10.
            For idx As Integer = _Count + 1 To 10
                Dim theCodeFieldName As String = "qtbCode" & idx.ToString()
                If (Me.Controls.ContainsKey(theCodeFieldName)) Then
                    Dim TB As TELTANORTextBox = CType(Me.Controls(theCodeFieldName), TELTANORTextBox)
                    TB.Visible = False
                End If
            Next
        End Set
    End Property

    Public Sub ClearField()
        On Error Resume Next
        Dim tmp(Count - 1) As String
        ' Clears all ten boxes, hidden ones included, so a later increase in Count reveals no
        ' leftover text.
        For idx As Integer = 1 To 10
            Dim theCode As String = "qtbCode" & idx.ToString()
            If Me.Controls.ContainsKey(theCode) Then
                Dim TB As TELTANORTextBox = CType(Me.Controls(theCode), TELTANORTextBox)
                TB.Clear()
            End If
        Next
    End Sub


    ''' <summary>
    ''' Clears every box, then writes values(0) into qtbCode1, values(1) into qtbCode2 and so on;
    ''' entries past the tenth have no box and are skipped, and an exception stops filling but keeps
    ''' what was already written.
    ''' </summary>
    Public Sub SetValues(ByVal values() As String)
        ClearField()
        If Not values Is Nothing Then
            Try
                For i As Integer = 1 To values.Length
                    Dim TB As TELTANORTextBox
                    Dim theCode As String = "qtbCode" & i.ToString()
                    If Controls.ContainsKey(theCode) Then
                        TB = CType(Controls(theCode), TELTANORTextBox)
                    Else
                        Continue For
                    End If
                    TB.Text = values(i - 1)

                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        FormatNumericTextBox(TB)
                    End If

                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns one entry per visible box: numeric codes take FormatNumericTextBox's result, and
    ''' other codes are padded with spaces to CurrCodeDef.Length via GetFixedLengthString; errors
    ''' are skipped, leaving that slot Nothing.
    ''' </summary>
    Public Function GetValues(Optional ByVal padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim tmp(Count - 1) As String

        For idx As Integer = 1 To Count
            Dim theCode As String = "qtbCode" & idx.ToString()
            If Me.Controls.ContainsKey(theCode) Then
                Dim TB As TELTANORTextBox = CType(Me.Controls(theCode), TELTANORTextBox)

                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    tmp(idx - 1) = FormatNumericTextBox(TB)
                Else
                    tmp(idx - 1) = CoreRoutines.GetFixedLengthString(TB.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next

        Return tmp
    End Function

    ''' <summary>
    ''' For any code type other than Alphanumeric, rejects every character outside "0" to "9" (codes
    ''' 48 to 57), such as "A" (65), but lets backspace (8) through so the user can still delete.
    ''' </summary>
    Private Sub NumericKeyPressCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
            If Asc(e.KeyChar) = 8 Then
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on entry means typing replaces the whole code instead of inserting into
    ''' it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter, qtbCode10.Enter
        Dim T As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If Not T Is Nothing Then
            T.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Puts the selector's returned codes into the boxes in order from qtbCode1; unlike SetValues
    ''' it does not clear first, so boxes past the returned count keep their earlier text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(ByVal s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next

        If s Is Nothing Then Return

        For i As Integer = 0 To s.Length - 1
            Dim TB As TELTANORTextBox
            Dim theCode As String = "qtbCode" & (i + 1).ToString()
            If Controls.ContainsKey(theCode) Then
                TB = CType(Controls(theCode), TELTANORTextBox)
            Else
                Continue For
            End If
            TB.Text = s(i)
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBox(TB)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Gives the selector an array of Count current values and sets itemCount to Count, formatting
    ''' each entry the same way as GetValues.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ReDim s(Me.Count - 1)
        itemCount = Me.Count
        For i As Integer = 1 To Me.Count
            Dim TB As TELTANORTextBox
            Dim theCode As String = "qtbCode" & i.ToString()
            If Controls.ContainsKey(theCode) Then
                TB = CType(Controls(theCode), TELTANORTextBox)
            Else
                Continue For
            End If
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                s(i - 1) = FormatNumericTextBox(TB)
            Else
                s(i - 1) = CoreRoutines.GetFixedLengthString(TB.Text, CurrCodeDef.Length, " "c, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' If the icon cannot be loaded, the button keeps its designer image and text.
    ''' </summary>
    Private Sub ucWorkLocation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting the definition immediately reapplies alignment and maximum length to all ten boxes.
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

    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ' Setting the selection type immediately rearranges the boxes and range labels.
            ChangeSelectionType(value)
        End Set
    End Property

    Private Sub EnforceDataDefinition(ByVal def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For idx As Integer = 1 To 10
                Dim theCode As String = "qtbCode" & idx.ToString()
                If Me.Controls.ContainsKey(theCode) Then
                    Dim TB As TELTANORTextBox = CType(Me.Controls(theCode), TELTANORTextBox)
                    ' Alphanumeric codes are left aligned and all other types are right aligned.
                    TB.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    TB.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORTextSpec.NormalText, TELTANORTextSpec.NormalText)
                    ' MaxLength equals def.Length, the same length that GetValues pads
                    ' alphanumeric entries to.
                    TB.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has an event-handler signature but is called directly from the button click; does nothing
    ''' unless the code type is Numeric.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For idx As Integer = 1 To Count
            Dim theCode As String = "qtbCode" & idx.ToString()
            If Me.Controls.ContainsKey(theCode) Then
                Dim TB As TELTANORTextBox = CType(Me.Controls(theCode), TELTANORTextBox)
                FormatNumericTextBox(TB)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reformats a numeric box once its input passes validation; other types are left as typed.
    ''' </summary>
    Private Sub qtbCode1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated, qtbCode10.Validated
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        FormatNumericTextBox(CType(sender, TELTANORTextBox))
    End Sub

    Private Sub btnPayCodeSelections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try
            ' Formats the numeric boxes before the selector opens, so SetupData reads values that
            ' are already normalized.
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If

            ' The sort mode is cast to the selector's own SortMode enumeration; ShowDialog blocks
            ' while SetupData and ReturnData fire, and the form is disposed afterwards.
            _SelectorForm = New frmMasterFileSelect("useevents", "workloc", _
                                      CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Box 1 is never moved, because both loops start at 2. In range mode odd boxes are "from"
    ''' fields and even boxes are "to" fields. With Code_Width 30, Code_Distance is 39, Code_Start
    ''' is 41 and Code_Range_Width is 82, so each pair of boxes takes up 82 pixels.
    ''' </summary>
    Private Sub ChangeSelectionType(ByVal selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim The1CodeSize As New System.Drawing.Size(500, 26)
            Dim TheRangeSize As New System.Drawing.Size(517, 26)
            Dim Code_Width As Integer = 30
            Dim Code_Distance As Integer = Code_Width + 9

            Dim Code_Start As Integer = Code_Distance + 2

            Dim Stat_Left As Integer = 117

            Dim Code_Top As Integer = 3

            Dim lbl_Left As Integer = Stat_Left + Code_Width
            Dim lbl_Top As Integer = 7

            Dim Code_Range_Width As Integer = 2 * Code_Width + 22

            Dim CodeTextBoxBaseName As String = "qtbCode"
            Dim CodeLabelBaseName As String = "lblRange_"

            Dim IsRange As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)

            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = TheRangeSize
                ' The loop stops at the first missing box because Controls.Item returns Nothing
                ' for an unknown key.
                For idx As Integer = 2 To Me.Count
                    Dim TB As TELTANORTextBox = Me.Controls.Item(CodeTextBoxBaseName & idx.ToString())

                    If TB Is Nothing Then Exit For

                    If idx Mod 2 = 0 Then
                        ' An even box sits to the right of its pair, at 117 + (idx/2 - 1) * 82 +
                        ' 41: qtbCode2 goes to x 158 and qtbCode4 to x 240.
                        TB.Location = New System.Drawing.Point(Stat_Left + ((CInt(idx / 2) - 1) * Code_Range_Width + Code_Start), Code_Top)
                        Dim label_index As Integer = CInt(idx / 2)
                        Dim new_lbl_name As String = CodeLabelBaseName & label_index.ToString()
                        Dim t As Label = Nothing
                        If Controls.ContainsKey(new_lbl_name) Then
                            t = CType(Controls(new_lbl_name), Label)
                            t.Visible = IsRange
                            t.BringToFront()
                        Else
                            ' A range label is created once per pair by copying lblRange's text
                            ' and font, and is reused on later layout changes.
                            t = New Label
                            t.Name = new_lbl_name
                            t.Text = lblRange.Text
                            t.Font = lblRange.Font
                            Controls.Add(t)
                            With t
                                ' Label k goes at x 147 + 82 * (k - 1), so lblRange_1 at x 147
                                ' falls between x 117 and x 158, the start of qtbCode2.
                                .Location = New System.Drawing.Point(lbl_Left + (Code_Range_Width * (label_index - 1)), lbl_Top)
                                .Visible = IsRange
                                .BringToFront()
                            End With
                        End If

                    Else
                        ' An odd box starts its pair at 117 + ((idx - 1) / 2) * 82, so qtbCode3
                        ' goes to x 199.
                        TB.Location = New System.Drawing.Point(Stat_Left + CInt((idx - 1) / 2) * Code_Range_Width, Code_Top)
                    End If
                    TB.BringToFront()
                Next
            Else
                For idx As Integer = 2 To Me.Count


                    Dim TB As TELTANORTextBox = Me.Controls.Item(CodeTextBoxBaseName & idx.ToString())

                    If TB Is Nothing Then Exit For

                    ' In single mode the boxes sit 39 pixels apart, from qtbCode2 at x 156 to
                    ' qtbCode10 at x 468, and any existing range labels are hidden.
                    TB.Location = New System.Drawing.Point(Stat_Left + (idx - 1) * Code_Distance, Code_Top)

                    If idx Mod 2 = 0 Then
                        Dim label_index As Integer = CInt(idx / 2)
                        Dim new_lbl_name As String = CodeLabelBaseName & label_index.ToString()
                        If Me.Controls.ContainsKey(new_lbl_name) Then
                            CType(Me.Controls.Item(new_lbl_name), Label).Visible = IsRange
                        End If
                    End If

                Next
                Me.Size = The1CodeSize
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The sort mode is only read when the selector form is opened.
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
