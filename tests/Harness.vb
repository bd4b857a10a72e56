' Starts the program once, as a user does (EntryPoint.main without arguments), on a temporary copy of
' the seed data, and runs the tests' code on its UI thread while frmMain is up. Message boxes that the
' code shows are answered with Answer and their texts kept in Messages.
Imports System.Threading

Public Module Harness

    Public Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private _thread As Thread
    Private ReadOnly _shown As New ManualResetEvent(False)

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

    ' Runs the action on the program's UI thread; an exception it throws fails the test.
    Public Sub OnUi(action As Action)
        Start()
        Dim err As Exception = Nothing
        MainForm.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            err = ex
                        End Try
                    End Sub)
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ' Closes the message boxes the code opens (they would wait for a user), keeping their texts.
    Private Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Visible AndAlso f.Modal AndAlso (f.GetType().Name = "MessageBoxForm" OrElse TypeOf f Is Global.FenvaZo.MessageBoxCustom) Then
                Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(text IsNot Nothing, CStr(text.GetValue(f)), String.Join(" ", f.Controls.Find("Label1", True).Select(Function(c) c.Text))))
                f.DialogResult = Answer
            End If
        Next
    End Sub

End Module
