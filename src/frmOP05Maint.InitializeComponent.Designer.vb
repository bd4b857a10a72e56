Partial Class frmOP05Maint
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOP05Maint))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkUseFlag1 = New System.Windows.Forms.CheckBox()
        Me.chkUseFlag2 = New System.Windows.Forms.CheckBox()
        Me.chkUseFlag3 = New System.Windows.Forms.CheckBox()
        Me.chkUseFlag4 = New System.Windows.Forms.CheckBox()
        Me.chkUseFlag5 = New System.Windows.Forms.CheckBox()
        Me.chkUseFlag6 = New System.Windows.Forms.CheckBox()
        Me.chkUseFlag7 = New System.Windows.Forms.CheckBox()
        Me.chkUseFlag8 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkUseActual7 = New System.Windows.Forms.CheckBox()
        Me.txtFTE7 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTEHigh7 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTE8 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.chkUseActual8 = New System.Windows.Forms.CheckBox()
        Me.txtFTELow7 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.chkUseActual6 = New System.Windows.Forms.CheckBox()
        Me.txtFTEHigh8 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTE6 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTELow8 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTEHigh6 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTELow6 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.chkUseActual5 = New System.Windows.Forms.CheckBox()
        Me.txtFTE5 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTEHigh5 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTELow5 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.chkUseActual4 = New System.Windows.Forms.CheckBox()
        Me.txtFTE4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTEHigh4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTELow4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.chkUseActual3 = New System.Windows.Forms.CheckBox()
        Me.txtFTE3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTEHigh3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTELow3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.chkUseActual2 = New System.Windows.Forms.CheckBox()
        Me.txtFTE2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTEHigh2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTELow2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.chkUseActual1 = New System.Windows.Forms.CheckBox()
        Me.txtFTE1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTEHigh1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtFTELow1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTableID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtProrateBase = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtEEPays = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qcmbRangeType5 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qtxtClassFrom5 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbRangeType6 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qtxtClassFrom6 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassTo6 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassTo5 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbRangeType3 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qtxtClassFrom3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbRangeType4 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qtxtClassFrom4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassTo4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassTo3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbRangeType2 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcmbRangeType1 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qtxtClassFrom1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassFrom2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassTo2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassTo1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.chkIgnore = New System.Windows.Forms.CheckBox()
        Me.chkLockData = New System.Windows.Forms.CheckBox()
        Me.chkProrate = New System.Windows.Forms.CheckBox()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveAndReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClearScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSaveAndReturn = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.tsbClearScreen = New System.Windows.Forms.ToolStripButton()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpAuditInfo = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblAuditID = New System.Windows.Forms.Label()
        Me.lblAuditDate = New System.Windows.Forms.Label()
        Me.lblAuditTime = New System.Windows.Forms.Label()
        Me.ucRepCode = New FenvaZo.ucReportCodes()
        Me.ucEmpType = New FenvaZo.ucEmpTypes()
        Me.ucBargainingUnit = New FenvaZo.ucBargainingUnit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.msMain.SuspendLayout()
        Me.tsMain.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAuditInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.grpAuditInfo)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtTableID)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel5)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel3)
        Me.GroupBox1.Controls.Add(Me.txtProrateBase)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel2)
        Me.GroupBox1.Controls.Add(Me.txtEEPays)
        Me.GroupBox1.Controls.Add(Me.ucRepCode)
        Me.GroupBox1.Controls.Add(Me.ucEmpType)
        Me.GroupBox1.Controls.Add(Me.ucBargainingUnit)
        Me.GroupBox1.Controls.Add(Me.qcmbRangeType5)
        Me.GroupBox1.Controls.Add(Me.qtxtClassFrom5)
        Me.GroupBox1.Controls.Add(Me.qcmbRangeType6)
        Me.GroupBox1.Controls.Add(Me.qtxtClassFrom6)
        Me.GroupBox1.Controls.Add(Me.qtxtClassTo6)
        Me.GroupBox1.Controls.Add(Me.qtxtClassTo5)
        Me.GroupBox1.Controls.Add(Me.qcmbRangeType3)
        Me.GroupBox1.Controls.Add(Me.qtxtClassFrom3)
        Me.GroupBox1.Controls.Add(Me.qcmbRangeType4)
        Me.GroupBox1.Controls.Add(Me.qtxtClassFrom4)
        Me.GroupBox1.Controls.Add(Me.qtxtClassTo4)
        Me.GroupBox1.Controls.Add(Me.qtxtClassTo3)
        Me.GroupBox1.Controls.Add(Me.qcmbRangeType2)
        Me.GroupBox1.Controls.Add(Me.qcmbRangeType1)
        Me.GroupBox1.Controls.Add(Me.qtxtClassFrom1)
        Me.GroupBox1.Controls.Add(Me.qtxtClassFrom2)
        Me.GroupBox1.Controls.Add(Me.qtxtClassTo2)
        Me.GroupBox1.Controls.Add(Me.qtxtClassTo1)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel4)
        Me.GroupBox1.Controls.Add(Me.chkIgnore)
        Me.GroupBox1.Controls.Add(Me.chkLockData)
        Me.GroupBox1.Controls.Add(Me.chkProrate)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 84)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(620, 637)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkUseFlag1)
        Me.GroupBox3.Controls.Add(Me.chkUseFlag2)
        Me.GroupBox3.Controls.Add(Me.chkUseFlag3)
        Me.GroupBox3.Controls.Add(Me.chkUseFlag4)
        Me.GroupBox3.Controls.Add(Me.chkUseFlag5)
        Me.GroupBox3.Controls.Add(Me.chkUseFlag6)
        Me.GroupBox3.Controls.Add(Me.chkUseFlag7)
        Me.GroupBox3.Controls.Add(Me.chkUseFlag8)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 379)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(583, 37)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Use Flags"
        '
        'chkUseFlag1
        '
        Me.chkUseFlag1.AutoSize = True
        Me.chkUseFlag1.Location = New System.Drawing.Point(71, 13)
        Me.chkUseFlag1.Name = "chkUseFlag1"
        Me.chkUseFlag1.Size = New System.Drawing.Size(15, 14)
        Me.chkUseFlag1.TabIndex = 38
        Me.chkUseFlag1.UseVisualStyleBackColor = True
        '
        'chkUseFlag2
        '
        Me.chkUseFlag2.AutoSize = True
        Me.chkUseFlag2.Location = New System.Drawing.Point(117, 13)
        Me.chkUseFlag2.Name = "chkUseFlag2"
        Me.chkUseFlag2.Size = New System.Drawing.Size(15, 14)
        Me.chkUseFlag2.TabIndex = 39
        Me.chkUseFlag2.UseVisualStyleBackColor = True
        '
        'chkUseFlag3
        '
        Me.chkUseFlag3.AutoSize = True
        Me.chkUseFlag3.Location = New System.Drawing.Point(163, 13)
        Me.chkUseFlag3.Name = "chkUseFlag3"
        Me.chkUseFlag3.Size = New System.Drawing.Size(15, 14)
        Me.chkUseFlag3.TabIndex = 40
        Me.chkUseFlag3.UseVisualStyleBackColor = True
        '
        'chkUseFlag4
        '
        Me.chkUseFlag4.AutoSize = True
        Me.chkUseFlag4.Location = New System.Drawing.Point(209, 13)
        Me.chkUseFlag4.Name = "chkUseFlag4"
        Me.chkUseFlag4.Size = New System.Drawing.Size(15, 14)
        Me.chkUseFlag4.TabIndex = 41
        Me.chkUseFlag4.UseVisualStyleBackColor = True
        '
        'chkUseFlag5
        '
        Me.chkUseFlag5.AutoSize = True
        Me.chkUseFlag5.Location = New System.Drawing.Point(255, 13)
        Me.chkUseFlag5.Name = "chkUseFlag5"
        Me.chkUseFlag5.Size = New System.Drawing.Size(15, 14)
        Me.chkUseFlag5.TabIndex = 42
        Me.chkUseFlag5.UseVisualStyleBackColor = True
        '
        'chkUseFlag6
        '
        Me.chkUseFlag6.AutoSize = True
        Me.chkUseFlag6.Location = New System.Drawing.Point(301, 13)
        Me.chkUseFlag6.Name = "chkUseFlag6"
        Me.chkUseFlag6.Size = New System.Drawing.Size(15, 14)
        Me.chkUseFlag6.TabIndex = 43
        Me.chkUseFlag6.UseVisualStyleBackColor = True
        '
        'chkUseFlag7
        '
        Me.chkUseFlag7.AutoSize = True
        Me.chkUseFlag7.Location = New System.Drawing.Point(347, 13)
        Me.chkUseFlag7.Name = "chkUseFlag7"
        Me.chkUseFlag7.Size = New System.Drawing.Size(15, 14)
        Me.chkUseFlag7.TabIndex = 44
        Me.chkUseFlag7.UseVisualStyleBackColor = True
        '
        'chkUseFlag8
        '
        Me.chkUseFlag8.AutoSize = True
        Me.chkUseFlag8.Location = New System.Drawing.Point(393, 13)
        Me.chkUseFlag8.Name = "chkUseFlag8"
        Me.chkUseFlag8.Size = New System.Drawing.Size(15, 14)
        Me.chkUseFlag8.TabIndex = 45
        Me.chkUseFlag8.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkUseActual7)
        Me.GroupBox2.Controls.Add(Me.txtFTE7)
        Me.GroupBox2.Controls.Add(Me.txtFTEHigh7)
        Me.GroupBox2.Controls.Add(Me.txtFTE8)
        Me.GroupBox2.Controls.Add(Me.chkUseActual8)
        Me.GroupBox2.Controls.Add(Me.txtFTELow7)
        Me.GroupBox2.Controls.Add(Me.chkUseActual6)
        Me.GroupBox2.Controls.Add(Me.txtFTEHigh8)
        Me.GroupBox2.Controls.Add(Me.txtFTE6)
        Me.GroupBox2.Controls.Add(Me.txtFTELow8)
        Me.GroupBox2.Controls.Add(Me.txtFTEHigh6)
        Me.GroupBox2.Controls.Add(Me.txtFTELow6)
        Me.GroupBox2.Controls.Add(Me.chkUseActual5)
        Me.GroupBox2.Controls.Add(Me.txtFTE5)
        Me.GroupBox2.Controls.Add(Me.txtFTEHigh5)
        Me.GroupBox2.Controls.Add(Me.txtFTELow5)
        Me.GroupBox2.Controls.Add(Me.chkUseActual4)
        Me.GroupBox2.Controls.Add(Me.txtFTE4)
        Me.GroupBox2.Controls.Add(Me.txtFTEHigh4)
        Me.GroupBox2.Controls.Add(Me.txtFTELow4)
        Me.GroupBox2.Controls.Add(Me.chkUseActual3)
        Me.GroupBox2.Controls.Add(Me.txtFTE3)
        Me.GroupBox2.Controls.Add(Me.txtFTEHigh3)
        Me.GroupBox2.Controls.Add(Me.txtFTELow3)
        Me.GroupBox2.Controls.Add(Me.chkUseActual2)
        Me.GroupBox2.Controls.Add(Me.txtFTE2)
        Me.GroupBox2.Controls.Add(Me.txtFTEHigh2)
        Me.GroupBox2.Controls.Add(Me.txtFTELow2)
        Me.GroupBox2.Controls.Add(Me.chkUseActual1)
        Me.GroupBox2.Controls.Add(Me.txtFTE1)
        Me.GroupBox2.Controls.Add(Me.txtFTEHigh1)
        Me.GroupBox2.Controls.Add(Me.txtFTELow1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 117)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(583, 256)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "FTE"
        '
        'chkUseActual7
        '
        Me.chkUseActual7.AutoSize = True
        Me.chkUseActual7.Location = New System.Drawing.Point(231, 207)
        Me.chkUseActual7.Name = "chkUseActual7"
        Me.chkUseActual7.Size = New System.Drawing.Size(15, 14)
        Me.chkUseActual7.TabIndex = 26
        Me.chkUseActual7.TabStop = False
        Me.chkUseActual7.UseVisualStyleBackColor = True
        '
        'txtFTE7
        '
        Me.txtFTE7.AllowNegativeNumbers = False
        Me.txtFTE7.AssociateLabel = Nothing
        Me.txtFTE7.AssociateLabelAutoSize = False
        Me.txtFTE7.AssociateLabelHighlightOnFocus = False
        Me.txtFTE7.AssociateLabelPadding = 0
        Me.txtFTE7.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTE7.AssociateLabelText = Nothing
        Me.txtFTE7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE7.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE7.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTE7.ChangeBackColorOnFocus = True
        Me.txtFTE7.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTE7.Editable = True
        Me.txtFTE7.EnforceLowerCase = False
        Me.txtFTE7.EnforceNormalCase = False
        Me.txtFTE7.EnforceUpperCase = True
        Me.txtFTE7.HasAssociateLabel = False
        Me.txtFTE7.Location = New System.Drawing.Point(305, 204)
        Me.txtFTE7.MaxLength = 6
        Me.txtFTE7.MoneyPrecision = 4
        Me.txtFTE7.Name = "txtFTE7"
        Me.txtFTE7.Size = New System.Drawing.Size(43, 20)
        Me.txtFTE7.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTE7.StripTabsFromClipboardText = True
        Me.txtFTE7.TabIndex = 27
        Me.txtFTE7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTEHigh7
        '
        Me.txtFTEHigh7.AllowNegativeNumbers = False
        Me.txtFTEHigh7.AssociateLabel = Nothing
        Me.txtFTEHigh7.AssociateLabelAutoSize = False
        Me.txtFTEHigh7.AssociateLabelHighlightOnFocus = False
        Me.txtFTEHigh7.AssociateLabelPadding = 0
        Me.txtFTEHigh7.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTEHigh7.AssociateLabelText = Nothing
        Me.txtFTEHigh7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh7.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh7.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTEHigh7.ChangeBackColorOnFocus = True
        Me.txtFTEHigh7.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTEHigh7.Editable = True
        Me.txtFTEHigh7.EnforceLowerCase = False
        Me.txtFTEHigh7.EnforceNormalCase = False
        Me.txtFTEHigh7.EnforceUpperCase = True
        Me.txtFTEHigh7.HasAssociateLabel = False
        Me.txtFTEHigh7.Location = New System.Drawing.Point(123, 204)
        Me.txtFTEHigh7.MaxLength = 6
        Me.txtFTEHigh7.MoneyPrecision = 4
        Me.txtFTEHigh7.Name = "txtFTEHigh7"
        Me.txtFTEHigh7.Size = New System.Drawing.Size(43, 20)
        Me.txtFTEHigh7.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTEHigh7.StripTabsFromClipboardText = True
        Me.txtFTEHigh7.TabIndex = 25
        Me.txtFTEHigh7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTE8
        '
        Me.txtFTE8.AllowNegativeNumbers = False
        Me.txtFTE8.AssociateLabel = Nothing
        Me.txtFTE8.AssociateLabelAutoSize = False
        Me.txtFTE8.AssociateLabelHighlightOnFocus = False
        Me.txtFTE8.AssociateLabelPadding = 0
        Me.txtFTE8.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTE8.AssociateLabelText = Nothing
        Me.txtFTE8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE8.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE8.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTE8.ChangeBackColorOnFocus = True
        Me.txtFTE8.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTE8.Editable = True
        Me.txtFTE8.EnforceLowerCase = False
        Me.txtFTE8.EnforceNormalCase = False
        Me.txtFTE8.EnforceUpperCase = True
        Me.txtFTE8.HasAssociateLabel = False
        Me.txtFTE8.Location = New System.Drawing.Point(305, 230)
        Me.txtFTE8.MaxLength = 6
        Me.txtFTE8.MoneyPrecision = 4
        Me.txtFTE8.Name = "txtFTE8"
        Me.txtFTE8.Size = New System.Drawing.Size(43, 20)
        Me.txtFTE8.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTE8.StripTabsFromClipboardText = True
        Me.txtFTE8.TabIndex = 31
        Me.txtFTE8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkUseActual8
        '
        Me.chkUseActual8.AutoSize = True
        Me.chkUseActual8.Location = New System.Drawing.Point(231, 233)
        Me.chkUseActual8.Name = "chkUseActual8"
        Me.chkUseActual8.Size = New System.Drawing.Size(15, 14)
        Me.chkUseActual8.TabIndex = 30
        Me.chkUseActual8.TabStop = False
        Me.chkUseActual8.UseVisualStyleBackColor = True
        '
        'txtFTELow7
        '
        Me.txtFTELow7.AllowNegativeNumbers = False
        Me.txtFTELow7.AssociateLabel = Nothing
        Me.txtFTELow7.AssociateLabelAutoSize = False
        Me.txtFTELow7.AssociateLabelHighlightOnFocus = False
        Me.txtFTELow7.AssociateLabelPadding = 0
        Me.txtFTELow7.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTELow7.AssociateLabelText = Nothing
        Me.txtFTELow7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow7.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTELow7.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow7.ChangeBackColorOnFocus = True
        Me.txtFTELow7.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTELow7.Editable = False
        Me.txtFTELow7.EnforceLowerCase = False
        Me.txtFTELow7.EnforceNormalCase = False
        Me.txtFTELow7.EnforceUpperCase = True
        Me.txtFTELow7.HasAssociateLabel = False
        Me.txtFTELow7.Location = New System.Drawing.Point(19, 204)
        Me.txtFTELow7.MaxLength = 6
        Me.txtFTELow7.MoneyPrecision = 4
        Me.txtFTELow7.Name = "txtFTELow7"
        Me.txtFTELow7.ReadOnly = True
        Me.txtFTELow7.Size = New System.Drawing.Size(43, 20)
        Me.txtFTELow7.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTELow7.StripTabsFromClipboardText = True
        Me.txtFTELow7.TabIndex = 24
        Me.txtFTELow7.TabStop = False
        Me.txtFTELow7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkUseActual6
        '
        Me.chkUseActual6.AutoSize = True
        Me.chkUseActual6.Location = New System.Drawing.Point(231, 181)
        Me.chkUseActual6.Name = "chkUseActual6"
        Me.chkUseActual6.Size = New System.Drawing.Size(15, 14)
        Me.chkUseActual6.TabIndex = 22
        Me.chkUseActual6.TabStop = False
        Me.chkUseActual6.UseVisualStyleBackColor = True
        '
        'txtFTEHigh8
        '
        Me.txtFTEHigh8.AllowNegativeNumbers = False
        Me.txtFTEHigh8.AssociateLabel = Nothing
        Me.txtFTEHigh8.AssociateLabelAutoSize = False
        Me.txtFTEHigh8.AssociateLabelHighlightOnFocus = False
        Me.txtFTEHigh8.AssociateLabelPadding = 0
        Me.txtFTEHigh8.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTEHigh8.AssociateLabelText = Nothing
        Me.txtFTEHigh8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh8.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh8.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTEHigh8.ChangeBackColorOnFocus = True
        Me.txtFTEHigh8.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTEHigh8.Editable = True
        Me.txtFTEHigh8.EnforceLowerCase = False
        Me.txtFTEHigh8.EnforceNormalCase = False
        Me.txtFTEHigh8.EnforceUpperCase = True
        Me.txtFTEHigh8.HasAssociateLabel = False
        Me.txtFTEHigh8.Location = New System.Drawing.Point(123, 230)
        Me.txtFTEHigh8.MaxLength = 6
        Me.txtFTEHigh8.MoneyPrecision = 4
        Me.txtFTEHigh8.Name = "txtFTEHigh8"
        Me.txtFTEHigh8.Size = New System.Drawing.Size(43, 20)
        Me.txtFTEHigh8.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTEHigh8.StripTabsFromClipboardText = True
        Me.txtFTEHigh8.TabIndex = 29
        Me.txtFTEHigh8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTE6
        '
        Me.txtFTE6.AllowNegativeNumbers = False
        Me.txtFTE6.AssociateLabel = Nothing
        Me.txtFTE6.AssociateLabelAutoSize = False
        Me.txtFTE6.AssociateLabelHighlightOnFocus = False
        Me.txtFTE6.AssociateLabelPadding = 0
        Me.txtFTE6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTE6.AssociateLabelText = Nothing
        Me.txtFTE6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTE6.ChangeBackColorOnFocus = True
        Me.txtFTE6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTE6.Editable = True
        Me.txtFTE6.EnforceLowerCase = False
        Me.txtFTE6.EnforceNormalCase = False
        Me.txtFTE6.EnforceUpperCase = True
        Me.txtFTE6.HasAssociateLabel = False
        Me.txtFTE6.Location = New System.Drawing.Point(305, 178)
        Me.txtFTE6.MaxLength = 6
        Me.txtFTE6.MoneyPrecision = 4
        Me.txtFTE6.Name = "txtFTE6"
        Me.txtFTE6.Size = New System.Drawing.Size(43, 20)
        Me.txtFTE6.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTE6.StripTabsFromClipboardText = True
        Me.txtFTE6.TabIndex = 23
        Me.txtFTE6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTELow8
        '
        Me.txtFTELow8.AllowNegativeNumbers = False
        Me.txtFTELow8.AssociateLabel = Nothing
        Me.txtFTELow8.AssociateLabelAutoSize = False
        Me.txtFTELow8.AssociateLabelHighlightOnFocus = False
        Me.txtFTELow8.AssociateLabelPadding = 0
        Me.txtFTELow8.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTELow8.AssociateLabelText = Nothing
        Me.txtFTELow8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow8.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTELow8.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow8.ChangeBackColorOnFocus = True
        Me.txtFTELow8.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTELow8.Editable = False
        Me.txtFTELow8.EnforceLowerCase = False
        Me.txtFTELow8.EnforceNormalCase = False
        Me.txtFTELow8.EnforceUpperCase = True
        Me.txtFTELow8.HasAssociateLabel = False
        Me.txtFTELow8.Location = New System.Drawing.Point(19, 230)
        Me.txtFTELow8.MaxLength = 6
        Me.txtFTELow8.MoneyPrecision = 4
        Me.txtFTELow8.Name = "txtFTELow8"
        Me.txtFTELow8.ReadOnly = True
        Me.txtFTELow8.Size = New System.Drawing.Size(43, 20)
        Me.txtFTELow8.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTELow8.StripTabsFromClipboardText = True
        Me.txtFTELow8.TabIndex = 28
        Me.txtFTELow8.TabStop = False
        Me.txtFTELow8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTEHigh6
        '
        Me.txtFTEHigh6.AllowNegativeNumbers = False
        Me.txtFTEHigh6.AssociateLabel = Nothing
        Me.txtFTEHigh6.AssociateLabelAutoSize = False
        Me.txtFTEHigh6.AssociateLabelHighlightOnFocus = False
        Me.txtFTEHigh6.AssociateLabelPadding = 0
        Me.txtFTEHigh6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTEHigh6.AssociateLabelText = Nothing
        Me.txtFTEHigh6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTEHigh6.ChangeBackColorOnFocus = True
        Me.txtFTEHigh6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTEHigh6.Editable = True
        Me.txtFTEHigh6.EnforceLowerCase = False
        Me.txtFTEHigh6.EnforceNormalCase = False
        Me.txtFTEHigh6.EnforceUpperCase = True
        Me.txtFTEHigh6.HasAssociateLabel = False
        Me.txtFTEHigh6.Location = New System.Drawing.Point(123, 178)
        Me.txtFTEHigh6.MaxLength = 6
        Me.txtFTEHigh6.MoneyPrecision = 4
        Me.txtFTEHigh6.Name = "txtFTEHigh6"
        Me.txtFTEHigh6.Size = New System.Drawing.Size(43, 20)
        Me.txtFTEHigh6.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTEHigh6.StripTabsFromClipboardText = True
        Me.txtFTEHigh6.TabIndex = 21
        Me.txtFTEHigh6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTELow6
        '
        Me.txtFTELow6.AllowNegativeNumbers = False
        Me.txtFTELow6.AssociateLabel = Nothing
        Me.txtFTELow6.AssociateLabelAutoSize = False
        Me.txtFTELow6.AssociateLabelHighlightOnFocus = False
        Me.txtFTELow6.AssociateLabelPadding = 0
        Me.txtFTELow6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTELow6.AssociateLabelText = Nothing
        Me.txtFTELow6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTELow6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow6.ChangeBackColorOnFocus = True
        Me.txtFTELow6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTELow6.Editable = False
        Me.txtFTELow6.EnforceLowerCase = False
        Me.txtFTELow6.EnforceNormalCase = False
        Me.txtFTELow6.EnforceUpperCase = True
        Me.txtFTELow6.HasAssociateLabel = False
        Me.txtFTELow6.Location = New System.Drawing.Point(19, 178)
        Me.txtFTELow6.MaxLength = 6
        Me.txtFTELow6.MoneyPrecision = 4
        Me.txtFTELow6.Name = "txtFTELow6"
        Me.txtFTELow6.ReadOnly = True
        Me.txtFTELow6.Size = New System.Drawing.Size(43, 20)
        Me.txtFTELow6.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTELow6.StripTabsFromClipboardText = True
        Me.txtFTELow6.TabIndex = 20
        Me.txtFTELow6.TabStop = False
        Me.txtFTELow6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkUseActual5
        '
        Me.chkUseActual5.AutoSize = True
        Me.chkUseActual5.Location = New System.Drawing.Point(231, 155)
        Me.chkUseActual5.Name = "chkUseActual5"
        Me.chkUseActual5.Size = New System.Drawing.Size(15, 14)
        Me.chkUseActual5.TabIndex = 18
        Me.chkUseActual5.TabStop = False
        Me.chkUseActual5.UseVisualStyleBackColor = True
        '
        'txtFTE5
        '
        Me.txtFTE5.AllowNegativeNumbers = False
        Me.txtFTE5.AssociateLabel = Nothing
        Me.txtFTE5.AssociateLabelAutoSize = False
        Me.txtFTE5.AssociateLabelHighlightOnFocus = False
        Me.txtFTE5.AssociateLabelPadding = 0
        Me.txtFTE5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTE5.AssociateLabelText = Nothing
        Me.txtFTE5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTE5.ChangeBackColorOnFocus = True
        Me.txtFTE5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTE5.Editable = True
        Me.txtFTE5.EnforceLowerCase = False
        Me.txtFTE5.EnforceNormalCase = False
        Me.txtFTE5.EnforceUpperCase = True
        Me.txtFTE5.HasAssociateLabel = False
        Me.txtFTE5.Location = New System.Drawing.Point(305, 152)
        Me.txtFTE5.MaxLength = 6
        Me.txtFTE5.MoneyPrecision = 4
        Me.txtFTE5.Name = "txtFTE5"
        Me.txtFTE5.Size = New System.Drawing.Size(43, 20)
        Me.txtFTE5.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTE5.StripTabsFromClipboardText = True
        Me.txtFTE5.TabIndex = 19
        Me.txtFTE5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTEHigh5
        '
        Me.txtFTEHigh5.AllowNegativeNumbers = False
        Me.txtFTEHigh5.AssociateLabel = Nothing
        Me.txtFTEHigh5.AssociateLabelAutoSize = False
        Me.txtFTEHigh5.AssociateLabelHighlightOnFocus = False
        Me.txtFTEHigh5.AssociateLabelPadding = 0
        Me.txtFTEHigh5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTEHigh5.AssociateLabelText = Nothing
        Me.txtFTEHigh5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTEHigh5.ChangeBackColorOnFocus = True
        Me.txtFTEHigh5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTEHigh5.Editable = True
        Me.txtFTEHigh5.EnforceLowerCase = False
        Me.txtFTEHigh5.EnforceNormalCase = False
        Me.txtFTEHigh5.EnforceUpperCase = True
        Me.txtFTEHigh5.HasAssociateLabel = False
        Me.txtFTEHigh5.Location = New System.Drawing.Point(123, 152)
        Me.txtFTEHigh5.MaxLength = 6
        Me.txtFTEHigh5.MoneyPrecision = 4
        Me.txtFTEHigh5.Name = "txtFTEHigh5"
        Me.txtFTEHigh5.Size = New System.Drawing.Size(43, 20)
        Me.txtFTEHigh5.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTEHigh5.StripTabsFromClipboardText = True
        Me.txtFTEHigh5.TabIndex = 17
        Me.txtFTEHigh5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTELow5
        '
        Me.txtFTELow5.AllowNegativeNumbers = False
        Me.txtFTELow5.AssociateLabel = Nothing
        Me.txtFTELow5.AssociateLabelAutoSize = False
        Me.txtFTELow5.AssociateLabelHighlightOnFocus = False
        Me.txtFTELow5.AssociateLabelPadding = 0
        Me.txtFTELow5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTELow5.AssociateLabelText = Nothing
        Me.txtFTELow5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTELow5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow5.ChangeBackColorOnFocus = True
        Me.txtFTELow5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTELow5.Editable = False
        Me.txtFTELow5.EnforceLowerCase = False
        Me.txtFTELow5.EnforceNormalCase = False
        Me.txtFTELow5.EnforceUpperCase = True
        Me.txtFTELow5.HasAssociateLabel = False
        Me.txtFTELow5.Location = New System.Drawing.Point(19, 152)
        Me.txtFTELow5.MaxLength = 6
        Me.txtFTELow5.MoneyPrecision = 4
        Me.txtFTELow5.Name = "txtFTELow5"
        Me.txtFTELow5.ReadOnly = True
        Me.txtFTELow5.Size = New System.Drawing.Size(43, 20)
        Me.txtFTELow5.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTELow5.StripTabsFromClipboardText = True
        Me.txtFTELow5.TabIndex = 16
        Me.txtFTELow5.TabStop = False
        Me.txtFTELow5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkUseActual4
        '
        Me.chkUseActual4.AutoSize = True
        Me.chkUseActual4.Location = New System.Drawing.Point(231, 129)
        Me.chkUseActual4.Name = "chkUseActual4"
        Me.chkUseActual4.Size = New System.Drawing.Size(15, 14)
        Me.chkUseActual4.TabIndex = 14
        Me.chkUseActual4.TabStop = False
        Me.chkUseActual4.UseVisualStyleBackColor = True
        '
        'txtFTE4
        '
        Me.txtFTE4.AllowNegativeNumbers = False
        Me.txtFTE4.AssociateLabel = Nothing
        Me.txtFTE4.AssociateLabelAutoSize = False
        Me.txtFTE4.AssociateLabelHighlightOnFocus = False
        Me.txtFTE4.AssociateLabelPadding = 0
        Me.txtFTE4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTE4.AssociateLabelText = Nothing
        Me.txtFTE4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTE4.ChangeBackColorOnFocus = True
        Me.txtFTE4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTE4.Editable = True
        Me.txtFTE4.EnforceLowerCase = False
        Me.txtFTE4.EnforceNormalCase = False
        Me.txtFTE4.EnforceUpperCase = True
        Me.txtFTE4.HasAssociateLabel = False
        Me.txtFTE4.Location = New System.Drawing.Point(305, 126)
        Me.txtFTE4.MaxLength = 6
        Me.txtFTE4.MoneyPrecision = 4
        Me.txtFTE4.Name = "txtFTE4"
        Me.txtFTE4.Size = New System.Drawing.Size(43, 20)
        Me.txtFTE4.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTE4.StripTabsFromClipboardText = True
        Me.txtFTE4.TabIndex = 15
        Me.txtFTE4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTEHigh4
        '
        Me.txtFTEHigh4.AllowNegativeNumbers = False
        Me.txtFTEHigh4.AssociateLabel = Nothing
        Me.txtFTEHigh4.AssociateLabelAutoSize = False
        Me.txtFTEHigh4.AssociateLabelHighlightOnFocus = False
        Me.txtFTEHigh4.AssociateLabelPadding = 0
        Me.txtFTEHigh4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTEHigh4.AssociateLabelText = Nothing
        Me.txtFTEHigh4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTEHigh4.ChangeBackColorOnFocus = True
        Me.txtFTEHigh4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTEHigh4.Editable = True
        Me.txtFTEHigh4.EnforceLowerCase = False
        Me.txtFTEHigh4.EnforceNormalCase = False
        Me.txtFTEHigh4.EnforceUpperCase = True
        Me.txtFTEHigh4.HasAssociateLabel = False
        Me.txtFTEHigh4.Location = New System.Drawing.Point(123, 126)
        Me.txtFTEHigh4.MaxLength = 6
        Me.txtFTEHigh4.MoneyPrecision = 4
        Me.txtFTEHigh4.Name = "txtFTEHigh4"
        Me.txtFTEHigh4.Size = New System.Drawing.Size(43, 20)
        Me.txtFTEHigh4.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTEHigh4.StripTabsFromClipboardText = True
        Me.txtFTEHigh4.TabIndex = 13
        Me.txtFTEHigh4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTELow4
        '
        Me.txtFTELow4.AllowNegativeNumbers = False
        Me.txtFTELow4.AssociateLabel = Nothing
        Me.txtFTELow4.AssociateLabelAutoSize = False
        Me.txtFTELow4.AssociateLabelHighlightOnFocus = False
        Me.txtFTELow4.AssociateLabelPadding = 0
        Me.txtFTELow4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTELow4.AssociateLabelText = Nothing
        Me.txtFTELow4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTELow4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow4.ChangeBackColorOnFocus = True
        Me.txtFTELow4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTELow4.Editable = False
        Me.txtFTELow4.EnforceLowerCase = False
        Me.txtFTELow4.EnforceNormalCase = False
        Me.txtFTELow4.EnforceUpperCase = True
        Me.txtFTELow4.HasAssociateLabel = False
        Me.txtFTELow4.Location = New System.Drawing.Point(19, 126)
        Me.txtFTELow4.MaxLength = 6
        Me.txtFTELow4.MoneyPrecision = 4
        Me.txtFTELow4.Name = "txtFTELow4"
        Me.txtFTELow4.ReadOnly = True
        Me.txtFTELow4.Size = New System.Drawing.Size(43, 20)
        Me.txtFTELow4.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTELow4.StripTabsFromClipboardText = True
        Me.txtFTELow4.TabIndex = 12
        Me.txtFTELow4.TabStop = False
        Me.txtFTELow4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkUseActual3
        '
        Me.chkUseActual3.AutoSize = True
        Me.chkUseActual3.Location = New System.Drawing.Point(231, 103)
        Me.chkUseActual3.Name = "chkUseActual3"
        Me.chkUseActual3.Size = New System.Drawing.Size(15, 14)
        Me.chkUseActual3.TabIndex = 10
        Me.chkUseActual3.TabStop = False
        Me.chkUseActual3.UseVisualStyleBackColor = True
        '
        'txtFTE3
        '
        Me.txtFTE3.AllowNegativeNumbers = False
        Me.txtFTE3.AssociateLabel = Nothing
        Me.txtFTE3.AssociateLabelAutoSize = False
        Me.txtFTE3.AssociateLabelHighlightOnFocus = False
        Me.txtFTE3.AssociateLabelPadding = 0
        Me.txtFTE3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTE3.AssociateLabelText = Nothing
        Me.txtFTE3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTE3.ChangeBackColorOnFocus = True
        Me.txtFTE3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTE3.Editable = True
        Me.txtFTE3.EnforceLowerCase = False
        Me.txtFTE3.EnforceNormalCase = False
        Me.txtFTE3.EnforceUpperCase = True
        Me.txtFTE3.HasAssociateLabel = False
        Me.txtFTE3.Location = New System.Drawing.Point(305, 100)
        Me.txtFTE3.MaxLength = 6
        Me.txtFTE3.MoneyPrecision = 4
        Me.txtFTE3.Name = "txtFTE3"
        Me.txtFTE3.Size = New System.Drawing.Size(43, 20)
        Me.txtFTE3.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTE3.StripTabsFromClipboardText = True
        Me.txtFTE3.TabIndex = 11
        Me.txtFTE3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTEHigh3
        '
        Me.txtFTEHigh3.AllowNegativeNumbers = False
        Me.txtFTEHigh3.AssociateLabel = Nothing
        Me.txtFTEHigh3.AssociateLabelAutoSize = False
        Me.txtFTEHigh3.AssociateLabelHighlightOnFocus = False
        Me.txtFTEHigh3.AssociateLabelPadding = 0
        Me.txtFTEHigh3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTEHigh3.AssociateLabelText = Nothing
        Me.txtFTEHigh3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTEHigh3.ChangeBackColorOnFocus = True
        Me.txtFTEHigh3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTEHigh3.Editable = True
        Me.txtFTEHigh3.EnforceLowerCase = False
        Me.txtFTEHigh3.EnforceNormalCase = False
        Me.txtFTEHigh3.EnforceUpperCase = True
        Me.txtFTEHigh3.HasAssociateLabel = False
        Me.txtFTEHigh3.Location = New System.Drawing.Point(123, 100)
        Me.txtFTEHigh3.MaxLength = 6
        Me.txtFTEHigh3.MoneyPrecision = 4
        Me.txtFTEHigh3.Name = "txtFTEHigh3"
        Me.txtFTEHigh3.Size = New System.Drawing.Size(43, 20)
        Me.txtFTEHigh3.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTEHigh3.StripTabsFromClipboardText = True
        Me.txtFTEHigh3.TabIndex = 9
        Me.txtFTEHigh3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTELow3
        '
        Me.txtFTELow3.AllowNegativeNumbers = False
        Me.txtFTELow3.AssociateLabel = Nothing
        Me.txtFTELow3.AssociateLabelAutoSize = False
        Me.txtFTELow3.AssociateLabelHighlightOnFocus = False
        Me.txtFTELow3.AssociateLabelPadding = 0
        Me.txtFTELow3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTELow3.AssociateLabelText = Nothing
        Me.txtFTELow3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTELow3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow3.ChangeBackColorOnFocus = True
        Me.txtFTELow3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTELow3.Editable = False
        Me.txtFTELow3.EnforceLowerCase = False
        Me.txtFTELow3.EnforceNormalCase = False
        Me.txtFTELow3.EnforceUpperCase = True
        Me.txtFTELow3.HasAssociateLabel = False
        Me.txtFTELow3.Location = New System.Drawing.Point(19, 100)
        Me.txtFTELow3.MaxLength = 6
        Me.txtFTELow3.MoneyPrecision = 4
        Me.txtFTELow3.Name = "txtFTELow3"
        Me.txtFTELow3.ReadOnly = True
        Me.txtFTELow3.Size = New System.Drawing.Size(43, 20)
        Me.txtFTELow3.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTELow3.StripTabsFromClipboardText = True
        Me.txtFTELow3.TabIndex = 8
        Me.txtFTELow3.TabStop = False
        Me.txtFTELow3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkUseActual2
        '
        Me.chkUseActual2.AutoSize = True
        Me.chkUseActual2.Location = New System.Drawing.Point(231, 77)
        Me.chkUseActual2.Name = "chkUseActual2"
        Me.chkUseActual2.Size = New System.Drawing.Size(15, 14)
        Me.chkUseActual2.TabIndex = 6
        Me.chkUseActual2.TabStop = False
        Me.chkUseActual2.UseVisualStyleBackColor = True
        '
        'txtFTE2
        '
        Me.txtFTE2.AllowNegativeNumbers = False
        Me.txtFTE2.AssociateLabel = Nothing
        Me.txtFTE2.AssociateLabelAutoSize = False
        Me.txtFTE2.AssociateLabelHighlightOnFocus = False
        Me.txtFTE2.AssociateLabelPadding = 0
        Me.txtFTE2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTE2.AssociateLabelText = Nothing
        Me.txtFTE2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTE2.ChangeBackColorOnFocus = True
        Me.txtFTE2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTE2.Editable = True
        Me.txtFTE2.EnforceLowerCase = False
        Me.txtFTE2.EnforceNormalCase = False
        Me.txtFTE2.EnforceUpperCase = True
        Me.txtFTE2.HasAssociateLabel = False
        Me.txtFTE2.Location = New System.Drawing.Point(305, 74)
        Me.txtFTE2.MaxLength = 6
        Me.txtFTE2.MoneyPrecision = 4
        Me.txtFTE2.Name = "txtFTE2"
        Me.txtFTE2.Size = New System.Drawing.Size(43, 20)
        Me.txtFTE2.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTE2.StripTabsFromClipboardText = True
        Me.txtFTE2.TabIndex = 7
        Me.txtFTE2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTEHigh2
        '
        Me.txtFTEHigh2.AllowNegativeNumbers = False
        Me.txtFTEHigh2.AssociateLabel = Nothing
        Me.txtFTEHigh2.AssociateLabelAutoSize = False
        Me.txtFTEHigh2.AssociateLabelHighlightOnFocus = False
        Me.txtFTEHigh2.AssociateLabelPadding = 0
        Me.txtFTEHigh2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTEHigh2.AssociateLabelText = Nothing
        Me.txtFTEHigh2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTEHigh2.ChangeBackColorOnFocus = True
        Me.txtFTEHigh2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTEHigh2.Editable = True
        Me.txtFTEHigh2.EnforceLowerCase = False
        Me.txtFTEHigh2.EnforceNormalCase = False
        Me.txtFTEHigh2.EnforceUpperCase = True
        Me.txtFTEHigh2.HasAssociateLabel = False
        Me.txtFTEHigh2.Location = New System.Drawing.Point(123, 74)
        Me.txtFTEHigh2.MaxLength = 6
        Me.txtFTEHigh2.MoneyPrecision = 4
        Me.txtFTEHigh2.Name = "txtFTEHigh2"
        Me.txtFTEHigh2.Size = New System.Drawing.Size(43, 20)
        Me.txtFTEHigh2.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTEHigh2.StripTabsFromClipboardText = True
        Me.txtFTEHigh2.TabIndex = 5
        Me.txtFTEHigh2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTELow2
        '
        Me.txtFTELow2.AllowNegativeNumbers = False
        Me.txtFTELow2.AssociateLabel = Nothing
        Me.txtFTELow2.AssociateLabelAutoSize = False
        Me.txtFTELow2.AssociateLabelHighlightOnFocus = False
        Me.txtFTELow2.AssociateLabelPadding = 0
        Me.txtFTELow2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTELow2.AssociateLabelText = Nothing
        Me.txtFTELow2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTELow2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow2.ChangeBackColorOnFocus = True
        Me.txtFTELow2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTELow2.Editable = False
        Me.txtFTELow2.EnforceLowerCase = False
        Me.txtFTELow2.EnforceNormalCase = False
        Me.txtFTELow2.EnforceUpperCase = True
        Me.txtFTELow2.HasAssociateLabel = False
        Me.txtFTELow2.Location = New System.Drawing.Point(19, 74)
        Me.txtFTELow2.MaxLength = 6
        Me.txtFTELow2.MoneyPrecision = 4
        Me.txtFTELow2.Name = "txtFTELow2"
        Me.txtFTELow2.ReadOnly = True
        Me.txtFTELow2.Size = New System.Drawing.Size(43, 20)
        Me.txtFTELow2.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTELow2.StripTabsFromClipboardText = True
        Me.txtFTELow2.TabIndex = 4
        Me.txtFTELow2.TabStop = False
        Me.txtFTELow2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkUseActual1
        '
        Me.chkUseActual1.AutoSize = True
        Me.chkUseActual1.Location = New System.Drawing.Point(231, 51)
        Me.chkUseActual1.Name = "chkUseActual1"
        Me.chkUseActual1.Size = New System.Drawing.Size(15, 14)
        Me.chkUseActual1.TabIndex = 2
        Me.chkUseActual1.TabStop = False
        Me.chkUseActual1.UseVisualStyleBackColor = True
        '
        'txtFTE1
        '
        Me.txtFTE1.AllowNegativeNumbers = False
        Me.txtFTE1.AssociateLabel = Nothing
        Me.txtFTE1.AssociateLabelAutoSize = False
        Me.txtFTE1.AssociateLabelHighlightOnFocus = False
        Me.txtFTE1.AssociateLabelPadding = 0
        Me.txtFTE1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTE1.AssociateLabelText = Nothing
        Me.txtFTE1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTE1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTE1.ChangeBackColorOnFocus = True
        Me.txtFTE1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTE1.Editable = True
        Me.txtFTE1.EnforceLowerCase = False
        Me.txtFTE1.EnforceNormalCase = False
        Me.txtFTE1.EnforceUpperCase = True
        Me.txtFTE1.HasAssociateLabel = False
        Me.txtFTE1.Location = New System.Drawing.Point(305, 48)
        Me.txtFTE1.MaxLength = 6
        Me.txtFTE1.MoneyPrecision = 4
        Me.txtFTE1.Name = "txtFTE1"
        Me.txtFTE1.Size = New System.Drawing.Size(43, 20)
        Me.txtFTE1.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTE1.StripTabsFromClipboardText = True
        Me.txtFTE1.TabIndex = 3
        Me.txtFTE1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTEHigh1
        '
        Me.txtFTEHigh1.AllowNegativeNumbers = False
        Me.txtFTEHigh1.AssociateLabel = Nothing
        Me.txtFTEHigh1.AssociateLabelAutoSize = False
        Me.txtFTEHigh1.AssociateLabelHighlightOnFocus = False
        Me.txtFTEHigh1.AssociateLabelPadding = 0
        Me.txtFTEHigh1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTEHigh1.AssociateLabelText = Nothing
        Me.txtFTEHigh1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTEHigh1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTEHigh1.ChangeBackColorOnFocus = True
        Me.txtFTEHigh1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTEHigh1.Editable = True
        Me.txtFTEHigh1.EnforceLowerCase = False
        Me.txtFTEHigh1.EnforceNormalCase = False
        Me.txtFTEHigh1.EnforceUpperCase = True
        Me.txtFTEHigh1.HasAssociateLabel = False
        Me.txtFTEHigh1.Location = New System.Drawing.Point(123, 48)
        Me.txtFTEHigh1.MaxLength = 6
        Me.txtFTEHigh1.MoneyPrecision = 4
        Me.txtFTEHigh1.Name = "txtFTEHigh1"
        Me.txtFTEHigh1.Size = New System.Drawing.Size(43, 20)
        Me.txtFTEHigh1.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTEHigh1.StripTabsFromClipboardText = True
        Me.txtFTEHigh1.TabIndex = 1
        Me.txtFTEHigh1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFTELow1
        '
        Me.txtFTELow1.AllowNegativeNumbers = False
        Me.txtFTELow1.AssociateLabel = Nothing
        Me.txtFTELow1.AssociateLabelAutoSize = False
        Me.txtFTELow1.AssociateLabelHighlightOnFocus = False
        Me.txtFTELow1.AssociateLabelPadding = 0
        Me.txtFTELow1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtFTELow1.AssociateLabelText = Nothing
        Me.txtFTELow1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFTELow1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFTELow1.ChangeBackColorOnFocus = True
        Me.txtFTELow1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faAllASCII
        Me.txtFTELow1.Editable = False
        Me.txtFTELow1.EnforceLowerCase = False
        Me.txtFTELow1.EnforceNormalCase = False
        Me.txtFTELow1.EnforceUpperCase = True
        Me.txtFTELow1.HasAssociateLabel = False
        Me.txtFTELow1.Location = New System.Drawing.Point(19, 48)
        Me.txtFTELow1.MaxLength = 6
        Me.txtFTELow1.MoneyPrecision = 4
        Me.txtFTELow1.Name = "txtFTELow1"
        Me.txtFTELow1.ReadOnly = True
        Me.txtFTELow1.Size = New System.Drawing.Size(43, 20)
        Me.txtFTELow1.StripTabsAndNewlinesFromClipboardText = False
        Me.txtFTELow1.StripTabsFromClipboardText = True
        Me.txtFTELow1.TabIndex = 0
        Me.txtFTELow1.TabStop = False
        Me.txtFTELow1.Text = "0.0000"
        Me.txtFTELow1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(302, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 13)
        Me.Label4.TabIndex = 540
        Me.Label4.Text = "FTE"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(207, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 539
        Me.Label3.Text = "Use Actual"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(120, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 538
        Me.Label2.Text = "High"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 537
        Me.Label1.Text = "Low"
        '
        'txtTableID
        '
        Me.txtTableID.AllowNegativeNumbers = False
        Me.txtTableID.AssociateLabel = Nothing
        Me.txtTableID.AssociateLabelAutoSize = False
        Me.txtTableID.AssociateLabelHighlightOnFocus = False
        Me.txtTableID.AssociateLabelPadding = 0
        Me.txtTableID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.txtTableID.AssociateLabelText = Nothing
        Me.txtTableID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTableID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTableID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtTableID.ChangeBackColorOnFocus = True
        Me.txtTableID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faNumericOnly
        Me.txtTableID.Editable = True
        Me.txtTableID.EnforceLowerCase = False
        Me.txtTableID.EnforceNormalCase = False
        Me.txtTableID.EnforceUpperCase = True
        Me.txtTableID.HasAssociateLabel = False
        Me.txtTableID.Location = New System.Drawing.Point(81, 20)
        Me.txtTableID.MaxLength = 6
        Me.txtTableID.MoneyPrecision = 2
        Me.txtTableID.Name = "txtTableID"
        Me.txtTableID.Size = New System.Drawing.Size(77, 20)
        Me.txtTableID.StripTabsAndNewlinesFromClipboardText = False
        Me.txtTableID.StripTabsFromClipboardText = True
        Me.txtTableID.TabIndex = 0
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(19, 24)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(54, 13)
        Me.TeltanorLabel5.TabIndex = 583
        Me.TeltanorLabel5.Text = "Table ID :"
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(243, 95)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(74, 13)
        Me.TeltanorLabel3.TabIndex = 573
        Me.TeltanorLabel3.Text = "Prorate Base :"
        Me.TeltanorLabel3.WillDrawBorder = True
        '
        'txtProrateBase
        '
        Me.txtProrateBase.AutoCompleteCustomSource = False
        Me.txtProrateBase.AutoCompleteMode = False
        Me.txtProrateBase.AutoCompleteSource = False
        Me.txtProrateBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtProrateBase.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtProrateBase.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtProrateBase.ChangeBackColorOnFocus = True
        Me.txtProrateBase.CharacterCasing = False
        Me.txtProrateBase.Editable = True
        Me.txtProrateBase.FormattedValue = ".00"
        Me.txtProrateBase.GridReturnUnformatted = False
        Me.txtProrateBase.HideSelection = False
        Me.txtProrateBase.Lines = False
        Me.txtProrateBase.Location = New System.Drawing.Point(324, 91)
        Me.txtProrateBase.Name = "txtProrateBase"
        Me.txtProrateBase.ScrollBars = False
        Me.txtProrateBase.Size = New System.Drawing.Size(100, 20)
        Me.txtProrateBase.TabIndex = 5
        Me.txtProrateBase.Text = ".00"
        Me.txtProrateBase.UnformattedValue = "0000000000"
        Me.txtProrateBase.WordWrap = False
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(19, 94)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(53, 13)
        Me.TeltanorLabel2.TabIndex = 571
        Me.TeltanorLabel2.Text = "EE Pays :"
        Me.TeltanorLabel2.WillDrawBorder = True
        '
        'txtEEPays
        '
        Me.txtEEPays.AutoCompleteCustomSource = False
        Me.txtEEPays.AutoCompleteMode = False
        Me.txtEEPays.AutoCompleteSource = False
        Me.txtEEPays.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEEPays.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEEPays.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtEEPays.ChangeBackColorOnFocus = True
        Me.txtEEPays.CharacterCasing = False
        Me.txtEEPays.Editable = True
        Me.txtEEPays.FormattedValue = ".00"
        Me.txtEEPays.GridReturnUnformatted = False
        Me.txtEEPays.HideSelection = False
        Me.txtEEPays.Lines = False
        Me.txtEEPays.Location = New System.Drawing.Point(81, 91)
        Me.txtEEPays.Name = "txtEEPays"
        Me.txtEEPays.ScrollBars = False
        Me.txtEEPays.Size = New System.Drawing.Size(100, 20)
        Me.txtEEPays.TabIndex = 4
        Me.txtEEPays.Text = ".00"
        Me.txtEEPays.UnformattedValue = "0000000000"
        Me.txtEEPays.WordWrap = False
        '
        'qcmbRangeType5
        '
        Me.qcmbRangeType5.AssociateLabel = Nothing
        Me.qcmbRangeType5.AssociateLabelAutoSize = False
        Me.qcmbRangeType5.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType5.AssociateLabelPadding = 0
        Me.qcmbRangeType5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qcmbRangeType5.AssociateLabelText = Nothing
        Me.qcmbRangeType5.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType5.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType5.Editable = True
        Me.qcmbRangeType5.FormattingEnabled = True
        Me.qcmbRangeType5.GrowOnGotFocus = False
        Me.qcmbRangeType5.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ctNone
        Me.qcmbRangeType5.HasAssociateLabel = False
        Me.qcmbRangeType5.IsMasterFile = False
        Me.qcmbRangeType5.Location = New System.Drawing.Point(125, 523)
        Me.qcmbRangeType5.Name = "qcmbRangeType5"
        Me.qcmbRangeType5.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType5.Sorted = True
        Me.qcmbRangeType5.TabIndex = 23
        '
        'qtxtClassFrom5
        '
        Me.qtxtClassFrom5.AllowNegativeNumbers = False
        Me.qtxtClassFrom5.AssociateLabel = Nothing
        Me.qtxtClassFrom5.AssociateLabelAutoSize = False
        Me.qtxtClassFrom5.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom5.AssociateLabelPadding = 0
        Me.qtxtClassFrom5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassFrom5.AssociateLabelText = Nothing
        Me.qtxtClassFrom5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom5.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassFrom5.Editable = True
        Me.qtxtClassFrom5.EnforceLowerCase = False
        Me.qtxtClassFrom5.EnforceNormalCase = False
        Me.qtxtClassFrom5.EnforceUpperCase = True
        Me.qtxtClassFrom5.HasAssociateLabel = False
        Me.qtxtClassFrom5.Location = New System.Drawing.Point(19, 523)
        Me.qtxtClassFrom5.MaxLength = 4
        Me.qtxtClassFrom5.MoneyPrecision = 2
        Me.qtxtClassFrom5.Name = "qtxtClassFrom5"
        Me.qtxtClassFrom5.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom5.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom5.StripTabsFromClipboardText = True
        Me.qtxtClassFrom5.TabIndex = 21
        '
        'qcmbRangeType6
        '
        Me.qcmbRangeType6.AssociateLabel = Nothing
        Me.qcmbRangeType6.AssociateLabelAutoSize = False
        Me.qcmbRangeType6.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType6.AssociateLabelPadding = 0
        Me.qcmbRangeType6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qcmbRangeType6.AssociateLabelText = Nothing
        Me.qcmbRangeType6.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType6.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType6.Editable = True
        Me.qcmbRangeType6.FormattingEnabled = True
        Me.qcmbRangeType6.GrowOnGotFocus = False
        Me.qcmbRangeType6.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ctNone
        Me.qcmbRangeType6.HasAssociateLabel = False
        Me.qcmbRangeType6.IsMasterFile = False
        Me.qcmbRangeType6.Location = New System.Drawing.Point(360, 523)
        Me.qcmbRangeType6.Name = "qcmbRangeType6"
        Me.qcmbRangeType6.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType6.Sorted = True
        Me.qcmbRangeType6.TabIndex = 26
        '
        'qtxtClassFrom6
        '
        Me.qtxtClassFrom6.AllowNegativeNumbers = False
        Me.qtxtClassFrom6.AssociateLabel = Nothing
        Me.qtxtClassFrom6.AssociateLabelAutoSize = False
        Me.qtxtClassFrom6.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom6.AssociateLabelPadding = 0
        Me.qtxtClassFrom6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassFrom6.AssociateLabelText = Nothing
        Me.qtxtClassFrom6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom6.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassFrom6.Editable = True
        Me.qtxtClassFrom6.EnforceLowerCase = False
        Me.qtxtClassFrom6.EnforceNormalCase = False
        Me.qtxtClassFrom6.EnforceUpperCase = True
        Me.qtxtClassFrom6.HasAssociateLabel = False
        Me.qtxtClassFrom6.Location = New System.Drawing.Point(272, 523)
        Me.qtxtClassFrom6.MaxLength = 4
        Me.qtxtClassFrom6.MoneyPrecision = 2
        Me.qtxtClassFrom6.Name = "qtxtClassFrom6"
        Me.qtxtClassFrom6.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom6.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom6.StripTabsFromClipboardText = True
        Me.qtxtClassFrom6.TabIndex = 24
        '
        'qtxtClassTo6
        '
        Me.qtxtClassTo6.AllowNegativeNumbers = False
        Me.qtxtClassTo6.AssociateLabel = Nothing
        Me.qtxtClassTo6.AssociateLabelAutoSize = False
        Me.qtxtClassTo6.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo6.AssociateLabelPadding = 0
        Me.qtxtClassTo6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassTo6.AssociateLabelText = Nothing
        Me.qtxtClassTo6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo6.ChangeBackColorOnFocus = True
        Me.qtxtClassTo6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassTo6.Editable = True
        Me.qtxtClassTo6.EnforceLowerCase = False
        Me.qtxtClassTo6.EnforceNormalCase = False
        Me.qtxtClassTo6.EnforceUpperCase = True
        Me.qtxtClassTo6.HasAssociateLabel = False
        Me.qtxtClassTo6.Location = New System.Drawing.Point(316, 523)
        Me.qtxtClassTo6.MaxLength = 4
        Me.qtxtClassTo6.MoneyPrecision = 2
        Me.qtxtClassTo6.Name = "qtxtClassTo6"
        Me.qtxtClassTo6.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo6.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo6.StripTabsFromClipboardText = True
        Me.qtxtClassTo6.TabIndex = 25
        '
        'qtxtClassTo5
        '
        Me.qtxtClassTo5.AllowNegativeNumbers = False
        Me.qtxtClassTo5.AssociateLabel = Nothing
        Me.qtxtClassTo5.AssociateLabelAutoSize = False
        Me.qtxtClassTo5.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo5.AssociateLabelPadding = 0
        Me.qtxtClassTo5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassTo5.AssociateLabelText = Nothing
        Me.qtxtClassTo5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo5.ChangeBackColorOnFocus = True
        Me.qtxtClassTo5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassTo5.Editable = True
        Me.qtxtClassTo5.EnforceLowerCase = False
        Me.qtxtClassTo5.EnforceNormalCase = False
        Me.qtxtClassTo5.EnforceUpperCase = True
        Me.qtxtClassTo5.HasAssociateLabel = False
        Me.qtxtClassTo5.Location = New System.Drawing.Point(81, 523)
        Me.qtxtClassTo5.MaxLength = 4
        Me.qtxtClassTo5.MoneyPrecision = 2
        Me.qtxtClassTo5.Name = "qtxtClassTo5"
        Me.qtxtClassTo5.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo5.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo5.StripTabsFromClipboardText = True
        Me.qtxtClassTo5.TabIndex = 22
        '
        'qcmbRangeType3
        '
        Me.qcmbRangeType3.AssociateLabel = Nothing
        Me.qcmbRangeType3.AssociateLabelAutoSize = False
        Me.qcmbRangeType3.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType3.AssociateLabelPadding = 0
        Me.qcmbRangeType3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qcmbRangeType3.AssociateLabelText = Nothing
        Me.qcmbRangeType3.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType3.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType3.Editable = True
        Me.qcmbRangeType3.FormattingEnabled = True
        Me.qcmbRangeType3.GrowOnGotFocus = False
        Me.qcmbRangeType3.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ctNone
        Me.qcmbRangeType3.HasAssociateLabel = False
        Me.qcmbRangeType3.IsMasterFile = False
        Me.qcmbRangeType3.Location = New System.Drawing.Point(125, 497)
        Me.qcmbRangeType3.Name = "qcmbRangeType3"
        Me.qcmbRangeType3.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType3.Sorted = True
        Me.qcmbRangeType3.TabIndex = 17
        '
        'qtxtClassFrom3
        '
        Me.qtxtClassFrom3.AllowNegativeNumbers = False
        Me.qtxtClassFrom3.AssociateLabel = Nothing
        Me.qtxtClassFrom3.AssociateLabelAutoSize = False
        Me.qtxtClassFrom3.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom3.AssociateLabelPadding = 0
        Me.qtxtClassFrom3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassFrom3.AssociateLabelText = Nothing
        Me.qtxtClassFrom3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom3.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassFrom3.Editable = True
        Me.qtxtClassFrom3.EnforceLowerCase = False
        Me.qtxtClassFrom3.EnforceNormalCase = False
        Me.qtxtClassFrom3.EnforceUpperCase = True
        Me.qtxtClassFrom3.HasAssociateLabel = False
        Me.qtxtClassFrom3.Location = New System.Drawing.Point(19, 497)
        Me.qtxtClassFrom3.MaxLength = 4
        Me.qtxtClassFrom3.MoneyPrecision = 2
        Me.qtxtClassFrom3.Name = "qtxtClassFrom3"
        Me.qtxtClassFrom3.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom3.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom3.StripTabsFromClipboardText = True
        Me.qtxtClassFrom3.TabIndex = 15
        '
        'qcmbRangeType4
        '
        Me.qcmbRangeType4.AssociateLabel = Nothing
        Me.qcmbRangeType4.AssociateLabelAutoSize = False
        Me.qcmbRangeType4.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType4.AssociateLabelPadding = 0
        Me.qcmbRangeType4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qcmbRangeType4.AssociateLabelText = Nothing
        Me.qcmbRangeType4.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType4.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType4.Editable = True
        Me.qcmbRangeType4.FormattingEnabled = True
        Me.qcmbRangeType4.GrowOnGotFocus = False
        Me.qcmbRangeType4.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ctNone
        Me.qcmbRangeType4.HasAssociateLabel = False
        Me.qcmbRangeType4.IsMasterFile = False
        Me.qcmbRangeType4.Location = New System.Drawing.Point(360, 497)
        Me.qcmbRangeType4.Name = "qcmbRangeType4"
        Me.qcmbRangeType4.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType4.Sorted = True
        Me.qcmbRangeType4.TabIndex = 20
        '
        'qtxtClassFrom4
        '
        Me.qtxtClassFrom4.AllowNegativeNumbers = False
        Me.qtxtClassFrom4.AssociateLabel = Nothing
        Me.qtxtClassFrom4.AssociateLabelAutoSize = False
        Me.qtxtClassFrom4.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom4.AssociateLabelPadding = 0
        Me.qtxtClassFrom4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassFrom4.AssociateLabelText = Nothing
        Me.qtxtClassFrom4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom4.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassFrom4.Editable = True
        Me.qtxtClassFrom4.EnforceLowerCase = False
        Me.qtxtClassFrom4.EnforceNormalCase = False
        Me.qtxtClassFrom4.EnforceUpperCase = True
        Me.qtxtClassFrom4.HasAssociateLabel = False
        Me.qtxtClassFrom4.Location = New System.Drawing.Point(272, 497)
        Me.qtxtClassFrom4.MaxLength = 4
        Me.qtxtClassFrom4.MoneyPrecision = 2
        Me.qtxtClassFrom4.Name = "qtxtClassFrom4"
        Me.qtxtClassFrom4.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom4.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom4.StripTabsFromClipboardText = True
        Me.qtxtClassFrom4.TabIndex = 18
        '
        'qtxtClassTo4
        '
        Me.qtxtClassTo4.AllowNegativeNumbers = False
        Me.qtxtClassTo4.AssociateLabel = Nothing
        Me.qtxtClassTo4.AssociateLabelAutoSize = False
        Me.qtxtClassTo4.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo4.AssociateLabelPadding = 0
        Me.qtxtClassTo4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassTo4.AssociateLabelText = Nothing
        Me.qtxtClassTo4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo4.ChangeBackColorOnFocus = True
        Me.qtxtClassTo4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassTo4.Editable = True
        Me.qtxtClassTo4.EnforceLowerCase = False
        Me.qtxtClassTo4.EnforceNormalCase = False
        Me.qtxtClassTo4.EnforceUpperCase = True
        Me.qtxtClassTo4.HasAssociateLabel = False
        Me.qtxtClassTo4.Location = New System.Drawing.Point(316, 497)
        Me.qtxtClassTo4.MaxLength = 4
        Me.qtxtClassTo4.MoneyPrecision = 2
        Me.qtxtClassTo4.Name = "qtxtClassTo4"
        Me.qtxtClassTo4.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo4.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo4.StripTabsFromClipboardText = True
        Me.qtxtClassTo4.TabIndex = 19
        '
        'qtxtClassTo3
        '
        Me.qtxtClassTo3.AllowNegativeNumbers = False
        Me.qtxtClassTo3.AssociateLabel = Nothing
        Me.qtxtClassTo3.AssociateLabelAutoSize = False
        Me.qtxtClassTo3.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo3.AssociateLabelPadding = 0
        Me.qtxtClassTo3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassTo3.AssociateLabelText = Nothing
        Me.qtxtClassTo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo3.ChangeBackColorOnFocus = True
        Me.qtxtClassTo3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassTo3.Editable = True
        Me.qtxtClassTo3.EnforceLowerCase = False
        Me.qtxtClassTo3.EnforceNormalCase = False
        Me.qtxtClassTo3.EnforceUpperCase = True
        Me.qtxtClassTo3.HasAssociateLabel = False
        Me.qtxtClassTo3.Location = New System.Drawing.Point(81, 497)
        Me.qtxtClassTo3.MaxLength = 4
        Me.qtxtClassTo3.MoneyPrecision = 2
        Me.qtxtClassTo3.Name = "qtxtClassTo3"
        Me.qtxtClassTo3.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo3.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo3.StripTabsFromClipboardText = True
        Me.qtxtClassTo3.TabIndex = 16
        '
        'qcmbRangeType2
        '
        Me.qcmbRangeType2.AssociateLabel = Nothing
        Me.qcmbRangeType2.AssociateLabelAutoSize = False
        Me.qcmbRangeType2.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType2.AssociateLabelPadding = 0
        Me.qcmbRangeType2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qcmbRangeType2.AssociateLabelText = Nothing
        Me.qcmbRangeType2.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType2.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType2.Editable = True
        Me.qcmbRangeType2.FormattingEnabled = True
        Me.qcmbRangeType2.GrowOnGotFocus = False
        Me.qcmbRangeType2.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ctNone
        Me.qcmbRangeType2.HasAssociateLabel = False
        Me.qcmbRangeType2.IsMasterFile = False
        Me.qcmbRangeType2.Location = New System.Drawing.Point(360, 471)
        Me.qcmbRangeType2.Name = "qcmbRangeType2"
        Me.qcmbRangeType2.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType2.Sorted = True
        Me.qcmbRangeType2.TabIndex = 14
        '
        'qcmbRangeType1
        '
        Me.qcmbRangeType1.AssociateLabel = Nothing
        Me.qcmbRangeType1.AssociateLabelAutoSize = False
        Me.qcmbRangeType1.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType1.AssociateLabelPadding = 0
        Me.qcmbRangeType1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qcmbRangeType1.AssociateLabelText = Nothing
        Me.qcmbRangeType1.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType1.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType1.Editable = True
        Me.qcmbRangeType1.FormattingEnabled = True
        Me.qcmbRangeType1.GrowOnGotFocus = False
        Me.qcmbRangeType1.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ctNone
        Me.qcmbRangeType1.HasAssociateLabel = False
        Me.qcmbRangeType1.IsMasterFile = False
        Me.qcmbRangeType1.Location = New System.Drawing.Point(125, 471)
        Me.qcmbRangeType1.Name = "qcmbRangeType1"
        Me.qcmbRangeType1.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType1.Sorted = True
        Me.qcmbRangeType1.TabIndex = 11
        '
        'qtxtClassFrom1
        '
        Me.qtxtClassFrom1.AllowNegativeNumbers = False
        Me.qtxtClassFrom1.AssociateLabel = Nothing
        Me.qtxtClassFrom1.AssociateLabelAutoSize = False
        Me.qtxtClassFrom1.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom1.AssociateLabelPadding = 0
        Me.qtxtClassFrom1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassFrom1.AssociateLabelText = Nothing
        Me.qtxtClassFrom1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom1.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassFrom1.Editable = True
        Me.qtxtClassFrom1.EnforceLowerCase = False
        Me.qtxtClassFrom1.EnforceNormalCase = False
        Me.qtxtClassFrom1.EnforceUpperCase = True
        Me.qtxtClassFrom1.HasAssociateLabel = False
        Me.qtxtClassFrom1.Location = New System.Drawing.Point(19, 471)
        Me.qtxtClassFrom1.MaxLength = 4
        Me.qtxtClassFrom1.MoneyPrecision = 2
        Me.qtxtClassFrom1.Name = "qtxtClassFrom1"
        Me.qtxtClassFrom1.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom1.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom1.StripTabsFromClipboardText = True
        Me.qtxtClassFrom1.TabIndex = 9
        '
        'qtxtClassFrom2
        '
        Me.qtxtClassFrom2.AllowNegativeNumbers = False
        Me.qtxtClassFrom2.AssociateLabel = Nothing
        Me.qtxtClassFrom2.AssociateLabelAutoSize = False
        Me.qtxtClassFrom2.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom2.AssociateLabelPadding = 0
        Me.qtxtClassFrom2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassFrom2.AssociateLabelText = Nothing
        Me.qtxtClassFrom2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom2.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassFrom2.Editable = True
        Me.qtxtClassFrom2.EnforceLowerCase = False
        Me.qtxtClassFrom2.EnforceNormalCase = False
        Me.qtxtClassFrom2.EnforceUpperCase = True
        Me.qtxtClassFrom2.HasAssociateLabel = False
        Me.qtxtClassFrom2.Location = New System.Drawing.Point(272, 471)
        Me.qtxtClassFrom2.MaxLength = 4
        Me.qtxtClassFrom2.MoneyPrecision = 2
        Me.qtxtClassFrom2.Name = "qtxtClassFrom2"
        Me.qtxtClassFrom2.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom2.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom2.StripTabsFromClipboardText = True
        Me.qtxtClassFrom2.TabIndex = 12
        '
        'qtxtClassTo2
        '
        Me.qtxtClassTo2.AllowNegativeNumbers = False
        Me.qtxtClassTo2.AssociateLabel = Nothing
        Me.qtxtClassTo2.AssociateLabelAutoSize = False
        Me.qtxtClassTo2.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo2.AssociateLabelPadding = 0
        Me.qtxtClassTo2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassTo2.AssociateLabelText = Nothing
        Me.qtxtClassTo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo2.ChangeBackColorOnFocus = True
        Me.qtxtClassTo2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassTo2.Editable = True
        Me.qtxtClassTo2.EnforceLowerCase = False
        Me.qtxtClassTo2.EnforceNormalCase = False
        Me.qtxtClassTo2.EnforceUpperCase = True
        Me.qtxtClassTo2.HasAssociateLabel = False
        Me.qtxtClassTo2.Location = New System.Drawing.Point(316, 471)
        Me.qtxtClassTo2.MaxLength = 4
        Me.qtxtClassTo2.MoneyPrecision = 2
        Me.qtxtClassTo2.Name = "qtxtClassTo2"
        Me.qtxtClassTo2.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo2.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo2.StripTabsFromClipboardText = True
        Me.qtxtClassTo2.TabIndex = 13
        '
        'qtxtClassTo1
        '
        Me.qtxtClassTo1.AllowNegativeNumbers = False
        Me.qtxtClassTo1.AssociateLabel = Nothing
        Me.qtxtClassTo1.AssociateLabelAutoSize = False
        Me.qtxtClassTo1.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo1.AssociateLabelPadding = 0
        Me.qtxtClassTo1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.sdAbove
        Me.qtxtClassTo1.AssociateLabelText = Nothing
        Me.qtxtClassTo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo1.ChangeBackColorOnFocus = True
        Me.qtxtClassTo1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.faUpperAndNumeric
        Me.qtxtClassTo1.Editable = True
        Me.qtxtClassTo1.EnforceLowerCase = False
        Me.qtxtClassTo1.EnforceNormalCase = False
        Me.qtxtClassTo1.EnforceUpperCase = True
        Me.qtxtClassTo1.HasAssociateLabel = False
        Me.qtxtClassTo1.Location = New System.Drawing.Point(81, 471)
        Me.qtxtClassTo1.MaxLength = 4
        Me.qtxtClassTo1.MoneyPrecision = 2
        Me.qtxtClassTo1.Name = "qtxtClassTo1"
        Me.qtxtClassTo1.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo1.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo1.StripTabsFromClipboardText = True
        Me.qtxtClassTo1.TabIndex = 10
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(19, 452)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(67, 13)
        Me.TeltanorLabel4.TabIndex = 535
        Me.TeltanorLabel4.Text = "Class Range"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'chkIgnore
        '
        Me.chkIgnore.AutoSize = True
        Me.chkIgnore.Location = New System.Drawing.Point(219, 57)
        Me.chkIgnore.Name = "chkIgnore"
        Me.chkIgnore.Size = New System.Drawing.Size(56, 17)
        Me.chkIgnore.TabIndex = 3
        Me.chkIgnore.Text = "Ignore"
        Me.chkIgnore.UseVisualStyleBackColor = True
        '
        'chkLockData
        '
        Me.chkLockData.AutoSize = True
        Me.chkLockData.Location = New System.Drawing.Point(111, 57)
        Me.chkLockData.Name = "chkLockData"
        Me.chkLockData.Size = New System.Drawing.Size(76, 17)
        Me.chkLockData.TabIndex = 2
        Me.chkLockData.Text = "Lock Data"
        Me.chkLockData.UseVisualStyleBackColor = True
        '
        'chkProrate
        '
        Me.chkProrate.AutoSize = True
        Me.chkProrate.Location = New System.Drawing.Point(19, 57)
        Me.chkProrate.Name = "chkProrate"
        Me.chkProrate.Size = New System.Drawing.Size(60, 17)
        Me.chkProrate.TabIndex = 1
        Me.chkProrate.Text = "Prorate"
        Me.chkProrate.UseVisualStyleBackColor = True
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(643, 24)
        Me.msMain.TabIndex = 13
        Me.msMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowStatus, Me.ToolStripSeparator2, Me.tsmExit})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(37, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmShowStatus
        '
        Me.tsmShowStatus.Name = "tsmShowStatus"
        Me.tsmShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmShowStatus.Size = New System.Drawing.Size(189, 22)
        Me.tsmShowStatus.Text = "Show &status"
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
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSaveAndReturn, Me.ToolStripSeparator4, Me.tsmClearScreen, Me.ToolStripSeparator8, Me.tsmPrintScreen})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(61, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmSaveAndReturn
        '
        Me.tsmSaveAndReturn.Name = "tsmSaveAndReturn"
        Me.tsmSaveAndReturn.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.tsmSaveAndReturn.Size = New System.Drawing.Size(184, 22)
        Me.tsmSaveAndReturn.Text = "Save and Return"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(181, 6)
        '
        'tsmClearScreen
        '
        Me.tsmClearScreen.Name = "tsmClearScreen"
        Me.tsmClearScreen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmClearScreen.Size = New System.Drawing.Size(184, 22)
        Me.tsmClearScreen.Text = "Clear screen"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(181, 6)
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(184, 22)
        Me.tsmPrintScreen.Text = "Print s&creen"
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbExit, Me.ToolStripSeparator1, Me.tsbSaveAndReturn, Me.tsbPrintScreen, Me.tsbClearScreen})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(643, 31)
        Me.tsMain.TabIndex = 14
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbExit
        '
        Me.tsbExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExit.Image = CType(resources.GetObject("tsbExit.Image"), System.Drawing.Image)
        Me.tsbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.Size = New System.Drawing.Size(28, 28)
        Me.tsbExit.ToolTipText = "Close this form [F12]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbSaveAndReturn
        '
        Me.tsbSaveAndReturn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveAndReturn.Image = CType(resources.GetObject("tsbSaveAndReturn.Image"), System.Drawing.Image)
        Me.tsbSaveAndReturn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveAndReturn.Name = "tsbSaveAndReturn"
        Me.tsbSaveAndReturn.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveAndReturn.Text = "ToolStripButton1"
        '
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Image = CType(resources.GetObject("tsbPrintScreen.Image"), System.Drawing.Image)
        Me.tsbPrintScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Size = New System.Drawing.Size(28, 28)
        '
        'tsbClearScreen
        '
        Me.tsbClearScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClearScreen.Image = CType(resources.GetObject("tsbClearScreen.Image"), System.Drawing.Image)
        Me.tsbClearScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClearScreen.Name = "tsbClearScreen"
        Me.tsbClearScreen.Size = New System.Drawing.Size(28, 28)
        Me.tsbClearScreen.Text = "ToolStripButton8"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'grpAuditInfo
        '
        Me.grpAuditInfo.Controls.Add(Me.lblAuditTime)
        Me.grpAuditInfo.Controls.Add(Me.lblAuditDate)
        Me.grpAuditInfo.Controls.Add(Me.lblAuditID)
        Me.grpAuditInfo.Controls.Add(Me.Label7)
        Me.grpAuditInfo.Controls.Add(Me.Label6)
        Me.grpAuditInfo.Controls.Add(Me.Label5)
        Me.grpAuditInfo.Location = New System.Drawing.Point(366, 549)
        Me.grpAuditInfo.Name = "grpAuditInfo"
        Me.grpAuditInfo.Size = New System.Drawing.Size(236, 82)
        Me.grpAuditInfo.TabIndex = 584
        Me.grpAuditInfo.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 538
        Me.Label5.Text = "Audit ID:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 539
        Me.Label6.Text = "Audit Date:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 540
        Me.Label7.Text = "Audit Time:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAuditID
        '
        Me.lblAuditID.AutoSize = True
        Me.lblAuditID.Location = New System.Drawing.Point(77, 9)
        Me.lblAuditID.Name = "lblAuditID"
        Me.lblAuditID.Size = New System.Drawing.Size(48, 13)
        Me.lblAuditID.TabIndex = 541
        Me.lblAuditID.Text = "Audit ID:"
        Me.lblAuditID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAuditDate
        '
        Me.lblAuditDate.AutoSize = True
        Me.lblAuditDate.Location = New System.Drawing.Point(77, 34)
        Me.lblAuditDate.Name = "lblAuditDate"
        Me.lblAuditDate.Size = New System.Drawing.Size(48, 13)
        Me.lblAuditDate.TabIndex = 542
        Me.lblAuditDate.Text = "Audit ID:"
        Me.lblAuditDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAuditTime
        '
        Me.lblAuditTime.AutoSize = True
        Me.lblAuditTime.Location = New System.Drawing.Point(77, 59)
        Me.lblAuditTime.Name = "lblAuditTime"
        Me.lblAuditTime.Size = New System.Drawing.Size(48, 13)
        Me.lblAuditTime.TabIndex = 543
        Me.lblAuditTime.Text = "Audit ID:"
        Me.lblAuditTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ucRepCode
        '
        Me.ucRepCode.Count = 6
        Me.ucRepCode.CurrDataTable = Nothing
        Me.ucRepCode.CurrSelectionType = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucRepCode.CurrSortMode = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucRepCode.Location = New System.Drawing.Point(19, 581)
        Me.ucRepCode.Name = "ucRepCode"
        Me.ucRepCode.Size = New System.Drawing.Size(289, 26)
        Me.ucRepCode.TabIndex = 28
        '
        'ucEmpType
        '
        Me.ucEmpType.Count = 6
        Me.ucEmpType.CurrDataTable = Nothing
        Me.ucEmpType.CurrSelectionType = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucEmpType.CurrSortMode = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucEmpType.Location = New System.Drawing.Point(19, 549)
        Me.ucEmpType.Name = "ucEmpType"
        Me.ucEmpType.Size = New System.Drawing.Size(331, 26)
        Me.ucEmpType.TabIndex = 27
        '
        'ucBargainingUnit
        '
        Me.ucBargainingUnit.Count = 6
        Me.ucBargainingUnit.CurrDataTable = Nothing
        Me.ucBargainingUnit.CurrSelectionType = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucBargainingUnit.CurrSortMode = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucBargainingUnit.Location = New System.Drawing.Point(19, 422)
        Me.ucBargainingUnit.Name = "ucBargainingUnit"
        Me.ucBargainingUnit.Size = New System.Drawing.Size(289, 27)
        Me.ucBargainingUnit.TabIndex = 8
        '
        'frmOP05Maint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 760)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.msMain)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmOP05Maint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OP5 Maintenance"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAuditInfo.ResumeLayout(False)
        Me.grpAuditInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
