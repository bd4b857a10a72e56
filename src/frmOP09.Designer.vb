' frmOP09's designer part (was missing): creates and lays out the controls that frmOP09.vb declares.
Partial Class frmOP09
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSaveAndReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveAndStay = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGridOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSaveAndReturn = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveAndStay = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.tsbGridOutput = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbFirst = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tsbNext = New System.Windows.Forms.ToolStripButton()
        Me.tsbLast = New System.Windows.Forms.ToolStripButton()
        Me.ssStatus = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslAudit = New System.Windows.Forms.ToolStripStatusLabel()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.TeltanorLabel15 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboNameFlag = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtLastName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFirstName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtMiddleName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtSuffix = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel16 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboAddressFlag = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel13 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtAddres1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtAddres2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel12 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtCity = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel11 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboState = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel10 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtZIP = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFAProvince = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFAPostalCode = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel31 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboCountry = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel32 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtCountryName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.chkOverrideSSN = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.TeltanorLabel8 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtACASSN = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel14 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboFormFlag = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel30 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboPolicyType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel9 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtPlanStart = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.chkHoldFlag = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.TeltanorLabel17 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtPrintStatus = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.btnReprint = New System.Windows.Forms.Button()
        Me.btnCI = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TeltanorLabel18 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFlag1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel19 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtDate1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel20 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFormID1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel23 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFlag2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel22 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtDate2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel21 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFormID2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel26 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFlag3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel25 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtDate3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel24 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFormID3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel29 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFlag4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel28 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtDate4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel27 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFormID4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TeltanorLabel33 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtSubNum = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel34 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtReceiptID1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel36 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtReceiptID2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel35 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtRecordID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel37 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtIRSTransStatus = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.btnXLMEdit = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdMain = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.msMain.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.ssStatus.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(1031, 24)
        Me.msMain.TabIndex = 0
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowStatus, Me.ToolStripSeparator2, Me.tsmExit})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Text = "&File"
        Me.tsmShowStatus.Name = "tsmShowStatus"
        Me.tsmShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmShowStatus.Text = "Show &status"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmExit.Text = "C&lose"
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator7, Me.tsmSaveAndReturn, Me.tsmSaveAndStay, Me.tsmDelete, Me.ToolStripSeparator4, Me.tsmPrintScreen, Me.tsmGridOutput, Me.ToolStripSeparator3, Me.tsmFirst, Me.tsmPrevious, Me.tsmNext, Me.tsmLast})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Text = "&Options"
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.tsmSaveAndReturn.Name = "tsmSaveAndReturn"
        Me.tsmSaveAndReturn.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.tsmSaveAndReturn.Text = "Save and Return"
        Me.tsmSaveAndStay.Name = "tsmSaveAndStay"
        Me.tsmSaveAndStay.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmSaveAndStay.Text = "Save and Stay"
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.tsmDelete.Text = "Delete Record"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Text = "Print s&creen"
        Me.tsmGridOutput.Name = "tsmGridOutput"
        Me.tsmGridOutput.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmGridOutput.Text = "&Grid Output"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.tsmFirst.Name = "tsmFirst"
        Me.tsmFirst.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.tsmFirst.Text = "First record"
        Me.tsmPrevious.Name = "tsmPrevious"
        Me.tsmPrevious.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmPrevious.Text = "Previous record"
        Me.tsmNext.Name = "tsmNext"
        Me.tsmNext.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.tsmNext.Text = "Next record"
        Me.tsmLast.Name = "tsmLast"
        Me.tsmLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmLast.Text = "Last record"
        '
        'tsMain (images and tool tips are set in SetupToolbarAndMenus)
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbExit, Me.ToolStripSeparator1, Me.tsbSaveAndReturn, Me.tsbSaveAndStay, Me.tsbDelete, Me.ToolStripSeparator9, Me.tsbPrintScreen, Me.tsbGridOutput, Me.ToolStripSeparator11, Me.tsbFirst, Me.tsbPrevious, Me.tsbNext, Me.tsbLast})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(1031, 31)
        Me.tsMain.TabIndex = 1
        Me.tsbExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.ToolTipText = "Close this form [F12]"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.tsbSaveAndReturn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveAndReturn.Name = "tsbSaveAndReturn"
        Me.tsbSaveAndStay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveAndStay.Name = "tsbSaveAndStay"
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelete.Name = "tsbDelete"
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbGridOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridOutput.Name = "tsbGridOutput"
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.tsbFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFirst.Name = "tsbFirst"
        Me.tsbPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrevious.Name = "tsbPrevious"
        Me.tsbNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNext.Name = "tsbNext"
        Me.tsbLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLast.Name = "tsbLast"
        '
        'ssStatus
        '
        Me.ssStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.ssStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslAudit})
        Me.ssStatus.Location = New System.Drawing.Point(0, 55)
        Me.ssStatus.Name = "ssStatus"
        Me.ssStatus.Size = New System.Drawing.Size(1031, 22)
        Me.ssStatus.TabIndex = 2
        Me.tslStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslAudit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tslAudit.ForeColor = System.Drawing.Color.Blue
        Me.tslAudit.IsLink = True
        Me.tslAudit.Name = "tslAudit"
        Me.tslAudit.Text = "Audit Info"
        '
        'grp1: name, address, SSN, form flags, print status
        '
        Me.grp1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp1.Controls.Add(Me.TeltanorLabel15)
        Me.grp1.Controls.Add(Me.cboNameFlag)
        Me.grp1.Controls.Add(Me.TeltanorLabel2)
        Me.grp1.Controls.Add(Me.txtLastName)
        Me.grp1.Controls.Add(Me.TeltanorLabel3)
        Me.grp1.Controls.Add(Me.txtFirstName)
        Me.grp1.Controls.Add(Me.TeltanorLabel4)
        Me.grp1.Controls.Add(Me.txtMiddleName)
        Me.grp1.Controls.Add(Me.TeltanorLabel5)
        Me.grp1.Controls.Add(Me.txtSuffix)
        Me.grp1.Controls.Add(Me.TeltanorLabel16)
        Me.grp1.Controls.Add(Me.cboAddressFlag)
        Me.grp1.Controls.Add(Me.TeltanorLabel13)
        Me.grp1.Controls.Add(Me.txtAddres1)
        Me.grp1.Controls.Add(Me.TeltanorLabel1)
        Me.grp1.Controls.Add(Me.txtAddres2)
        Me.grp1.Controls.Add(Me.TeltanorLabel12)
        Me.grp1.Controls.Add(Me.txtCity)
        Me.grp1.Controls.Add(Me.TeltanorLabel11)
        Me.grp1.Controls.Add(Me.cboState)
        Me.grp1.Controls.Add(Me.TeltanorLabel10)
        Me.grp1.Controls.Add(Me.txtZIP)
        Me.grp1.Controls.Add(Me.TeltanorLabel7)
        Me.grp1.Controls.Add(Me.txtFAProvince)
        Me.grp1.Controls.Add(Me.TeltanorLabel6)
        Me.grp1.Controls.Add(Me.txtFAPostalCode)
        Me.grp1.Controls.Add(Me.TeltanorLabel31)
        Me.grp1.Controls.Add(Me.cboCountry)
        Me.grp1.Controls.Add(Me.TeltanorLabel32)
        Me.grp1.Controls.Add(Me.txtCountryName)
        Me.grp1.Controls.Add(Me.chkOverrideSSN)
        Me.grp1.Controls.Add(Me.TeltanorLabel8)
        Me.grp1.Controls.Add(Me.txtACASSN)
        Me.grp1.Controls.Add(Me.TeltanorLabel14)
        Me.grp1.Controls.Add(Me.cboFormFlag)
        Me.grp1.Controls.Add(Me.TeltanorLabel30)
        Me.grp1.Controls.Add(Me.cboPolicyType)
        Me.grp1.Controls.Add(Me.TeltanorLabel9)
        Me.grp1.Controls.Add(Me.txtPlanStart)
        Me.grp1.Controls.Add(Me.chkHoldFlag)
        Me.grp1.Controls.Add(Me.TeltanorLabel17)
        Me.grp1.Controls.Add(Me.txtPrintStatus)
        Me.grp1.Controls.Add(Me.btnReprint)
        Me.grp1.Controls.Add(Me.btnCI)
        Me.grp1.Location = New System.Drawing.Point(12, 80)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(1007, 200)
        Me.grp1.TabIndex = 3
        Me.grp1.TabStop = False
        Me.grp1.Text = "1095-C"
        '
        'Row 1: name flag and override name
        '
        Me.TeltanorLabel15.AutoSize = True
        Me.TeltanorLabel15.Location = New System.Drawing.Point(15, 16)
        Me.TeltanorLabel15.Name = "TeltanorLabel15"
        Me.TeltanorLabel15.Text = "Name Flag"
        Me.cboNameFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNameFlag.Location = New System.Drawing.Point(15, 30)
        Me.cboNameFlag.Name = "cboNameFlag"
        Me.cboNameFlag.Size = New System.Drawing.Size(200, 21)
        Me.cboNameFlag.TabIndex = 0
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.Location = New System.Drawing.Point(230, 16)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.Text = "Last Name"
        Me.txtLastName.Location = New System.Drawing.Point(230, 30)
        Me.txtLastName.MaxLength = 36
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(170, 21)
        Me.txtLastName.TabIndex = 1
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.Location = New System.Drawing.Point(410, 16)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.Text = "First Name"
        Me.txtFirstName.Location = New System.Drawing.Point(410, 30)
        Me.txtFirstName.MaxLength = 36
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(170, 21)
        Me.txtFirstName.TabIndex = 2
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.Location = New System.Drawing.Point(590, 16)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.Text = "Middle Name"
        Me.txtMiddleName.Location = New System.Drawing.Point(590, 30)
        Me.txtMiddleName.MaxLength = 36
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.Size = New System.Drawing.Size(170, 21)
        Me.txtMiddleName.TabIndex = 3
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.Location = New System.Drawing.Point(770, 16)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.Text = "Suffix"
        Me.txtSuffix.Location = New System.Drawing.Point(770, 30)
        Me.txtSuffix.MaxLength = 20
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(90, 21)
        Me.txtSuffix.TabIndex = 4
        '
        'Row 2: address flag and address lines
        '
        Me.TeltanorLabel16.AutoSize = True
        Me.TeltanorLabel16.Location = New System.Drawing.Point(15, 52)
        Me.TeltanorLabel16.Name = "TeltanorLabel16"
        Me.TeltanorLabel16.Text = "Address Flag"
        Me.cboAddressFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddressFlag.Location = New System.Drawing.Point(15, 66)
        Me.cboAddressFlag.Name = "cboAddressFlag"
        Me.cboAddressFlag.Size = New System.Drawing.Size(200, 21)
        Me.cboAddressFlag.TabIndex = 5
        Me.TeltanorLabel13.AutoSize = True
        Me.TeltanorLabel13.Location = New System.Drawing.Point(230, 52)
        Me.TeltanorLabel13.Name = "TeltanorLabel13"
        Me.TeltanorLabel13.Text = "Address1"
        Me.txtAddres1.Location = New System.Drawing.Point(230, 66)
        Me.txtAddres1.MaxLength = 36
        Me.txtAddres1.Name = "txtAddres1"
        Me.txtAddres1.Size = New System.Drawing.Size(260, 21)
        Me.txtAddres1.TabIndex = 6
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.Location = New System.Drawing.Point(500, 52)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.Text = "Address2"
        Me.txtAddres2.Location = New System.Drawing.Point(500, 66)
        Me.txtAddres2.MaxLength = 36
        Me.txtAddres2.Name = "txtAddres2"
        Me.txtAddres2.Size = New System.Drawing.Size(260, 21)
        Me.txtAddres2.TabIndex = 7
        '
        'Row 3: city, US state and ZIP, foreign province and postal code
        '
        Me.TeltanorLabel12.AutoSize = True
        Me.TeltanorLabel12.Location = New System.Drawing.Point(230, 88)
        Me.TeltanorLabel12.Name = "TeltanorLabel12"
        Me.TeltanorLabel12.Text = "City"
        Me.txtCity.Location = New System.Drawing.Point(230, 102)
        Me.txtCity.MaxLength = 22
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(170, 21)
        Me.txtCity.TabIndex = 8
        Me.TeltanorLabel11.AutoSize = True
        Me.TeltanorLabel11.Location = New System.Drawing.Point(410, 88)
        Me.TeltanorLabel11.Name = "TeltanorLabel11"
        Me.TeltanorLabel11.Text = "State"
        Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboState.Location = New System.Drawing.Point(410, 102)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(55, 21)
        Me.cboState.TabIndex = 9
        Me.TeltanorLabel10.AutoSize = True
        Me.TeltanorLabel10.Location = New System.Drawing.Point(475, 88)
        Me.TeltanorLabel10.Name = "TeltanorLabel10"
        Me.TeltanorLabel10.Text = "ZIP"
        Me.txtZIP.Location = New System.Drawing.Point(475, 102)
        Me.txtZIP.MaxLength = 10
        Me.txtZIP.Name = "txtZIP"
        Me.txtZIP.Size = New System.Drawing.Size(80, 21)
        Me.txtZIP.TabIndex = 10
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.Location = New System.Drawing.Point(565, 88)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.Text = "FA Province"
        Me.txtFAProvince.Location = New System.Drawing.Point(565, 102)
        Me.txtFAProvince.MaxLength = 36
        Me.txtFAProvince.Name = "txtFAProvince"
        Me.txtFAProvince.Size = New System.Drawing.Size(170, 21)
        Me.txtFAProvince.TabIndex = 11
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.Location = New System.Drawing.Point(745, 88)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.Text = "FA Postal Code"
        Me.txtFAPostalCode.Location = New System.Drawing.Point(745, 102)
        Me.txtFAPostalCode.MaxLength = 30
        Me.txtFAPostalCode.Name = "txtFAPostalCode"
        Me.txtFAPostalCode.Size = New System.Drawing.Size(115, 21)
        Me.txtFAPostalCode.TabIndex = 12
        '
        'Row 4: foreign country, print status and reprint; hold and covered individuals on the left
        '
        Me.TeltanorLabel31.AutoSize = True
        Me.TeltanorLabel31.Location = New System.Drawing.Point(230, 124)
        Me.TeltanorLabel31.Name = "TeltanorLabel31"
        Me.TeltanorLabel31.Text = "FA Country"
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Location = New System.Drawing.Point(230, 138)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(170, 21)
        Me.cboCountry.TabIndex = 13
        Me.TeltanorLabel32.AutoSize = True
        Me.TeltanorLabel32.Location = New System.Drawing.Point(410, 124)
        Me.TeltanorLabel32.Name = "TeltanorLabel32"
        Me.TeltanorLabel32.Text = "FA Country Name"
        Me.txtCountryName.Location = New System.Drawing.Point(410, 138)
        Me.txtCountryName.MaxLength = 30
        Me.txtCountryName.Name = "txtCountryName"
        Me.txtCountryName.Size = New System.Drawing.Size(220, 21)
        Me.txtCountryName.TabIndex = 14
        '
        'Row 5: SSN override, form flag, policy type, plan start
        '
        Me.chkOverrideSSN.AutoSize = True
        Me.chkOverrideSSN.Location = New System.Drawing.Point(15, 176)
        Me.chkOverrideSSN.Name = "chkOverrideSSN"
        Me.chkOverrideSSN.TabIndex = 15
        Me.chkOverrideSSN.Text = "Override 'MA' SSN"
        Me.TeltanorLabel8.AutoSize = True
        Me.TeltanorLabel8.Location = New System.Drawing.Point(230, 160)
        Me.TeltanorLabel8.Name = "TeltanorLabel8"
        Me.TeltanorLabel8.Text = "SSN"
        Me.txtACASSN.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtACASSN.Location = New System.Drawing.Point(230, 174)
        Me.txtACASSN.MaxLength = 9
        Me.txtACASSN.Name = "txtACASSN"
        Me.txtACASSN.Size = New System.Drawing.Size(90, 21)
        Me.txtACASSN.TabIndex = 16
        Me.TeltanorLabel14.AutoSize = True
        Me.TeltanorLabel14.Location = New System.Drawing.Point(330, 160)
        Me.TeltanorLabel14.Name = "TeltanorLabel14"
        Me.TeltanorLabel14.Text = "Form Flag"
        Me.cboFormFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormFlag.Location = New System.Drawing.Point(330, 174)
        Me.cboFormFlag.Name = "cboFormFlag"
        Me.cboFormFlag.Size = New System.Drawing.Size(210, 21)
        Me.cboFormFlag.TabIndex = 17
        Me.TeltanorLabel30.AutoSize = True
        Me.TeltanorLabel30.Location = New System.Drawing.Point(550, 160)
        Me.TeltanorLabel30.Name = "TeltanorLabel30"
        Me.TeltanorLabel30.Text = "Policy Type"
        Me.cboPolicyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPolicyType.Location = New System.Drawing.Point(550, 174)
        Me.cboPolicyType.Name = "cboPolicyType"
        Me.cboPolicyType.Size = New System.Drawing.Size(210, 21)
        Me.cboPolicyType.TabIndex = 18
        Me.TeltanorLabel9.AutoSize = True
        Me.TeltanorLabel9.Location = New System.Drawing.Point(770, 160)
        Me.TeltanorLabel9.Name = "TeltanorLabel9"
        Me.TeltanorLabel9.Text = "Plan Start"
        Me.txtPlanStart.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtPlanStart.Location = New System.Drawing.Point(770, 174)
        Me.txtPlanStart.MaxLength = 2
        Me.txtPlanStart.Name = "txtPlanStart"
        Me.txtPlanStart.Size = New System.Drawing.Size(40, 21)
        Me.txtPlanStart.TabIndex = 19
        '
        'Hold, print status and reprint, covered individuals
        '
        Me.chkHoldFlag.AutoSize = True
        Me.chkHoldFlag.Location = New System.Drawing.Point(15, 104)
        Me.chkHoldFlag.Name = "chkHoldFlag"
        Me.chkHoldFlag.TabIndex = 20
        Me.chkHoldFlag.Text = "Hold"
        Me.TeltanorLabel17.AutoSize = True
        Me.TeltanorLabel17.Location = New System.Drawing.Point(640, 124)
        Me.TeltanorLabel17.Name = "TeltanorLabel17"
        Me.TeltanorLabel17.Text = "Print Status"
        Me.txtPrintStatus.Editable = False
        Me.txtPrintStatus.Location = New System.Drawing.Point(640, 138)
        Me.txtPrintStatus.Name = "txtPrintStatus"
        Me.txtPrintStatus.Size = New System.Drawing.Size(110, 21)
        Me.txtPrintStatus.TabStop = False
        Me.btnReprint.Location = New System.Drawing.Point(760, 136)
        Me.btnReprint.Name = "btnReprint"
        Me.btnReprint.Size = New System.Drawing.Size(100, 23)
        Me.btnReprint.TabIndex = 21
        Me.btnReprint.Text = "Enable Reprint"
        Me.btnReprint.UseVisualStyleBackColor = True
        Me.btnCI.Location = New System.Drawing.Point(15, 136)
        Me.btnCI.Name = "btnCI"
        Me.btnCI.Size = New System.Drawing.Size(200, 23)
        Me.btnCI.TabIndex = 22
        Me.btnCI.Text = "Covered Individuals (CI)"
        Me.btnCI.UseVisualStyleBackColor = True
        '
        'GroupBox2: the four processing history slots (read only)
        '
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel18)
        Me.GroupBox2.Controls.Add(Me.txtFlag1)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel19)
        Me.GroupBox2.Controls.Add(Me.txtDate1)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel20)
        Me.GroupBox2.Controls.Add(Me.txtFormID1)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel23)
        Me.GroupBox2.Controls.Add(Me.txtFlag2)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel22)
        Me.GroupBox2.Controls.Add(Me.txtDate2)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel21)
        Me.GroupBox2.Controls.Add(Me.txtFormID2)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel26)
        Me.GroupBox2.Controls.Add(Me.txtFlag3)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel25)
        Me.GroupBox2.Controls.Add(Me.txtDate3)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel24)
        Me.GroupBox2.Controls.Add(Me.txtFormID3)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel29)
        Me.GroupBox2.Controls.Add(Me.txtFlag4)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel28)
        Me.GroupBox2.Controls.Add(Me.txtDate4)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel27)
        Me.GroupBox2.Controls.Add(Me.txtFormID4)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 284)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 112)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Processing"
        SetHistoryRow(Me.TeltanorLabel18, Me.txtFlag1, Me.TeltanorLabel19, Me.txtDate1, Me.TeltanorLabel20, Me.txtFormID1, 18)
        SetHistoryRow(Me.TeltanorLabel23, Me.txtFlag2, Me.TeltanorLabel22, Me.txtDate2, Me.TeltanorLabel21, Me.txtFormID2, 40)
        SetHistoryRow(Me.TeltanorLabel26, Me.txtFlag3, Me.TeltanorLabel25, Me.txtDate3, Me.TeltanorLabel24, Me.txtFormID3, 62)
        SetHistoryRow(Me.TeltanorLabel29, Me.txtFlag4, Me.TeltanorLabel28, Me.txtDate4, Me.TeltanorLabel27, Me.txtFormID4, 84)
        '
        'GroupBox3: IRS transmission (read only here, changed through the Edit button)
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.TeltanorLabel33)
        Me.GroupBox3.Controls.Add(Me.txtSubNum)
        Me.GroupBox3.Controls.Add(Me.TeltanorLabel34)
        Me.GroupBox3.Controls.Add(Me.txtReceiptID1)
        Me.GroupBox3.Controls.Add(Me.TeltanorLabel36)
        Me.GroupBox3.Controls.Add(Me.txtReceiptID2)
        Me.GroupBox3.Controls.Add(Me.TeltanorLabel35)
        Me.GroupBox3.Controls.Add(Me.txtRecordID)
        Me.GroupBox3.Controls.Add(Me.TeltanorLabel37)
        Me.GroupBox3.Controls.Add(Me.txtIRSTransStatus)
        Me.GroupBox3.Controls.Add(Me.btnXLMEdit)
        Me.GroupBox3.Location = New System.Drawing.Point(370, 284)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(649, 112)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "1095-C Transmission"
        SetReadOnlyField(Me.TeltanorLabel33, "Submission ID", Me.txtSubNum, 10, 20, 100, 30)
        SetReadOnlyField(Me.TeltanorLabel34, "Receipt ID", Me.txtReceiptID1, 10, 44, 100, 30)
        SetReadOnlyField(Me.TeltanorLabel36, "-", Me.txtReceiptID2, 134, 44, 146, 80)
        SetReadOnlyField(Me.TeltanorLabel35, "Record ID", Me.txtRecordID, 10, 68, 100, 60)
        SetReadOnlyField(Me.TeltanorLabel37, "IRS Status", Me.txtIRSTransStatus, 240, 20, 310, 180)
        Me.btnXLMEdit.Location = New System.Drawing.Point(416, 64)
        Me.btnXLMEdit.Name = "btnXLMEdit"
        Me.btnXLMEdit.Size = New System.Drawing.Size(74, 23)
        Me.btnXLMEdit.TabIndex = 0
        Me.btnXLMEdit.Text = "Edit"
        Me.btnXLMEdit.UseVisualStyleBackColor = True
        '
        'GroupBox1: the monthly grid (columns are added in FormatMainGrid); the status strip manager docks two strips below it
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.grdMain)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 400)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1007, 239)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Monthly"
        Me.grdMain.AllowUserToAddRows = False
        Me.grdMain.AllowUserToDeleteRows = False
        Me.grdMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMain.Name = "grdMain"
        Me.grdMain.TabIndex = 0
        '
        'frmOP09
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1031, 687)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.ssStatus)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.msMain)
        Me.MainMenuStrip = Me.msMain
        Me.Name = "frmOP09"
        Me.Text = "frmOP09"
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ssStatus.ResumeLayout(False)
        Me.ssStatus.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' One processing history row at height y: flag, date and form ID, each a read-only box after
    ''' its label.
    ''' </summary>
    Private Sub SetHistoryRow(lblFlag As TELTANORSystem.GUI.Controls.TELTANORLabel, txtFlag As TELTANORSystem.GUI.Controls.TELTANORTextBox,
                              lblDate As TELTANORSystem.GUI.Controls.TELTANORLabel, txtDate As TELTANORSystem.GUI.Controls.TELTANORTextBox,
                              lblFormID As TELTANORSystem.GUI.Controls.TELTANORLabel, txtFormID As TELTANORSystem.GUI.Controls.TELTANORTextBox, y As Integer)
        SetReadOnlyField(lblFlag, "Flag", txtFlag, 10, y, 45, 25)
        SetReadOnlyField(lblDate, "Date", txtDate, 80, y, 115, 80)
        SetReadOnlyField(lblFormID, "Form ID", txtFormID, 205, y, 260, 80)
    End Sub

    ''' <summary>
    ''' A label at (labelX, y) and a read-only text box of the given width at (boxX, y - 3).
    ''' </summary>
    Private Sub SetReadOnlyField(lbl As TELTANORSystem.GUI.Controls.TELTANORLabel, caption As String, txt As TELTANORSystem.GUI.Controls.TELTANORTextBox,
                                 labelX As Integer, y As Integer, boxX As Integer, boxWidth As Integer)
        lbl.AutoSize = True
        lbl.Location = New System.Drawing.Point(labelX, y)
        lbl.Text = caption
        txt.Editable = False
        txt.TabStop = False
        txt.Location = New System.Drawing.Point(boxX, y - 3)
        txt.Size = New System.Drawing.Size(boxWidth, 21)
    End Sub

End Class
