' Stand-in for the missing TELTANOR framework: the XDS side (settings, masterfiles, module security) read from the stand-in server's store, and form/grid settings kept through it.
Imports TELTANORSystem.StandIn

Namespace TELTANORSystem.TELTANORNetBase

    Public Class QSSXDSProxy

        Public Class SettingsEntryNET
            Public Section As String, Key As String, Value As String
        End Class

        ' data/SETTINGS.txt: SECTION|KEY|VALUE
        Private Shared Function FindSetting(section As String, key As String) As Integer
            Return Store.Rows("SETTINGS").FindIndex(Function(l) l.StartsWith(section & "|" & key & "|", StringComparison.OrdinalIgnoreCase))
        End Function

        Public Shared Function SettingValue(section As String, key As String, defaultValue As String) As String
            Dim i = FindSetting(section, key)
            Return If(i < 0, defaultValue, Store.Rows("SETTINGS")(i).Substring(section.Length + key.Length + 2))
        End Function

        Private Shared ReadOnly _updates As New List(Of SettingsEntryNET)

        ' The description is not stored: data/SETTINGS.txt keeps section, key and value only.
        Public Shared Function AddSettingsUpdate(section As String, key As String, value As String,
                                                 Optional description As String = "", Optional flag As Boolean = False) As Integer
            _updates.Add(New SettingsEntryNET With {.Section = section, .Key = key, .Value = Replace(Replace(If(value, ""), vbCr, " "), vbLf, " ")})
            Return _updates.Count
        End Function

        Public Shared Sub UpdateSettings()
            If _updates.Count = 0 Then Return
            Dim rows = Store.Rows("SETTINGS")
            For Each u In _updates
                Dim line = u.Section & "|" & u.Key & "|" & u.Value, i = FindSetting(u.Section, u.Key)
                If i < 0 Then rows.Add(line) Else rows(i) = line
            Next
            _updates.Clear()
            Store.Save("SETTINGS")
        End Sub

        ' Masterfiles: the tables live in the store (PERPAY.X -> data/X.txt, in the record type's layout) and are read
        ' when a reader below asks for them, so there is nothing to request beforehand.
        Private Shared Function TableOf(mf As String) As String
            mf = Trim(mf)
            Return If(mf.StartsWith("PERPAY.", StringComparison.OrdinalIgnoreCase), mf.Substring(7), mf)
        End Function

        Public Shared Sub ADDMF(f As String, r As String)
        End Sub

        ' Raises DoneGettingMF on the XDS callback registered now.
        Public Shared Sub GetRequestedMF(Optional wait As Boolean = False)
            If TELTANORGlobal.XDSCallBack IsNot Nothing Then TELTANORGlobal.XDSCallBack.OnDoneGettingMF(Nothing)
        End Sub

        ' The display spec is kept as given (field name first).
        Public Shared Function SetListDisplay(ParamArray spec() As Object) As Object
            Return spec
        End Function

        ' Keeps what the readers below use: the masterfile and its key field.
        Public Shared Sub SetupMF(mf As String, [alias] As String, parms As Dictionary(Of String, Object), keyField As String,
                                  ParamArray options() As String)
            parms("MF") = mf : parms("KEY") = keyField
        End Sub

        ' The given record, or a blank one of type T when none is given.
        Private Shared Function Blank(Of T)(record As T) As Object
            Return If(CObj(record), Activator.CreateInstance(GetType(T)))
        End Function

        ' One record per stored line of the masterfile, in the layout of the blank record's type.
        Private Shared Function Records(parms As Dictionary(Of String, Object), blank As Object) As List(Of IMasterfileRetriever)
            Dim reader = CType(blank, Databases.ITextRecord)
            Return Store.Rows(TableOf(CStr(parms("MF")))).Select(Function(l) reader.Read(l)).ToList()
        End Function

        ' The field's value, trimmed; "" for a name the record does not have.
        Private Shared Function Field(record As IMasterfileRetriever, name As String) As String
            Dim v = record.Item(name)
            Return If(v Is record, "", Trim(CStr(v)))
        End Function

        Public Shared Function ReturnMFAsObjectDictionary(Of T)(parms As Dictionary(Of String, Object), record As T,
                                                               Optional serverDataType As String = "QDBI") As Dictionary(Of String, IMasterfileRetriever)
            Dim result As New Dictionary(Of String, IMasterfileRetriever)
            For Each r In Records(parms, Blank(record))
                Dim k = Field(r, CStr(parms("KEY")))
                If Not result.ContainsKey(k) Then result.Add(k, r)
            Next
            Return result
        End Function

        Public Shared Function ReturnMFAsDataTable(Of T)(parms As Dictionary(Of String, Object), record As T,
                                                        serverDataType As String, columns() As String) As DataTable
            Return ReturnMFAsDataTable(New SettingsMFDataTable With {.SelectionParms = parms, .targetObject = Blank(record),
                                                                     .ServerDataType = serverDataType, .FieldsToBeIncluded = columns})
        End Function

        Public Shared Function ReturnMFAsDataTable(dp As SettingsMFDataTable) As DataTable
            Dim dt As New DataTable(dp.targetObject.GetType().Name)
            For Each f In dp.FieldsToBeIncluded
                dt.Columns.Add(f, GetType(String))
            Next
            If dp.ReturnTheObject Then dt.Columns.Add(dp.ReturnObjectColumnName, GetType(Object))
            For Each r In Records(dp.SelectionParms, dp.targetObject)
                Dim row = dt.NewRow()
                For Each f In dp.FieldsToBeIncluded
                    row(f) = Field(r, f)
                Next
                If dp.ReturnTheObject Then row(dp.ReturnObjectColumnName) = r
                dt.Rows.Add(row)
            Next
            Return dt
        End Function

        ' Module security: data/MODSEC.txt APP|MODULE-OR-TASK|ACCESS(W/R/X)|ENABLED(Y/N).
        Private Shared Function ModSec(app As String, name As String) As String()
            For Each l In Store.Rows("MODSEC")
                Dim p = (l & "|||").Split("|"c)
                If String.Equals(p(0).Trim(), Trim(app), StringComparison.OrdinalIgnoreCase) AndAlso
                   String.Equals(p(1).Trim(), Trim(name), StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            Return Nothing
        End Function

        ' Read when a flag is asked for: nothing to request or retrieve beforehand.
        Public Shared Sub SecurityRequestForModule(app As String, [module] As String)
        End Sub

        Public Shared Sub SecurityRetrieveForModule(app As String, [module] As String, b1 As Boolean, b2 As Boolean)
        End Sub

        Public Shared Function SecurityRetrieveAccessFlag(app As String, [module] As String, task As String, b As Boolean) As String
            Dim p = ModSec(app, If(Trim([module]) = "", task, [module]))
            Return If(p Is Nothing, "X", p(2).Trim().ToUpper())
        End Function

        Public Shared Function SecurityRetrieveEnabledFlag(app As String, [module] As String, task As String, b As Boolean) As String
            Dim p = ModSec(app, If(Trim([module]) = "", task, [module]))
            Return If(p Is Nothing, "N", p(3).Trim().ToUpper())
        End Function
    End Class

    ' What ReturnMFAsDataTable builds: the columns FieldsToBeIncluded (+ the record object column). The program sets
    ' CreateDisplayColumn and Sorted only to False, so nothing here reads them.
    Public Class SettingsMFDataTable
        Public Property SelectionParms As Dictionary(Of String, Object)
        Public Property targetObject As Object
        Public Property ServerDataType As String = "QDBI"
        Public Property CreateDisplayColumn As Boolean
        Public FieldsToBeIncluded() As String
        Public Property ReturnTheObject As Boolean
        Public Property ReturnObjectColumnName As String = "DataObject"
        Public Property Sorted As Boolean
    End Class

    ' Form position/size and grid columns, kept as settings FORM_<name><suffix> and GRID_<name>.
    Public Module SaveCustomSettings

        Public Sub LoadFormSettings(f As Form, width As Integer, height As Integer, Optional suffix As String = "")
            Dim v = QSSXDSProxy.SettingValue("GENERAL", "FORM_" & f.Name & suffix, "").Split(","c)
            If v.Length = 4 AndAlso v.All(Function(x) IsNumeric(x)) Then
                f.StartPosition = FormStartPosition.Manual
                f.Bounds = New Rectangle(CInt(v(0)), CInt(v(1)), CInt(v(2)), CInt(v(3)))
            Else
                ' the caller's default size, but never smaller than the form as designed
                f.Size = New Size(Math.Max(width, f.Width), Math.Max(height, f.Height))
            End If
        End Sub

        Public Sub SaveFormSettings(f As Form, Optional suffix As String = "")
            If f.WindowState <> FormWindowState.Normal Then Return
            QSSXDSProxy.AddSettingsUpdate("GENERAL", "FORM_" & f.Name & suffix, String.Join(",", f.Left, f.Top, f.Width, f.Height))
            QSSXDSProxy.UpdateSettings()
        End Sub

        ' GRID_<name>: column:width:displayindex:visible;...
        Public Sub LoadGridSettings(grid As DataGridView, widths As Boolean, order As Boolean, visibility As Boolean, name As String)
            For Each c In QSSXDSProxy.SettingValue("GENERAL", "GRID_" & name, "").Split(";"c)
                Dim p = c.Split(":"c)
                If p.Length <> 4 OrElse Not grid.Columns.Contains(p(0)) Then Continue For
                Dim col = grid.Columns(p(0))
                If widths AndAlso IsNumeric(p(1)) Then col.Width = CInt(p(1))
                If order AndAlso IsNumeric(p(2)) AndAlso CInt(p(2)) < grid.Columns.Count Then col.DisplayIndex = CInt(p(2))
                If visibility Then col.Visible = (p(3) = "1")
            Next
        End Sub

        Public Sub SaveGridSettings(grid As DataGridView, widths As Boolean, order As Boolean, visibility As Boolean, name As String)
            Dim cols = grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) String.Join(":", c.Name, c.Width, c.DisplayIndex, If(c.Visible, "1", "0")))
            QSSXDSProxy.AddSettingsUpdate("GENERAL", "GRID_" & name, String.Join(";", cols))
            QSSXDSProxy.UpdateSettings()
        End Sub
    End Module

End Namespace
