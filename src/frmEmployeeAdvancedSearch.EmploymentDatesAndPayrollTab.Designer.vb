Partial Class frmEmployeeAdvancedSearch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        dtpSeniorityDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        dtpSeniorityDateEnd.AssociateLabel = Nothing
        dtpSeniorityDateEnd.AssociateLabelAutoSize = False
        dtpSeniorityDateEnd.AssociateLabelHighlightOnFocus = False
        dtpSeniorityDateEnd.AssociateLabelPadding = 0
        dtpSeniorityDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpSeniorityDateEnd.AssociateLabelText = Nothing
        dtpSeniorityDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpSeniorityDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpSeniorityDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpSeniorityDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpSeniorityDateEnd.Editable = True
        dtpSeniorityDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpSeniorityDateEnd.HasAssociateLabel = False
        dtpSeniorityDateEnd.Location = New System.Drawing.Point(47, 45)
        dtpSeniorityDateEnd.Name = "dtpSeniorityDateEnd"
        dtpSeniorityDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpSeniorityDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpSeniorityDateEnd.TabIndex = 1
        dtpSeniorityDateEnd.TabStop = False
        dtpSeniorityDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' GroupBox5
        ' 
        GroupBox5.Controls.Add(dtpLastCheckDateStart)
        GroupBox5.Controls.Add(dtpLastCheckDateEnd)
        GroupBox5.Controls.Add(TeltanorLabel29)
        GroupBox5.Controls.Add(TeltanorLabel30)
        GroupBox5.Location = New System.Drawing.Point(576, 94)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New System.Drawing.Size(167, 70)
        GroupBox5.TabIndex = 7
        GroupBox5.TabStop = False
        GroupBox5.Text = "Last Check Date"
        ' 
        ' dtpLastCheckDateStart
        ' 
        dtpLastCheckDateStart.AssociateLabel = Nothing
        dtpLastCheckDateStart.AssociateLabelAutoSize = False
        dtpLastCheckDateStart.AssociateLabelHighlightOnFocus = False
        dtpLastCheckDateStart.AssociateLabelPadding = 0
        dtpLastCheckDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpLastCheckDateStart.AssociateLabelText = Nothing
        dtpLastCheckDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpLastCheckDateStart.CustomFormat = "MM/dd/yyyy"
        dtpLastCheckDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpLastCheckDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpLastCheckDateStart.Editable = True
        dtpLastCheckDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpLastCheckDateStart.HasAssociateLabel = False
        dtpLastCheckDateStart.Location = New System.Drawing.Point(47, 16)
        dtpLastCheckDateStart.Name = "dtpLastCheckDateStart"
        dtpLastCheckDateStart.Size = New System.Drawing.Size(106, 20)
        dtpLastCheckDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpLastCheckDateStart.TabIndex = 0
        dtpLastCheckDateStart.TabStop = False
        dtpLastCheckDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' dtpLastCheckDateEnd
        ' 
        dtpLastCheckDateEnd.AssociateLabel = Nothing
        dtpLastCheckDateEnd.AssociateLabelAutoSize = False
        dtpLastCheckDateEnd.AssociateLabelHighlightOnFocus = False
        dtpLastCheckDateEnd.AssociateLabelPadding = 0
        dtpLastCheckDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpLastCheckDateEnd.AssociateLabelText = Nothing
        dtpLastCheckDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpLastCheckDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpLastCheckDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpLastCheckDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpLastCheckDateEnd.Editable = True
        dtpLastCheckDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpLastCheckDateEnd.HasAssociateLabel = False
        dtpLastCheckDateEnd.Location = New System.Drawing.Point(47, 42)
        dtpLastCheckDateEnd.Name = "dtpLastCheckDateEnd"
        dtpLastCheckDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpLastCheckDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpLastCheckDateEnd.TabIndex = 1
        dtpLastCheckDateEnd.TabStop = False
        dtpLastCheckDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' TeltanorLabel29
        ' 
        TeltanorLabel29.AutoSize = True
        TeltanorLabel29.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel29.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel29.BorderWidth = 1.3F
        TeltanorLabel29.Location = New System.Drawing.Point(9, JOBCODE_BUFFER_LENGTH)
        TeltanorLabel29.Name = "TeltanorLabel29"
        TeltanorLabel29.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel29.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel29.TabIndex = 5
        TeltanorLabel29.Text = "End :"
        TeltanorLabel29.WillDrawBorder = True
        ' 
        ' TeltanorLabel30
        ' 
        TeltanorLabel30.AutoSize = True
        TeltanorLabel30.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel30.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel30.BorderWidth = 1.3F
        TeltanorLabel30.Location = New System.Drawing.Point(6, 20)
        TeltanorLabel30.Name = "TeltanorLabel30"
        TeltanorLabel30.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel30.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel30.TabIndex = 2
        TeltanorLabel30.Text = "Start :"
        TeltanorLabel30.WillDrawBorder = True
        ' 
        ' GroupBox6
        ' 
        GroupBox6.Controls.Add(dtpEvaluationDueDateStart)
        GroupBox6.Controls.Add(dtpEvaluationDueDateEnd)
        GroupBox6.Controls.Add(TeltanorLabel31)
        GroupBox6.Controls.Add(TeltanorLabel32)
        GroupBox6.Location = New System.Drawing.Point(386, 94)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New System.Drawing.Size(167, 70)
        GroupBox6.TabIndex = 6
        GroupBox6.TabStop = False
        GroupBox6.Text = "Evaluation Due Date"
        ' 
        ' dtpEvaluationDueDateStart
        ' 
        dtpEvaluationDueDateStart.AssociateLabel = Nothing
        dtpEvaluationDueDateStart.AssociateLabelAutoSize = False
        dtpEvaluationDueDateStart.AssociateLabelHighlightOnFocus = False
        dtpEvaluationDueDateStart.AssociateLabelPadding = 0
        dtpEvaluationDueDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpEvaluationDueDateStart.AssociateLabelText = Nothing
        dtpEvaluationDueDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpEvaluationDueDateStart.CustomFormat = "MM/dd/yyyy"
        dtpEvaluationDueDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpEvaluationDueDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpEvaluationDueDateStart.Editable = True
        dtpEvaluationDueDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpEvaluationDueDateStart.HasAssociateLabel = False
        dtpEvaluationDueDateStart.Location = New System.Drawing.Point(47, 16)
        dtpEvaluationDueDateStart.Name = "dtpEvaluationDueDateStart"
        dtpEvaluationDueDateStart.Size = New System.Drawing.Size(106, 20)
        dtpEvaluationDueDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpEvaluationDueDateStart.TabIndex = 0
        dtpEvaluationDueDateStart.TabStop = False
        dtpEvaluationDueDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' dtpEvaluationDueDateEnd
        ' 
        dtpEvaluationDueDateEnd.AssociateLabel = Nothing
        dtpEvaluationDueDateEnd.AssociateLabelAutoSize = False
        dtpEvaluationDueDateEnd.AssociateLabelHighlightOnFocus = False
        dtpEvaluationDueDateEnd.AssociateLabelPadding = 0
        dtpEvaluationDueDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpEvaluationDueDateEnd.AssociateLabelText = Nothing
        dtpEvaluationDueDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpEvaluationDueDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpEvaluationDueDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpEvaluationDueDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpEvaluationDueDateEnd.Editable = True
        dtpEvaluationDueDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpEvaluationDueDateEnd.HasAssociateLabel = False
        dtpEvaluationDueDateEnd.Location = New System.Drawing.Point(47, 42)
        dtpEvaluationDueDateEnd.Name = "dtpEvaluationDueDateEnd"
        dtpEvaluationDueDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpEvaluationDueDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpEvaluationDueDateEnd.TabIndex = 1
        dtpEvaluationDueDateEnd.TabStop = False
        dtpEvaluationDueDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' TeltanorLabel31
        ' 
        TeltanorLabel31.AutoSize = True
        TeltanorLabel31.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel31.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel31.BorderWidth = 1.3F
        TeltanorLabel31.Location = New System.Drawing.Point(9, JOBCODE_BUFFER_LENGTH)
        TeltanorLabel31.Name = "TeltanorLabel31"
        TeltanorLabel31.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel31.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel31.TabIndex = 5
        TeltanorLabel31.Text = "End :"
        TeltanorLabel31.WillDrawBorder = True
        ' 
        ' TeltanorLabel32
        ' 
        TeltanorLabel32.AutoSize = True
        TeltanorLabel32.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel32.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel32.BorderWidth = 1.3F
        TeltanorLabel32.Location = New System.Drawing.Point(6, 20)
        TeltanorLabel32.Name = "TeltanorLabel32"
        TeltanorLabel32.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel32.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel32.TabIndex = 2
        TeltanorLabel32.Text = "Start :"
        TeltanorLabel32.WillDrawBorder = True
        ' 
        ' GroupBox7
        ' 
        GroupBox7.Controls.Add(dtpFingerprintDateStart)
        GroupBox7.Controls.Add(dtpFingerprintDateEnd)
        GroupBox7.Controls.Add(TeltanorLabel33)
        GroupBox7.Controls.Add(TeltanorLabel34)
        GroupBox7.Location = New System.Drawing.Point(203, 94)
        GroupBox7.Name = "GroupBox7"
        GroupBox7.Size = New System.Drawing.Size(167, 70)
        GroupBox7.TabIndex = 5
        GroupBox7.TabStop = False
        GroupBox7.Text = "Fingerprint Date"
        ' 
        ' dtpFingerprintDateStart
        ' 
        dtpFingerprintDateStart.AssociateLabel = Nothing
        dtpFingerprintDateStart.AssociateLabelAutoSize = False
        dtpFingerprintDateStart.AssociateLabelHighlightOnFocus = False
        dtpFingerprintDateStart.AssociateLabelPadding = 0
        dtpFingerprintDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpFingerprintDateStart.AssociateLabelText = Nothing
        dtpFingerprintDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpFingerprintDateStart.CustomFormat = "MM/dd/yyyy"
        dtpFingerprintDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpFingerprintDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpFingerprintDateStart.Editable = True
        dtpFingerprintDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpFingerprintDateStart.HasAssociateLabel = False
        dtpFingerprintDateStart.Location = New System.Drawing.Point(47, 16)
        dtpFingerprintDateStart.Name = "dtpFingerprintDateStart"
        dtpFingerprintDateStart.Size = New System.Drawing.Size(106, 20)
        dtpFingerprintDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpFingerprintDateStart.TabIndex = 0
        dtpFingerprintDateStart.TabStop = False
        dtpFingerprintDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' dtpFingerprintDateEnd
        ' 
        dtpFingerprintDateEnd.AssociateLabel = Nothing
        dtpFingerprintDateEnd.AssociateLabelAutoSize = False
        dtpFingerprintDateEnd.AssociateLabelHighlightOnFocus = False
        dtpFingerprintDateEnd.AssociateLabelPadding = 0
        dtpFingerprintDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpFingerprintDateEnd.AssociateLabelText = Nothing
        dtpFingerprintDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpFingerprintDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpFingerprintDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpFingerprintDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpFingerprintDateEnd.Editable = True
        dtpFingerprintDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpFingerprintDateEnd.HasAssociateLabel = False
        dtpFingerprintDateEnd.Location = New System.Drawing.Point(47, 42)
        dtpFingerprintDateEnd.Name = "dtpFingerprintDateEnd"
        dtpFingerprintDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpFingerprintDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpFingerprintDateEnd.TabIndex = 1
        dtpFingerprintDateEnd.TabStop = False
        dtpFingerprintDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' TeltanorLabel33
        ' 
        TeltanorLabel33.AutoSize = True
        TeltanorLabel33.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel33.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel33.BorderWidth = 1.3F
        TeltanorLabel33.Location = New System.Drawing.Point(9, JOBCODE_BUFFER_LENGTH)
        TeltanorLabel33.Name = "TeltanorLabel33"
        TeltanorLabel33.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel33.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel33.TabIndex = 5
        TeltanorLabel33.Text = "End :"
        TeltanorLabel33.WillDrawBorder = True
        ' 
        ' TeltanorLabel34
        ' 
        TeltanorLabel34.AutoSize = True
        TeltanorLabel34.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel34.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel34.BorderWidth = 1.3F
        TeltanorLabel34.Location = New System.Drawing.Point(6, 20)
        TeltanorLabel34.Name = "TeltanorLabel34"
        TeltanorLabel34.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel34.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel34.TabIndex = 2
        TeltanorLabel34.Text = "Start :"
        TeltanorLabel34.WillDrawBorder = True
        ' 
        ' GroupBox8
        ' 
        GroupBox8.Controls.Add(TeltanorLabel35)
        GroupBox8.Controls.Add(TeltanorLabel36)
        GroupBox8.Controls.Add(dtpTBExpirationDateStart)
        GroupBox8.Controls.Add(dtpTBExpirationDateEnd)
        GroupBox8.Location = New System.Drawing.Point(13, 94)
        GroupBox8.Name = "GroupBox8"
        GroupBox8.Size = New System.Drawing.Size(167, 70)
        GroupBox8.TabIndex = 4
        GroupBox8.TabStop = False
        GroupBox8.Text = "TB Expiration Date"
        ' 
        ' TeltanorLabel35
        ' 
        TeltanorLabel35.AutoSize = True
        TeltanorLabel35.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel35.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel35.BorderWidth = 1.3F
        TeltanorLabel35.Location = New System.Drawing.Point(9, 49)
        TeltanorLabel35.Name = "TeltanorLabel35"
        TeltanorLabel35.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel35.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel35.TabIndex = 5
        TeltanorLabel35.Text = "End :"
        TeltanorLabel35.WillDrawBorder = True
        ' 
        ' TeltanorLabel36
        ' 
        TeltanorLabel36.AutoSize = True
        TeltanorLabel36.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel36.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel36.BorderWidth = 1.3F
        TeltanorLabel36.Location = New System.Drawing.Point(6, 23)
        TeltanorLabel36.Name = "TeltanorLabel36"
        TeltanorLabel36.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel36.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel36.TabIndex = 2
        TeltanorLabel36.Text = "Start :"
        TeltanorLabel36.WillDrawBorder = True
        ' 
        ' dtpTBExpirationDateStart
        ' 
        dtpTBExpirationDateStart.AssociateLabel = Nothing
        dtpTBExpirationDateStart.AssociateLabelAutoSize = False
        dtpTBExpirationDateStart.AssociateLabelHighlightOnFocus = False
        dtpTBExpirationDateStart.AssociateLabelPadding = 0
        dtpTBExpirationDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpTBExpirationDateStart.AssociateLabelText = Nothing
        dtpTBExpirationDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpTBExpirationDateStart.CustomFormat = "MM/dd/yyyy"
        dtpTBExpirationDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpTBExpirationDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpTBExpirationDateStart.Editable = True
        dtpTBExpirationDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpTBExpirationDateStart.HasAssociateLabel = False
        dtpTBExpirationDateStart.Location = New System.Drawing.Point(47, 19)
        dtpTBExpirationDateStart.Name = "dtpTBExpirationDateStart"
        dtpTBExpirationDateStart.Size = New System.Drawing.Size(106, 20)
        dtpTBExpirationDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpTBExpirationDateStart.TabIndex = 0
        dtpTBExpirationDateStart.TabStop = False
        dtpTBExpirationDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' dtpTBExpirationDateEnd
        ' 
        dtpTBExpirationDateEnd.AssociateLabel = Nothing
        dtpTBExpirationDateEnd.AssociateLabelAutoSize = False
        dtpTBExpirationDateEnd.AssociateLabelHighlightOnFocus = False
        dtpTBExpirationDateEnd.AssociateLabelPadding = 0
        dtpTBExpirationDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpTBExpirationDateEnd.AssociateLabelText = Nothing
        dtpTBExpirationDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpTBExpirationDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpTBExpirationDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpTBExpirationDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpTBExpirationDateEnd.Editable = True
        dtpTBExpirationDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpTBExpirationDateEnd.HasAssociateLabel = False
        dtpTBExpirationDateEnd.Location = New System.Drawing.Point(47, 45)
        dtpTBExpirationDateEnd.Name = "dtpTBExpirationDateEnd"
        dtpTBExpirationDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpTBExpirationDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpTBExpirationDateEnd.TabIndex = 1
        dtpTBExpirationDateEnd.TabStop = False
        dtpTBExpirationDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' GroupBox3
        ' 
        GroupBox3.Controls.Add(dtpTerminationDateStart)
        GroupBox3.Controls.Add(dtpTerminationDateEnd)
        GroupBox3.Controls.Add(TeltanorLabel25)
        GroupBox3.Controls.Add(TeltanorLabel26)
        GroupBox3.Location = New System.Drawing.Point(576, 18)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New System.Drawing.Size(167, 70)
        GroupBox3.TabIndex = 3
        GroupBox3.TabStop = False
        GroupBox3.Text = "Termination Date"
        ' 
        ' dtpTerminationDateStart
        ' 
        dtpTerminationDateStart.AssociateLabel = Nothing
        dtpTerminationDateStart.AssociateLabelAutoSize = False
        dtpTerminationDateStart.AssociateLabelHighlightOnFocus = False
        dtpTerminationDateStart.AssociateLabelPadding = 0
        dtpTerminationDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpTerminationDateStart.AssociateLabelText = Nothing
        dtpTerminationDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpTerminationDateStart.CustomFormat = "MM/dd/yyyy"
        dtpTerminationDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpTerminationDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpTerminationDateStart.Editable = True
        dtpTerminationDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpTerminationDateStart.HasAssociateLabel = False
        dtpTerminationDateStart.Location = New System.Drawing.Point(47, 16)
        dtpTerminationDateStart.Name = "dtpTerminationDateStart"
        dtpTerminationDateStart.Size = New System.Drawing.Size(106, 20)
        dtpTerminationDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpTerminationDateStart.TabIndex = 0
        dtpTerminationDateStart.TabStop = False
        dtpTerminationDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' dtpTerminationDateEnd
        ' 
        dtpTerminationDateEnd.AssociateLabel = Nothing
        dtpTerminationDateEnd.AssociateLabelAutoSize = False
        dtpTerminationDateEnd.AssociateLabelHighlightOnFocus = False
        dtpTerminationDateEnd.AssociateLabelPadding = 0
        dtpTerminationDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpTerminationDateEnd.AssociateLabelText = Nothing
        dtpTerminationDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpTerminationDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpTerminationDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpTerminationDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpTerminationDateEnd.Editable = True
        dtpTerminationDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpTerminationDateEnd.HasAssociateLabel = False
        dtpTerminationDateEnd.Location = New System.Drawing.Point(47, 42)
        dtpTerminationDateEnd.Name = "dtpTerminationDateEnd"
        dtpTerminationDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpTerminationDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpTerminationDateEnd.TabIndex = 1
        dtpTerminationDateEnd.TabStop = False
        dtpTerminationDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' TeltanorLabel25
        ' 
        TeltanorLabel25.AutoSize = True
        TeltanorLabel25.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel25.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel25.BorderWidth = 1.3F
        TeltanorLabel25.Location = New System.Drawing.Point(9, JOBCODE_BUFFER_LENGTH)
        TeltanorLabel25.Name = "TeltanorLabel25"
        TeltanorLabel25.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel25.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel25.TabIndex = 5
        TeltanorLabel25.Text = "End :"
        TeltanorLabel25.WillDrawBorder = True
        ' 
        ' TeltanorLabel26
        ' 
        TeltanorLabel26.AutoSize = True
        TeltanorLabel26.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel26.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel26.BorderWidth = 1.3F
        TeltanorLabel26.Location = New System.Drawing.Point(6, 20)
        TeltanorLabel26.Name = "TeltanorLabel26"
        TeltanorLabel26.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel26.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel26.TabIndex = 2
        TeltanorLabel26.Text = "Start :"
        TeltanorLabel26.WillDrawBorder = True
        ' 
        ' GroupBox4
        ' 
        GroupBox4.Controls.Add(dtpRehireDateStart)
        GroupBox4.Controls.Add(dtpRehireDateEnd)
        GroupBox4.Controls.Add(TeltanorLabel27)
        GroupBox4.Controls.Add(TeltanorLabel28)
        GroupBox4.Location = New System.Drawing.Point(386, 18)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Size = New System.Drawing.Size(167, 70)
        GroupBox4.TabIndex = 2
        GroupBox4.TabStop = False
        GroupBox4.Text = "Rehire Date"
        ' 
        ' dtpRehireDateStart
        ' 
        dtpRehireDateStart.AssociateLabel = Nothing
        dtpRehireDateStart.AssociateLabelAutoSize = False
        dtpRehireDateStart.AssociateLabelHighlightOnFocus = False
        dtpRehireDateStart.AssociateLabelPadding = 0
        dtpRehireDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpRehireDateStart.AssociateLabelText = Nothing
        dtpRehireDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpRehireDateStart.CustomFormat = "MM/dd/yyyy"
        dtpRehireDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpRehireDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpRehireDateStart.Editable = True
        dtpRehireDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpRehireDateStart.HasAssociateLabel = False
        dtpRehireDateStart.Location = New System.Drawing.Point(47, 16)
        dtpRehireDateStart.Name = "dtpRehireDateStart"
        dtpRehireDateStart.Size = New System.Drawing.Size(106, 20)
        dtpRehireDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpRehireDateStart.TabIndex = 0
        dtpRehireDateStart.TabStop = False
        dtpRehireDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' dtpRehireDateEnd
        ' 
        dtpRehireDateEnd.AssociateLabel = Nothing
        dtpRehireDateEnd.AssociateLabelAutoSize = False
        dtpRehireDateEnd.AssociateLabelHighlightOnFocus = False
        dtpRehireDateEnd.AssociateLabelPadding = 0
        dtpRehireDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpRehireDateEnd.AssociateLabelText = Nothing
        dtpRehireDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpRehireDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpRehireDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpRehireDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpRehireDateEnd.Editable = True
        dtpRehireDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpRehireDateEnd.HasAssociateLabel = False
        dtpRehireDateEnd.Location = New System.Drawing.Point(47, 42)
        dtpRehireDateEnd.Name = "dtpRehireDateEnd"
        dtpRehireDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpRehireDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpRehireDateEnd.TabIndex = 1
        dtpRehireDateEnd.TabStop = False
        dtpRehireDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' TeltanorLabel27
        ' 
        TeltanorLabel27.AutoSize = True
        TeltanorLabel27.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel27.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel27.BorderWidth = 1.3F
        TeltanorLabel27.Location = New System.Drawing.Point(9, JOBCODE_BUFFER_LENGTH)
        TeltanorLabel27.Name = "TeltanorLabel27"
        TeltanorLabel27.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel27.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel27.TabIndex = 5
        TeltanorLabel27.Text = "End :"
        TeltanorLabel27.WillDrawBorder = True
        ' 
        ' TeltanorLabel28
        ' 
        TeltanorLabel28.AutoSize = True
        TeltanorLabel28.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel28.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel28.BorderWidth = 1.3F
        TeltanorLabel28.Location = New System.Drawing.Point(6, 20)
        TeltanorLabel28.Name = "TeltanorLabel28"
        TeltanorLabel28.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel28.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel28.TabIndex = 2
        TeltanorLabel28.Text = "Start :"
        TeltanorLabel28.WillDrawBorder = True
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(dtpOriginalHireDateStart)
        GroupBox2.Controls.Add(dtpOriginalHireDateEnd)
        GroupBox2.Controls.Add(TeltanorLabel23)
        GroupBox2.Controls.Add(TeltanorLabel24)
        GroupBox2.Location = New System.Drawing.Point(203, 18)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(167, 70)
        GroupBox2.TabIndex = 1
        GroupBox2.TabStop = False
        GroupBox2.Text = "Original Hire Date"
        ' 
        ' dtpOriginalHireDateStart
        ' 
        dtpOriginalHireDateStart.AssociateLabel = Nothing
        dtpOriginalHireDateStart.AssociateLabelAutoSize = False
        dtpOriginalHireDateStart.AssociateLabelHighlightOnFocus = False
        dtpOriginalHireDateStart.AssociateLabelPadding = 0
        dtpOriginalHireDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpOriginalHireDateStart.AssociateLabelText = Nothing
        dtpOriginalHireDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpOriginalHireDateStart.CustomFormat = "MM/dd/yyyy"
        dtpOriginalHireDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpOriginalHireDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpOriginalHireDateStart.Editable = True
        dtpOriginalHireDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpOriginalHireDateStart.HasAssociateLabel = False
        dtpOriginalHireDateStart.Location = New System.Drawing.Point(47, 16)
        dtpOriginalHireDateStart.Name = "dtpOriginalHireDateStart"
        dtpOriginalHireDateStart.Size = New System.Drawing.Size(106, 20)
        dtpOriginalHireDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpOriginalHireDateStart.TabIndex = 0
        dtpOriginalHireDateStart.TabStop = False
        dtpOriginalHireDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' dtpOriginalHireDateEnd
        ' 
        dtpOriginalHireDateEnd.AssociateLabel = Nothing
        dtpOriginalHireDateEnd.AssociateLabelAutoSize = False
        dtpOriginalHireDateEnd.AssociateLabelHighlightOnFocus = False
        dtpOriginalHireDateEnd.AssociateLabelPadding = 0
        dtpOriginalHireDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpOriginalHireDateEnd.AssociateLabelText = Nothing
        dtpOriginalHireDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpOriginalHireDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpOriginalHireDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpOriginalHireDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpOriginalHireDateEnd.Editable = True
        dtpOriginalHireDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpOriginalHireDateEnd.HasAssociateLabel = False
        dtpOriginalHireDateEnd.Location = New System.Drawing.Point(47, 42)
        dtpOriginalHireDateEnd.Name = "dtpOriginalHireDateEnd"
        dtpOriginalHireDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpOriginalHireDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpOriginalHireDateEnd.TabIndex = 1
        dtpOriginalHireDateEnd.TabStop = False
        dtpOriginalHireDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' TeltanorLabel23
        ' 
        TeltanorLabel23.AutoSize = True
        TeltanorLabel23.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel23.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel23.BorderWidth = 1.3F
        TeltanorLabel23.Location = New System.Drawing.Point(9, JOBCODE_BUFFER_LENGTH)
        TeltanorLabel23.Name = "TeltanorLabel23"
        TeltanorLabel23.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel23.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel23.TabIndex = 5
        TeltanorLabel23.Text = "End :"
        TeltanorLabel23.WillDrawBorder = True
        ' 
        ' TeltanorLabel24
        ' 
        TeltanorLabel24.AutoSize = True
        TeltanorLabel24.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel24.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel24.BorderWidth = 1.3F
        TeltanorLabel24.Location = New System.Drawing.Point(6, 20)
        TeltanorLabel24.Name = "TeltanorLabel24"
        TeltanorLabel24.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel24.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel24.TabIndex = 2
        TeltanorLabel24.Text = "Start :"
        TeltanorLabel24.WillDrawBorder = True
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(TeltanorLabel22)
        GroupBox1.Controls.Add(TeltanorLabel21)
        GroupBox1.Controls.Add(dtpHireDateStart)
        GroupBox1.Controls.Add(dtpHireDateEnd)
        GroupBox1.Location = New System.Drawing.Point(13, 18)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(167, 70)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "Hire Date"
        ' 
        ' TeltanorLabel22
        ' 
        TeltanorLabel22.AutoSize = True
        TeltanorLabel22.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel22.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel22.BorderWidth = 1.3F
        TeltanorLabel22.Location = New System.Drawing.Point(9, 49)
        TeltanorLabel22.Name = "TeltanorLabel22"
        TeltanorLabel22.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel22.Size = New System.Drawing.Size(32, 13)
        TeltanorLabel22.TabIndex = 5
        TeltanorLabel22.Text = "End :"
        TeltanorLabel22.WillDrawBorder = True
        ' 
        ' TeltanorLabel21
        ' 
        TeltanorLabel21.AutoSize = True
        TeltanorLabel21.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel21.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel21.BorderWidth = 1.3F
        TeltanorLabel21.Location = New System.Drawing.Point(6, 23)
        TeltanorLabel21.Name = "TeltanorLabel21"
        TeltanorLabel21.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel21.Size = New System.Drawing.Size(35, 13)
        TeltanorLabel21.TabIndex = 2
        TeltanorLabel21.Text = "Start :"
        TeltanorLabel21.WillDrawBorder = True
        ' 
        ' dtpHireDateStart
        ' 
        dtpHireDateStart.AssociateLabel = Nothing
        dtpHireDateStart.AssociateLabelAutoSize = False
        dtpHireDateStart.AssociateLabelHighlightOnFocus = False
        dtpHireDateStart.AssociateLabelPadding = 0
        dtpHireDateStart.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpHireDateStart.AssociateLabelText = Nothing
        dtpHireDateStart.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpHireDateStart.CustomFormat = "MM/dd/yyyy"
        dtpHireDateStart.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpHireDateStart.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpHireDateStart.Editable = True
        dtpHireDateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpHireDateStart.HasAssociateLabel = False
        dtpHireDateStart.Location = New System.Drawing.Point(47, 19)
        dtpHireDateStart.Name = "dtpHireDateStart"
        dtpHireDateStart.Size = New System.Drawing.Size(106, 20)
        dtpHireDateStart.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpHireDateStart.TabIndex = 0
        dtpHireDateStart.TabStop = False
        dtpHireDateStart.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' dtpHireDateEnd
        ' 
        dtpHireDateEnd.AssociateLabel = Nothing
        dtpHireDateEnd.AssociateLabelAutoSize = False
        dtpHireDateEnd.AssociateLabelHighlightOnFocus = False
        dtpHireDateEnd.AssociateLabelPadding = 0
        dtpHireDateEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        dtpHireDateEnd.AssociateLabelText = Nothing
        dtpHireDateEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        dtpHireDateEnd.CustomFormat = "MM/dd/yyyy"
        dtpHireDateEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.EmptyTheTextBox
        dtpHireDateEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dd_MMM_yyyy
        dtpHireDateEnd.Editable = True
        dtpHireDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpHireDateEnd.HasAssociateLabel = False
        dtpHireDateEnd.Location = New System.Drawing.Point(47, 45)
        dtpHireDateEnd.Name = "dtpHireDateEnd"
        dtpHireDateEnd.Size = New System.Drawing.Size(106, 20)
        dtpHireDateEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomDate
        dtpHireDateEnd.TabIndex = 1
        dtpHireDateEnd.TabStop = False
        dtpHireDateEnd.Value = New Date(2007, 4, 9, 0, 0, 0, 0)
        ' 
        ' tpPayroll
        ' 
        tpPayroll.BackColor = System.Drawing.SystemColors.Control
        tpPayroll.Controls.Add(txtBankABANumber)
        tpPayroll.Controls.Add(TeltanorLabel73)
        tpPayroll.Controls.Add(GroupBox15)
        tpPayroll.Controls.Add(cmbBankTransactionType)
        tpPayroll.Controls.Add(TeltanorLabel55)
        tpPayroll.Controls.Add(cmbRetirementSystem)
        tpPayroll.Controls.Add(TeltanorLabel56)
        tpPayroll.Controls.Add(cmbControlGroup)
        tpPayroll.Controls.Add(TeltanorLabel57)
        tpPayroll.Controls.Add(cmbPayCode)
        tpPayroll.Controls.Add(TeltanorLabel58)
        tpPayroll.Controls.Add(cmbPayLocation)
        tpPayroll.Controls.Add(TeltanorLabel59)
        tpPayroll.Location = New System.Drawing.Point(4, 22)
        tpPayroll.Name = "tpPayroll"
        tpPayroll.Padding = New System.Windows.Forms.Padding(3)
        tpPayroll.Size = New System.Drawing.Size(754, 424)
        tpPayroll.TabIndex = 2
        tpPayroll.Text = "Payroll"
        ' 
        ' txtBankABANumber
        ' 
        txtBankABANumber.AllowNegativeNumbers = False
        txtBankABANumber.AssociateLabel = Nothing
        txtBankABANumber.AssociateLabelAutoSize = False
        txtBankABANumber.AssociateLabelHighlightOnFocus = False
        txtBankABANumber.AssociateLabelPadding = 0
        txtBankABANumber.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.TopLeft
        txtBankABANumber.AssociateLabelText = Nothing
        txtBankABANumber.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        txtBankABANumber.BackColorOnFocus = System.Drawing.Color.FromArgb(CByte(240), CByte(248), CByte(255))
        txtBankABANumber.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CByte(255), CByte(250), CByte(205))
        txtBankABANumber.ChangeBackColorOnFocus = True
        txtBankABANumber.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.ALPHA_NUMERIC
        txtBankABANumber.Editable = True
        txtBankABANumber.EnforceLowerCase = False
        txtBankABANumber.EnforceNormalCase = False
        txtBankABANumber.EnforceUpperCase = False
        txtBankABANumber.Font = New System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtBankABANumber.HasAssociateLabel = False
        txtBankABANumber.Location = New System.Drawing.Point(248, 164)
        txtBankABANumber.MaxLength = 10
        txtBankABANumber.MoneyPrecision = 2
        txtBankABANumber.Name = "txtBankABANumber"
        txtBankABANumber.Size = New System.Drawing.Size(76, 21)
        txtBankABANumber.TabIndex = 5
        ' 
        ' TeltanorLabel73
        ' 
        TeltanorLabel73.AutoSize = True
        TeltanorLabel73.BorderColor = System.Drawing.Color.Blue
        TeltanorLabel73.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        TeltanorLabel73.BorderWidth = 1.3F
        TeltanorLabel73.Location = New System.Drawing.Point(140, 168)
        TeltanorLabel73.Name = "TeltanorLabel73"
        TeltanorLabel73.OnFocusForeColor = System.Drawing.Color.Blue
        TeltanorLabel73.Size = New System.Drawing.Size(102, 13)
        TeltanorLabel73.TabIndex = 91
        TeltanorLabel73.Text = "Bank ABA Number :"
        TeltanorLabel73.WillDrawBorder = True
        ' 
        ' GroupBox15
        ' 
        GroupBox15.Controls.Add(mskLocalExemptionRangeTo)
        GroupBox15.Controls.Add(mskLocalExemptionRangeFrom)
        GroupBox15.Controls.Add(mskCityExemptionRangeTo)
        GroupBox15.Controls.Add(mskCityExemptionRangeFrom)
        GroupBox15.Controls.Add(mskCountyExemptionRangeTo)
        GroupBox15.Controls.Add(mskCountyExemptionRangeFrom)
        GroupBox15.Controls.Add(mskStateExemptionRangeTo)
        GroupBox15.Controls.Add(mskStateExemptionRangeFrom)
        GroupBox15.Controls.Add(mskFederalExemptionRangeTo)
        GroupBox15.Controls.Add(mskFederalExemptionRangeFrom)
        GroupBox15.Controls.Add(TeltanorLabel71)
        GroupBox15.Controls.Add(cmbLocalExempt)
        GroupBox15.Controls.Add(txtLocalStatus)
        GroupBox15.Controls.Add(TeltanorLabel72)
        GroupBox15.Controls.Add(TeltanorLabel69)
        GroupBox15.Controls.Add(cmbCityExempt)
        GroupBox15.Controls.Add(txtCityStatus)
        GroupBox15.Controls.Add(TeltanorLabel70)
        GroupBox15.Controls.Add(TeltanorLabel67)
        GroupBox15.Controls.Add(cmbCountyExempt)
        GroupBox15.Controls.Add(txtCountyStatus)
        GroupBox15.Controls.Add(TeltanorLabel68)
        GroupBox15.Controls.Add(TeltanorLabel65)
        GroupBox15.Controls.Add(cmbStateExempt)
        GroupBox15.Controls.Add(txtStateStatus)
        GroupBox15.Controls.Add(TeltanorLabel66)
        GroupBox15.Controls.Add(TeltanorLabel64)
        GroupBox15.Controls.Add(cmbFederalExempt)
        GroupBox15.Controls.Add(txtFederalStatus)
        GroupBox15.Controls.Add(TeltanorLabel63)
        GroupBox15.Controls.Add(TeltanorLabel62)
        GroupBox15.Controls.Add(TeltanorLabel61)
        GroupBox15.Controls.Add(TeltanorLabel60)
        GroupBox15.Location = New System.Drawing.Point(65, 192)
        GroupBox15.Name = "GroupBox15"
        GroupBox15.Size = New System.Drawing.Size(550, 207)
        GroupBox15.TabIndex = 90
        GroupBox15.TabStop = False
        GroupBox15.Text = "Tax Information"
        ' 
        ' mskLocalExemptionRangeTo
        ' 
        mskLocalExemptionRangeTo.Location = New System.Drawing.Point(226, 175)
        mskLocalExemptionRangeTo.Mask = "99"
        mskLocalExemptionRangeTo.Name = "mskLocalExemptionRangeTo"
        mskLocalExemptionRangeTo.Size = New System.Drawing.Size(21, 20)
        mskLocalExemptionRangeTo.TabIndex = 18
        ' 
        ' mskLocalExemptionRangeFrom
        ' 
        mskLocalExemptionRangeFrom.Location = New System.Drawing.Point(183, 175)
        mskLocalExemptionRangeFrom.Mask = "99"
        mskLocalExemptionRangeFrom.Name = "mskLocalExemptionRangeFrom"
        mskLocalExemptionRangeFrom.Size = New System.Drawing.Size(21, 20)
        mskLocalExemptionRangeFrom.TabIndex = 17
        ' 
        ' mskCityExemptionRangeTo
        ' 
        mskCityExemptionRangeTo.Location = New System.Drawing.Point(226, 146)
        mskCityExemptionRangeTo.Mask = "99"
        mskCityExemptionRangeTo.Name = "mskCityExemptionRangeTo"
        mskCityExemptionRangeTo.Size = New System.Drawing.Size(21, 20)
        mskCityExemptionRangeTo.TabIndex = 14
        ' 
        ' mskCityExemptionRangeFrom
        ' 
        mskCityExemptionRangeFrom.Location = New System.Drawing.Point(183, 146)
        mskCityExemptionRangeFrom.Mask = "99"
        mskCityExemptionRangeFrom.Name = "mskCityExemptionRangeFrom"
        mskCityExemptionRangeFrom.Size = New System.Drawing.Size(21, 20)
        mskCityExemptionRangeFrom.TabIndex = 13
        ' 
        ' mskCountyExemptionRangeTo
        ' 
        mskCountyExemptionRangeTo.Location = New System.Drawing.Point(226, 117)
        mskCountyExemptionRangeTo.Mask = "99"
        mskCountyExemptionRangeTo.Name = "mskCountyExemptionRangeTo"
        mskCountyExemptionRangeTo.Size = New System.Drawing.Size(21, 20)
        mskCountyExemptionRangeTo.TabIndex = 10
        ' 
        ' mskCountyExemptionRangeFrom
        ' 
        mskCountyExemptionRangeFrom.Location = New System.Drawing.Point(183, 117)
        mskCountyExemptionRangeFrom.Mask = "99"
        mskCountyExemptionRangeFrom.Name = "mskCountyExemptionRangeFrom"
        mskCountyExemptionRangeFrom.Size = New System.Drawing.Size(21, 20)
        mskCountyExemptionRangeFrom.TabIndex = 9
        ' 
        ' mskStateExemptionRangeTo
        ' 
        mskStateExemptionRangeTo.Location = New System.Drawing.Point(226, 89)
        mskStateExemptionRangeTo.Mask = "99"
        mskStateExemptionRangeTo.Name = "mskStateExemptionRangeTo"
        mskStateExemptionRangeTo.Size = New System.Drawing.Size(21, 20)
        mskStateExemptionRangeTo.TabIndex = 6
    End Sub

End Class
