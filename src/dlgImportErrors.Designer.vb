<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgImportErrors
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgImportErrors))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.flpInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlInfo_0 = New System.Windows.Forms.Panel()
        Me.picStatus_0 = New System.Windows.Forms.PictureBox()
        Me.lnkDetails_0 = New System.Windows.Forms.LinkLabel()
        Me.lblInfo_0 = New System.Windows.Forms.Label()
        Me.pnlInfo_1 = New System.Windows.Forms.Panel()
        Me.picStatus_1 = New System.Windows.Forms.PictureBox()
        Me.lnkDetails_1 = New System.Windows.Forms.LinkLabel()
        Me.lblInfo_1 = New System.Windows.Forms.Label()
        Me.pnlInfo_2 = New System.Windows.Forms.Panel()
        Me.picStatus_2 = New System.Windows.Forms.PictureBox()
        Me.lnkDetails_2 = New System.Windows.Forms.LinkLabel()
        Me.lblInfo_2 = New System.Windows.Forms.Label()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNavigation = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintForm = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1.SuspendLayout
        Me.flpInfo.SuspendLayout
        Me.pnlInfo_0.SuspendLayout
        CType(Me.picStatus_0,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlInfo_1.SuspendLayout
        CType(Me.picStatus_1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlInfo_2.SuspendLayout
        CType(Me.picStatus_2,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlInfo.SuspendLayout
        Me.mnuMain.SuspendLayout
        Me.ToolStrip1.SuspendLayout
        Me.SuspendLayout
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.FloralWhite
        Me.GroupBox1.Controls.Add(Me.flpInfo)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 76)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(725, 249)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Employee Load Status"
        '
        'flpInfo
        '
        Me.flpInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.flpInfo.BackColor = System.Drawing.Color.FloralWhite
        Me.flpInfo.Controls.Add(Me.pnlInfo_0)
        Me.flpInfo.Controls.Add(Me.pnlInfo_1)
        Me.flpInfo.Controls.Add(Me.pnlInfo_2)
        Me.flpInfo.Controls.Add(Me.pnlInfo)
        Me.flpInfo.Location = New System.Drawing.Point(22, 29)
        Me.flpInfo.Name = "flpInfo"
        Me.flpInfo.Size = New System.Drawing.Size(674, 198)
        Me.flpInfo.TabIndex = 0
        '
        'pnlInfo_0
        '
        Me.pnlInfo_0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnlInfo_0.BackColor = System.Drawing.Color.FloralWhite
        Me.pnlInfo_0.Controls.Add(Me.picStatus_0)
        Me.pnlInfo_0.Controls.Add(Me.lnkDetails_0)
        Me.pnlInfo_0.Controls.Add(Me.lblInfo_0)
        Me.pnlInfo_0.Location = New System.Drawing.Point(3, 3)
        Me.pnlInfo_0.Name = "pnlInfo_0"
        Me.pnlInfo_0.Size = New System.Drawing.Size(671, 43)
        Me.pnlInfo_0.TabIndex = 0
        '
        'picStatus_0
        '
        Me.picStatus_0.Location = New System.Drawing.Point(6, 10)
        Me.picStatus_0.Name = "picStatus_0"
        Me.picStatus_0.Size = New System.Drawing.Size(24, 24)
        Me.picStatus_0.TabIndex = 29
        Me.picStatus_0.TabStop = false
        '
        'lnkDetails_0
        '
        Me.lnkDetails_0.AutoSize = true
        Me.lnkDetails_0.Location = New System.Drawing.Point(610, 16)
        Me.lnkDetails_0.Name = "lnkDetails_0"
        Me.lnkDetails_0.Size = New System.Drawing.Size(39, 13)
        Me.lnkDetails_0.TabIndex = 1
        Me.lnkDetails_0.TabStop = true
        Me.lnkDetails_0.Text = "Details"
        '
        'lblInfo_0
        '
        Me.lblInfo_0.BackColor = System.Drawing.Color.FloralWhite
        Me.lblInfo_0.Location = New System.Drawing.Point(36, 11)
        Me.lblInfo_0.Name = "lblInfo_0"
        Me.lblInfo_0.Size = New System.Drawing.Size(568, 23)
        Me.lblInfo_0.TabIndex = 0
        Me.lblInfo_0.Text = "Label1"
        Me.lblInfo_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlInfo_1
        '
        Me.pnlInfo_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnlInfo_1.BackColor = System.Drawing.Color.FloralWhite
        Me.pnlInfo_1.Controls.Add(Me.picStatus_1)
        Me.pnlInfo_1.Controls.Add(Me.lnkDetails_1)
        Me.pnlInfo_1.Controls.Add(Me.lblInfo_1)
        Me.pnlInfo_1.Location = New System.Drawing.Point(3, 52)
        Me.pnlInfo_1.Name = "pnlInfo_1"
        Me.pnlInfo_1.Size = New System.Drawing.Size(671, 43)
        Me.pnlInfo_1.TabIndex = 1
        '
        'picStatus_1
        '
        Me.picStatus_1.Location = New System.Drawing.Point(6, 10)
        Me.picStatus_1.Name = "picStatus_1"
        Me.picStatus_1.Size = New System.Drawing.Size(24, 24)
        Me.picStatus_1.TabIndex = 30
        Me.picStatus_1.TabStop = false
        '
        'lnkDetails_1
        '
        Me.lnkDetails_1.AutoSize = true
        Me.lnkDetails_1.Location = New System.Drawing.Point(610, 16)
        Me.lnkDetails_1.Name = "lnkDetails_1"
        Me.lnkDetails_1.Size = New System.Drawing.Size(39, 13)
        Me.lnkDetails_1.TabIndex = 1
        Me.lnkDetails_1.TabStop = true
        Me.lnkDetails_1.Text = "Details"
        '
        'lblInfo_1
        '
        Me.lblInfo_1.BackColor = System.Drawing.Color.FloralWhite
        Me.lblInfo_1.Location = New System.Drawing.Point(36, 11)
        Me.lblInfo_1.Name = "lblInfo_1"
        Me.lblInfo_1.Size = New System.Drawing.Size(568, 23)
        Me.lblInfo_1.TabIndex = 0
        Me.lblInfo_1.Text = "Label1"
        Me.lblInfo_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlInfo_2
        '
        Me.pnlInfo_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnlInfo_2.BackColor = System.Drawing.Color.FloralWhite
        Me.pnlInfo_2.Controls.Add(Me.picStatus_2)
        Me.pnlInfo_2.Controls.Add(Me.lnkDetails_2)
        Me.pnlInfo_2.Controls.Add(Me.lblInfo_2)
        Me.pnlInfo_2.Location = New System.Drawing.Point(3, 101)
        Me.pnlInfo_2.Name = "pnlInfo_2"
        Me.pnlInfo_2.Size = New System.Drawing.Size(671, 43)
        Me.pnlInfo_2.TabIndex = 2
        '
        'picStatus_2
        '
        Me.picStatus_2.Location = New System.Drawing.Point(6, 9)
        Me.picStatus_2.Name = "picStatus_2"
        Me.picStatus_2.Size = New System.Drawing.Size(24, 24)
        Me.picStatus_2.TabIndex = 30
        Me.picStatus_2.TabStop = false
        '
        'lnkDetails_2
        '
        Me.lnkDetails_2.AutoSize = true
        Me.lnkDetails_2.Location = New System.Drawing.Point(610, 15)
        Me.lnkDetails_2.Name = "lnkDetails_2"
        Me.lnkDetails_2.Size = New System.Drawing.Size(39, 13)
        Me.lnkDetails_2.TabIndex = 1
        Me.lnkDetails_2.TabStop = true
        Me.lnkDetails_2.Text = "Details"
        '
        'lblInfo_2
        '
        Me.lblInfo_2.BackColor = System.Drawing.Color.FloralWhite
        Me.lblInfo_2.Location = New System.Drawing.Point(36, 10)
        Me.lblInfo_2.Name = "lblInfo_2"
        Me.lblInfo_2.Size = New System.Drawing.Size(568, 23)
        Me.lblInfo_2.TabIndex = 0
        Me.lblInfo_2.Text = "Label1"
        Me.lblInfo_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlInfo
        '
        Me.pnlInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnlInfo.BackColor = System.Drawing.Color.FloralWhite
        Me.pnlInfo.Controls.Add(Me.lblInfo)
        Me.pnlInfo.Location = New System.Drawing.Point(3, 150)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(671, 43)
        Me.pnlInfo.TabIndex = 3
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.FloralWhite
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(3, 10)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(646, 23)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "Label1"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Location = New System.Drawing.Point(663, 343)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(79, 32)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = true
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmNavigation})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(762, 24)
        Me.mnuMain.TabIndex = 256
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(37, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(128, 22)
        Me.tsmClose.Text = "Close"
        Me.tsmClose.ToolTipText = "Close this Form"
        '
        'tsmNavigation
        '
        Me.tsmNavigation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrint})
        Me.tsmNavigation.Name = "tsmNavigation"
        Me.tsmNavigation.Size = New System.Drawing.Size(61, 20)
        Me.tsmNavigation.Text = "&Options"
        '
        'tsmPrint
        '
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrint.Size = New System.Drawing.Size(152, 22)
        Me.tsmPrint.Text = "Print.."
        Me.tsmPrint.ToolTipText = "Print this Form"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbClose, Me.ToolStripSeparator1, Me.tsbPrintForm})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(762, 31)
        Me.ToolStrip1.TabIndex = 257
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbClose
        '
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"),System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(28, 28)
        Me.tsbClose.Text = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbPrintForm
        '
        Me.tsbPrintForm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintForm.Image = CType(resources.GetObject("tsbPrintForm.Image"),System.Drawing.Image)
        Me.tsbPrintForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintForm.Name = "tsbPrintForm"
        Me.tsbPrintForm.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintForm.Text = "Print this Form"
        '
        'dlgImportErrors
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FloralWhite
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(762, 387)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "dlgImportErrors"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Grid Import Manager"
        Me.GroupBox1.ResumeLayout(false)
        Me.flpInfo.ResumeLayout(false)
        Me.pnlInfo_0.ResumeLayout(false)
        Me.pnlInfo_0.PerformLayout
        CType(Me.picStatus_0,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlInfo_1.ResumeLayout(false)
        Me.pnlInfo_1.PerformLayout
        CType(Me.picStatus_1,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlInfo_2.ResumeLayout(false)
        Me.pnlInfo_2.PerformLayout
        CType(Me.picStatus_2,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlInfo.ResumeLayout(false)
        Me.mnuMain.ResumeLayout(false)
        Me.mnuMain.PerformLayout
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents flpInfo As FlowLayoutPanel
    Friend WithEvents pnlInfo_0 As Panel
    Friend WithEvents lnkDetails_0 As LinkLabel
    Friend WithEvents lblInfo_0 As Label
    Friend WithEvents pnlInfo_1 As Panel
    Friend WithEvents lnkDetails_1 As LinkLabel
    Friend WithEvents lblInfo_1 As Label
    Friend WithEvents pnlInfo_2 As Panel
    Friend WithEvents lnkDetails_2 As LinkLabel
    Friend WithEvents lblInfo_2 As Label
    Friend WithEvents pnlInfo As Panel
    Friend WithEvents lblInfo As Label
    Friend WithEvents btnOK As Button
    Friend WithEvents picStatus_0 As PictureBox
    Friend WithEvents picStatus_1 As PictureBox
    Friend WithEvents picStatus_2 As PictureBox
    Friend WithEvents mnuMain As MenuStrip
    Friend WithEvents tsmFile As ToolStripMenuItem
    Friend WithEvents tsmClose As ToolStripMenuItem
    Friend WithEvents tsmNavigation As ToolStripMenuItem
    Friend WithEvents tsmPrint As ToolStripMenuItem
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsbClose As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsbPrintForm As ToolStripButton
End Class
