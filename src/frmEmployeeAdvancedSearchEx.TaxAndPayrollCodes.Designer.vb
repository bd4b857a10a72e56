Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        txtFederalStatus.Size = New Size(16, 21)
        txtFederalStatus.StripTabsAndNewlinesFromClipboardText = False
        txtFederalStatus.StripTabsFromClipboardText = True
        txtFederalStatus.TabIndex = 0
        TeltanorLabel63.AutoSize = True
        TeltanorLabel63.BorderColor = Color.Blue
        TeltanorLabel63.BorderDashStyle = Drawing2D.DashStyle.Dash
        TeltanorLabel63.BorderWidth = 1.3!
        TeltanorLabel63.Location = New Point(25, 38)
        TeltanorLabel63.Name = "TeltanorLabel63"
        TeltanorLabel63.OnFocusForeColor = Color.Blue
        TeltanorLabel63.Size = New Size(48, 13)
        TeltanorLabel63.TabIndex = 84
        TeltanorLabel63.Text = "Federal :"
        TeltanorLabel63.WillDrawBorder = True
        TeltanorLabel62.AutoSize = True
        TeltanorLabel62.BorderColor = Color.Blue
        TeltanorLabel62.BorderDashStyle = Drawing2D.DashStyle.Dash
        TeltanorLabel62.BorderWidth = 1.3!
        TeltanorLabel62.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        TeltanorLabel62.Location = New Point(324, 16)
        TeltanorLabel62.Name = "TeltanorLabel62"
        TeltanorLabel62.OnFocusForeColor = Color.Blue
        TeltanorLabel62.Size = New Size(48, 13)
        TeltanorLabel62.TabIndex = 83
        TeltanorLabel62.Text = "Exempt"
        TeltanorLabel62.WillDrawBorder = True
        TeltanorLabel61.AutoSize = True
        TeltanorLabel61.BorderColor = Color.Blue
        TeltanorLabel61.BorderDashStyle = Drawing2D.DashStyle.Dash
        TeltanorLabel61.BorderWidth = 1.3!
        TeltanorLabel61.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        TeltanorLabel61.Location = New Point(131, 16)
        TeltanorLabel61.Name = "TeltanorLabel61"
        TeltanorLabel61.OnFocusForeColor = Color.Blue
        TeltanorLabel61.Size = New Size(106, 13)
        TeltanorLabel61.TabIndex = 82
        TeltanorLabel61.Text = "Exemption Range"
        TeltanorLabel61.WillDrawBorder = True
        TeltanorLabel60.AutoSize = True
        TeltanorLabel60.BorderColor = Color.Blue
        TeltanorLabel60.BorderDashStyle = Drawing2D.DashStyle.Dash
        TeltanorLabel60.BorderWidth = 1.3!
        TeltanorLabel60.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        TeltanorLabel60.Location = New Point(76, 16)
        TeltanorLabel60.Name = "TeltanorLabel60"
        TeltanorLabel60.OnFocusForeColor = Color.Blue
        TeltanorLabel60.Size = New Size(43, 13)
        TeltanorLabel60.TabIndex = 81
        TeltanorLabel60.Text = "Status"
        TeltanorLabel60.WillDrawBorder = True
        '
        'ucDPO
        '
        Me.ucDPO.Count = 6
        Me.ucDPO.CurrDataTable = Nothing
        Me.ucDPO.CurrSelectionType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucDPO.CurrSortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucDPO.Location = New System.Drawing.Point(65, 223)
        Me.ucDPO.Name = "ucDPO"
        Me.ucDPO.Size = New System.Drawing.Size(333, 26)
        Me.ucDPO.TabIndex = 16
        '
        'ucStatDedProfile
        '
        Me.ucStatDedProfile.CurrDataTable = Nothing
        Me.ucStatDedProfile.CurrSelectionType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucStatDedProfile.CurrSortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucStatDedProfile.Location = New System.Drawing.Point(65, 194)
        Me.ucStatDedProfile.Name = "ucStatDedProfile"
        Me.ucStatDedProfile.Size = New System.Drawing.Size(930, 26)
        Me.ucStatDedProfile.TabIndex = 14
        '
        'ucPaySchedule
        '
        Me.ucPaySchedule.CurrDataTable = Nothing
        Me.ucPaySchedule.CurrSelectionType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucPaySchedule.CurrSortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucPaySchedule.Location = New System.Drawing.Point(65, 165)
        Me.ucPaySchedule.Name = "ucPaySchedule"
        Me.ucPaySchedule.Size = New System.Drawing.Size(930, 26)
        Me.ucPaySchedule.TabIndex = 12
        '
        'ucBankTRType
        '
        Me.ucBankTRType.Count = 6
        Me.ucBankTRType.CurrDataTable = Nothing
        Me.ucBankTRType.CurrSelectionType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucBankTRType.CurrSortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucBankTRType.Location = New System.Drawing.Point(65, 133)
        Me.ucBankTRType.Name = "ucBankTRType"
        Me.ucBankTRType.Size = New System.Drawing.Size(409, 26)
        Me.ucBankTRType.TabIndex = 9
        '
        'ucControlGroup
        '
        Me.ucControlGroup.CurrDataTable = Nothing
        Me.ucControlGroup.CurrSelectionType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucControlGroup.CurrSortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucControlGroup.Location = New System.Drawing.Point(65, 75)
        Me.ucControlGroup.Name = "ucControlGroup"
        Me.ucControlGroup.Size = New System.Drawing.Size(711, 26)
        Me.ucControlGroup.TabIndex = 5
        '
        'ucPayLocation
        '
        Me.ucPayLocation.CurrDataTable = Nothing
        Me.ucPayLocation.CurrSelectionType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucPayLocation.CurrSortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucPayLocation.Location = New System.Drawing.Point(65, 17)
        Me.ucPayLocation.Name = "ucPayLocation"
        Me.ucPayLocation.Size = New System.Drawing.Size(500, 26)
        Me.ucPayLocation.TabIndex = 1
        '
        'ucRetSys
        '
        Me.ucRetSys.CurrDataTable = Nothing
        Me.ucRetSys.CurrSelectionType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucRetSys.CurrSortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucRetSys.Location = New System.Drawing.Point(65, 104)
        Me.ucRetSys.Name = "ucRetSys"
        Me.ucRetSys.Size = New System.Drawing.Size(409, 26)
        Me.ucRetSys.TabIndex = 7
        '
        'ucPayCode
        '
        Me.ucPayCode.CurrDataTable = Nothing
        Me.ucPayCode.CurrSelectionType = frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucPayCode.CurrSortMode = frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucPayCode.Location = New System.Drawing.Point(65, 46)
        Me.ucPayCode.Name = "ucPayCode"
        Me.ucPayCode.Size = New System.Drawing.Size(409, 26)
        Me.ucPayCode.TabIndex = 3
        '
        'cmbPayLocOP
        '
        cmbPayLocOP.AssociateLabel = Nothing
        cmbPayLocOP.AssociateLabelAutoSize = False
        cmbPayLocOP.AssociateLabelHighlightOnFocus = False
        cmbPayLocOP.AssociateLabelPadding = 0
        cmbPayLocOP.AssociateLabelPosition = TELTANORCaptionlabelPosition.Default
        cmbPayLocOP.AssociateLabelText = Nothing
        cmbPayLocOP.BackColor = Color.White
        cmbPayLocOP.BackColorOnUnEditable = Color.LemonChiffon
        cmbPayLocOP.DropDownStyle = ComboBoxStyle.DropDownList
        cmbPayLocOP.Editable = True
        cmbPayLocOP.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        cmbPayLocOP.FormattingEnabled = True
        cmbPayLocOP.GrowOnGotFocus = False
        cmbPayLocOP.GrowToFit = TELTANORControlGrowToFitSpecs.None
        cmbPayLocOP.HasAssociateLabel = False
        cmbPayLocOP.IsMasterFile = False
        cmbPayLocOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        cmbPayLocOP.Location = New Point(6, 19)
        cmbPayLocOP.Name = "cmbPayLocOP"
        cmbPayLocOP.Size = New Size(53, 23)
        cmbPayLocOP.TabIndex = 0
        '
        'cmbDPOOP
        '
        cmbDPOOP.AssociateLabel = Nothing
        cmbDPOOP.AssociateLabelAutoSize = False
        cmbDPOOP.AssociateLabelHighlightOnFocus = False
        cmbDPOOP.AssociateLabelPadding = 0
        cmbDPOOP.AssociateLabelPosition = TELTANORCaptionlabelPosition.Default
        cmbDPOOP.AssociateLabelText = Nothing
        cmbDPOOP.BackColor = Color.White
        cmbDPOOP.BackColorOnUnEditable = Color.LemonChiffon
        cmbDPOOP.DropDownStyle = ComboBoxStyle.DropDownList
        cmbDPOOP.Editable = True
        cmbDPOOP.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        cmbDPOOP.FormattingEnabled = True
        cmbDPOOP.GrowOnGotFocus = False
        cmbDPOOP.GrowToFit = TELTANORControlGrowToFitSpecs.None
        cmbDPOOP.HasAssociateLabel = False
        cmbDPOOP.IsMasterFile = False
        cmbDPOOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        cmbDPOOP.Location = New Point(6, 225)
        cmbDPOOP.Name = "cmbDPOOP"
        cmbDPOOP.Size = New Size(53, 23)
        cmbDPOOP.TabIndex = 15
        '
        'cmbStatDedProfileOP
        '
        cmbStatDedProfileOP.AssociateLabel = Nothing
        cmbStatDedProfileOP.AssociateLabelAutoSize = False
        cmbStatDedProfileOP.AssociateLabelHighlightOnFocus = False
        cmbStatDedProfileOP.AssociateLabelPadding = 0
        cmbStatDedProfileOP.AssociateLabelPosition = TELTANORCaptionlabelPosition.Default
        cmbStatDedProfileOP.AssociateLabelText = Nothing
        cmbStatDedProfileOP.BackColor = Color.White
        cmbStatDedProfileOP.BackColorOnUnEditable = Color.LemonChiffon
        cmbStatDedProfileOP.DropDownStyle = ComboBoxStyle.DropDownList
        cmbStatDedProfileOP.Editable = True
        cmbStatDedProfileOP.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        cmbStatDedProfileOP.FormattingEnabled = True
        cmbStatDedProfileOP.GrowOnGotFocus = False
        cmbStatDedProfileOP.GrowToFit = TELTANORControlGrowToFitSpecs.None
        cmbStatDedProfileOP.HasAssociateLabel = False
        cmbStatDedProfileOP.IsMasterFile = False
        cmbStatDedProfileOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        cmbStatDedProfileOP.Location = New Point(6, 196)
        cmbStatDedProfileOP.Name = "cmbStatDedProfileOP"
        cmbStatDedProfileOP.Size = New Size(53, 23)
        cmbStatDedProfileOP.TabIndex = 13
        '
        'cmbBankTRTypeOP
        '
        cmbBankTRTypeOP.AssociateLabel = Nothing
        cmbBankTRTypeOP.AssociateLabelAutoSize = False
        cmbBankTRTypeOP.AssociateLabelHighlightOnFocus = False
        cmbBankTRTypeOP.AssociateLabelPadding = 0
        cmbBankTRTypeOP.AssociateLabelPosition = TELTANORCaptionlabelPosition.Default
        cmbBankTRTypeOP.AssociateLabelText = Nothing
        cmbBankTRTypeOP.BackColor = Color.White
        cmbBankTRTypeOP.BackColorOnUnEditable = Color.LemonChiffon
        cmbBankTRTypeOP.DropDownStyle = ComboBoxStyle.DropDownList
        cmbBankTRTypeOP.Editable = True
        cmbBankTRTypeOP.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        cmbBankTRTypeOP.FormattingEnabled = True
        cmbBankTRTypeOP.GrowOnGotFocus = False
        cmbBankTRTypeOP.GrowToFit = TELTANORControlGrowToFitSpecs.None
        cmbBankTRTypeOP.HasAssociateLabel = False
        cmbBankTRTypeOP.IsMasterFile = False
        cmbBankTRTypeOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        cmbBankTRTypeOP.Location = New Point(6, 135)
        cmbBankTRTypeOP.Name = "cmbBankTRTypeOP"
        cmbBankTRTypeOP.Size = New Size(53, 23)
        cmbBankTRTypeOP.TabIndex = 8
        '
        'cmbPayScheduleOP
        '
        cmbPayScheduleOP.AssociateLabel = Nothing
        cmbPayScheduleOP.AssociateLabelAutoSize = False
        cmbPayScheduleOP.AssociateLabelHighlightOnFocus = False
        cmbPayScheduleOP.AssociateLabelPadding = 0
        cmbPayScheduleOP.AssociateLabelPosition = TELTANORCaptionlabelPosition.Default
        cmbPayScheduleOP.AssociateLabelText = Nothing
        cmbPayScheduleOP.BackColor = Color.White
        cmbPayScheduleOP.BackColorOnUnEditable = Color.LemonChiffon
        cmbPayScheduleOP.DropDownStyle = ComboBoxStyle.DropDownList
        cmbPayScheduleOP.Editable = True
        cmbPayScheduleOP.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        cmbPayScheduleOP.FormattingEnabled = True
        cmbPayScheduleOP.GrowOnGotFocus = False
        cmbPayScheduleOP.GrowToFit = TELTANORControlGrowToFitSpecs.None
        cmbPayScheduleOP.HasAssociateLabel = False
        cmbPayScheduleOP.IsMasterFile = False
        cmbPayScheduleOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        cmbPayScheduleOP.Location = New Point(6, 167)
        cmbPayScheduleOP.Name = "cmbPayScheduleOP"
        cmbPayScheduleOP.Size = New Size(53, 23)
        cmbPayScheduleOP.TabIndex = 11
        '
        'cmbControlGrpOP
        '
        cmbControlGrpOP.AssociateLabel = Nothing
        cmbControlGrpOP.AssociateLabelAutoSize = False
        cmbControlGrpOP.AssociateLabelHighlightOnFocus = False
        cmbControlGrpOP.AssociateLabelPadding = 0
        cmbControlGrpOP.AssociateLabelPosition = TELTANORCaptionlabelPosition.Default
        cmbControlGrpOP.AssociateLabelText = Nothing
        cmbControlGrpOP.BackColor = Color.White
        cmbControlGrpOP.BackColorOnUnEditable = Color.LemonChiffon
        cmbControlGrpOP.DropDownStyle = ComboBoxStyle.DropDownList
        cmbControlGrpOP.Editable = True
        cmbControlGrpOP.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        cmbControlGrpOP.FormattingEnabled = True
        cmbControlGrpOP.GrowOnGotFocus = False
        cmbControlGrpOP.GrowToFit = TELTANORControlGrowToFitSpecs.None
        cmbControlGrpOP.HasAssociateLabel = False
        cmbControlGrpOP.IsMasterFile = False
        cmbControlGrpOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        cmbControlGrpOP.Location = New Point(6, 77)
        cmbControlGrpOP.Name = "cmbControlGrpOP"
        cmbControlGrpOP.Size = New Size(53, 23)
        cmbControlGrpOP.TabIndex = 4
        '
        'TeltanorLabel73
        '
        TeltanorLabel73.AutoSize = True
        TeltanorLabel73.BorderColor = Color.Blue
        TeltanorLabel73.BorderDashStyle = Drawing2D.DashStyle.Dash
        TeltanorLabel73.BorderWidth = 1.3!
        TeltanorLabel73.Location = New Point(566, 139)
        TeltanorLabel73.Name = "TeltanorLabel73"
        TeltanorLabel73.OnFocusForeColor = Color.Blue
        TeltanorLabel73.Size = New Size(102, 13)
        TeltanorLabel73.TabIndex = 91
        TeltanorLabel73.Text = "Bank ABA Number :"
        TeltanorLabel73.WillDrawBorder = True
        '
        'cmbRetSysOP
        '
        cmbRetSysOP.AssociateLabel = Nothing
        cmbRetSysOP.AssociateLabelAutoSize = False
        cmbRetSysOP.AssociateLabelHighlightOnFocus = False
        cmbRetSysOP.AssociateLabelPadding = 0
        cmbRetSysOP.AssociateLabelPosition = TELTANORCaptionlabelPosition.Default
        cmbRetSysOP.AssociateLabelText = Nothing
        cmbRetSysOP.BackColor = Color.White
        cmbRetSysOP.BackColorOnUnEditable = Color.LemonChiffon
        cmbRetSysOP.DropDownStyle = ComboBoxStyle.DropDownList
        cmbRetSysOP.Editable = True
        cmbRetSysOP.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        cmbRetSysOP.FormattingEnabled = True
        cmbRetSysOP.GrowOnGotFocus = False
        cmbRetSysOP.GrowToFit = TELTANORControlGrowToFitSpecs.None
        cmbRetSysOP.HasAssociateLabel = False
        cmbRetSysOP.IsMasterFile = False
        cmbRetSysOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        cmbRetSysOP.Location = New Point(6, 106)
        cmbRetSysOP.Name = "cmbRetSysOP"
        cmbRetSysOP.Size = New Size(53, 23)
        cmbRetSysOP.TabIndex = 6
        '
        'cmbPayCodeOP
        '
        cmbPayCodeOP.AssociateLabel = Nothing
        cmbPayCodeOP.AssociateLabelAutoSize = False
        cmbPayCodeOP.AssociateLabelHighlightOnFocus = False
        cmbPayCodeOP.AssociateLabelPadding = 0
        cmbPayCodeOP.AssociateLabelPosition = TELTANORCaptionlabelPosition.Default
        cmbPayCodeOP.AssociateLabelText = Nothing
        cmbPayCodeOP.BackColor = Color.White
        cmbPayCodeOP.BackColorOnUnEditable = Color.LemonChiffon
        cmbPayCodeOP.DropDownStyle = ComboBoxStyle.DropDownList
        cmbPayCodeOP.Editable = True
        cmbPayCodeOP.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        cmbPayCodeOP.FormattingEnabled = True
        cmbPayCodeOP.GrowOnGotFocus = False
        cmbPayCodeOP.GrowToFit = TELTANORControlGrowToFitSpecs.None
        cmbPayCodeOP.HasAssociateLabel = False
        cmbPayCodeOP.IsMasterFile = False
        cmbPayCodeOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        cmbPayCodeOP.Location = New Point(6, 48)
        cmbPayCodeOP.Name = "cmbPayCodeOP"
        cmbPayCodeOP.Size = New Size(53, 23)
        cmbPayCodeOP.TabIndex = 2
        '
        'txtBankABANumber
        '
        txtBankABANumber.AllowNegativeNumbers = False
        txtBankABANumber.AssociateLabel = Nothing
        txtBankABANumber.AssociateLabelAutoSize = False
        txtBankABANumber.AssociateLabelHighlightOnFocus = False
        txtBankABANumber.AssociateLabelPadding = 0
        txtBankABANumber.AssociateLabelPosition = TELTANORCaptionlabelPosition.Default
        txtBankABANumber.AssociateLabelText = Nothing
        txtBankABANumber.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        txtBankABANumber.BackColorOnFocus = Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        txtBankABANumber.BackColorOnUnEditable = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        txtBankABANumber.ChangeBackColorOnFocus = True
        txtBankABANumber.ContentSpec = TELTANORTextSpec.BasicText
        txtBankABANumber.Editable = True
        txtBankABANumber.EnforceLowerCase = False
        txtBankABANumber.EnforceNormalCase = False
        txtBankABANumber.EnforceUpperCase = False
        txtBankABANumber.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        txtBankABANumber.HasAssociateLabel = False
        txtBankABANumber.Location = New Point(674, 135)
        txtBankABANumber.MaxLength = 10
        txtBankABANumber.MoneyPrecision = 2
        txtBankABANumber.Name = "txtBankABANumber"
        txtBankABANumber.Size = New Size(76, 21)
        txtBankABANumber.StripTabsAndNewlinesFromClipboardText = False
        txtBankABANumber.StripTabsFromClipboardText = True
        txtBankABANumber.TabIndex = 10
        '
        'txtExtensionWork
        '
        txtExtensionWork.AllowNegativeNumbers = False
        txtExtensionWork.AssociateLabel = Nothing
        txtExtensionWork.AssociateLabelAutoSize = False
        txtExtensionWork.AssociateLabelHighlightOnFocus = False
        txtExtensionWork.AssociateLabelPadding = 0
        txtExtensionWork.AssociateLabelPosition = TELTANORCaptionlabelPosition.Default
        txtExtensionWork.AssociateLabelText = Nothing
        txtExtensionWork.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        txtExtensionWork.BackColorOnFocus = Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        txtExtensionWork.BackColorOnUnEditable = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        txtExtensionWork.ChangeBackColorOnFocus = True
        txtExtensionWork.ContentSpec = TELTANORTextSpec.Integer
        txtExtensionWork.Editable = True
        txtExtensionWork.EnforceLowerCase = False
        txtExtensionWork.EnforceNormalCase = False
        txtExtensionWork.EnforceUpperCase = False
        txtExtensionWork.Font = New Font("Courier New", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        txtExtensionWork.HasAssociateLabel = False
        txtExtensionWork.Location = New Point(453, 121)
        txtExtensionWork.MaxLength = 10
        txtExtensionWork.MoneyPrecision = 2
        txtExtensionWork.Name = "txtExtensionWork"
        txtExtensionWork.Size = New Size(81, 21)
        txtExtensionWork.StripTabsAndNewlinesFromClipboardText = False
        txtExtensionWork.StripTabsFromClipboardText = True
        txtExtensionWork.TabIndex = 10
        '
        'frmEmployeeAdvancedSearchEx
        '
        AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1066, 649)
        Me.Controls.Add(grp1)
        Me.Controls.Add(ToolStrip1)
        Me.Controls.Add(mnuMain)
        Name = "frmEmployeeAdvancedSearchEx"
        Text = "Employee Advanced Search"
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        mnuMain.ResumeLayout(False)
        mnuMain.PerformLayout()
        grp1.ResumeLayout(False)
        tabSearch.ResumeLayout(False)
        tpGeneralInfo.ResumeLayout(False)
        tpGeneralInfo.PerformLayout()
        tpDates.ResumeLayout(False)
        GroupBox14.ResumeLayout(False)
        GroupBox14.PerformLayout()
        grp13.ResumeLayout(False)
        grp13.PerformLayout()
        GroupBox9.ResumeLayout(False)
        GroupBox9.PerformLayout()
        GroupBox10.ResumeLayout(False)
        GroupBox10.PerformLayout()
        GroupBox11.ResumeLayout(False)
        GroupBox11.PerformLayout()
        GroupBox12.ResumeLayout(False)
        GroupBox12.PerformLayout()
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        GroupBox6.ResumeLayout(False)
        GroupBox6.PerformLayout()
        GroupBox7.ResumeLayout(False)
        GroupBox7.PerformLayout()
        GroupBox8.ResumeLayout(False)
        GroupBox8.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        tpPayroll.ResumeLayout(False)
        tpPayroll.PerformLayout()
        grpACAClassSelection.ResumeLayout(False)
        grpACAClassSelection.PerformLayout()
        GroupBox13.ResumeLayout(False)
        GroupBox13.PerformLayout()
        GroupBox15.ResumeLayout(False)
        GroupBox15.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
