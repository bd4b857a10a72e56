' Hosts up to ten code text boxes (qtbCode1 to qtbCode10) and a selection button, and moves code
' values in and out of them as string arrays whose element 0 maps to qtbCode1. Count decides how
' many boxes show and how wide the control is. CurrCodeDef sets each box's alignment and maximum
' length, and decides whether keystrokes are limited to digits and values go through
' FormatNumericTextBox. CurrSelectionType rearranges the boxes either as a plain row or as pairs
' separated by range labels. Set CurrCodeDef before loading or reading values, since SetValues,
' GetValues and the selector handlers all read its Type and Length.
Imports System.ComponentModel

Public Class ucPayCode

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' Count is still at its default of 10 here, so all ten boxes are cleared, and On Error
        ' Resume Next keeps a failure from stopping construction.
        Call ClearField()
    End Sub

    ''' <summary>
    ''' The default of 10 matches the initial value of _Count, so the designer does not serialize
    ''' the default.
    ''' </summary>
    <Category("Custom"), [Browsable](True), DefaultValue(10)>
    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(value As Integer)
            _Count = value
            ' Width ends one pixel past the last visible box, e.g. Count = 3 gives qtbCode3.Left +
            ' qtbCode3.Width + 1.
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
                ' Out-of-range values such as 0 or 12 fall back to 10 but leave the current width
                ' unchanged.
                Case Else
                    _Count = 10
            End Select

            On Error Resume Next
            If value <= 0 OrElse value > 10 Then
                _Count = 10
            End If

            ' make all objects upto (count) enabled and visible.
            Dim inx As Integer
            ' Boxes 1 to _Count are shown, looked up by name so a missing box is skipped rather
            ' than failing.
            For inx = 1 To _Count
                Dim txtName As String = "qtbCode" & inx.ToString
                If Me.Controls.ContainsKey(txtName) Then
                    Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(txtName)
                    qtb.Visible = True
                End If
            Next

            ' make all other objects above (count) invisible
            If _Count = 10 Then Exit Property
            For inx = _Count + 1 To 10
                Dim txtName As String = "qtbCode" & inx.ToString
                If Me.Controls.ContainsKey(txtName) Then
                    Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(txtName)
                    qtb.Visible = False
                End If
            Next

        End Set
    End Property
    ''' <summary>
    ''' Backing field for Count; the setter keeps it within 1 to 10.
    ''' </summary>
    Dim _Count As Integer = 10

    ''' <summary>
    ''' Clears all ten boxes, not just the visible ones, so hidden boxes keep no stale text.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next
        Dim values(Count - 1) As String
        For idx As Integer = 1 To 10
            Dim CtrlName As String = "qtbCode" & idx.ToString
            If Me.Controls.ContainsKey(CtrlName) Then
                Dim obj As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(CtrlName)
                obj.Clear()
            End If
        Next
    End Sub

    Public Sub SetValues(values() As String)
        ' Clearing first means boxes past the end of the array come back empty rather than keeping
        ' old codes.
        Call ClearField()
        If values Is Nothing Then Return
        Try
            ' Entries beyond the tenth find no matching box and are ignored. Any exception stops
            ' the remaining boxes from loading, and it is swallowed.
            For idx As Integer = 1 To values.Length
                Dim CtrlName As String = "qtbCode" & idx.ToString
                If Me.Controls.ContainsKey(CtrlName) Then
                    Dim obj As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(CtrlName)
                    Dim value As String = values(idx - 1)
                    obj.Text = value
                    ' Numeric codes are passed through FormatNumericTextBox as soon as they are
                    ' loaded.
                    If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                        Call FormatNumericTextBox(obj)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns exactly Count entries. Numeric codes come from FormatNumericTextBox, and others are
    ''' fixed to CurrCodeDef.Length with space padding. A box that fails leaves its entry Nothing
    ''' because of On Error Resume Next.
    ''' </summary>
    Public Function GetValues(Optional padvalues As Boolean = True) As String()
        On Error Resume Next
        Dim values(Count - 1) As String
        For idx As Integer = 1 To Count
            Dim CtrlName As String = "qtbCode" & idx.ToString
            If Me.Controls.ContainsKey(CtrlName) Then
                Dim obj As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(CtrlName)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    values(idx - 1) = FormatNumericTextBox(obj)
                Else
                    values(idx - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(obj.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
        Return values
    End Function


    ''' <summary>
    ''' For every code type except Alphanumeric, this keystroke filter applies to all ten boxes.
    ''' </summary>
    Private Sub NumericKeyPressCheck(sender As Object, e As KeyPressEventArgs) Handles qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress, qtbCode10.KeyPress

        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then
            ' Only ASCII 48 to 57 ('0' to '9') pass, so 'A' (65) is suppressed by marking it
            ' handled.
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
            ' Backspace (8) is first rejected by the range test above and is re-allowed here, so
            ' editing still works.
            If Asc(e.KeyChar) = 8 Then e.Handled = False
        End If

    End Sub
    ''' <summary>
    ''' Selecting the whole text on entry lets a new code replace the old one as it is typed.
    ''' </summary>
    Private Sub TextBox_Enter(sender As Object, e As EventArgs) Handles qtbCode10.Enter, qtbCode9.Enter, qtbCode8.Enter, qtbCode7.Enter, qtbCode6.Enter, qtbCode5.Enter, qtbCode4.Enter, qtbCode3.Enter, qtbCode2.Enter, qtbCode1.Enter
        Dim textbox As TELTANORSystem.GUI.Controls.TELTANORTextBox = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If textbox IsNot Nothing Then textbox.SelectAll()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the ReturnData and SetupData handlers below are attached; it holds a
    ''' form only while the selector dialog is open.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect
    ''' <summary>
    ''' Writes codes chosen in the selector back into the boxes. Unlike SetValues, it does not clear
    ''' first, so boxes beyond s.Length keep their text, and it is not limited to Count.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then
            Exit Sub
        End If
        For inx As Integer = 0 To s.Length - 1
            Dim CtrlName As String = "qtbCode" & (inx + 1).ToString
            If Me.Controls.ContainsKey(CtrlName) Then
                Dim obj As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(CtrlName)
                obj.Text = s(inx)

                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    Call FormatNumericTextBox(obj)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Both parameters are ByRef, so this handler hands the selector the current codes: an array
    ''' resized to Count, with itemCount equal to Count.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        ' The formatting here matches GetValues, so the selector receives the same values
        ' GetValues would return.
        ReDim s(Count - 1)
        itemCount = Count
        For inx As Integer = 1 To Count
            Dim CtrlName As String = "qtbCode" & inx.ToString
            If Me.Controls.ContainsKey(CtrlName) Then
                Dim obj As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(CtrlName)
                If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(inx - 1) = FormatNumericTextBox(obj)
                Else
                    s(inx - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(obj.Text, CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next
    End Sub

    Private Sub ucPayCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' If the icon lookup throws, the error is ignored and the button keeps its designer
            ' text, because the text is only cleared after the image is set.
            btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef

    ''' <summary>
    ''' Setting this property immediately reapplies alignment and maximum length to all ten boxes.
    ''' </summary>
    Public Property CurrCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            _currCodeDef = value
            Call EnforceDataDefinition(value)
        End Set
    End Property

    Private _currDataTable As DataTable
    ''' <summary>
    ''' The table is passed to frmMasterFileSelect when the selection button is clicked.
    ''' </summary>
    Public Property CurrDataTable As DataTable
        Get
            Return _currDataTable
        End Get
        Set(value As DataTable)
            _currDataTable = value
        End Set
    End Property

    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    ''' <summary>
    ''' Setting this property immediately re-lays out the boxes and range labels.
    ''' </summary>
    Public Property CurrSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            Call ChangeSelectionType(value)
        End Set
    End Property

    ''' <summary>
    ''' Applies to all ten boxes, including hidden ones, so a later change to Count needs no
    ''' reapplication. An exception stops the remaining boxes and is swallowed.
    ''' </summary>
    Private Sub EnforceDataDefinition(def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            For idx As Integer = 1 To 10
                Dim CtrlName As String = "qtbCode" & idx.ToString
                If Me.Controls.ContainsKey(CtrlName) Then
                    Dim obj As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(CtrlName)
                    ' Alphanumeric codes are left aligned; every other type is right aligned.
                    obj.TextAlign = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right)
                    obj.ContentSpec = IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric)
                    ' MaxLength caps typed input at the code length, the same length GetValues
                    ' pads to.
                    obj.MaxLength = def.Length

                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only the visible boxes (1 to Count) are reformatted; it is called from the button click
    ''' rather than attached to an event.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(sender As Object, e As EventArgs)
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
            Exit Sub
        End If

        For inx As Integer = 1 To Count
            Dim CtrlName As String = "qtbCode" & inx.ToString
            If Me.Controls.ContainsKey(CtrlName) Then
                Dim obj As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(CtrlName)
                Call FormatNumericTextBox(obj)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reformats a numeric box once focus leaves it and validation succeeds.
    ''' </summary>
    Private Sub qtbCode1_Validated(sender As Object, e As EventArgs) Handles qtbCode1.Validated, qtbCode10.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated
        On Error Resume Next
        If CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
            Exit Sub
        End If

        Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        Call FormatNumericTextBox(qtb)
    End Sub

    ''' <summary>
    ''' Numeric boxes are formatted first. Then a modal frmMasterFileSelect is created, which raises
    ''' the SetupData and ReturnData events handled above, and it is released afterwards so no stale
    ''' form keeps those handlers attached.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(sender As Object, e As EventArgs) Handles btnPayCodeSelections.Click
        Try
            If CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                Call FormatNumericTextBoxes(sender, e)
            End If
            ' CurrSortMode is converted to the selector's own SortMode by its underlying value.
            _SelectorForm = New frmMasterFileSelect("useevents", "paycode", Me.CurrDataTable, False, CType(CurrSortMode, frmMasterFileSelect.SortMode))
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()
            _SelectorForm = Nothing
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Boxes 2 to 10 are repositioned and qtbCode1 stays where it is. Me.Size is replaced with a
    ''' fixed size, which overrides any width Count set, so set Count after this property if a
    ''' narrower width is needed.
    ''' </summary>
    Private Sub ChangeSelectionType(selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try
            ' Derived values: selectorWidth = 30, itemSpacing = 32, lblTextLeft = 138, spacing =
            ' 64, which is the distance from one range pair to the next.
            Dim szNormal As New Size(409, 26)
            Dim szRange As New Size(454, 26)
            Dim itemWidth As Integer = 21
            Dim selectorWidth As Integer = itemWidth + 9
            Dim itemSpacing As Integer = selectorWidth + 2
            Dim itemLeft As Integer = 117
            Dim itemTop As Integer = 3
            Dim lblTextLeft As Integer = itemLeft + itemWidth
            Dim lblTextTop As Integer = 7
            Dim spacing As Integer = (2 * itemWidth + 22)
            Dim ctrlPrefixNormal As String = "qtbCode"
            Dim ctrlPrefixRange As String = "lblRange_"

            Dim bVisible As Boolean = (selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range)

            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then

                ' change label text value and postion
                Me.Size = szRange

                ' The string indexer returns Nothing for a missing name, which ends the layout at
                ' the first missing box.
                For inx As Integer = 2 To 10
                    Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(ctrlPrefixNormal & inx.ToString)
                    If qtb Is Nothing Then Exit For 'just to be sure

                    If inx Mod 2 = 0 Then
                        ' The even box of each pair sits 32 pixels right of its partner, e.g. box
                        ' 2 at 117 + 0 + 32 = 149 and box 4 at 117 + 64 + 32 = 213.
                        qtb.Location = New Point(itemLeft + ((CInt(inx / 2) - 1) * spacing + itemSpacing), itemTop)

                        Dim idx As Integer = CInt(inx / 2)
                        Dim ctrlname As String = ctrlPrefixRange & idx.ToString
                        Dim lbl As Label = Nothing

                        ' Range labels lblRange_1 to lblRange_5 are created the first time range
                        ' mode is used and are reused afterwards.
                        If Me.Controls.ContainsKey(ctrlname) Then
                            lbl = Me.Controls(ctrlname)
                            lbl.Visible = bVisible
                            lbl.BringToFront()
                        Else
                            ' New labels copy the text and font of the designer label lblRange.
                            lbl = New Label
                            With lbl
                                .Name = ctrlname
                                .Text = Me.lblRange.Text
                                .Font = Me.lblRange.Font
                                Me.Controls.Add(lbl)
                                ' The label sits between the pair's boxes, e.g. lblRange_1 at x
                                ' 138, between box 1 (117 to 138) and box 2 at 149, and lblRange_2
                                ' at 202.
                                .Location = New Point(lblTextLeft + (spacing * (idx - 1)), lblTextTop)
                                .Visible = bVisible
                                .BringToFront()
                            End With
                        End If
                    Else
                        ' The odd box starts each pair, e.g. box 3 at 117 + 1 * 64 = 181 and box 5
                        ' at 245.
                        qtb.Location = New Point(itemLeft + (CInt((inx - 1) / 2) * spacing), itemTop)
                    End If
                    qtb.BringToFront()
                Next

            Else

                ' Normal layout is a plain row 30 pixels apart, e.g. box 2 at 147 and box 3 at
                ' 177; existing range labels are hidden, since bVisible is False here.
                For idx As Integer = 2 To 10
                    Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(ctrlPrefixNormal & idx.ToString)
                    If qtb Is Nothing Then Exit For 'just to be sure
                    qtb.Location = New Point(itemLeft + ((idx - 1) * selectorWidth), itemTop)

                    ' hide the label for normal selection
                    If idx Mod 2 = 0 Then
                        Dim idx1 As Integer = CInt(idx / 2)
                        Dim ctrlname As String = ctrlPrefixRange & idx1.ToString
                        If Me.Controls.ContainsKey(ctrlname) Then
                            Dim lbl As Label = Me.Controls(ctrlname)
                            lbl.Visible = bVisible
                        End If
                    End If

                Next
                ' 409 wide in normal mode versus 454 in range mode.
                Me.Size = szNormal
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    ''' <summary>
    ''' Stored here and only read when the selector is opened.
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
