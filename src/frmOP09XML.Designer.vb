<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOP09XML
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
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtRecordID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel36 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboIRSTransStatus = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.txtReceiptID2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtReceiptID1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtSubNum = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TeltanorLabel7
        '
        Me.TeltanorLabel7.AutoSize = True
        Me.TeltanorLabel7.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel7.BorderWidth = 1.3!
        Me.TeltanorLabel7.Location = New System.Drawing.Point(28, 104)
        Me.TeltanorLabel7.Name = "TeltanorLabel7"
        Me.TeltanorLabel7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel7.Size = New System.Drawing.Size(104, 13)
        Me.TeltanorLabel7.TabIndex = 70
        Me.TeltanorLabel7.Text = "Transmission Status:"
        Me.TeltanorLabel7.WillDrawBorder = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRecordID)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel36)
        Me.GroupBox1.Controls.Add(Me.cboIRSTransStatus)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel7)
        Me.GroupBox1.Controls.Add(Me.txtReceiptID2)
        Me.GroupBox1.Controls.Add(Me.txtReceiptID1)
        Me.GroupBox1.Controls.Add(Me.txtSubNum)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel4)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel5)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel6)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(466, 136)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtRecordID
        '
        Me.txtRecordID.AllowNegativeNumbers = False
        Me.txtRecordID.AssociateLabel = Nothing
        Me.txtRecordID.AssociateLabelAutoSize = False
        Me.txtRecordID.AssociateLabelHighlightOnFocus = False
        Me.txtRecordID.AssociateLabelPadding = 0
        Me.txtRecordID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.txtRecordID.AssociateLabelText = Nothing
        Me.txtRecordID.BackColor = System.Drawing.Color.White
        Me.txtRecordID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRecordID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtRecordID.ChangeBackColorOnFocus = True
        Me.txtRecordID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtRecordID.Editable = True
        Me.txtRecordID.EnforceLowerCase = False
        Me.txtRecordID.EnforceNormalCase = False
        Me.txtRecordID.EnforceUpperCase = False
        Me.txtRecordID.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecordID.HasAssociateLabel = False
        Me.txtRecordID.Location = New System.Drawing.Point(138, 73)
        Me.txtRecordID.MaxLength = 5
        Me.txtRecordID.MoneyPrecision = 2
        Me.txtRecordID.Name = "txtRecordID"
        Me.txtRecordID.Size = New System.Drawing.Size(53, 21)
        Me.txtRecordID.StripTabsAndNewlinesFromClipboardText = True
        Me.txtRecordID.StripTabsFromClipboardText = True
        Me.txtRecordID.TabIndex = 3
        '
        'TeltanorLabel36
        '
        Me.TeltanorLabel36.AutoSize = True
        Me.TeltanorLabel36.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel36.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel36.BorderWidth = 1.3!
        Me.TeltanorLabel36.Location = New System.Drawing.Point(73, 77)
        Me.TeltanorLabel36.Name = "TeltanorLabel36"
        Me.TeltanorLabel36.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel36.Size = New System.Drawing.Size(59, 13)
        Me.TeltanorLabel36.TabIndex = 78
        Me.TeltanorLabel36.Text = "Record ID:"
        Me.TeltanorLabel36.WillDrawBorder = True
        '
        'cboIRSTransStatus
        '
        Me.cboIRSTransStatus.AssociateLabel = Nothing
        Me.cboIRSTransStatus.AssociateLabelAutoSize = False
        Me.cboIRSTransStatus.AssociateLabelHighlightOnFocus = False
        Me.cboIRSTransStatus.AssociateLabelPadding = 0
        Me.cboIRSTransStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.cboIRSTransStatus.AssociateLabelText = Nothing
        Me.cboIRSTransStatus.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboIRSTransStatus.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboIRSTransStatus.BackColor = System.Drawing.Color.White
        Me.cboIRSTransStatus.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboIRSTransStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIRSTransStatus.DropDownWidth = 350
        Me.cboIRSTransStatus.Editable = True
        Me.cboIRSTransStatus.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIRSTransStatus.FormattingEnabled = True
        Me.cboIRSTransStatus.GrowOnGotFocus = False
        Me.cboIRSTransStatus.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.GrowNeither
        Me.cboIRSTransStatus.HasAssociateLabel = False
        Me.cboIRSTransStatus.IsMasterFile = False
        Me.cboIRSTransStatus.Location = New System.Drawing.Point(138, 100)
        Me.cboIRSTransStatus.Name = "cboIRSTransStatus"
        Me.cboIRSTransStatus.Size = New System.Drawing.Size(306, 23)
        Me.cboIRSTransStatus.TabIndex = 4
        '
        'txtReceiptID2
        '
        Me.txtReceiptID2.AllowNegativeNumbers = False
        Me.txtReceiptID2.AssociateLabel = Nothing
        Me.txtReceiptID2.AssociateLabelAutoSize = False
        Me.txtReceiptID2.AssociateLabelHighlightOnFocus = False
        Me.txtReceiptID2.AssociateLabelPadding = 0
        Me.txtReceiptID2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.txtReceiptID2.AssociateLabelText = Nothing
        Me.txtReceiptID2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReceiptID2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReceiptID2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtReceiptID2.ChangeBackColorOnFocus = True
        Me.txtReceiptID2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Uppercase
        Me.txtReceiptID2.Editable = True
        Me.txtReceiptID2.EnforceLowerCase = False
        Me.txtReceiptID2.EnforceNormalCase = False
        Me.txtReceiptID2.EnforceUpperCase = False
        Me.txtReceiptID2.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReceiptID2.HasAssociateLabel = False
        Me.txtReceiptID2.Location = New System.Drawing.Point(191, 19)
        Me.txtReceiptID2.MaxLength = 8
        Me.txtReceiptID2.MoneyPrecision = 2
        Me.txtReceiptID2.Name = "txtReceiptID2"
        Me.txtReceiptID2.Size = New System.Drawing.Size(94, 21)
        Me.txtReceiptID2.StripTabsAndNewlinesFromClipboardText = True
        Me.txtReceiptID2.StripTabsFromClipboardText = True
        Me.txtReceiptID2.TabIndex = 1
        '
        'txtReceiptID1
        '
        Me.txtReceiptID1.AllowNegativeNumbers = False
        Me.txtReceiptID1.AssociateLabel = Nothing
        Me.txtReceiptID1.AssociateLabelAutoSize = False
        Me.txtReceiptID1.AssociateLabelHighlightOnFocus = False
        Me.txtReceiptID1.AssociateLabelPadding = 0
        Me.txtReceiptID1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.txtReceiptID1.AssociateLabelText = Nothing
        Me.txtReceiptID1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReceiptID1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReceiptID1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtReceiptID1.ChangeBackColorOnFocus = True
        Me.txtReceiptID1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Uppercase
        Me.txtReceiptID1.Editable = True
        Me.txtReceiptID1.EnforceLowerCase = False
        Me.txtReceiptID1.EnforceNormalCase = False
        Me.txtReceiptID1.EnforceUpperCase = False
        Me.txtReceiptID1.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReceiptID1.HasAssociateLabel = False
        Me.txtReceiptID1.Location = New System.Drawing.Point(138, 19)
        Me.txtReceiptID1.MaxLength = 2
        Me.txtReceiptID1.MoneyPrecision = 2
        Me.txtReceiptID1.Name = "txtReceiptID1"
        Me.txtReceiptID1.Size = New System.Drawing.Size(31, 21)
        Me.txtReceiptID1.StripTabsAndNewlinesFromClipboardText = True
        Me.txtReceiptID1.StripTabsFromClipboardText = True
        Me.txtReceiptID1.TabIndex = 0
        '
        'txtSubNum
        '
        Me.txtSubNum.AllowNegativeNumbers = False
        Me.txtSubNum.AssociateLabel = Nothing
        Me.txtSubNum.AssociateLabelAutoSize = False
        Me.txtSubNum.AssociateLabelHighlightOnFocus = False
        Me.txtSubNum.AssociateLabelPadding = 0
        Me.txtSubNum.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.txtSubNum.AssociateLabelText = Nothing
        Me.txtSubNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSubNum.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSubNum.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtSubNum.ChangeBackColorOnFocus = True
        Me.txtSubNum.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric
        Me.txtSubNum.Editable = True
        Me.txtSubNum.EnforceLowerCase = False
        Me.txtSubNum.EnforceNormalCase = False
        Me.txtSubNum.EnforceUpperCase = False
        Me.txtSubNum.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubNum.HasAssociateLabel = False
        Me.txtSubNum.Location = New System.Drawing.Point(138, 46)
        Me.txtSubNum.MaxLength = 2
        Me.txtSubNum.MoneyPrecision = 2
        Me.txtSubNum.Name = "txtSubNum"
        Me.txtSubNum.Size = New System.Drawing.Size(31, 21)
        Me.txtSubNum.StripTabsAndNewlinesFromClipboardText = True
        Me.txtSubNum.StripTabsFromClipboardText = True
        Me.txtSubNum.TabIndex = 2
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
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(335, 154)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(418, 154)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmOP09XML
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(490, 190)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Name = "frmOP09XML"
        Me.Text = "frmOP09XML"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TeltanorLabel7 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboIRSTransStatus As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents txtReceiptID2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtReceiptID1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtSubNum As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtRecordID As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel36 As TELTANORSystem.GUI.Controls.TELTANORLabel
End Class
