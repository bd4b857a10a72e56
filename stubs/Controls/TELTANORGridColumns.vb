' Stand-in for the missing TELTANOR framework's controls: grid columns, cells and editing controls (TELTANORTextBoxColumn, TELTANORMoneyTextBoxColumn2...).
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ' The text box that edits a TELTANORTextBoxColumn cell; the grid's EditingControlShowing
    ' handlers set its ContentSpec, MaxLength and Editable for the column.
    Public Class TELTANORTextBoxEditingControl
        Inherits TELTANORTextBox
        Implements IDataGridViewEditingControl

        Public Sub New()
            TabStop = False
            BorderStyle = BorderStyle.None
        End Sub
        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Public ReadOnly Property EditingPanelCursor As Cursor = Cursors.IBeam Implements IDataGridViewEditingControl.EditingPanelCursor
        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property
        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return Text
        End Function
        Public Sub ApplyCellStyleToEditingControl(style As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            GridEditing.ApplyStyle(Me, style)
        End Sub
        Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Return GridEditing.WantsKey(Me, keyData, dataGridViewWantsInputKey)
        End Function
        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll Then Me.SelectAll() Else SelectionStart = TextLength
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If EditingControlDataGridView IsNot Nothing AndAlso (Focused OrElse UserTyped) Then
                EditingControlValueChanged = True
                EditingControlDataGridView.NotifyCurrentCellDirty(True)
                If TypeOf EditingControlDataGridView Is TELTANORGridNET Then CType(EditingControlDataGridView, TELTANORGridNET).UserChangedCell()
            End If
        End Sub
    End Class

    ' The money box that edits a TELTANORMoneyTextBoxColumn2 cell.
    Public Class TELTANORMoneyTextBoxEditingControl
        Inherits TELTANORMoneyTextBoxControl
        Implements IDataGridViewEditingControl

        Public Sub New()
            TabStop = False
            BorderStyle = BorderStyle.None
        End Sub
        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Public ReadOnly Property EditingPanelCursor As Cursor = Cursors.IBeam Implements IDataGridViewEditingControl.EditingPanelCursor
        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property
        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return Text
        End Function
        Public Sub ApplyCellStyleToEditingControl(style As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            GridEditing.ApplyStyle(Me, style)
        End Sub
        Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Return GridEditing.WantsKey(Me, keyData, dataGridViewWantsInputKey)
        End Function
        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll Then Me.SelectAll() Else SelectionStart = TextLength
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If EditingControlDataGridView IsNot Nothing AndAlso (Focused OrElse UserTyped) Then
                EditingControlValueChanged = True
                EditingControlDataGridView.NotifyCurrentCellDirty(True)
                If TypeOf EditingControlDataGridView Is TELTANORGridNET Then CType(EditingControlDataGridView, TELTANORGridNET).UserChangedCell()
            End If
        End Sub
    End Class

    Friend Module GridEditing
        ' Mono's text box cell swaps in its own editing control when it initializes one.
        Friend ReadOnly OnMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Friend Sub Init(grid As DataGridView, value As Object, maxLength As Integer)
            Dim box As TextBox = TryCast(grid.EditingControl, TextBox)
            If box Is Nothing Then Return
            box.MaxLength = maxLength
            box.Text = If(value Is Nothing, "", value.ToString())
        End Sub
        Friend Sub ApplyStyle(box As TextBox, style As DataGridViewCellStyle)
            box.Font = style.Font
            box.ForeColor = style.ForeColor
            If style.BackColor.A = 255 Then box.BackColor = style.BackColor
            Select Case style.Alignment
                Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                    box.TextAlign = HorizontalAlignment.Right
                Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                    box.TextAlign = HorizontalAlignment.Center
                Case Else
                    box.TextAlign = HorizontalAlignment.Left
            End Select
        End Sub
        Friend Function WantsKey(box As TextBox, keyData As Keys, gridWants As Boolean) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Left : Return box.SelectionStart > 0 OrElse box.SelectionLength > 0
                Case Keys.Right : Return box.SelectionStart + box.SelectionLength < box.TextLength
                Case Keys.Home, Keys.End, Keys.Delete : Return True
                Case Else : Return Not gridWants
            End Select
        End Function
        ' Puts the editing box back to plain settings before the grid's handlers set it up for a column.
        Friend Sub Reset(grid As DataGridView)
            Dim box As TELTANORTextBox = TryCast(grid.EditingControl, TELTANORTextBox)
            If box Is Nothing Then Return
            box.ClearTyped()
            box.Editable = True
            If Not TypeOf box Is TELTANORMoneyTextBoxControl Then box.ContentSpec = TELTANORTextSpec.None
        End Sub
    End Module

    Public Class TELTANORTextBoxCell
        Inherits DataGridViewTextBoxCell
        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORTextBoxEditingControl)
            End Get
        End Property
        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            GridEditing.Reset(DataGridView)
            If GridEditing.OnMono Then
                GridEditing.Init(DataGridView, initialFormattedValue, MaxInputLength)
            Else
                MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            End If
        End Sub
    End Class

    Public Class TELTANORMoneyTextBoxCell
        Inherits DataGridViewTextBoxCell
        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORMoneyTextBoxEditingControl)
            End Get
        End Property
        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            GridEditing.Reset(DataGridView)
            If GridEditing.OnMono Then
                GridEditing.Init(DataGridView, initialFormattedValue, MaxInputLength)
            Else
                MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            End If
        End Sub
    End Class

    ' Mono's combo box cell shows and stores the list's text and opens on the first item: with a
    ' ValueMember this one shows the DisplayMember text of its value, opens on it and stores the value of the text chosen.
    Friend Class MonoComboBoxCell
        Inherits DataGridViewComboBoxCell
        Private Function Map(v As Object, toText As Boolean) As Object
            Dim list As Collections.IList = If(TypeOf DataSource Is ComponentModel.IListSource, CType(DataSource, ComponentModel.IListSource).GetList(), TryCast(DataSource, Collections.IList))
            If list Is Nothing OrElse v Is Nothing OrElse ValueMember = "" OrElse DisplayMember = "" Then Return Nothing
            Dim fromM As String = If(toText, ValueMember, DisplayMember), toM As String = If(toText, DisplayMember, ValueMember)
            For Each it As Object In list
                Dim props As ComponentModel.PropertyDescriptorCollection = ComponentModel.TypeDescriptor.GetProperties(it)
                If CStr(props(fromM).GetValue(it)) = CStr(v) Then Return props(toM).GetValue(it)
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
