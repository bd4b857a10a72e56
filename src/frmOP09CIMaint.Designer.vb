<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOP09CIMaint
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
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveAndReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSaveAndReturn = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkPrint = New System.Windows.Forms.CheckBox()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtFirstName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtMiddleName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtLastName = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtSuffix = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtSSN = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtDOB = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkAll12 = New System.Windows.Forms.CheckBox()
        Me.chkJan = New System.Windows.Forms.CheckBox()
        Me.chkFeb = New System.Windows.Forms.CheckBox()
        Me.chkMar = New System.Windows.Forms.CheckBox()
        Me.chkApr = New System.Windows.Forms.CheckBox()
        Me.chkMay = New System.Windows.Forms.CheckBox()
        Me.chkJun = New System.Windows.Forms.CheckBox()
        Me.chkJul = New System.Windows.Forms.CheckBox()
        Me.chkAug = New System.Windows.Forms.CheckBox()
        Me.chkSep = New System.Windows.Forms.CheckBox()
        Me.chkOct = New System.Windows.Forms.CheckBox()
        Me.chkNov = New System.Windows.Forms.CheckBox()
        Me.chkDec = New System.Windows.Forms.CheckBox()
        Me.msMain.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(584, 24)
        Me.msMain.TabIndex = 0
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmExit})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Text = "&File"
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmExit.Text = "C&lose"
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSaveAndReturn})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Text = "&Options"
        Me.tsmSaveAndReturn.Name = "tsmSaveAndReturn"
        Me.tsmSaveAndReturn.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.tsmSaveAndReturn.Text = "Save and Return"
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbExit, Me.ToolStripSeparator1, Me.tsbSaveAndReturn})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(584, 31)
        Me.tsMain.TabIndex = 1
        Me.tsbExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.ToolTipText = "Close this form [F12]"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.tsbSaveAndReturn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveAndReturn.Name = "tsbSaveAndReturn"
        Me.tsbSaveAndReturn.ToolTipText = "Save and Return [F2]"
        '
        'GroupBox1: the covered individual
        '
        Me.GroupBox1.Controls.Add(Me.chkPrint)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel1)
        Me.GroupBox1.Controls.Add(Me.txtFirstName)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel2)
        Me.GroupBox1.Controls.Add(Me.txtMiddleName)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel3)
        Me.GroupBox1.Controls.Add(Me.txtLastName)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel4)
        Me.GroupBox1.Controls.Add(Me.txtSuffix)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel5)
        Me.GroupBox1.Controls.Add(Me.txtSSN)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel6)
        Me.GroupBox1.Controls.Add(Me.txtDOB)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 135)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Covered Individual"
        Me.chkPrint.AutoSize = True
        Me.chkPrint.Location = New System.Drawing.Point(15, 20)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.TabIndex = 0
        Me.chkPrint.Text = "Print on the 1095-C"
        Me.chkPrint.UseVisualStyleBackColor = True
        SetField(Me.TeltanorLabel1, "First Name", Me.txtFirstName, 15, 45, 160, 36, 1)
        SetField(Me.TeltanorLabel2, "Middle Name", Me.txtMiddleName, 190, 45, 160, 36, 2)
        SetField(Me.TeltanorLabel3, "Last Name", Me.txtLastName, 365, 45, 180, 36, 3)
        SetField(Me.TeltanorLabel4, "Suffix", Me.txtSuffix, 15, 88, 80, 20, 4)
        SetField(Me.TeltanorLabel5, "SSN", Me.txtSSN, 110, 88, 100, 11, 5)
        SetField(Me.TeltanorLabel6, "Date of Birth (MM/DD/YYYY)", Me.txtDOB, 225, 88, 100, 10, 6)
        '
        'GroupBox2: months of coverage
        '
        Me.GroupBox2.Controls.Add(Me.chkAll12)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 200)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(560, 80)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Months Covered"
        Me.chkAll12.AutoSize = True
        Me.chkAll12.Location = New System.Drawing.Point(15, 20)
        Me.chkAll12.Name = "chkAll12"
        Me.chkAll12.TabIndex = 0
        Me.chkAll12.Text = "All 12 Months"
        Me.chkAll12.UseVisualStyleBackColor = True
        Dim months() As System.Windows.Forms.CheckBox = {Me.chkJan, Me.chkFeb, Me.chkMar, Me.chkApr, Me.chkMay, Me.chkJun, Me.chkJul, Me.chkAug, Me.chkSep, Me.chkOct, Me.chkNov, Me.chkDec}
        For i As Integer = 0 To 11
            months(i).AutoSize = True
            months(i).Location = New System.Drawing.Point(15 + 45 * i, 48)
            months(i).Name = "chk" & System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat.AbbreviatedMonthNames(i)
            months(i).TabIndex = i + 1
            months(i).Text = System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat.AbbreviatedMonthNames(i)
            months(i).UseVisualStyleBackColor = True
            Me.GroupBox2.Controls.Add(months(i))
        Next
        '
        'frmOP09CIMaint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 292)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.msMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.msMain
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOP09CIMaint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Covered Individual"
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' A label at (x, y) with its text box under it.
    ''' </summary>
    Private Sub SetField(lbl As TELTANORSystem.GUI.Controls.TELTANORLabel, caption As String, txt As TELTANORSystem.GUI.Controls.TELTANORTextBox,
                         x As Integer, y As Integer, width As Integer, maxLength As Integer, tabIndex As Integer)
        lbl.AutoSize = True
        lbl.Location = New System.Drawing.Point(x, y)
        lbl.Text = caption
        txt.Location = New System.Drawing.Point(x, y + 14)
        txt.MaxLength = maxLength
        txt.Size = New System.Drawing.Size(width, 21)
        txt.TabIndex = tabIndex
    End Sub

    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveAndReturn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSaveAndReturn As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrint As System.Windows.Forms.CheckBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFirstName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtMiddleName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtLastName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtSuffix As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtSSN As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtDOB As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAll12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJan As System.Windows.Forms.CheckBox
    Friend WithEvents chkFeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkMar As System.Windows.Forms.CheckBox
    Friend WithEvents chkApr As System.Windows.Forms.CheckBox
    Friend WithEvents chkMay As System.Windows.Forms.CheckBox
    Friend WithEvents chkJun As System.Windows.Forms.CheckBox
    Friend WithEvents chkJul As System.Windows.Forms.CheckBox
    Friend WithEvents chkAug As System.Windows.Forms.CheckBox
    Friend WithEvents chkSep As System.Windows.Forms.CheckBox
    Friend WithEvents chkOct As System.Windows.Forms.CheckBox
    Friend WithEvents chkNov As System.Windows.Forms.CheckBox
    Friend WithEvents chkDec As System.Windows.Forms.CheckBox
End Class
