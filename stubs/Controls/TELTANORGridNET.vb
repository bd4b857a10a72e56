' Stand-in for the missing TELTANOR framework's controls: the grid (TELTANORGridNET) - rows, cells, Dirty event, OutputGrid.

Namespace TELTANORSystem.GUI.Controls

    ' A DataGridView with index-based cell access (GetCellValue / SetCellValue, column first), a
    ' Dirty event raised when the user edits, OutputGrid (save the rows as delimited text) and a
    ' file import (see TELTANORGridImport.vb).
    Partial Public Class TELTANORGridNET
        Inherits DataGridView

        ' The designer files name one value several ways.
        Public Enum GridColumnType
            [Default] = 0 : Standard = 0 : Normal = 0 : NotSpecified = 0 : None = 0 : General = 0 : GeneralColumn = 0
            Input = 0 : Text = 0 : TextBox = 0 : TextboxColumn = 0 : TELTANORTextBox = 0 : Combobox = 0 : AnyData = 0 : User = 0
        End Enum

        Public Event Dirty(Reason As String)

        Public Property ColumnType As GridColumnType
        Public Property AutoTabInReadOnlyCell As Boolean
        Public Property ChangeCellOnRightClick As Boolean
        Public Property FileSaveLocation As String
        Public Property GlobalGLDSYSDistrict As Object
        Public Property GrowingCombo As Boolean
        Public Property SmartCombo As Boolean
        Public Property InterceptTabs As Boolean
        Public Property ProcessBackTabKeyPressed As Boolean
        Public Property JustCalculateNoOfPages As Boolean
        Public Property Persistence As Boolean
        Public Property PresetNewAccountClassColumnWithWildCards As Boolean

        Public Property AllowAddNew As Boolean
            Get
                Return AllowUserToAddRows
            End Get
            Set(value As Boolean)
                AllowUserToAddRows = value
            End Set
        End Property

        ' Editable grids start editing on a keystroke or F2; others only from code.
        Public Property Editable As Boolean
            Get
                Return EditMode <> DataGridViewEditMode.EditProgrammatically
            End Get
            Set(value As Boolean)
                EditMode = If(value, DataGridViewEditMode.EditOnKeystrokeOrF2, DataGridViewEditMode.EditProgrammatically)
            End Set
        End Property

        Public Property GridFont As Font
            Get
                Return If(DefaultCellStyle.Font, Font)
            End Get
            Set(value As Font)
                DefaultCellStyle.Font = value
            End Set
        End Property
        Public Property HeaderFont As Font
            Get
                Return If(ColumnHeadersDefaultCellStyle.Font, Font)
            End Get
            Set(value As Font)
                ColumnHeadersDefaultCellStyle.Font = value
            End Set
        End Property
        Public Property GridBold As Boolean
            Get
                Return GridFont.Bold
            End Get
            Set(value As Boolean)
                GridFont = New Font(GridFont, If(value, FontStyle.Bold, FontStyle.Regular))
            End Set
        End Property
        Public Property HeaderBold As Boolean
            Get
                Return HeaderFont.Bold
            End Get
            Set(value As Boolean)
                HeaderFont = New Font(HeaderFont, If(value, FontStyle.Bold, FontStyle.Regular))
            End Set
        End Property
        Public Property RowHeight As Integer
            Get
                Return RowTemplate.Height
            End Get
            Set(value As Integer)
                If value > 0 Then RowTemplate.Height = value
            End Set
        End Property
        Public Property WordWrap As Boolean
            Get
                Return DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End Get
            Set(value As Boolean)
                DefaultCellStyle.WrapMode = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
            End Set
        End Property

        ' Value of a cell (column first); "" for an empty text cell, False for an empty check box.
        Public Function GetCellValue(col As Integer, row As Integer) As Object
            Dim cell As DataGridViewCell = Rows(row).Cells(col)
            Dim v As Object = cell.Value
            If v Is Nothing OrElse IsDBNull(v) Then Return If(TypeOf cell Is DataGridViewCheckBoxCell, CObj(False), CObj(""))
            Return v
        End Function
        Public Sub SetCellValue(col As Integer, row As Integer, value As Object)
            ' an icon set into an image cell is kept as its bitmap (the image cell draws images)
            If TypeOf value Is Icon AndAlso TypeOf Rows(row).Cells(col) Is DataGridViewImageCell Then value = CType(value, Icon).ToBitmap()
            ' set by a CellValidating handler into the cell being committed, it replaces the typed text (Mono stores that afterwards)
            If _validating AndAlso CurrentCell IsNot Nothing AndAlso CurrentCell.ColumnIndex = col AndAlso CurrentCell.RowIndex = row Then _committed = {col, row, value}
            Rows(row).Cells(col).Value = value
        End Sub
        Private _committed() As Object
        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            Dim c() As Object = _committed
            If c Is Nothing OrElse _validating OrElse CInt(c(0)) <> e.ColumnIndex OrElse CInt(c(1)) <> e.RowIndex Then Return
            _committed = Nothing
            Rows(e.RowIndex).Cells(e.ColumnIndex).Value = c(2)
        End Sub

        ' Adds a row (with the values given, in column order); returns its index.
        Public Function AddRow(ParamArray values() As Object) As Integer
            If values Is Nothing OrElse values.Length = 0 Then Return Rows.Add()
            Return Rows.Add(values)
        End Function

        ' Removes every row (of an unbound grid; a bound grid's rows belong to its data source).
        Public Function ClearGrid() As Boolean
            If DataSource IsNot Nothing Then Return False
            Rows.Clear()
            Return True
        End Function

        ' Gives the grid cols plain text columns and rows empty rows.
        Public Function SetUpColumns(cols As Integer, rowCount As Integer) As Boolean
            If DataSource IsNot Nothing Then DataSource = Nothing
            Rows.Clear()
            ColumnCount = Math.Max(0, cols)
            If cols > 0 AndAlso rowCount > 0 Then Rows.Add(rowCount)
            Return True
        End Function

        Public Function GetCurrentRow() As Integer
            Return If(CurrentCell Is Nothing, -1, CurrentCell.RowIndex)
        End Function
        Public Function GetCurrentColumn() As Integer
            Return If(CurrentCell Is Nothing, -1, CurrentCell.ColumnIndex)
        End Function
        Public Function GetColumnWidths() As Integer()
            Return Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Width).ToArray()
        End Function

        Private Function VisibleColumns() As List(Of DataGridViewColumn)
            Return Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        End Function

        ' Mono's grid never sets its first displayed cell: then it is the first visible column's cell of the top row shown.
        Public Shadows Property FirstDisplayedCell As DataGridViewCell
            Get
                If MyBase.FirstDisplayedCell IsNot Nothing Then Return MyBase.FirstDisplayedCell
                Dim cols As List(Of DataGridViewColumn) = VisibleColumns()
                Dim r As Integer = If(FirstDisplayedScrollingRowIndex >= 0, FirstDisplayedScrollingRowIndex, Rows.GetFirstRow(DataGridViewElementStates.Visible))
                If cols.Count = 0 OrElse r < 0 OrElse r >= Rows.Count Then Return Nothing
                Return Rows(r).Cells(cols(0).Index)
            End Get
            Set(value As DataGridViewCell)
                MyBase.FirstDisplayedCell = value
            End Set
        End Property

        ' Makes the first visible cell of the row current (scrolling to it).
        Public Sub GoToRow(row As Integer)
            If row < 0 OrElse row >= Rows.Count Then Return
            Dim cols As List(Of DataGridViewColumn) = VisibleColumns()
            If cols.Count = 0 OrElse Not Rows(row).Visible Then Return
            Try
                CurrentCell = Rows(row).Cells(cols(0).Index)
            Catch ex As InvalidOperationException
            End Try
        End Sub

        ' Dirty is raised once per cell edit, when the user first changes the cell.
        Private _dirtyRaised As Boolean
        Friend Sub UserChangedCell()
            If _dirtyRaised Then Return
            _dirtyRaised = True
            RaiseEvent Dirty("CellChanged")
        End Sub
        Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
            _dirtyRaised = False : _committed = Nothing
            MyBase.OnCellBeginEdit(e)
        End Sub
        Protected Overrides Sub OnCurrentCellDirtyStateChanged(e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            If IsCurrentCellDirty Then UserChangedCell()
        End Sub
        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            RemoveHandler e.Control.TextChanged, AddressOf EditorTextChanged
            If Not TypeOf e.Control Is TELTANORTextBox Then AddHandler e.Control.TextChanged, AddressOf EditorTextChanged
            MyBase.OnEditingControlShowing(e)
        End Sub
        Private Sub EditorTextChanged(sender As Object, e As EventArgs)
            If CType(sender, Control).Focused Then UserChangedCell()
        End Sub
        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso Editable AndAlso TypeOf Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewCheckBoxCell AndAlso Not Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly Then
                _dirtyRaised = False
                UserChangedCell()
            End If
        End Sub
        ' EndEdit called by a CellValidating handler (screens commit the cell there) does not validate the
        ' cell again: Mono's grid would recurse without end.
        Private _validating As Boolean
        Protected Overrides Sub OnCellValidating(e As DataGridViewCellValidatingEventArgs)
            _validating = True
            Try : MyBase.OnCellValidating(e) : Finally : _validating = False : End Try
        End Sub
        Public Shadows Function EndEdit() As Boolean
            If _validating Then Return True
            Return MyBase.EndEdit()
        End Function
        Protected Overrides Sub OnUserDeletedRow(e As DataGridViewRowEventArgs)
            MyBase.OnUserDeletedRow(e)
            RaiseEvent Dirty("RowDeleted")
        End Sub
        Protected Overrides Sub OnUserAddedRow(e As DataGridViewRowEventArgs)
            MyBase.OnUserAddedRow(e)
            RaiseEvent Dirty("RowAdded")
        End Sub
        Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
            If ChangeCellOnRightClick AndAlso e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Try
                    CurrentCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
                Catch ex As InvalidOperationException
                End Try
            End If
            MyBase.OnCellMouseDown(e)
        End Sub

        Friend Shared ReadOnly OnMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

        ' On Mono a combo box column gets the cell that maps its values to the list's texts (TELTANORGridColumns.vb).
        Protected Overrides Sub OnColumnAdded(e As DataGridViewColumnEventArgs)
            Dim t = TryCast(e.Column.CellTemplate, DataGridViewComboBoxCell)
            If OnMono AndAlso t IsNot Nothing AndAlso t.GetType() Is GetType(DataGridViewComboBoxCell) Then
                Dim c As New MonoComboBoxCell With {.DataSource = t.DataSource, .ValueMember = t.ValueMember, .DisplayMember = t.DisplayMember}
                c.Items.AddRange(t.Items.Cast(Of Object)().ToArray())
                e.Column.CellTemplate = c
            End If
            MyBase.OnColumnAdded(e)
        End Sub

        ' A program path (with backslashes) as this machine writes it.
        Friend Shared Function LocalPath(p As String) As String
            If String.IsNullOrEmpty(p) Then Return ""
            Return If(IO.Path.DirectorySeparatorChar = "/"c, p.Replace("\"c, "/"c), p)
        End Function

        ' Asks for a file and writes the visible columns (header line, then one line per row):
        ' tab-delimited, or comma-separated when the file name ends in .csv.
        Public Sub OutputGrid()
            EndEdit()
            Dim cols As List(Of DataGridViewColumn) = VisibleColumns()
            Using dlg As New SaveFileDialog()
                dlg.Title = "Save the grid as"
                dlg.Filter = "Tab-delimited text (*.txt)|*.txt|Comma-separated values (*.csv)|*.csv|All files (*.*)|*.*"
                dlg.FileName = If(String.IsNullOrEmpty(Name), "grid", Name) & ".txt"
                Dim dir As String = LocalPath(FileSaveLocation)
                If dir <> "" AndAlso IO.Directory.Exists(dir) Then dlg.InitialDirectory = dir
                If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Return
                Dim sep As String = If(dlg.FileName.EndsWith(".csv", StringComparison.OrdinalIgnoreCase), ",", vbTab)
                Using w As New IO.StreamWriter(dlg.FileName)
                    w.WriteLine(String.Join(sep, cols.Select(Function(c) OutField(c.HeaderText, sep))))
                    For Each r As DataGridViewRow In Rows
                        If r.IsNewRow OrElse Not r.Visible Then Continue For
                        w.WriteLine(String.Join(sep, cols.Select(Function(c) OutField(r.Cells(c.Index).Value, sep))))
                    Next
                End Using
                FileSaveLocation = IO.Path.GetDirectoryName(dlg.FileName)
            End Using
        End Sub

        Private Shared Function OutField(v As Object, sep As String) As String
            Dim s As String = If(v Is Nothing OrElse IsDBNull(v), "", v.ToString())
            If sep = vbTab Then Return s.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
            If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return """" & s.Replace("""", """""") & """"
            Return s
        End Function
    End Class

End Namespace
