' Stand-in for the missing TELTANOR framework's controls: combo box (TELTANORComboBox) and its list item (TELTANORListItem).
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ' An entry of a TELTANORComboBox: the text shown and the value (tag) behind it.
    Public Class TELTANORListItem
        Public Property Text As String
        Public Property ListItemTag As Object
        Public Sub New(text As String, tag As Object)
            Me.Text = text : ListItemTag = tag
        End Sub
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ' A combo box whose items carry a tag (AddItem / ListItemTag) and that can be locked (Editable).
    Public Class TELTANORComboBox
        Inherits ComboBox
        Private _editable As Boolean = True, _inner As Boolean
        Private _normalBack As Color = SystemColors.Window
        Public Property BackColorOnUnEditable As Color = Color.FromArgb(255, 250, 205)
        Public Property GrowToFit As TELTANORControlGrowToFitSpecs
        Public Property GrowOnGotFocus As Boolean
        Public Property IsMasterFile As Boolean
        Public Property HasAssociateLabel As Boolean
        Public Property AssociateLabel As Label
        Public Property AssociateLabelText As String
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean

        ' A value is found as a DataTable compares strings, trailing spaces ignored (so "" finds " "); Mono's binding
        ' compares them exactly.
        Public Shadows Property SelectedValue As Object
            Get
                Return MyBase.SelectedValue
            End Get
            Set(value As Object)
                MyBase.SelectedValue = value
                If SelectedIndex < 0 AndAlso TypeOf value Is String AndAlso ValueMember <> "" Then
                    For i = 0 To Items.Count - 1
                        If Convert.ToString(FilterItemOnProperty(Items(i), ValueMember)).TrimEnd() = CStr(value).TrimEnd() Then SelectedIndex = i : Exit For
                    Next
                End If
            End Set
        End Property

        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(value As Boolean)
                _editable = value
                _inner = True
                BackColor = If(value, _normalBack, BackColorOnUnEditable)
                _inner = False
            End Set
        End Property

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public ReadOnly Property BaseCombo As ComboBox
            Get
                Return Me
            End Get
        End Property

        ' Adds an entry showing text whose tag is tag (the text itself when no tag is given); returns its index.
        Public Function AddItem(text As String, Optional tag As Object = Nothing) As Integer
            Return Items.Add(New TELTANORListItem(text, If(tag, text)))
        End Function

        Public Function ListItemTag(index As Integer) As Object
            If index < 0 OrElse index >= Items.Count Then Return Nothing
            Dim li As TELTANORListItem = TryCast(Items(index), TELTANORListItem)
            Return If(li Is Nothing, Items(index), li.ListItemTag)
        End Function

        Public Sub Clear()
            If DataSource IsNot Nothing Then DataSource = Nothing
            Items.Clear()
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            If Not _inner Then _normalBack = BackColor
            MyBase.OnBackColorChanged(e)
        End Sub
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If Not _editable AndAlso e.KeyCode <> Keys.Tab Then e.Handled = True : e.SuppressKeyPress = True : Return
            MyBase.OnKeyDown(e)
        End Sub
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Not _editable Then e.Handled = True : Return
            MyBase.OnKeyPress(e)
        End Sub
        Protected Overrides Sub OnDropDown(e As EventArgs)
            MyBase.OnDropDown(e)
            If Not _editable Then
                BeginInvoke(New MethodInvoker(Sub() DroppedDown = False))
            ElseIf Items.Count > 0 Then
                Using g As Graphics = CreateGraphics()
                    Dim w As Integer = DropDownWidth
                    For Each it As Object In Items
                        w = Math.Max(w, CInt(g.MeasureString(GetItemText(it), Font).Width) + SystemInformation.VerticalScrollBarWidth + 4)
                    Next
                    DropDownWidth = w
                End Using
            End If
        End Sub
        Protected Overrides Sub WndProc(ByRef m As Message)
            ' A locked combo ignores mouse clicks and the wheel.
            If Not _editable AndAlso (m.Msg = &H201 OrElse m.Msg = &H203 OrElse m.Msg = &H20A) Then
                If Not Focused Then Focus()
                Return
            End If
            MyBase.WndProc(m)
        End Sub
    End Class

End Namespace
