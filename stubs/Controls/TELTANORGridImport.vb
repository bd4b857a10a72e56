' Stand-in for the missing TELTANOR framework's controls: the grid's file import (TELTANORGridNET.ImportUserData and its rules).

Namespace TELTANORSystem.GUI.Controls

    ' The import: the caller describes ImportColumns columns (header, data name, type, lengths,
    ' required), ImportUserData asks the user for a delimited file, checks every row against
    ' those rules and keeps the good rows; the caller then reads them with ImportRows /
    ' ImportGetCellData(row, dataName) and fills the grid.
    Partial Public Class TELTANORGridNET

        ' The files name the one column type (any text) three ways.
        Public Enum ColumnImportType
            AnyChar = 0 : IMPORT_COLUMN_TYPE_STRING = 0 : contextString = 0
        End Enum

        Private _impCount As Integer
        Private _impHeader(-1) As String, _impName(-1) As String, _impType(-1) As ColumnImportType
        Private _impMax(-1) As Integer, _impMin(-1) As Integer, _impRequired(-1) As Boolean
        Private ReadOnly _impRows As New List(Of String())

        ' The fixed-length, filter, duplicate and account-line settings are kept only: the program turns them all off.
        Public Property ImportAppendData As Boolean = True
        Public Property ImportRemoveHeader As Boolean = True
        Public Property ImportAllowFixedLengthFile As Boolean
        Public Property ImportBypassRowsWithDuplicateData As Boolean
        Public Property ImportMaximumRows As Integer = 10000
        Public Property ImportFileLocation As String
        Public Property ImportFixedLengthFileFilter As String = ""
        Public Property ImportFixedLengthFileFilterCol As Integer = -1
        Public Property ImportReturnFixedLengthFileRow As Boolean
        Public Property ImportProcessEveryAcctLine As Boolean

        ' Setting the column count starts a new layout (all column rules cleared).
        Public Property ImportColumns As Integer
            Get
                Return _impCount
            End Get
            Set(value As Integer)
                _impCount = Math.Max(0, value)
                Dim n As Integer = _impCount - 1
                ReDim _impHeader(n), _impName(n), _impType(n), _impMax(n), _impMin(n), _impRequired(n)
            End Set
        End Property
        Public Property ImportColumnHeader(i As Integer) As String
            Get
                Return _impHeader(i)
            End Get
            Set(value As String)
                _impHeader(i) = value
            End Set
        End Property
        Public Property ImportColumnDataName(i As Integer) As String
            Get
                Return _impName(i)
            End Get
            Set(value As String)
                _impName(i) = value
            End Set
        End Property
        Public Property ImportColumnType(i As Integer) As ColumnImportType
            Get
                Return _impType(i)
            End Get
            Set(value As ColumnImportType)
                _impType(i) = value
            End Set
        End Property
        Public Property ImportColumnMaxLen(i As Integer) As Integer
            Get
                Return _impMax(i)
            End Get
            Set(value As Integer)
                _impMax(i) = value
            End Set
        End Property
        Public Property ImportColumnMinLen(i As Integer) As Integer
            Get
                Return _impMin(i)
            End Get
            Set(value As Integer)
                _impMin(i) = value
            End Set
        End Property
        Public Property ImportColumnRequired(i As Integer) As Boolean
            Get
                Return _impRequired(i)
            End Get
            Set(value As Boolean)
                _impRequired(i) = value
            End Set
        End Property

        ' Rows kept by the last import.
        Public ReadOnly Property ImportRows As Integer
            Get
                Return _impRows.Count
            End Get
        End Property

        ' The value (trimmed) of the column named dataName in kept row row.
        Public Function ImportGetCellData(row As Integer, dataName As String) As String
            Dim c As Integer = Array.FindIndex(_impName, Function(n) String.Equals(n, dataName, StringComparison.OrdinalIgnoreCase))
            If c < 0 Then Throw New ArgumentException("No import column named " & dataName)
            Dim fields As String() = _impRows(row)
            Return If(c < fields.Length, fields(c).Trim(), "")
        End Function

        ' Asks for the file and the options, reads and checks it. True when rows were kept; when the
        ' user does not append, the grid's rows are cleared first.
        Public Function ImportUserData() As Boolean
            _impRows.Clear()
            If _impCount = 0 Then Return False
            Dim file As String = AskImportFile()
            If file Is Nothing Then Return False
            Dim lines As List(Of String)
            Try
                lines = IO.File.ReadAllLines(file).ToList()
            Catch ex As Exception
                MessageBox.Show("The file could not be read: " & ex.Message, "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
            If ImportRemoveHeader AndAlso lines.Count > 0 Then lines.RemoveAt(0)
            Dim firstLine As Integer = If(ImportRemoveHeader, 2, 1)

            Dim sep As Char = DetectDelimiter(lines)
            If sep = ControlChars.NullChar AndAlso _impCount > 1 Then
                MessageBox.Show("The file is not delimited (tab, comma, pipe or semicolon); " & _impCount & " columns are expected:" & vbCrLf & ColumnList(), "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim errors As New List(Of String), bad As Integer
            For n As Integer = 0 To lines.Count - 1
                If lines(n).Trim() = "" Then Continue For
                Dim f As String() = If(sep = ControlChars.NullChar, {lines(n)}, SplitDelimited(lines(n), sep))
                Dim rowErrors As List(Of String) = CheckRow(f)
                If rowErrors.Count > 0 Then
                    bad += 1
                    Dim lineNo As Integer = n + firstLine
                    errors.AddRange(rowErrors.Select(Function(m) "Line " & lineNo & ": " & m))
                    Continue For
                End If
                _impRows.Add(f)
            Next

            If ImportMaximumRows > 0 AndAlso _impRows.Count > ImportMaximumRows Then
                MessageBox.Show("The file has " & _impRows.Count & " rows; at most " & ImportMaximumRows & " can be imported at once.", "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
                _impRows.Clear()
                Return False
            End If
            If errors.Count > 0 Then
                Dim msg As String = bad & " row(s) do not match the layout and will be skipped:" & vbCrLf & String.Join(vbCrLf, errors.Take(15)) &
                    If(errors.Count > 15, vbCrLf & "... and " & (errors.Count - 15) & " more", "") & vbCrLf & vbCrLf
                If _impRows.Count = 0 Then
                    MessageBox.Show(msg & "No rows can be imported.", "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
                If MessageBox.Show(msg & "Import the other " & _impRows.Count & " row(s)?", "Import", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then
                    _impRows.Clear()
                    Return False
                End If
            ElseIf _impRows.Count = 0 Then
                MessageBox.Show("The file holds no rows.", "Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Not ImportAppendData Then ClearGrid()
            Return True
        End Function

        Private Function ColumnList() As String
            Return String.Join(", ", Enumerable.Range(0, _impCount).Select(Function(i) If(_impHeader(i), _impName(i))))
        End Function

        ' The rule breaks of one row.
        Private Function CheckRow(f As String()) As List(Of String)
            Dim errs As New List(Of String)
            For i As Integer = 0 To _impCount - 1
                Dim v As String = If(i < f.Length, f(i).Trim(), "")
                Dim col As String = If(_impHeader(i), _impName(i))
                If v = "" Then
                    If _impRequired(i) Then errs.Add(col & " is required.")
                ElseIf _impMax(i) > 0 AndAlso v.Length > _impMax(i) Then
                    errs.Add(col & " """ & v & """ is longer than " & _impMax(i) & " characters.")
                ElseIf _impMin(i) > 0 AndAlso v.Length < _impMin(i) Then
                    errs.Add(col & " """ & v & """ is shorter than " & _impMin(i) & " characters.")
                End If
            Next
            Return errs
        End Function

        ' Tab, comma, pipe or semicolon, whichever the first data line holds; ChrW(0) for none.
        Private Shared Function DetectDelimiter(lines As List(Of String)) As Char
            Dim first As String = lines.FirstOrDefault(Function(l) l.Trim() <> "")
            If first Is Nothing Then Return ","c
            For Each c As Char In {ControlChars.Tab, ","c, "|"c, ";"c}
                If first.IndexOf(c) >= 0 Then Return c
            Next
            Return ControlChars.NullChar
        End Function

        ' Splits a delimited line; fields may be in double quotes ("" inside stands for ").
        Private Shared Function SplitDelimited(line As String, sep As Char) As String()
            Dim fields As New List(Of String), sb As New Text.StringBuilder, quoted As Boolean
            For i As Integer = 0 To line.Length - 1
                Dim c As Char = line(i)
                If quoted Then
                    If c = """"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                        sb.Append(c) : i += 1
                    ElseIf c = """"c Then
                        quoted = False
                    Else
                        sb.Append(c)
                    End If
                ElseIf c = """"c AndAlso sb.ToString().Trim() = "" Then
                    quoted = True : sb.Clear()
                ElseIf c = sep Then
                    fields.Add(sb.ToString()) : sb.Clear()
                Else
                    sb.Append(c)
                End If
            Next
            fields.Add(sb.ToString())
            Return fields.ToArray()
        End Function

        ' The import dialog: file, header and append options. Nothing when cancelled.
        Private Function AskImportFile() As String
            Using frm As New Form(), txtFile As New TextBox(), btnBrowse As New Button(), lbl As New Label(),
                  chkHeader As New CheckBox(), chkAppend As New CheckBox(), btnOK As New Button(), btnCancel As New Button()
                frm.Text = "Import Data" : frm.FormBorderStyle = FormBorderStyle.FixedDialog
                frm.StartPosition = FormStartPosition.CenterParent : frm.MinimizeBox = False : frm.MaximizeBox = False
                frm.ClientSize = New Size(520, 200) : frm.ShowInTaskbar = False
                lbl.SetBounds(12, 10, 496, 48)
                lbl.Text = "A tab, comma, pipe or semicolon delimited file with these columns in this order:" & vbCrLf & ColumnList()
                txtFile.SetBounds(12, 64, 410, 22)
                Dim dir As String = LocalPath(If(ImportFileLocation, FileSaveLocation))
                btnBrowse.SetBounds(430, 63, 78, 24) : btnBrowse.Text = "Browse..."
                AddHandler btnBrowse.Click, Sub()
                                                Using dlg As New OpenFileDialog()
                                                    dlg.Filter = "Text files (*.txt;*.csv;*.tab)|*.txt;*.csv;*.tab|All files (*.*)|*.*"
                                                    If dir <> "" AndAlso IO.Directory.Exists(dir) Then dlg.InitialDirectory = dir
                                                    If dlg.ShowDialog(frm) = DialogResult.OK Then txtFile.Text = dlg.FileName
                                                End Using
                                            End Sub
                chkHeader.SetBounds(12, 98, 496, 22) : chkHeader.Text = "The first line holds column headings (skip it)" : chkHeader.Checked = ImportRemoveHeader
                chkAppend.SetBounds(12, 124, 496, 22) : chkAppend.Text = "Add the rows after the rows already in the grid" : chkAppend.Checked = ImportAppendData
                btnOK.SetBounds(352, 162, 75, 26) : btnOK.Text = "Import"
                btnCancel.SetBounds(433, 162, 75, 26) : btnCancel.Text = "Cancel" : btnCancel.DialogResult = DialogResult.Cancel
                AddHandler btnOK.Click, Sub()
                                            If IO.File.Exists(LocalPath(txtFile.Text.Trim())) Then
                                                frm.DialogResult = DialogResult.OK
                                            Else
                                                MessageBox.Show(frm, "Choose an existing file to import.", "Import", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                            End If
                                        End Sub
                frm.Controls.AddRange(New Control() {lbl, txtFile, btnBrowse, chkHeader, chkAppend, btnOK, btnCancel})
                frm.AcceptButton = btnOK : frm.CancelButton = btnCancel
                If frm.ShowDialog(FindForm()) <> DialogResult.OK Then Return Nothing
                ImportRemoveHeader = chkHeader.Checked
                ImportAppendData = chkAppend.Checked
                Dim path As String = LocalPath(txtFile.Text.Trim())
                ImportFileLocation = IO.Path.GetDirectoryName(path)
                Return path
            End Using
        End Function
    End Class

End Namespace
