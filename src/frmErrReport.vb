' Shows the record-level errors from a data import in a read-only grid form. The error details
' come from four arrays that the class reads but does not fill: _ISpec for field captions,
' _ErrArray for record indexes, _MsgArray for messages and _IM for field values. They must be
' populated before Load, because Load builds the grid from them. Load also sets up the status
' strip, window caption, icons and the grid's save folder. Toolbar and menu commands close the
' form, print it, or export the grid.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.GUI
Imports TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Public Class frmErrReport
    Private _SSManager As TELTANORStatusStripManager

    ''' <summary>
    ''' The status strip is created before anything else, so DisplayMessage and SetFormMode have a
    ''' manager to use.
    ''' </summary>
    Private Sub frmErrReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetUpStatusStrips()
        SetupIcons()
        grdMain.FileSaveLocation = TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
        FormatMainGrid()
    End Sub

    Private Sub tsbExit_Click(sender As Object, e As EventArgs) Handles tsbExit.Click, mnuExit.Click
        ' The wait cursor doubles as a busy flag, so a second click while the form is closing is
        ' ignored.
        If Me.Cursor = Cursors.WaitCursor Then
            Return
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Close()
        Catch ex As Exception

        Finally
            ' Finally restores the cursor even when Close throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsbPrintScreen_Click(sender As Object, e As EventArgs) Handles tsbPrintScreen.Click, mnuPrintScreen.Click
        ' Same busy-cursor guard as Exit, which stops a second print from starting while one is
        ' running.
        If Me.Cursor = Cursors.WaitCursor Then
            Return
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            PrintForm(Me, True, True)
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsbGridOutput_Click(sender As Object, e As EventArgs) Handles tsbGridOutput.Click, mnuGridOutput.Click

        ' Busy-cursor guard against starting a second grid export while one is already running.
        If Me.Cursor = Cursors.WaitCursor Then
            Return
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            grdMain.OutputGrid()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Builds one row per error. Column 0 is the one-based record number, then one column per
    ''' _ISpec caption, and the last column holds the comment.
    ''' </summary>
    Private Sub FormatMainGrid()

        Try

            Dim I As Integer
            Dim J As Integer

            ' The column count is the number of specs plus two. For example, 4 specs give UBound
            ' 3, so 3 + 3 = 6 columns: Rec #, four fields and Comments.
            grdMain.SetUpColumns(UBound(_ISpec) + 3, UBound(_ErrArray) + 1)

            grdMain.Columns(0).HeaderText = "Rec #"
            grdMain.Columns(0).Width = 50
            For I = 0 To UBound(_ISpec)
                ' Captions are trimmed and their colons removed, so "Name: " becomes the header
                ' "Name".
                grdMain.Columns(I + 1).HeaderText = Replace(_ISpec(I).Trim, ":", "")
                grdMain.Columns(I + 1).Width = 100
            Next I

            grdMain.Columns(grdMain.ColumnCount - 1).Width = 300
            grdMain.Columns(grdMain.ColumnCount - 1).HeaderText = "Comments"

            For I = 0 To UBound(_ErrArray)
                ' _ErrArray holds zero-based record indexes, so index 9 is shown as record 10.
                grdMain.SetCellValue(0, I, (CInt(_ErrArray(I)) + 1).ToString)
                grdMain.SetCellValue(grdMain.ColumnCount - 1, I, _MsgArray(I))
                For J = 0 To UBound(_ISpec)
                    ' _IM is indexed by error row first and spec column second.
                    grdMain.SetCellValue(J + 1, I, _IM(I, J))
                Next J
            Next I

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Does nothing if the status strip was never created, because the exception is swallowed.
    ''' </summary>
    Private Sub SetFormMode(ByVal datamode As DATA_FORM_MODE)

        Try
            _SSManager.DataAccessModePanel.Text = ModeString(datamode)
        Catch ex As Exception
            'do nothing here
        End Try

    End Sub

    Private Sub SetUpStatusStrips()

        ' CONSTRUCTS ANY STATUS STRIPS NEEDED ON THIS FORM

        Try
            _SSManager = New TELTANORStatusStripManager(Me, TELTANORStatusStripMode.FormWithPanel, DATA_FORM_MODE.READONLY_MODE_NO_REC)
            _SSManager.SetUpStatusStrips(True, True, True, True, True, True, True, True, True, TELTANORStatusStripMode.FormWithPanel, DATA_FORM_MODE.READONLY_MODE_NO_REC)
            ' The data-access mode panel is hidden because this form only displays data.
            _SSManager.DataAccessModePanel.Visible = False

            Try
                Dim diNo As String = Databases.PERPAY.DISTRICT.CreateDiNoMask

                Dim dbDist As Databases.PERPAY.DISTRICT = New Databases.PERPAY.DISTRICT(Nothing)

                ' If the user's district is not in the dictionary, the blank DISTRICT record stays
                ' in place, and its name is appended only when Name is not Nothing.
                If _DistrictsDictionary.ContainsKey(TELTANORClass.UserDiNo) Then
                    dbDist = _DistrictsDictionary(TELTANORClass.UserDiNo)
                End If

                If Not dbDist.Name Is Nothing Then
                    diNo += " - " & dbDist.Name
                End If

                Dim windowCaption As String = "Data Import Error Details" & _GlobalYearAccess

                'sets window's caption
                If Me.WindowState <> FormWindowState.Minimized Then
                    ' A minimized window gets only the plain caption, without the district text.
                    SetupFormCaption(Me, windowCaption, diNo, "TELTANOR/OASIS")
                Else
                    Me.Text = windowCaption
                End If

            Catch ex As Exception
                'do nothing here
            End Try


        Catch ex As Exception
            'do nothing here
        End Try

    End Sub

    Private Sub SetupIcons()


        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")

        mnuExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbExit.ToolTipText = "Close/Cancel - [F12]"
        tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        mnuPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        mnuGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbGridOutput.ToolTipText = "Grid Output [Alt + F11]"
        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

    End Sub

    ''' <summary>
    ''' Returns quietly if the status strip was never built, for example when its construction
    ''' failed during Load.
    ''' </summary>
    Private Sub DisplayMessage(ByVal pstrMessage As String)

        Try

            If _SSManager Is Nothing Then
                Return
            End If

            _SSManager.setStatusMessage(pstrMessage)

        Catch ex As Exception
            'do nothing as of now
        End Try

    End Sub

End Class
