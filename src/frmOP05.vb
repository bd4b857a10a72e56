' Lists the ACABenTableInfo rows for the user's district and the global year in a grid, and opens
' frmOP05Maint to add or change one. On load the form sets toolbar icons, builds the status strip,
' fetches the selection into CurrInfo, sets the caption and binds the items to the grid. Launch
' has to set CurrReferenceLinkNode before Show, because the Load handler's caption step reads its
' Description. Add, Change and double-click each launch frmOP05Maint and then read its SaveResult.
' On success they re-query and rebind the grid; otherwise they show the server response in the
' status strip.
Imports FenvaZo.OP5Manager
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases

Public Class frmOP05

    ''' <summary>
    ''' Holds the last fetched selection; it is replaced as a whole after each successful add or
    ''' change rather than edited in place.
    ''' </summary>
    Private _currInfo As ACABenTableSelectionInfo
    ''' <summary>
    ''' Created in the Load handler, so DisplayStatus works only once Load has run.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager

    ''' <summary>
    ''' The setter is private, so only results of GetData are ever stored here.
    ''' </summary>
    Public Property CurrInfo As ACABenTableSelectionInfo
        Get
            Return _currInfo
        End Get
        Private Set(ByVal value As ACABenTableSelectionInfo)
            _currInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Set by Launch and read by UpdateFormCaption; if it is Nothing when the caption is built, the
    ''' Trim of its Description throws and the caption step is abandoned inside its Try.
    ''' </summary>
    Public Property CurrReferenceLinkNode As LinkNode

    Public Sub New()
        MyBase.New()
        'This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Try
            ' The inner Try lets a failed settings restore still fall through to the
            ' AutoGenerateColumns setting below.
            Try
                LoadFormSettings(Me, 620, 557, "")
                ' The key "OP05grid" and the flags match SaveGridSettings in the closing handler,
                ' so the grid layout round-trips between sessions.
                LoadGridSettings(Me.grdMain, True, True, False, "OP05grid")
            Catch ex As Exception
                'Ignore
            End Try

            ' Columns come from the designer; with auto-generation left on, binding would add a
            ' column for every public property of the bound items.
            grdMain.AutoGenerateColumns = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A Nothing selection clears the grid, which is how a failed fetch shows up to the user;
    ''' otherwise the grid is bound directly to info.Items.
    ''' </summary>
    Private Sub DisplayData(ByVal info As ACABenTableSelectionInfo)
        Try

            If info Is Nothing Then
                grdMain.DataSource = Nothing
                grdMain.Refresh()
                ' Skips the binding line below, which would otherwise dereference Nothing.
                Exit Try
            End If

            grdMain.DataSource = info.Items
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the server call throws, since the exception is discarded here.
    ''' </summary>
    Private Function GetData() As ACABenTableSelectionInfo
        Dim result As ACABenTableSelectionInfo = Nothing
        Try
            ' The request pairs the user's district number with _GlobalYear; the detail lookups
            ' and new records below use the same pair.
            result = OP5Manager.GetACABenTableSelectionInfo(New OP5Manager.ACABenTableSelectionRequestParms(TELTANORClass.UserDiNo, _GlobalYear))
        Catch ex As Exception

        End Try

        Return result
    End Function
    ''' <summary>
    ''' Set status on the form
    ''' </summary>
    ''' <param name="msg">Message to display on the status</param>
    Public Sub DisplayStatus(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    Private Sub frmOP05_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Saved before the form settings, with the same key and flags used when loading in the
            ' constructor.
            SaveGridSettings(Me.grdMain, True, True, False, "OP05grid")
            SaveFormSettings(Me, "")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmOP05_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Setup toolbar and menus
            SetupToolbarAndMenus()


            'Setup status strip
            _SSManager = New TELTANORStatusStripManager(Me)
            ' Mode is ChangeMode because rows here are edited through the maintenance form, not
            ' inline.
            _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.ComboBox, DATA_FORM_MODE.ChangeMode)

            ' Fetched before DisplayData so the grid binds the fresh selection; a failed fetch
            ' leaves CurrInfo Nothing and the grid empty.
            CurrInfo = GetData()
            ' Update the form caption
            UpdateFormCaption()
            DisplayData(CurrInfo)

            'Display no messages on the main status
            _mainForm.DisplayStatus(String.Empty)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The sender is not used; refNode is stored before Show because Show raises Load, whose
    ''' caption step needs it.
    ''' </summary>
    Public Sub Launch(ByVal sender As Object, ByVal refNode As LinkNode)
        'Make reference to child form
        Me.CurrReferenceLinkNode = refNode

        Me.Show()
    End Sub

    ''' <summary>
    ''' Builds the district text as number plus name, e.g. district "12" with name "North" gives "12
    ''' - North". The form name is the trimmed link description followed directly by
    ''' _GlobalYearAccess. A minimized form gets only the form name as its Text; otherwise
    ''' SetupFormCaption receives both parts.
    ''' </summary>
    Private Sub UpdateFormCaption()
        Try
            ' Starts from an empty DISTRICT so the Name check below still works when the district
            ' is not in the dictionary; the caption then shows just the number.
            Dim currDistrict As New PERPAY.DISTRICT(Nothing)
            Dim currentDist As String
            Dim formName As String

            currentDist = TELTANORClass.UserDiNo
            If _DistrictsDictionary.ContainsKey(currentDist) Then
                With _DistrictsDictionary(currentDist)
                    ' The dictionary entry under the district number is itself indexed by that
                    ' same key and cast to DISTRICT.
                    currDistrict = CType(.Item(currentDist), PERPAY.DISTRICT)
                End With
            End If

            If currDistrict.Name IsNot Nothing Then
                currentDist += " - " & currDistrict.Name
            End If

            formName = String.Format("{0}{1}", Trim(CurrReferenceLinkNode.Description), _GlobalYearAccess)

            ' The Resize handler calls this, so the caption switches form whenever the window is
            ' minimized or restored.
            If WindowState <> FormWindowState.Minimized Then
                SetupFormCaption(Me, formName, currentDist)
            Else
                Me.Text = formName
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmOP05_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Update the form caption
            UpdateFormCaption()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This routine sets up icons on toolbars and menus
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetupToolbarAndMenus()
        '***************************************************************************
        'Set tool bar images
        'End, Data, Misc
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoCONTACT24") 'Generic
        ' Each toolbar button (tsb) and its menu item (tsm) get the same icon; where a control is
        ' assigned twice, the later assignment wins.
        Me.tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        '***************************************************************************
        'Add Change
        Me.tsbAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        Me.tsmAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        Me.tsbAdd.ToolTipText = "Add [Ctrl+Shift+A]"
        Me.tsbChange.ToolTipText = "Change current row [Ctrl+H]"
        Me.tsbChange.Image = TELTANORGlobal.GetTELTANORIcon("icoUP24").ToBitmap
        Me.tsmChange.Image = TELTANORGlobal.GetTELTANORIcon("icoUP24").ToBitmap

        '********************************************************************************
        'Save and Return Save and Stay
        Me.tsbSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        Me.tsbSaveAndReturn.ToolTipText = "Save and Return [F2]"
        Me.tsmSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        Me.tsbSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap
        Me.tsbSaveAndStay.ToolTipText = "Save and Stay [F9]"
        Me.tsmSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap

        '********************************************************************************
        'Print Screen
        Me.tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        '********************************************************************************
        'Moving Byte 
        'First
        Me.tsbFirst.ToolTipText = "First Record [Shift + F5]"
        Me.tsbFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoFIRST24").ToBitmap
        Me.tsmFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoFIRST24").ToBitmap
        'Previous
        Me.tsbPrevious.ToolTipText = "Previous Record [F5]"
        Me.tsbPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        Me.tsmPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        'Next
        Me.tsbNext.ToolTipText = "Next Record [F6]"
        Me.tsbNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        Me.tsmNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        'Last
        Me.tsbLast.ToolTipText = "Last Record [Shift + F6]"
        Me.tsbLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap
        Me.tsmLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap

        '********************************************************************************
        'GridOutput
        Me.tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        Me.tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

    End Sub

#Region "Toolbar button code"

    ''' <summary>
    ''' Handles both the toolbar button and the menu item, as do the other handlers in this region.
    ''' </summary>
    Private Sub tsbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbExit.Click, tsmExit.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ' output the contents of the grid
    Private Sub tsbGridOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbGridOutput.Click, tsmGridOutput.Click
        Try
            ' Exports whatever rows the grid currently shows.
            grdMain.OutputGrid()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmPrintScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        Try
            TELTANORFormPrinter.PrintForm(Me, True, True)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub tsmShowStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmShowStatus.Click
        Try
            ' Opens the shared status display with a fixed title; the form's own data is
            ' untouched.
            ShowStatus("Client server activity")
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Fetches the full record for the current row, opens it in change mode and refreshes the list
    ''' if the save succeeded. The double-click handler repeats these steps.
    ''' </summary>
    Private Sub tsbChange_Click(sender As Object, e As EventArgs) Handles tsmChange.Click, tsbChange.Click
        Try
            Dim currRow As DataGridViewRow
            Dim benTableInfo As ACABenTableInfo
            Dim tableID As String
            Dim benTable As ACA_BEN_TABLE

            currRow = grdMain.CurrentRow
            If currRow Is Nothing Then
                Exit Try
            End If

            ' Grid rows are bound to ACABenTableInfo summaries; if the cast fails, the exception
            ' is swallowed and nothing opens.
            benTableInfo = CType(currRow.DataBoundItem, ACABenTableInfo)
            tableID = benTableInfo.TableID
            ' The maintenance form needs the full ACA_BEN_TABLE, so the record is re-read by
            ' TableID with the same district and year as the list.
            benTable = GetACABenTableDetail(New ACABenTableDetailRequestParms(TELTANORClass.UserDiNo, _GlobalYear, tableID))

            If benTable IsNot Nothing Then
                frmOP05Maint.Launch(Me, CurrReferenceLinkNode, benTable, DATA_FORM_MODE.ChangeMode)
                ' SaveResult is read after Launch returns; Nothing leaves the grid and status
                ' unchanged.
                Dim saveResult As GlobalServerCalls.AddChangeDeleteInfo = frmOP05Maint.SaveResult
                If saveResult IsNot Nothing Then
                    With saveResult
                        If .Succeeded Then
                            ' Re-queries the whole selection instead of patching the edited row,
                            ' so the grid reflects the server's current state.
                            CurrInfo = GetData()
                            DisplayData(CurrInfo)
                            DisplayStatus("Record successfully updated.")
                        Else
                            DisplayStatus(Trim(.ServerResponse))
                        End If
                    End With
                End If
            Else
                ' The detail lookup returned Nothing for this TableID, so there is nothing to
                ' edit.
                MsgBox("Couldn't resolve TableID: " & tableID)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub grdMain_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grdMain.MouseDoubleClick
        Try
            Try

                ' Exits when the first visible cell is empty; with no rows, FirstDisplayedCell is
                ' Nothing and the resulting exception is caught by the inner Try.
                If grdMain.FirstDisplayedCell.Value Is Nothing Then
                    Exit Sub
                End If

                Dim currRow As DataGridViewRow
                Dim benTableInfo As ACABenTableInfo
                Dim tableID As String
                Dim benTable As ACA_BEN_TABLE

                currRow = grdMain.CurrentRow
                If currRow Is Nothing Then
                    Exit Try
                End If

                benTableInfo = CType(currRow.DataBoundItem, ACABenTableInfo)
                tableID = benTableInfo.TableID
                benTable = GetACABenTableDetail(New ACABenTableDetailRequestParms(TELTANORClass.UserDiNo, _GlobalYear, tableID))

                If benTable IsNot Nothing Then
                    frmOP05Maint.Launch(Me, CurrReferenceLinkNode, benTable, DATA_FORM_MODE.ChangeMode)
                    Dim saveResult As GlobalServerCalls.AddChangeDeleteInfo = frmOP05Maint.SaveResult
                    If saveResult IsNot Nothing Then
                        With saveResult
                            If .Succeeded Then
                                CurrInfo = GetData()
                                DisplayData(CurrInfo)
                                DisplayStatus("Record successfully updated.")
                            Else
                                DisplayStatus(Trim(.ServerResponse))
                            End If
                        End With
                    End If
                Else
                    MsgBox("Couldn't resolve TableID: " & tableID)
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds a new record with only the district and year filled in, then opens it in add mode and
    ''' refreshes the list on success.
    ''' </summary>
    Private Sub tsbAdd_Click(sender As Object, e As EventArgs) Handles tsmAdd.Click, tsbAdd.Click
        Try
            Dim info As New ACA_BEN_TABLE

            ' Pads the district number to three digits with leading zeros, e.g. "7" becomes "007"
            ' and "123" stays "123".
            info.DistNo = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
            info.TaxYear = _GlobalYear

            frmOP05Maint.Launch(Me, CurrReferenceLinkNode, info, DATA_FORM_MODE.AddMode)
            Dim saveResult As GlobalServerCalls.AddChangeDeleteInfo = frmOP05Maint.SaveResult
            If saveResult IsNot Nothing Then
                With saveResult
                    If .Succeeded Then
                        CurrInfo = GetData()
                        DisplayData(CurrInfo)
                        DisplayStatus("Record successfully added.")
                    Else
                        DisplayStatus(Trim(.ServerResponse))
                    End If
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
