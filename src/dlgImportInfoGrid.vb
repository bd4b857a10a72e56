' Shows a caption and a DataTable in a grid inside a modal dialog, with toolbar and menu commands
' to close it, send the grid to output, or print the form. A caller passes the data to
' DisplayData, which binds it and then blocks until the user closes the dialog.
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal

Public Class dlgImportInfoGrid

    Public Sub New()
        InitializeComponent()
        SetupMenuIcons()
    End Sub

    Public Sub DisplayData(ByVal sender As Object, ByVal header As String, ByVal info As DataTable)

        Try

            lblInfo.Text = header
            grdInfo.DataSource = info
            grdInfo.Refresh()

            ' When sender is a Form, the dialog is shown with that form as its owner; any other
            ' sender, including Nothing, shows it without an owner.
            Dim F As Form = TryCast(sender, Form)
            If F Is Nothing Then ShowDialog() Else ShowDialog(F)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SetupMenuIcons()

        Try

            tsbClose.ToolTipText = "Close [F12]"
            ' The toolbar button and its matching menu item each get their own bitmap, built from
            ' the same named icon.
            tsbClose.Image = GetTELTANORIcon("icoEXITS24").ToBitmap()
            tsmClose.Image = GetTELTANORIcon("icoEXITS24").ToBitmap()

            tsbGridOutput.ToolTipText = "Grid Output - [Shift+F11]"
            tsbGridOutput.Image = GetTELTANORIcon("icoTABLE24").ToBitmap()
            tsmGridOutput.Image = GetTELTANORIcon("icoTABLE24").ToBitmap()

            tsbPrintForm.ToolTipText = "Print this Form [F11]"
            tsbPrintForm.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
            tsmPrint.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()

        Catch ex As Exception

        End Try


    End Sub

#Region "Click Events"

    ''' <summary>
    ''' The OK button, the close menu item and the close toolbar button all share this handler, and
    ''' closing ends the ShowDialog call in DisplayData.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click, tsmClose.Click, tsbClose.Click

        Try

            Close()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub tsmGridOutput_Click(sender As Object, e As System.EventArgs) Handles tsmGridOutput.Click, tsbGridOutput.Click

        Try

            grdInfo.OutputGrid()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub tsmPrint_Click(sender As Object, e As System.EventArgs) Handles tsmPrint.Click, tsbPrintForm.Click

        Try

            PrintForm(Me, True, True, "")

        Catch ex As Exception

        End Try

    End Sub

#End Region


End Class
