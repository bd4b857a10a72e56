Partial Class frmOP06
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOP06))
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSaveAndReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveAndStay = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSaveAndStay = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveAndReturn = New System.Windows.Forms.ToolStripButton()
        Me.tslAudit = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssStatus = New System.Windows.Forms.StatusStrip()
        Me.tsbExit = New System.Windows.Forms.ToolStripButton()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.btnAllDistricts = New System.Windows.Forms.Button()
        Me.cboLockLevel = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.mskPhone = New System.Windows.Forms.MaskedTextBox()
        Me.cboPrintForm = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.txtPhoneExt = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.cboPlanDefault = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.txtPlanStart = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtACAEIN = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtLastName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.cboState = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.txtFirstName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtMiddleName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtAddres2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtSuffix = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtZIP = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtCity = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtAddres1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel8 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel19 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel13 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel17 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel9 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel18 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel10 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel11 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel12 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel16 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel15 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtTitle = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.dtpSigDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2()
        Me.TeltanorLabel14 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtPin = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel22 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chk98Percent = New System.Windows.Forms.CheckBox()
        Me.chkSection4980H = New System.Windows.Forms.CheckBox()
        Me.chkQulfOffMethodTR = New System.Windows.Forms.CheckBox()
        Me.chkQualOffMethod = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboPolicyDefault = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel31 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboPolicyType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel30 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btn1094CXLMEdit = New System.Windows.Forms.Button()
        Me.lbl1094COption = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblLast1094C = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblAuth1094C = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btn1094BXLMEdit = New System.Windows.Forms.Button()
        Me.lbl1094BOption = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblLast1094B = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.ssStatus.SuspendLayout
        Me.grp1.SuspendLayout
        Me.tsMain.SuspendLayout
        Me.msMain.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.GroupBox4.SuspendLayout
        Me.GroupBox5.SuspendLayout
        Me.SuspendLayout
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator7, Me.tsmSaveAndReturn, Me.tsmSaveAndStay, Me.tsmDelete, Me.ToolStripSeparator4, Me.tsmPrintScreen})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(61, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(175, 6)
        '
        'tsmSaveAndReturn
        '
        Me.tsmSaveAndReturn.Name = "tsmSaveAndReturn"
        Me.tsmSaveAndReturn.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.tsmSaveAndReturn.Size = New System.Drawing.Size(178, 22)
        Me.tsmSaveAndReturn.Text = "Save and Return"
        '
        'tsmSaveAndStay
        '
        Me.tsmSaveAndStay.Name = "tsmSaveAndStay"
        Me.tsmSaveAndStay.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmSaveAndStay.Size = New System.Drawing.Size(178, 22)
        Me.tsmSaveAndStay.Text = "Save and Stay"
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.tsmDelete.Size = New System.Drawing.Size(178, 22)
        Me.tsmDelete.Text = "Delete Record"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(175, 6)
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(178, 22)
        Me.tsmPrintScreen.Text = "Print s&creen"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 31)
        '
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Image = CType(resources.GetObject("tsbPrintScreen.Image"),System.Drawing.Image)
        Me.tsbPrintScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Size = New System.Drawing.Size(28, 28)
        '
        'tsbDelete
        '
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelete.Image = CType(resources.GetObject("tsbDelete.Image"),System.Drawing.Image)
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(28, 28)
        Me.tsbDelete.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbSaveAndStay
        '
        Me.tsbSaveAndStay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveAndStay.Image = CType(resources.GetObject("tsbSaveAndStay.Image"),System.Drawing.Image)
        Me.tsbSaveAndStay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveAndStay.Name = "tsbSaveAndStay"
        Me.tsbSaveAndStay.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveAndStay.Text = "ToolStripButton1"
        '
        'tsbSaveAndReturn
        '
        Me.tsbSaveAndReturn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveAndReturn.Image = CType(resources.GetObject("tsbSaveAndReturn.Image"),System.Drawing.Image)
        Me.tsbSaveAndReturn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveAndReturn.Name = "tsbSaveAndReturn"
        Me.tsbSaveAndReturn.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveAndReturn.Text = "ToolStripButton1"
        '
        'tslAudit
        '
        Me.tslAudit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tslAudit.ForeColor = System.Drawing.Color.Blue
        Me.tslAudit.Image = CType(resources.GetObject("tslAudit.Image"),System.Drawing.Image)
        Me.tslAudit.IsLink = true
        Me.tslAudit.Name = "tslAudit"
        Me.tslAudit.Size = New System.Drawing.Size(79, 17)
        Me.tslAudit.Text = "Audit Info"
        '
        'tslStatus
        '
        Me.tslStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(765, 17)
        Me.tslStatus.Spring = true
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ssStatus
        '
        Me.ssStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.ssStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslAudit})
        Me.ssStatus.Location = New System.Drawing.Point(0, 55)
        Me.ssStatus.Name = "ssStatus"
        Me.ssStatus.Size = New System.Drawing.Size(859, 22)
        Me.ssStatus.TabIndex = 26
        Me.ssStatus.Text = "StatusStrip1"
        '
        'tsbExit
        '
        Me.tsbExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExit.Image = CType(resources.GetObject("tsbExit.Image"),System.Drawing.Image)
        Me.tsbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.Size = New System.Drawing.Size(28, 28)
        Me.tsbExit.ToolTipText = "Close this form [F12]"
        '
        'grp1
        '
        Me.grp1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.grp1.Controls.Add(Me.btnAllDistricts)
        Me.grp1.Controls.Add(Me.cboLockLevel)
        Me.grp1.Controls.Add(Me.mskPhone)
        Me.grp1.Controls.Add(Me.cboPrintForm)
        Me.grp1.Controls.Add(Me.txtPhoneExt)
        Me.grp1.Controls.Add(Me.cboPlanDefault)
        Me.grp1.Controls.Add(Me.txtPlanStart)
        Me.grp1.Controls.Add(Me.txtACAEIN)
        Me.grp1.Controls.Add(Me.txtName)
        Me.grp1.Controls.Add(Me.txtLastName)
        Me.grp1.Controls.Add(Me.cboState)
        Me.grp1.Controls.Add(Me.txtFirstName)
        Me.grp1.Controls.Add(Me.txtMiddleName)
        Me.grp1.Controls.Add(Me.txtAddres2)
        Me.grp1.Controls.Add(Me.txtSuffix)
        Me.grp1.Controls.Add(Me.txtZIP)
        Me.grp1.Controls.Add(Me.txtCity)
        Me.grp1.Controls.Add(Me.txtAddres1)
        Me.grp1.Controls.Add(Me.TeltanorLabel6)
        Me.grp1.Controls.Add(Me.TeltanorLabel8)
        Me.grp1.Controls.Add(Me.TeltanorLabel19)
        Me.grp1.Controls.Add(Me.TeltanorLabel13)
        Me.grp1.Controls.Add(Me.TeltanorLabel17)
        Me.grp1.Controls.Add(Me.TeltanorLabel9)
        Me.grp1.Controls.Add(Me.TeltanorLabel1)
        Me.grp1.Controls.Add(Me.TeltanorLabel18)
        Me.grp1.Controls.Add(Me.TeltanorLabel10)
        Me.grp1.Controls.Add(Me.TeltanorLabel11)
        Me.grp1.Controls.Add(Me.TeltanorLabel12)
        Me.grp1.Controls.Add(Me.TeltanorLabel2)
        Me.grp1.Controls.Add(Me.TeltanorLabel3)
        Me.grp1.Controls.Add(Me.TeltanorLabel4)
        Me.grp1.Controls.Add(Me.TeltanorLabel5)
        Me.grp1.Controls.Add(Me.TeltanorLabel16)
        Me.grp1.Controls.Add(Me.TeltanorLabel15)
        Me.grp1.Location = New System.Drawing.Point(22, 100)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(815, 267)
        Me.grp1.TabIndex = 25
        Me.grp1.TabStop = false
        Me.grp1.Text = "ACA"
        '
        'btnAllDistricts
        '
        Me.btnAllDistricts.Location = New System.Drawing.Point(661, 32)
        Me.btnAllDistricts.Name = "btnAllDistricts"
        Me.btnAllDistricts.Size = New System.Drawing.Size(105, 23)
        Me.btnAllDistricts.TabIndex = 58
        Me.btnAllDistricts.Text = "All Districts"
        Me.btnAllDistricts.UseVisualStyleBackColor = true
        '
        'cboLockLevel
        '
        Me.cboLockLevel.AssociateLabel = Nothing
        Me.cboLockLevel.AssociateLabelAutoSize = false
        Me.cboLockLevel.AssociateLabelHighlightOnFocus = false
        Me.cboLockLevel.AssociateLabelPadding = 0
        Me.cboLockLevel.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.cboLockLevel.AssociateLabelText = Nothing
        Me.cboLockLevel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLockLevel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLockLevel.BackColor = System.Drawing.Color.White
        Me.cboLockLevel.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboLockLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLockLevel.Editable = true
        Me.cboLockLevel.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboLockLevel.FormattingEnabled = true
        Me.cboLockLevel.GrowOnGotFocus = false
        Me.cboLockLevel.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboLockLevel.HasAssociateLabel = false
        Me.cboLockLevel.IsMasterFile = false
        Me.cboLockLevel.Location = New System.Drawing.Point(416, 74)
        Me.cboLockLevel.Name = "cboLockLevel"
        Me.cboLockLevel.Size = New System.Drawing.Size(147, 23)
        Me.cboLockLevel.TabIndex = 7
        '
        'mskPhone
        '
        Me.mskPhone.AllowPromptAsInput = false
        Me.mskPhone.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.mskPhone.HidePromptOnLeave = true
        Me.mskPhone.Location = New System.Drawing.Point(51, 234)
        Me.mskPhone.Mask = "(000) 000-0000"
        Me.mskPhone.Name = "mskPhone"
        Me.mskPhone.RejectInputOnFirstFailure = true
        Me.mskPhone.ResetOnPrompt = false
        Me.mskPhone.ResetOnSpace = false
        Me.mskPhone.Size = New System.Drawing.Size(104, 21)
        Me.mskPhone.TabIndex = 15
        '
        'cboPrintForm
        '
        Me.cboPrintForm.AssociateLabel = Nothing
        Me.cboPrintForm.AssociateLabelAutoSize = false
        Me.cboPrintForm.AssociateLabelHighlightOnFocus = false
        Me.cboPrintForm.AssociateLabelPadding = 0
        Me.cboPrintForm.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.cboPrintForm.AssociateLabelText = Nothing
        Me.cboPrintForm.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboPrintForm.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPrintForm.BackColor = System.Drawing.Color.White
        Me.cboPrintForm.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboPrintForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintForm.Editable = true
        Me.cboPrintForm.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboPrintForm.FormattingEnabled = true
        Me.cboPrintForm.GrowOnGotFocus = false
        Me.cboPrintForm.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboPrintForm.HasAssociateLabel = false
        Me.cboPrintForm.IsMasterFile = false
        Me.cboPrintForm.Location = New System.Drawing.Point(416, 154)
        Me.cboPrintForm.Name = "cboPrintForm"
        Me.cboPrintForm.Size = New System.Drawing.Size(203, 23)
        Me.cboPrintForm.TabIndex = 10
        '
        'txtPhoneExt
        '
        Me.txtPhoneExt.AllowNegativeNumbers = false
        Me.txtPhoneExt.AssociateLabel = Nothing
        Me.txtPhoneExt.AssociateLabelAutoSize = false
        Me.txtPhoneExt.AssociateLabelHighlightOnFocus = false
        Me.txtPhoneExt.AssociateLabelPadding = 0
        Me.txtPhoneExt.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtPhoneExt.AssociateLabelText = Nothing
        Me.txtPhoneExt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtPhoneExt.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtPhoneExt.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtPhoneExt.ChangeBackColorOnFocus = true
        Me.txtPhoneExt.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtPhoneExt.Editable = true
        Me.txtPhoneExt.EnforceLowerCase = false
        Me.txtPhoneExt.EnforceNormalCase = false
        Me.txtPhoneExt.EnforceUpperCase = false
        Me.txtPhoneExt.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtPhoneExt.HasAssociateLabel = false
        Me.txtPhoneExt.Location = New System.Drawing.Point(170, 234)
        Me.txtPhoneExt.MaxLength = 6
        Me.txtPhoneExt.MoneyPrecision = 2
        Me.txtPhoneExt.Name = "txtPhoneExt"
        Me.txtPhoneExt.Size = New System.Drawing.Size(56, 21)
        Me.txtPhoneExt.StripTabsAndNewlinesFromClipboardText = true
        Me.txtPhoneExt.StripTabsFromClipboardText = true
        Me.txtPhoneExt.TabIndex = 16
        '
        'cboPlanDefault
        '
        Me.cboPlanDefault.AssociateLabel = Nothing
        Me.cboPlanDefault.AssociateLabelAutoSize = false
        Me.cboPlanDefault.AssociateLabelHighlightOnFocus = false
        Me.cboPlanDefault.AssociateLabelPadding = 0
        Me.cboPlanDefault.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.cboPlanDefault.AssociateLabelText = Nothing
        Me.cboPlanDefault.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboPlanDefault.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPlanDefault.BackColor = System.Drawing.Color.White
        Me.cboPlanDefault.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboPlanDefault.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlanDefault.Editable = true
        Me.cboPlanDefault.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboPlanDefault.FormattingEnabled = true
        Me.cboPlanDefault.GrowOnGotFocus = false
        Me.cboPlanDefault.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboPlanDefault.HasAssociateLabel = false
        Me.cboPlanDefault.IsMasterFile = false
        Me.cboPlanDefault.Location = New System.Drawing.Point(475, 114)
        Me.cboPlanDefault.Name = "cboPlanDefault"
        Me.cboPlanDefault.Size = New System.Drawing.Size(291, 23)
        Me.cboPlanDefault.TabIndex = 9
        '
        'txtPlanStart
        '
        Me.txtPlanStart.AllowNegativeNumbers = false
        Me.txtPlanStart.AssociateLabel = Nothing
        Me.txtPlanStart.AssociateLabelAutoSize = false
        Me.txtPlanStart.AssociateLabelHighlightOnFocus = false
        Me.txtPlanStart.AssociateLabelPadding = 0
        Me.txtPlanStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtPlanStart.AssociateLabelText = Nothing
        Me.txtPlanStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtPlanStart.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtPlanStart.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtPlanStart.ChangeBackColorOnFocus = true
        Me.txtPlanStart.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtPlanStart.Editable = true
        Me.txtPlanStart.EnforceLowerCase = false
        Me.txtPlanStart.EnforceNormalCase = false
        Me.txtPlanStart.EnforceUpperCase = false
        Me.txtPlanStart.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtPlanStart.HasAssociateLabel = false
        Me.txtPlanStart.Location = New System.Drawing.Point(416, 114)
        Me.txtPlanStart.MaxLength = 2
        Me.txtPlanStart.MoneyPrecision = 2
        Me.txtPlanStart.Name = "txtPlanStart"
        Me.txtPlanStart.Size = New System.Drawing.Size(36, 21)
        Me.txtPlanStart.StripTabsAndNewlinesFromClipboardText = true
        Me.txtPlanStart.StripTabsFromClipboardText = true
        Me.txtPlanStart.TabIndex = 8
        '
        'txtACAEIN
        '
        Me.txtACAEIN.AllowNegativeNumbers = false
        Me.txtACAEIN.AssociateLabel = Nothing
        Me.txtACAEIN.AssociateLabelAutoSize = false
        Me.txtACAEIN.AssociateLabelHighlightOnFocus = false
        Me.txtACAEIN.AssociateLabelPadding = 0
        Me.txtACAEIN.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtACAEIN.AssociateLabelText = Nothing
        Me.txtACAEIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtACAEIN.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtACAEIN.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtACAEIN.ChangeBackColorOnFocus = true
        Me.txtACAEIN.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtACAEIN.Editable = true
        Me.txtACAEIN.EnforceLowerCase = false
        Me.txtACAEIN.EnforceNormalCase = false
        Me.txtACAEIN.EnforceUpperCase = false
        Me.txtACAEIN.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtACAEIN.HasAssociateLabel = false
        Me.txtACAEIN.Location = New System.Drawing.Point(416, 34)
        Me.txtACAEIN.MaxLength = 10
        Me.txtACAEIN.MoneyPrecision = 2
        Me.txtACAEIN.Name = "txtACAEIN"
        Me.txtACAEIN.Size = New System.Drawing.Size(95, 21)
        Me.txtACAEIN.StripTabsAndNewlinesFromClipboardText = true
        Me.txtACAEIN.StripTabsFromClipboardText = true
        Me.txtACAEIN.TabIndex = 1
        '
        'txtName
        '
        Me.txtName.AllowNegativeNumbers = false
        Me.txtName.AssociateLabel = Nothing
        Me.txtName.AssociateLabelAutoSize = false
        Me.txtName.AssociateLabelHighlightOnFocus = false
        Me.txtName.AssociateLabelPadding = 0
        Me.txtName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtName.AssociateLabelText = Nothing
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtName.ChangeBackColorOnFocus = true
        Me.txtName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtName.Editable = true
        Me.txtName.EnforceLowerCase = false
        Me.txtName.EnforceNormalCase = false
        Me.txtName.EnforceUpperCase = false
        Me.txtName.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtName.HasAssociateLabel = false
        Me.txtName.Location = New System.Drawing.Point(51, 34)
        Me.txtName.MaxLength = 50
        Me.txtName.MoneyPrecision = 2
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(318, 21)
        Me.txtName.StripTabsAndNewlinesFromClipboardText = true
        Me.txtName.StripTabsFromClipboardText = true
        Me.txtName.TabIndex = 0
        '
        'txtLastName
        '
        Me.txtLastName.AllowNegativeNumbers = false
        Me.txtLastName.AssociateLabel = Nothing
        Me.txtLastName.AssociateLabelAutoSize = false
        Me.txtLastName.AssociateLabelHighlightOnFocus = false
        Me.txtLastName.AssociateLabelPadding = 0
        Me.txtLastName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtLastName.AssociateLabelText = Nothing
        Me.txtLastName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtLastName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtLastName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtLastName.ChangeBackColorOnFocus = true
        Me.txtLastName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtLastName.Editable = true
        Me.txtLastName.EnforceLowerCase = false
        Me.txtLastName.EnforceNormalCase = false
        Me.txtLastName.EnforceUpperCase = false
        Me.txtLastName.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtLastName.HasAssociateLabel = false
        Me.txtLastName.Location = New System.Drawing.Point(51, 194)
        Me.txtLastName.MaxLength = 36
        Me.txtLastName.MoneyPrecision = 2
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(179, 21)
        Me.txtLastName.StripTabsAndNewlinesFromClipboardText = true
        Me.txtLastName.StripTabsFromClipboardText = true
        Me.txtLastName.TabIndex = 11
        '
        'cboState
        '
        Me.cboState.AssociateLabel = Nothing
        Me.cboState.AssociateLabelAutoSize = false
        Me.cboState.AssociateLabelHighlightOnFocus = false
        Me.cboState.AssociateLabelPadding = 0
        Me.cboState.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.cboState.AssociateLabelText = Nothing
        Me.cboState.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboState.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboState.BackColor = System.Drawing.Color.White
        Me.cboState.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboState.Editable = true
        Me.cboState.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboState.FormattingEnabled = true
        Me.cboState.GrowOnGotFocus = false
        Me.cboState.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboState.HasAssociateLabel = false
        Me.cboState.IsMasterFile = false
        Me.cboState.Location = New System.Drawing.Point(202, 154)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(46, 23)
        Me.cboState.TabIndex = 5
        '
        'txtFirstName
        '
        Me.txtFirstName.AllowNegativeNumbers = false
        Me.txtFirstName.AssociateLabel = Nothing
        Me.txtFirstName.AssociateLabelAutoSize = false
        Me.txtFirstName.AssociateLabelHighlightOnFocus = false
        Me.txtFirstName.AssociateLabelPadding = 0
        Me.txtFirstName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtFirstName.AssociateLabelText = Nothing
        Me.txtFirstName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtFirstName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtFirstName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtFirstName.ChangeBackColorOnFocus = true
        Me.txtFirstName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtFirstName.Editable = true
        Me.txtFirstName.EnforceLowerCase = false
        Me.txtFirstName.EnforceNormalCase = false
        Me.txtFirstName.EnforceUpperCase = false
        Me.txtFirstName.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtFirstName.HasAssociateLabel = false
        Me.txtFirstName.Location = New System.Drawing.Point(233, 194)
        Me.txtFirstName.MaxLength = 36
        Me.txtFirstName.MoneyPrecision = 2
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(179, 21)
        Me.txtFirstName.StripTabsAndNewlinesFromClipboardText = true
        Me.txtFirstName.StripTabsFromClipboardText = true
        Me.txtFirstName.TabIndex = 12
        '
        'txtMiddleName
        '
        Me.txtMiddleName.AllowNegativeNumbers = false
        Me.txtMiddleName.AssociateLabel = Nothing
        Me.txtMiddleName.AssociateLabelAutoSize = true
        Me.txtMiddleName.AssociateLabelHighlightOnFocus = false
        Me.txtMiddleName.AssociateLabelPadding = 0
        Me.txtMiddleName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtMiddleName.AssociateLabelText = Nothing
        Me.txtMiddleName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtMiddleName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtMiddleName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtMiddleName.ChangeBackColorOnFocus = true
        Me.txtMiddleName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtMiddleName.Editable = true
        Me.txtMiddleName.EnforceLowerCase = false
        Me.txtMiddleName.EnforceNormalCase = false
        Me.txtMiddleName.EnforceUpperCase = false
        Me.txtMiddleName.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtMiddleName.HasAssociateLabel = false
        Me.txtMiddleName.Location = New System.Drawing.Point(416, 194)
        Me.txtMiddleName.MaxLength = 36
        Me.txtMiddleName.MoneyPrecision = 2
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.Size = New System.Drawing.Size(179, 21)
        Me.txtMiddleName.StripTabsAndNewlinesFromClipboardText = true
        Me.txtMiddleName.StripTabsFromClipboardText = true
        Me.txtMiddleName.TabIndex = 13
        '
        'txtAddres2
        '
        Me.txtAddres2.AllowNegativeNumbers = false
        Me.txtAddres2.AssociateLabel = Nothing
        Me.txtAddres2.AssociateLabelAutoSize = false
        Me.txtAddres2.AssociateLabelHighlightOnFocus = false
        Me.txtAddres2.AssociateLabelPadding = 0
        Me.txtAddres2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtAddres2.AssociateLabelText = Nothing
        Me.txtAddres2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtAddres2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtAddres2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtAddres2.ChangeBackColorOnFocus = true
        Me.txtAddres2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtAddres2.Editable = true
        Me.txtAddres2.EnforceLowerCase = false
        Me.txtAddres2.EnforceNormalCase = false
        Me.txtAddres2.EnforceUpperCase = false
        Me.txtAddres2.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtAddres2.HasAssociateLabel = false
        Me.txtAddres2.Location = New System.Drawing.Point(51, 114)
        Me.txtAddres2.MaxLength = 36
        Me.txtAddres2.MoneyPrecision = 2
        Me.txtAddres2.Name = "txtAddres2"
        Me.txtAddres2.Size = New System.Drawing.Size(219, 21)
        Me.txtAddres2.StripTabsAndNewlinesFromClipboardText = true
        Me.txtAddres2.StripTabsFromClipboardText = true
        Me.txtAddres2.TabIndex = 3
        '
        'txtSuffix
        '
        Me.txtSuffix.AllowNegativeNumbers = false
        Me.txtSuffix.AssociateLabel = Nothing
        Me.txtSuffix.AssociateLabelAutoSize = false
        Me.txtSuffix.AssociateLabelHighlightOnFocus = false
        Me.txtSuffix.AssociateLabelPadding = 0
        Me.txtSuffix.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtSuffix.AssociateLabelText = Nothing
        Me.txtSuffix.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtSuffix.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtSuffix.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtSuffix.ChangeBackColorOnFocus = true
        Me.txtSuffix.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtSuffix.Editable = true
        Me.txtSuffix.EnforceLowerCase = false
        Me.txtSuffix.EnforceNormalCase = false
        Me.txtSuffix.EnforceUpperCase = false
        Me.txtSuffix.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtSuffix.HasAssociateLabel = false
        Me.txtSuffix.Location = New System.Drawing.Point(600, 194)
        Me.txtSuffix.MaxLength = 20
        Me.txtSuffix.MoneyPrecision = 2
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(140, 21)
        Me.txtSuffix.StripTabsAndNewlinesFromClipboardText = true
        Me.txtSuffix.StripTabsFromClipboardText = true
        Me.txtSuffix.TabIndex = 14
        '
        'txtZIP
        '
        Me.txtZIP.AllowNegativeNumbers = false
        Me.txtZIP.AssociateLabel = Nothing
        Me.txtZIP.AssociateLabelAutoSize = false
        Me.txtZIP.AssociateLabelHighlightOnFocus = false
        Me.txtZIP.AssociateLabelPadding = 0
        Me.txtZIP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtZIP.AssociateLabelText = Nothing
        Me.txtZIP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtZIP.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtZIP.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtZIP.ChangeBackColorOnFocus = true
        Me.txtZIP.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtZIP.Editable = true
        Me.txtZIP.EnforceLowerCase = false
        Me.txtZIP.EnforceNormalCase = false
        Me.txtZIP.EnforceUpperCase = false
        Me.txtZIP.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtZIP.HasAssociateLabel = false
        Me.txtZIP.Location = New System.Drawing.Point(267, 154)
        Me.txtZIP.MaxLength = 10
        Me.txtZIP.MoneyPrecision = 2
        Me.txtZIP.Name = "txtZIP"
        Me.txtZIP.Size = New System.Drawing.Size(77, 21)
        Me.txtZIP.StripTabsAndNewlinesFromClipboardText = true
        Me.txtZIP.StripTabsFromClipboardText = true
        Me.txtZIP.TabIndex = 6
        '
        'txtCity
        '
        Me.txtCity.AllowNegativeNumbers = false
        Me.txtCity.AssociateLabel = Nothing
        Me.txtCity.AssociateLabelAutoSize = false
        Me.txtCity.AssociateLabelHighlightOnFocus = false
        Me.txtCity.AssociateLabelPadding = 0
        Me.txtCity.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtCity.AssociateLabelText = Nothing
        Me.txtCity.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtCity.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtCity.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtCity.ChangeBackColorOnFocus = true
        Me.txtCity.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtCity.Editable = true
        Me.txtCity.EnforceLowerCase = false
        Me.txtCity.EnforceNormalCase = false
        Me.txtCity.EnforceUpperCase = false
        Me.txtCity.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtCity.HasAssociateLabel = false
        Me.txtCity.Location = New System.Drawing.Point(51, 154)
        Me.txtCity.MaxLength = 22
        Me.txtCity.MoneyPrecision = 2
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(136, 21)
        Me.txtCity.StripTabsAndNewlinesFromClipboardText = true
        Me.txtCity.StripTabsFromClipboardText = true
        Me.txtCity.TabIndex = 4
        '
        'txtAddres1
        '
        Me.txtAddres1.AllowNegativeNumbers = false
        Me.txtAddres1.AssociateLabel = Nothing
        Me.txtAddres1.AssociateLabelAutoSize = false
        Me.txtAddres1.AssociateLabelHighlightOnFocus = false
        Me.txtAddres1.AssociateLabelPadding = 0
        Me.txtAddres1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtAddres1.AssociateLabelText = Nothing
        Me.txtAddres1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtAddres1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtAddres1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtAddres1.ChangeBackColorOnFocus = true
        Me.txtAddres1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtAddres1.Editable = true
        Me.txtAddres1.EnforceLowerCase = false
        Me.txtAddres1.EnforceNormalCase = false
        Me.txtAddres1.EnforceUpperCase = false
        Me.txtAddres1.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtAddres1.HasAssociateLabel = false
        Me.txtAddres1.Location = New System.Drawing.Point(51, 74)
        Me.txtAddres1.MaxLength = 36
        Me.txtAddres1.MoneyPrecision = 2
        Me.txtAddres1.Name = "txtAddres1"
        Me.txtAddres1.Size = New System.Drawing.Size(219, 21)
        Me.txtAddres1.StripTabsAndNewlinesFromClipboardText = true
        Me.txtAddres1.StripTabsFromClipboardText = true
        Me.txtAddres1.TabIndex = 2
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = true
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Location = New System.Drawing.Point(48, 18)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(70, 13)
        Me.TeltanorLabel6.TabIndex = 9
        Me.TeltanorLabel6.Text = "District Name"
        Me.TeltanorLabel6.WillDrawBorder = true
        '
        'TeltanorLabel8
        '
        Me.TeltanorLabel8.AutoSize = true
        Me.TeltanorLabel8.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel8.BorderWidth = 1.3!
        Me.TeltanorLabel8.Location = New System.Drawing.Point(413, 18)
        Me.TeltanorLabel8.Name = "TeltanorLabel8"
        Me.TeltanorLabel8.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.Size = New System.Drawing.Size(60, 13)
        Me.TeltanorLabel8.TabIndex = 49
        Me.TeltanorLabel8.Text = "District EIN"
        Me.TeltanorLabel8.WillDrawBorder = true
        '
        'TeltanorLabel19
        '
        Me.TeltanorLabel19.AutoSize = true
        Me.TeltanorLabel19.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel19.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel19.BorderWidth = 1.3!
        Me.TeltanorLabel19.Location = New System.Drawing.Point(413, 58)
        Me.TeltanorLabel19.Name = "TeltanorLabel19"
        Me.TeltanorLabel19.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel19.Size = New System.Drawing.Size(60, 13)
        Me.TeltanorLabel19.TabIndex = 57
        Me.TeltanorLabel19.Text = "Lock Level"
        Me.TeltanorLabel19.WillDrawBorder = true
        '
        'TeltanorLabel13
        '
        Me.TeltanorLabel13.AutoSize = true
        Me.TeltanorLabel13.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel13.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel13.BorderWidth = 1.3!
        Me.TeltanorLabel13.Location = New System.Drawing.Point(48, 58)
        Me.TeltanorLabel13.Name = "TeltanorLabel13"
        Me.TeltanorLabel13.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel13.Size = New System.Drawing.Size(51, 13)
        Me.TeltanorLabel13.TabIndex = 37
        Me.TeltanorLabel13.Text = "Address1"
        Me.TeltanorLabel13.WillDrawBorder = true
        '
        'TeltanorLabel17
        '
        Me.TeltanorLabel17.AutoSize = true
        Me.TeltanorLabel17.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel17.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel17.BorderWidth = 1.3!
        Me.TeltanorLabel17.Location = New System.Drawing.Point(472, 98)
        Me.TeltanorLabel17.Name = "TeltanorLabel17"
        Me.TeltanorLabel17.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel17.Size = New System.Drawing.Size(65, 13)
        Me.TeltanorLabel17.TabIndex = 53
        Me.TeltanorLabel17.Text = "Plan Default"
        Me.TeltanorLabel17.WillDrawBorder = true
        '
        'TeltanorLabel9
        '
        Me.TeltanorLabel9.AutoSize = true
        Me.TeltanorLabel9.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel9.BorderWidth = 1.3!
        Me.TeltanorLabel9.Location = New System.Drawing.Point(413, 98)
        Me.TeltanorLabel9.Name = "TeltanorLabel9"
        Me.TeltanorLabel9.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.Size = New System.Drawing.Size(53, 13)
        Me.TeltanorLabel9.TabIndex = 51
        Me.TeltanorLabel9.Text = "Plan Start"
        Me.TeltanorLabel9.WillDrawBorder = true
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = true
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(48, 98)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(51, 13)
        Me.TeltanorLabel1.TabIndex = 43
        Me.TeltanorLabel1.Text = "Address2"
        Me.TeltanorLabel1.WillDrawBorder = true
        '
        'TeltanorLabel18
        '
        Me.TeltanorLabel18.AutoSize = true
        Me.TeltanorLabel18.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel18.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel18.BorderWidth = 1.3!
        Me.TeltanorLabel18.Location = New System.Drawing.Point(413, 138)
        Me.TeltanorLabel18.Name = "TeltanorLabel18"
        Me.TeltanorLabel18.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel18.Size = New System.Drawing.Size(54, 13)
        Me.TeltanorLabel18.TabIndex = 55
        Me.TeltanorLabel18.Text = "Print Form"
        Me.TeltanorLabel18.WillDrawBorder = true
        '
        'TeltanorLabel10
        '
        Me.TeltanorLabel10.AutoSize = true
        Me.TeltanorLabel10.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel10.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel10.BorderWidth = 1.3!
        Me.TeltanorLabel10.Location = New System.Drawing.Point(264, 138)
        Me.TeltanorLabel10.Name = "TeltanorLabel10"
        Me.TeltanorLabel10.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel10.Size = New System.Drawing.Size(24, 13)
        Me.TeltanorLabel10.TabIndex = 41
        Me.TeltanorLabel10.Text = "ZIP"
        Me.TeltanorLabel10.WillDrawBorder = true
        '
        'TeltanorLabel11
        '
        Me.TeltanorLabel11.AutoSize = true
        Me.TeltanorLabel11.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel11.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel11.BorderWidth = 1.3!
        Me.TeltanorLabel11.Location = New System.Drawing.Point(199, 138)
        Me.TeltanorLabel11.Name = "TeltanorLabel11"
        Me.TeltanorLabel11.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel11.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel11.TabIndex = 40
        Me.TeltanorLabel11.Text = "State"
        Me.TeltanorLabel11.WillDrawBorder = true
        '
        'TeltanorLabel12
        '
        Me.TeltanorLabel12.AutoSize = true
        Me.TeltanorLabel12.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel12.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel12.BorderWidth = 1.3!
        Me.TeltanorLabel12.Location = New System.Drawing.Point(48, 138)
        Me.TeltanorLabel12.Name = "TeltanorLabel12"
        Me.TeltanorLabel12.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel12.Size = New System.Drawing.Size(24, 13)
        Me.TeltanorLabel12.TabIndex = 39
        Me.TeltanorLabel12.Text = "City"
        Me.TeltanorLabel12.WillDrawBorder = true
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = true
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(48, 178)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(98, 13)
        Me.TeltanorLabel2.TabIndex = 7
        Me.TeltanorLabel2.Text = "Contact Last Name"
        Me.TeltanorLabel2.WillDrawBorder = true
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = true
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(231, 178)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(57, 13)
        Me.TeltanorLabel3.TabIndex = 8
        Me.TeltanorLabel3.Text = "First Name"
        Me.TeltanorLabel3.WillDrawBorder = true
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = true
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(413, 178)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(69, 13)
        Me.TeltanorLabel4.TabIndex = 10
        Me.TeltanorLabel4.Text = "Middle Name"
        Me.TeltanorLabel4.WillDrawBorder = true
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = true
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(600, 178)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TeltanorLabel5.Size = New System.Drawing.Size(33, 13)
        Me.TeltanorLabel5.TabIndex = 11
        Me.TeltanorLabel5.Text = "Suffix"
        Me.TeltanorLabel5.WillDrawBorder = true
        '
        'TeltanorLabel16
        '
        Me.TeltanorLabel16.AutoSize = true
        Me.TeltanorLabel16.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel16.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel16.BorderWidth = 1.3!
        Me.TeltanorLabel16.Location = New System.Drawing.Point(167, 218)
        Me.TeltanorLabel16.Name = "TeltanorLabel16"
        Me.TeltanorLabel16.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel16.Size = New System.Drawing.Size(22, 13)
        Me.TeltanorLabel16.TabIndex = 57
        Me.TeltanorLabel16.Text = "Ext"
        Me.TeltanorLabel16.WillDrawBorder = true
        '
        'TeltanorLabel15
        '
        Me.TeltanorLabel15.AutoSize = true
        Me.TeltanorLabel15.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel15.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel15.BorderWidth = 1.3!
        Me.TeltanorLabel15.Location = New System.Drawing.Point(48, 218)
        Me.TeltanorLabel15.Name = "TeltanorLabel15"
        Me.TeltanorLabel15.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel15.Size = New System.Drawing.Size(78, 13)
        Me.TeltanorLabel15.TabIndex = 55
        Me.TeltanorLabel15.Text = "Contact Phone"
        Me.TeltanorLabel15.WillDrawBorder = true
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbExit, Me.ToolStripSeparator1, Me.tsbSaveAndReturn, Me.tsbSaveAndStay, Me.tsbDelete, Me.ToolStripSeparator9, Me.tsbPrintScreen})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(859, 31)
        Me.tsMain.TabIndex = 24
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsmShowStatus
        '
        Me.tsmShowStatus.Name = "tsmShowStatus"
        Me.tsmShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12),System.Windows.Forms.Keys)
        Me.tsmShowStatus.Size = New System.Drawing.Size(189, 22)
        Me.tsmShowStatus.Text = "Show &status"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowStatus, Me.ToolStripSeparator2, Me.tsmExit})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(37, 20)
        Me.tsmFile.Text = "&File"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(186, 6)
        '
        'tsmExit
        '
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmExit.Size = New System.Drawing.Size(189, 22)
        Me.tsmExit.Text = "C&lose"
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(859, 24)
        Me.msMain.TabIndex = 23
        Me.msMain.Text = "MenuStrip1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtTitle)
        Me.GroupBox1.Controls.Add(Me.dtpSigDate)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel14)
        Me.GroupBox1.Controls.Add(Me.txtPin)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel22)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel7)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 442)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(815, 71)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "1094 Signature"
        '
        'txtTitle
        '
        Me.txtTitle.AllowNegativeNumbers = false
        Me.txtTitle.AssociateLabel = Nothing
        Me.txtTitle.AssociateLabelAutoSize = false
        Me.txtTitle.AssociateLabelHighlightOnFocus = false
        Me.txtTitle.AssociateLabelPadding = 0
        Me.txtTitle.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtTitle.AssociateLabelText = Nothing
        Me.txtTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtTitle.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtTitle.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtTitle.ChangeBackColorOnFocus = true
        Me.txtTitle.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtTitle.Editable = true
        Me.txtTitle.EnforceLowerCase = false
        Me.txtTitle.EnforceNormalCase = false
        Me.txtTitle.EnforceUpperCase = false
        Me.txtTitle.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTitle.HasAssociateLabel = false
        Me.txtTitle.Location = New System.Drawing.Point(416, 35)
        Me.txtTitle.MaxLength = 50
        Me.txtTitle.MoneyPrecision = 2
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(318, 21)
        Me.txtTitle.StripTabsAndNewlinesFromClipboardText = true
        Me.txtTitle.StripTabsFromClipboardText = true
        Me.txtTitle.TabIndex = 2
        '
        'dtpSigDate
        '
        Me.dtpSigDate.AssociateLabel = Nothing
        Me.dtpSigDate.AssociateLabelAutoSize = false
        Me.dtpSigDate.AssociateLabelHighlightOnFocus = false
        Me.dtpSigDate.AssociateLabelPadding = 0
        Me.dtpSigDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.dtpSigDate.AssociateLabelText = Nothing
        Me.dtpSigDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpSigDate.ChangeBackColorOnFocus = true
        Me.dtpSigDate.CustomFormat = "MM/dd/yyyy"
        Me.dtpSigDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.None
        Me.dtpSigDate.DateOnScreen = New Date(2007, 4, 6, 0, 0, 0, 0)
        Me.dtpSigDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.S
        Me.dtpSigDate.Editable = true
        Me.dtpSigDate.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.dtpSigDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSigDate.HasAssociateLabel = false
        Me.dtpSigDate.Location = New System.Drawing.Point(234, 33)
        Me.dtpSigDate.Name = "dtpSigDate"
        Me.dtpSigDate.Size = New System.Drawing.Size(97, 21)
        Me.dtpSigDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Single
        Me.dtpSigDate.TabIndex = 1
        Me.dtpSigDate.TabStop = false
        Me.dtpSigDate.Tag = "HIREDT  "
        Me.dtpSigDate.Value = New Date(2007, 4, 6, 0, 0, 0, 0)
        '
        'TeltanorLabel14
        '
        Me.TeltanorLabel14.AutoSize = true
        Me.TeltanorLabel14.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel14.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel14.BorderWidth = 1.3!
        Me.TeltanorLabel14.Location = New System.Drawing.Point(231, 17)
        Me.TeltanorLabel14.Name = "TeltanorLabel14"
        Me.TeltanorLabel14.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel14.Size = New System.Drawing.Size(30, 13)
        Me.TeltanorLabel14.TabIndex = 53
        Me.TeltanorLabel14.Text = "Date"
        Me.TeltanorLabel14.WillDrawBorder = true
        '
        'txtPin
        '
        Me.txtPin.AllowNegativeNumbers = false
        Me.txtPin.AssociateLabel = Nothing
        Me.txtPin.AssociateLabelAutoSize = false
        Me.txtPin.AssociateLabelHighlightOnFocus = false
        Me.txtPin.AssociateLabelPadding = 0
        Me.txtPin.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.txtPin.AssociateLabelText = Nothing
        Me.txtPin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtPin.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(248,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.txtPin.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(205,Byte),Integer))
        Me.txtPin.ChangeBackColorOnFocus = true
        Me.txtPin.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtPin.Editable = true
        Me.txtPin.EnforceLowerCase = false
        Me.txtPin.EnforceNormalCase = false
        Me.txtPin.EnforceUpperCase = false
        Me.txtPin.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtPin.HasAssociateLabel = false
        Me.txtPin.Location = New System.Drawing.Point(41, 35)
        Me.txtPin.MaxLength = 10
        Me.txtPin.MoneyPrecision = 2
        Me.txtPin.Name = "txtPin"
        Me.txtPin.Size = New System.Drawing.Size(95, 21)
        Me.txtPin.StripTabsAndNewlinesFromClipboardText = true
        Me.txtPin.StripTabsFromClipboardText = true
        Me.txtPin.TabIndex = 0
        '
        'TeltanorLabel22
        '
        Me.TeltanorLabel22.AutoSize = true
        Me.TeltanorLabel22.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel22.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel22.BorderWidth = 1.3!
        Me.TeltanorLabel22.Location = New System.Drawing.Point(413, 19)
        Me.TeltanorLabel22.Name = "TeltanorLabel22"
        Me.TeltanorLabel22.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel22.Size = New System.Drawing.Size(27, 13)
        Me.TeltanorLabel22.TabIndex = 7
        Me.TeltanorLabel22.Text = "Title"
        Me.TeltanorLabel22.WillDrawBorder = true
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = true
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(38, 19)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(25, 13)
        Me.TeltanorLabel7.TabIndex = 51
        Me.TeltanorLabel7.Text = "PIN"
        Me.TeltanorLabel7.WillDrawBorder = true
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.chk98Percent)
        Me.GroupBox2.Controls.Add(Me.chkSection4980H)
        Me.GroupBox2.Controls.Add(Me.chkQulfOffMethodTR)
        Me.GroupBox2.Controls.Add(Me.chkQualOffMethod)
        Me.GroupBox2.Location = New System.Drawing.Point(22, 519)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(368, 164)
        Me.GroupBox2.TabIndex = 54
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Select If Using"
        '
        'chk98Percent
        '
        Me.chk98Percent.AutoSize = true
        Me.chk98Percent.Location = New System.Drawing.Point(44, 129)
        Me.chk98Percent.Name = "chk98Percent"
        Me.chk98Percent.Size = New System.Drawing.Size(111, 17)
        Me.chk98Percent.TabIndex = 602
        Me.chk98Percent.Text = "98% Offer Method"
        Me.chk98Percent.UseVisualStyleBackColor = true
        '
        'chkSection4980H
        '
        Me.chkSection4980H.AutoSize = true
        Me.chkSection4980H.Location = New System.Drawing.Point(44, 95)
        Me.chkSection4980H.Name = "chkSection4980H"
        Me.chkSection4980H.Size = New System.Drawing.Size(176, 17)
        Me.chkSection4980H.TabIndex = 601
        Me.chkSection4980H.Text = "Section 4980H Transition Relief"
        Me.chkSection4980H.UseVisualStyleBackColor = true
        '
        'chkQulfOffMethodTR
        '
        Me.chkQulfOffMethodTR.AutoSize = true
        Me.chkQulfOffMethodTR.Location = New System.Drawing.Point(44, 61)
        Me.chkQulfOffMethodTR.Name = "chkQulfOffMethodTR"
        Me.chkQulfOffMethodTR.Size = New System.Drawing.Size(216, 17)
        Me.chkQulfOffMethodTR.TabIndex = 600
        Me.chkQulfOffMethodTR.Text = "Qualifying Offer Method Transition Relief"
        Me.chkQulfOffMethodTR.UseVisualStyleBackColor = true
        '
        'chkQualOffMethod
        '
        Me.chkQualOffMethod.AutoSize = true
        Me.chkQualOffMethod.Location = New System.Drawing.Point(44, 27)
        Me.chkQualOffMethod.Name = "chkQualOffMethod"
        Me.chkQualOffMethod.Size = New System.Drawing.Size(137, 17)
        Me.chkQualOffMethod.TabIndex = 599
        Me.chkQualOffMethod.Text = "Qualifying Offer Method"
        Me.chkQualOffMethod.UseVisualStyleBackColor = true
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboPolicyDefault)
        Me.GroupBox3.Controls.Add(Me.TeltanorLabel31)
        Me.GroupBox3.Controls.Add(Me.cboPolicyType)
        Me.GroupBox3.Controls.Add(Me.TeltanorLabel30)
        Me.GroupBox3.Location = New System.Drawing.Point(22, 373)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(815, 63)
        Me.GroupBox3.TabIndex = 55
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "1095-B Settings"
        '
        'cboPolicyDefault
        '
        Me.cboPolicyDefault.AssociateLabel = Nothing
        Me.cboPolicyDefault.AssociateLabelAutoSize = false
        Me.cboPolicyDefault.AssociateLabelHighlightOnFocus = false
        Me.cboPolicyDefault.AssociateLabelPadding = 0
        Me.cboPolicyDefault.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.cboPolicyDefault.AssociateLabelText = Nothing
        Me.cboPolicyDefault.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboPolicyDefault.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPolicyDefault.BackColor = System.Drawing.Color.White
        Me.cboPolicyDefault.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboPolicyDefault.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPolicyDefault.Editable = true
        Me.cboPolicyDefault.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboPolicyDefault.FormattingEnabled = true
        Me.cboPolicyDefault.GrowOnGotFocus = false
        Me.cboPolicyDefault.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboPolicyDefault.HasAssociateLabel = false
        Me.cboPolicyDefault.IsMasterFile = false
        Me.cboPolicyDefault.Location = New System.Drawing.Point(416, 34)
        Me.cboPolicyDefault.Name = "cboPolicyDefault"
        Me.cboPolicyDefault.Size = New System.Drawing.Size(324, 23)
        Me.cboPolicyDefault.TabIndex = 56
        '
        'TeltanorLabel31
        '
        Me.TeltanorLabel31.AutoSize = true
        Me.TeltanorLabel31.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel31.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel31.BorderWidth = 1.3!
        Me.TeltanorLabel31.Location = New System.Drawing.Point(413, 17)
        Me.TeltanorLabel31.Name = "TeltanorLabel31"
        Me.TeltanorLabel31.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel31.Size = New System.Drawing.Size(41, 13)
        Me.TeltanorLabel31.TabIndex = 57
        Me.TeltanorLabel31.Text = "Default"
        Me.TeltanorLabel31.WillDrawBorder = true
        '
        'cboPolicyType
        '
        Me.cboPolicyType.AssociateLabel = Nothing
        Me.cboPolicyType.AssociateLabelAutoSize = false
        Me.cboPolicyType.AssociateLabelHighlightOnFocus = false
        Me.cboPolicyType.AssociateLabelPadding = 0
        Me.cboPolicyType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        Me.cboPolicyType.AssociateLabelText = Nothing
        Me.cboPolicyType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboPolicyType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPolicyType.BackColor = System.Drawing.Color.White
        Me.cboPolicyType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboPolicyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPolicyType.Editable = true
        Me.cboPolicyType.Font = New System.Drawing.Font("Courier New", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboPolicyType.FormattingEnabled = true
        Me.cboPolicyType.GrowOnGotFocus = false
        Me.cboPolicyType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboPolicyType.HasAssociateLabel = false
        Me.cboPolicyType.IsMasterFile = false
        Me.cboPolicyType.Location = New System.Drawing.Point(41, 34)
        Me.cboPolicyType.Name = "cboPolicyType"
        Me.cboPolicyType.Size = New System.Drawing.Size(328, 23)
        Me.cboPolicyType.TabIndex = 54
        '
        'TeltanorLabel30
        '
        Me.TeltanorLabel30.AutoSize = true
        Me.TeltanorLabel30.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel30.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel30.BorderWidth = 1.3!
        Me.TeltanorLabel30.Location = New System.Drawing.Point(38, 17)
        Me.TeltanorLabel30.Name = "TeltanorLabel30"
        Me.TeltanorLabel30.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel30.Size = New System.Drawing.Size(62, 13)
        Me.TeltanorLabel30.TabIndex = 55
        Me.TeltanorLabel30.Text = "Policy Type"
        Me.TeltanorLabel30.WillDrawBorder = true
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btn1094CXLMEdit)
        Me.GroupBox4.Controls.Add(Me.lbl1094COption)
        Me.GroupBox4.Controls.Add(Me.lblLast1094C)
        Me.GroupBox4.Controls.Add(Me.lblAuth1094C)
        Me.GroupBox4.Location = New System.Drawing.Point(396, 519)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(441, 90)
        Me.GroupBox4.TabIndex = 603
        Me.GroupBox4.TabStop = false
        Me.GroupBox4.Text = "1094C/1095C Transmission"
        '
        'btn1094CXLMEdit
        '
        Me.btn1094CXLMEdit.Location = New System.Drawing.Point(361, 34)
        Me.btn1094CXLMEdit.Name = "btn1094CXLMEdit"
        Me.btn1094CXLMEdit.Size = New System.Drawing.Size(74, 23)
        Me.btn1094CXLMEdit.TabIndex = 62
        Me.btn1094CXLMEdit.Text = "Edit"
        Me.btn1094CXLMEdit.UseVisualStyleBackColor = true
        '
        'lbl1094COption
        '
        Me.lbl1094COption.AutoSize = true
        Me.lbl1094COption.BorderColor = System.Drawing.Color.Blue
        Me.lbl1094COption.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lbl1094COption.BorderWidth = 1.3!
        Me.lbl1094COption.Location = New System.Drawing.Point(41, 19)
        Me.lbl1094COption.Name = "lbl1094COption"
        Me.lbl1094COption.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lbl1094COption.Size = New System.Drawing.Size(38, 13)
        Me.lbl1094COption.TabIndex = 61
        Me.lbl1094COption.Text = "Option"
        Me.lbl1094COption.WillDrawBorder = true
        '
        'lblLast1094C
        '
        Me.lblLast1094C.AutoSize = true
        Me.lblLast1094C.BorderColor = System.Drawing.Color.Blue
        Me.lblLast1094C.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblLast1094C.BorderWidth = 1.3!
        Me.lblLast1094C.Location = New System.Drawing.Point(54, 59)
        Me.lblLast1094C.Name = "lblLast1094C"
        Me.lblLast1094C.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblLast1094C.Size = New System.Drawing.Size(27, 13)
        Me.lblLast1094C.TabIndex = 57
        Me.lblLast1094C.Text = "Last"
        Me.lblLast1094C.WillDrawBorder = true
        '
        'lblAuth1094C
        '
        Me.lblAuth1094C.AutoSize = true
        Me.lblAuth1094C.BorderColor = System.Drawing.Color.Blue
        Me.lblAuth1094C.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblAuth1094C.BorderWidth = 1.3!
        Me.lblAuth1094C.Location = New System.Drawing.Point(13, 39)
        Me.lblAuth1094C.Name = "lblAuth1094C"
        Me.lblAuth1094C.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblAuth1094C.Size = New System.Drawing.Size(66, 13)
        Me.lblAuth1094C.TabIndex = 56
        Me.lblAuth1094C.Text = "Authoritative"
        Me.lblAuth1094C.WillDrawBorder = true
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.btn1094BXLMEdit)
        Me.GroupBox5.Controls.Add(Me.lbl1094BOption)
        Me.GroupBox5.Controls.Add(Me.lblLast1094B)
        Me.GroupBox5.Location = New System.Drawing.Point(396, 616)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(441, 67)
        Me.GroupBox5.TabIndex = 604
        Me.GroupBox5.TabStop = false
        Me.GroupBox5.Text = "1094B/1095B Transmission"
        '
        'btn1094BXLMEdit
        '
        Me.btn1094BXLMEdit.Location = New System.Drawing.Point(361, 19)
        Me.btn1094BXLMEdit.Name = "btn1094BXLMEdit"
        Me.btn1094BXLMEdit.Size = New System.Drawing.Size(74, 23)
        Me.btn1094BXLMEdit.TabIndex = 63
        Me.btn1094BXLMEdit.Text = "Edit"
        Me.btn1094BXLMEdit.UseVisualStyleBackColor = true
        '
        'lbl1094BOption
        '
        Me.lbl1094BOption.AutoSize = true
        Me.lbl1094BOption.BorderColor = System.Drawing.Color.Blue
        Me.lbl1094BOption.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lbl1094BOption.BorderWidth = 1.3!
        Me.lbl1094BOption.Location = New System.Drawing.Point(41, 19)
        Me.lbl1094BOption.Name = "lbl1094BOption"
        Me.lbl1094BOption.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lbl1094BOption.Size = New System.Drawing.Size(38, 13)
        Me.lbl1094BOption.TabIndex = 60
        Me.lbl1094BOption.Text = "Option"
        Me.lbl1094BOption.WillDrawBorder = true
        '
        'lblLast1094B
        '
        Me.lblLast1094B.AutoSize = true
        Me.lblLast1094B.BorderColor = System.Drawing.Color.Blue
        Me.lblLast1094B.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblLast1094B.BorderWidth = 1.3!
        Me.lblLast1094B.Location = New System.Drawing.Point(53, 37)
        Me.lblLast1094B.Name = "lblLast1094B"
        Me.lblLast1094B.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblLast1094B.Size = New System.Drawing.Size(27, 13)
        Me.lblLast1094B.TabIndex = 59
        Me.lblLast1094B.Text = "Last"
        Me.lblLast1094B.WillDrawBorder = true
        '
        'frmOP06
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(859, 715)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ssStatus)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.msMain)
        Me.Name = "frmOP06"
        Me.Text = "frmOP06"
        Me.ssStatus.ResumeLayout(false)
        Me.ssStatus.PerformLayout
        Me.grp1.ResumeLayout(false)
        Me.grp1.PerformLayout
        Me.tsMain.ResumeLayout(false)
        Me.tsMain.PerformLayout
        Me.msMain.ResumeLayout(false)
        Me.msMain.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        Me.GroupBox5.ResumeLayout(false)
        Me.GroupBox5.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
End Class
