<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOP06XML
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpAuthorative = New System.Windows.Forms.GroupBox
        Me.txtAuthRecID2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.txtAuthRecID1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.txtAuthSubNum = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.cboOption = New TELTANORSystem.GUI.Controls.TELTANORComboBox
        Me.TeltanorLabel20 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.grpLast = New System.Windows.Forms.GroupBox
        Me.cboLastRecID = New TELTANORSystem.GUI.Controls.TELTANORComboBox
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.txtLastRecID2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.txtLastRecID1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.txtLastSubNum = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel
        Me.grpAuthorative.SuspendLayout()
        Me.grpLast.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(412, 248)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(329, 248)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 25)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'grpAuthorative
        '
        Me.grpAuthorative.Controls.Add(Me.txtAuthRecID2)
        Me.grpAuthorative.Controls.Add(Me.txtAuthRecID1)
        Me.grpAuthorative.Controls.Add(Me.txtAuthSubNum)
        Me.grpAuthorative.Controls.Add(Me.TeltanorLabel3)
        Me.grpAuthorative.Controls.Add(Me.TeltanorLabel2)
        Me.grpAuthorative.Controls.Add(Me.TeltanorLabel1)
        Me.grpAuthorative.Location = New System.Drawing.Point(12, 48)
        Me.grpAuthorative.Name = "grpAuthorative"
        Me.grpAuthorative.Size = New System.Drawing.Size(466, 84)
        Me.grpAuthorative.TabIndex = 1
        Me.grpAuthorative.TabStop = False
        Me.grpAuthorative.Text = "Authoritative Submission"
        '
        'txtAuthRecID2
        '
        Me.txtAuthRecID2.AllowNegativeNumbers = False
        Me.txtAuthRecID2.AssociateLabel = Nothing
        Me.txtAuthRecID2.AssociateLabelAutoSize = False
        Me.txtAuthRecID2.AssociateLabelHighlightOnFocus = False
        Me.txtAuthRecID2.AssociateLabelPadding = 0
        Me.txtAuthRecID2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtAuthRecID2.AssociateLabelText = Nothing
        Me.txtAuthRecID2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAuthRecID2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAuthRecID2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtAuthRecID2.ChangeBackColorOnFocus = True
        Me.txtAuthRecID2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Normal
        Me.txtAuthRecID2.Editable = True
        Me.txtAuthRecID2.EnforceLowerCase = False
        Me.txtAuthRecID2.EnforceNormalCase = False
        Me.txtAuthRecID2.EnforceUpperCase = False
        Me.txtAuthRecID2.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuthRecID2.HasAssociateLabel = False
        Me.txtAuthRecID2.Location = New System.Drawing.Point(191, 19)
        Me.txtAuthRecID2.MaxLength = 8
        Me.txtAuthRecID2.MoneyPrecision = 2
        Me.txtAuthRecID2.Name = "txtAuthRecID2"
        Me.txtAuthRecID2.Size = New System.Drawing.Size(94, 21)
        Me.txtAuthRecID2.StripTabsAndNewlinesFromClipboardText = True
        Me.txtAuthRecID2.StripTabsFromClipboardText = True
        Me.txtAuthRecID2.TabIndex = 1
        '
        'txtAuthRecID1
        '
        Me.txtAuthRecID1.AllowNegativeNumbers = False
        Me.txtAuthRecID1.AssociateLabel = Nothing
        Me.txtAuthRecID1.AssociateLabelAutoSize = False
        Me.txtAuthRecID1.AssociateLabelHighlightOnFocus = False
        Me.txtAuthRecID1.AssociateLabelPadding = 0
        Me.txtAuthRecID1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtAuthRecID1.AssociateLabelText = Nothing
        Me.txtAuthRecID1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAuthRecID1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAuthRecID1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtAuthRecID1.ChangeBackColorOnFocus = True
        Me.txtAuthRecID1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Normal
        Me.txtAuthRecID1.Editable = True
        Me.txtAuthRecID1.EnforceLowerCase = False
        Me.txtAuthRecID1.EnforceNormalCase = False
        Me.txtAuthRecID1.EnforceUpperCase = False
        Me.txtAuthRecID1.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuthRecID1.HasAssociateLabel = False
        Me.txtAuthRecID1.Location = New System.Drawing.Point(138, 19)
        Me.txtAuthRecID1.MaxLength = 2
        Me.txtAuthRecID1.MoneyPrecision = 2
        Me.txtAuthRecID1.Name = "txtAuthRecID1"
        Me.txtAuthRecID1.Size = New System.Drawing.Size(31, 21)
        Me.txtAuthRecID1.StripTabsAndNewlinesFromClipboardText = True
        Me.txtAuthRecID1.StripTabsFromClipboardText = True
        Me.txtAuthRecID1.TabIndex = 0
        '
        'txtAuthSubNum
        '
        Me.txtAuthSubNum.AllowNegativeNumbers = False
        Me.txtAuthSubNum.AssociateLabel = Nothing
        Me.txtAuthSubNum.AssociateLabelAutoSize = False
        Me.txtAuthSubNum.AssociateLabelHighlightOnFocus = False
        Me.txtAuthSubNum.AssociateLabelPadding = 0
        Me.txtAuthSubNum.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtAuthSubNum.AssociateLabelText = Nothing
        Me.txtAuthSubNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAuthSubNum.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAuthSubNum.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtAuthSubNum.ChangeBackColorOnFocus = True
        Me.txtAuthSubNum.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Digit
        Me.txtAuthSubNum.Editable = True
        Me.txtAuthSubNum.EnforceLowerCase = False
        Me.txtAuthSubNum.EnforceNormalCase = False
        Me.txtAuthSubNum.EnforceUpperCase = False
        Me.txtAuthSubNum.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuthSubNum.HasAssociateLabel = False
        Me.txtAuthSubNum.Location = New System.Drawing.Point(138, 46)
        Me.txtAuthSubNum.MaxLength = 2
        Me.txtAuthSubNum.MoneyPrecision = 2
        Me.txtAuthSubNum.Name = "txtAuthSubNum"
        Me.txtAuthSubNum.Size = New System.Drawing.Size(31, 21)
        Me.txtAuthSubNum.StripTabsAndNewlinesFromClipboardText = True
        Me.txtAuthSubNum.StripTabsFromClipboardText = True
        Me.txtAuthSubNum.TabIndex = 2
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(175, 23)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel3.TabIndex = 60
        Me.TeltanorLabel3.Text = "-"
        Me.TeltanorLabel3.WillDrawBorder = True
        '
        'TeltanorLabel2
        '
        Me.TeltanorLabel2.AutoSize = True
        Me.TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel2.BorderWidth = 1.3!
        Me.TeltanorLabel2.Location = New System.Drawing.Point(71, 23)
        Me.TeltanorLabel2.Name = "TeltanorLabel2"
        Me.TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel2.Size = New System.Drawing.Size(61, 13)
        Me.TeltanorLabel2.TabIndex = 59
        Me.TeltanorLabel2.Text = "Receipt ID:"
        Me.TeltanorLabel2.WillDrawBorder = True
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(28, 50)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(104, 13)
        Me.TeltanorLabel1.TabIndex = 58
        Me.TeltanorLabel1.Text = "Submission ID (SID):"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'cboOption
        '
        Me.cboOption.AssociateLabel = Nothing
        Me.cboOption.AssociateLabelAutoSize = False
        Me.cboOption.AssociateLabelHighlightOnFocus = False
        Me.cboOption.AssociateLabelPadding = 0
        Me.cboOption.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.cboOption.AssociateLabelText = Nothing
        Me.cboOption.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboOption.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboOption.BackColor = System.Drawing.Color.White
        Me.cboOption.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOption.DropDownWidth = 350
        Me.cboOption.Editable = True
        Me.cboOption.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOption.FormattingEnabled = True
        Me.cboOption.GrowOnGotFocus = False
        Me.cboOption.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboOption.HasAssociateLabel = False
        Me.cboOption.IsMasterFile = False
        Me.cboOption.Location = New System.Drawing.Point(87, 19)
        Me.cboOption.Name = "cboOption"
        Me.cboOption.Size = New System.Drawing.Size(359, 23)
        Me.cboOption.TabIndex = 0
        '
        'TeltanorLabel20
        '
        Me.TeltanorLabel20.AutoSize = True
        Me.TeltanorLabel20.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel20.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel20.BorderWidth = 1.3!
        Me.TeltanorLabel20.Location = New System.Drawing.Point(44, 23)
        Me.TeltanorLabel20.Name = "TeltanorLabel20"
        Me.TeltanorLabel20.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel20.Size = New System.Drawing.Size(41, 13)
        Me.TeltanorLabel20.TabIndex = 57
        Me.TeltanorLabel20.Text = "Option:"
        Me.TeltanorLabel20.WillDrawBorder = True
        '
        'grpLast
        '
        Me.grpLast.Controls.Add(Me.cboLastRecID)
        Me.grpLast.Controls.Add(Me.TeltanorLabel7)
        Me.grpLast.Controls.Add(Me.txtLastRecID2)
        Me.grpLast.Controls.Add(Me.txtLastRecID1)
        Me.grpLast.Controls.Add(Me.txtLastSubNum)
        Me.grpLast.Controls.Add(Me.TeltanorLabel4)
        Me.grpLast.Controls.Add(Me.TeltanorLabel5)
        Me.grpLast.Controls.Add(Me.TeltanorLabel6)
        Me.grpLast.Location = New System.Drawing.Point(12, 138)
        Me.grpLast.Name = "grpLast"
        Me.grpLast.Size = New System.Drawing.Size(466, 104)
        Me.grpLast.TabIndex = 2
        Me.grpLast.TabStop = False
        Me.grpLast.Text = "Last Submission"
        '
        'cboLastRecID
        '
        Me.cboLastRecID.AssociateLabel = Nothing
        Me.cboLastRecID.AssociateLabelAutoSize = False
        Me.cboLastRecID.AssociateLabelHighlightOnFocus = False
        Me.cboLastRecID.AssociateLabelPadding = 0
        Me.cboLastRecID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.cboLastRecID.AssociateLabelText = Nothing
        Me.cboLastRecID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLastRecID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLastRecID.BackColor = System.Drawing.Color.White
        Me.cboLastRecID.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboLastRecID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLastRecID.DropDownWidth = 350
        Me.cboLastRecID.Editable = True
        Me.cboLastRecID.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLastRecID.FormattingEnabled = True
        Me.cboLastRecID.GrowOnGotFocus = False
        Me.cboLastRecID.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboLastRecID.HasAssociateLabel = False
        Me.cboLastRecID.IsMasterFile = False
        Me.cboLastRecID.Location = New System.Drawing.Point(138, 73)
        Me.cboLastRecID.Name = "cboLastRecID"
        Me.cboLastRecID.Size = New System.Drawing.Size(246, 23)
        Me.cboLastRecID.TabIndex = 3
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(53, 77)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(79, 13)
        Me.TeltanorLabel7.TabIndex = 70
        Me.TeltanorLabel7.Text = "IRS Response:"
        Me.TeltanorLabel7.WillDrawBorder = True
        '
        'txtLastRecID2
        '
        Me.txtLastRecID2.AllowNegativeNumbers = False
        Me.txtLastRecID2.AssociateLabel = Nothing
        Me.txtLastRecID2.AssociateLabelAutoSize = False
        Me.txtLastRecID2.AssociateLabelHighlightOnFocus = False
        Me.txtLastRecID2.AssociateLabelPadding = 0
        Me.txtLastRecID2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtLastRecID2.AssociateLabelText = Nothing
        Me.txtLastRecID2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLastRecID2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLastRecID2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtLastRecID2.ChangeBackColorOnFocus = True
        Me.txtLastRecID2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Normal
        Me.txtLastRecID2.Editable = True
        Me.txtLastRecID2.EnforceLowerCase = False
        Me.txtLastRecID2.EnforceNormalCase = False
        Me.txtLastRecID2.EnforceUpperCase = False
        Me.txtLastRecID2.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastRecID2.HasAssociateLabel = False
        Me.txtLastRecID2.Location = New System.Drawing.Point(191, 19)
        Me.txtLastRecID2.MaxLength = 8
        Me.txtLastRecID2.MoneyPrecision = 2
        Me.txtLastRecID2.Name = "txtLastRecID2"
        Me.txtLastRecID2.Size = New System.Drawing.Size(94, 21)
        Me.txtLastRecID2.StripTabsAndNewlinesFromClipboardText = True
        Me.txtLastRecID2.StripTabsFromClipboardText = True
        Me.txtLastRecID2.TabIndex = 1
        '
        'txtLastRecID1
        '
        Me.txtLastRecID1.AllowNegativeNumbers = False
        Me.txtLastRecID1.AssociateLabel = Nothing
        Me.txtLastRecID1.AssociateLabelAutoSize = False
        Me.txtLastRecID1.AssociateLabelHighlightOnFocus = False
        Me.txtLastRecID1.AssociateLabelPadding = 0
        Me.txtLastRecID1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtLastRecID1.AssociateLabelText = Nothing
        Me.txtLastRecID1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLastRecID1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLastRecID1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtLastRecID1.ChangeBackColorOnFocus = True
        Me.txtLastRecID1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Normal
        Me.txtLastRecID1.Editable = True
        Me.txtLastRecID1.EnforceLowerCase = False
        Me.txtLastRecID1.EnforceNormalCase = False
        Me.txtLastRecID1.EnforceUpperCase = False
        Me.txtLastRecID1.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastRecID1.HasAssociateLabel = False
        Me.txtLastRecID1.Location = New System.Drawing.Point(138, 19)
        Me.txtLastRecID1.MaxLength = 2
        Me.txtLastRecID1.MoneyPrecision = 2
        Me.txtLastRecID1.Name = "txtLastRecID1"
        Me.txtLastRecID1.Size = New System.Drawing.Size(31, 21)
        Me.txtLastRecID1.StripTabsAndNewlinesFromClipboardText = True
        Me.txtLastRecID1.StripTabsFromClipboardText = True
        Me.txtLastRecID1.TabIndex = 0
        '
        'txtLastSubNum
        '
        Me.txtLastSubNum.AllowNegativeNumbers = False
        Me.txtLastSubNum.AssociateLabel = Nothing
        Me.txtLastSubNum.AssociateLabelAutoSize = False
        Me.txtLastSubNum.AssociateLabelHighlightOnFocus = False
        Me.txtLastSubNum.AssociateLabelPadding = 0
        Me.txtLastSubNum.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtLastSubNum.AssociateLabelText = Nothing
        Me.txtLastSubNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLastSubNum.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLastSubNum.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtLastSubNum.ChangeBackColorOnFocus = True
        Me.txtLastSubNum.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Digit
        Me.txtLastSubNum.Editable = True
        Me.txtLastSubNum.EnforceLowerCase = False
        Me.txtLastSubNum.EnforceNormalCase = False
        Me.txtLastSubNum.EnforceUpperCase = False
        Me.txtLastSubNum.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastSubNum.HasAssociateLabel = False
        Me.txtLastSubNum.Location = New System.Drawing.Point(138, 46)
        Me.txtLastSubNum.MaxLength = 2
        Me.txtLastSubNum.MoneyPrecision = 2
        Me.txtLastSubNum.Name = "txtLastSubNum"
        Me.txtLastSubNum.Size = New System.Drawing.Size(31, 21)
        Me.txtLastSubNum.StripTabsAndNewlinesFromClipboardText = True
        Me.txtLastSubNum.StripTabsFromClipboardText = True
        Me.txtLastSubNum.TabIndex = 2
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(175, 23)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel4.TabIndex = 66
        Me.TeltanorLabel4.Text = "-"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(71, 23)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(61, 13)
        Me.TeltanorLabel5.TabIndex = 65
        Me.TeltanorLabel5.Text = "Receipt ID:"
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Location = New System.Drawing.Point(28, 50)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(104, 13)
        Me.TeltanorLabel6.TabIndex = 64
        Me.TeltanorLabel6.Text = "Submission ID (SID):"
        Me.TeltanorLabel6.WillDrawBorder = True
        '
        'frmOP06XML
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(490, 293)
        Me.Controls.Add(Me.grpLast)
        Me.Controls.Add(Me.cboOption)
        Me.Controls.Add(Me.TeltanorLabel20)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpAuthorative)
        Me.Name = "frmOP06XML"
        Me.Text = "frmOP06XML"
        Me.grpAuthorative.ResumeLayout(False)
        Me.grpAuthorative.PerformLayout()
        Me.grpLast.ResumeLayout(False)
        Me.grpLast.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpAuthorative As System.Windows.Forms.GroupBox
    Friend WithEvents cboOption As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel20 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents grpLast As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtAuthSubNum As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtAuthRecID2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtAuthRecID1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtLastRecID2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtLastRecID1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtLastSubNum As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel7 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cboLastRecID As TELTANORSystem.GUI.Controls.TELTANORComboBox
End Class
