Partial Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'dtpOriginalHireDateEnd
        '
        Me.dtpOriginalHireDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOriginalHireDateEnd.HasAssociateLabel = False
        Me.dtpOriginalHireDateEnd.Location = New System.Drawing.Point(47, 42)
        Me.dtpOriginalHireDateEnd.Name = "dtpOriginalHireDateEnd"
        Me.dtpOriginalHireDateEnd.Size = New System.Drawing.Size(106, 20)
        Me.dtpOriginalHireDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.ucdpFull
        Me.dtpOriginalHireDateEnd.TabIndex = 1
        Me.dtpOriginalHireDateEnd.TabStop = False
        Me.dtpOriginalHireDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'TeltanorLabel23
        '
        Me.TeltanorLabel23.AutoSize = True
        Me.TeltanorLabel23.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel23.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel23.BorderWidth = 1.3!
        Me.TeltanorLabel23.Location = New System.Drawing.Point(9, JOBCODE_BUFFER_LENGTH)
        Me.TeltanorLabel23.Name = "TeltanorLabel23"
        Me.TeltanorLabel23.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel23.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel23.TabIndex = 5
        Me.TeltanorLabel23.Text = "End :"
        Me.TeltanorLabel23.WillDrawBorder = True
        '
        'TeltanorLabel24
        '
        Me.TeltanorLabel24.AutoSize = True
        Me.TeltanorLabel24.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel24.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel24.BorderWidth = 1.3!
        Me.TeltanorLabel24.Location = New System.Drawing.Point(6, 20)
        Me.TeltanorLabel24.Name = "TeltanorLabel24"
        Me.TeltanorLabel24.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel24.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel24.TabIndex = 2
        Me.TeltanorLabel24.Text = "Start :"
        Me.TeltanorLabel24.WillDrawBorder = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel22)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel21)
        Me.GroupBox1.Controls.Add(Me.dtpHireDateStart)
        Me.GroupBox1.Controls.Add(Me.dtpHireDateEnd)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(167, 70)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Hire Date"
        '
        'TeltanorLabel22
        '
        Me.TeltanorLabel22.AutoSize = True
        Me.TeltanorLabel22.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel22.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel22.BorderWidth = 1.3!
        Me.TeltanorLabel22.Location = New System.Drawing.Point(9, 49)
        Me.TeltanorLabel22.Name = "TeltanorLabel22"
        Me.TeltanorLabel22.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel22.Size = New System.Drawing.Size(32, 13)
        Me.TeltanorLabel22.TabIndex = 5
        Me.TeltanorLabel22.Text = "End :"
        Me.TeltanorLabel22.WillDrawBorder = True
        '
        'TeltanorLabel21
        '
        Me.TeltanorLabel21.AutoSize = True
        Me.TeltanorLabel21.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel21.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel21.BorderWidth = 1.3!
        Me.TeltanorLabel21.Location = New System.Drawing.Point(6, 23)
        Me.TeltanorLabel21.Name = "TeltanorLabel21"
        Me.TeltanorLabel21.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel21.Size = New System.Drawing.Size(35, 13)
        Me.TeltanorLabel21.TabIndex = 2
        Me.TeltanorLabel21.Text = "Start :"
        Me.TeltanorLabel21.WillDrawBorder = True
        '
        'dtpHireDateStart
        '
        Me.dtpHireDateStart.AssociateLabel = Nothing
        Me.dtpHireDateStart.AssociateLabelAutoSize = False
        Me.dtpHireDateStart.AssociateLabelHighlightOnFocus = False
        Me.dtpHireDateStart.AssociateLabelPadding = 0
        Me.dtpHireDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.dtpHireDateStart.AssociateLabelText = Nothing
        Me.dtpHireDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpHireDateStart.CustomFormat = "MM/dd/yyyy"
        Me.dtpHireDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ucdeLeaveasEntered
        Me.dtpHireDateStart.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpHireDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ucdEuropeanFormat
        Me.dtpHireDateStart.Editable = True
        Me.dtpHireDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHireDateStart.HasAssociateLabel = False
        Me.dtpHireDateStart.Location = New System.Drawing.Point(47, 19)
        Me.dtpHireDateStart.Name = "dtpHireDateStart"
        Me.dtpHireDateStart.Size = New System.Drawing.Size(106, 20)
        Me.dtpHireDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.ucdpFull
        Me.dtpHireDateStart.TabIndex = 0
        Me.dtpHireDateStart.TabStop = False
        Me.dtpHireDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'dtpHireDateEnd
        '
        Me.dtpHireDateEnd.AssociateLabel = Nothing
        Me.dtpHireDateEnd.AssociateLabelAutoSize = False
        Me.dtpHireDateEnd.AssociateLabelHighlightOnFocus = False
        Me.dtpHireDateEnd.AssociateLabelPadding = 0
        Me.dtpHireDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.dtpHireDateEnd.AssociateLabelText = Nothing
        Me.dtpHireDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.dtpHireDateEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtpHireDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ucdeLeaveasEntered
        Me.dtpHireDateEnd.DateOnScreen = New Date(2007, 4, 9, 0, 0, 0, 0)
        Me.dtpHireDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ucdEuropeanFormat
        Me.dtpHireDateEnd.Editable = True
        Me.dtpHireDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHireDateEnd.HasAssociateLabel = False
        Me.dtpHireDateEnd.Location = New System.Drawing.Point(47, 45)
        Me.dtpHireDateEnd.Name = "dtpHireDateEnd"
        Me.dtpHireDateEnd.Size = New System.Drawing.Size(106, 20)
        Me.dtpHireDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.ucdpFull
        Me.dtpHireDateEnd.TabIndex = 1
        Me.dtpHireDateEnd.TabStop = False
        Me.dtpHireDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        '
        'tpPayroll
        '
        Me.tpPayroll.BackColor = System.Drawing.SystemColors.Control
        Me.tpPayroll.Controls.Add(Me.cmbVolDedOP)
        Me.tpPayroll.Controls.Add(Me.ucVolDed)
        Me.tpPayroll.Controls.Add(Me.grpACAClassSelection)
        Me.tpPayroll.Controls.Add(Me.GroupBox13)
        Me.tpPayroll.Controls.Add(Me.GroupBox15)
        Me.tpPayroll.Controls.Add(Me.ucDPO)
        Me.tpPayroll.Controls.Add(Me.ucStatDedProfile)
        Me.tpPayroll.Controls.Add(Me.ucPaySchedule)
        Me.tpPayroll.Controls.Add(Me.ucBankTRType)
        Me.tpPayroll.Controls.Add(Me.ucControlGroup)
        Me.tpPayroll.Controls.Add(Me.ucPayLocation)
        Me.tpPayroll.Controls.Add(Me.ucRetSys)
        Me.tpPayroll.Controls.Add(Me.ucPayCode)
        Me.tpPayroll.Controls.Add(Me.cmbPayLocOP)
        Me.tpPayroll.Controls.Add(Me.cmbDPOOP)
        Me.tpPayroll.Controls.Add(Me.cmbStatDedProfileOP)
        Me.tpPayroll.Controls.Add(Me.cmbBankTRTypeOP)
        Me.tpPayroll.Controls.Add(Me.cmbPayScheduleOP)
        Me.tpPayroll.Controls.Add(Me.cmbControlGrpOP)
        Me.tpPayroll.Controls.Add(Me.TeltanorLabel73)
        Me.tpPayroll.Controls.Add(Me.cmbRetSysOP)
        Me.tpPayroll.Controls.Add(Me.cmbPayCodeOP)
        Me.tpPayroll.Controls.Add(Me.txtBankABANumber)
        Me.tpPayroll.Location = New System.Drawing.Point(4, 22)
        Me.tpPayroll.Name = "tpPayroll"
        Me.tpPayroll.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPayroll.Size = New System.Drawing.Size(1022, 492)
        Me.tpPayroll.TabIndex = 2
        Me.tpPayroll.Text = "Payroll"
        '
        'cmbVolDedOP
        '
        Me.cmbVolDedOP.AssociateLabel = Nothing
        Me.cmbVolDedOP.AssociateLabelAutoSize = False
        Me.cmbVolDedOP.AssociateLabelHighlightOnFocus = False
        Me.cmbVolDedOP.AssociateLabelPadding = 0
        Me.cmbVolDedOP.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.cmbVolDedOP.AssociateLabelText = Nothing
        Me.cmbVolDedOP.BackColor = System.Drawing.Color.White
        Me.cmbVolDedOP.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbVolDedOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVolDedOP.Editable = True
        Me.cmbVolDedOP.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbVolDedOP.FormattingEnabled = True
        Me.cmbVolDedOP.GrowOnGotFocus = False
        Me.cmbVolDedOP.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ucgNone
        Me.cmbVolDedOP.HasAssociateLabel = False
        Me.cmbVolDedOP.IsMasterFile = False
        Me.cmbVolDedOP.Items.AddRange(New Object() {"EQ", "NE", "IB", "NI"})
        Me.cmbVolDedOP.Location = New System.Drawing.Point(6, 255)
        Me.cmbVolDedOP.Name = "cmbVolDedOP"
        Me.cmbVolDedOP.Size = New System.Drawing.Size(53, 23)
        Me.cmbVolDedOP.TabIndex = 17
        '
        'ucVolDed
        '
        Me.ucVolDed.CurrDataTable = Nothing
        Me.ucVolDed.CurrSelectionType = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucVolDed.CurrSortMode = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucVolDed.lblEmp = "        Vol Ded :"
        Me.ucVolDed.Location = New System.Drawing.Point(65, 255)
        Me.ucVolDed.Name = "ucVolDed"
        Me.ucVolDed.Range = False
        Me.ucVolDed.Size = New System.Drawing.Size(509, 26)
        Me.ucVolDed.TabIndex = 18
        '
        'grpACAClassSelection
        '
        Me.grpACAClassSelection.Controls.Add(Me.TeltanorLabel9)
        Me.grpACAClassSelection.Controls.Add(Me.cmbACAClassAssignment)
        Me.grpACAClassSelection.Controls.Add(Me.txtACAClassTo)
        Me.grpACAClassSelection.Controls.Add(Me.TeltanorLabel8)
        Me.grpACAClassSelection.Controls.Add(Me.txtACAClassFrom)
        Me.grpACAClassSelection.Controls.Add(Me.TeltanorLabel7)
        Me.grpACAClassSelection.Location = New System.Drawing.Point(756, 307)
        Me.grpACAClassSelection.Name = "grpACAClassSelection"
        Me.grpACAClassSelection.Size = New System.Drawing.Size(260, 175)
        Me.grpACAClassSelection.TabIndex = 21
        Me.grpACAClassSelection.TabStop = False
        Me.grpACAClassSelection.Text = "ACA Class Selection"
        '
        'TeltanorLabel9
        '
        Me.TeltanorLabel9.AutoSize = True
        Me.TeltanorLabel9.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel9.BorderWidth = 1.3!
        Me.TeltanorLabel9.Location = New System.Drawing.Point(60, 66)
        Me.TeltanorLabel9.Name = "TeltanorLabel9"
        Me.TeltanorLabel9.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel9.TabIndex = 2
        Me.TeltanorLabel9.Text = "-"
        Me.TeltanorLabel9.WillDrawBorder = True
        '
        'cmbACAClassAssignment
        '
        Me.cmbACAClassAssignment.AssociateLabel = Nothing
        Me.cmbACAClassAssignment.AssociateLabelAutoSize = False
        Me.cmbACAClassAssignment.AssociateLabelHighlightOnFocus = False
        Me.cmbACAClassAssignment.AssociateLabelPadding = 0
        Me.cmbACAClassAssignment.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.cmbACAClassAssignment.AssociateLabelText = Nothing
        Me.cmbACAClassAssignment.BackColor = System.Drawing.Color.White
        Me.cmbACAClassAssignment.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbACAClassAssignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbACAClassAssignment.Editable = True
        Me.cmbACAClassAssignment.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbACAClassAssignment.FormattingEnabled = True
        Me.cmbACAClassAssignment.GrowOnGotFocus = False
        Me.cmbACAClassAssignment.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ucgNone
        Me.cmbACAClassAssignment.HasAssociateLabel = False
        Me.cmbACAClassAssignment.IsMasterFile = False
        Me.cmbACAClassAssignment.Location = New System.Drawing.Point(7, 118)
        Me.cmbACAClassAssignment.Name = "cmbACAClassAssignment"
        Me.cmbACAClassAssignment.Size = New System.Drawing.Size(183, 23)
        Me.cmbACAClassAssignment.TabIndex = 3
        '
        'txtACAClassTo
        '
        Me.txtACAClassTo.AllowNegativeNumbers = False
        Me.txtACAClassTo.AssociateLabel = Nothing
        Me.txtACAClassTo.AssociateLabelAutoSize = False
        Me.txtACAClassTo.AssociateLabelHighlightOnFocus = False
        Me.txtACAClassTo.AssociateLabelPadding = 0
        Me.txtACAClassTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.txtACAClassTo.AssociateLabelText = Nothing
        Me.txtACAClassTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtACAClassTo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtACAClassTo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtACAClassTo.ChangeBackColorOnFocus = True
        Me.txtACAClassTo.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.TELTANORNoSpec
        Me.txtACAClassTo.Editable = True
        Me.txtACAClassTo.EnforceLowerCase = False
        Me.txtACAClassTo.EnforceNormalCase = False
        Me.txtACAClassTo.EnforceUpperCase = False
        Me.txtACAClassTo.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtACAClassTo.HasAssociateLabel = False
        Me.txtACAClassTo.Location = New System.Drawing.Point(77, 62)
        Me.txtACAClassTo.MaxLength = 4
        Me.txtACAClassTo.MoneyPrecision = 2
        Me.txtACAClassTo.Name = "txtACAClassTo"
        Me.txtACAClassTo.ShortcutsEnabled = False
        Me.txtACAClassTo.Size = New System.Drawing.Size(JOBCODE_BUFFER_LENGTH, 21)
        Me.txtACAClassTo.StripTabsAndNewlinesFromClipboardText = False
        Me.txtACAClassTo.StripTabsFromClipboardText = True
        Me.txtACAClassTo.TabIndex = 1
        '
        'TeltanorLabel8
        '
        Me.TeltanorLabel8.AutoSize = True
        Me.TeltanorLabel8.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel8.BorderWidth = 1.3!
        Me.TeltanorLabel8.Location = New System.Drawing.Point(32, 98)
        Me.TeltanorLabel8.Name = "TeltanorLabel8"
        Me.TeltanorLabel8.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel8.Size = New System.Drawing.Size(89, 13)
        Me.TeltanorLabel8.TabIndex = 92
        Me.TeltanorLabel8.Text = "Class Assignment"
        Me.TeltanorLabel8.WillDrawBorder = True
        '
        'txtACAClassFrom
        '
        Me.txtACAClassFrom.AllowNegativeNumbers = False
        Me.txtACAClassFrom.AssociateLabel = Nothing
        Me.txtACAClassFrom.AssociateLabelAutoSize = False
        Me.txtACAClassFrom.AssociateLabelHighlightOnFocus = False
        Me.txtACAClassFrom.AssociateLabelPadding = 0
        Me.txtACAClassFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.txtACAClassFrom.AssociateLabelText = Nothing
        Me.txtACAClassFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtACAClassFrom.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtACAClassFrom.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtACAClassFrom.ChangeBackColorOnFocus = True
        Me.txtACAClassFrom.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.TELTANORNoSpec
        Me.txtACAClassFrom.Editable = True
        Me.txtACAClassFrom.EnforceLowerCase = False
        Me.txtACAClassFrom.EnforceNormalCase = False
        Me.txtACAClassFrom.EnforceUpperCase = False
        Me.txtACAClassFrom.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtACAClassFrom.HasAssociateLabel = False
        Me.txtACAClassFrom.Location = New System.Drawing.Point(7, 62)
        Me.txtACAClassFrom.MaxLength = 4
        Me.txtACAClassFrom.MoneyPrecision = 2
        Me.txtACAClassFrom.Name = "txtACAClassFrom"
        Me.txtACAClassFrom.ShortcutsEnabled = False
        Me.txtACAClassFrom.Size = New System.Drawing.Size(JOBCODE_BUFFER_LENGTH, 21)
        Me.txtACAClassFrom.StripTabsAndNewlinesFromClipboardText = False
        Me.txtACAClassFrom.StripTabsFromClipboardText = True
        Me.txtACAClassFrom.TabIndex = 0
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(32, 38)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(56, 13)
        Me.TeltanorLabel7.TabIndex = 85
        Me.TeltanorLabel7.Text = "ACA Class"
        Me.TeltanorLabel7.WillDrawBorder = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.qdtDatePaid)
        Me.GroupBox13.Controls.Add(Me.ucPayName)
        Me.GroupBox13.Controls.Add(Me.TeltanorLabel82)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 307)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(268, 179)
        Me.GroupBox13.TabIndex = 19
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Payroll Select"
        '
        'qdtDatePaid
        '
        Me.qdtDatePaid.AssociateLabel = Nothing
        Me.qdtDatePaid.AssociateLabelAutoSize = False
        Me.qdtDatePaid.AssociateLabelHighlightOnFocus = False
        Me.qdtDatePaid.AssociateLabelPadding = 0
        Me.qdtDatePaid.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.qdtDatePaid.AssociateLabelText = Nothing
        Me.qdtDatePaid.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtDatePaid.CustomFormat = "MM/dd/yyyy"
        Me.qdtDatePaid.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ucdeLeaveasEntered
        Me.qdtDatePaid.DateOnScreen = New Date(2010, 11, 10, 0, 0, 0, 0)
        Me.qdtDatePaid.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ucdEuropeanFormat
        Me.qdtDatePaid.Editable = True
        Me.qdtDatePaid.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtDatePaid.HasAssociateLabel = False
        Me.qdtDatePaid.Location = New System.Drawing.Point(168, 70)
        Me.qdtDatePaid.Name = "qdtDatePaid"
        Me.qdtDatePaid.Size = New System.Drawing.Size(88, 20)
        Me.qdtDatePaid.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.ucdpFull
        Me.qdtDatePaid.TabIndex = 1
        Me.qdtDatePaid.TabStop = False
        Me.qdtDatePaid.Value = New Date(2010, 11, 10, 0, 0, 0, 0)
        '
        'ucPayName
        '
        Me.ucPayName.Count = 1
        Me.ucPayName.CurrDataTable = Nothing
        Me.ucPayName.CurrSelectionType = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileCodeSelectionType.Value
        Me.ucPayName.CurrSortMode = FenvaZo.frmEmployeeAdvancedSearchEx.MasterfileSortMode.ByCode
        Me.ucPayName.Location = New System.Drawing.Point(51, 38)
        Me.ucPayName.Name = "ucPayName"
        Me.ucPayName.Size = New System.Drawing.Size(196, 26)
        Me.ucPayName.TabIndex = 0
        '
        'TeltanorLabel82
        '
        Me.TeltanorLabel82.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel82.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel82.BorderWidth = 1.3!
        Me.TeltanorLabel82.Location = New System.Drawing.Point(24, 74)
        Me.TeltanorLabel82.Name = "TeltanorLabel82"
        Me.TeltanorLabel82.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel82.Size = New System.Drawing.Size(138, 13)
        Me.TeltanorLabel82.TabIndex = 111
        Me.TeltanorLabel82.Text = "Date paid for payroll select :"
        Me.TeltanorLabel82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel82.WillDrawBorder = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.mskLocalExemptionRangeTo)
        Me.GroupBox15.Controls.Add(Me.mskLocalExemptionRangeFrom)
        Me.GroupBox15.Controls.Add(Me.mskCityExemptionRangeTo)
        Me.GroupBox15.Controls.Add(Me.mskCityExemptionRangeFrom)
        Me.GroupBox15.Controls.Add(Me.mskCountyExemptionRangeTo)
        Me.GroupBox15.Controls.Add(Me.mskCountyExemptionRangeFrom)
        Me.GroupBox15.Controls.Add(Me.mskStateExemptionRangeTo)
        Me.GroupBox15.Controls.Add(Me.mskStateExemptionRangeFrom)
        Me.GroupBox15.Controls.Add(Me.mskFederalExemptionRangeTo)
        Me.GroupBox15.Controls.Add(Me.mskFederalExemptionRangeFrom)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel71)
        Me.GroupBox15.Controls.Add(Me.cmbLocalExempt)
        Me.GroupBox15.Controls.Add(Me.txtLocalStatus)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel72)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel69)
        Me.GroupBox15.Controls.Add(Me.cmbCityExempt)
        Me.GroupBox15.Controls.Add(Me.txtCityStatus)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel70)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel67)
        Me.GroupBox15.Controls.Add(Me.cmbCountyExempt)
        Me.GroupBox15.Controls.Add(Me.txtCountyStatus)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel68)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel65)
        Me.GroupBox15.Controls.Add(Me.cmbStateExempt)
        Me.GroupBox15.Controls.Add(Me.txtStateStatus)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel66)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel64)
        Me.GroupBox15.Controls.Add(Me.cmbFederalExempt)
        Me.GroupBox15.Controls.Add(Me.txtFederalStatus)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel63)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel62)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel61)
        Me.GroupBox15.Controls.Add(Me.TeltanorLabel60)
        Me.GroupBox15.Location = New System.Drawing.Point(280, 307)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(470, 179)
        Me.GroupBox15.TabIndex = 20
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Tax Information"
        '
        'mskLocalExemptionRangeTo
        '
        Me.mskLocalExemptionRangeTo.Location = New System.Drawing.Point(194, 151)
        Me.mskLocalExemptionRangeTo.Mask = "99"
        Me.mskLocalExemptionRangeTo.Name = "mskLocalExemptionRangeTo"
        Me.mskLocalExemptionRangeTo.Size = New System.Drawing.Size(21, 20)
        Me.mskLocalExemptionRangeTo.TabIndex = 18
        '
        'mskLocalExemptionRangeFrom
        '
        Me.mskLocalExemptionRangeFrom.Location = New System.Drawing.Point(151, 151)
        Me.mskLocalExemptionRangeFrom.Mask = "99"
        Me.mskLocalExemptionRangeFrom.Name = "mskLocalExemptionRangeFrom"
        Me.mskLocalExemptionRangeFrom.Size = New System.Drawing.Size(21, 20)
        Me.mskLocalExemptionRangeFrom.TabIndex = 17
        '
        'mskCityExemptionRangeTo
        '
        Me.mskCityExemptionRangeTo.Location = New System.Drawing.Point(194, 122)
        Me.mskCityExemptionRangeTo.Mask = "99"
        Me.mskCityExemptionRangeTo.Name = "mskCityExemptionRangeTo"
        Me.mskCityExemptionRangeTo.Size = New System.Drawing.Size(21, 20)
        Me.mskCityExemptionRangeTo.TabIndex = 14
        '
        'mskCityExemptionRangeFrom
        '
        Me.mskCityExemptionRangeFrom.Location = New System.Drawing.Point(151, 122)
        Me.mskCityExemptionRangeFrom.Mask = "99"
        Me.mskCityExemptionRangeFrom.Name = "mskCityExemptionRangeFrom"
        Me.mskCityExemptionRangeFrom.Size = New System.Drawing.Size(21, 20)
        Me.mskCityExemptionRangeFrom.TabIndex = 13
        '
        'mskCountyExemptionRangeTo
        '
        Me.mskCountyExemptionRangeTo.Location = New System.Drawing.Point(194, 93)
        Me.mskCountyExemptionRangeTo.Mask = "99"
        Me.mskCountyExemptionRangeTo.Name = "mskCountyExemptionRangeTo"
        Me.mskCountyExemptionRangeTo.Size = New System.Drawing.Size(21, 20)
        Me.mskCountyExemptionRangeTo.TabIndex = 10
        '
        'mskCountyExemptionRangeFrom
        '
        Me.mskCountyExemptionRangeFrom.Location = New System.Drawing.Point(151, 93)
        Me.mskCountyExemptionRangeFrom.Mask = "99"
        Me.mskCountyExemptionRangeFrom.Name = "mskCountyExemptionRangeFrom"
        Me.mskCountyExemptionRangeFrom.Size = New System.Drawing.Size(21, 20)
        Me.mskCountyExemptionRangeFrom.TabIndex = 9
        '
        'mskStateExemptionRangeTo
        '
        Me.mskStateExemptionRangeTo.Location = New System.Drawing.Point(194, 65)
        Me.mskStateExemptionRangeTo.Mask = "99"
        Me.mskStateExemptionRangeTo.Name = "mskStateExemptionRangeTo"
        Me.mskStateExemptionRangeTo.Size = New System.Drawing.Size(21, 20)
        Me.mskStateExemptionRangeTo.TabIndex = 6
        '
        'mskStateExemptionRangeFrom
        '
        Me.mskStateExemptionRangeFrom.Location = New System.Drawing.Point(151, 65)
        Me.mskStateExemptionRangeFrom.Mask = "99"
        Me.mskStateExemptionRangeFrom.Name = "mskStateExemptionRangeFrom"
        Me.mskStateExemptionRangeFrom.Size = New System.Drawing.Size(21, 20)
        Me.mskStateExemptionRangeFrom.TabIndex = 5
        '
        'mskFederalExemptionRangeTo
        '
        Me.mskFederalExemptionRangeTo.Location = New System.Drawing.Point(194, 36)
        Me.mskFederalExemptionRangeTo.Mask = "99"
        Me.mskFederalExemptionRangeTo.Name = "mskFederalExemptionRangeTo"
        Me.mskFederalExemptionRangeTo.Size = New System.Drawing.Size(21, 20)
        Me.mskFederalExemptionRangeTo.TabIndex = 2
        '
        'mskFederalExemptionRangeFrom
        '
        Me.mskFederalExemptionRangeFrom.Location = New System.Drawing.Point(151, 36)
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
        Me.TeltanorLabel71.Location = New System.Drawing.Point(178, 154)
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
        Me.cmbLocalExempt.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.cmbLocalExempt.AssociateLabelText = Nothing
        Me.cmbLocalExempt.BackColor = System.Drawing.Color.White
        Me.cmbLocalExempt.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbLocalExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocalExempt.Editable = True
        Me.cmbLocalExempt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLocalExempt.FormattingEnabled = True
        Me.cmbLocalExempt.GrowOnGotFocus = False
        Me.cmbLocalExempt.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ucgNone
        Me.cmbLocalExempt.HasAssociateLabel = False
        Me.cmbLocalExempt.IsMasterFile = False
        Me.cmbLocalExempt.Location = New System.Drawing.Point(248, 148)
        Me.cmbLocalExempt.Name = "cmbLocalExempt"
        Me.cmbLocalExempt.Size = New System.Drawing.Size(199, 23)
        Me.cmbLocalExempt.TabIndex = 19
        '
        'txtLocalStatus
        '
        Me.txtLocalStatus.AllowNegativeNumbers = False
        Me.txtLocalStatus.AssociateLabel = Nothing
        Me.txtLocalStatus.AssociateLabelAutoSize = False
        Me.txtLocalStatus.AssociateLabelHighlightOnFocus = False
        Me.txtLocalStatus.AssociateLabelPadding = 0
        Me.txtLocalStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.txtLocalStatus.AssociateLabelText = Nothing
        Me.txtLocalStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLocalStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLocalStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtLocalStatus.ChangeBackColorOnFocus = True
        Me.txtLocalStatus.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.TELTANORNoSpec
        Me.txtLocalStatus.Editable = True
        Me.txtLocalStatus.EnforceLowerCase = False
        Me.txtLocalStatus.EnforceNormalCase = False
        Me.txtLocalStatus.EnforceUpperCase = False
        Me.txtLocalStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocalStatus.HasAssociateLabel = False
        Me.txtLocalStatus.Location = New System.Drawing.Point(94, 151)
        Me.txtLocalStatus.MaxLength = 1
        Me.txtLocalStatus.MoneyPrecision = 2
        Me.txtLocalStatus.Name = "txtLocalStatus"
        Me.txtLocalStatus.Size = New System.Drawing.Size(16, 21)
        Me.txtLocalStatus.StripTabsAndNewlinesFromClipboardText = False
        Me.txtLocalStatus.StripTabsFromClipboardText = True
        Me.txtLocalStatus.TabIndex = 16
        '
        'TeltanorLabel72
        '
        Me.TeltanorLabel72.AutoSize = True
        Me.TeltanorLabel72.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel72.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel72.BorderWidth = 1.3!
        Me.TeltanorLabel72.Location = New System.Drawing.Point(34, 154)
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
        Me.TeltanorLabel69.Location = New System.Drawing.Point(178, 125)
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
        Me.cmbCityExempt.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.cmbCityExempt.AssociateLabelText = Nothing
        Me.cmbCityExempt.BackColor = System.Drawing.Color.White
        Me.cmbCityExempt.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbCityExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCityExempt.Editable = True
        Me.cmbCityExempt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCityExempt.FormattingEnabled = True
        Me.cmbCityExempt.GrowOnGotFocus = False
        Me.cmbCityExempt.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ucgNone
        Me.cmbCityExempt.HasAssociateLabel = False
        Me.cmbCityExempt.IsMasterFile = False
        Me.cmbCityExempt.Location = New System.Drawing.Point(248, 119)
        Me.cmbCityExempt.Name = "cmbCityExempt"
        Me.cmbCityExempt.Size = New System.Drawing.Size(199, 23)
        Me.cmbCityExempt.TabIndex = 15
        '
        'txtCityStatus
        '
        Me.txtCityStatus.AllowNegativeNumbers = False
        Me.txtCityStatus.AssociateLabel = Nothing
        Me.txtCityStatus.AssociateLabelAutoSize = False
        Me.txtCityStatus.AssociateLabelHighlightOnFocus = False
        Me.txtCityStatus.AssociateLabelPadding = 0
        Me.txtCityStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.txtCityStatus.AssociateLabelText = Nothing
        Me.txtCityStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCityStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCityStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtCityStatus.ChangeBackColorOnFocus = True
        Me.txtCityStatus.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.TELTANORNoSpec
        Me.txtCityStatus.Editable = True
        Me.txtCityStatus.EnforceLowerCase = False
        Me.txtCityStatus.EnforceNormalCase = False
        Me.txtCityStatus.EnforceUpperCase = False
        Me.txtCityStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCityStatus.HasAssociateLabel = False
        Me.txtCityStatus.Location = New System.Drawing.Point(94, 122)
        Me.txtCityStatus.MaxLength = 1
        Me.txtCityStatus.MoneyPrecision = 2
        Me.txtCityStatus.Name = "txtCityStatus"
        Me.txtCityStatus.Size = New System.Drawing.Size(16, 21)
        Me.txtCityStatus.StripTabsAndNewlinesFromClipboardText = False
        Me.txtCityStatus.StripTabsFromClipboardText = True
        Me.txtCityStatus.TabIndex = 12
        '
        'TeltanorLabel70
        '
        Me.TeltanorLabel70.AutoSize = True
        Me.TeltanorLabel70.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel70.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel70.BorderWidth = 1.3!
        Me.TeltanorLabel70.Location = New System.Drawing.Point(43, 125)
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
        Me.TeltanorLabel67.Location = New System.Drawing.Point(178, 96)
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
        Me.cmbCountyExempt.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.cmbCountyExempt.AssociateLabelText = Nothing
        Me.cmbCountyExempt.BackColor = System.Drawing.Color.White
        Me.cmbCountyExempt.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbCountyExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCountyExempt.Editable = True
        Me.cmbCountyExempt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCountyExempt.FormattingEnabled = True
        Me.cmbCountyExempt.GrowOnGotFocus = False
        Me.cmbCountyExempt.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ucgNone
        Me.cmbCountyExempt.HasAssociateLabel = False
        Me.cmbCountyExempt.IsMasterFile = False
        Me.cmbCountyExempt.Location = New System.Drawing.Point(248, 90)
        Me.cmbCountyExempt.Name = "cmbCountyExempt"
        Me.cmbCountyExempt.Size = New System.Drawing.Size(199, 23)
        Me.cmbCountyExempt.TabIndex = 11
        '
        'txtCountyStatus
        '
        Me.txtCountyStatus.AllowNegativeNumbers = False
        Me.txtCountyStatus.AssociateLabel = Nothing
        Me.txtCountyStatus.AssociateLabelAutoSize = False
        Me.txtCountyStatus.AssociateLabelHighlightOnFocus = False
        Me.txtCountyStatus.AssociateLabelPadding = 0
        Me.txtCountyStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.txtCountyStatus.AssociateLabelText = Nothing
        Me.txtCountyStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCountyStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCountyStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtCountyStatus.ChangeBackColorOnFocus = True
        Me.txtCountyStatus.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.TELTANORNoSpec
        Me.txtCountyStatus.Editable = True
        Me.txtCountyStatus.EnforceLowerCase = False
        Me.txtCountyStatus.EnforceNormalCase = False
        Me.txtCountyStatus.EnforceUpperCase = False
        Me.txtCountyStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountyStatus.HasAssociateLabel = False
        Me.txtCountyStatus.Location = New System.Drawing.Point(94, 93)
        Me.txtCountyStatus.MaxLength = 1
        Me.txtCountyStatus.MoneyPrecision = 2
        Me.txtCountyStatus.Name = "txtCountyStatus"
        Me.txtCountyStatus.Size = New System.Drawing.Size(16, 21)
        Me.txtCountyStatus.StripTabsAndNewlinesFromClipboardText = False
        Me.txtCountyStatus.StripTabsFromClipboardText = True
        Me.txtCountyStatus.TabIndex = 8
        '
        'TeltanorLabel68
        '
        Me.TeltanorLabel68.AutoSize = True
        Me.TeltanorLabel68.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel68.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel68.BorderWidth = 1.3!
        Me.TeltanorLabel68.Location = New System.Drawing.Point(27, 96)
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
        Me.TeltanorLabel65.Location = New System.Drawing.Point(178, 67)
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
        Me.cmbStateExempt.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.cmbStateExempt.AssociateLabelText = Nothing
        Me.cmbStateExempt.BackColor = System.Drawing.Color.White
        Me.cmbStateExempt.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbStateExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStateExempt.Editable = True
        Me.cmbStateExempt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStateExempt.FormattingEnabled = True
        Me.cmbStateExempt.GrowOnGotFocus = False
        Me.cmbStateExempt.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ucgNone
        Me.cmbStateExempt.HasAssociateLabel = False
        Me.cmbStateExempt.IsMasterFile = False
        Me.cmbStateExempt.Location = New System.Drawing.Point(248, 61)
        Me.cmbStateExempt.Name = "cmbStateExempt"
        Me.cmbStateExempt.Size = New System.Drawing.Size(199, 23)
        Me.cmbStateExempt.TabIndex = 7
        '
        'txtStateStatus
        '
        Me.txtStateStatus.AllowNegativeNumbers = False
        Me.txtStateStatus.AssociateLabel = Nothing
        Me.txtStateStatus.AssociateLabelAutoSize = False
        Me.txtStateStatus.AssociateLabelHighlightOnFocus = False
        Me.txtStateStatus.AssociateLabelPadding = 0
        Me.txtStateStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.txtStateStatus.AssociateLabelText = Nothing
        Me.txtStateStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStateStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStateStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtStateStatus.ChangeBackColorOnFocus = True
        Me.txtStateStatus.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.TELTANORNoSpec
        Me.txtStateStatus.Editable = True
        Me.txtStateStatus.EnforceLowerCase = False
        Me.txtStateStatus.EnforceNormalCase = False
        Me.txtStateStatus.EnforceUpperCase = False
        Me.txtStateStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStateStatus.HasAssociateLabel = False
        Me.txtStateStatus.Location = New System.Drawing.Point(94, 64)
        Me.txtStateStatus.MaxLength = 1
        Me.txtStateStatus.MoneyPrecision = 2
        Me.txtStateStatus.Name = "txtStateStatus"
        Me.txtStateStatus.Size = New System.Drawing.Size(16, 21)
        Me.txtStateStatus.StripTabsAndNewlinesFromClipboardText = False
        Me.txtStateStatus.StripTabsFromClipboardText = True
        Me.txtStateStatus.TabIndex = 4
        '
        'TeltanorLabel66
        '
        Me.TeltanorLabel66.AutoSize = True
        Me.TeltanorLabel66.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel66.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel66.BorderWidth = 1.3!
        Me.TeltanorLabel66.Location = New System.Drawing.Point(35, 67)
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
        Me.TeltanorLabel64.Location = New System.Drawing.Point(178, 38)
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
        Me.cmbFederalExempt.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.cmbFederalExempt.AssociateLabelText = Nothing
        Me.cmbFederalExempt.BackColor = System.Drawing.Color.White
        Me.cmbFederalExempt.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbFederalExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFederalExempt.Editable = True
        Me.cmbFederalExempt.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFederalExempt.FormattingEnabled = True
        Me.cmbFederalExempt.GrowOnGotFocus = False
        Me.cmbFederalExempt.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.ucgNone
        Me.cmbFederalExempt.HasAssociateLabel = False
        Me.cmbFederalExempt.IsMasterFile = False
        Me.cmbFederalExempt.Location = New System.Drawing.Point(248, 32)
        Me.cmbFederalExempt.Name = "cmbFederalExempt"
        Me.cmbFederalExempt.Size = New System.Drawing.Size(199, 23)
        Me.cmbFederalExempt.TabIndex = 3
        '
        'txtFederalStatus
        '
        Me.txtFederalStatus.AllowNegativeNumbers = False
        Me.txtFederalStatus.AssociateLabel = Nothing
        Me.txtFederalStatus.AssociateLabelAutoSize = False
        Me.txtFederalStatus.AssociateLabelHighlightOnFocus = False
        Me.txtFederalStatus.AssociateLabelPadding = 0
        Me.txtFederalStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.qctopleft
        Me.txtFederalStatus.AssociateLabelText = Nothing
        Me.txtFederalStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFederalStatus.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFederalStatus.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtFederalStatus.ChangeBackColorOnFocus = True
        Me.txtFederalStatus.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.TELTANORNoSpec
        Me.txtFederalStatus.Editable = True
        Me.txtFederalStatus.EnforceLowerCase = False
        Me.txtFederalStatus.EnforceNormalCase = False
        Me.txtFederalStatus.EnforceUpperCase = False
        Me.txtFederalStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFederalStatus.HasAssociateLabel = False
        Me.txtFederalStatus.Location = New System.Drawing.Point(94, 35)
        Me.txtFederalStatus.MaxLength = 1
        Me.txtFederalStatus.MoneyPrecision = 2
        Me.txtFederalStatus.Name = "txtFederalStatus"
    End Sub

End Class
