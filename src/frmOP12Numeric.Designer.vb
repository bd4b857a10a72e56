<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOP12Numeric
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOP12Numeric))
        Me.tsmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbReturn = New System.Windows.Forms.ToolStripButton()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.tsbClear = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrintForm = New System.Windows.Forms.ToolStripButton()
        Me.OptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ssStatus = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txtPlanStart = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel9 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtStartMonth = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtEndMonth = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtBox14 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtBox15Value = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblBox15Value = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtBox15FTE = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblBox15FTE = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtBox16 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtBox17 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ssStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsmClear
        '
        Me.tsmClear.Name = "tsmClear"
        Me.tsmClear.ShortcutKeyDisplayString = "Shift+F1"
        Me.tsmClear.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmClear.Size = New System.Drawing.Size(162, 22)
        Me.tsmClear.Text = "Clear"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbReturn, Me.tsbClose, Me.tsbClear, Me.tsbPrintForm})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(411, 31)
        Me.ToolStrip1.TabIndex = 91
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbReturn
        '
        Me.tsbReturn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReturn.Image = CType(resources.GetObject("tsbReturn.Image"), System.Drawing.Image)
        Me.tsbReturn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReturn.Name = "tsbReturn"
        Me.tsbReturn.Size = New System.Drawing.Size(28, 28)
        Me.tsbReturn.Text = "ToolStripButton1"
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
        'tsbClear
        '
        Me.tsbClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClear.Image = CType(resources.GetObject("tsbClear.Image"), System.Drawing.Image)
        Me.tsbClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClear.Name = "tsbClear"
        Me.tsbClear.Size = New System.Drawing.Size(28, 28)
        Me.tsbClear.Text = "ToolStripButton1"
        '
        'tsbPrintForm
        '
        Me.tsbPrintForm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintForm.Image = CType(resources.GetObject("tsbPrintForm.Image"), System.Drawing.Image)
        Me.tsbPrintForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintForm.Name = "tsbPrintForm"
        Me.tsbPrintForm.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintForm.Text = "ToolStripButton1"
        '
        'OptionToolStripMenuItem
        '
        Me.OptionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmReturn, Me.tsmClear, Me.tsmPrint})
        Me.OptionToolStripMenuItem.Name = "OptionToolStripMenuItem"
        Me.OptionToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionToolStripMenuItem.Text = "Options"
        '
        'tsmReturn
        '
        Me.tsmReturn.Name = "tsmReturn"
        Me.tsmReturn.ShortcutKeyDisplayString = "Ctrl+R"
        Me.tsmReturn.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tsmReturn.Size = New System.Drawing.Size(162, 22)
        Me.tsmReturn.Text = "Return"
        '
        'tsmPrint
        '
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.ShortcutKeyDisplayString = "F11"
        Me.tsmPrint.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrint.Size = New System.Drawing.Size(162, 22)
        Me.tsmPrint.Text = "Print Screen"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(411, 24)
        Me.MenuStrip1.TabIndex = 90
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmClose})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeyDisplayString = "F12"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(128, 22)
        Me.tsmClose.Text = "Close"
        '
        'ssStatus
        '
        Me.ssStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.ssStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus})
        Me.ssStatus.Location = New System.Drawing.Point(0, 55)
        Me.ssStatus.Name = "ssStatus"
        Me.ssStatus.Size = New System.Drawing.Size(411, 22)
        Me.ssStatus.TabIndex = 92
        Me.ssStatus.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(396, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPlanStart
        '
        Me.txtPlanStart.AllowNegativeNumbers = False
        Me.txtPlanStart.AssociateLabel = Nothing
        Me.txtPlanStart.AssociateLabelAutoSize = False
        Me.txtPlanStart.AssociateLabelHighlightOnFocus = False
        Me.txtPlanStart.AssociateLabelPadding = 0
        Me.txtPlanStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtPlanStart.AssociateLabelText = Nothing
        Me.txtPlanStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPlanStart.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPlanStart.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtPlanStart.ChangeBackColorOnFocus = True
        Me.txtPlanStart.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphabetic
        Me.txtPlanStart.Editable = True
        Me.txtPlanStart.EnforceLowerCase = False
        Me.txtPlanStart.EnforceNormalCase = False
        Me.txtPlanStart.EnforceUpperCase = False
        Me.txtPlanStart.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlanStart.HasAssociateLabel = False
        Me.txtPlanStart.Location = New System.Drawing.Point(197, 105)
        Me.txtPlanStart.MaxLength = 2
        Me.txtPlanStart.MoneyPrecision = 2
        Me.txtPlanStart.Name = "txtPlanStart"
        Me.txtPlanStart.Size = New System.Drawing.Size(36, 21)
        Me.txtPlanStart.StripTabsAndNewlinesFromClipboardText = True
        Me.txtPlanStart.StripTabsFromClipboardText = True
        Me.txtPlanStart.TabIndex = 93
        '
        'TeltanorLabel9
        '
        Me.TeltanorLabel9.AutoSize = True
        Me.TeltanorLabel9.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel9.BorderWidth = 1.3!
        Me.TeltanorLabel9.Location = New System.Drawing.Point(135, 109)
        Me.TeltanorLabel9.Name = "TeltanorLabel9"
        Me.TeltanorLabel9.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.Size = New System.Drawing.Size(56, 13)
        Me.TeltanorLabel9.TabIndex = 94
        Me.TeltanorLabel9.Text = "Plan Start:"
        Me.TeltanorLabel9.WillDrawBorder = True
        '
        'txtStartMonth
        '
        Me.txtStartMonth.AllowNegativeNumbers = False
        Me.txtStartMonth.AssociateLabel = Nothing
        Me.txtStartMonth.AssociateLabelAutoSize = False
        Me.txtStartMonth.AssociateLabelHighlightOnFocus = False
        Me.txtStartMonth.AssociateLabelPadding = 0
        Me.txtStartMonth.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtStartMonth.AssociateLabelText = Nothing
        Me.txtStartMonth.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStartMonth.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStartMonth.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtStartMonth.ChangeBackColorOnFocus = True
        Me.txtStartMonth.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphabetic
        Me.txtStartMonth.Editable = True
        Me.txtStartMonth.EnforceLowerCase = False
        Me.txtStartMonth.EnforceNormalCase = False
        Me.txtStartMonth.EnforceUpperCase = False
        Me.txtStartMonth.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartMonth.HasAssociateLabel = False
        Me.txtStartMonth.Location = New System.Drawing.Point(197, 132)
        Me.txtStartMonth.MaxLength = 2
        Me.txtStartMonth.MoneyPrecision = 2
        Me.txtStartMonth.Name = "txtStartMonth"
        Me.txtStartMonth.Size = New System.Drawing.Size(36, 21)
        Me.txtStartMonth.StripTabsAndNewlinesFromClipboardText = True
        Me.txtStartMonth.StripTabsFromClipboardText = True
        Me.txtStartMonth.TabIndex = 95
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(126, 136)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(65, 13)
        Me.TeltanorLabel1.TabIndex = 96
        Me.TeltanorLabel1.Text = "Start Month:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'txtEndMonth
        '
        Me.txtEndMonth.AllowNegativeNumbers = False
        Me.txtEndMonth.AssociateLabel = Nothing
        Me.txtEndMonth.AssociateLabelAutoSize = False
        Me.txtEndMonth.AssociateLabelHighlightOnFocus = False
        Me.txtEndMonth.AssociateLabelPadding = 0
        Me.txtEndMonth.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtEndMonth.AssociateLabelText = Nothing
        Me.txtEndMonth.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEndMonth.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEndMonth.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtEndMonth.ChangeBackColorOnFocus = True
        Me.txtEndMonth.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Alphabetic
        Me.txtEndMonth.Editable = True
        Me.txtEndMonth.EnforceLowerCase = False
        Me.txtEndMonth.EnforceNormalCase = False
        Me.txtEndMonth.EnforceUpperCase = False
        Me.txtEndMonth.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndMonth.HasAssociateLabel = False
        Me.txtEndMonth.Location = New System.Drawing.Point(197, 159)
        Me.txtEndMonth.MaxLength = 2
        Me.txtEndMonth.MoneyPrecision = 2
        Me.txtEndMonth.Name = "txtEndMonth"
        Me.txtEndMonth.Size = New System.Drawing.Size(36, 21)
        Me.txtEndMonth.StripTabsAndNewlinesFromClipboardText = True
        Me.txtEndMonth.StripTabsFromClipboardText = True
        Me.txtEndMonth.TabIndex = 97
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(129, 163)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(62, 13)
        Me.TeltanorLabel2.TabIndex = 98
        Me.TeltanorLabel2.Text = "End Month:"
        Me.TeltanorLabel2.WillDrawBorder = True
        '
        'txtBox14
        '
        Me.txtBox14.AllowNegativeNumbers = False
        Me.txtBox14.AssociateLabel = Nothing
        Me.txtBox14.AssociateLabelAutoSize = False
        Me.txtBox14.AssociateLabelHighlightOnFocus = False
        Me.txtBox14.AssociateLabelPadding = 0
        Me.txtBox14.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtBox14.AssociateLabelText = Nothing
        Me.txtBox14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBox14.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBox14.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtBox14.ChangeBackColorOnFocus = True
        Me.txtBox14.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.UpperCaseAlphaNumeric
        Me.txtBox14.Editable = True
        Me.txtBox14.EnforceLowerCase = False
        Me.txtBox14.EnforceNormalCase = False
        Me.txtBox14.EnforceUpperCase = False
        Me.txtBox14.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBox14.HasAssociateLabel = False
        Me.txtBox14.Location = New System.Drawing.Point(197, 186)
        Me.txtBox14.MaxLength = 2
        Me.txtBox14.MoneyPrecision = 2
        Me.txtBox14.Name = "txtBox14"
        Me.txtBox14.Size = New System.Drawing.Size(36, 21)
        Me.txtBox14.StripTabsAndNewlinesFromClipboardText = True
        Me.txtBox14.StripTabsFromClipboardText = True
        Me.txtBox14.TabIndex = 99
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(148, 190)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(43, 13)
        Me.TeltanorLabel3.TabIndex = 100
        Me.TeltanorLabel3.Text = "Box 14:"
        Me.TeltanorLabel3.WillDrawBorder = True
        '
        'txtBox15Value
        '
        Me.txtBox15Value.AllowNegativeNumbers = False
        Me.txtBox15Value.AssociateLabel = Nothing
        Me.txtBox15Value.AssociateLabelAutoSize = False
        Me.txtBox15Value.AssociateLabelHighlightOnFocus = False
        Me.txtBox15Value.AssociateLabelPadding = 0
        Me.txtBox15Value.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtBox15Value.AssociateLabelText = Nothing
        Me.txtBox15Value.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBox15Value.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBox15Value.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtBox15Value.ChangeBackColorOnFocus = True
        Me.txtBox15Value.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtBox15Value.Editable = True
        Me.txtBox15Value.EnforceLowerCase = False
        Me.txtBox15Value.EnforceNormalCase = False
        Me.txtBox15Value.EnforceUpperCase = False
        Me.txtBox15Value.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBox15Value.HasAssociateLabel = False
        Me.txtBox15Value.Location = New System.Drawing.Point(197, 213)
        Me.txtBox15Value.MaxLength = 15
        Me.txtBox15Value.MoneyPrecision = 2
        Me.txtBox15Value.Name = "txtBox15Value"
        Me.txtBox15Value.Size = New System.Drawing.Size(126, 21)
        Me.txtBox15Value.StripTabsAndNewlinesFromClipboardText = True
        Me.txtBox15Value.StripTabsFromClipboardText = True
        Me.txtBox15Value.TabIndex = 101
        '
        'lblBox15Value
        '
        Me.lblBox15Value.BorderColor = System.Drawing.Color.Blue
        Me.lblBox15Value.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblBox15Value.BorderWidth = 1.3!
        Me.lblBox15Value.Location = New System.Drawing.Point(40, 217)
        Me.lblBox15Value.Name = "lblBox15Value"
        Me.lblBox15Value.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblBox15Value.Size = New System.Drawing.Size(151, 17)
        Me.lblBox15Value.TabIndex = 102
        Me.lblBox15Value.Text = "Box 15 Benefit Table:"
        Me.lblBox15Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblBox15Value.WillDrawBorder = True
        '
        'txtBox15FTE
        '
        Me.txtBox15FTE.AllowNegativeNumbers = False
        Me.txtBox15FTE.AssociateLabel = Nothing
        Me.txtBox15FTE.AssociateLabelAutoSize = False
        Me.txtBox15FTE.AssociateLabelHighlightOnFocus = False
        Me.txtBox15FTE.AssociateLabelPadding = 0
        Me.txtBox15FTE.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtBox15FTE.AssociateLabelText = Nothing
        Me.txtBox15FTE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBox15FTE.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBox15FTE.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtBox15FTE.ChangeBackColorOnFocus = True
        Me.txtBox15FTE.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtBox15FTE.Editable = True
        Me.txtBox15FTE.EnforceLowerCase = False
        Me.txtBox15FTE.EnforceNormalCase = False
        Me.txtBox15FTE.EnforceUpperCase = False
        Me.txtBox15FTE.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBox15FTE.HasAssociateLabel = False
        Me.txtBox15FTE.Location = New System.Drawing.Point(197, 240)
        Me.txtBox15FTE.MaxLength = 10
        Me.txtBox15FTE.MoneyPrecision = 2
        Me.txtBox15FTE.Name = "txtBox15FTE"
        Me.txtBox15FTE.Size = New System.Drawing.Size(95, 21)
        Me.txtBox15FTE.StripTabsAndNewlinesFromClipboardText = True
        Me.txtBox15FTE.StripTabsFromClipboardText = True
        Me.txtBox15FTE.TabIndex = 103
        '
        'lblBox15FTE
        '
        Me.lblBox15FTE.AutoSize = True
        Me.lblBox15FTE.BorderColor = System.Drawing.Color.Blue
        Me.lblBox15FTE.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblBox15FTE.BorderWidth = 1.3!
        Me.lblBox15FTE.Location = New System.Drawing.Point(89, 244)
        Me.lblBox15FTE.Name = "lblBox15FTE"
        Me.lblBox15FTE.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblBox15FTE.Size = New System.Drawing.Size(102, 13)
        Me.lblBox15FTE.TabIndex = 104
        Me.lblBox15FTE.Text = "Box 15 Benefit FTE:"
        Me.lblBox15FTE.WillDrawBorder = True
        '
        'txtBox16
        '
        Me.txtBox16.AllowNegativeNumbers = False
        Me.txtBox16.AssociateLabel = Nothing
        Me.txtBox16.AssociateLabelAutoSize = False
        Me.txtBox16.AssociateLabelHighlightOnFocus = False
        Me.txtBox16.AssociateLabelPadding = 0
        Me.txtBox16.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtBox16.AssociateLabelText = Nothing
        Me.txtBox16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBox16.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBox16.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtBox16.ChangeBackColorOnFocus = True
        Me.txtBox16.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.UpperCaseAlphaNumeric
        Me.txtBox16.Editable = True
        Me.txtBox16.EnforceLowerCase = False
        Me.txtBox16.EnforceNormalCase = False
        Me.txtBox16.EnforceUpperCase = False
        Me.txtBox16.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBox16.HasAssociateLabel = False
        Me.txtBox16.Location = New System.Drawing.Point(197, 267)
        Me.txtBox16.MaxLength = 2
        Me.txtBox16.MoneyPrecision = 2
        Me.txtBox16.Name = "txtBox16"
        Me.txtBox16.Size = New System.Drawing.Size(36, 21)
        Me.txtBox16.StripTabsAndNewlinesFromClipboardText = True
        Me.txtBox16.StripTabsFromClipboardText = True
        Me.txtBox16.TabIndex = 105
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Location = New System.Drawing.Point(148, 271)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(43, 13)
        Me.TeltanorLabel6.TabIndex = 106
        Me.TeltanorLabel6.Text = "Box 16:"
        Me.TeltanorLabel6.WillDrawBorder = True
        '
        'txtBox17
        '
        Me.txtBox17.AllowNegativeNumbers = False
        Me.txtBox17.AssociateLabel = Nothing
        Me.txtBox17.AssociateLabelAutoSize = False
        Me.txtBox17.AssociateLabelHighlightOnFocus = False
        Me.txtBox17.AssociateLabelPadding = 0
        Me.txtBox17.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.None
        Me.txtBox17.AssociateLabelText = Nothing
        Me.txtBox17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBox17.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtBox17.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtBox17.ChangeBackColorOnFocus = True
        Me.txtBox17.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtBox17.Editable = True
        Me.txtBox17.EnforceLowerCase = False
        Me.txtBox17.EnforceNormalCase = False
        Me.txtBox17.EnforceUpperCase = False
        Me.txtBox17.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBox17.HasAssociateLabel = False
        Me.txtBox17.Location = New System.Drawing.Point(197, 294)
        Me.txtBox17.MaxLength = 5
        Me.txtBox17.MoneyPrecision = 2
        Me.txtBox17.Name = "txtBox17"
        Me.txtBox17.Size = New System.Drawing.Size(50, 21)
        Me.txtBox17.StripTabsAndNewlinesFromClipboardText = True
        Me.txtBox17.StripTabsFromClipboardText = True
        Me.txtBox17.TabIndex = 107
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(148, 298)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(43, 13)
        Me.TeltanorLabel4.TabIndex = 108
        Me.TeltanorLabel4.Text = "Box 17:"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'frmOP12Numeric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 355)
        Me.Controls.Add(Me.txtBox17)
        Me.Controls.Add(Me.TeltanorLabel4)
        Me.Controls.Add(Me.txtBox16)
        Me.Controls.Add(Me.TeltanorLabel6)
        Me.Controls.Add(Me.txtBox15FTE)
        Me.Controls.Add(Me.lblBox15FTE)
        Me.Controls.Add(Me.txtBox15Value)
        Me.Controls.Add(Me.lblBox15Value)
        Me.Controls.Add(Me.txtBox14)
        Me.Controls.Add(Me.TeltanorLabel3)
        Me.Controls.Add(Me.txtEndMonth)
        Me.Controls.Add(Me.TeltanorLabel2)
        Me.Controls.Add(Me.txtStartMonth)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.txtPlanStart)
        Me.Controls.Add(Me.TeltanorLabel9)
        Me.Controls.Add(Me.ssStatus)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmOP12Numeric"
        Me.Text = "frmOP12Numeric"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ssStatus.ResumeLayout(False)
        Me.ssStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsmClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbReturn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrintForm As System.Windows.Forms.ToolStripButton
    Friend WithEvents OptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmReturn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ssStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtPlanStart As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel9 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtStartMonth As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtEndMonth As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtBox14 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtBox15Value As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblBox15Value As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtBox15FTE As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblBox15FTE As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtBox16 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtBox17 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
End Class
