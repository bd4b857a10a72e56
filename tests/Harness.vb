' Starts the program once, as a user does (EntryPoint.main without arguments), on a temporary copy of
' the seed data, and runs the tests' code on its UI thread while frmMain is up. Message boxes that the
' code shows are answered with Answer and their texts kept in Messages. Below: the helpers the tests share.
Imports System.Threading
Imports FenvaZo
Imports TELTANORSystem.TELTANORNetBase

Public Module Harness

    Public Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private _thread As Thread
    Private ReadOnly _shown As New ManualResetEvent(False)
    Private ReadOnly _waiting As New List(Of Windows.Forms.Timer)
    Private _failure As Exception

    Public ReadOnly Property MainForm As Global.FenvaZo.frmMain
        Get
            Return Global.FenvaZo.EntryPoint._mainForm
        End Get
    End Property

    Public Sub Start()
        If _thread IsNot Nothing Then Return
        Dim data = Path.Combine(Path.GetTempPath(), "fenvazo-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(data)
        For Each f In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
            File.Copy(f, Path.Combine(data, Path.GetFileName(f)))
        Next
        Environment.SetEnvironmentVariable("FENVAZO_DATA", data)
        _thread = New Thread(Sub()
                                 AddHandler MainForm.Shown, Sub()
                                                            Dim t As New Windows.Forms.Timer With {.Interval = 50}
                                                            AddHandler t.Tick, AddressOf AnswerMessageBoxes
                                                            t.Start()
                                                            _shown.Set()
                                                        End Sub
                                 Global.FenvaZo.EntryPoint.main(New String() {})
                             End Sub)
        _thread.SetApartmentState(ApartmentState.STA)
        _thread.IsBackground = True
        _thread.Start()
        Assert.True(_shown.WaitOne(120000), "frmMain was not shown")
    End Sub

    ' Runs the action on the program's UI thread; an exception it or a dialog's work throws fails the test,
    ' as does a dialog awaited by WhenShown that never opened. The stand-in server's tables named in
    ' restoring are put back as they were afterwards (the tests share one copy of the data).
    Public Sub OnUi(action As Action, ParamArray restoring() As String)
        Start()
        Dim err As Exception = Nothing, store = restoring.ToDictionary(Function(t) t, Function(t) TELTANORSystem.StandIn.Store.Rows(t).ToList())
        MainForm.Invoke(Sub()
                        Try
                            action()
                            Assert.True(_waiting.Count = 0, "a dialog the test waited for did not open")
                        Catch ex As Exception
                            err = ex
                        End Try
                        err = If(_failure, err)
                        _waiting.ForEach(Sub(t) t.Dispose()) : _waiting.Clear() : _failure = Nothing
                        For Each t In store
                            TELTANORSystem.StandIn.Store.Rows(t.Key).Clear()
                            TELTANORSystem.StandIn.Store.Rows(t.Key).AddRange(t.Value)
                            TELTANORSystem.StandIn.Store.Save(t.Key)
                        Next
                    End Sub)
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ' Closes the message boxes the code opens (they would wait for a user), keeping their texts.
    Private Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Visible AndAlso f.Modal AndAlso (f.GetType().Name = "MessageBoxForm" OrElse TypeOf f Is Global.FenvaZo.MessageBoxCustom) Then
                Dim textField = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(textField IsNot Nothing, CStr(textField.GetValue(f)), String.Join(" ", f.Controls.Find("Label1", True).Select(Function(c) c.Text))))
                f.DialogResult = Answer
            End If
        Next
    End Sub

    ' Works the dialog of type T (that cond picks) once the code shows it: queue it before the call that opens it.
    Public Sub WhenShown(Of T As Form)(work As Action(Of T), Optional cond As Func(Of T, Boolean) = Nothing)
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        _waiting.Add(tm)
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso (cond Is Nothing OrElse cond(x)))
                                If f Is Nothing Then Return
                                tm.Stop() : _waiting.Remove(tm) : tm.Dispose()
                                Try
                                    work(f)
                                Catch ex As Exception
                                    _failure = If(_failure, ex) : f.Close()
                                End Try
                            End Sub
        tm.Start()
    End Sub

    Public Function AllNodes(nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

    ' frmMain's module-tree node of the MasterFileID.
    Public Function Node(id As String) As TreeNode
        Return AllNodes(MainForm.treeMain.Nodes).First(Function(n) TypeOf n.Tag Is LinkNode AndAlso Trim(CType(n.Tag, LinkNode).MasterFileID) = id)
    End Function

    ' Opens the node's screen as a double-click does (for the district picked in frmMain, if given) and returns it.
    Public Function Open(Of T As Form)(id As String, Optional district As String = Nothing) As T
        If district IsNot Nothing Then MainForm.cboDistrict.SelectedValue = district
        MainForm.OpenLinkNode(CType(Node(id).Tag, LinkNode))
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ' frmMain's quick search by (0) last name, (1) first name, (2) SSN, (3) external reference; returns the names listed.
    Public Function Search(by As Integer, value As String) As String()
        MainForm.cboSearchBy.SelectedIndex = by
        MainForm.txtSearch.Text = value
        MainForm.btnSearch.PerformClick()
        Return Listed()
    End Function

    Public Function Listed() As String()
        Return MainForm.grdResults.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Name").Value)).ToArray()
    End Function

    ' Picks the second code of a code selector through frmMasterFileSelect; returns the text it showed.
    Public Function PickSecond(button As Button) As String
        Dim shown As String = Nothing
        WhenShown(Of frmMasterFileSelect)(Sub(s)
                                              shown = s.qlstBxFrom.GetItemText(s.qlstBxFrom.Items(1))
                                              s.qlstBxFrom.SelectedIndex = 1
                                              s.qbttnAdd.PerformClick()
                                              s.tlStrpBttnReturn.PerformClick()
                                          End Sub)
        button.PerformClick()
        Return shown
    End Function

    ' Picks a file holding the lines in the grid's "Import Data" dialog that the button opens.
    Public Sub ImportFile(button As ToolStripItem, ParamArray lines() As String)
        Dim name = Path.Combine(Path.GetTempPath(), "import-" & Guid.NewGuid().ToString("N") & ".csv")
        File.WriteAllLines(name, lines)
        WhenShown(Of Form)(Sub(d)
                               d.Controls.OfType(Of TextBox)().First().Text = name
                               d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Import").PerformClick()
                           End Sub, Function(d) d.Text = "Import Data")
        button.PerformClick()
        File.Delete(name)
    End Sub

    ' Key presses into a control, one character at a time, as typing sends them.
    Public Sub KeyIn(ctl As Control, text As String)
        Dim press = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each c In text
            press.Invoke(ctl, {New KeyPressEventArgs(c)})
        Next
    End Sub

    Public Function Strips(c As Control) As IEnumerable(Of ToolStrip)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) If(TypeOf x Is ToolStrip, {CType(x, ToolStrip)}, Strips(x)))
    End Function

    ' The message on a screen's status bar.
    Public Function StatusText(f As Form) As String
        Return String.Join("", Strips(f).SelectMany(Function(s) s.Items.Find("tsslMessage", False)).Select(Function(i) i.Text))
    End Function

    ' District 01's 1095-C record of the employee for 2026, Nothing when there is none.
    Public Function Stored1095C(ssn As String) As GlobalServerCalls.The1095CData
        Dim c As New GlobalServerCalls.The1095CData
        Return If(GlobalServerCalls.Get1095CData(c, "01", ssn, "2026"), c, Nothing)
    End Function

End Module
