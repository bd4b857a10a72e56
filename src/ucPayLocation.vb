''' <summary>
''' A pay-location code entry control built from up to ten text boxes, which every member finds by
''' the name "qtbCode" &amp; n. Count decides how many boxes are visible and how wide the control
''' is. CurrCodeDef sets each box's alignment and maximum length, and decides whether keys are
''' limited to digits and values are numerically formatted. CurrSelectionType lays the boxes out
''' either as an evenly spaced row or as pairs with a range label between them. Values go in through
''' SetValues and come out through GetValues, while the button opens a modal frmMasterFileSelect
''' that reads the current codes through SetupData and writes its choice back through ReturnData.
''' Almost every member reads CurrCodeDef.Type, and most errors are swallowed rather than raised.
''' </summary>
Public Class ucPayLocation

    ''' <summary>
    ''' WithEvents lets the SetupData and ReturnData handlers below attach to whichever form is
    ''' assigned here; each button click assigns a new form, and the field still points at it after
    ''' Dispose.
    ''' </summary>
    Private WithEvents _SelectorForm As frmMasterFileSelect

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        On Error Resume Next
        ' Empties all ten boxes at creation; the On Error Resume Next above lets construction
        ' continue if this raises.
        Me.ClearField()
    End Sub
    ''' <summary>
    ''' Number of visible code boxes; the setter keeps it within 1 to 10, and GetValues and
    ''' SetupData size their arrays from it.
    ''' </summary>
    Private _Count As Integer = 10
    ''' <summary>
    ''' These attributes show Count in the designer's Properties window under Custom, with 10 as its
    ''' default.
    ''' </summary>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(10), System.ComponentModel.Category("Custom")> _
    Public Property Count As Integer
        Get
            Return Me._Count
        End Get
        Set(value As Integer)
            Me._Count = value

            ' Shrinks the control so its right edge sits one pixel past the last visible box; for
            ' example, Count 3 gives Width = qtbCode3.Left + qtbCode3.Width + 1. An out-of-range
            ' value falls back to 10 without changing Width, and ChangeSelectionType later
            ' overwrites Size, so whichever of the two runs last decides the width.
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
                    Me._Count = 10
            End Select

            On Error Resume Next
            ' Repeats the fallback from Case Else, so 0, negative values and anything over 10 all
            ' end as 10.
            If value <= 0 OrElse value > 10 Then
                Me._Count = 10
            End If
            ' A box missing from Controls is skipped, because lookup is by name.
            For i As Integer = 1 To Me._Count
                Dim ctlName = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctlName) Then
                    Dim ctl As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(ctlName)
                    ctl.Visible = True
                End If
            Next

            ' Hides the boxes past Count; for example, Count 4 hides qtbCode5 to qtbCode10. Their
            ' text is left in place.
            If Me._Count <> 10 Then
                For i As Integer = Me._Count + 1 To 10
                    Dim ctlName = "qtbCode" & i.ToString
                    If Me.Controls.ContainsKey(ctlName) Then
                        Dim ctl As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(ctlName)
                        ctl.Visible = False
                    End If
                Next
            End If

        End Set
    End Property
    ''' <summary>
    ''' Clears all ten boxes regardless of Count, so hidden boxes are emptied too.
    ''' </summary>
    Public Sub ClearField()
        On Error Resume Next

        Dim vals(Me.Count - 1) As String

        Dim ctl As Control
        For i As Integer = 1 To 10
            Dim ctlName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                ctl = Me.Controls.Item(ctlName)
                Dim qbox As TELTANORSystem.GUI.Controls.TELTANORTextBox = ctl
                qbox.Clear()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Clears the boxes, then fills them in order, with values(0) going to qtbCode1. Entries past
    ''' the tenth find no control and are ignored. The fill does not stop at Count, so hidden boxes
    ''' can receive text. An exception ends the fill silently and leaves the boxes filled so far.
    ''' </summary>
    Public Sub SetValues(values() As String)
        Me.ClearField()
        If values Is Nothing Then Return
        Try

            Dim ctl As Control
            Dim c As Integer = values.Length
            For i As Integer = 1 To c
                Dim ctlName = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctlName) Then
                    ctl = Me.Controls.Item(ctlName)
                    Dim qbox As TELTANORSystem.GUI.Controls.TELTANORTextBox = ctl
                    qbox.Text = values(i - 1)
                    ' Numeric codes are reformatted as they are written, the same way a box is
                    ' reformatted on Validated.
                    If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then modGlobal.FormatNumericTextBox(qbox)
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns exactly Count entries, one for each visible box. Numeric codes take the string
    ''' returned by FormatNumericTextBox, which also formats the box itself. Other codes are brought
    ''' to CurrCodeDef.Length, space-filled, by GetFixedLengthString.
    ''' </summary>
    Public Function GetValues(Optional padvalues As Boolean = True) As String()
        On Error Resume Next

        Dim vals(Me.Count - 1) As String
        Dim ctlName As String
        Dim ctl As Control


        For i As Integer = 1 To Me.Count
            ctlName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                ctl = Me.Controls.Item(ctlName)
                Dim qbox As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(ctl, TELTANORSystem.GUI.Controls.TELTANORTextBox)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    vals(i - 1) = modGlobal.FormatNumericTextBox(qbox)
                Else
                    vals(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(qbox.Text, Me.CurrCodeDef.Length, " "c, True)
                End If

            End If
        Next

        Return vals
    End Function
    Private Sub NumericKeyPressCheck(ByVal sender As System.Object, ByVal e As KeyPressEventArgs) Handles qtbCode10.KeyPress, qtbCode1.KeyPress, qtbCode2.KeyPress, qtbCode3.KeyPress, qtbCode4.KeyPress, qtbCode5.KeyPress, qtbCode6.KeyPress, qtbCode7.KeyPress, qtbCode8.KeyPress, qtbCode9.KeyPress
        If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric Then Exit Sub

        ' Discards any character outside '0' to '9' (codes 48 to 57); the next check lets
        ' backspace (code 8) through again, so digits can still be deleted.
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub
    ''' <summary>
    ''' Selecting the whole content on entry makes a typed code replace the old one instead of being
    ''' appended to it.
    ''' </summary>
    Private Sub TextBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qtbCode10.Enter, qtbCode1.Enter, qtbCode2.Enter, qtbCode3.Enter, qtbCode4.Enter, qtbCode5.Enter, qtbCode6.Enter, qtbCode7.Enter, qtbCode8.Enter, qtbCode9.Enter
        Dim qbox = TryCast(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        If qbox IsNot Nothing Then qbox.SelectAll()
    End Sub

    ''' <summary>
    ''' Raised by the selector to hand back the chosen codes, with s(0) going to qtbCode1 and so on;
    ''' entries beyond ten are ignored. Unlike SetValues, this does not clear the boxes first, so
    ''' boxes beyond the returned length keep their text.
    ''' </summary>
    Private Sub _SelectorForm_ReturnData(s() As String) Handles _SelectorForm.ReturnData
        On Error Resume Next
        If s Is Nothing Then Exit Sub
        For idx As Integer = 0 To s.Length - 1
            Dim ctlName = "qtbCode" & (idx + 1).ToString
            If Me.Controls.ContainsKey(ctlName) Then
                Dim ctl As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(ctlName)
                ctl.Text = s(idx)
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then modGlobal.FormatNumericTextBox(ctl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Raised by the selector to ask for the current codes. s and itemCount are ByRef, so the new
    ''' array and Count reach the form. The entries are built the same way as in GetValues.
    ''' </summary>
    Private Sub _SelectorForm_SetupData(ByRef s() As String, ByRef itemCount As Integer) Handles _SelectorForm.SetupData
        On Error Resume Next
        'setup a string array
        s = New String(Me.Count - 1) {}
        itemCount = Me.Count
        Dim ctlName As String
        Dim ctl As Control

        For i As Integer = 1 To Me.Count
            ctlName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                ctl = Me.Controls.Item(ctlName)
                Dim qbox As TELTANORSystem.GUI.Controls.TELTANORTextBox = ctl
                If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then
                    s(i - 1) = modGlobal.FormatNumericTextBox(qbox)
                Else
                    s(i - 1) = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(qbox.Text, Me.CurrCodeDef.Length, " "c, True)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' If the icon lookup fails, the exception is swallowed; the button then keeps its designer
    ''' text, because the text is cleared only after the image is set.
    ''' </summary>
    Private Sub ucPayLocation_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            btnPayCodeSelections.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPROPS16").ToBitmap
            btnPayCodeSelections.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Code definition that drives box behaviour; most handlers read its Type, and GetValues and
    ''' SetupData also read its Length.
    ''' </summary>
    Private _currCodeDef As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
    Public Property CurrCodeDef() As frmEmployeeAdvancedSearchEx.MasterfileCodeDef
        Get
            Return _currCodeDef
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
            ' Setting it reapplies alignment and maximum length to all ten boxes at once; text
            ' already in the boxes is not reformatted.
            _currCodeDef = value
            EnforceDataDefinition(value)
        End Set
    End Property

    ''' <summary>
    ''' Read only when the button is clicked, where it is passed to the selector form.
    ''' </summary>
    Private _currDataTable As DataTable
    Public Property CurrDataTable() As DataTable
        Get
            Return _currDataTable
        End Get
        Set(ByVal value As DataTable)
            _currDataTable = value

        End Set
    End Property
    Private _currSelectionType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
    Public Property CurrSelectionType() As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType
        Get
            Return _currSelectionType
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
            _currSelectionType = value
            ' The layout follows immediately, using Count as it is at that moment; changing Count
            ' afterwards does not rerun the layout.
            ChangeSelectionType(value)
        End Set
    End Property
    ''' <summary>
    ''' Applies to every box, visible or not: alphanumeric codes align left and all others align
    ''' right. MaxLength equals def.Length, so typed codes cannot be longer than the definition.
    ''' </summary>
    Private Sub EnforceDataDefinition(def As frmEmployeeAdvancedSearchEx.MasterfileCodeDef)
        Try
            Dim ctlStr As String
            For i As Integer = 1 To 10
                ctlStr = "qtbCode" & i.ToString
                If Me.Controls.ContainsKey(ctlStr) Then
                    Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls.Item(ctlStr)
                    qtb.TextAlign = CType(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, HorizontalAlignment.Left, HorizontalAlignment.Right), Integer)
                    qtb.ContentSpec = CType(IIf(def.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Alphanumeric, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.All, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.All), Integer)
                    qtb.MaxLength = def.Length
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Formats each visible box when the code is numeric; it has an event-handler signature but is
    ''' called directly from the button click.
    ''' </summary>
    Private Sub FormatNumericTextBoxes(sender As Object, e As System.EventArgs)
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        For i As Integer = 1 To Me.Count
            Dim ctlName = "qtbCode" & i.ToString
            If Me.Controls.ContainsKey(ctlName) Then
                Dim ctl As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(ctlName)
                modGlobal.FormatNumericTextBox(ctl)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Formats a numeric box once focus leaves it and validation passes, so typed codes take the
    ''' form GetValues returns.
    ''' </summary>
    Private Sub qtbCode1_Validated(sender As Object, e As System.EventArgs) Handles qtbCode10.Validated, qtbCode1.Validated, qtbCode2.Validated, qtbCode3.Validated, qtbCode4.Validated, qtbCode5.Validated, qtbCode6.Validated, qtbCode7.Validated, qtbCode8.Validated, qtbCode9.Validated
        On Error Resume Next
        If Me.CurrCodeDef.Type <> frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Exit Sub
        Dim ctl As TELTANORSystem.GUI.Controls.TELTANORTextBox = CType(sender, TELTANORSystem.GUI.Controls.TELTANORTextBox)
        modGlobal.FormatNumericTextBox(ctl)
    End Sub

    ''' <summary>
    ''' Any error from formatting, creating or showing the selector is swallowed.
    ''' </summary>
    Private Sub btnPayCodeSelections_Click(sender As System.Object, e As System.EventArgs) Handles btnPayCodeSelections.Click
        Try

            'always do a final check before launching the selector
            If Me.CurrCodeDef.Type = frmEmployeeAdvancedSearchEx.MasterfileCodeDef.CodeType.Numeric Then Me.FormatNumericTextBoxes(sender, e)
            'create a new form with the key word useevents that instructs the form to enable Events (i.e. ReturnData, SetupData)
            _SelectorForm = New frmMasterFileSelect("useevents", "payloc", Me.CurrDataTable, False, CType(Me.CurrSortMode, frmMasterFileSelect.SortMode))

            ' ShowDialog blocks until the selector closes, and SetupData and ReturnData reach the
            ' handlers above during that time; the boxes were formatted first so that SetupData
            ' reads settled values.
            _SelectorForm.ShowDialog()
            _SelectorForm.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves boxes 2 to Count and leaves box 1 where the designer placed it. Setting Size here
    ''' overrides the Width set by Count. Each loop stops at the first missing box, because the
    ''' string indexer returns Nothing for an unknown name.
    ''' </summary>
    Private Sub ChangeSelectionType(selType As frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType)
        Try

            Dim normalSz As New System.Drawing.Size(500, 26)
            Dim rangeSz As New System.Drawing.Size(517, 26)

            Dim cw As Integer = 30 'control code width
            Dim co As Integer = cw + 9 'control + margin offset
            Dim eo As Integer = co + 2 'control + margin offset extended 
            Dim ctrlIniX As Integer = 117
            Dim labelIniY As Integer = 3
            Dim labelIniX As Integer = ctrlIniX + cw
            Dim textIniY As Integer = 7
            ' rangeOffset is 2·30 + 22 = 82, the distance between the starts of consecutive pairs;
            ' eo is 41 and co is 39.
            Dim rangeOffset As Integer = 2 * cw + 22

            Dim ctlStr As String = "qtbCode"
            Dim lblStr As String = "lblRange_"
            Dim lblVis As Boolean = selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range
            If selType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Range Then
                Me.Size = rangeSz
                For i As Integer = 2 To Me.Count
                    Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(ctlStr & i.ToString)
                    If qtb Is Nothing Then Exit For
                    If (i Mod 2 = 0) Then
                        ' The even box i of a pair goes to x = 117 + (i/2 − 1)·82 + 41, so
                        ' qtbCode2 is at 158 and qtbCode4 at 240; boxes sit at y 3.
                        qtb.Location = New Point(ctrlIniX + (((CInt(i / 2) - 1) * (rangeOffset)) + eo), labelIniY)
                        Dim ctlIdx As Integer = CInt(i / 2)
                        Dim lbl = lblStr & ctlIdx.ToString
                        Dim ctl As Label = Nothing
                        ' Range label k sits between boxes 2k−1 and 2k. It is created on first use
                        ' with lblRange's text and font and reused after that, at x = 147 +
                        ' 82·(k−1), so 147 for the first pair and 229 for the second, at y 7.
                        If Me.Controls.ContainsKey(lbl) Then
                            ctl = Me.Controls(lbl)
                            ctl.Visible = lblVis
                            ctl.BringToFront()
                        Else
                            ctl = New System.Windows.Forms.Label
                            ctl.Name = lbl
                            ctl.Text = Me.lblRange.Text
                            ctl.Font = Me.lblRange.Font
                            Me.Controls.Add(ctl)
                            With ctl
                                .Location = New Point(labelIniX + rangeOffset * (ctlIdx - 1), textIniY)
                                .Visible = lblVis
                                .BringToFront()
                            End With
                        End If
                    Else
                        ' The odd box i goes to x = 117 + ((i−1)/2)·82, so qtbCode3 is at 199 and
                        ' qtbCode5 at 281.
                        qtb.Location = New Point(ctrlIniX + CInt(CInt(((i - 1) / 2)) * rangeOffset), labelIniY)

                    End If


                    qtb.BringToFront()
                Next
            Else
                For i As Integer = 2 To Me.Count
                    Dim qtb As TELTANORSystem.GUI.Controls.TELTANORTextBox = Me.Controls(ctlStr & i.ToString)
                    If qtb Is Nothing Then Exit For
                    ' In normal mode boxes are spaced 39 pixels apart, so qtbCode2 is at 156 and
                    ' qtbCode3 at 195; range labels created earlier are hidden, not removed.
                    qtb.Location = New Point(ctrlIniX + ((i - 1) * co), labelIniY)
                    If i Mod 2 = 0 Then
                        Dim ctlIdx As Integer = CInt(i / 2)
                        Dim lbl = lblStr & ctlIdx.ToString
                        If Me.Controls.ContainsKey(lbl) Then
                            Dim ctl As Label = Me.Controls(lbl)
                            ctl.Visible = lblVis
                        End If
                    End If

                Next
                Me.Size = normalSz
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sort mode passed to the selector, cast to frmMasterFileSelect.SortMode; nothing else in the
    ''' control reads it.
    ''' </summary>
    Private _currSortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode
    Public Property CurrSortMode() As frmEmployeeAdvancedSearchEx.MasterfileSortMode
        Get
            Return _currSortMode
        End Get
        Set(ByVal value As frmEmployeeAdvancedSearchEx.MasterfileSortMode)
            _currSortMode = value
        End Set
    End Property
End Class
