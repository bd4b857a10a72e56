' Collects plan dates and box 14 to 17 entries as text and hands them back to whoever opened the
' form by raising ReturnData with an EventReturnData structure, then closing. The mode passed to
' the constructor is stored and applied only in Load, where it decides whether the Box 15 FTE
' field can be used and how the Box 15 label reads. Each menu and toolbar handler treats the wait
' cursor as a busy flag and exits while it is set. A caller that has not handled ReturnData
' receives nothing, because the form closes straight after raising it.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Public Class frmOP12Numeric
    Private _FormLoading As Boolean = True
    ''' <summary>
    ''' Numeric is only the default; the constructor always overwrites it with the mode it is given.
    ''' </summary>
    Private _FormMode As FormModeTypes = FormModeTypes.Numeric

    ' Define the events this form raises.
    Public Event ReturnData(ByVal s As EventReturnData)

    ''' <summary>
    ''' Numeric and TableOnly both keep the FTE box disabled and differ only in the Box 15 label
    ''' text; only TableAndFTE enables the FTE box.
    ''' </summary>
    Public Enum FormModeTypes
        Numeric
        TableOnly
        TableAndFTE
    End Enum

    ''' <summary>
    ''' Every field is copied verbatim from its text box with no parsing or checks, so an empty box
    ''' gives an empty string.
    ''' </summary>
    Public Structure EventReturnData
        Public PlanStart As String
        Public StartMonth As String
        Public EndMonth As String
        Public Box14 As String
        Public Box15Value As String
        Public Box15FTE As String
        Public Box16 As String
        Public Box17 As String
    End Structure

    ''' <summary>
    ''' The mode is only stored here, so the controls keep their designer state until Load runs the
    ''' Select below.
    ''' </summary>
    Public Sub New(ByVal pFormMode As FormModeTypes)

        MyBase.New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        Me._FormMode = pFormMode

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmOP12Numeric_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmOP12Numeric_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        lblBox15Value.TextAlign = Drawing.ContentAlignment.TopRight

        ' Each mode sets both the FTE text box and its label, so the two are always enabled or
        ' disabled together.
        Select Case Me._FormMode
            Case FormModeTypes.Numeric
                txtBox15FTE.Enabled = False
                lblBox15FTE.Enabled = False
                lblBox15Value.Text = "Box 15 Value:"
            Case FormModeTypes.TableOnly
                txtBox15FTE.Enabled = False
                lblBox15FTE.Enabled = False
                lblBox15Value.Text = "Box 15 Benefit Table:"
            Case FormModeTypes.TableAndFTE
                txtBox15FTE.Enabled = True
                lblBox15FTE.Enabled = True
                lblBox15Value.Text = "Box 15 Benefit Table:"
        End Select

        '================if you are using the form caption
        UpdateFormCaption()
        ' These setup calls run before _FormLoading is cleared, so the flag stays True for the
        ' whole of the setup.
        SetupMenuIcons()
        SetupToolbar()
        EnableDisableMenu()
        Me._FormLoading = False

    End Sub

    Private Sub frmOP12Numeric_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        UpdateFormCaption()
    End Sub

    Private Sub frmOP12Numeric_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Activate()
    End Sub

    Private Sub tsbClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClear.Click, tsbClear.Click

        ' A wait cursor means another handler is still running, so a second click is ignored
        ' rather than processed twice.
        If (Me.Cursor = Cursors.WaitCursor) Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor

            txtPlanStart.Text = ""
            txtStartMonth.Text = ""
            txtEndMonth.Text = ""

            txtBox14.Text = ""
            txtBox15Value.Text = ""
            txtBox15FTE.Text = ""
            txtBox16.Text = ""
            txtBox17.Text = ""

        Catch ex As Exception
        Finally
            ' The cursor is reset in Finally, so it never stays as the wait cursor; any exception
            ' while clearing is dropped without a message.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub tsbReturn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmReturn.Click, tsbReturn.Click

        If (Me.Cursor = Cursors.WaitCursor) Then Exit Sub

        ' The structure is filled field by field below and then passed to the handlers as a single
        ' value.
        Dim _ReturnData As FenvaZo.frmOP12Numeric.EventReturnData

        Try
            Me.Cursor = Cursors.WaitCursor


            _ReturnData.PlanStart = txtPlanStart.Text
            _ReturnData.StartMonth = txtStartMonth.Text
            _ReturnData.EndMonth = txtEndMonth.Text

            _ReturnData.Box14 = txtBox14.Text
            _ReturnData.Box15Value = txtBox15Value.Text
            ' Box15FTE is copied even when the FTE box is disabled, so in Numeric and TableOnly
            ' mode it holds whatever text the box has.
            _ReturnData.Box15FTE = txtBox15FTE.Text
            _ReturnData.Box16 = txtBox16.Text
            _ReturnData.Box17 = txtBox17.Text

            ' Handlers run before Close; if one throws, the Catch shows the message and the form
            ' stays open with its values.
            RaiseEvent ReturnData(_ReturnData)

            Me.Close()

        Catch ex As Exception
            MessageBox.Show("The values could not be returned: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmClose.Click, tsbClose.Click

        If (Me.Cursor = Cursors.WaitCursor) Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Close()
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub tsbPrintForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrint.Click, tsbPrintForm.Click

        If (Me.Cursor = Cursors.WaitCursor) Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A failed print is reported in a message box and leaves the form open.
            TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
        Catch ex As Exception
            MessageBox.Show("The form could not be printed: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub EnableDisableMenu()
        ' Any access level other than Update disables both the menu item and the toolbar button,
        ' so no path is left to raise ReturnData.
        If _GlobalAccess <> UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.Update Then
            tsmReturn.Enabled = False
            tsbReturn.Enabled = False
        End If
    End Sub

    Private Sub DisplayStatus(ByVal msg As String)
        tslStatus.Text = msg
    End Sub

    Private Sub SetupMenuIcons()
        Me.Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        tsmReturn.ToolTipText = "Return"
        tsmReturn.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap

        tsmPrint.ToolTipText = "Print this Form"
        tsmPrint.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsbClear.ToolTipText = "Clear this Form"
        tsbClear.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
    End Sub

    Private Sub SetupToolbar()

        tsbReturn.ToolTipText = "Return [CTRL + R]"
        tsbReturn.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap

        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        tsbPrintForm.ToolTipText = "Print this Form [F11]"
        tsbPrintForm.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbClear.ToolTipText = "Clear this Form [SHIFT + F1]"
        tsbClear.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap

    End Sub

    ''' <summary>
    ''' Runs on Load and on every Resize, so minimizing or restoring the window swaps between the
    ''' short and the full caption.
    ''' </summary>
    Private Sub UpdateFormCaption()

        Dim msg As String

        ' Any exception here is swallowed and leaves the current caption as it was.
        Try
            ' A blank district is the fallback; it is replaced only when the session dictionary
            ' holds an entry for the user's district number.
            Dim district As New TELTANORSystem.Databases.PERPAY.DISTRICT(Nothing)
            Dim diNo As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo

            If _DistrictsDictionary.ContainsKey(diNo) Then ' Rather than pet districts retriever, we need to store this for the session
                district = _DistrictsDictionary(diNo)
            End If

            ' With diNo "123" and a district named "North" the text becomes "123 - North"; with no
            ' name it stays "123".
            If Not district.Name Is Nothing Then diNo &= " - " & district.Name

            msg = "Import from Employee Results Grid" & " " & _GlobalYearAccess

            ' When the window is not minimized, the shared caption routine gets the title,
            ' district text and system label; when minimized, only the title is shown.
            If ((Me.WindowState = System.Windows.Forms.FormWindowState.Minimized) = False) Then
                TELTANORSystem.TELTANORNetBase.CoreRoutines.SetupFormCaption(Me, msg, diNo, "TELTANOR/OASIS")
            Else
                Me.Text = msg     'case in which form is minimized
            End If

        Catch ex As Exception
        End Try

    End Sub

End Class
