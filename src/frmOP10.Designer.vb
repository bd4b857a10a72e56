Imports Microsoft.VisualBasic.CompilerServices
Imports TELTANORSystem.GUI.Forms
Imports TELTANORSystem.GUI.Interfaces
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Partial Class frmOP10
    Inherits VirtualReportForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOP10))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboFormFlag = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboExtract = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ucPayCode = New FenvaZo.ucPayCode()
        Me.ucEmpType = New FenvaZo.ucEmpTypes()
        Me.ucBargainingUnit = New FenvaZo.ucBargainingUnit()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cmbEmployeeList = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtSSN20 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN19 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN18 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN17 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN16 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN15 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN14 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN13 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN12 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN11 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN10 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN9 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN8 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN7 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN6 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN5 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtSSN1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbRangeType9 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qtxtClassFrom9 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbRangeType10 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qtxtClassFrom10 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassTo10 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassTo9 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbRangeType7 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qtxtClassFrom7 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcmbRangeType8 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qtxtClassFrom8 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassTo8 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtClassTo7 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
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
        Me.chkIncludeNonPrintableEmployees = New System.Windows.Forms.CheckBox()
        Me.cmbReportFormat = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtReportTitle = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.qlDistrict = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboDistricts = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbSaveReportPreset = New System.Windows.Forms.ToolStripButton()
        Me.tsbRetrieveReportPreset = New System.Windows.Forms.ToolStripButton()
        Me.tsbUndoChanges = New System.Windows.Forms.ToolStripButton()
        Me.tsbReset = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.tsbSubmitJob = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewJobScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRetainParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClearOnExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRetrieveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmUndoChanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSubmitJob = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cboFormFlag)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cboExtract)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ucPayCode)
        Me.GroupBox1.Controls.Add(Me.ucEmpType)
        Me.GroupBox1.Controls.Add(Me.ucBargainingUnit)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel6)
        Me.GroupBox1.Controls.Add(Me.cmbEmployeeList)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel5)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN20)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN19)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN18)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN17)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN16)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN15)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN14)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN13)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN12)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN11)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN10)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN9)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN8)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN7)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN6)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN5)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN4)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN3)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN2)
        Me.GroupBox1.Controls.Add(Me.qtxtSSN1)
        Me.GroupBox1.Controls.Add(Me.qcmbRangeType9)
        Me.GroupBox1.Controls.Add(Me.qtxtClassFrom9)
        Me.GroupBox1.Controls.Add(Me.qcmbRangeType10)
        Me.GroupBox1.Controls.Add(Me.qtxtClassFrom10)
        Me.GroupBox1.Controls.Add(Me.qtxtClassTo10)
        Me.GroupBox1.Controls.Add(Me.qtxtClassTo9)
        Me.GroupBox1.Controls.Add(Me.qcmbRangeType7)
        Me.GroupBox1.Controls.Add(Me.qtxtClassFrom7)
        Me.GroupBox1.Controls.Add(Me.qcmbRangeType8)
        Me.GroupBox1.Controls.Add(Me.qtxtClassFrom8)
        Me.GroupBox1.Controls.Add(Me.qtxtClassTo8)
        Me.GroupBox1.Controls.Add(Me.qtxtClassTo7)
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
        Me.GroupBox1.Controls.Add(Me.chkIncludeNonPrintableEmployees)
        Me.GroupBox1.Controls.Add(Me.cmbReportFormat)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtReportTitle)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.qlDistrict)
        Me.GroupBox1.Controls.Add(Me.cboDistricts)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(844, 532)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cboFormFlag
        '
        Me.cboFormFlag.AssociateLabel = Nothing
        Me.cboFormFlag.AssociateLabelAutoSize = False
        Me.cboFormFlag.AssociateLabelHighlightOnFocus = False
        Me.cboFormFlag.AssociateLabelPadding = 0
        Me.cboFormFlag.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.cboFormFlag.AssociateLabelText = Nothing
        Me.cboFormFlag.BackColor = System.Drawing.Color.White
        Me.cboFormFlag.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboFormFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormFlag.Editable = True
        Me.cboFormFlag.FormattingEnabled = True
        Me.cboFormFlag.GrowOnGotFocus = False
        Me.cboFormFlag.GrowToFit = TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboFormFlag.HasAssociateLabel = False
        Me.cboFormFlag.IsMasterFile = False
        Me.cboFormFlag.Location = New System.Drawing.Point(92, 114)
        Me.cboFormFlag.Name = "cboFormFlag"
        Me.cboFormFlag.Size = New System.Drawing.Size(222, 21)
        Me.cboFormFlag.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 529
        Me.Label4.Text = "Form Flag"
        '
        'cboExtract
        '
        Me.cboExtract.AssociateLabel = Nothing
        Me.cboExtract.AssociateLabelAutoSize = False
        Me.cboExtract.AssociateLabelHighlightOnFocus = False
        Me.cboExtract.AssociateLabelPadding = 0
        Me.cboExtract.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.cboExtract.AssociateLabelText = Nothing
        Me.cboExtract.BackColor = System.Drawing.Color.White
        Me.cboExtract.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboExtract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtract.Editable = True
        Me.cboExtract.FormattingEnabled = True
        Me.cboExtract.GrowOnGotFocus = False
        Me.cboExtract.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboExtract.HasAssociateLabel = False
        Me.cboExtract.IsMasterFile = False
        Me.cboExtract.Location = New System.Drawing.Point(92, 87)
        Me.cboExtract.Name = "cboExtract"
        Me.cboExtract.Size = New System.Drawing.Size(222, 21)
        Me.cboExtract.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 527
        Me.Label2.Text = "Extract"
        '
        'ucPayCode
        '
        Me.ucPayCode.CurrDataTable = Nothing
        Me.ucPayCode.CurrSelectionType = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucPayCode.CurrSortMode = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucPayCode.Location = New System.Drawing.Point(92, 373)
        Me.ucPayCode.Name = "ucPayCode"
        Me.ucPayCode.Size = New System.Drawing.Size(498, 29)
        Me.ucPayCode.TabIndex = 38
        '
        'ucEmpType
        '
        Me.ucEmpType.CurrDataTable = Nothing
        Me.ucEmpType.CurrSelectionType = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucEmpType.CurrSortMode = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucEmpType.Location = New System.Drawing.Point(92, 341)
        Me.ucEmpType.Name = "ucEmpType"
        Me.ucEmpType.Size = New System.Drawing.Size(498, 26)
        Me.ucEmpType.TabIndex = 37
        '
        'ucBargainingUnit
        '
        Me.ucBargainingUnit.CurrDataTable = Nothing
        Me.ucBargainingUnit.CurrSelectionType = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucBargainingUnit.CurrSortMode = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucBargainingUnit.Location = New System.Drawing.Point(92, 308)
        Me.ucBargainingUnit.Name = "ucBargainingUnit"
        Me.ucBargainingUnit.Size = New System.Drawing.Size(505, 27)
        Me.ucBargainingUnit.TabIndex = 36
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Location = New System.Drawing.Point(594, 399)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(72, 13)
        Me.TeltanorLabel6.TabIndex = 44
        Me.TeltanorLabel6.Text = "Employee List"
        Me.TeltanorLabel6.WillDrawBorder = True
        '
        'cmbEmployeeList
        '
        Me.cmbEmployeeList.AssociateLabel = Nothing
        Me.cmbEmployeeList.AssociateLabelAutoSize = False
        Me.cmbEmployeeList.AssociateLabelHighlightOnFocus = False
        Me.cmbEmployeeList.AssociateLabelPadding = 0
        Me.cmbEmployeeList.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.cmbEmployeeList.AssociateLabelText = Nothing
        Me.cmbEmployeeList.BackColor = System.Drawing.Color.White
        Me.cmbEmployeeList.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbEmployeeList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmployeeList.Editable = True
        Me.cmbEmployeeList.FormattingEnabled = True
        Me.cmbEmployeeList.GrowOnGotFocus = False
        Me.cmbEmployeeList.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbEmployeeList.HasAssociateLabel = False
        Me.cmbEmployeeList.IsMasterFile = False
        Me.cmbEmployeeList.Location = New System.Drawing.Point(597, 418)
        Me.cmbEmployeeList.Name = "cmbEmployeeList"
        Me.cmbEmployeeList.Size = New System.Drawing.Size(229, 21)
        Me.cmbEmployeeList.TabIndex = 60
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(8, 413)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(76, 13)
        Me.TeltanorLabel5.TabIndex = 524
        Me.TeltanorLabel5.Text = "SSN/EXTREF"
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'qtxtSSN20
        '
        Me.qtxtSSN20.AllowNegativeNumbers = False
        Me.qtxtSSN20.AssociateLabel = Nothing
        Me.qtxtSSN20.AssociateLabelAutoSize = False
        Me.qtxtSSN20.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN20.AssociateLabelPadding = 0
        Me.qtxtSSN20.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN20.AssociateLabelText = Nothing
        Me.qtxtSSN20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN20.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN20.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN20.ChangeBackColorOnFocus = True
        Me.qtxtSSN20.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN20.Editable = True
        Me.qtxtSSN20.EnforceLowerCase = False
        Me.qtxtSSN20.EnforceNormalCase = False
        Me.qtxtSSN20.EnforceUpperCase = False
        Me.qtxtSSN20.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN20.HasAssociateLabel = False
        Me.qtxtSSN20.Location = New System.Drawing.Point(494, 498)
        Me.qtxtSSN20.MaxLength = 9
        Me.qtxtSSN20.MoneyPrecision = 2
        Me.qtxtSSN20.Name = "qtxtSSN20"
        Me.qtxtSSN20.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN20.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN20.StripTabsFromClipboardText = True
        Me.qtxtSSN20.TabIndex = 59
        '
        'qtxtSSN19
        '
        Me.qtxtSSN19.AllowNegativeNumbers = False
        Me.qtxtSSN19.AssociateLabel = Nothing
        Me.qtxtSSN19.AssociateLabelAutoSize = False
        Me.qtxtSSN19.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN19.AssociateLabelPadding = 0
        Me.qtxtSSN19.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN19.AssociateLabelText = Nothing
        Me.qtxtSSN19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN19.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN19.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN19.ChangeBackColorOnFocus = True
        Me.qtxtSSN19.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN19.Editable = True
        Me.qtxtSSN19.EnforceLowerCase = False
        Me.qtxtSSN19.EnforceNormalCase = False
        Me.qtxtSSN19.EnforceUpperCase = False
        Me.qtxtSSN19.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN19.HasAssociateLabel = False
        Me.qtxtSSN19.Location = New System.Drawing.Point(394, 498)
        Me.qtxtSSN19.MaxLength = 9
        Me.qtxtSSN19.MoneyPrecision = 2
        Me.qtxtSSN19.Name = "qtxtSSN19"
        Me.qtxtSSN19.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN19.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN19.StripTabsFromClipboardText = True
        Me.qtxtSSN19.TabIndex = 58
        '
        'qtxtSSN18
        '
        Me.qtxtSSN18.AllowNegativeNumbers = False
        Me.qtxtSSN18.AssociateLabel = Nothing
        Me.qtxtSSN18.AssociateLabelAutoSize = False
        Me.qtxtSSN18.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN18.AssociateLabelPadding = 0
        Me.qtxtSSN18.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN18.AssociateLabelText = Nothing
        Me.qtxtSSN18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN18.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN18.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN18.ChangeBackColorOnFocus = True
        Me.qtxtSSN18.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN18.Editable = True
        Me.qtxtSSN18.EnforceLowerCase = False
        Me.qtxtSSN18.EnforceNormalCase = False
        Me.qtxtSSN18.EnforceUpperCase = False
        Me.qtxtSSN18.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN18.HasAssociateLabel = False
        Me.qtxtSSN18.Location = New System.Drawing.Point(293, 498)
        Me.qtxtSSN18.MaxLength = 9
        Me.qtxtSSN18.MoneyPrecision = 2
        Me.qtxtSSN18.Name = "qtxtSSN18"
        Me.qtxtSSN18.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN18.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN18.StripTabsFromClipboardText = True
        Me.qtxtSSN18.TabIndex = 57
        '
        'qtxtSSN17
        '
        Me.qtxtSSN17.AllowNegativeNumbers = False
        Me.qtxtSSN17.AssociateLabel = Nothing
        Me.qtxtSSN17.AssociateLabelAutoSize = False
        Me.qtxtSSN17.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN17.AssociateLabelPadding = 0
        Me.qtxtSSN17.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN17.AssociateLabelText = Nothing
        Me.qtxtSSN17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN17.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN17.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN17.ChangeBackColorOnFocus = True
        Me.qtxtSSN17.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN17.Editable = True
        Me.qtxtSSN17.EnforceLowerCase = False
        Me.qtxtSSN17.EnforceNormalCase = False
        Me.qtxtSSN17.EnforceUpperCase = False
        Me.qtxtSSN17.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN17.HasAssociateLabel = False
        Me.qtxtSSN17.Location = New System.Drawing.Point(193, 498)
        Me.qtxtSSN17.MaxLength = 9
        Me.qtxtSSN17.MoneyPrecision = 2
        Me.qtxtSSN17.Name = "qtxtSSN17"
        Me.qtxtSSN17.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN17.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN17.StripTabsFromClipboardText = True
        Me.qtxtSSN17.TabIndex = 56
        '
        'qtxtSSN16
        '
        Me.qtxtSSN16.AllowNegativeNumbers = False
        Me.qtxtSSN16.AssociateLabel = Nothing
        Me.qtxtSSN16.AssociateLabelAutoSize = False
        Me.qtxtSSN16.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN16.AssociateLabelPadding = 0
        Me.qtxtSSN16.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN16.AssociateLabelText = Nothing
        Me.qtxtSSN16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN16.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN16.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN16.ChangeBackColorOnFocus = True
        Me.qtxtSSN16.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN16.Editable = True
        Me.qtxtSSN16.EnforceLowerCase = False
        Me.qtxtSSN16.EnforceNormalCase = False
        Me.qtxtSSN16.EnforceUpperCase = False
        Me.qtxtSSN16.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN16.HasAssociateLabel = False
        Me.qtxtSSN16.Location = New System.Drawing.Point(92, 498)
        Me.qtxtSSN16.MaxLength = 9
        Me.qtxtSSN16.MoneyPrecision = 2
        Me.qtxtSSN16.Name = "qtxtSSN16"
        Me.qtxtSSN16.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN16.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN16.StripTabsFromClipboardText = True
        Me.qtxtSSN16.TabIndex = 55
        '
        'qtxtSSN15
        '
        Me.qtxtSSN15.AllowNegativeNumbers = False
        Me.qtxtSSN15.AssociateLabel = Nothing
        Me.qtxtSSN15.AssociateLabelAutoSize = False
        Me.qtxtSSN15.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN15.AssociateLabelPadding = 0
        Me.qtxtSSN15.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN15.AssociateLabelText = Nothing
        Me.qtxtSSN15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN15.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN15.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN15.ChangeBackColorOnFocus = True
        Me.qtxtSSN15.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN15.Editable = True
        Me.qtxtSSN15.EnforceLowerCase = False
        Me.qtxtSSN15.EnforceNormalCase = False
        Me.qtxtSSN15.EnforceUpperCase = False
        Me.qtxtSSN15.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN15.HasAssociateLabel = False
        Me.qtxtSSN15.Location = New System.Drawing.Point(494, 471)
        Me.qtxtSSN15.MaxLength = 9
        Me.qtxtSSN15.MoneyPrecision = 2
        Me.qtxtSSN15.Name = "qtxtSSN15"
        Me.qtxtSSN15.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN15.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN15.StripTabsFromClipboardText = True
        Me.qtxtSSN15.TabIndex = 54
        '
        'qtxtSSN14
        '
        Me.qtxtSSN14.AllowNegativeNumbers = False
        Me.qtxtSSN14.AssociateLabel = Nothing
        Me.qtxtSSN14.AssociateLabelAutoSize = False
        Me.qtxtSSN14.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN14.AssociateLabelPadding = 0
        Me.qtxtSSN14.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN14.AssociateLabelText = Nothing
        Me.qtxtSSN14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN14.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN14.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN14.ChangeBackColorOnFocus = True
        Me.qtxtSSN14.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN14.Editable = True
        Me.qtxtSSN14.EnforceLowerCase = False
        Me.qtxtSSN14.EnforceNormalCase = False
        Me.qtxtSSN14.EnforceUpperCase = False
        Me.qtxtSSN14.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN14.HasAssociateLabel = False
        Me.qtxtSSN14.Location = New System.Drawing.Point(394, 471)
        Me.qtxtSSN14.MaxLength = 9
        Me.qtxtSSN14.MoneyPrecision = 2
        Me.qtxtSSN14.Name = "qtxtSSN14"
        Me.qtxtSSN14.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN14.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN14.StripTabsFromClipboardText = True
        Me.qtxtSSN14.TabIndex = 53
        '
        'qtxtSSN13
        '
        Me.qtxtSSN13.AllowNegativeNumbers = False
        Me.qtxtSSN13.AssociateLabel = Nothing
        Me.qtxtSSN13.AssociateLabelAutoSize = False
        Me.qtxtSSN13.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN13.AssociateLabelPadding = 0
        Me.qtxtSSN13.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN13.AssociateLabelText = Nothing
        Me.qtxtSSN13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN13.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN13.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN13.ChangeBackColorOnFocus = True
        Me.qtxtSSN13.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN13.Editable = True
        Me.qtxtSSN13.EnforceLowerCase = False
        Me.qtxtSSN13.EnforceNormalCase = False
        Me.qtxtSSN13.EnforceUpperCase = False
        Me.qtxtSSN13.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN13.HasAssociateLabel = False
        Me.qtxtSSN13.Location = New System.Drawing.Point(293, 471)
        Me.qtxtSSN13.MaxLength = 9
        Me.qtxtSSN13.MoneyPrecision = 2
        Me.qtxtSSN13.Name = "qtxtSSN13"
        Me.qtxtSSN13.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN13.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN13.StripTabsFromClipboardText = True
        Me.qtxtSSN13.TabIndex = 52
        '
        'qtxtSSN12
        '
        Me.qtxtSSN12.AllowNegativeNumbers = False
        Me.qtxtSSN12.AssociateLabel = Nothing
        Me.qtxtSSN12.AssociateLabelAutoSize = False
        Me.qtxtSSN12.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN12.AssociateLabelPadding = 0
        Me.qtxtSSN12.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN12.AssociateLabelText = Nothing
        Me.qtxtSSN12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN12.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN12.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN12.ChangeBackColorOnFocus = True
        Me.qtxtSSN12.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN12.Editable = True
        Me.qtxtSSN12.EnforceLowerCase = False
        Me.qtxtSSN12.EnforceNormalCase = False
        Me.qtxtSSN12.EnforceUpperCase = False
        Me.qtxtSSN12.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN12.HasAssociateLabel = False
        Me.qtxtSSN12.Location = New System.Drawing.Point(193, 471)
        Me.qtxtSSN12.MaxLength = 9
        Me.qtxtSSN12.MoneyPrecision = 2
        Me.qtxtSSN12.Name = "qtxtSSN12"
        Me.qtxtSSN12.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN12.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN12.StripTabsFromClipboardText = True
        Me.qtxtSSN12.TabIndex = 51
        '
        'qtxtSSN11
        '
        Me.qtxtSSN11.AllowNegativeNumbers = False
        Me.qtxtSSN11.AssociateLabel = Nothing
        Me.qtxtSSN11.AssociateLabelAutoSize = False
        Me.qtxtSSN11.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN11.AssociateLabelPadding = 0
        Me.qtxtSSN11.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN11.AssociateLabelText = Nothing
        Me.qtxtSSN11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN11.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN11.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN11.ChangeBackColorOnFocus = True
        Me.qtxtSSN11.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN11.Editable = True
        Me.qtxtSSN11.EnforceLowerCase = False
        Me.qtxtSSN11.EnforceNormalCase = False
        Me.qtxtSSN11.EnforceUpperCase = False
        Me.qtxtSSN11.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN11.HasAssociateLabel = False
        Me.qtxtSSN11.Location = New System.Drawing.Point(92, 471)
        Me.qtxtSSN11.MaxLength = 9
        Me.qtxtSSN11.MoneyPrecision = 2
        Me.qtxtSSN11.Name = "qtxtSSN11"
        Me.qtxtSSN11.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN11.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN11.StripTabsFromClipboardText = True
        Me.qtxtSSN11.TabIndex = 50
        '
        'qtxtSSN10
        '
        Me.qtxtSSN10.AllowNegativeNumbers = False
        Me.qtxtSSN10.AssociateLabel = Nothing
        Me.qtxtSSN10.AssociateLabelAutoSize = False
        Me.qtxtSSN10.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN10.AssociateLabelPadding = 0
        Me.qtxtSSN10.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN10.AssociateLabelText = Nothing
        Me.qtxtSSN10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN10.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN10.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN10.ChangeBackColorOnFocus = True
        Me.qtxtSSN10.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN10.Editable = True
        Me.qtxtSSN10.EnforceLowerCase = False
        Me.qtxtSSN10.EnforceNormalCase = False
        Me.qtxtSSN10.EnforceUpperCase = False
        Me.qtxtSSN10.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN10.HasAssociateLabel = False
        Me.qtxtSSN10.Location = New System.Drawing.Point(494, 444)
        Me.qtxtSSN10.MaxLength = 9
        Me.qtxtSSN10.MoneyPrecision = 2
        Me.qtxtSSN10.Name = "qtxtSSN10"
        Me.qtxtSSN10.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN10.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN10.StripTabsFromClipboardText = True
        Me.qtxtSSN10.TabIndex = 49
        '
        'qtxtSSN9
        '
        Me.qtxtSSN9.AllowNegativeNumbers = False
        Me.qtxtSSN9.AssociateLabel = Nothing
        Me.qtxtSSN9.AssociateLabelAutoSize = False
        Me.qtxtSSN9.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN9.AssociateLabelPadding = 0
        Me.qtxtSSN9.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN9.AssociateLabelText = Nothing
        Me.qtxtSSN9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN9.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN9.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN9.ChangeBackColorOnFocus = True
        Me.qtxtSSN9.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN9.Editable = True
        Me.qtxtSSN9.EnforceLowerCase = False
        Me.qtxtSSN9.EnforceNormalCase = False
        Me.qtxtSSN9.EnforceUpperCase = False
        Me.qtxtSSN9.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN9.HasAssociateLabel = False
        Me.qtxtSSN9.Location = New System.Drawing.Point(394, 444)
        Me.qtxtSSN9.MaxLength = 9
        Me.qtxtSSN9.MoneyPrecision = 2
        Me.qtxtSSN9.Name = "qtxtSSN9"
        Me.qtxtSSN9.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN9.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN9.StripTabsFromClipboardText = True
        Me.qtxtSSN9.TabIndex = 48
        '
        'qtxtSSN8
        '
        Me.qtxtSSN8.AllowNegativeNumbers = False
        Me.qtxtSSN8.AssociateLabel = Nothing
        Me.qtxtSSN8.AssociateLabelAutoSize = False
        Me.qtxtSSN8.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN8.AssociateLabelPadding = 0
        Me.qtxtSSN8.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN8.AssociateLabelText = Nothing
        Me.qtxtSSN8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN8.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN8.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN8.ChangeBackColorOnFocus = True
        Me.qtxtSSN8.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN8.Editable = True
        Me.qtxtSSN8.EnforceLowerCase = False
        Me.qtxtSSN8.EnforceNormalCase = False
        Me.qtxtSSN8.EnforceUpperCase = False
        Me.qtxtSSN8.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN8.HasAssociateLabel = False
        Me.qtxtSSN8.Location = New System.Drawing.Point(293, 444)
        Me.qtxtSSN8.MaxLength = 9
        Me.qtxtSSN8.MoneyPrecision = 2
        Me.qtxtSSN8.Name = "qtxtSSN8"
        Me.qtxtSSN8.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN8.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN8.StripTabsFromClipboardText = True
        Me.qtxtSSN8.TabIndex = 47
        '
        'qtxtSSN7
        '
        Me.qtxtSSN7.AllowNegativeNumbers = False
        Me.qtxtSSN7.AssociateLabel = Nothing
        Me.qtxtSSN7.AssociateLabelAutoSize = False
        Me.qtxtSSN7.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN7.AssociateLabelPadding = 0
        Me.qtxtSSN7.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN7.AssociateLabelText = Nothing
        Me.qtxtSSN7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN7.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN7.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN7.ChangeBackColorOnFocus = True
        Me.qtxtSSN7.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN7.Editable = True
        Me.qtxtSSN7.EnforceLowerCase = False
        Me.qtxtSSN7.EnforceNormalCase = False
        Me.qtxtSSN7.EnforceUpperCase = False
        Me.qtxtSSN7.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN7.HasAssociateLabel = False
        Me.qtxtSSN7.Location = New System.Drawing.Point(193, 444)
        Me.qtxtSSN7.MaxLength = 9
        Me.qtxtSSN7.MoneyPrecision = 2
        Me.qtxtSSN7.Name = "qtxtSSN7"
        Me.qtxtSSN7.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN7.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN7.StripTabsFromClipboardText = True
        Me.qtxtSSN7.TabIndex = 46
        '
        'qtxtSSN6
        '
        Me.qtxtSSN6.AllowNegativeNumbers = False
        Me.qtxtSSN6.AssociateLabel = Nothing
        Me.qtxtSSN6.AssociateLabelAutoSize = False
        Me.qtxtSSN6.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN6.AssociateLabelPadding = 0
        Me.qtxtSSN6.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN6.AssociateLabelText = Nothing
        Me.qtxtSSN6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN6.ChangeBackColorOnFocus = True
        Me.qtxtSSN6.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN6.Editable = True
        Me.qtxtSSN6.EnforceLowerCase = False
        Me.qtxtSSN6.EnforceNormalCase = False
        Me.qtxtSSN6.EnforceUpperCase = False
        Me.qtxtSSN6.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN6.HasAssociateLabel = False
        Me.qtxtSSN6.Location = New System.Drawing.Point(92, 444)
        Me.qtxtSSN6.MaxLength = 9
        Me.qtxtSSN6.MoneyPrecision = 2
        Me.qtxtSSN6.Name = "qtxtSSN6"
        Me.qtxtSSN6.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN6.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN6.StripTabsFromClipboardText = True
        Me.qtxtSSN6.TabIndex = 45
        '
        'qtxtSSN5
        '
        Me.qtxtSSN5.AllowNegativeNumbers = False
        Me.qtxtSSN5.AssociateLabel = Nothing
        Me.qtxtSSN5.AssociateLabelAutoSize = False
        Me.qtxtSSN5.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN5.AssociateLabelPadding = 0
        Me.qtxtSSN5.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN5.AssociateLabelText = Nothing
        Me.qtxtSSN5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN5.ChangeBackColorOnFocus = True
        Me.qtxtSSN5.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN5.Editable = True
        Me.qtxtSSN5.EnforceLowerCase = False
        Me.qtxtSSN5.EnforceNormalCase = False
        Me.qtxtSSN5.EnforceUpperCase = False
        Me.qtxtSSN5.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN5.HasAssociateLabel = False
        Me.qtxtSSN5.Location = New System.Drawing.Point(494, 417)
        Me.qtxtSSN5.MaxLength = 9
        Me.qtxtSSN5.MoneyPrecision = 2
        Me.qtxtSSN5.Name = "qtxtSSN5"
        Me.qtxtSSN5.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN5.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN5.StripTabsFromClipboardText = True
        Me.qtxtSSN5.TabIndex = 44
        '
        'qtxtSSN4
        '
        Me.qtxtSSN4.AllowNegativeNumbers = False
        Me.qtxtSSN4.AssociateLabel = Nothing
        Me.qtxtSSN4.AssociateLabelAutoSize = False
        Me.qtxtSSN4.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN4.AssociateLabelPadding = 0
        Me.qtxtSSN4.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN4.AssociateLabelText = Nothing
        Me.qtxtSSN4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN4.ChangeBackColorOnFocus = True
        Me.qtxtSSN4.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN4.Editable = True
        Me.qtxtSSN4.EnforceLowerCase = False
        Me.qtxtSSN4.EnforceNormalCase = False
        Me.qtxtSSN4.EnforceUpperCase = False
        Me.qtxtSSN4.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN4.HasAssociateLabel = False
        Me.qtxtSSN4.Location = New System.Drawing.Point(394, 417)
        Me.qtxtSSN4.MaxLength = 9
        Me.qtxtSSN4.MoneyPrecision = 2
        Me.qtxtSSN4.Name = "qtxtSSN4"
        Me.qtxtSSN4.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN4.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN4.StripTabsFromClipboardText = True
        Me.qtxtSSN4.TabIndex = 43
        '
        'qtxtSSN3
        '
        Me.qtxtSSN3.AllowNegativeNumbers = False
        Me.qtxtSSN3.AssociateLabel = Nothing
        Me.qtxtSSN3.AssociateLabelAutoSize = False
        Me.qtxtSSN3.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN3.AssociateLabelPadding = 0
        Me.qtxtSSN3.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN3.AssociateLabelText = Nothing
        Me.qtxtSSN3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN3.ChangeBackColorOnFocus = True
        Me.qtxtSSN3.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN3.Editable = True
        Me.qtxtSSN3.EnforceLowerCase = False
        Me.qtxtSSN3.EnforceNormalCase = False
        Me.qtxtSSN3.EnforceUpperCase = False
        Me.qtxtSSN3.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN3.HasAssociateLabel = False
        Me.qtxtSSN3.Location = New System.Drawing.Point(293, 417)
        Me.qtxtSSN3.MaxLength = 9
        Me.qtxtSSN3.MoneyPrecision = 2
        Me.qtxtSSN3.Name = "qtxtSSN3"
        Me.qtxtSSN3.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN3.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN3.StripTabsFromClipboardText = True
        Me.qtxtSSN3.TabIndex = 41
        '
        'qtxtSSN2
        '
        Me.qtxtSSN2.AllowNegativeNumbers = False
        Me.qtxtSSN2.AssociateLabel = Nothing
        Me.qtxtSSN2.AssociateLabelAutoSize = False
        Me.qtxtSSN2.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN2.AssociateLabelPadding = 0
        Me.qtxtSSN2.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN2.AssociateLabelText = Nothing
        Me.qtxtSSN2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN2.ChangeBackColorOnFocus = True
        Me.qtxtSSN2.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN2.Editable = True
        Me.qtxtSSN2.EnforceLowerCase = False
        Me.qtxtSSN2.EnforceNormalCase = False
        Me.qtxtSSN2.EnforceUpperCase = False
        Me.qtxtSSN2.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN2.HasAssociateLabel = False
        Me.qtxtSSN2.Location = New System.Drawing.Point(193, 417)
        Me.qtxtSSN2.MaxLength = 9
        Me.qtxtSSN2.MoneyPrecision = 2
        Me.qtxtSSN2.Name = "qtxtSSN2"
        Me.qtxtSSN2.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN2.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN2.StripTabsFromClipboardText = True
        Me.qtxtSSN2.TabIndex = 40
        '
        'qtxtSSN1
        '
        Me.qtxtSSN1.AllowNegativeNumbers = False
        Me.qtxtSSN1.AssociateLabel = Nothing
        Me.qtxtSSN1.AssociateLabelAutoSize = False
        Me.qtxtSSN1.AssociateLabelHighlightOnFocus = False
        Me.qtxtSSN1.AssociateLabelPadding = 0
        Me.qtxtSSN1.AssociateLabelPosition = TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtSSN1.AssociateLabelText = Nothing
        Me.qtxtSSN1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSSN1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSSN1.ChangeBackColorOnFocus = True
        Me.qtxtSSN1.ContentSpec = TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.qtxtSSN1.Editable = True
        Me.qtxtSSN1.EnforceLowerCase = False
        Me.qtxtSSN1.EnforceNormalCase = False
        Me.qtxtSSN1.EnforceUpperCase = False
        Me.qtxtSSN1.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtxtSSN1.HasAssociateLabel = False
        Me.qtxtSSN1.Location = New System.Drawing.Point(92, 417)
        Me.qtxtSSN1.MaxLength = 9
        Me.qtxtSSN1.MoneyPrecision = 2
        Me.qtxtSSN1.Name = "qtxtSSN1"
        Me.qtxtSSN1.Size = New System.Drawing.Size(94, 21)
        Me.qtxtSSN1.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtSSN1.StripTabsFromClipboardText = True
        Me.qtxtSSN1.TabIndex = 39
        '
        'qcmbRangeType9
        '
        Me.qcmbRangeType9.AssociateLabel = Nothing
        Me.qcmbRangeType9.AssociateLabelAutoSize = False
        Me.qcmbRangeType9.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType9.AssociateLabelPadding = 0
        Me.qcmbRangeType9.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcmbRangeType9.AssociateLabelText = Nothing
        Me.qcmbRangeType9.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType9.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType9.Editable = True
        Me.qcmbRangeType9.FormattingEnabled = True
        Me.qcmbRangeType9.GrowOnGotFocus = False
        Me.qcmbRangeType9.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRangeType9.HasAssociateLabel = False
        Me.qcmbRangeType9.IsMasterFile = False
        Me.qcmbRangeType9.Location = New System.Drawing.Point(181, 281)
        Me.qcmbRangeType9.Name = "qcmbRangeType9"
        Me.qcmbRangeType9.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType9.Sorted = True
        Me.qcmbRangeType9.TabIndex = 32
        '
        'qtxtClassFrom9
        '
        Me.qtxtClassFrom9.AllowNegativeNumbers = False
        Me.qtxtClassFrom9.AssociateLabel = Nothing
        Me.qtxtClassFrom9.AssociateLabelAutoSize = False
        Me.qtxtClassFrom9.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom9.AssociateLabelPadding = 0
        Me.qtxtClassFrom9.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassFrom9.AssociateLabelText = Nothing
        Me.qtxtClassFrom9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom9.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom9.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom9.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom9.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassFrom9.Editable = True
        Me.qtxtClassFrom9.EnforceLowerCase = False
        Me.qtxtClassFrom9.EnforceNormalCase = False
        Me.qtxtClassFrom9.EnforceUpperCase = True
        Me.qtxtClassFrom9.HasAssociateLabel = False
        Me.qtxtClassFrom9.Location = New System.Drawing.Point(92, 281)
        Me.qtxtClassFrom9.MaxLength = 4
        Me.qtxtClassFrom9.MoneyPrecision = 2
        Me.qtxtClassFrom9.Name = "qtxtClassFrom9"
        Me.qtxtClassFrom9.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom9.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom9.StripTabsFromClipboardText = True
        Me.qtxtClassFrom9.TabIndex = 30
        '
        'qcmbRangeType10
        '
        Me.qcmbRangeType10.AssociateLabel = Nothing
        Me.qcmbRangeType10.AssociateLabelAutoSize = False
        Me.qcmbRangeType10.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType10.AssociateLabelPadding = 0
        Me.qcmbRangeType10.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcmbRangeType10.AssociateLabelText = Nothing
        Me.qcmbRangeType10.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType10.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType10.Editable = True
        Me.qcmbRangeType10.FormattingEnabled = True
        Me.qcmbRangeType10.GrowOnGotFocus = False
        Me.qcmbRangeType10.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRangeType10.HasAssociateLabel = False
        Me.qcmbRangeType10.IsMasterFile = False
        Me.qcmbRangeType10.Location = New System.Drawing.Point(416, 281)
        Me.qcmbRangeType10.Name = "qcmbRangeType10"
        Me.qcmbRangeType10.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType10.Sorted = True
        Me.qcmbRangeType10.TabIndex = 35
        '
        'qtxtClassFrom10
        '
        Me.qtxtClassFrom10.AllowNegativeNumbers = False
        Me.qtxtClassFrom10.AssociateLabel = Nothing
        Me.qtxtClassFrom10.AssociateLabelAutoSize = False
        Me.qtxtClassFrom10.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom10.AssociateLabelPadding = 0
        Me.qtxtClassFrom10.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassFrom10.AssociateLabelText = Nothing
        Me.qtxtClassFrom10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom10.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom10.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom10.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom10.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassFrom10.Editable = True
        Me.qtxtClassFrom10.EnforceLowerCase = False
        Me.qtxtClassFrom10.EnforceNormalCase = False
        Me.qtxtClassFrom10.EnforceUpperCase = True
        Me.qtxtClassFrom10.HasAssociateLabel = False
        Me.qtxtClassFrom10.Location = New System.Drawing.Point(328, 281)
        Me.qtxtClassFrom10.MaxLength = 4
        Me.qtxtClassFrom10.MoneyPrecision = 2
        Me.qtxtClassFrom10.Name = "qtxtClassFrom10"
        Me.qtxtClassFrom10.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom10.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom10.StripTabsFromClipboardText = True
        Me.qtxtClassFrom10.TabIndex = 33
        '
        'qtxtClassTo10
        '
        Me.qtxtClassTo10.AllowNegativeNumbers = False
        Me.qtxtClassTo10.AssociateLabel = Nothing
        Me.qtxtClassTo10.AssociateLabelAutoSize = False
        Me.qtxtClassTo10.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo10.AssociateLabelPadding = 0
        Me.qtxtClassTo10.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassTo10.AssociateLabelText = Nothing
        Me.qtxtClassTo10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo10.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo10.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo10.ChangeBackColorOnFocus = True
        Me.qtxtClassTo10.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassTo10.Editable = True
        Me.qtxtClassTo10.EnforceLowerCase = False
        Me.qtxtClassTo10.EnforceNormalCase = False
        Me.qtxtClassTo10.EnforceUpperCase = True
        Me.qtxtClassTo10.HasAssociateLabel = False
        Me.qtxtClassTo10.Location = New System.Drawing.Point(372, 281)
        Me.qtxtClassTo10.MaxLength = 4
        Me.qtxtClassTo10.MoneyPrecision = 2
        Me.qtxtClassTo10.Name = "qtxtClassTo10"
        Me.qtxtClassTo10.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo10.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo10.StripTabsFromClipboardText = True
        Me.qtxtClassTo10.TabIndex = 34
        '
        'qtxtClassTo9
        '
        Me.qtxtClassTo9.AllowNegativeNumbers = False
        Me.qtxtClassTo9.AssociateLabel = Nothing
        Me.qtxtClassTo9.AssociateLabelAutoSize = False
        Me.qtxtClassTo9.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo9.AssociateLabelPadding = 0
        Me.qtxtClassTo9.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassTo9.AssociateLabelText = Nothing
        Me.qtxtClassTo9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo9.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo9.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo9.ChangeBackColorOnFocus = True
        Me.qtxtClassTo9.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassTo9.Editable = True
        Me.qtxtClassTo9.EnforceLowerCase = False
        Me.qtxtClassTo9.EnforceNormalCase = False
        Me.qtxtClassTo9.EnforceUpperCase = True
        Me.qtxtClassTo9.HasAssociateLabel = False
        Me.qtxtClassTo9.Location = New System.Drawing.Point(137, 281)
        Me.qtxtClassTo9.MaxLength = 4
        Me.qtxtClassTo9.MoneyPrecision = 2
        Me.qtxtClassTo9.Name = "qtxtClassTo9"
        Me.qtxtClassTo9.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo9.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo9.StripTabsFromClipboardText = True
        Me.qtxtClassTo9.TabIndex = 31
        '
        'qcmbRangeType7
        '
        Me.qcmbRangeType7.AssociateLabel = Nothing
        Me.qcmbRangeType7.AssociateLabelAutoSize = False
        Me.qcmbRangeType7.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType7.AssociateLabelPadding = 0
        Me.qcmbRangeType7.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcmbRangeType7.AssociateLabelText = Nothing
        Me.qcmbRangeType7.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType7.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType7.Editable = True
        Me.qcmbRangeType7.FormattingEnabled = True
        Me.qcmbRangeType7.GrowOnGotFocus = False
        Me.qcmbRangeType7.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRangeType7.HasAssociateLabel = False
        Me.qcmbRangeType7.IsMasterFile = False
        Me.qcmbRangeType7.Location = New System.Drawing.Point(181, 254)
        Me.qcmbRangeType7.Name = "qcmbRangeType7"
        Me.qcmbRangeType7.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType7.Sorted = True
        Me.qcmbRangeType7.TabIndex = 26
        '
        'qtxtClassFrom7
        '
        Me.qtxtClassFrom7.AllowNegativeNumbers = False
        Me.qtxtClassFrom7.AssociateLabel = Nothing
        Me.qtxtClassFrom7.AssociateLabelAutoSize = False
        Me.qtxtClassFrom7.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom7.AssociateLabelPadding = 0
        Me.qtxtClassFrom7.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassFrom7.AssociateLabelText = Nothing
        Me.qtxtClassFrom7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom7.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom7.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom7.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom7.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassFrom7.Editable = True
        Me.qtxtClassFrom7.EnforceLowerCase = False
        Me.qtxtClassFrom7.EnforceNormalCase = False
        Me.qtxtClassFrom7.EnforceUpperCase = True
        Me.qtxtClassFrom7.HasAssociateLabel = False
        Me.qtxtClassFrom7.Location = New System.Drawing.Point(92, 254)
        Me.qtxtClassFrom7.MaxLength = 4
        Me.qtxtClassFrom7.MoneyPrecision = 2
        Me.qtxtClassFrom7.Name = "qtxtClassFrom7"
        Me.qtxtClassFrom7.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom7.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom7.StripTabsFromClipboardText = True
        Me.qtxtClassFrom7.TabIndex = 24
        '
        'qcmbRangeType8
        '
        Me.qcmbRangeType8.AssociateLabel = Nothing
        Me.qcmbRangeType8.AssociateLabelAutoSize = False
        Me.qcmbRangeType8.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType8.AssociateLabelPadding = 0
        Me.qcmbRangeType8.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcmbRangeType8.AssociateLabelText = Nothing
        Me.qcmbRangeType8.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType8.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType8.Editable = True
        Me.qcmbRangeType8.FormattingEnabled = True
        Me.qcmbRangeType8.GrowOnGotFocus = False
        Me.qcmbRangeType8.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRangeType8.HasAssociateLabel = False
        Me.qcmbRangeType8.IsMasterFile = False
        Me.qcmbRangeType8.Location = New System.Drawing.Point(416, 254)
        Me.qcmbRangeType8.Name = "qcmbRangeType8"
        Me.qcmbRangeType8.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType8.Sorted = True
        Me.qcmbRangeType8.TabIndex = 29
        '
        'qtxtClassFrom8
        '
        Me.qtxtClassFrom8.AllowNegativeNumbers = False
        Me.qtxtClassFrom8.AssociateLabel = Nothing
        Me.qtxtClassFrom8.AssociateLabelAutoSize = False
        Me.qtxtClassFrom8.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom8.AssociateLabelPadding = 0
        Me.qtxtClassFrom8.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassFrom8.AssociateLabelText = Nothing
        Me.qtxtClassFrom8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom8.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom8.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom8.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom8.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassFrom8.Editable = True
        Me.qtxtClassFrom8.EnforceLowerCase = False
        Me.qtxtClassFrom8.EnforceNormalCase = False
        Me.qtxtClassFrom8.EnforceUpperCase = True
        Me.qtxtClassFrom8.HasAssociateLabel = False
        Me.qtxtClassFrom8.Location = New System.Drawing.Point(328, 254)
        Me.qtxtClassFrom8.MaxLength = 4
        Me.qtxtClassFrom8.MoneyPrecision = 2
        Me.qtxtClassFrom8.Name = "qtxtClassFrom8"
        Me.qtxtClassFrom8.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom8.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom8.StripTabsFromClipboardText = True
        Me.qtxtClassFrom8.TabIndex = 27
        '
        'qtxtClassTo8
        '
        Me.qtxtClassTo8.AllowNegativeNumbers = False
        Me.qtxtClassTo8.AssociateLabel = Nothing
        Me.qtxtClassTo8.AssociateLabelAutoSize = False
        Me.qtxtClassTo8.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo8.AssociateLabelPadding = 0
        Me.qtxtClassTo8.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassTo8.AssociateLabelText = Nothing
        Me.qtxtClassTo8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo8.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo8.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo8.ChangeBackColorOnFocus = True
        Me.qtxtClassTo8.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassTo8.Editable = True
        Me.qtxtClassTo8.EnforceLowerCase = False
        Me.qtxtClassTo8.EnforceNormalCase = False
        Me.qtxtClassTo8.EnforceUpperCase = True
        Me.qtxtClassTo8.HasAssociateLabel = False
        Me.qtxtClassTo8.Location = New System.Drawing.Point(372, 254)
        Me.qtxtClassTo8.MaxLength = 4
        Me.qtxtClassTo8.MoneyPrecision = 2
        Me.qtxtClassTo8.Name = "qtxtClassTo8"
        Me.qtxtClassTo8.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo8.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo8.StripTabsFromClipboardText = True
        Me.qtxtClassTo8.TabIndex = 28
        '
        'qtxtClassTo7
        '
        Me.qtxtClassTo7.AllowNegativeNumbers = False
        Me.qtxtClassTo7.AssociateLabel = Nothing
        Me.qtxtClassTo7.AssociateLabelAutoSize = False
        Me.qtxtClassTo7.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo7.AssociateLabelPadding = 0
        Me.qtxtClassTo7.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassTo7.AssociateLabelText = Nothing
        Me.qtxtClassTo7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo7.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo7.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo7.ChangeBackColorOnFocus = True
        Me.qtxtClassTo7.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassTo7.Editable = True
        Me.qtxtClassTo7.EnforceLowerCase = False
        Me.qtxtClassTo7.EnforceNormalCase = False
        Me.qtxtClassTo7.EnforceUpperCase = True
        Me.qtxtClassTo7.HasAssociateLabel = False
        Me.qtxtClassTo7.Location = New System.Drawing.Point(137, 254)
        Me.qtxtClassTo7.MaxLength = 4
        Me.qtxtClassTo7.MoneyPrecision = 2
        Me.qtxtClassTo7.Name = "qtxtClassTo7"
        Me.qtxtClassTo7.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo7.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo7.StripTabsFromClipboardText = True
        Me.qtxtClassTo7.TabIndex = 25
        '
        'qcmbRangeType5
        '
        Me.qcmbRangeType5.AssociateLabel = Nothing
        Me.qcmbRangeType5.AssociateLabelAutoSize = False
        Me.qcmbRangeType5.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType5.AssociateLabelPadding = 0
        Me.qcmbRangeType5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcmbRangeType5.AssociateLabelText = Nothing
        Me.qcmbRangeType5.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType5.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType5.Editable = True
        Me.qcmbRangeType5.FormattingEnabled = True
        Me.qcmbRangeType5.GrowOnGotFocus = False
        Me.qcmbRangeType5.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRangeType5.HasAssociateLabel = False
        Me.qcmbRangeType5.IsMasterFile = False
        Me.qcmbRangeType5.Location = New System.Drawing.Point(181, 227)
        Me.qcmbRangeType5.Name = "qcmbRangeType5"
        Me.qcmbRangeType5.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType5.Sorted = True
        Me.qcmbRangeType5.TabIndex = 20
        '
        'qtxtClassFrom5
        '
        Me.qtxtClassFrom5.AllowNegativeNumbers = False
        Me.qtxtClassFrom5.AssociateLabel = Nothing
        Me.qtxtClassFrom5.AssociateLabelAutoSize = False
        Me.qtxtClassFrom5.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom5.AssociateLabelPadding = 0
        Me.qtxtClassFrom5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassFrom5.AssociateLabelText = Nothing
        Me.qtxtClassFrom5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom5.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassFrom5.Editable = True
        Me.qtxtClassFrom5.EnforceLowerCase = False
        Me.qtxtClassFrom5.EnforceNormalCase = False
        Me.qtxtClassFrom5.EnforceUpperCase = True
        Me.qtxtClassFrom5.HasAssociateLabel = False
        Me.qtxtClassFrom5.Location = New System.Drawing.Point(92, 227)
        Me.qtxtClassFrom5.MaxLength = 4
        Me.qtxtClassFrom5.MoneyPrecision = 2
        Me.qtxtClassFrom5.Name = "qtxtClassFrom5"
        Me.qtxtClassFrom5.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom5.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom5.StripTabsFromClipboardText = True
        Me.qtxtClassFrom5.TabIndex = 18
        '
        'qcmbRangeType6
        '
        Me.qcmbRangeType6.AssociateLabel = Nothing
        Me.qcmbRangeType6.AssociateLabelAutoSize = False
        Me.qcmbRangeType6.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType6.AssociateLabelPadding = 0
        Me.qcmbRangeType6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcmbRangeType6.AssociateLabelText = Nothing
        Me.qcmbRangeType6.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType6.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType6.Editable = True
        Me.qcmbRangeType6.FormattingEnabled = True
        Me.qcmbRangeType6.GrowOnGotFocus = False
        Me.qcmbRangeType6.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRangeType6.HasAssociateLabel = False
        Me.qcmbRangeType6.IsMasterFile = False
        Me.qcmbRangeType6.Location = New System.Drawing.Point(416, 227)
        Me.qcmbRangeType6.Name = "qcmbRangeType6"
        Me.qcmbRangeType6.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType6.Sorted = True
        Me.qcmbRangeType6.TabIndex = 23
        '
        'qtxtClassFrom6
        '
        Me.qtxtClassFrom6.AllowNegativeNumbers = False
        Me.qtxtClassFrom6.AssociateLabel = Nothing
        Me.qtxtClassFrom6.AssociateLabelAutoSize = False
        Me.qtxtClassFrom6.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom6.AssociateLabelPadding = 0
        Me.qtxtClassFrom6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassFrom6.AssociateLabelText = Nothing
        Me.qtxtClassFrom6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom6.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassFrom6.Editable = True
        Me.qtxtClassFrom6.EnforceLowerCase = False
        Me.qtxtClassFrom6.EnforceNormalCase = False
        Me.qtxtClassFrom6.EnforceUpperCase = True
        Me.qtxtClassFrom6.HasAssociateLabel = False
        Me.qtxtClassFrom6.Location = New System.Drawing.Point(328, 227)
        Me.qtxtClassFrom6.MaxLength = 4
        Me.qtxtClassFrom6.MoneyPrecision = 2
        Me.qtxtClassFrom6.Name = "qtxtClassFrom6"
        Me.qtxtClassFrom6.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom6.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom6.StripTabsFromClipboardText = True
        Me.qtxtClassFrom6.TabIndex = 21
        '
        'qtxtClassTo6
        '
        Me.qtxtClassTo6.AllowNegativeNumbers = False
        Me.qtxtClassTo6.AssociateLabel = Nothing
        Me.qtxtClassTo6.AssociateLabelAutoSize = False
        Me.qtxtClassTo6.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo6.AssociateLabelPadding = 0
        Me.qtxtClassTo6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassTo6.AssociateLabelText = Nothing
        Me.qtxtClassTo6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo6.ChangeBackColorOnFocus = True
        Me.qtxtClassTo6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassTo6.Editable = True
        Me.qtxtClassTo6.EnforceLowerCase = False
        Me.qtxtClassTo6.EnforceNormalCase = False
        Me.qtxtClassTo6.EnforceUpperCase = True
        Me.qtxtClassTo6.HasAssociateLabel = False
        Me.qtxtClassTo6.Location = New System.Drawing.Point(372, 227)
        Me.qtxtClassTo6.MaxLength = 4
        Me.qtxtClassTo6.MoneyPrecision = 2
        Me.qtxtClassTo6.Name = "qtxtClassTo6"
        Me.qtxtClassTo6.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo6.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo6.StripTabsFromClipboardText = True
        Me.qtxtClassTo6.TabIndex = 22
        '
        'qtxtClassTo5
        '
        Me.qtxtClassTo5.AllowNegativeNumbers = False
        Me.qtxtClassTo5.AssociateLabel = Nothing
        Me.qtxtClassTo5.AssociateLabelAutoSize = False
        Me.qtxtClassTo5.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo5.AssociateLabelPadding = 0
        Me.qtxtClassTo5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassTo5.AssociateLabelText = Nothing
        Me.qtxtClassTo5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo5.ChangeBackColorOnFocus = True
        Me.qtxtClassTo5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassTo5.Editable = True
        Me.qtxtClassTo5.EnforceLowerCase = False
        Me.qtxtClassTo5.EnforceNormalCase = False
        Me.qtxtClassTo5.EnforceUpperCase = True
        Me.qtxtClassTo5.HasAssociateLabel = False
        Me.qtxtClassTo5.Location = New System.Drawing.Point(137, 227)
        Me.qtxtClassTo5.MaxLength = 4
        Me.qtxtClassTo5.MoneyPrecision = 2
        Me.qtxtClassTo5.Name = "qtxtClassTo5"
        Me.qtxtClassTo5.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo5.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo5.StripTabsFromClipboardText = True
        Me.qtxtClassTo5.TabIndex = 19
        '
        'qcmbRangeType3
        '
        Me.qcmbRangeType3.AssociateLabel = Nothing
        Me.qcmbRangeType3.AssociateLabelAutoSize = False
        Me.qcmbRangeType3.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType3.AssociateLabelPadding = 0
        Me.qcmbRangeType3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcmbRangeType3.AssociateLabelText = Nothing
        Me.qcmbRangeType3.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType3.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType3.Editable = True
        Me.qcmbRangeType3.FormattingEnabled = True
        Me.qcmbRangeType3.GrowOnGotFocus = False
        Me.qcmbRangeType3.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRangeType3.HasAssociateLabel = False
        Me.qcmbRangeType3.IsMasterFile = False
        Me.qcmbRangeType3.Location = New System.Drawing.Point(181, 199)
        Me.qcmbRangeType3.Name = "qcmbRangeType3"
        Me.qcmbRangeType3.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType3.Sorted = True
        Me.qcmbRangeType3.TabIndex = 14
        '
        'qtxtClassFrom3
        '
        Me.qtxtClassFrom3.AllowNegativeNumbers = False
        Me.qtxtClassFrom3.AssociateLabel = Nothing
        Me.qtxtClassFrom3.AssociateLabelAutoSize = False
        Me.qtxtClassFrom3.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom3.AssociateLabelPadding = 0
        Me.qtxtClassFrom3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassFrom3.AssociateLabelText = Nothing
        Me.qtxtClassFrom3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom3.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassFrom3.Editable = True
        Me.qtxtClassFrom3.EnforceLowerCase = False
        Me.qtxtClassFrom3.EnforceNormalCase = False
        Me.qtxtClassFrom3.EnforceUpperCase = True
        Me.qtxtClassFrom3.HasAssociateLabel = False
        Me.qtxtClassFrom3.Location = New System.Drawing.Point(92, 199)
        Me.qtxtClassFrom3.MaxLength = 4
        Me.qtxtClassFrom3.MoneyPrecision = 2
        Me.qtxtClassFrom3.Name = "qtxtClassFrom3"
        Me.qtxtClassFrom3.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom3.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom3.StripTabsFromClipboardText = True
        Me.qtxtClassFrom3.TabIndex = 12
        '
        'qcmbRangeType4
        '
        Me.qcmbRangeType4.AssociateLabel = Nothing
        Me.qcmbRangeType4.AssociateLabelAutoSize = False
        Me.qcmbRangeType4.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType4.AssociateLabelPadding = 0
        Me.qcmbRangeType4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcmbRangeType4.AssociateLabelText = Nothing
        Me.qcmbRangeType4.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType4.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType4.Editable = True
        Me.qcmbRangeType4.FormattingEnabled = True
        Me.qcmbRangeType4.GrowOnGotFocus = False
        Me.qcmbRangeType4.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRangeType4.HasAssociateLabel = False
        Me.qcmbRangeType4.IsMasterFile = False
        Me.qcmbRangeType4.Location = New System.Drawing.Point(416, 200)
        Me.qcmbRangeType4.Name = "qcmbRangeType4"
        Me.qcmbRangeType4.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType4.Sorted = True
        Me.qcmbRangeType4.TabIndex = 17
        '
        'qtxtClassFrom4
        '
        Me.qtxtClassFrom4.AllowNegativeNumbers = False
        Me.qtxtClassFrom4.AssociateLabel = Nothing
        Me.qtxtClassFrom4.AssociateLabelAutoSize = False
        Me.qtxtClassFrom4.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom4.AssociateLabelPadding = 0
        Me.qtxtClassFrom4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassFrom4.AssociateLabelText = Nothing
        Me.qtxtClassFrom4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom4.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassFrom4.Editable = True
        Me.qtxtClassFrom4.EnforceLowerCase = False
        Me.qtxtClassFrom4.EnforceNormalCase = False
        Me.qtxtClassFrom4.EnforceUpperCase = True
        Me.qtxtClassFrom4.HasAssociateLabel = False
        Me.qtxtClassFrom4.Location = New System.Drawing.Point(328, 200)
        Me.qtxtClassFrom4.MaxLength = 4
        Me.qtxtClassFrom4.MoneyPrecision = 2
        Me.qtxtClassFrom4.Name = "qtxtClassFrom4"
        Me.qtxtClassFrom4.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom4.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom4.StripTabsFromClipboardText = True
        Me.qtxtClassFrom4.TabIndex = 15
        '
        'qtxtClassTo4
        '
        Me.qtxtClassTo4.AllowNegativeNumbers = False
        Me.qtxtClassTo4.AssociateLabel = Nothing
        Me.qtxtClassTo4.AssociateLabelAutoSize = False
        Me.qtxtClassTo4.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo4.AssociateLabelPadding = 0
        Me.qtxtClassTo4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassTo4.AssociateLabelText = Nothing
        Me.qtxtClassTo4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo4.ChangeBackColorOnFocus = True
        Me.qtxtClassTo4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassTo4.Editable = True
        Me.qtxtClassTo4.EnforceLowerCase = False
        Me.qtxtClassTo4.EnforceNormalCase = False
        Me.qtxtClassTo4.EnforceUpperCase = True
        Me.qtxtClassTo4.HasAssociateLabel = False
        Me.qtxtClassTo4.Location = New System.Drawing.Point(372, 200)
        Me.qtxtClassTo4.MaxLength = 4
        Me.qtxtClassTo4.MoneyPrecision = 2
        Me.qtxtClassTo4.Name = "qtxtClassTo4"
        Me.qtxtClassTo4.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo4.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo4.StripTabsFromClipboardText = True
        Me.qtxtClassTo4.TabIndex = 16
        '
        'qtxtClassTo3
        '
        Me.qtxtClassTo3.AllowNegativeNumbers = False
        Me.qtxtClassTo3.AssociateLabel = Nothing
        Me.qtxtClassTo3.AssociateLabelAutoSize = False
        Me.qtxtClassTo3.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo3.AssociateLabelPadding = 0
        Me.qtxtClassTo3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassTo3.AssociateLabelText = Nothing
        Me.qtxtClassTo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo3.ChangeBackColorOnFocus = True
        Me.qtxtClassTo3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassTo3.Editable = True
        Me.qtxtClassTo3.EnforceLowerCase = False
        Me.qtxtClassTo3.EnforceNormalCase = False
        Me.qtxtClassTo3.EnforceUpperCase = True
        Me.qtxtClassTo3.HasAssociateLabel = False
        Me.qtxtClassTo3.Location = New System.Drawing.Point(137, 199)
        Me.qtxtClassTo3.MaxLength = 4
        Me.qtxtClassTo3.MoneyPrecision = 2
        Me.qtxtClassTo3.Name = "qtxtClassTo3"
        Me.qtxtClassTo3.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo3.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo3.StripTabsFromClipboardText = True
        Me.qtxtClassTo3.TabIndex = 13
        '
        'qcmbRangeType2
        '
        Me.qcmbRangeType2.AssociateLabel = Nothing
        Me.qcmbRangeType2.AssociateLabelAutoSize = False
        Me.qcmbRangeType2.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType2.AssociateLabelPadding = 0
        Me.qcmbRangeType2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcmbRangeType2.AssociateLabelText = Nothing
        Me.qcmbRangeType2.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType2.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType2.Editable = True
        Me.qcmbRangeType2.FormattingEnabled = True
        Me.qcmbRangeType2.GrowOnGotFocus = False
        Me.qcmbRangeType2.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRangeType2.HasAssociateLabel = False
        Me.qcmbRangeType2.IsMasterFile = False
        Me.qcmbRangeType2.Location = New System.Drawing.Point(416, 172)
        Me.qcmbRangeType2.Name = "qcmbRangeType2"
        Me.qcmbRangeType2.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType2.Sorted = True
        Me.qcmbRangeType2.TabIndex = 11
        '
        'qcmbRangeType1
        '
        Me.qcmbRangeType1.AssociateLabel = Nothing
        Me.qcmbRangeType1.AssociateLabelAutoSize = False
        Me.qcmbRangeType1.AssociateLabelHighlightOnFocus = False
        Me.qcmbRangeType1.AssociateLabelPadding = 0
        Me.qcmbRangeType1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcmbRangeType1.AssociateLabelText = Nothing
        Me.qcmbRangeType1.BackColor = System.Drawing.Color.White
        Me.qcmbRangeType1.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcmbRangeType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbRangeType1.Editable = True
        Me.qcmbRangeType1.FormattingEnabled = True
        Me.qcmbRangeType1.GrowOnGotFocus = False
        Me.qcmbRangeType1.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcmbRangeType1.HasAssociateLabel = False
        Me.qcmbRangeType1.IsMasterFile = False
        Me.qcmbRangeType1.Location = New System.Drawing.Point(181, 172)
        Me.qcmbRangeType1.Name = "qcmbRangeType1"
        Me.qcmbRangeType1.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRangeType1.Sorted = True
        Me.qcmbRangeType1.TabIndex = 8
        '
        'qtxtClassFrom1
        '
        Me.qtxtClassFrom1.AllowNegativeNumbers = False
        Me.qtxtClassFrom1.AssociateLabel = Nothing
        Me.qtxtClassFrom1.AssociateLabelAutoSize = False
        Me.qtxtClassFrom1.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom1.AssociateLabelPadding = 0
        Me.qtxtClassFrom1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassFrom1.AssociateLabelText = Nothing
        Me.qtxtClassFrom1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom1.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassFrom1.Editable = True
        Me.qtxtClassFrom1.EnforceLowerCase = False
        Me.qtxtClassFrom1.EnforceNormalCase = False
        Me.qtxtClassFrom1.EnforceUpperCase = True
        Me.qtxtClassFrom1.HasAssociateLabel = False
        Me.qtxtClassFrom1.Location = New System.Drawing.Point(92, 172)
        Me.qtxtClassFrom1.MaxLength = 4
        Me.qtxtClassFrom1.MoneyPrecision = 2
        Me.qtxtClassFrom1.Name = "qtxtClassFrom1"
        Me.qtxtClassFrom1.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom1.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom1.StripTabsFromClipboardText = True
        Me.qtxtClassFrom1.TabIndex = 6
        '
        'qtxtClassFrom2
        '
        Me.qtxtClassFrom2.AllowNegativeNumbers = False
        Me.qtxtClassFrom2.AssociateLabel = Nothing
        Me.qtxtClassFrom2.AssociateLabelAutoSize = False
        Me.qtxtClassFrom2.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassFrom2.AssociateLabelPadding = 0
        Me.qtxtClassFrom2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassFrom2.AssociateLabelText = Nothing
        Me.qtxtClassFrom2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassFrom2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassFrom2.ChangeBackColorOnFocus = True
        Me.qtxtClassFrom2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassFrom2.Editable = True
        Me.qtxtClassFrom2.EnforceLowerCase = False
        Me.qtxtClassFrom2.EnforceNormalCase = False
        Me.qtxtClassFrom2.EnforceUpperCase = True
        Me.qtxtClassFrom2.HasAssociateLabel = False
        Me.qtxtClassFrom2.Location = New System.Drawing.Point(328, 172)
        Me.qtxtClassFrom2.MaxLength = 4
        Me.qtxtClassFrom2.MoneyPrecision = 2
        Me.qtxtClassFrom2.Name = "qtxtClassFrom2"
        Me.qtxtClassFrom2.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassFrom2.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassFrom2.StripTabsFromClipboardText = True
        Me.qtxtClassFrom2.TabIndex = 9
        '
        'qtxtClassTo2
        '
        Me.qtxtClassTo2.AllowNegativeNumbers = False
        Me.qtxtClassTo2.AssociateLabel = Nothing
        Me.qtxtClassTo2.AssociateLabelAutoSize = False
        Me.qtxtClassTo2.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo2.AssociateLabelPadding = 0
        Me.qtxtClassTo2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassTo2.AssociateLabelText = Nothing
        Me.qtxtClassTo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo2.ChangeBackColorOnFocus = True
        Me.qtxtClassTo2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassTo2.Editable = True
        Me.qtxtClassTo2.EnforceLowerCase = False
        Me.qtxtClassTo2.EnforceNormalCase = False
        Me.qtxtClassTo2.EnforceUpperCase = True
        Me.qtxtClassTo2.HasAssociateLabel = False
        Me.qtxtClassTo2.Location = New System.Drawing.Point(372, 172)
        Me.qtxtClassTo2.MaxLength = 4
        Me.qtxtClassTo2.MoneyPrecision = 2
        Me.qtxtClassTo2.Name = "qtxtClassTo2"
        Me.qtxtClassTo2.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo2.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo2.StripTabsFromClipboardText = True
        Me.qtxtClassTo2.TabIndex = 10
        '
        'qtxtClassTo1
        '
        Me.qtxtClassTo1.AllowNegativeNumbers = False
        Me.qtxtClassTo1.AssociateLabel = Nothing
        Me.qtxtClassTo1.AssociateLabelAutoSize = False
        Me.qtxtClassTo1.AssociateLabelHighlightOnFocus = False
        Me.qtxtClassTo1.AssociateLabelPadding = 0
        Me.qtxtClassTo1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtClassTo1.AssociateLabelText = Nothing
        Me.qtxtClassTo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtClassTo1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtClassTo1.ChangeBackColorOnFocus = True
        Me.qtxtClassTo1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphanumeric
        Me.qtxtClassTo1.Editable = True
        Me.qtxtClassTo1.EnforceLowerCase = False
        Me.qtxtClassTo1.EnforceNormalCase = False
        Me.qtxtClassTo1.EnforceUpperCase = True
        Me.qtxtClassTo1.HasAssociateLabel = False
        Me.qtxtClassTo1.Location = New System.Drawing.Point(137, 172)
        Me.qtxtClassTo1.MaxLength = 4
        Me.qtxtClassTo1.MoneyPrecision = 2
        Me.qtxtClassTo1.Name = "qtxtClassTo1"
        Me.qtxtClassTo1.Size = New System.Drawing.Size(38, 20)
        Me.qtxtClassTo1.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtClassTo1.StripTabsFromClipboardText = True
        Me.qtxtClassTo1.TabIndex = 7
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(17, 176)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(67, 13)
        Me.TeltanorLabel4.TabIndex = 502
        Me.TeltanorLabel4.Text = "Class Range"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'chkIncludeNonPrintableEmployees
        '
        Me.chkIncludeNonPrintableEmployees.AutoSize = True
        Me.chkIncludeNonPrintableEmployees.Location = New System.Drawing.Point(328, 64)
        Me.chkIncludeNonPrintableEmployees.Name = "chkIncludeNonPrintableEmployees"
        Me.chkIncludeNonPrintableEmployees.Size = New System.Drawing.Size(256, 17)
        Me.chkIncludeNonPrintableEmployees.TabIndex = 2
        Me.chkIncludeNonPrintableEmployees.Text = "Include non-printable employees in edit checking"
        Me.chkIncludeNonPrintableEmployees.UseVisualStyleBackColor = True
        '
        'cmbReportFormat
        '
        Me.cmbReportFormat.AssociateLabel = Nothing
        Me.cmbReportFormat.AssociateLabelAutoSize = False
        Me.cmbReportFormat.AssociateLabelHighlightOnFocus = False
        Me.cmbReportFormat.AssociateLabelPadding = 0
        Me.cmbReportFormat.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.cmbReportFormat.AssociateLabelText = Nothing
        Me.cmbReportFormat.BackColor = System.Drawing.Color.White
        Me.cmbReportFormat.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbReportFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportFormat.Editable = True
        Me.cmbReportFormat.FormattingEnabled = True
        Me.cmbReportFormat.GrowOnGotFocus = False
        Me.cmbReportFormat.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbReportFormat.HasAssociateLabel = False
        Me.cmbReportFormat.IsMasterFile = False
        Me.cmbReportFormat.Location = New System.Drawing.Point(92, 141)
        Me.cmbReportFormat.Name = "cmbReportFormat"
        Me.cmbReportFormat.Size = New System.Drawing.Size(222, 21)
        Me.cmbReportFormat.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Report format"
        '
        'txtReportTitle
        '
        Me.txtReportTitle.AllowNegativeNumbers = False
        Me.txtReportTitle.AssociateLabel = Nothing
        Me.txtReportTitle.AssociateLabelAutoSize = False
        Me.txtReportTitle.AssociateLabelHighlightOnFocus = False
        Me.txtReportTitle.AssociateLabelPadding = 0
        Me.txtReportTitle.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.txtReportTitle.AssociateLabelText = Nothing
        Me.txtReportTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReportTitle.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReportTitle.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtReportTitle.ChangeBackColorOnFocus = True
        Me.txtReportTitle.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.FreeText
        Me.txtReportTitle.Editable = True
        Me.txtReportTitle.EnforceLowerCase = False
        Me.txtReportTitle.EnforceNormalCase = False
        Me.txtReportTitle.EnforceUpperCase = False
        Me.txtReportTitle.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportTitle.HasAssociateLabel = False
        Me.txtReportTitle.Location = New System.Drawing.Point(92, 60)
        Me.txtReportTitle.MaxLength = 30
        Me.txtReportTitle.MoneyPrecision = 2
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(222, 21)
        Me.txtReportTitle.StripTabsAndNewlinesFromClipboardText = False
        Me.txtReportTitle.StripTabsFromClipboardText = True
        Me.txtReportTitle.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Report title"
        '
        'qlDistrict
        '
        Me.qlDistrict.BorderColor = System.Drawing.Color.Blue
        Me.qlDistrict.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlDistrict.BorderWidth = 1.3!
        Me.qlDistrict.Location = New System.Drawing.Point(45, 36)
        Me.qlDistrict.Name = "qlDistrict"
        Me.qlDistrict.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlDistrict.Size = New System.Drawing.Size(39, 16)
        Me.qlDistrict.TabIndex = 16
        Me.qlDistrict.Text = "District:"
        Me.qlDistrict.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.qlDistrict.WillDrawBorder = True
        '
        'cboDistricts
        '
        Me.cboDistricts.AssociateLabel = Nothing
        Me.cboDistricts.AssociateLabelAutoSize = False
        Me.cboDistricts.AssociateLabelHighlightOnFocus = False
        Me.cboDistricts.AssociateLabelPadding = 0
        Me.cboDistricts.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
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
        Me.cboDistricts.Location = New System.Drawing.Point(92, 33)
        Me.cboDistricts.Name = "cboDistricts"
        Me.cboDistricts.Size = New System.Drawing.Size(263, 21)
        Me.cboDistricts.TabIndex = 0
        Me.cboDistricts.Tag = "R"
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSaveReportPreset, Me.tsbRetrieveReportPreset, Me.tsbUndoChanges, Me.tsbReset, Me.tsbPrintScreen, Me.tsbSubmitJob, Me.ToolStripSeparator5, Me.tsbClose})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(865, 31)
        Me.tsMain.TabIndex = 47
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbSaveReportPreset
        '
        Me.tsbSaveReportPreset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveReportPreset.Image = CType(resources.GetObject("tsbSaveReportPreset.Image"), System.Drawing.Image)
        Me.tsbSaveReportPreset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveReportPreset.Name = "tsbSaveReportPreset"
        Me.tsbSaveReportPreset.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveReportPreset.Text = "ToolStripButton1"
        '
        'tsbRetrieveReportPreset
        '
        Me.tsbRetrieveReportPreset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRetrieveReportPreset.Image = CType(resources.GetObject("tsbRetrieveReportPreset.Image"), System.Drawing.Image)
        Me.tsbRetrieveReportPreset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRetrieveReportPreset.Name = "tsbRetrieveReportPreset"
        Me.tsbRetrieveReportPreset.Size = New System.Drawing.Size(28, 28)
        Me.tsbRetrieveReportPreset.Text = "ToolStripButton2"
        '
        'tsbUndoChanges
        '
        Me.tsbUndoChanges.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUndoChanges.Image = CType(resources.GetObject("tsbUndoChanges.Image"), System.Drawing.Image)
        Me.tsbUndoChanges.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUndoChanges.Name = "tsbUndoChanges"
        Me.tsbUndoChanges.Size = New System.Drawing.Size(28, 28)
        Me.tsbUndoChanges.Text = "ToolStripButton4"
        Me.tsbUndoChanges.Visible = False
        '
        'tsbReset
        '
        Me.tsbReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReset.Image = CType(resources.GetObject("tsbReset.Image"), System.Drawing.Image)
        Me.tsbReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReset.Name = "tsbReset"
        Me.tsbReset.Size = New System.Drawing.Size(28, 28)
        Me.tsbReset.Text = "ToolStripButton5"
        '
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Image = CType(resources.GetObject("tsbPrintScreen.Image"), System.Drawing.Image)
        Me.tsbPrintScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintScreen.Text = "ToolStripButton3"
        '
        'tsbSubmitJob
        '
        Me.tsbSubmitJob.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSubmitJob.Image = CType(resources.GetObject("tsbSubmitJob.Image"), System.Drawing.Image)
        Me.tsbSubmitJob.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSubmitJob.Name = "tsbSubmitJob"
        Me.tsbSubmitJob.Size = New System.Drawing.Size(28, 28)
        Me.tsbSubmitJob.Text = "ToolStripButton6"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'tsbClose
        '
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(28, 28)
        Me.tsbClose.Text = "ToolStripButton1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(865, 24)
        Me.MenuStrip1.TabIndex = 46
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowStatus, Me.tsmViewJobScript, Me.ToolStripSeparator1, Me.tsmRetainParameters, Me.tsmClearOnExit, Me.ToolStripSeparator2, Me.tsmClose})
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
        'tsmViewJobScript
        '
        Me.tsmViewJobScript.Name = "tsmViewJobScript"
        Me.tsmViewJobScript.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.tsmViewJobScript.Size = New System.Drawing.Size(189, 22)
        Me.tsmViewJobScript.Text = "&View job script"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        'tsmRetainParameters
        '
        Me.tsmRetainParameters.Name = "tsmRetainParameters"
        Me.tsmRetainParameters.Size = New System.Drawing.Size(189, 22)
        Me.tsmRetainParameters.Text = "Retain &parameters"
        Me.tsmRetainParameters.Visible = False
        '
        'tsmClearOnExit
        '
        Me.tsmClearOnExit.Name = "tsmClearOnExit"
        Me.tsmClearOnExit.Size = New System.Drawing.Size(189, 22)
        Me.tsmClearOnExit.Text = "Clear on e&xit"
        Me.tsmClearOnExit.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(186, 6)
        Me.ToolStripSeparator2.Visible = False
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(189, 22)
        Me.tsmClose.Text = "C&lose"
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSaveReportPreset, Me.tsmRetrieveReportPreset, Me.tsmUndoChanges, Me.tsmReset, Me.tsmSubmitJob, Me.ToolStripSeparator6, Me.tsmPrintScreen})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(61, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmSaveReportPreset
        '
        Me.tsmSaveReportPreset.Name = "tsmSaveReportPreset"
        Me.tsmSaveReportPreset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmSaveReportPreset.Size = New System.Drawing.Size(227, 22)
        Me.tsmSaveReportPreset.Text = "Save &report preset"
        '
        'tsmRetrieveReportPreset
        '
        Me.tsmRetrieveReportPreset.Name = "tsmRetrieveReportPreset"
        Me.tsmRetrieveReportPreset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.tsmRetrieveReportPreset.Size = New System.Drawing.Size(227, 22)
        Me.tsmRetrieveReportPreset.Text = "Re&trieve report preset"
        '
        'tsmUndoChanges
        '
        Me.tsmUndoChanges.Name = "tsmUndoChanges"
        Me.tsmUndoChanges.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.tsmUndoChanges.Size = New System.Drawing.Size(227, 22)
        Me.tsmUndoChanges.Text = "&Undo changes"
        Me.tsmUndoChanges.Visible = False
        '
        'tsmReset
        '
        Me.tsmReset.Name = "tsmReset"
        Me.tsmReset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tsmReset.Size = New System.Drawing.Size(227, 22)
        Me.tsmReset.Text = "&Clear Screen"
        '
        'tsmSubmitJob
        '
        Me.tsmSubmitJob.Name = "tsmSubmitJob"
        Me.tsmSubmitJob.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSubmitJob.Size = New System.Drawing.Size(227, 22)
        Me.tsmSubmitJob.Text = "Submit &job"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(224, 6)
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(227, 22)
        Me.tsmPrintScreen.Text = "Print s&creen"
        '
        'frmOP10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(865, 650)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmOP10"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ACA                                                                                                                                                                                                    "
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
