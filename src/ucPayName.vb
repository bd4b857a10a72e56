' A user control with up to ten code text boxes, qtbCode1 to qtbCode10, for entering pay codes,
' plus a button that opens a master-file selection dialog. Count sets how many boxes are shown and
' how wide the control is. CurrCodeDef sets alignment and maximum length, and decides whether
' values are formatted as numbers or padded with spaces to a fixed length. CurrSelectionType lays
' the boxes out either as a flat row or as From/To pairs with a label between them. Every member
' finds its boxes by the name "qtbCode" plus an index, so renaming a designer box silently drops
' it from all of this work.
Imports QSSSystem.QSSNetBase
Imports QSSNetDatabases
Imports QSSNetDatabases.ucMasterFileSelector

Public Class ucPayName

    ''' <summary>
    ''' Declared WithEvents so that ReturnData and SetupData from the dialog reach the handlers
    ''' below; a new dialog is assigned on each button click.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    ''' <summary>
    ''' Starts at 10 to match the DefaultValue attribute. GetValues, SetupData and the layout loops
    ''' all stop at this count.
    ''' </summary>
    Private _Count As Integer = 10
    Private _currDataTable As DataTable
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

    Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' Clearing here relies on Count already being 10 from the field initialiser; errors are
        ' suppressed so that the designer can still build the control.
        Me.ClearField()
    End Sub

    <System.ComponentModel.DefaultValue(10), System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Custom")>
    Public Property Count As Integer
        Get
            Return _Count
        End Get
        Set(value As Integer)
            _Count = value

            ' The width ends one pixel past the right edge of the last visible box; for example,
            ' Count 3 gives qtbCode3.Left + qtbCode3.Width + 1. Values outside 1 to 10 change no
            ' width.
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
                Case Else
                    _Count = 10

            End Select

            On Error Resume Next
            ' Any value outside 1 to 10, such as 0 or 12, is stored as 10, so all ten boxes are
            ' shown.
            If value <= 0 OrElse value > 10 Then
                _Count = 10
            End If

            ' The first _Count boxes are shown and the rest are hidden below, so the visible boxes
            ' always match Count.
            For idx As Integer = 1 To _Count
                Dim s As String = "qtbCode" & idx.ToString()
                If Controls.ContainsKey(s) Then
                    CType(Controls(s), TELTANORSystem.GUI.Controls.TELTANORTextBox).Visible = True
                End If
            Next

            If _Count = 10 Then Return

            For idx As Integer = _Count + 1 To 10
                Dim s As String = "qtbCode" & idx.ToString()
                If Controls.ContainsKey(s) Then
                    CType(Controls(s), TELTANORSystem.GUI.Controls.TELTANORTextBox).Visible = False
                End If
            Next

        End Set
    End Property

    Public Sub ClearField()
        On Error Resume Next
        Dim values(Me.Count - 1) As String
        ' All ten boxes are cleared, not only the visible ones, so a hidden box never keeps old
        ' text that could reappear when Count grows.
        For idx As Integer = 1 To 10
            Dim s As String = "qtbCode" & idx.ToString()
            If Controls.ContainsKey(s) Then
                CType(Controls(s), TELTANORSystem.GUI.Controls.TELTANORTextBox).Clear()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets values for the pay code controls
    ''' </summary>
    ''' <param name="values">a string array of values to set, MUST be equal to the Count property value or can be Nothing</param>
    Public Sub SetValues(values() As String)
        ' Clearing first means that boxes past the end of the array end up empty instead of
        ' keeping earlier values.
        ClearField()
        If values Is Nothing Then Return
        Try
            ' The loop follows the array length, not Count, so entries past Count go into hidden
            ' boxes, and entries past the tenth are skipped because no box has that name.
            For idx As Integer = 1 To values.Length
                Dim sKey As String = "qtbCode" & idx.ToString()
                If Controls.ContainsKey(sKey) Then
                    Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Controls(sKey), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ctrl.Text = values(idx - 1)
                    ''Format only a numeric value
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        ' Numeric codes get the same formatting call that GetValues and the
                        ' Validated handler use, so values set from code look like typed ones.
                        FormatNumericTextBox(ctrl)
                    End If

                End If
            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Gets the pay code values of the control
    ''' </summary>
    ''' <returns>a string array of pay code values</returns>
    Public Function GetValues(Optional padvalues As Boolean = True) As String()
        ''suppressionist mode on
        On Error Resume Next
        ' The array is always Count long; a slot whose box is missing stays Nothing.
        Dim result As String() = New String(Me.Count - 1) {}
        For idx As Integer = 1 To Me.Count
            Dim key As String = "qtbCode" & idx.ToString()
            If Controls.ContainsKey(key) Then
                Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Controls(key), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                ''Pad only a numeric value
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    result(idx - 1) = FormatNumericTextBox(ctrl)
                Else
                    ' Alphanumeric codes are turned into a string of exactly CurrCodeDef.Length
                    ' characters, filled with spaces, so callers get values of a single width.
                    result(idx - 1) = CoreRoutines.GetFixedLengthString(ctrl.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
        Return result
    End Function


    Private Sub NumericKeyPressCheck(sender As Object, e As KeyPressEventArgs) Handles qtbCode10.KeyPress,
    qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress,
    qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress

        ' Alphanumeric codes accept any key; for other code types only the digits 0 to 9 (ASCII 48
        ' to 57) and backspace get through.
        If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Return
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        ' Backspace (8) was blocked by the range check above, so it is allowed again here; for
        ' example, '5' (53) passes, while '-' (45) is blocked.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    Private Sub TextBox_Enter(sender As Object, e As EventArgs) Handles qtbCode10.Enter, qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter,
        qtbCode9.Enter
        Dim thebox As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If thebox Is Nothing Then Return
        ' Selecting the whole text on entry lets typing replace the old code instead of adding to
        ' it.
        thebox.SelectAll()
    End Sub



    Private Sub _SelectorForm_ReturnData(s() As String) Handles _SelectorForm.ReturnData
        ''Return if nothing was selected
        On Error Resume Next

        ' Nothing from the dialog means no selection was made, so the current box contents are
        ' left as they are.
        If s Is Nothing Then Return

        Dim len As Integer = s.Length - 1

        ' The dialog's array maps in order onto qtbCode1, qtbCode2 and so on; boxes past the
        ' returned length are not cleared and keep their text.
        For idx As Integer = 0 To len
            Dim key As String = "qtbCode" & (idx + 1).ToString()
            If Controls.ContainsKey(key) Then
                Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Controls(key), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                ctrl.Text = s(idx)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    FormatNumericTextBox(ctrl)
                End If
            End If

        Next

    End Sub

    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ' The ByRef array is resized to Count and filled like GetValues, so the dialog receives
        ' the current codes with the same formatting and padding; itemCount tells it how many
        ' slots there are.
        ReDim s(Me.Count - 1)

        itemCount = Me.Count
        For idx As Integer = 1 To Me.Count
            Dim key As String = "qtbCode" & idx.ToString()
            If Controls.ContainsKey(key) Then
                Dim ctrl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Controls(key), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(idx - 1) = FormatNumericTextBox(ctrl)
                Else
                    s(idx - 1) = CoreRoutines.GetFixedLengthString(ctrl.Text, CurrCodeDef.Length, " "c, True)
                End If

            End If
        Next
    End Sub

    Private Sub ucPayName_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' If the icon cannot be loaded, the error is swallowed and the button keeps its
            ' designer text.
            Me.btnPayCodeSelections.Image = TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap()
            Me.btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    Public Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            ' Setting the definition at once reapplies alignment and maximum length to all ten
            ' boxes.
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
            ' The layout loops run only up to the current Count, so Count must be set before this
            ' property for the extra boxes to be placed as well.
            Me.ChangeSelectionType(value)
        End Set
    End Property

    Private Sub EnforceDataDefinition(def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For idx As Integer = 1 To 10
                Dim key As String = "qtbCode" & idx.ToString
                If Controls.ContainsKey(key) Then
                    Dim btn As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Controls(key), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    ' Alphanumeric codes are left-aligned and other types right-aligned. MaxLength
                    ' follows def.Length, so typed input can never be longer than the width
                    ' GetValues pads to.
                    btn.TextAlign = CInt(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right))
                    btn.ContentSpec = CInt(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AnyChar, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AnyChar))
                    btn.MaxLength = def.Length
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Although it has an event-handler signature, this is only called directly from the selector
    ''' button. It formats just the visible boxes, and only for numeric definitions.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(sender As Object, e As EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Return
        For idx As Integer = 1 To Me.Count
            Dim key As String = "qtbCode" & idx.ToString()
            If Controls.ContainsKey(key) Then
                FormatNumericTextBox(CType(Controls(key), TELTANORSystem.GUI.Controls.TELTANORTextBox))
            End If
        Next
    End Sub


    ''' <summary>
    ''' Reformats a numeric box after the user leaves it, so its text matches what GetValues
    ''' returns.
    ''' </summary>
    Private Sub qtbCode1_Validated(sender As Object, e As EventArgs) Handles qtbCode2.Validated, qtbCode1.Validated, qtbCode10.Validated, qtbCode9.Validated, qtbCode8.Validated, qtbCode7.Validated, qtbCode6.Validated, qtbCode5.Validated, qtbCode4.Validated, qtbCode3.Validated
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Return
        Dim thebox As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        FormatNumericTextBox(thebox)
    End Sub

    Private Sub btnPayCodeSelections_Click(sender As Object, e As EventArgs) Handles btnPayCodeSelections.Click
        Try
            ' The visible boxes are reformatted before the dialog opens, so the codes it reads
            ' through SetupData match what the user sees.
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                FormatNumericTextBoxes(sender, e)
            End If

            ' The sort mode is converted between the two forms' enums by CType, which works only
            ' while their numeric values stay the same.
            _SelectorForm = New frmMasterFileSelect("useevents", "payname", CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            ' The dialog is modal, so it is disposed only after it closes; the next click creates
            ' a new one.
            _SelectorForm.Dispose()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Box 1 keeps its designer position and boxes 2 to Count are moved. In Range mode, odd boxes
    ''' start a pair and even boxes end it; the constants give qxx_ClientWidth 82, qx_LabelLeft 84,
    ''' qx_Gap 168 and qxz_Left 190. The fixed sizes set here replace the width that Count worked
    ''' out.
    ''' </summary>
    Private Sub ChangeSelectionType(selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            Dim newSize As New Size(930, 26)
            Dim rangeSize As New Size(964, 26)

            ''Note that these are the properties set in the designer
            ''Textbox Width
            Const qx_ClientWidth As Integer = 73
            ''Textbox corresponding Label Width
            Const qxx_ClientWidth As Integer = qx_ClientWidth + 9
            ''Textbox Label Left
            Const qx_LabelLeft As Integer = qxx_ClientWidth + 2
            ''Textbox Left
            Const qx_Left As Integer = 117
            ''Textbox Top
            Const qx_Top As Integer = 3
            ''Lower or Upper caption label left
            Const qxz_Left As Integer = qx_Left + qx_ClientWidth
            ''Lower or upper caption label top
            Const qxz_Top As Integer = 7
            ''Gap between textboxes
            Const qx_Gap As Integer = 2 * qx_ClientWidth + 22
            Const nameBox As String = "qtbCode"
            Const nameLabel As String = "lblRange_"
            Dim visiblity As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)

            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = rangeSize
                For idx As Integer = 2 To Me.Count
                    ' Looking a name up in Controls gives Nothing when no control has that name,
                    ' so the loop stops at the first missing box.
                    Dim textbox As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(nameBox & idx.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If textbox Is Nothing Then Exit For
                    If idx Mod 2 = 0 Then
                        ' Even boxes sit qx_LabelLeft to the right of their pair's start; for
                        ' example, box 2 goes to 117 + 0*168 + 84 = 201, and box 4 to 117 + 168 +
                        ' 84 = 369.
                        textbox.Location = New Point(qx_Left + ((CInt(idx / 2) - 1) * qx_Gap + qx_LabelLeft), qx_Top)


                        ''19 April 2011, grab the visible RANGE forward label for ODD number entries
                        '' restore visibilty if they are visible
                        Dim bk As Integer = CInt(idx / 2)
                        Dim xs As String = nameLabel & bk.ToString
                        Dim theLabel As Label = Nothing
                        If Me.Controls.ContainsKey(xs) Then
                            theLabel = CType(Me.Controls(xs), Label)
                            theLabel.Visible = visiblity
                            theLabel.BringToFront()
                        Else
                            ' Range labels are created on first use, copying the text and font of
                            ' the designer label lblRange, and named lblRange_n so that later
                            ' calls reuse them. Label 1 is placed at x 190 and label 2 at 358.
                            theLabel = New Label
                            theLabel.Name = xs
                            theLabel.Text = lblRange.Text
                            theLabel.Font = lblRange.Font
                            Me.Controls.Add(theLabel)
                            With theLabel
                                .Location = New Point(qxz_Left + qx_Gap * (bk - 1), qxz_Top)
                                .Visible = visiblity
                                .BringToFront()
                            End With
                        End If
                    Else
                        ' Odd boxes start each pair one gap apart; for example, box 3 goes to 117
                        ' + 1*168 = 285.
                        textbox.Location = New Point(qx_Left + (CInt((idx - 1) / 2) * qx_Gap), qx_Top)
                    End If


                    ' Bringing each box to the front keeps it above any label that overlaps it.
                    textbox.BringToFront()

                Next
            Else
                For idx As Integer = 2 To Me.Count
                    Dim textbox As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(Me.Controls(nameBox & idx.ToString), TELTANORSystem.GUI.Controls.TELTANORTextBox)
                    If textbox Is Nothing Then Exit For
                    ' In flat mode the boxes are spaced qxx_ClientWidth apart; for example, box 2
                    ' goes to 117 + 82 = 199 and box 3 to 281.
                    textbox.Location = New Point(qx_Left + ((idx - 1) * qxx_ClientWidth), qx_Top)


                    If idx Mod 2 = 0 Then
                        Dim bk As Integer = CInt(idx / 2)
                        Dim xs As String = nameLabel & bk.ToString
                        ' Flat mode only hides range labels that already exist and never creates
                        ' them.
                        If Me.Controls.ContainsKey(xs) Then _
                           CType(Me.Controls(xs), Label).Visible = visiblity
                    End If

                Next
                Me.Size = newSize
            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Property CurrSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            ' The sort mode is only stored; it is read when the selector button opens the dialog.
            _currSortMode = value
        End Set
    End Property
End Class
