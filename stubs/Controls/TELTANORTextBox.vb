' Stand-in for the missing TELTANOR framework's controls: text box (TELTANORTextBox) and money box (TELTANORMoneyTextBoxControl).
Imports System.Globalization
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ' A text box that filters what is typed or pasted by its ContentSpec, can be made read-only
    ' (Editable) and colours itself on focus and when not editable; it also edits grid cells
    ' (TELTANORGridColumns.vb).
    Partial Public Class TELTANORTextBox
        Inherits TextBox
        ''' <summary>
        ''' Typed keys and Ctrl+V or Shift+Insert pastes go through Insert, which passes each
        ''' character through CaseOf and keeps it only if Accepts still allows the whole resulting
        ''' text; this also stops at MaxLength and sets the typed flag. ShowBackColor picks the
        ''' colour from the editable and focus state, and _inner makes OnBackColorChanged remember
        ''' only colours set from outside as the normal one. Validating and Validated run only after
        ''' OnEnter has marked the box as entered. The money box fixes its spec to MoneyValue, also
        ''' checks MaxAmount, and on leave replaces text the user typed with FormattedValue.
        ''' </summary>
        Private _editable As Boolean = True, _focus As Boolean, _inner As Boolean, _typed As Boolean
        Private _normalBack As Color = SystemColors.Window
        Private _backFocus As Color = Color.FromArgb(240, 248, 255), _backUnEditable As Color = Color.FromArgb(255, 250, 205)
        Private _changeOnFocus As Boolean = True

        Public Property ContentSpec As TELTANORTextSpec = TELTANORTextSpec.None
        Public Property MoneyPrecision As Integer = 2
        Public Property AllowNegativeNumbers As Boolean
        Public Property EnforceUpperCase As Boolean
        Public Property EnforceLowerCase As Boolean
        Public Property EnforceNormalCase As Boolean
        Public Property StripTabsFromClipboardText As Boolean = True
        Public Property StripTabsAndNewlinesFromClipboardText As Boolean
        Public Property HasAssociateLabel As Boolean
        Public Property AssociateLabel As Label
        Public Property AssociateLabelText As String
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean

        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(value As Boolean)
                _editable = value
                [ReadOnly] = Not value
                ShowBackColor()
            End Set
        End Property
        Public Property ChangeBackColorOnFocus As Boolean
            Get
                Return _changeOnFocus
            End Get
            Set(value As Boolean)
                _changeOnFocus = value : ShowBackColor()
            End Set
        End Property
        Public Property BackColorOnFocus As Color
            Get
                Return _backFocus
            End Get
            Set(value As Color)
                _backFocus = value : ShowBackColor()
            End Set
        End Property
        Public Property BackColorOnUnEditable As Color
            Get
                Return _backUnEditable
            End Get
            Set(value As Color)
                _backUnEditable = value : ShowBackColor()
            End Set
        End Property

        ' True when the user typed or pasted since the box got focus.
        Protected ReadOnly Property UserTyped As Boolean
            Get
                Return _typed
            End Get
        End Property

        Private Sub ShowBackColor()
            _inner = True
            If Not _editable Then
                BackColor = _backUnEditable
            ElseIf _focus AndAlso _changeOnFocus Then
                BackColor = _backFocus
            Else
                BackColor = _normalBack
            End If
            _inner = False
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            If Not _inner Then _normalBack = BackColor
            MyBase.OnBackColorChanged(e)
        End Sub
        Protected Overrides Sub OnEnter(e As EventArgs)
            _focus = True : _typed = False : _entered = True : ShowBackColor()
            MyBase.OnEnter(e)
        End Sub
        ' A box validates when the user leaves it (as on Windows); the runtime here also validates every
        ' box of a closing form, which would run Validated code of boxes the user never entered.
        Private _entered As Boolean
        Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
            If _entered Then MyBase.OnValidating(e)
        End Sub
        Protected Overrides Sub OnValidated(e As EventArgs)
            If Not _entered Then Return
            _entered = False
            MyBase.OnValidated(e)
        End Sub
        Protected Overrides Sub OnLeave(e As EventArgs)
            _focus = False : ShowBackColor()
            MyBase.OnLeave(e)
        End Sub

        ' What the box accepts: its ContentSpec (a money box always takes an amount).
        Protected Overridable Function Spec() As TELTANORTextSpec
            Return ContentSpec
        End Function

        ' The character as the box stores it (case rules), given the text before it.
        Private Function CaseOf(c As Char, before As String) As Char
            Dim k As TELTANORTextSpec = Spec()
            If EnforceUpperCase OrElse k = TELTANORTextSpec.UpperCaseAlphaNumeric OrElse k = TELTANORTextSpec.Uppercase Then Return Char.ToUpper(c)
            If EnforceLowerCase Then Return Char.ToLower(c)
            If k = TELTANORTextSpec.UppercaseFirstWordLetters AndAlso (before = "" OrElse before.EndsWith(" ")) Then Return Char.ToUpper(c)
            Return c
        End Function

        ' Whether the text is acceptable as the content of the box.
        Protected Overridable Function Accepts(s As String) As Boolean
            Select Case Spec()
                Case TELTANORTextSpec.Alphanumeric, TELTANORTextSpec.UpperCaseAlphaNumeric
                    Return s.All(Function(c) Char.IsLetterOrDigit(c) OrElse " -.,'/&()#".IndexOf(c) >= 0)
                Case TELTANORTextSpec.Integers
                    Return s.All(Function(c) Char.IsDigit(c)) OrElse (AllowNegativeNumbers AndAlso s.StartsWith("-") AndAlso s.Substring(1).All(Function(c) Char.IsDigit(c)))
                Case TELTANORTextSpec.Numeric, TELTANORTextSpec.MoneyValue
                    Dim t As String = If(AllowNegativeNumbers AndAlso s.StartsWith("-"), s.Substring(1), s)
                    Dim p As Integer = t.IndexOf("."c)
                    If Not t.All(Function(c) Char.IsDigit(c) OrElse c = "."c) Then Return False
                    Return p < 0 OrElse (MoneyPrecision > 0 AndAlso t.IndexOf("."c, p + 1) < 0 AndAlso t.Length - p - 1 <= MoneyPrecision)
                Case Else : Return True
            End Select
        End Function

        ' Inserts typed or pasted text at the caret, keeping only what the spec accepts.
        Private Function Insert(s As String) As Boolean
            Dim pre As String = Text.Substring(0, SelectionStart), post As String = Text.Substring(SelectionStart + SelectionLength)
            Dim added As New Text.StringBuilder
            For Each c As Char In s
                Dim ch As Char = CaseOf(c, pre & added.ToString())
                If MaxLength > 0 AndAlso pre.Length + added.Length + post.Length >= MaxLength Then Exit For
                If Accepts(pre & added.ToString() & ch & post) Then added.Append(ch)
            Next
            If added.Length = 0 Then Return False
            _typed = True
            SelectedText = added.ToString()
            Return True
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then
                If e.KeyChar = ControlChars.Back Then _typed = True
                Return
            End If
            e.Handled = True
            If Not [ReadOnly] Then Insert(e.KeyChar.ToString())
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Delete AndAlso Not [ReadOnly] Then _typed = True
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If keyData = (Keys.Control Or Keys.V) OrElse keyData = (Keys.Shift Or Keys.Insert) Then
                If Not [ReadOnly] AndAlso Clipboard.ContainsText() Then
                    Dim s As String = Clipboard.GetText()
                    If StripTabsAndNewlinesFromClipboardText Then
                        s = s.Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
                    ElseIf StripTabsFromClipboardText Then
                        s = s.Replace(vbTab, "")
                    End If
                    If Not Multiline Then s = s.Replace(vbCr, "").Replace(vbLf, "")
                    Insert(s)
                End If
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
    End Class

    ' A text box for amounts: accepts a number with MoneyPrecision decimals and shows it formatted
    ' when the user leaves it.
    Public Class TELTANORMoneyTextBoxControl
        Inherits TELTANORTextBox
        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Public Property DisplayCommas As Boolean
        Public Property DisplayDollarSign As Boolean
        Public Property DisplayZeroWhenEmpty As Boolean = True
        Public Property GridReturnUnformatted As Boolean
        Public Property MaxAmount As Double
        ' Designer files set these text box settings to False on this control; they are kept only.
        Public Shadows Property AutoCompleteCustomSource As Object
        Public Shadows Property AutoCompleteMode As Object
        Public Shadows Property AutoCompleteSource As Object
        Public Shadows Property CharacterCasing As Object
        Public Shadows Property Lines As Object
        Public Shadows Property ScrollBars As Object

        Public Sub New()
            TextAlign = HorizontalAlignment.Right
        End Sub

        Protected Overrides Function Spec() As TELTANORTextSpec
            Return TELTANORTextSpec.MoneyValue
        End Function
        Protected Overrides Function Accepts(s As String) As Boolean
            If Not MyBase.Accepts(s) Then Return False
            Dim d As Decimal
            Return MaxAmount <= 0 OrElse Not Decimal.TryParse(s, NumberStyles.Number, Inv, d) OrElse Math.Abs(d) <= CDec(MaxAmount)
        End Function

        ' The amount the box holds (0 when empty or not a number).
        Private ReadOnly Property Amount As Decimal
            Get
                Dim d As Decimal
                Decimal.TryParse(Text.Replace("$", "").Replace(",", "").Trim(), NumberStyles.Number, Inv, d)
                Return d
            End Get
        End Property

        ' The text formatted with MoneyPrecision decimals (commas and dollar sign as set).
        Public Property FormattedValue As String
            Get
                Dim t As String = Text.Replace("$", "").Replace(",", "").Trim()
                If t.Trim("-"c, "."c) = "" AndAlso Not DisplayZeroWhenEmpty Then Return ""
                Dim d As Decimal = Amount
                Dim r As String = Math.Abs(d).ToString(If(DisplayCommas, "N", "F") & MoneyPrecision.ToString(), Inv)
                If DisplayDollarSign Then r = "$" & r
                Return If(d < 0, "-" & r, r)
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        ' The amount as digits only, the decimals implied by MoneyPrecision, zero-filled to 10.
        Public Property UnformattedValue As String
            Get
                Return Decimal.Truncate(Amount * CDec(10 ^ MoneyPrecision)).ToString("0000000000", Inv)
            End Get
            Set(value As String)
                Dim d As Decimal
                If Decimal.TryParse(value, NumberStyles.Number, Inv, d) Then Text = (d / CDec(10 ^ MoneyPrecision)).ToString("F" & MoneyPrecision.ToString(), Inv)
            End Set
        End Property

        Protected Overrides Sub OnLeave(e As EventArgs)
            If UserTyped AndAlso Editable Then
                Dim f As String = FormattedValue
                If f <> Text Then Text = f
            End If
            MyBase.OnLeave(e)
        End Sub
    End Class

End Namespace
