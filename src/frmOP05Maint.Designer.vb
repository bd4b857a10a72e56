<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOP05Maint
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkProrate As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnore As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockData As System.Windows.Forms.CheckBox
    Friend WithEvents ucEmpType As ucEmpTypes
    Friend WithEvents ucBargainingUnit As ucBargainingUnit
    Friend WithEvents qcmbRangeType5 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qtxtClassFrom5 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcmbRangeType6 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qtxtClassFrom6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtClassTo6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtClassTo5 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcmbRangeType3 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qtxtClassFrom3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcmbRangeType4 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qtxtClassFrom4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtClassTo4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtClassTo3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcmbRangeType2 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qcmbRangeType1 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qtxtClassFrom1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtClassFrom2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtClassTo2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtClassTo1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents ucRepCode As ucReportCodes
    Friend WithEvents txtFTELow1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkUseActual5 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTE5 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTEHigh5 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTELow5 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents chkUseActual4 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTE4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTEHigh4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTELow4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents chkUseActual3 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTE3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTEHigh3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTELow3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents chkUseActual2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTE2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTEHigh2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTELow2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents chkUseActual1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTE1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTEHigh1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtProrateBase As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtEEPays As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents chkUseFlag8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseFlag7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseFlag6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseFlag5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseFlag4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseFlag3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseFlag2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseFlag1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseActual8 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTE8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTEHigh8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTELow8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents chkUseActual7 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTE7 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTEHigh7 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTELow7 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents chkUseActual6 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTE6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTEHigh6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFTELow6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtTableID As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveAndReturn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClearScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSaveAndReturn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClearScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpAuditInfo As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblAuditTime As System.Windows.Forms.Label
    Friend WithEvents lblAuditDate As System.Windows.Forms.Label
    Friend WithEvents lblAuditID As System.Windows.Forms.Label
End Class
