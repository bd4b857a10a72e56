' Keeps the form's menu and toolbar in step with its state. Paired menu items and toolbar buttons
' get icons and tooltips, and their enabled state follows the import mode, the user's access
' level, the grid's first cell and the verified and saved flags. EnableDisableMenu reads this
' shared form state when it runs and changes nothing on its own, so it has to run again after any
' of those values change. SetupMenuIcons and SetupToolbar each fetch icons by key and turn them
' into bitmaps. UpdateFormCaption builds the window title from the user's district and the linked
' node's description.
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmOP12
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two modes EnableDisableMenu switches on: Normal shows GroupBox1, GroupBox2 and
    ''' chkBlankMonths, and Covered hides them.
    ''' </summary>
    Private Enum ImportMode
        Normal = 0
        Covered = 1
    End Enum

    ''' <summary>
    ''' Every editing item is off in read-only access. Otherwise import is on, and verify needs a
    ''' non-empty grid cell and unsaved data. Save needs verified data. The employee-result item
    ''' needs Normal mode, a loaded employee pool and rdoNarrow checked.
    ''' </summary>
    Private Sub EnableDisableMenu()
        Dim strCellValue As String
        Try
            ' The covered button shows the name of the other mode, not the current one. If
            ' anything here throws, the empty Catch leaves visibility as it was and the access
            ' checks below still run.
            If _ImportMode = ImportMode.Normal Then
                tsbCovered.Text = "Covered"
                GroupBox1.Visible = True
                GroupBox2.Visible = True
                chkBlankMonths.Visible = True
            Else
                tsbCovered.Text = "Normal"
                GroupBox1.Visible = False
                GroupBox2.Visible = False
                chkBlankMonths.Visible = False
            End If
        Catch ex As Exception

        End Try

        ' Every access value other than Update counts as read-only, so all editing items in the
        ' menu and the toolbar are turned off together.
        If Not _GlobalAccess = UserSecurityManager.USERSEC_ACAYEAR.UpdateAccess.Update Then
            ' Read Only
            tsmVerify.Enabled = False               ' Menu Item
            tsbVerify.Enabled = False               ' Toolbar Item
            tsmSave.Enabled = False                 ' Menu Item
            tsbSave.Enabled = False                 ' Toolbar Item
            tsmSaveClose.Enabled = False            ' Menu Item
            tsbSaveClose.Enabled = False            ' Toolbar Item
            tsbBulkImport.Enabled = False           ' Toolbar Item
            tsmImportData.Enabled = False           ' Menu Item
            tsmUseEmpResult.Enabled = False         ' Menu Item
            tsbUseEmpResult.Enabled = False         ' Toolbar Item
        Else
            tsbBulkImport.Enabled = True
            tsmImportData.Enabled = True
            Try
                ' The cell read with arguments 2 and 0 decides whether there is data to verify. A
                ' Nothing value makes ToString throw, and the Catch below then disables verify as
                ' if the cell were empty.
                strCellValue = grdMain.GetCellValue(2, 0).ToString.Trim()
                If strCellValue = "" Then
                    tsmVerify.Enabled = False           ' Menu Item
                    tsbVerify.Enabled = False           ' Toolbar Item
                ElseIf _booDataSaved Then
                    tsmVerify.Enabled = False           ' Menu Item
                    tsbVerify.Enabled = False           ' Toolbar Item
                Else
                    tsmVerify.Enabled = True            ' Menu Item
                    tsbVerify.Enabled = True            ' Toolbar Item
                End If
            Catch ex As Exception
                tsmVerify.Enabled = False               ' Menu Item
                tsbVerify.Enabled = False               ' Toolbar Item
            End Try

            ' Save and Save-and-Close depend only on _booDataVerified, not on the grid cell or the
            ' saved flag checked above.
            If _booDataVerified Then
                tsmSave.Enabled = True                  ' Menu Item
                tsbSave.Enabled = True                  ' Toolbar Item
                tsmSaveClose.Enabled = True             ' Menu Item
                tsbSaveClose.Enabled = True             ' Toolbar Item
            Else
                tsmSave.Enabled = False                 ' Menu Item
                tsbSave.Enabled = False                 ' Toolbar Item
                tsmSaveClose.Enabled = False            ' Menu Item
                tsbSaveClose.Enabled = False            ' Toolbar Item
            End If

            ' Any failure in this block is swallowed, which leaves the employee-result items in
            ' their previous enabled state. Covered mode always turns them off.
            Try
                If _ImportMode = ImportMode.Normal Then
                    If Not EmployeeLoader.EmployeePoolArray Is Nothing Then
                        If rdoNarrow.Checked Then
                            tsmUseEmpResult.Enabled = True
                            tsbUseEmpResult.Enabled = True
                        Else
                            tsmUseEmpResult.Enabled = False
                            tsbUseEmpResult.Enabled = False
                        End If
                    Else
                        tsmUseEmpResult.Enabled = False
                        tsbUseEmpResult.Enabled = False
                    End If
                Else
                    tsmUseEmpResult.Enabled = False
                    tsbUseEmpResult.Enabled = False
                End If
            Catch ex As Exception

            End Try
        End If


    End Sub

    ''' <summary>
    ''' Replaces the status strip text; it doesn't append to it.
    ''' </summary>
    Private Sub DisplayStatus(ByVal msg As String)
        tslStatus.Text = msg
    End Sub

    ''' <summary>
    ''' Sets the form icon and the menu-item images. Each menu item uses the same icon key as its
    ''' toolbar twin in SetupToolbar, so the pairs look alike. Menu tooltips leave out the shortcut
    ''' keys that the toolbar tooltips show.
    ''' </summary>
    Private Sub SetupMenuIcons()
        Dim iconForm As Icon
        Dim iconSave As Icon
        Dim iconSaveClose As Icon
        Dim iconPrint As Icon
        Dim iconClose As Icon
        Dim iconGrid As Icon
        Dim iconVerify As Icon
        Dim iconImport As Icon
        Dim iconClear As Icon
        Dim iconUseEmpResult As Icon

        ' Any icon whose lookup returns Nothing makes the following ToBitmap call throw, and none
        ' of the calls here is guarded.
        iconForm = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONTACT24")
        Me.Icon = iconForm

        ' Set Save Menu icon
        iconSave = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24")
        tsmSave.ToolTipText = "Save"
        tsmSave.Image = iconSave.ToBitmap()

        ' Set Save And Close Menu icon
        iconSaveClose = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSEDANDDISK24")
        tsmSaveClose.ToolTipText = "Save and Close"
        tsmSaveClose.Image = iconSaveClose.ToBitmap()

        ' Set Print Menu icon
        iconPrint = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24")
        tsmPrint.ToolTipText = "Print this Form"
        tsmPrint.Image = iconPrint.ToBitmap()

        ' Set Close Menu icon
        iconClose = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24")
        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = iconClose.ToBitmap()

        ' Set GridOutput Menu icon
        iconGrid = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24")
        tsmGridOutput.ToolTipText = "Grid Output"
        tsmGridOutput.Image = iconGrid.ToBitmap()

        ' Set Verify Data Menu icon
        iconVerify = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONFIG24")
        tsmVerify.ToolTipText = "Verify Data"
        tsmVerify.Image = iconVerify.ToBitmap()

        ' Set Import Data Menu icon
        iconImport = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQUICKADD24")
        tsmImportData.ToolTipText = "Import Data"
        tsmImportData.Image = iconImport.ToBitmap()

        ' Set Clear Grid Menu icon
        iconClear = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoERASE24")
        tsmClearGrid.ToolTipText = "Clear Grid"
        tsmClearGrid.Image = iconClear.ToBitmap()

        ' Set Use Employee Result Grid icon
        iconUseEmpResult = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoADDROW24")
        tsmUseEmpResult.ToolTipText = "Use Employee Result Grid"
        tsmUseEmpResult.Image = iconUseEmpResult.ToBitmap()


    End Sub

    ''' <summary>
    ''' Gives toolbar buttons their images and tooltips, including the shortcut text. tsbBulkImport
    ''' uses the same icon key as the tsmImportData menu item.
    ''' </summary>
    Private Sub SetupToolbar()
        Dim iconSave As Drawing.Icon
        Dim iconClose As Drawing.Icon
        Dim iconSaveClose As Drawing.Icon
        Dim iconPrint As Drawing.Icon
        Dim iconGrid As Drawing.Icon
        Dim iconVerify As Drawing.Icon
        Dim iconImport As Drawing.Icon
        Dim iconClear As Drawing.Icon
        Dim iconEraseYearTag As Drawing.Icon
        Dim iconUseEmpResult As Drawing.Icon

        ' Set Save button image
        iconSave = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24")
        tsbSave.ToolTipText = "Save [F9]"
        tsbSave.Image = iconSave.ToBitmap()

        ' Set Close button image
        iconClose = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24")
        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = iconClose.ToBitmap()

        ' Set Save And Close button image
        iconSaveClose = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSEDANDDISK24")
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbSaveClose.Image = iconSaveClose.ToBitmap()

        ' Set Print button image
        iconPrint = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24")
        tsbPrintForm.ToolTipText = "Print this Form [F11]"
        tsbPrintForm.Image = iconPrint.ToBitmap()

        ' Set GridOutput button image
        iconGrid = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24")
        tsbGridOutput.ToolTipText = "Grid Output [Shift + F11]"
        tsbGridOutput.Image = iconGrid.ToBitmap()

        ' Set Verify button image
        iconVerify = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCONFIG24")
        tsbVerify.ToolTipText = "Verify Data"
        tsbVerify.Image = iconVerify.ToBitmap()

        ' Set Bulk Import Data Toolbar icon
        iconImport = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQUICKADD24")
        tsbBulkImport.ToolTipText = "Bulk Import"
        tsbBulkImport.Image = iconImport.ToBitmap()

        ' Set Clear Grid button image
        iconClear = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoERASE24")
        tsbClearGrid.ToolTipText = "Clear Grid [F5]"
        tsbClearGrid.Image = iconClear.ToBitmap()

        ' Set Covered/UnCovered button image
        iconEraseYearTag = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSCONTACTSCLIENT24")
        ' No tooltip or text is set here; EnableDisableMenu sets this button's Text to the name of
        ' the other mode.
        tsbCovered.Image = iconEraseYearTag.ToBitmap()


        ' Set Use Employee Result Grid icon
        iconUseEmpResult = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoADDROW24")
        tsbUseEmpResult.ToolTipText = "Use Employee Result Grid [F8]"
        tsbUseEmpResult.Image = iconUseEmpResult.ToBitmap()


    End Sub

    ''' <summary>
    ''' Builds the title from the user's district, not from any district being edited. For example,
    ''' UserDiNo "12" whose dictionary entry has Name "North" gives "12 - North".
    ''' </summary>
    Private Sub UpdateFormCaption()
        Dim strDistrict As String
        Dim locDist As New DISTRICT
        Dim strFormName As String

        Try
            ' === Get the District Section ===
            ' === Always use the User District and Name here.
            strDistrict = TELTANORClass.UserDiNo
            ' If the key is missing, the new DISTRICT created above is used, and its Name is
            ' appended only when it isn't Nothing.
            If _DistrictsDictionary.ContainsKey(strDistrict) Then
                locDist = _DistrictsDictionary(strDistrict)
            End If
            If Not locDist.Name Is Nothing Then
                strDistrict = strDistrict + " - " + locDist.Name
            End If

            ' === Get the Form Name ===
            strFormName = String.Empty
            If Not IsNothing(_MyLinkNode) Then
                ' The trimmed description and _GlobalYearAccess are joined with no separator. With
                ' no link node, the form name stays empty.
                strFormName = Trim(_MyLinkNode.Description) + _GlobalYearAccess
            End If

            ' === Set up TextBox Caption ===
            If Not Me.WindowState = FormWindowState.Minimized Then
                CoreRoutines.SetupFormCaption(Me, strFormName, strDistrict, "TELTANOR/OASIS")
            Else
                Me.Text = strFormName
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
