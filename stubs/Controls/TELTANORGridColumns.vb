' Stand-in for the missing TELTANOR framework's controls: grid columns, cells and editing controls (TELTANORTextBoxColumn, TELTANORMoneyTextBoxColumn2...).
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ' Every TELTANOR text box can edit a grid cell: the two editing controls below are text boxes
    ' without border or tab stop. A box that no grid has taken for editing behaves as before.
    Partial Public Class TELTANORTextBox
        Implements IDataGridViewEditingControl

        Private Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Private Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Private Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Private ReadOnly Property EditingPanelCursor As Cursor = Cursors.IBeam Implements IDataGridViewEditingControl.EditingPanelCursor
        Private ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Private Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property
        Private Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return Text
        End Function
        Private Sub ApplyCellStyleToEditingControl(style As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = style.Font
            ForeColor = style.ForeColor
            If style.BackColor.A = 255 Then BackColor = style.BackColor
            Select Case style.Alignment
                Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                    TextAlign = HorizontalAlignment.Right
                Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                    TextAlign = HorizontalAlignment.Center
                Case Else
                    TextAlign = HorizontalAlignment.Left
            End Select
        End Sub
        Private Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Select Case keyData And Keys.KeyCode
                Case Keys.Left : Return SelectionStart > 0 OrElse SelectionLength > 0
                Case Keys.Right : Return SelectionStart + SelectionLength < TextLength
                Case Keys.Home, Keys.End, Keys.Delete : Return True
                Case Else : Return Not dataGridViewWantsInputKey
            End Select
        End Function
        Private Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll Then Me.SelectAll() Else SelectionStart = TextLength
        End Sub
        ' Back to plain settings before the grid's EditingControlShowing handlers set the box up for a column.
        Friend Sub ResetForCell()
            _typed = False : Editable = True : ContentSpec = TELTANORTextSpec.None
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If EditingControlDataGridView IsNot Nothing AndAlso (Focused OrElse _typed) Then
                EditingControlValueChanged = True
                EditingControlDataGridView.NotifyCurrentCellDirty(True)
                If TypeOf EditingControlDataGridView Is TELTANORGridNET Then CType(EditingControlDataGridView, TELTANORGridNET).UserChangedCell()
            End If
        End Sub
    End Class

    ' The text box that edits a TELTANORTextBoxColumn cell; the grid's EditingControlShowing
    ' handlers set its ContentSpec, MaxLength and Editable for the column.
    Public Class TELTANORTextBoxEditingControl
        Inherits TELTANORTextBox
        Public Sub New()
            TabStop = False : BorderStyle = BorderStyle.None
        End Sub
    End Class

    ' The money box that edits a TELTANORMoneyTextBoxColumn2 cell.
    Public Class TELTANORMoneyTextBoxEditingControl
        Inherits TELTANORMoneyTextBoxControl
        Public Sub New()
            TabStop = False : BorderStyle = BorderStyle.None
        End Sub
    End Class

    ' The cell of a TELTANORTextBoxColumn.
    Friend Class TELTANORTextBoxCell
        Inherits DataGridViewTextBoxCell
        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORTextBoxEditingControl)
            End Get
        End Property
        ' On Mono the base call would swap in Mono's own editing control, so the box is given the cell's length and text here.
        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            Dim box As TELTANORTextBox = TryCast(DataGridView.EditingControl, TELTANORTextBox)
            If box IsNot Nothing Then box.ResetForCell()
            If Not TELTANORGridNET.OnMono Then
                MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            ElseIf box IsNot Nothing Then
                box.MaxLength = MaxInputLength
                box.Text = If(initialFormattedValue Is Nothing, "", initialFormattedValue.ToString())
            End If
        End Sub
    End Class

    ' The cell of a TELTANORMoneyTextBoxColumn2: edited with the money box.
    Friend Class TELTANORMoneyTextBoxCell
        Inherits TELTANORTextBoxCell
        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORMoneyTextBoxEditingControl)
            End Get
        End Property
    End Class

    ' Mono's combo box cell shows and stores the list's text and opens on the first item: with a
    ' ValueMember this one shows the DisplayMember text of its value, opens on it and stores the value of the text chosen.
    Friend Class MonoComboBoxCell
        Inherits DataGridViewComboBoxCell
        Private Function Map(v As Object, toText As Boolean) As Object
            Dim list As Collections.IList = If(TypeOf DataSource Is ComponentModel.IListSource, CType(DataSource, ComponentModel.IListSource).GetList(), TryCast(DataSource, Collections.IList))
            If list Is Nothing OrElse v Is Nothing OrElse IsDBNull(v) OrElse ValueMember = "" OrElse DisplayMember = "" Then Return Nothing
            Dim fromM As String = If(toText, ValueMember, DisplayMember), toM As String = If(toText, DisplayMember, ValueMember)
            For Each it As Object In list
                Dim props As ComponentModel.PropertyDescriptorCollection = ComponentModel.TypeDescriptor.GetProperties(it)
                If Convert.ToString(props(fromM).GetValue(it)) = CStr(v) Then Return props(toM).GetValue(it)
            Next
            Return Nothing
        End Function
        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, valueTypeConverter As ComponentModel.TypeConverter,
                                                       formattedValueTypeConverter As ComponentModel.TypeConverter, context As DataGridViewDataErrorContexts) As Object
            Return If(Map(value, True), MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context))
        End Function
        Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As DataGridViewCellStyle, formattedValueTypeConverter As ComponentModel.TypeConverter,
                                                      valueTypeConverter As ComponentModel.TypeConverter) As Object
            Return If(Map(formattedValue, False), MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter))
        End Function
        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Dim box = TryCast(DataGridView.EditingControl, ComboBox)
            If box IsNot Nothing AndAlso initialFormattedValue IsNot Nothing Then box.SelectedIndex = box.FindStringExact(CStr(initialFormattedValue))
        End Sub
    End Class

    ' A text column edited with a TELTANORTextBoxEditingControl.
    Public Class TELTANORTextBoxColumn
        Inherits DataGridViewTextBoxColumn
        Public Sub New()
            CellTemplate = New TELTANORTextBoxCell()
        End Sub
    End Class

    ' An amount column edited with a TELTANORMoneyTextBoxEditingControl.
    Public Class TELTANORMoneyTextBoxColumn2
        Inherits DataGridViewTextBoxColumn
        Public Sub New()
            CellTemplate = New TELTANORMoneyTextBoxCell()
            DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End Sub
    End Class

End Namespace
