Partial Class frmEmployeeAdvancedSearch
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        '
        'cmbJobCode
        '
        cmbJobCode.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        cmbJobCode.HasAssociateLabel = False
        cmbJobCode.IsMasterFile = False
        cmbJobCode.Location = New System.Drawing.Point(96, 237)
        cmbJobCode.Name = "cmbJobCode"
        cmbJobCode.Size = New System.Drawing.Size(264, 23)
        cmbJobCode.TabIndex = 8
        '
        'TeltanorLabel7
        '
        TeltanorLabel7.AutoSize = True
        TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel7.BorderWidth = 1.3!
        TeltanorLabel7.Location = New System.Drawing.Point(32, 241)
        TeltanorLabel7.Name = "TeltanorLabel7"
        TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel7.Size = New System.Drawing.Size(58, 13)
        TeltanorLabel7.TabIndex = 56
        TeltanorLabel7.Text = "Job Code :"
        TeltanorLabel7.WillDrawBorder = True
        '
        'cmbEmpType
        '
        cmbEmpType.AssociateLabel = Nothing
        cmbEmpType.AssociateLabelAutoSize = False
        cmbEmpType.AssociateLabelHighlightOnFocus = False
        cmbEmpType.AssociateLabelPadding = 0
        cmbEmpType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        cmbEmpType.AssociateLabelText = Nothing
        cmbEmpType.BackColor = System.Drawing.Color.White
        cmbEmpType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        cmbEmpType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbEmpType.Editable = True
        cmbEmpType.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmbEmpType.FormattingEnabled = True
        cmbEmpType.GrowOnGotFocus = False
        cmbEmpType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        cmbEmpType.HasAssociateLabel = False
        cmbEmpType.IsMasterFile = False
        cmbEmpType.Location = New System.Drawing.Point(96, 208)
        cmbEmpType.Name = "cmbEmpType"
        cmbEmpType.Size = New System.Drawing.Size(264, 23)
        cmbEmpType.TabIndex = 7
        '
        'TeltanorLabel6
        '
        TeltanorLabel6.AutoSize = True
        TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel6.BorderWidth = 1.3!
        TeltanorLabel6.Location = New System.Drawing.Point(4, 212)
        TeltanorLabel6.Name = "TeltanorLabel6"
        TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel6.Size = New System.Drawing.Size(86, 13)
        TeltanorLabel6.TabIndex = 54
        TeltanorLabel6.Text = "Employee Type :"
        TeltanorLabel6.WillDrawBorder = True
        '
        'TeltanorLabel19
        '
        TeltanorLabel19.AutoSize = True
        TeltanorLabel19.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel19.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel19.BorderWidth = 1.3!
        TeltanorLabel19.Location = New System.Drawing.Point(202, 185)
        TeltanorLabel19.Name = "TeltanorLabel19"
        TeltanorLabel19.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel19.Size = New System.Drawing.Size(25, 13)
        TeltanorLabel19.TabIndex = 53
        TeltanorLabel19.Text = "Ex :"
        TeltanorLabel19.WillDrawBorder = True
        '
        'mskExtensionWork
        '
        mskExtensionWork.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        mskExtensionWork.Location = New System.Drawing.Point(233, 181)
        mskExtensionWork.Mask = "0000"
        mskExtensionWork.Name = "mskExtensionWork"
        mskExtensionWork.Size = New System.Drawing.Size(37, 21)
        mskExtensionWork.TabIndex = 6
        mskExtensionWork.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'TeltanorLabel18
        '
        TeltanorLabel18.AutoSize = True
        TeltanorLabel18.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel18.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel18.BorderWidth = 1.3!
        TeltanorLabel18.Location = New System.Drawing.Point(17, 185)
        TeltanorLabel18.Name = "TeltanorLabel18"
        TeltanorLabel18.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel18.Size = New System.Drawing.Size(73, 13)
        TeltanorLabel18.TabIndex = 50
        TeltanorLabel18.Text = "Work Phone :"
        TeltanorLabel18.WillDrawBorder = True
        '
        'mskPhoneWork
        '
        mskPhoneWork.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        mskPhoneWork.Location = New System.Drawing.Point(96, 181)
        mskPhoneWork.Mask = "(999) 000-0000"
        mskPhoneWork.Name = "mskPhoneWork"
        mskPhoneWork.Size = New System.Drawing.Size(104, 21)
        mskPhoneWork.TabIndex = 5
        mskPhoneWork.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'txtZIP
        '
        txtZIP.AllowNegativeNumbers = False
        txtZIP.AssociateLabel = Nothing
        txtZIP.AssociateLabelAutoSize = False
        txtZIP.AssociateLabelHighlightOnFocus = False
        txtZIP.AssociateLabelPadding = 0
        txtZIP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        txtZIP.AssociateLabelText = Nothing
        txtZIP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        txtZIP.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        txtZIP.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        txtZIP.ChangeBackColorOnFocus = True
        txtZIP.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Text
        txtZIP.Editable = True
        txtZIP.EnforceLowerCase = False
        txtZIP.EnforceNormalCase = False
        txtZIP.EnforceUpperCase = False
        txtZIP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtZIP.HasAssociateLabel = False
        txtZIP.Location = New System.Drawing.Point(96, 153)
        txtZIP.MaxLength = 10
        txtZIP.MoneyPrecision = 2
        txtZIP.Name = "txtZIP"
        txtZIP.Size = New System.Drawing.Size(76, 21)
        txtZIP.TabIndex = 4
        '
        'TeltanorLabel5
        '
        TeltanorLabel5.AutoSize = True
        TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel5.BorderWidth = 1.3!
        TeltanorLabel5.Location = New System.Drawing.Point(34, 157)
        TeltanorLabel5.Name = "TeltanorLabel5"
        TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel5.Size = New System.Drawing.Size(56, 13)
        TeltanorLabel5.TabIndex = 9
        TeltanorLabel5.Text = "Zip Code :"
        TeltanorLabel5.WillDrawBorder = True
        '
        'txtCity
        '
        txtCity.AllowNegativeNumbers = False
        txtCity.AssociateLabel = Nothing
        txtCity.AssociateLabelAutoSize = False
        txtCity.AssociateLabelHighlightOnFocus = False
        txtCity.AssociateLabelPadding = 0
        txtCity.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        txtCity.AssociateLabelText = Nothing
        txtCity.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        txtCity.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        txtCity.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        txtCity.ChangeBackColorOnFocus = True
        txtCity.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Text
        txtCity.Editable = True
        txtCity.EnforceLowerCase = False
        txtCity.EnforceNormalCase = False
        txtCity.EnforceUpperCase = False
        txtCity.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCity.HasAssociateLabel = False
        txtCity.Location = New System.Drawing.Point(96, 126)
        txtCity.MaxLength = 18
        txtCity.MoneyPrecision = 2
        txtCity.Name = "txtCity"
        txtCity.Size = New System.Drawing.Size(132, 21)
        txtCity.TabIndex = 3
        '
        'TeltanorLabel4
        '
        TeltanorLabel4.AutoSize = True
        TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel4.BorderWidth = 1.3!
        TeltanorLabel4.Location = New System.Drawing.Point(60, 130)
        TeltanorLabel4.Name = "TeltanorLabel4"
        TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel4.Size = New System.Drawing.Size(30, 13)
        TeltanorLabel4.TabIndex = 7
        TeltanorLabel4.Text = "City :"
        TeltanorLabel4.WillDrawBorder = True
        '
        'txtStreetAddress
        '
        txtStreetAddress.AllowNegativeNumbers = False
        txtStreetAddress.AssociateLabel = Nothing
        txtStreetAddress.AssociateLabelAutoSize = False
        txtStreetAddress.AssociateLabelHighlightOnFocus = False
        txtStreetAddress.AssociateLabelPadding = 0
        txtStreetAddress.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        txtStreetAddress.AssociateLabelText = Nothing
        txtStreetAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        txtStreetAddress.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        txtStreetAddress.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        txtStreetAddress.ChangeBackColorOnFocus = True
        txtStreetAddress.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Text
        txtStreetAddress.Editable = True
        txtStreetAddress.EnforceLowerCase = False
        txtStreetAddress.EnforceNormalCase = False
        txtStreetAddress.EnforceUpperCase = False
        txtStreetAddress.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtStreetAddress.HasAssociateLabel = False
        txtStreetAddress.Location = New System.Drawing.Point(96, 99)
        txtStreetAddress.MaxLength = 30
        txtStreetAddress.MoneyPrecision = 2
        txtStreetAddress.Name = "txtStreetAddress"
        txtStreetAddress.Size = New System.Drawing.Size(264, 21)
        txtStreetAddress.TabIndex = 2
        '
        'TeltanorLabel3
        '
        TeltanorLabel3.AutoSize = True
        TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel3.BorderWidth = 1.3!
        TeltanorLabel3.Location = New System.Drawing.Point(8, 103)
        TeltanorLabel3.Name = "TeltanorLabel3"
        TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel3.Size = New System.Drawing.Size(82, 13)
        TeltanorLabel3.TabIndex = 5
        TeltanorLabel3.Text = "Street Address :"
        TeltanorLabel3.WillDrawBorder = True
        '
        'qcbDistricts
        '
        qcbDistricts.AssociateLabel = Nothing
        qcbDistricts.AssociateLabelAutoSize = False
        qcbDistricts.AssociateLabelHighlightOnFocus = False
        qcbDistricts.AssociateLabelPadding = 0
        qcbDistricts.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        qcbDistricts.AssociateLabelText = Nothing
        qcbDistricts.BackColor = System.Drawing.Color.White
        qcbDistricts.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        qcbDistricts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        qcbDistricts.Editable = True
        qcbDistricts.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        qcbDistricts.FormattingEnabled = True
        qcbDistricts.GrowOnGotFocus = False
        qcbDistricts.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        qcbDistricts.HasAssociateLabel = False
        qcbDistricts.IsMasterFile = False
        qcbDistricts.Location = New System.Drawing.Point(96, 44)
        qcbDistricts.Name = "qcbDistricts"
        qcbDistricts.Size = New System.Drawing.Size(264, 23)
        qcbDistricts.TabIndex = 0
        '
        'TeltanorLabel2
        '
        TeltanorLabel2.AutoSize = True
        TeltanorLabel2.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel2.BorderWidth = 1.3!
        TeltanorLabel2.Location = New System.Drawing.Point(45, 48)
        TeltanorLabel2.Name = "TeltanorLabel2"
        TeltanorLabel2.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel2.Size = New System.Drawing.Size(45, 13)
        TeltanorLabel2.TabIndex = 1
        TeltanorLabel2.Text = "District :"
        TeltanorLabel2.WillDrawBorder = True
        '
        'tpDates
        '
        tpDates.BackColor = System.Drawing.SystemColors.Control
        tpDates.Controls.Add(GroupBox14)
        tpDates.Controls.Add(grp13)
        tpDates.Controls.Add(GroupBox9)
        tpDates.Controls.Add(GroupBox10)
        tpDates.Controls.Add(GroupBox11)
        tpDates.Controls.Add(GroupBox12)
        tpDates.Controls.Add(GroupBox5)
        tpDates.Controls.Add(GroupBox6)
        tpDates.Controls.Add(GroupBox7)
        tpDates.Controls.Add(GroupBox8)
        tpDates.Controls.Add(GroupBox3)
        tpDates.Controls.Add(GroupBox4)
        tpDates.Controls.Add(GroupBox2)
        tpDates.Controls.Add(GroupBox1)
        tpDates.Location = New System.Drawing.Point(4, 22)
        tpDates.Name = "tpDates"
        tpDates.Padding = New System.Windows.Forms.Padding(3)
        tpDates.Size = New System.Drawing.Size(754, 424)
        tpDates.TabIndex = 1
        tpDates.Text = "Dates"
        '
        'GroupBox14
        '
        GroupBox14.Controls.Add(mskAnnBaseDateMDEnd)
        GroupBox14.Controls.Add(mskAnnBaseDateMDStart)
        GroupBox14.Controls.Add(TeltanorLabel51)
        GroupBox14.Controls.Add(TeltanorLabel52)
        GroupBox14.Controls.Add(TeltanorLabel53)
        GroupBox14.Controls.Add(TeltanorLabel54)
        GroupBox14.Controls.Add(dtpAnnBaseDateStart)
        GroupBox14.Controls.Add(dtpAnnBaseDateEnd)
        GroupBox14.Location = New System.Drawing.Point(13, 331)
        GroupBox14.Name = "GroupBox14"
        GroupBox14.Size = New System.Drawing.Size(357, 79)
        GroupBox14.TabIndex = 13
        GroupBox14.TabStop = False
        GroupBox14.Text = "Anniversary Base Date"
        '
        'mskAnnBaseDateMDEnd
        '
        mskAnnBaseDateMDEnd.AllowPromptAsInput = False
        mskAnnBaseDateMDEnd.Location = New System.Drawing.Point(252, 48)
        mskAnnBaseDateMDEnd.Mask = "00/00"
        mskAnnBaseDateMDEnd.Name = "mskAnnBaseDateMDEnd"
        mskAnnBaseDateMDEnd.Size = New System.Drawing.Size(95, 20)
        mskAnnBaseDateMDEnd.TabIndex = 3
        '
        'mskAnnBaseDateMDStart
        '
        mskAnnBaseDateMDStart.AllowPromptAsInput = False
        mskAnnBaseDateMDStart.Location = New System.Drawing.Point(252, 22)
        mskAnnBaseDateMDStart.Mask = "00/00"
        mskAnnBaseDateMDStart.Name = "mskAnnBaseDateMDStart"
        mskAnnBaseDateMDStart.Size = New System.Drawing.Size(95, 20)
        mskAnnBaseDateMDStart.TabIndex = 2
        '
        'TeltanorLabel51
        '
        TeltanorLabel51.AutoSize = True
        TeltanorLabel51.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel51.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel51.BorderWidth = 1.3!
        TeltanorLabel51.Location = New System.Drawing.Point(162, 49)
        TeltanorLabel51.Name = "TeltanorLabel51"
        TeltanorLabel51.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel51.Size = New System.Drawing.Size(89, 13)
        TeltanorLabel51.TabIndex = 13
        TeltanorLabel51.Text = "End Month/Day :"
        TeltanorLabel51.WillDrawBorder = True
        '
        'TeltanorLabel52
        '
        TeltanorLabel52.AutoSize = True
        TeltanorLabel52.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel52.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel52.BorderWidth = 1.3!
        TeltanorLabel52.Location = New System.Drawing.Point(159, 26)
        TeltanorLabel52.Name = "TeltanorLabel52"
        TeltanorLabel52.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel52.Size = New System.Drawing.Size(92, 13)
        TeltanorLabel52.TabIndex = 12
        TeltanorLabel52.Text = "Start Month/Day :"
        TeltanorLabel52.WillDrawBorder = True
        '
        'TeltanorLabel53
        '
        TeltanorLabel53.AutoSize = True
        TeltanorLabel53.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel53.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel53.BorderWidth = 1.3!
        TeltanorLabel53.Location = New System.Drawing.Point(6, 52)
        TeltanorLabel53.Name = "TeltanorLabel53"
        TeltanorLabel53.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel53.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel53.TabIndex = 7
        TeltanorLabel53.Text = "End :"
        TeltanorLabel53.WillDrawBorder = True
        '
        'TeltanorLabel54
        '
        TeltanorLabel54.AutoSize = True
        TeltanorLabel54.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel54.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel54.BorderWidth = 1.3!
        TeltanorLabel54.Location = New System.Drawing.Point(6, 26)
        TeltanorLabel54.Name = "TeltanorLabel54"
        TeltanorLabel54.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel54.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel54.TabIndex = 6
        TeltanorLabel54.Text = "Start :"
        TeltanorLabel54.WillDrawBorder = True
        '
        'dtpAnnBaseDateStart
        '
        dtpAnnBaseDateStart.AssociateLabel = Nothing
        dtpAnnBaseDateStart.AssociateLabelAutoSize = False
        dtpAnnBaseDateStart.AssociateLabelHighlightOnFocus = False
        dtpAnnBaseDateStart.AssociateLabelPadding = 0
        dtpAnnBaseDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpAnnBaseDateStart.AssociateLabelText = Nothing
        dtpAnnBaseDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpAnnBaseDateStart.CustomFormat = "MM/dd/yyyy"
        dtpAnnBaseDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpAnnBaseDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpAnnBaseDateStart.Editable = True
        dtpAnnBaseDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpAnnBaseDateStart.HasAssociateLabel = False
        dtpAnnBaseDateStart.Location = New System.Drawing.Point(47, 22)
        dtpAnnBaseDateStart.Name = "dtpAnnBaseDateStart"
        dtpAnnBaseDateStart.Size = New System.Drawing.Size(106, 20)
        dtpAnnBaseDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpAnnBaseDateStart.TabIndex = 0
        dtpAnnBaseDateStart.TabStop = False
        dtpAnnBaseDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpAnnBaseDateEnd
        '
        dtpAnnBaseDateEnd.AssociateLabel = Nothing
        dtpAnnBaseDateEnd.AssociateLabelAutoSize = False
        dtpAnnBaseDateEnd.AssociateLabelHighlightOnFocus = False
        dtpAnnBaseDateEnd.AssociateLabelPadding = 0
        dtpAnnBaseDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpAnnBaseDateEnd.AssociateLabelText = Nothing
        dtpAnnBaseDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpAnnBaseDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpAnnBaseDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpAnnBaseDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpAnnBaseDateEnd.Editable = True
        dtpAnnBaseDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpAnnBaseDateEnd.HasAssociateLabel = False
        dtpAnnBaseDateEnd.Location = New System.Drawing.Point(47, 48)
        dtpAnnBaseDateEnd.Name = "dtpAnnBaseDateEnd"
        dtpAnnBaseDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpAnnBaseDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpAnnBaseDateEnd.TabIndex = 1
        dtpAnnBaseDateEnd.TabStop = False
        dtpAnnBaseDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'grp13
        '
        grp13.Controls.Add(mskLongBaseDateMDEnd)
        grp13.Controls.Add(mskLongBaseDateMDStart)
        grp13.Controls.Add(TeltanorLabel47)
        grp13.Controls.Add(TeltanorLabel48)
        grp13.Controls.Add(TeltanorLabel49)
        grp13.Controls.Add(TeltanorLabel50)
        grp13.Controls.Add(dtpLongBaseDateStart)
        grp13.Controls.Add(dtpLongBaseDateEnd)
        grp13.Location = New System.Drawing.Point(386, 246)
        grp13.Name = "grp13"
        grp13.Size = New System.Drawing.Size(357, 79)
        grp13.TabIndex = 12
        grp13.TabStop = False
        grp13.Text = "Longevity Base Date"
        '
        'mskLongBaseDateMDEnd
        '
        mskLongBaseDateMDEnd.AllowPromptAsInput = False
        mskLongBaseDateMDEnd.Location = New System.Drawing.Point(252, 48)
        mskLongBaseDateMDEnd.Mask = "00/00"
        mskLongBaseDateMDEnd.Name = "mskLongBaseDateMDEnd"
        mskLongBaseDateMDEnd.Size = New System.Drawing.Size(95, 20)
        mskLongBaseDateMDEnd.TabIndex = 3
        '
        'mskLongBaseDateMDStart
        '
        mskLongBaseDateMDStart.AllowPromptAsInput = False
        mskLongBaseDateMDStart.Location = New System.Drawing.Point(252, 22)
        mskLongBaseDateMDStart.Mask = "00/00"
        mskLongBaseDateMDStart.Name = "mskLongBaseDateMDStart"
        mskLongBaseDateMDStart.Size = New System.Drawing.Size(95, 20)
        mskLongBaseDateMDStart.TabIndex = 2
        '
        'TeltanorLabel47
        '
        TeltanorLabel47.AutoSize = True
        TeltanorLabel47.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel47.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel47.BorderWidth = 1.3!
        TeltanorLabel47.Location = New System.Drawing.Point(162, 49)
        TeltanorLabel47.Name = "TeltanorLabel47"
        TeltanorLabel47.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel47.Size = New System.Drawing.Size(89, 13)
        TeltanorLabel47.TabIndex = 13
        TeltanorLabel47.Text = "End Month/Day :"
        TeltanorLabel47.WillDrawBorder = True
        '
        'TeltanorLabel48
        '
        TeltanorLabel48.AutoSize = True
        TeltanorLabel48.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel48.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel48.BorderWidth = 1.3!
        TeltanorLabel48.Location = New System.Drawing.Point(159, 26)
        TeltanorLabel48.Name = "TeltanorLabel48"
        TeltanorLabel48.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel48.Size = New System.Drawing.Size(92, 13)
        TeltanorLabel48.TabIndex = 12
        TeltanorLabel48.Text = "Start Month/Day :"
        TeltanorLabel48.WillDrawBorder = True
        '
        'TeltanorLabel49
        '
        TeltanorLabel49.AutoSize = True
        TeltanorLabel49.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel49.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel49.BorderWidth = 1.3!
        TeltanorLabel49.Location = New System.Drawing.Point(6, 52)
        TeltanorLabel49.Name = "TeltanorLabel49"
        TeltanorLabel49.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel49.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel49.TabIndex = 7
        TeltanorLabel49.Text = "End :"
        TeltanorLabel49.WillDrawBorder = True
        '
        'TeltanorLabel50
        '
        TeltanorLabel50.AutoSize = True
        TeltanorLabel50.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel50.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel50.BorderWidth = 1.3!
        TeltanorLabel50.Location = New System.Drawing.Point(6, 26)
        TeltanorLabel50.Name = "TeltanorLabel50"
        TeltanorLabel50.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel50.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel50.TabIndex = 6
        TeltanorLabel50.Text = "Start :"
        TeltanorLabel50.WillDrawBorder = True
        '
        'dtpLongBaseDateStart
        '
        dtpLongBaseDateStart.AssociateLabel = Nothing
        dtpLongBaseDateStart.AssociateLabelAutoSize = False
        dtpLongBaseDateStart.AssociateLabelHighlightOnFocus = False
        dtpLongBaseDateStart.AssociateLabelPadding = 0
        dtpLongBaseDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpLongBaseDateStart.AssociateLabelText = Nothing
        dtpLongBaseDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpLongBaseDateStart.CustomFormat = "MM/dd/yyyy"
        dtpLongBaseDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpLongBaseDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpLongBaseDateStart.Editable = True
        dtpLongBaseDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpLongBaseDateStart.HasAssociateLabel = False
        dtpLongBaseDateStart.Location = New System.Drawing.Point(47, 22)
        dtpLongBaseDateStart.Name = "dtpLongBaseDateStart"
        dtpLongBaseDateStart.Size = New System.Drawing.Size(106, 20)
        dtpLongBaseDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpLongBaseDateStart.TabIndex = 0
        dtpLongBaseDateStart.TabStop = False
        dtpLongBaseDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpLongBaseDateEnd
        '
        dtpLongBaseDateEnd.AssociateLabel = Nothing
        dtpLongBaseDateEnd.AssociateLabelAutoSize = False
        dtpLongBaseDateEnd.AssociateLabelHighlightOnFocus = False
        dtpLongBaseDateEnd.AssociateLabelPadding = 0
        dtpLongBaseDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpLongBaseDateEnd.AssociateLabelText = Nothing
        dtpLongBaseDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpLongBaseDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpLongBaseDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpLongBaseDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpLongBaseDateEnd.Editable = True
        dtpLongBaseDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpLongBaseDateEnd.HasAssociateLabel = False
        dtpLongBaseDateEnd.Location = New System.Drawing.Point(47, 48)
        dtpLongBaseDateEnd.Name = "dtpLongBaseDateEnd"
        dtpLongBaseDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpLongBaseDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpLongBaseDateEnd.TabIndex = 1
        dtpLongBaseDateEnd.TabStop = False
        dtpLongBaseDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'GroupBox9
        '
        GroupBox9.Controls.Add(mskBirthDateMDEnd)
        GroupBox9.Controls.Add(TeltanorLabel45)
        GroupBox9.Controls.Add(TeltanorLabel46)
        GroupBox9.Controls.Add(mskBirthDateMDStart)
        GroupBox9.Controls.Add(TeltanorLabel37)
        GroupBox9.Controls.Add(TeltanorLabel38)
        GroupBox9.Controls.Add(dtpBirthDateStart)
        GroupBox9.Controls.Add(dtpBirthDateEnd)
        GroupBox9.Location = New System.Drawing.Point(13, 246)
        GroupBox9.Name = "GroupBox9"
        GroupBox9.Size = New System.Drawing.Size(357, 79)
        GroupBox9.TabIndex = 11
        GroupBox9.TabStop = False
        GroupBox9.Text = "Birth Date"
        '
        'mskBirthDateMDEnd
        '
        mskBirthDateMDEnd.AllowPromptAsInput = False
        mskBirthDateMDEnd.Location = New System.Drawing.Point(252, JOBCODE_BUFFER_LENGTH)
        mskBirthDateMDEnd.Mask = "00/00"
        mskBirthDateMDEnd.Name = "mskBirthDateMDEnd"
        mskBirthDateMDEnd.Size = New System.Drawing.Size(95, 20)
        mskBirthDateMDEnd.TabIndex = 3
        '
        'TeltanorLabel45
        '
        TeltanorLabel45.AutoSize = True
        TeltanorLabel45.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel45.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel45.BorderWidth = 1.3!
        TeltanorLabel45.Location = New System.Drawing.Point(162, 49)
        TeltanorLabel45.Name = "TeltanorLabel45"
        TeltanorLabel45.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel45.Size = New System.Drawing.Size(89, 13)
        TeltanorLabel45.TabIndex = 13
        TeltanorLabel45.Text = "End Month/Day :"
        TeltanorLabel45.WillDrawBorder = True
        '
        'TeltanorLabel46
        '
        TeltanorLabel46.AutoSize = True
        TeltanorLabel46.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel46.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel46.BorderWidth = 1.3!
        TeltanorLabel46.Location = New System.Drawing.Point(159, 26)
        TeltanorLabel46.Name = "TeltanorLabel46"
        TeltanorLabel46.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel46.Size = New System.Drawing.Size(92, 13)
        TeltanorLabel46.TabIndex = 12
        TeltanorLabel46.Text = "Start Month/Day :"
        TeltanorLabel46.WillDrawBorder = True
        '
        'mskBirthDateMDStart
        '
        mskBirthDateMDStart.AllowPromptAsInput = False
        mskBirthDateMDStart.Location = New System.Drawing.Point(252, 19)
        mskBirthDateMDStart.Mask = "00/00"
        mskBirthDateMDStart.Name = "mskBirthDateMDStart"
        mskBirthDateMDStart.Size = New System.Drawing.Size(95, 20)
        mskBirthDateMDStart.TabIndex = 2
        '
        'TeltanorLabel37
        '
        TeltanorLabel37.AutoSize = True
        TeltanorLabel37.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel37.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel37.BorderWidth = 1.3!
        TeltanorLabel37.Location = New System.Drawing.Point(6, 52)
        TeltanorLabel37.Name = "TeltanorLabel37"
        TeltanorLabel37.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel37.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel37.TabIndex = 7
        TeltanorLabel37.Text = "End :"
        TeltanorLabel37.WillDrawBorder = True
        '
        'TeltanorLabel38
        '
        TeltanorLabel38.AutoSize = True
        TeltanorLabel38.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel38.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel38.BorderWidth = 1.3!
        TeltanorLabel38.Location = New System.Drawing.Point(6, 26)
        TeltanorLabel38.Name = "TeltanorLabel38"
        TeltanorLabel38.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel38.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel38.TabIndex = 6
        TeltanorLabel38.Text = "Start :"
        TeltanorLabel38.WillDrawBorder = True
        '
        'dtpBirthDateStart
        '
        dtpBirthDateStart.AssociateLabel = Nothing
        dtpBirthDateStart.AssociateLabelAutoSize = False
        dtpBirthDateStart.AssociateLabelHighlightOnFocus = False
        dtpBirthDateStart.AssociateLabelPadding = 0
        dtpBirthDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpBirthDateStart.AssociateLabelText = Nothing
        dtpBirthDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpBirthDateStart.CustomFormat = "MM/dd/yyyy"
        dtpBirthDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpBirthDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpBirthDateStart.Editable = True
        dtpBirthDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpBirthDateStart.HasAssociateLabel = False
        dtpBirthDateStart.Location = New System.Drawing.Point(47, 22)
        dtpBirthDateStart.Name = "dtpBirthDateStart"
        dtpBirthDateStart.Size = New System.Drawing.Size(106, 20)
        dtpBirthDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpBirthDateStart.TabIndex = 0
        dtpBirthDateStart.TabStop = False
        dtpBirthDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpBirthDateEnd
        '
        dtpBirthDateEnd.AssociateLabel = Nothing
        dtpBirthDateEnd.AssociateLabelAutoSize = False
        dtpBirthDateEnd.AssociateLabelHighlightOnFocus = False
        dtpBirthDateEnd.AssociateLabelPadding = 0
        dtpBirthDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpBirthDateEnd.AssociateLabelText = Nothing
        dtpBirthDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpBirthDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpBirthDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpBirthDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpBirthDateEnd.Editable = True
        dtpBirthDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpBirthDateEnd.HasAssociateLabel = False
        dtpBirthDateEnd.Location = New System.Drawing.Point(47, 48)
        dtpBirthDateEnd.Name = "dtpBirthDateEnd"
        dtpBirthDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpBirthDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpBirthDateEnd.TabIndex = 1
        dtpBirthDateEnd.TabStop = False
        dtpBirthDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'GroupBox10
        '
        GroupBox10.Controls.Add(dtpMiscDateStart)
        GroupBox10.Controls.Add(dtpMiscDateEnd)
        GroupBox10.Controls.Add(TeltanorLabel39)
        GroupBox10.Controls.Add(TeltanorLabel40)
        GroupBox10.Location = New System.Drawing.Point(386, 170)
        GroupBox10.Name = "GroupBox10"
        GroupBox10.Size = New System.Drawing.Size(167, 70)
        GroupBox10.TabIndex = 10
        GroupBox10.TabStop = False
        GroupBox10.Text = "Miscellaneous Date"
        '
        'dtpMiscDateStart
        '
        dtpMiscDateStart.AssociateLabel = Nothing
        dtpMiscDateStart.AssociateLabelAutoSize = False
        dtpMiscDateStart.AssociateLabelHighlightOnFocus = False
        dtpMiscDateStart.AssociateLabelPadding = 0
        dtpMiscDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpMiscDateStart.AssociateLabelText = Nothing
        dtpMiscDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpMiscDateStart.CustomFormat = "MM/dd/yyyy"
        dtpMiscDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpMiscDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpMiscDateStart.Editable = True
        dtpMiscDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpMiscDateStart.HasAssociateLabel = False
        dtpMiscDateStart.Location = New System.Drawing.Point(47, 16)
        dtpMiscDateStart.Name = "dtpMiscDateStart"
        dtpMiscDateStart.Size = New System.Drawing.Size(106, 20)
        dtpMiscDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpMiscDateStart.TabIndex = 0
        dtpMiscDateStart.TabStop = False
        dtpMiscDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpMiscDateEnd
        '
        dtpMiscDateEnd.AssociateLabel = Nothing
        dtpMiscDateEnd.AssociateLabelAutoSize = False
        dtpMiscDateEnd.AssociateLabelHighlightOnFocus = False
        dtpMiscDateEnd.AssociateLabelPadding = 0
        dtpMiscDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpMiscDateEnd.AssociateLabelText = Nothing
        dtpMiscDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpMiscDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpMiscDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpMiscDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpMiscDateEnd.Editable = True
        dtpMiscDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpMiscDateEnd.HasAssociateLabel = False
        dtpMiscDateEnd.Location = New System.Drawing.Point(47, 42)
        dtpMiscDateEnd.Name = "dtpMiscDateEnd"
        dtpMiscDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpMiscDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpMiscDateEnd.TabIndex = 1
        dtpMiscDateEnd.TabStop = False
        dtpMiscDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel39
        '
        TeltanorLabel39.AutoSize = True
        TeltanorLabel39.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel39.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel39.BorderWidth = 1.3!
        TeltanorLabel39.Location = New System.Drawing.Point(9, JOBCODE_BUFFER_LENGTH)
        TeltanorLabel39.Name = "TeltanorLabel39"
        TeltanorLabel39.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel39.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel39.TabIndex = 5
        TeltanorLabel39.Text = "End :"
        TeltanorLabel39.WillDrawBorder = True
        '
        'TeltanorLabel40
        '
        TeltanorLabel40.AutoSize = True
        TeltanorLabel40.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel40.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel40.BorderWidth = 1.3!
        TeltanorLabel40.Location = New System.Drawing.Point(6, 20)
        TeltanorLabel40.Name = "TeltanorLabel40"
        TeltanorLabel40.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel40.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel40.TabIndex = 2
        TeltanorLabel40.Text = "Start :"
        TeltanorLabel40.WillDrawBorder = True
        '
        'GroupBox11
        '
        GroupBox11.Controls.Add(dtpPSeniorityDateStart)
        GroupBox11.Controls.Add(dtpPSeniorityDateEnd)
        GroupBox11.Controls.Add(TeltanorLabel41)
        GroupBox11.Controls.Add(TeltanorLabel42)
        GroupBox11.Location = New System.Drawing.Point(203, 170)
        GroupBox11.Name = "GroupBox11"
        GroupBox11.Size = New System.Drawing.Size(167, 70)
        GroupBox11.TabIndex = 9
        GroupBox11.TabStop = False
        GroupBox11.Text = "Previous Seniority Date"
        '
        'dtpPSeniorityDateStart
        '
        dtpPSeniorityDateStart.AssociateLabel = Nothing
        dtpPSeniorityDateStart.AssociateLabelAutoSize = False
        dtpPSeniorityDateStart.AssociateLabelHighlightOnFocus = False
        dtpPSeniorityDateStart.AssociateLabelPadding = 0
        dtpPSeniorityDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpPSeniorityDateStart.AssociateLabelText = Nothing
        dtpPSeniorityDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpPSeniorityDateStart.CustomFormat = "MM/dd/yyyy"
        dtpPSeniorityDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpPSeniorityDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpPSeniorityDateStart.Editable = True
        dtpPSeniorityDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpPSeniorityDateStart.HasAssociateLabel = False
        dtpPSeniorityDateStart.Location = New System.Drawing.Point(47, 16)
        dtpPSeniorityDateStart.Name = "dtpPSeniorityDateStart"
        dtpPSeniorityDateStart.Size = New System.Drawing.Size(106, 20)
        dtpPSeniorityDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpPSeniorityDateStart.TabIndex = 0
        dtpPSeniorityDateStart.TabStop = False
        dtpPSeniorityDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpPSeniorityDateEnd
        '
        dtpPSeniorityDateEnd.AssociateLabel = Nothing
        dtpPSeniorityDateEnd.AssociateLabelAutoSize = False
        dtpPSeniorityDateEnd.AssociateLabelHighlightOnFocus = False
        dtpPSeniorityDateEnd.AssociateLabelPadding = 0
        dtpPSeniorityDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpPSeniorityDateEnd.AssociateLabelText = Nothing
        dtpPSeniorityDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpPSeniorityDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpPSeniorityDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpPSeniorityDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpPSeniorityDateEnd.Editable = True
        dtpPSeniorityDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpPSeniorityDateEnd.HasAssociateLabel = False
        dtpPSeniorityDateEnd.Location = New System.Drawing.Point(47, 42)
        dtpPSeniorityDateEnd.Name = "dtpPSeniorityDateEnd"
        dtpPSeniorityDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpPSeniorityDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpPSeniorityDateEnd.TabIndex = 1
        dtpPSeniorityDateEnd.TabStop = False
        dtpPSeniorityDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel41
        '
        TeltanorLabel41.AutoSize = True
        TeltanorLabel41.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel41.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel41.BorderWidth = 1.3!
        TeltanorLabel41.Location = New System.Drawing.Point(9, JOBCODE_BUFFER_LENGTH)
        TeltanorLabel41.Name = "TeltanorLabel41"
        TeltanorLabel41.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel41.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel41.TabIndex = 5
        TeltanorLabel41.Text = "End :"
        TeltanorLabel41.WillDrawBorder = True
        '
        'TeltanorLabel42
        '
        TeltanorLabel42.AutoSize = True
        TeltanorLabel42.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel42.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel42.BorderWidth = 1.3!
        TeltanorLabel42.Location = New System.Drawing.Point(6, 20)
        TeltanorLabel42.Name = "TeltanorLabel42"
        TeltanorLabel42.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel42.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel42.TabIndex = 2
        TeltanorLabel42.Text = "Start :"
        TeltanorLabel42.WillDrawBorder = True
        '
        'GroupBox12
        '
        GroupBox12.Controls.Add(TeltanorLabel43)
        GroupBox12.Controls.Add(TeltanorLabel44)
        GroupBox12.Controls.Add(dtpSeniorityDateStart)
        GroupBox12.Controls.Add(dtpSeniorityDateEnd)
        GroupBox12.Location = New System.Drawing.Point(13, 170)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Size = New System.Drawing.Size(167, 70)
        GroupBox12.TabIndex = 8
        GroupBox12.TabStop = False
        GroupBox12.Text = "Seniority Date"
        '
        'TeltanorLabel43
        '
        TeltanorLabel43.AutoSize = True
        TeltanorLabel43.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel43.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel43.BorderWidth = 1.3!
        TeltanorLabel43.Location = New System.Drawing.Point(9, 49)
        TeltanorLabel43.Name = "TeltanorLabel43"
        TeltanorLabel43.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel43.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel43.TabIndex = 5
        TeltanorLabel43.Text = "End :"
        TeltanorLabel43.WillDrawBorder = True
        '
        'TeltanorLabel44
        '
        TeltanorLabel44.AutoSize = True
        TeltanorLabel44.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel44.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel44.BorderWidth = 1.3!
        TeltanorLabel44.Location = New System.Drawing.Point(6, 23)
        TeltanorLabel44.Name = "TeltanorLabel44"
        TeltanorLabel44.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel44.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel44.TabIndex = 2
        TeltanorLabel44.Text = "Start :"
        TeltanorLabel44.WillDrawBorder = True
        '
        'dtpSeniorityDateStart
        '
        dtpSeniorityDateStart.AssociateLabel = Nothing
        dtpSeniorityDateStart.AssociateLabelAutoSize = False
        dtpSeniorityDateStart.AssociateLabelHighlightOnFocus = False
        dtpSeniorityDateStart.AssociateLabelPadding = 0
        dtpSeniorityDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        dtpSeniorityDateStart.AssociateLabelText = Nothing
        dtpSeniorityDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpSeniorityDateStart.CustomFormat = "MM/dd/yyyy"
        dtpSeniorityDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.CurrentDate
        dtpSeniorityDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        dtpSeniorityDateStart.Editable = True
        dtpSeniorityDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpSeniorityDateStart.HasAssociateLabel = False
        dtpSeniorityDateStart.Location = New System.Drawing.Point(47, 19)
        dtpSeniorityDateStart.Name = "dtpSeniorityDateStart"
        dtpSeniorityDateStart.Size = New System.Drawing.Size(106, 20)
        dtpSeniorityDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.phPlainWithNullable
        dtpSeniorityDateStart.TabIndex = 0
        dtpSeniorityDateStart.TabStop = False
    End Sub


End Class
