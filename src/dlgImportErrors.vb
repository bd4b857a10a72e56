''' <summary>
''' Shows a modal summary of an employee import. DisplayData takes a frmMain.GridImportStatus and
''' fills three status rows: employees already present, invalid Employee ID values and inaccessible
''' employees. It also fills a totals line, then shows the dialog. Each problem row keeps its
''' DataTable in its link's Tag, and one LinkClicked handler passes that table to dlgImportInfoGrid.
''' The status bitmaps are shared by all instances, and the button, toolbar and menu commands share
''' the close and print handlers.
''' </summary>
Public Class dlgImportErrors

    Shared imgError As Bitmap
    Shared imgWarning As Bitmap
    Shared imgOK As Bitmap

    ''' <summary>
    ''' Runs once, before the class is first used. If an icon lookup throws, that bitmap and any
    ''' after it stay Nothing, so the status pictures show no image.
    ''' </summary>
    Shared Sub New()
        Try
            imgError = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoSTOPX24").ToBitmap
            imgWarning = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoINFO24").ToBitmap
            imgOK = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCHECKSINGLE24").ToBitmap
        Catch tEx As Exception

        End Try
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetupMenuIcons()
    End Sub
    ''' <summary>
    ''' Must run after InitializeComponent, because it assigns to designer-created controls. A
    ''' failure partway leaves the remaining tooltips and images unset.
    ''' </summary>
    Private Sub SetupMenuIcons()
        Try
            'Setup menus
            Me.tsbClose.ToolTipText = "Close [F12]"
            Me.tsbClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
            Me.tsmClose.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
            Me.tsbPrintForm.ToolTipText = "Print this Form [F11]"
            Me.tsbPrintForm.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
            Me.tsmPrint.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Catch tEx As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The sender decides both the wording of the duplicate row and the owner of the modal dialog.
    ''' </summary>
    Public Sub DisplayData(ByVal sender As Object, ByVal info As frmMain.GridImportStatus)

        Try
            Dim tStr As String = String.Empty
            Dim tGridType As String = "active list"
            Dim tForm As Form = Nothing
            ' This is a reference comparison with the main form. Any other sender, including
            ' Nothing, keeps the "active list" wording.
            If sender Is EntryPoint._mainForm Then tGridType = "search grid"

            ' A count of zero or below counts as no problem. The link is hidden, so a table left
            ' in Tag from an earlier call cannot be opened.
            If info.DuplicateCount <= 0 Then
                Me.lblInfo_0.ForeColor = Color.DarkGreen
                Me.lblInfo_0.Text = "No employees already in the " & tGridType & " detected."
                Me.lnkDetails_0.Visible = False
                Me.picStatus_0.Image = imgOK
            Else
                Me.lblInfo_0.ForeColor = Color.DarkRed
                If info.DuplicateCount = 1 Then
                    Me.lblInfo_0.Text = info.DuplicateCount.ToString & " employee is already in the " & tGridType & "."
                Else
                    Me.lblInfo_0.Text = info.DuplicateCount.ToString & " employees are already in the " & tGridType & "."
                End If
                Me.lnkDetails_0.Visible = True
                ' The click handler reads the table back from Tag when the user asks for details.
                Me.lnkDetails_0.Tag = info.DuplicateDataTable
                ' Duplicates get the warning image, while invalid and inaccessible rows get the
                ' error image.
                Me.picStatus_0.Image = imgWarning

            End If
            If info.InvalidDiSSNCount <= 0 Then
                Me.lblInfo_1.ForeColor = Color.DarkGreen
                Me.lblInfo_1.Text = "No Invalid Employee ID values detected."
                Me.lnkDetails_1.Visible = False
                Me.picStatus_1.Image = imgOK
            Else
                Me.lblInfo_1.ForeColor = Color.DarkRed
                If info.InvalidDiSSNCount = 1 Then
                    Me.lblInfo_1.Text = info.InvalidDiSSNCount.ToString & " Employee ID value is invalid."
                Else
                    Me.lblInfo_1.Text = info.InvalidDiSSNCount.ToString & " Employee ID values are invalid."
                End If
                Me.lnkDetails_1.Visible = True
                Me.lnkDetails_1.Tag = info.InvalidDiSSNDataTable
                Me.picStatus_1.Image = imgError


            End If

            If info.InAccessibleCount <= 0 Then
                Me.lblInfo_2.ForeColor = Color.DarkGreen
                Me.lblInfo_2.Text = "No Inaccessible employees detected."
                Me.lnkDetails_2.Visible = False
                Me.picStatus_2.Image = imgOK
            Else
                Me.lblInfo_2.ForeColor = Color.DarkRed
                If info.InAccessibleCount = 1 Then
                    Me.lblInfo_2.Text = "You do not have access to " & info.InAccessibleCount.ToString & " employee you requested to load."
                Else
                    Me.lblInfo_2.Text = "You do not have access to " & info.InAccessibleCount.ToString & " employees you requested to load."
                End If
                Me.lnkDetails_2.Visible = True
                Me.lnkDetails_2.Tag = info.InAccessibleDataTable
                Me.picStatus_2.Image = imgError
            End If
            ' Wording follows the requested and imported counts. For example, 3 requested and 1
            ' imported gives "1 of 3 requested employees was loaded." With 0 requested, the first
            ' branch applies whatever the imported count is.
            If info.TotalRequested <= 0 Then
                Me.lblInfo.Text = info.TotalImported.ToString & " of " & info.TotalRequested & " requested employees were loaded."
            ElseIf info.TotalRequested = 1 Then
                If info.TotalImported <= 0 Then
                    Me.lblInfo.Text = "The requested employee was not loaded."
                ElseIf info.TotalImported = 1 Then
                    Me.lblInfo.Text = info.TotalImported.ToString & " of " & info.TotalRequested & " requested employee was loaded."
                Else
                    Me.lblInfo.Text = info.TotalImported.ToString & " of " & info.TotalRequested & " requested employees were loaded."
                End If
            Else
                If info.TotalImported <= 0 Then
                    Me.lblInfo.Text = "None of " & info.TotalRequested & " requested employees were loaded."
                ElseIf info.TotalImported = 1 Then
                    Me.lblInfo.Text = info.TotalImported.ToString & " of " & info.TotalRequested & " requested employees was loaded."
                Else
                    Me.lblInfo.Text = info.TotalImported.ToString & " of " & info.TotalRequested & " requested employees were loaded."
                End If

            End If
            ' If the sender is a Form, it becomes the owner of the dialog; otherwise the dialog
            ' has no owner. ShowDialog blocks, so DisplayData returns only after the user closes
            ' the dialog.
            tForm = TryCast(sender, Form)
            If tForm Is Nothing Then
                Me.ShowDialog()
            Else
                Me.ShowDialog(tForm)
            End If
        Catch tEx As Exception

        End Try

    End Sub
    ''' <summary>
    ''' One handler serves all three links, and the identity of the sender picks the title and
    ''' table. For an unmatched sender, an empty title and Nothing are passed on.
    ''' </summary>
    Private Sub lnkDetails_0_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDetails_0.LinkClicked, lnkDetails_1.LinkClicked, lnkDetails_2.LinkClicked
        Try
            ' My.Forms returns the default instance, so the same detail dialog is reused across
            ' clicks.
            Dim tDlg As dlgImportInfoGrid = My.Forms.dlgImportInfoGrid
            Dim tTitle As String = String.Empty
            Dim tDT As DataTable = Nothing
            If sender Is Me.lnkDetails_0 Then
                tTitle = "Employees already in target collection:"
                tDT = CType(Me.lnkDetails_0.Tag, DataTable)
            ElseIf sender Is Me.lnkDetails_1 Then
                tTitle = "Invalid Employee ID Values:"
                tDT = CType(Me.lnkDetails_1.Tag, DataTable)
            ElseIf sender Is Me.lnkDetails_2 Then
                tTitle = "Inaccessible Employee ID Values:"
                tDT = CType(Me.lnkDetails_2.Tag, DataTable)
            End If
            ' Me is passed as the sender, along with the title and table chosen above.
            tDlg.DisplayData(Me, tTitle, tDT)
        Catch tEx As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Closing ends the ShowDialog call made in DisplayData.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, tsbClose.Click, tsmClose.Click
        Try
            Me.Close()
        Catch tEx As Exception

        End Try
    End Sub

    Private Sub tsmPrint_Click(sender As Object, e As EventArgs) Handles tsmPrint.Click, tsbPrintForm.Click
        Try
            ' The menu item and toolbar button both come here, and this form is the one passed to
            ' PrintForm.
            PrintForm(Me, True, True, "")
        Catch tEx As Exception

        End Try
    End Sub


End Class
