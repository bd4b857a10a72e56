' Stand-in for the missing TELTANOR framework's controls: date pickers (TELTANORDateTimePicker, TELTANORDateTimePicker2).
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ' A date picker that can also show no date (ZERO_DATE): ClearDate, Delete or Backspace empty it,
    ' picking or typing a date fills it. MaskedTB is a text box that holds the date as shown
    ' ("" when empty) and raises TextChanged when it changes.
    Public Class TELTANORDateTimePicker
        Inherits DateTimePicker
        Public Const ZERO_DATE As Date = #1/1/1900#
        Private _has As Boolean = True, _editable As Boolean = True
        Private _format As DateTimePickerFormat = DateTimePickerFormat.Short, _custom As String
        Private ReadOnly _masked As New TELTANORTextBox

        Public Property Style As TELTANORDatePickerStyle
        Public Property DateOnError As TELTANORDateOnErrorSpecs
        Public Property DateTimeFormat As TELTANORDateTimeFormat
        Public Property BackColorOnUnEditable As Color = Color.FromArgb(255, 250, 205)
        Public Property ChangeBackColorOnFocus As Boolean
        Public Property HasAssociateLabel As Boolean
        Public Property AssociateLabel As Label
        Public Property AssociateLabelText As String
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean

        Public Sub New()
            MyBase.Format = DateTimePickerFormat.Short
            ShowDate()
        End Sub

        Public ReadOnly Property MaskedTB As TELTANORTextBox
            Get
                Return _masked
            End Get
        End Property
        Public ReadOnly Property BaseMasked As Control
            Get
                Return Me
            End Get
        End Property

        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(value As Boolean)
                _editable = value
                Enabled = value
            End Set
        End Property

        Public Shadows Property Format As DateTimePickerFormat
            Get
                Return _format
            End Get
            Set(value As DateTimePickerFormat)
                _format = value : ShowDate()
            End Set
        End Property
        Public Shadows Property CustomFormat As String
            Get
                Return _custom
            End Get
            Set(value As String)
                _custom = value : ShowDate()
            End Set
        End Property

        ' The date shown, or ZERO_DATE when none is. Setting a date at or before ZERO_DATE (or outside
        ' the picker's range) empties the picker.
        Public Property DateOnScreen As Date
            Get
                Return If(_has, MyBase.Value.Date, ZERO_DATE)
            End Get
            Set(value As Date)
                ' The public DateTimePicker.Value setter throws ArgumentOutOfRangeException for a
                ' date outside MinDate and MaxDate, instead of emptying the picker as this one
                ' does.
                If value <= ZERO_DATE OrElse value < MinDate OrElse value > MaxDate Then
                    ClearDate()
                Else
                    MyBase.Value = value
                    _has = True
                    ShowDate()
                End If
            End Set
        End Property
        ''' <summary>
        ''' Value shadows the base property rather than overriding it, so code that reads Value
        ''' through a DateTimePicker reference gets the base value. That value is always a date,
        ''' even while this picker shows none.
        ''' </summary>
        Public Shadows Property Value As Date
            Get
                Return DateOnScreen
            End Get
            Set(value As Date)
                DateOnScreen = value
            End Set
        End Property

        Public Sub ClearDate()
            _has = False
            ShowDate()
        End Sub

        Private Sub ShowDate()
            If _masked Is Nothing Then Return
            If _has Then
                MyBase.CustomFormat = _custom
                MyBase.Format = _format
            Else
                MyBase.CustomFormat = " "
                MyBase.Format = DateTimePickerFormat.Custom
            End If
            Dim shown As String = ""
            If _has Then
                Select Case _format
                    Case DateTimePickerFormat.Long : shown = MyBase.Value.ToLongDateString()
                    Case DateTimePickerFormat.Time : shown = MyBase.Value.ToLongTimeString()
                    Case DateTimePickerFormat.Custom : shown = If(String.IsNullOrEmpty(_custom), MyBase.Value.ToString(), MyBase.Value.ToString(_custom))
                    Case Else : shown = MyBase.Value.ToShortDateString()
                End Select
            End If
            If _masked.Text <> shown Then _masked.Text = shown
        End Sub

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            _has = True
            ShowDate()
            MyBase.OnValueChanged(e)
        End Sub
        Protected Overrides Sub OnCloseUp(e As EventArgs)
            If Not _has Then _has = True : ShowDate()
            MyBase.OnCloseUp(e)
        End Sub
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If _editable Then
                If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                    ClearDate() : e.Handled = True : e.SuppressKeyPress = True : Return
                ElseIf Not _has AndAlso (Char.IsDigit(ChrW(e.KeyValue)) OrElse e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down OrElse (e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9)) Then
                    _has = True : ShowDate()
                End If
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

    ' The second style of date picker; it works as TELTANORDateTimePicker.
    Public Class TELTANORDateTimePicker2
        Inherits TELTANORDateTimePicker
    End Class

End Namespace
