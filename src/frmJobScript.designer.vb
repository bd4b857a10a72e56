<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJobScript
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJobScript))
    Me.tsMain = New System.Windows.Forms.ToolStrip()
    Me.tsbClose = New System.Windows.Forms.ToolStripButton()
    Me.tsbPrintForm = New System.Windows.Forms.ToolStripButton()
    Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
    Me.tsMain.SuspendLayout()
    Me.SuspendLayout()
    '
    'tsMain
    '
    Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbClose, Me.tsbPrintForm})
    Me.tsMain.Location = New System.Drawing.Point(0, 0)
    Me.tsMain.Name = "tsMain"
    Me.tsMain.Size = New System.Drawing.Size(631, 25)
    Me.tsMain.TabIndex = 2
    Me.tsMain.Text = "ToolStrip1"
    '
    'tsbClose
    '
    Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
    Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbClose.Name = "tsbClose"
    Me.tsbClose.Size = New System.Drawing.Size(23, 22)
    Me.tsbClose.Text = "Close"
    Me.tsbClose.ToolTipText = "Close [F12]"
    '
    'tsbPrintForm
    '
    Me.tsbPrintForm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbPrintForm.Image = CType(resources.GetObject("tsbPrintForm.Image"), System.Drawing.Image)
    Me.tsbPrintForm.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbPrintForm.Name = "tsbPrintForm"
    Me.tsbPrintForm.Size = New System.Drawing.Size(23, 22)
    Me.tsbPrintForm.Text = "Print Form"
    Me.tsbPrintForm.ToolTipText = "Print Form [F11]"
    '
    'RichTextBox1
    '
    Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.RichTextBox1.Location = New System.Drawing.Point(0, 25)
    Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(0)
    Me.RichTextBox1.Name = "RichTextBox1"
    Me.RichTextBox1.Size = New System.Drawing.Size(631, 507)
    Me.RichTextBox1.TabIndex = 3
    Me.RichTextBox1.Text = ""
    '
    'frmJobScript
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(631, 532)
    Me.Controls.Add(Me.RichTextBox1)
    Me.Controls.Add(Me.tsMain)
    Me.KeyPreview = True
    Me.MinimumSize = New System.Drawing.Size(500, 200)
    Me.Name = "frmJobScript"
    Me.Text = "Job Script"
    Me.tsMain.ResumeLayout(False)
    Me.tsMain.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
  Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbPrintForm As System.Windows.Forms.ToolStripButton
  Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
End Class
