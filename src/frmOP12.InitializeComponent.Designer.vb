Partial Class frmOP12
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOP12))
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmVerify = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNavigation = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmImportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClearGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmUseEmpResult = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmGridOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.tsbVerify = New System.Windows.Forms.ToolStripButton()
        Me.tsbBulkImport = New System.Windows.Forms.ToolStripButton()
        Me.tsbClearGrid = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbCovered = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbGridOutput = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrintForm = New System.Windows.Forms.ToolStripButton()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssStatus = New System.Windows.Forms.StatusStrip()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.chkBlankMonths = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdoBT1Column = New System.Windows.Forms.RadioButton()
        Me.rdoBT2Column = New System.Windows.Forms.RadioButton()
        Me.rdoNumeric = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoNarrow = New System.Windows.Forms.RadioButton()
        Me.rdoWide = New System.Windows.Forms.RadioButton()
        Me.qlDistrict = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboDistricts = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.grdMain = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.ss2 = New System.Windows.Forms.StatusStrip()
        Me.tsbUseEmpResult = New System.Windows.Forms.ToolStripButton()
        Me.mnuMain.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ssStatus.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'tsmSaveClose
        Me.tsmSaveClose.Name = "tsmSaveClose"
        Me.tsmSaveClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.tsmSaveClose.Size = New System.Drawing.Size(227, 22)
        Me.tsmSaveClose.Text = "Save and Close"
        Me.tsmSaveClose.ToolTipText = "Save and Close this Form"
        'tsmSave
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmSave.Size = New System.Drawing.Size(227, 22)
        Me.tsmSave.Text = "Save"
        Me.tsmSave.ToolTipText = "Save this Form"
        'tsmVerify
        Me.tsmVerify.Name = "tsmVerify"
        Me.tsmVerify.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmVerify.Size = New System.Drawing.Size(227, 22)
        Me.tsmVerify.Text = "Verify Data"
        'tsmNavigation
        Me.tsmNavigation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSave, Me.tsmSaveClose, Me.tsmVerify, Me.tsmImportData, Me.tsmClearGrid, Me.tsmUseEmpResult, Me.ToolStripSeparator2, Me.tsmGridOutput, Me.tsmPrint})
        Me.tsmNavigation.Name = "tsmNavigation"
        Me.tsmNavigation.Size = New System.Drawing.Size(61, 20)
        Me.tsmNavigation.Text = "&Options"
        'tsmImportData
        Me.tsmImportData.Name = "tsmImportData"
        Me.tsmImportData.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.tsmImportData.Size = New System.Drawing.Size(227, 22)
        Me.tsmImportData.Text = "Import Data"
        'tsmClearGrid
        Me.tsmClearGrid.Name = "tsmClearGrid"
        Me.tsmClearGrid.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmClearGrid.Size = New System.Drawing.Size(227, 22)
        Me.tsmClearGrid.Text = "Clear Grid"
        'tsmUseEmpResult
        Me.tsmUseEmpResult.Name = "tsmUseEmpResult"
        Me.tsmUseEmpResult.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.tsmUseEmpResult.Size = New System.Drawing.Size(227, 22)
        Me.tsmUseEmpResult.Text = "Use Employee Result Grid"
        'ToolStripSeparator2
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(224, 6)
        'tsmGridOutput
        Me.tsmGridOutput.Name = "tsmGridOutput"
        Me.tsmGridOutput.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmGridOutput.Size = New System.Drawing.Size(227, 22)
        Me.tsmGridOutput.Text = "Grid Output"
        'tsmPrint
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrint.Size = New System.Drawing.Size(227, 22)
        Me.tsmPrint.Text = "Print.."
        Me.tsmPrint.ToolTipText = "Print this Form"
        'mnuMain
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmNavigation})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1016, 24)
        Me.mnuMain.TabIndex = 42
        Me.mnuMain.Text = "MenuStrip1"
        'tsmFile
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(37, 20)
        Me.tsmFile.Text = "&File"
        'tsmClose
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(128, 22)
        Me.tsmClose.Text = "Close"
        Me.tsmClose.ToolTipText = "Close this Form"
        'ToolStrip1
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSave, Me.tsbSaveClose, Me.tsbClose, Me.tsbVerify, Me.tsbBulkImport, Me.tsbClearGrid, Me.tsbUseEmpResult, Me.ToolStripSeparator3, Me.tsbCovered, Me.ToolStripSeparator1, Me.tsbGridOutput, Me.tsbPrintForm})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1016, 31)
        Me.ToolStrip1.TabIndex = 43
        Me.ToolStrip1.Text = "ToolStrip1"
        'tsbSave
        Me.tsbSave.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(59, 28)
        Me.tsbSave.Text = "Save"
        Me.tsbSave.ToolTipText = "Close this Form"
        'tsbSaveClose
        Me.tsbSaveClose.Image = CType(resources.GetObject("tsbSaveClose.Image"), System.Drawing.Image)
        Me.tsbSaveClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveClose.Name = "tsbSaveClose"
        Me.tsbSaveClose.Size = New System.Drawing.Size(114, 28)
        Me.tsbSaveClose.Text = "Save and Close"
        'tsbClose
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(64, 28)
        Me.tsbClose.Text = "Close"
        'tsbVerify
        Me.tsbVerify.Image = CType(resources.GetObject("tsbVerify.Image"), System.Drawing.Image)
        Me.tsbVerify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbVerify.Name = "tsbVerify"
        Me.tsbVerify.Size = New System.Drawing.Size(91, 28)
        Me.tsbVerify.Text = "Verify Data"
        'tsbBulkImport
        Me.tsbBulkImport.Image = CType(resources.GetObject("tsbBulkImport.Image"), System.Drawing.Image)
        Me.tsbBulkImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBulkImport.Name = "tsbBulkImport"
        Me.tsbBulkImport.Size = New System.Drawing.Size(98, 28)
        Me.tsbBulkImport.Text = "Import Data"
        'tsbClearGrid
        Me.tsbClearGrid.Image = CType(resources.GetObject("tsbClearGrid.Image"), System.Drawing.Image)
        Me.tsbClearGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClearGrid.Name = "tsbClearGrid"
        Me.tsbClearGrid.Size = New System.Drawing.Size(87, 28)
        Me.tsbClearGrid.Text = "Clear Grid"
        'ToolStripSeparator3
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        'tsbCovered
        Me.tsbCovered.Image = CType(resources.GetObject("tsbCovered.Image"), System.Drawing.Image)
        Me.tsbCovered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCovered.Name = "tsbCovered"
        Me.tsbCovered.Size = New System.Drawing.Size(79, 28)
        Me.tsbCovered.Text = "Covered"
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        'tsbGridOutput
        Me.tsbGridOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridOutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGridOutput.Name = "tsbGridOutput"
        Me.tsbGridOutput.Size = New System.Drawing.Size(23, 28)
        Me.tsbGridOutput.ToolTipText = "Print Screen [F11]"
        'tsbPrintForm
        Me.tsbPrintForm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintForm.Image = CType(resources.GetObject("tsbPrintForm.Image"), System.Drawing.Image)
        Me.tsbPrintForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintForm.Name = "tsbPrintForm"
        Me.tsbPrintForm.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintForm.Text = "Print this Form"
        'tslStatus
        Me.tslStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(1001, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'ssStatus
        Me.ssStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.ssStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus})
        Me.ssStatus.Location = New System.Drawing.Point(0, 55)
        Me.ssStatus.Name = "ssStatus"
        Me.ssStatus.Size = New System.Drawing.Size(1016, 22)
        Me.ssStatus.TabIndex = 44
        Me.ssStatus.Text = "StatusStrip1"
        'grp1
        Me.grp1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp1.BackColor = System.Drawing.SystemColors.Control
        Me.grp1.Controls.Add(Me.chkBlankMonths)
        Me.grp1.Controls.Add(Me.GroupBox2)
        Me.grp1.Controls.Add(Me.GroupBox1)
        Me.grp1.Controls.Add(Me.qlDistrict)
        Me.grp1.Controls.Add(Me.cboDistricts)
        Me.grp1.Controls.Add(Me.grdMain)
        Me.grp1.Location = New System.Drawing.Point(12, 94)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(999, 574)
        Me.grp1.TabIndex = 45
        Me.grp1.TabStop = False
        'chkBlankMonths
        Me.chkBlankMonths.AutoSize = True
        Me.chkBlankMonths.Checked = True
        Me.chkBlankMonths.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBlankMonths.Location = New System.Drawing.Point(795, 62)
        Me.chkBlankMonths.Name = "chkBlankMonths"
        Me.chkBlankMonths.Size = New System.Drawing.Size(162, 17)
        Me.chkBlankMonths.TabIndex = 17
        Me.chkBlankMonths.Text = "Blank Months Are Significant"
        Me.chkBlankMonths.UseVisualStyleBackColor = True
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.rdoBT1Column)
        Me.GroupBox2.Controls.Add(Me.rdoBT2Column)
        Me.GroupBox2.Controls.Add(Me.rdoNumeric)
        Me.GroupBox2.Location = New System.Drawing.Point(547, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(228, 100)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Format of Box 15 Data"
        'rdoBT1Column
        Me.rdoBT1Column.AutoSize = True
        Me.rdoBT1Column.Location = New System.Drawing.Point(22, 41)
        Me.rdoBT1Column.Name = "rdoBT1Column"
        Me.rdoBT1Column.Size = New System.Drawing.Size(164, 17)
        Me.rdoBT1Column.TabIndex = 2
        Me.rdoBT1Column.TabStop = True
        Me.rdoBT1Column.Text = "Benefit Table Only (1 column)"
        Me.rdoBT1Column.UseVisualStyleBackColor = True
        'rdoBT2Column
        Me.rdoBT2Column.AutoSize = True
        Me.rdoBT2Column.Location = New System.Drawing.Point(22, 64)
        Me.rdoBT2Column.Name = "rdoBT2Column"
        Me.rdoBT2Column.Size = New System.Drawing.Size(189, 17)
        Me.rdoBT2Column.TabIndex = 1
        Me.rdoBT2Column.TabStop = True
        Me.rdoBT2Column.Text = "Benefit Table and FTE (2 columns)"
        Me.rdoBT2Column.UseVisualStyleBackColor = True
        'rdoNumeric
        Me.rdoNumeric.AutoSize = True
        Me.rdoNumeric.Location = New System.Drawing.Point(22, 19)
        Me.rdoNumeric.Name = "rdoNumeric"
        Me.rdoNumeric.Size = New System.Drawing.Size(146, 17)
        Me.rdoNumeric.TabIndex = 0
        Me.rdoNumeric.TabStop = True
        Me.rdoNumeric.Text = "Numeric Value (1 column)"
        Me.rdoNumeric.UseVisualStyleBackColor = True
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.rdoNarrow)
        Me.GroupBox1.Controls.Add(Me.rdoWide)
        Me.GroupBox1.Location = New System.Drawing.Point(366, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(151, 100)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Input Row Format"
        'rdoNarrow
        Me.rdoNarrow.AutoSize = True
        Me.rdoNarrow.Location = New System.Drawing.Point(20, 53)
        Me.rdoNarrow.Name = "rdoNarrow"
        Me.rdoNarrow.Size = New System.Drawing.Size(104, 17)
        Me.rdoNarrow.TabIndex = 1
        Me.rdoNarrow.TabStop = True
        Me.rdoNarrow.Text = "1 month (narrow)"
        Me.rdoNarrow.UseVisualStyleBackColor = True
        'rdoWide
        Me.rdoWide.AutoSize = True
        Me.rdoWide.Location = New System.Drawing.Point(20, 30)
        Me.rdoWide.Name = "rdoWide"
        Me.rdoWide.Size = New System.Drawing.Size(119, 17)
        Me.rdoWide.TabIndex = 0
        Me.rdoWide.TabStop = True
        Me.rdoWide.Text = "All 12 months (wide)"
        Me.rdoWide.UseVisualStyleBackColor = True
        'qlDistrict
        Me.qlDistrict.BorderColor = System.Drawing.Color.Blue
        Me.qlDistrict.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlDistrict.BorderWidth = 1.3!
        Me.qlDistrict.Location = New System.Drawing.Point(33, 63)
        Me.qlDistrict.Name = "qlDistrict"
        Me.qlDistrict.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlDistrict.Size = New System.Drawing.Size(39, 16)
        Me.qlDistrict.TabIndex = 14
        Me.qlDistrict.Text = "District:"
        Me.qlDistrict.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.qlDistrict.WillDrawBorder = True
        'cboDistricts
        Me.cboDistricts.AssociateLabel = Nothing
        Me.cboDistricts.AssociateLabelAutoSize = False
        Me.cboDistricts.AssociateLabelHighlightOnFocus = False
        Me.cboDistricts.AssociateLabelPadding = 0
        Me.cboDistricts.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopJustifiedVertically
        Me.cboDistricts.AssociateLabelText = Nothing
        Me.cboDistricts.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDistricts.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDistricts.BackColor = System.Drawing.Color.White
        Me.cboDistricts.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboDistricts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDistricts.Editable = True
        Me.cboDistricts.FormattingEnabled = True
        Me.cboDistricts.GrowOnGotFocus = False
        Me.cboDistricts.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboDistricts.HasAssociateLabel = False
        Me.cboDistricts.IsMasterFile = False
        Me.cboDistricts.Items.AddRange(New Object() {"1 - Reference (PO) Number, Payables Number", "2 - Reference (PO) Number, Vendor Name", "3 - Payable Number Only", "4 - Vendor Name Only"})
        Me.cboDistricts.Location = New System.Drawing.Point(78, 60)
        Me.cboDistricts.Name = "cboDistricts"
        Me.cboDistricts.Size = New System.Drawing.Size(263, 21)
        Me.cboDistricts.TabIndex = 1
        Me.cboDistricts.Tag = "R"
        'grdMain
        Me.grdMain.AllowAddNew = False
        Me.grdMain.AllowUserToAddRows = False
        DataGridViewCellStyle68.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdMain.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle68
        Me.grdMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMain.AutoTabInReadOnlyCell = False
        Me.grdMain.ChangeCellOnRightClick = False
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle69.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle69.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle69.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle69.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle69.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMain.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle69
        Me.grdMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMain.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.General
        DataGridViewCellStyle70.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle70.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle70.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle70.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle70.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle70.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMain.DefaultCellStyle = DataGridViewCellStyle70
        Me.grdMain.Editable = False
        Me.grdMain.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdMain.FileSaveLocation = ""
        Me.grdMain.GlobalGLDSYSDistrict = Nothing
        Me.grdMain.GridBold = False
        Me.grdMain.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMain.GrowingCombo = False
        Me.grdMain.HeaderBold = False
        Me.grdMain.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMain.ImportAllowFixedLengthFile = False
        Me.grdMain.ImportAppendData = True
        Me.grdMain.ImportBypassRowsWithDuplicateData = False
        Me.grdMain.ImportColumns = 0
        Me.grdMain.ImportFileLocation = Nothing
        Me.grdMain.ImportFixedLengthFileFilter = ""
        Me.grdMain.ImportFixedLengthFileFilterCol = -1
        Me.grdMain.ImportMaximumRows = 10000
        Me.grdMain.ImportProcessEveryAcctLine = False
        Me.grdMain.ImportRemoveHeader = True
        Me.grdMain.ImportReturnFixedLengthFileRow = False
        Me.grdMain.InterceptTabs = True
        Me.grdMain.JustCalculateNoOfPages = False
        Me.grdMain.Location = New System.Drawing.Point(6, 139)
        Me.grdMain.Name = "grdMain"
        Me.grdMain.Persistence = False
        Me.grdMain.PresetNewAccountClassColumnWithWildCards = False
        Me.grdMain.ProcessBackTabKeyPressed = False
        DataGridViewCellStyle71.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle71.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle71.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle71.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle71.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle71.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMain.RowHeadersDefaultCellStyle = DataGridViewCellStyle71
        Me.grdMain.RowHeight = 22
        Me.grdMain.Size = New System.Drawing.Size(986, 417)
        Me.grdMain.SmartCombo = False
        Me.grdMain.TabIndex = 6
        Me.grdMain.WordWrap = True
        'ss2
        Me.ss2.Location = New System.Drawing.Point(0, 677)
        Me.ss2.Name = "ss2"
        Me.ss2.Size = New System.Drawing.Size(1016, 22)
        Me.ss2.TabIndex = 47
        Me.ss2.Text = "StatusStrip1"
        'tsbUseEmpResult
        Me.tsbUseEmpResult.Image = CType(resources.GetObject("tsbUseEmpResult.Image"), System.Drawing.Image)
        Me.tsbUseEmpResult.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUseEmpResult.Name = "tsbUseEmpResult"
        Me.tsbUseEmpResult.Size = New System.Drawing.Size(149, 28)
        Me.tsbUseEmpResult.Text = "Use Employee Results"
        'frmOP12
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 699)
        Me.Controls.Add(Me.ssStatus)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.ss2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.mnuMain)
        Me.Name = "frmOP12"
        Me.Text = "frmOP12"
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ssStatus.ResumeLayout(False)
        Me.ssStatus.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
