Partial Class frmEmployeeAdvancedSearch
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Me.mskStateExemptionRangeFrom.Location = New System.Drawing.Point(183, 89)
        Me.mskStateExemptionRangeFrom.Mask = "99"
        Me.mskStateExemptionRangeFrom.Name = "mskStateExemptionRangeFrom"
        Me.mskStateExemptionRangeFrom.Size = New System.Drawing.Size(21, 20)
        Me.mskStateExemptionRangeFrom.TabIndex = 5
        '
        'mskFederalExemptionRangeTo
        '
        Me.mskFederalExemptionRangeTo.Location = New System.Drawing.Point(226, 60)
        Me.mskFederalExemptionRangeTo.Mask = "99"
        Me.mskFederalExemptionRangeTo.Name = "mskFederalExemptionRangeTo"
        Me.mskFederalExemptionRangeTo.Size = New System.Drawing.Size(21, 20)
        Me.mskFederalExemptionRangeTo.TabIndex = 2
        '
        'mskFederalExemptionRangeFrom
        '
        Me.mskFederalExemptionRangeFrom.Location = New System.Drawing.Point(183, 60)
        Me.mskFederalExemptionRangeFrom.Mask = "99"
        Me.mskFederalExemptionRangeFrom.Name = "mskFederalExemptionRangeFrom"
        Me.mskFederalExemptionRangeFrom.Size = New System.Drawing.Size(21, 20)
        Me.mskFederalExemptionRangeFrom.TabIndex = 1
        '
        'TeltanorLabel71
        '
        Me.TeltanorLabel71.AutoSize = True
        Me.TeltanorLabel71.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel71.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel71.BorderWidth = 1.3!
        Me.TeltanorLabel71.Location = New System.Drawing.Point(210, 178)
        Me.TeltanorLabel71.Name = "TeltanorLabel71"
        Me.TeltanorLabel71.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel71.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel71.TabIndex = 113
        Me.TeltanorLabel71.Text = "-"
        Me.TeltanorLabel71.WillDrawBorder = True
        '
        'cmbLocalExempt
        '
        Me.cmbLocalExempt.AssociateLabel = Nothing
        Me.cmbLocalExempt.AssociateLabelAutoSize = False
        Me.cmbLocalExempt.AssociateLabelHighlightOnFocus = False
        Me.cmbLocalExempt.AssociateLabelPadding = 0
        Me.cmbLocalExempt.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.cmbLocalExempt.AssociateLabelText = Nothing
        Me.cmbLocalExempt.BackColor = System.Drawing.Color.White
        Me.cmbLocalExempt.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbLocalExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocalExempt.Editable = True
        Me.cmbLocalExempt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLocalExempt.FormattingEnabled = True
        Me.cmbLocalExempt.GrowOnGotFocus = False
        Me.cmbLocalExempt.GrowToFit = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbLocalExempt.HasAssociateLabel = False
        Me.cmbLocalExempt.IsMasterFile = False
        Me.cmbLocalExempt.Location = New System.Drawing.Point(326, 172)
        Me.cmbLocalExempt.Name = "cmbLocalExempt"
        Me.cmbLocalExempt.Size = New System.Drawing.Size(174, 23)
        Me.cmbLocalExempt.TabIndex = 19
        '
        'txtLocalStatus
        '
        Me.txtLocalStatus.AllowNegativeNumbers = False
        Me.txtLocalStatus.AssociateLabel = Nothing
        Me.txtLocalStatus.AssociateLabelAutoSize = False
        Me.txtLocalStatus.AssociateLabelHighlightOnFocus = False
        Me.txtLocalStatus.AssociateLabelPadding = 0
        Me.txtLocalStatus.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.txtLocalStatus.AssociateLabelText = Nothing
        Me.txtLocalStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLocalStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLocalStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtLocalStatus.ChangeBackColorOnFocus = True
        Me.txtLocalStatus.ContentSpec = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.UpperCaseAlphaNumeric
        Me.txtLocalStatus.Editable = True
        Me.txtLocalStatus.EnforceLowerCase = False
        Me.txtLocalStatus.EnforceNormalCase = False
        Me.txtLocalStatus.EnforceUpperCase = False
        Me.txtLocalStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocalStatus.HasAssociateLabel = False
        Me.txtLocalStatus.Location = New System.Drawing.Point(88, 175)
        Me.txtLocalStatus.MaxLength = 1
        Me.txtLocalStatus.MoneyPrecision = 2
        Me.txtLocalStatus.Name = "txtLocalStatus"
        Me.txtLocalStatus.Size = New System.Drawing.Size(16, 21)
        Me.txtLocalStatus.TabIndex = 16
        '
        'TeltanorLabel72
        '
        Me.TeltanorLabel72.AutoSize = True
        Me.TeltanorLabel72.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel72.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel72.BorderWidth = 1.3!
        Me.TeltanorLabel72.Location = New System.Drawing.Point(28, 178)
        Me.TeltanorLabel72.Name = "TeltanorLabel72"
        Me.TeltanorLabel72.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel72.Size = New System.Drawing.Size(39, 13)
        Me.TeltanorLabel72.TabIndex = 108
        Me.TeltanorLabel72.Text = "Local :"
        Me.TeltanorLabel72.WillDrawBorder = True
        '
        'TeltanorLabel69
        '
        Me.TeltanorLabel69.AutoSize = True
        Me.TeltanorLabel69.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel69.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel69.BorderWidth = 1.3!
        Me.TeltanorLabel69.Location = New System.Drawing.Point(210, 149)
        Me.TeltanorLabel69.Name = "TeltanorLabel69"
        Me.TeltanorLabel69.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel69.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel69.TabIndex = 107
        Me.TeltanorLabel69.Text = "-"
        Me.TeltanorLabel69.WillDrawBorder = True
        '
        'cmbCityExempt
        '
        Me.cmbCityExempt.AssociateLabel = Nothing
        Me.cmbCityExempt.AssociateLabelAutoSize = False
        Me.cmbCityExempt.AssociateLabelHighlightOnFocus = False
        Me.cmbCityExempt.AssociateLabelPadding = 0
        Me.cmbCityExempt.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.cmbCityExempt.AssociateLabelText = Nothing
        Me.cmbCityExempt.BackColor = System.Drawing.Color.White
        Me.cmbCityExempt.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbCityExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCityExempt.Editable = True
        Me.cmbCityExempt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCityExempt.FormattingEnabled = True
        Me.cmbCityExempt.GrowOnGotFocus = False
        Me.cmbCityExempt.GrowToFit = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbCityExempt.HasAssociateLabel = False
        Me.cmbCityExempt.IsMasterFile = False
        Me.cmbCityExempt.Location = New System.Drawing.Point(326, 143)
        Me.cmbCityExempt.Name = "cmbCityExempt"
        Me.cmbCityExempt.Size = New System.Drawing.Size(174, 23)
        Me.cmbCityExempt.TabIndex = 15
        '
        'txtCityStatus
        '
        Me.txtCityStatus.AllowNegativeNumbers = False
        Me.txtCityStatus.AssociateLabel = Nothing
        Me.txtCityStatus.AssociateLabelAutoSize = False
        Me.txtCityStatus.AssociateLabelHighlightOnFocus = False
        Me.txtCityStatus.AssociateLabelPadding = 0
        Me.txtCityStatus.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.txtCityStatus.AssociateLabelText = Nothing
        Me.txtCityStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCityStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCityStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtCityStatus.ChangeBackColorOnFocus = True
        Me.txtCityStatus.ContentSpec = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.UpperCaseAlphaNumeric
        Me.txtCityStatus.Editable = True
        Me.txtCityStatus.EnforceLowerCase = False
        Me.txtCityStatus.EnforceNormalCase = False
        Me.txtCityStatus.EnforceUpperCase = False
        Me.txtCityStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCityStatus.HasAssociateLabel = False
        Me.txtCityStatus.Location = New System.Drawing.Point(88, 146)
        Me.txtCityStatus.MaxLength = 1
        Me.txtCityStatus.MoneyPrecision = 2
        Me.txtCityStatus.Name = "txtCityStatus"
        Me.txtCityStatus.Size = New System.Drawing.Size(16, 21)
        Me.txtCityStatus.TabIndex = 12
        '
        'TeltanorLabel70
        '
        Me.TeltanorLabel70.AutoSize = True
        Me.TeltanorLabel70.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel70.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel70.BorderWidth = 1.3!
        Me.TeltanorLabel70.Location = New System.Drawing.Point(37, 149)
        Me.TeltanorLabel70.Name = "TeltanorLabel70"
        Me.TeltanorLabel70.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel70.Size = New System.Drawing.Size(30, 13)
        Me.TeltanorLabel70.TabIndex = 12
        Me.TeltanorLabel70.Text = "City :"
        Me.TeltanorLabel70.WillDrawBorder = True
        '
        'TeltanorLabel67
        '
        Me.TeltanorLabel67.AutoSize = True
        Me.TeltanorLabel67.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel67.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel67.BorderWidth = 1.3!
        Me.TeltanorLabel67.Location = New System.Drawing.Point(210, 120)
        Me.TeltanorLabel67.Name = "TeltanorLabel67"
        Me.TeltanorLabel67.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel67.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel67.TabIndex = 101
        Me.TeltanorLabel67.Text = "-"
        Me.TeltanorLabel67.WillDrawBorder = True
        '
        'cmbCountyExempt
        '
        Me.cmbCountyExempt.AssociateLabel = Nothing
        Me.cmbCountyExempt.AssociateLabelAutoSize = False
        Me.cmbCountyExempt.AssociateLabelHighlightOnFocus = False
        Me.cmbCountyExempt.AssociateLabelPadding = 0
        Me.cmbCountyExempt.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.cmbCountyExempt.AssociateLabelText = Nothing
        Me.cmbCountyExempt.BackColor = System.Drawing.Color.White
        Me.cmbCountyExempt.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbCountyExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCountyExempt.Editable = True
        Me.cmbCountyExempt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCountyExempt.FormattingEnabled = True
        Me.cmbCountyExempt.GrowOnGotFocus = False
        Me.cmbCountyExempt.GrowToFit = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbCountyExempt.HasAssociateLabel = False
        Me.cmbCountyExempt.IsMasterFile = False
        Me.cmbCountyExempt.Location = New System.Drawing.Point(326, 114)
        Me.cmbCountyExempt.Name = "cmbCountyExempt"
        Me.cmbCountyExempt.Size = New System.Drawing.Size(174, 23)
        Me.cmbCountyExempt.TabIndex = 11
        '
        'txtCountyStatus
        '
        Me.txtCountyStatus.AllowNegativeNumbers = False
        Me.txtCountyStatus.AssociateLabel = Nothing
        Me.txtCountyStatus.AssociateLabelAutoSize = False
        Me.txtCountyStatus.AssociateLabelHighlightOnFocus = False
        Me.txtCountyStatus.AssociateLabelPadding = 0
        Me.txtCountyStatus.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.txtCountyStatus.AssociateLabelText = Nothing
        Me.txtCountyStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCountyStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCountyStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtCountyStatus.ChangeBackColorOnFocus = True
        Me.txtCountyStatus.ContentSpec = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.UpperCaseAlphaNumeric
        Me.txtCountyStatus.Editable = True
        Me.txtCountyStatus.EnforceLowerCase = False
        Me.txtCountyStatus.EnforceNormalCase = False
        Me.txtCountyStatus.EnforceUpperCase = False
        Me.txtCountyStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountyStatus.HasAssociateLabel = False
        Me.txtCountyStatus.Location = New System.Drawing.Point(88, 117)
        Me.txtCountyStatus.MaxLength = 1
        Me.txtCountyStatus.MoneyPrecision = 2
        Me.txtCountyStatus.Name = "txtCountyStatus"
        Me.txtCountyStatus.Size = New System.Drawing.Size(16, 21)
        Me.txtCountyStatus.TabIndex = 8
        '
        'TeltanorLabel68
        '
        Me.TeltanorLabel68.AutoSize = True
        Me.TeltanorLabel68.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel68.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel68.BorderWidth = 1.3!
        Me.TeltanorLabel68.Location = New System.Drawing.Point(21, 120)
        Me.TeltanorLabel68.Name = "TeltanorLabel68"
        Me.TeltanorLabel68.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel68.Size = New System.Drawing.Size(JOBCODE_BUFFER_LENGTH, 13)
        Me.TeltanorLabel68.TabIndex = 96
        Me.TeltanorLabel68.Text = "County :"
        Me.TeltanorLabel68.WillDrawBorder = True
        '
        'TeltanorLabel65
        '
        Me.TeltanorLabel65.AutoSize = True
        Me.TeltanorLabel65.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel65.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel65.BorderWidth = 1.3!
        Me.TeltanorLabel65.Location = New System.Drawing.Point(210, 91)
        Me.TeltanorLabel65.Name = "TeltanorLabel65"
        Me.TeltanorLabel65.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel65.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel65.TabIndex = 95
        Me.TeltanorLabel65.Text = "-"
        Me.TeltanorLabel65.WillDrawBorder = True
        '
        'cmbStateExempt
        '
        Me.cmbStateExempt.AssociateLabel = Nothing
        Me.cmbStateExempt.AssociateLabelAutoSize = False
        Me.cmbStateExempt.AssociateLabelHighlightOnFocus = False
        Me.cmbStateExempt.AssociateLabelPadding = 0
        Me.cmbStateExempt.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.cmbStateExempt.AssociateLabelText = Nothing
        Me.cmbStateExempt.BackColor = System.Drawing.Color.White
        Me.cmbStateExempt.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbStateExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStateExempt.Editable = True
        Me.cmbStateExempt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStateExempt.FormattingEnabled = True
        Me.cmbStateExempt.GrowOnGotFocus = False
        Me.cmbStateExempt.GrowToFit = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbStateExempt.HasAssociateLabel = False
        Me.cmbStateExempt.IsMasterFile = False
        Me.cmbStateExempt.Location = New System.Drawing.Point(326, 85)
        Me.cmbStateExempt.Name = "cmbStateExempt"
        Me.cmbStateExempt.Size = New System.Drawing.Size(174, 23)
        Me.cmbStateExempt.TabIndex = 7
        '
        'txtStateStatus
        '
        Me.txtStateStatus.AllowNegativeNumbers = False
        Me.txtStateStatus.AssociateLabel = Nothing
        Me.txtStateStatus.AssociateLabelAutoSize = False
        Me.txtStateStatus.AssociateLabelHighlightOnFocus = False
        Me.txtStateStatus.AssociateLabelPadding = 0
        Me.txtStateStatus.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.txtStateStatus.AssociateLabelText = Nothing
        Me.txtStateStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStateStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStateStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtStateStatus.ChangeBackColorOnFocus = True
        Me.txtStateStatus.ContentSpec = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.UpperCaseAlphaNumeric
        Me.txtStateStatus.Editable = True
        Me.txtStateStatus.EnforceLowerCase = False
        Me.txtStateStatus.EnforceNormalCase = False
        Me.txtStateStatus.EnforceUpperCase = False
        Me.txtStateStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStateStatus.HasAssociateLabel = False
        Me.txtStateStatus.Location = New System.Drawing.Point(88, 88)
        Me.txtStateStatus.MaxLength = 1
        Me.txtStateStatus.MoneyPrecision = 2
        Me.txtStateStatus.Name = "txtStateStatus"
        Me.txtStateStatus.Size = New System.Drawing.Size(16, 21)
        Me.txtStateStatus.TabIndex = 4
        '
        'TeltanorLabel66
        '
        Me.TeltanorLabel66.AutoSize = True
        Me.TeltanorLabel66.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel66.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel66.BorderWidth = 1.3!
        Me.TeltanorLabel66.Location = New System.Drawing.Point(29, 91)
        Me.TeltanorLabel66.Name = "TeltanorLabel66"
        Me.TeltanorLabel66.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel66.Size = New System.Drawing.Size(38, 13)
        Me.TeltanorLabel66.TabIndex = 90
        Me.TeltanorLabel66.Text = "State :"
        Me.TeltanorLabel66.WillDrawBorder = True
        '
        'TeltanorLabel64
        '
        Me.TeltanorLabel64.AutoSize = True
        Me.TeltanorLabel64.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel64.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel64.BorderWidth = 1.3!
        Me.TeltanorLabel64.Location = New System.Drawing.Point(210, 62)
        Me.TeltanorLabel64.Name = "TeltanorLabel64"
        Me.TeltanorLabel64.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel64.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel64.TabIndex = 89
        Me.TeltanorLabel64.Text = "-"
        Me.TeltanorLabel64.WillDrawBorder = True
        '
        'cmbFederalExempt
        '
        Me.cmbFederalExempt.AssociateLabel = Nothing
        Me.cmbFederalExempt.AssociateLabelAutoSize = False
        Me.cmbFederalExempt.AssociateLabelHighlightOnFocus = False
        Me.cmbFederalExempt.AssociateLabelPadding = 0
        Me.cmbFederalExempt.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.cmbFederalExempt.AssociateLabelText = Nothing
        Me.cmbFederalExempt.BackColor = System.Drawing.Color.White
        Me.cmbFederalExempt.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbFederalExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFederalExempt.Editable = True
        Me.cmbFederalExempt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFederalExempt.FormattingEnabled = True
        Me.cmbFederalExempt.GrowOnGotFocus = False
        Me.cmbFederalExempt.GrowToFit = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbFederalExempt.HasAssociateLabel = False
        Me.cmbFederalExempt.IsMasterFile = False
        Me.cmbFederalExempt.Location = New System.Drawing.Point(326, 56)
        Me.cmbFederalExempt.Name = "cmbFederalExempt"
        Me.cmbFederalExempt.Size = New System.Drawing.Size(174, 23)
        Me.cmbFederalExempt.TabIndex = 3
        '
        'txtFederalStatus
        '
        Me.txtFederalStatus.AllowNegativeNumbers = False
        Me.txtFederalStatus.AssociateLabel = Nothing
        Me.txtFederalStatus.AssociateLabelAutoSize = False
        Me.txtFederalStatus.AssociateLabelHighlightOnFocus = False
        Me.txtFederalStatus.AssociateLabelPadding = 0
        Me.txtFederalStatus.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.txtFederalStatus.AssociateLabelText = Nothing
        Me.txtFederalStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFederalStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFederalStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFederalStatus.ChangeBackColorOnFocus = True
        Me.txtFederalStatus.ContentSpec = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.UpperCaseAlphaNumeric
        Me.txtFederalStatus.Editable = True
        Me.txtFederalStatus.EnforceLowerCase = False
        Me.txtFederalStatus.EnforceNormalCase = False
        Me.txtFederalStatus.EnforceUpperCase = False
        Me.txtFederalStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFederalStatus.HasAssociateLabel = False
        Me.txtFederalStatus.Location = New System.Drawing.Point(88, 59)
        Me.txtFederalStatus.MaxLength = 1
        Me.txtFederalStatus.MoneyPrecision = 2
        Me.txtFederalStatus.Name = "txtFederalStatus"
        Me.txtFederalStatus.Size = New System.Drawing.Size(16, 21)
        Me.txtFederalStatus.TabIndex = 0
        '
        'TeltanorLabel63
        '
        Me.TeltanorLabel63.AutoSize = True
        Me.TeltanorLabel63.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel63.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel63.BorderWidth = 1.3!
        Me.TeltanorLabel63.Location = New System.Drawing.Point(19, 62)
        Me.TeltanorLabel63.Name = "TeltanorLabel63"
        Me.TeltanorLabel63.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel63.Size = New System.Drawing.Size(48, 13)
        Me.TeltanorLabel63.TabIndex = 84
        Me.TeltanorLabel63.Text = "Federal :"
        Me.TeltanorLabel63.WillDrawBorder = True
        '
        'TeltanorLabel62
        '
        Me.TeltanorLabel62.AutoSize = True
        Me.TeltanorLabel62.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel62.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel62.BorderWidth = 1.3!
        Me.TeltanorLabel62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorLabel62.Location = New System.Drawing.Point(377, 25)
        Me.TeltanorLabel62.Name = "TeltanorLabel62"
        Me.TeltanorLabel62.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel62.Size = New System.Drawing.Size(48, 13)
        Me.TeltanorLabel62.TabIndex = 83
        Me.TeltanorLabel62.Text = "Exempt"
        Me.TeltanorLabel62.WillDrawBorder = True
        '
        'TeltanorLabel61
        '
        Me.TeltanorLabel61.AutoSize = True
        Me.TeltanorLabel61.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel61.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel61.BorderWidth = 1.3!
        Me.TeltanorLabel61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorLabel61.Location = New System.Drawing.Point(163, 25)
        Me.TeltanorLabel61.Name = "TeltanorLabel61"
        Me.TeltanorLabel61.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel61.Size = New System.Drawing.Size(106, 13)
        Me.TeltanorLabel61.TabIndex = 82
        Me.TeltanorLabel61.Text = "Exemption Range"
        Me.TeltanorLabel61.WillDrawBorder = True
        '
        'TeltanorLabel60
        '
        Me.TeltanorLabel60.AutoSize = True
        Me.TeltanorLabel60.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel60.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel60.BorderWidth = 1.3!
        Me.TeltanorLabel60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorLabel60.Location = New System.Drawing.Point(70, 25)
        Me.TeltanorLabel60.Name = "TeltanorLabel60"
        Me.TeltanorLabel60.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel60.Size = New System.Drawing.Size(43, 13)
        Me.TeltanorLabel60.TabIndex = 81
        Me.TeltanorLabel60.Text = "Status"
        Me.TeltanorLabel60.WillDrawBorder = True
        '
        'cmbBankTransactionType
        '
        Me.cmbBankTransactionType.AssociateLabel = Nothing
        Me.cmbBankTransactionType.AssociateLabelAutoSize = False
        Me.cmbBankTransactionType.AssociateLabelHighlightOnFocus = False
        Me.cmbBankTransactionType.AssociateLabelPadding = 0
        Me.cmbBankTransactionType.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.cmbBankTransactionType.AssociateLabelText = Nothing
        Me.cmbBankTransactionType.BackColor = System.Drawing.Color.White
        Me.cmbBankTransactionType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbBankTransactionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBankTransactionType.Editable = True
        Me.cmbBankTransactionType.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBankTransactionType.FormattingEnabled = True
        Me.cmbBankTransactionType.GrowOnGotFocus = False
        Me.cmbBankTransactionType.GrowToFit = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbBankTransactionType.HasAssociateLabel = False
        Me.cmbBankTransactionType.IsMasterFile = False
        Me.cmbBankTransactionType.Location = New System.Drawing.Point(248, 134)
        Me.cmbBankTransactionType.Name = "cmbBankTransactionType"
        Me.cmbBankTransactionType.Size = New System.Drawing.Size(317, 23)
        Me.cmbBankTransactionType.TabIndex = 4
        '
        'TeltanorLabel55
        '
        Me.TeltanorLabel55.AutoSize = True
        Me.TeltanorLabel55.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel55.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel55.BorderWidth = 1.3!
        Me.TeltanorLabel55.Location = New System.Drawing.Point(118, 138)
        Me.TeltanorLabel55.Name = "TeltanorLabel55"
        Me.TeltanorLabel55.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel55.Size = New System.Drawing.Size(124, 13)
        Me.TeltanorLabel55.TabIndex = 88
        Me.TeltanorLabel55.Text = "Bank Transaction Type :"
        Me.TeltanorLabel55.WillDrawBorder = True
        '
        'cmbRetirementSystem
        '
        Me.cmbRetirementSystem.AssociateLabel = Nothing
        Me.cmbRetirementSystem.AssociateLabelAutoSize = False
        Me.cmbRetirementSystem.AssociateLabelHighlightOnFocus = False
        Me.cmbRetirementSystem.AssociateLabelPadding = 0
        Me.cmbRetirementSystem.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.cmbRetirementSystem.AssociateLabelText = Nothing
        Me.cmbRetirementSystem.BackColor = System.Drawing.Color.White
        Me.cmbRetirementSystem.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbRetirementSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRetirementSystem.Editable = True
        Me.cmbRetirementSystem.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRetirementSystem.FormattingEnabled = True
        Me.cmbRetirementSystem.GrowOnGotFocus = False
        Me.cmbRetirementSystem.GrowToFit = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbRetirementSystem.HasAssociateLabel = False
        Me.cmbRetirementSystem.IsMasterFile = False
        Me.cmbRetirementSystem.Location = New System.Drawing.Point(248, 104)
        Me.cmbRetirementSystem.Name = "cmbRetirementSystem"
        Me.cmbRetirementSystem.Size = New System.Drawing.Size(317, 23)
        Me.cmbRetirementSystem.TabIndex = 3
        '
        'TeltanorLabel56
        '
        Me.TeltanorLabel56.AutoSize = True
        Me.TeltanorLabel56.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel56.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel56.BorderWidth = 1.3!
        Me.TeltanorLabel56.Location = New System.Drawing.Point(141, 108)
        Me.TeltanorLabel56.Name = "TeltanorLabel56"
        Me.TeltanorLabel56.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel56.Size = New System.Drawing.Size(101, 13)
        Me.TeltanorLabel56.TabIndex = 86
        Me.TeltanorLabel56.Text = "Retirement System :"
        Me.TeltanorLabel56.WillDrawBorder = True
        '
        'cmbControlGroup
        '
        Me.cmbControlGroup.AssociateLabel = Nothing
        Me.cmbControlGroup.AssociateLabelAutoSize = False
        Me.cmbControlGroup.AssociateLabelHighlightOnFocus = False
        Me.cmbControlGroup.AssociateLabelPadding = 0
        Me.cmbControlGroup.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.cmbControlGroup.AssociateLabelText = Nothing
        Me.cmbControlGroup.BackColor = System.Drawing.Color.White
        Me.cmbControlGroup.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbControlGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbControlGroup.Editable = True
        Me.cmbControlGroup.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbControlGroup.FormattingEnabled = True
        Me.cmbControlGroup.GrowOnGotFocus = False
        Me.cmbControlGroup.GrowToFit = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbControlGroup.HasAssociateLabel = False
        Me.cmbControlGroup.IsMasterFile = False
        Me.cmbControlGroup.Location = New System.Drawing.Point(248, 75)
        Me.cmbControlGroup.Name = "cmbControlGroup"
        Me.cmbControlGroup.Size = New System.Drawing.Size(317, 23)
        Me.cmbControlGroup.TabIndex = 2
        '
        'TeltanorLabel57
        '
        Me.TeltanorLabel57.AutoSize = True
        Me.TeltanorLabel57.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel57.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel57.BorderWidth = 1.3!
        Me.TeltanorLabel57.Location = New System.Drawing.Point(164, 79)
        Me.TeltanorLabel57.Name = "TeltanorLabel57"
        Me.TeltanorLabel57.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel57.Size = New System.Drawing.Size(78, 13)
        Me.TeltanorLabel57.TabIndex = 84
        Me.TeltanorLabel57.Text = "Control Group :"
        Me.TeltanorLabel57.WillDrawBorder = True
        '
        'cmbPayCode
        '
        Me.cmbPayCode.AssociateLabel = Nothing
        Me.cmbPayCode.AssociateLabelAutoSize = False
        Me.cmbPayCode.AssociateLabelHighlightOnFocus = False
        Me.cmbPayCode.AssociateLabelPadding = 0
        Me.cmbPayCode.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.cmbPayCode.AssociateLabelText = Nothing
        Me.cmbPayCode.BackColor = System.Drawing.Color.White
        Me.cmbPayCode.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbPayCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayCode.Editable = True
        Me.cmbPayCode.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPayCode.FormattingEnabled = True
        Me.cmbPayCode.GrowOnGotFocus = False
        Me.cmbPayCode.GrowToFit = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbPayCode.HasAssociateLabel = False
        Me.cmbPayCode.IsMasterFile = False
        Me.cmbPayCode.Location = New System.Drawing.Point(248, JOBCODE_BUFFER_LENGTH)
        Me.cmbPayCode.Name = "cmbPayCode"
        Me.cmbPayCode.Size = New System.Drawing.Size(317, 23)
        Me.cmbPayCode.TabIndex = 1
        '
        'TeltanorLabel58
        '
        Me.TeltanorLabel58.AutoSize = True
        Me.TeltanorLabel58.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel58.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel58.BorderWidth = 1.3!
        Me.TeltanorLabel58.Location = New System.Drawing.Point(183, 50)
        Me.TeltanorLabel58.Name = "TeltanorLabel58"
        Me.TeltanorLabel58.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel58.Size = New System.Drawing.Size(59, 13)
        Me.TeltanorLabel58.TabIndex = 82
        Me.TeltanorLabel58.Text = "Pay Code :"
        Me.TeltanorLabel58.WillDrawBorder = True
        '
        'cmbPayLocation
        '
        Me.cmbPayLocation.AssociateLabel = Nothing
        Me.cmbPayLocation.AssociateLabelAutoSize = False
        Me.cmbPayLocation.AssociateLabelHighlightOnFocus = False
        Me.cmbPayLocation.AssociateLabelPadding = 0
        Me.cmbPayLocation.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Location
        Me.cmbPayLocation.AssociateLabelText = Nothing
        Me.cmbPayLocation.BackColor = System.Drawing.Color.White
        Me.cmbPayLocation.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbPayLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayLocation.Editable = True
        Me.cmbPayLocation.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPayLocation.FormattingEnabled = True
        Me.cmbPayLocation.GrowOnGotFocus = False
        Me.cmbPayLocation.GrowToFit = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbPayLocation.HasAssociateLabel = False
        Me.cmbPayLocation.IsMasterFile = False
        Me.cmbPayLocation.Location = New System.Drawing.Point(248, 17)
        Me.cmbPayLocation.Name = "cmbPayLocation"
        Me.cmbPayLocation.Size = New System.Drawing.Size(317, 23)
        Me.cmbPayLocation.TabIndex = 0
        '
        'TeltanorLabel59
        '
        Me.TeltanorLabel59.AutoSize = True
        Me.TeltanorLabel59.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel59.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel59.BorderWidth = 1.3!
        Me.TeltanorLabel59.Location = New System.Drawing.Point(167, 21)
        Me.TeltanorLabel59.Name = "TeltanorLabel59"
        Me.TeltanorLabel59.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel59.Size = New System.Drawing.Size(75, 13)
        Me.TeltanorLabel59.TabIndex = 80
        Me.TeltanorLabel59.Text = "Pay Location :"
        Me.TeltanorLabel59.WillDrawBorder = True
        '
        'frmEmployeeAdvancedSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 602)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.mnuMain)
        Me.MinimumSize = New System.Drawing.Size(837, 640)
        Me.Name = "frmEmployeeAdvancedSearch"
        Me.Text = "Employee Advanced Search"
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.mnuMain.ResumeLayout(false)
        Me.mnuMain.PerformLayout
        Me.grp1.ResumeLayout(false)
        Me.tabSearch.ResumeLayout(false)
        Me.tpGeneralInfo.ResumeLayout(false)
        Me.tpGeneralInfo.PerformLayout
        Me.tpDates.ResumeLayout(false)
        Me.GroupBox14.ResumeLayout(false)
        Me.GroupBox14.PerformLayout
        Me.grp13.ResumeLayout(false)
        Me.grp13.PerformLayout
        Me.GroupBox9.ResumeLayout(false)
        Me.GroupBox9.PerformLayout
        Me.GroupBox10.ResumeLayout(false)
        Me.GroupBox10.PerformLayout
        Me.GroupBox11.ResumeLayout(false)
        Me.GroupBox11.PerformLayout
        Me.GroupBox12.ResumeLayout(false)
        Me.GroupBox12.PerformLayout
        Me.GroupBox5.ResumeLayout(false)
        Me.GroupBox5.PerformLayout
        Me.GroupBox6.ResumeLayout(false)
        Me.GroupBox6.PerformLayout
        Me.GroupBox7.ResumeLayout(false)
        Me.GroupBox7.PerformLayout
        Me.GroupBox8.ResumeLayout(false)
        Me.GroupBox8.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.tpPayroll.ResumeLayout(false)
        Me.tpPayroll.PerformLayout
        Me.GroupBox15.ResumeLayout(false)
        Me.GroupBox15.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
#End Region
End Class
