<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Me.imgTree = New System.Windows.Forms.ImageList(Me.components)
        Me.imgOther = New System.Windows.Forms.ImageList(Me.components)
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsHotKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecentJobs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEmployeeWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNonEmployeeWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCloseOtherWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.scMain = New System.Windows.Forms.SplitContainer()
        Me.treeMain = New System.Windows.Forms.TreeView()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.cboDistrict = New System.Windows.Forms.ComboBox()
        Me.lblDistrict = New System.Windows.Forms.Label()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.ssMain = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.msMain.SuspendLayout()
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.Panel2.SuspendLayout()
        Me.scMain.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgTree
        '
        Me.imgTree.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgTree.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgTree.TransparentColor = System.Drawing.Color.Transparent
        '
        'imgOther
        '
        Me.imgOther.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgOther.ImageSize = New System.Drawing.Size(24, 24)
        Me.imgOther.TransparentColor = System.Drawing.Color.Transparent
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTools, Me.mnuWindow, Me.mnuHelp})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(1041, 24)
        Me.msMain.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpen, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Text = "&Open Selected Module"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsHotKey, Me.mnuRecentJobs})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Text = "&Tools"
        '
        'mnuToolsHotKey
        '
        Me.mnuToolsHotKey.Name = "mnuToolsHotKey"
        Me.mnuToolsHotKey.Text = "Assign &Hot Key to Selected Module..."
        '
        'mnuRecentJobs
        '
        Me.mnuRecentJobs.Name = "mnuRecentJobs"
        Me.mnuRecentJobs.Text = "Recently Submitted Jobs [Empty]"
        '
        'mnuToolsPreferences, mnuToolsXMLParser: the preference dialogs and the IRS error-file review
        '
        Me.mnuToolsPreferences = New System.Windows.Forms.ToolStripMenuItem("&Preferences")
        Me.mnuPrefTreeColors = New System.Windows.Forms.ToolStripMenuItem("Main &Tree Colors...")
        Me.mnuPrefGridSettings = New System.Windows.Forms.ToolStripMenuItem("Search &Grid Settings...")
        Me.mnuPrefRecentlyViewed = New System.Windows.Forms.ToolStripMenuItem("&Recently Viewed Employees...")
        Me.mnuToolsXMLParser = New System.Windows.Forms.ToolStripMenuItem("Review IRS Transmission &Errors...")
        Me.mnuToolsPreferences.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrefTreeColors, Me.mnuPrefGridSettings, Me.mnuPrefRecentlyViewed})
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsPreferences, Me.mnuToolsXMLParser})
        '
        'mnuWindow
        '
        Me.mnuWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEmployeeWindows, Me.mnuNonEmployeeWindows})
        Me.mnuWindow.Name = "mnuWindow"
        Me.mnuWindow.Text = "&Window"
        '
        'mnuEmployeeWindows
        '
        Me.mnuEmployeeWindows.Name = "mnuEmployeeWindows"
        Me.mnuEmployeeWindows.Text = "Employees"
        Me.mnuEmployeeWindows.Visible = False
        '
        'mnuNonEmployeeWindows
        '
        Me.mnuNonEmployeeWindows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCloseOtherWindows})
        Me.mnuNonEmployeeWindows.Name = "mnuNonEmployeeWindows"
        Me.mnuNonEmployeeWindows.Text = "Other Windows"
        Me.mnuNonEmployeeWindows.Visible = False
        '
        'mnuCloseOtherWindows
        '
        Me.mnuCloseOtherWindows.Name = "mnuCloseOtherWindows"
        Me.mnuCloseOtherWindows.Text = "Close All Other Windows"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Text = "&About"
        '
        'scMain
        '
        Me.scMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scMain.Location = New System.Drawing.Point(0, 24)
        Me.scMain.Name = "scMain"
        '
        'scMain.Panel1
        '
        Me.scMain.Panel1.Controls.Add(Me.treeMain)
        '
        'scMain.Panel2
        '
        Me.scMain.Panel2.Controls.Add(Me.pnlTop)
        Me.scMain.Size = New System.Drawing.Size(1041, 630)
        Me.scMain.SplitterDistance = 319
        Me.scMain.TabIndex = 1
        '
        'treeMain
        '
        Me.treeMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeMain.HideSelection = False
        Me.treeMain.ImageList = Me.imgTree
        Me.treeMain.Location = New System.Drawing.Point(0, 0)
        Me.treeMain.Name = "treeMain"
        Me.treeMain.Size = New System.Drawing.Size(319, 630)
        Me.treeMain.TabIndex = 0
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblEmployee)
        Me.pnlTop.Controls.Add(Me.cboDistrict)
        Me.pnlTop.Controls.Add(Me.lblDistrict)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(718, 60)
        Me.pnlTop.TabIndex = 0
        '
        'lblDistrict
        '
        Me.lblDistrict.AutoSize = True
        Me.lblDistrict.Location = New System.Drawing.Point(8, 11)
        Me.lblDistrict.Name = "lblDistrict"
        Me.lblDistrict.Text = "District:"
        '
        'cboDistrict
        '
        Me.cboDistrict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDistrict.Location = New System.Drawing.Point(64, 8)
        Me.cboDistrict.Name = "cboDistrict"
        Me.cboDistrict.Size = New System.Drawing.Size(260, 21)
        Me.cboDistrict.TabIndex = 1
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Location = New System.Drawing.Point(8, 38)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Text = "Employee: (none selected)"
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus, Me.tsslUser})
        Me.ssMain.Location = New System.Drawing.Point(0, 654)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(1041, 22)
        Me.ssMain.TabIndex = 2
        '
        'tsslStatus
        '
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Spring = True
        Me.tsslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslUser
        '
        Me.tsslUser.Name = "tsslUser"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1041, 676)
        Me.Controls.Add(Me.scMain)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.msMain)
        Me.MainMenuStrip = Me.msMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ACA Management"
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.scMain.Panel1.ResumeLayout(False)
        Me.scMain.Panel2.ResumeLayout(False)
        CType(Me.scMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scMain.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents imgTree As System.Windows.Forms.ImageList
    Friend WithEvents imgOther As System.Windows.Forms.ImageList
    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsHotKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentJobs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsPreferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrefTreeColors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrefGridSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrefRecentlyViewed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsXMLParser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEmployeeWindows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNonEmployeeWindows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCloseOtherWindows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scMain As System.Windows.Forms.SplitContainer
    Friend WithEvents treeMain As System.Windows.Forms.TreeView
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblDistrict As System.Windows.Forms.Label
    Friend WithEvents cboDistrict As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslUser As System.Windows.Forms.ToolStripStatusLabel
End Class
