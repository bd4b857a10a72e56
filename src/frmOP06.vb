' Declares the controls and private state of a Windows Forms data-entry form. It holds toolbar and
' menu commands for saving, deleting, printing the screen and exiting, plus a status strip, and
' grouped text boxes, combo boxes, check boxes, labels and buttons for name, address, signer and
' default-selection fields. Every control field is Friend WithEvents, so any handler declared with
' a Handles clause on one is attached automatically when that field is assigned. Dispose releases
' the designer's component container before handing off to the base form. The private fields at
' the end hold the edited record, a status strip manager and the form's current mode for the rest
' of the class to share.
Imports TELTANORSystem
Imports TELTANORSystem.GUI
Imports TELTANORSystem.Utilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOP06
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base form's cleanup run even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, where other managed
            ' objects must not be touched. Components stays Nothing if the designer never needed a
            ' container, so the Nothing check avoids a null reference.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form releases its window handle and child controls here, so this call must
            ' run on every path.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Most commands appear twice, as a menu item (tsm prefix) and as a toolbar button (tsb prefix)
    ''' with a matching name, for example tsmSaveAndReturn and tsbSaveAndReturn.
    ''' </summary>
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSaveAndReturn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveAndStay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSaveAndStay As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveAndReturn As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Both labels sit inside ssStatus at the bottom of the form.
    ''' </summary>
    Friend WithEvents tslAudit As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ssStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents tsbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel9 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtPlanStart As GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel8 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtACAEIN As GUI.Controls.TELTANORTextBox
    Friend WithEvents cboState As GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel1 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtAddres2 As GUI.Controls.TELTANORTextBox
    Friend WithEvents txtZIP As GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel10 As GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel11 As GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel12 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtCity As GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel13 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtAddres1 As GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel5 As GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel4 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtSuffix As GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel3 As GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel2 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtMiddleName As GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFirstName As GUI.Controls.TELTANORTextBox
    Friend WithEvents txtLastName As GUI.Controls.TELTANORTextBox
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsmShowStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel22 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtTitle As GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel6 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtName As GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel7 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtPin As GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel14 As GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' The signature date uses the library's date picker control rather than a plain text box.
    ''' </summary>
    Friend WithEvents dtpSigDate As GUI.Controls.TELTANORDateTimePicker2
    Friend WithEvents TeltanorLabel15 As GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' The phone field is a standard MaskedTextBox, not the library's text box, so any input mask
    ''' and formatting come from the framework control.
    ''' </summary>
    Friend WithEvents mskPhone As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TeltanorLabel16 As GUI.Controls.TELTANORLabel
    Friend WithEvents txtPhoneExt As GUI.Controls.TELTANORTextBox
    Friend WithEvents cboPlanDefault As GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel17 As GUI.Controls.TELTANORLabel
    Friend WithEvents cboPrintForm As GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel18 As GUI.Controls.TELTANORLabel
    Friend WithEvents cboLockLevel As GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel19 As GUI.Controls.TELTANORLabel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkQualOffMethod As System.Windows.Forms.CheckBox
    Friend WithEvents chkQulfOffMethodTR As System.Windows.Forms.CheckBox
    Friend WithEvents chkSection4980H As System.Windows.Forms.CheckBox
    Friend WithEvents chk98Percent As System.Windows.Forms.CheckBox
    Friend WithEvents btnAllDistricts As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPolicyDefault As GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel31 As GUI.Controls.TELTANORLabel
    Friend WithEvents cboPolicyType As GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel30 As GUI.Controls.TELTANORLabel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These labels and the two edit buttons after them are grouped by the 1094C and 1094B prefixes
    ''' in their names.
    ''' </summary>
    Friend WithEvents lblLast1094C As GUI.Controls.TELTANORLabel
    Friend WithEvents lblAuth1094C As GUI.Controls.TELTANORLabel
    Friend WithEvents lblLast1094B As GUI.Controls.TELTANORLabel
    Friend WithEvents lbl1094COption As GUI.Controls.TELTANORLabel
    Friend WithEvents lbl1094BOption As GUI.Controls.TELTANORLabel
    Friend WithEvents btn1094CXLMEdit As Button
    Friend WithEvents btn1094BXLMEdit As Button

    ''' <summary>
    ''' Holds the record the form works on. It is Nothing until code assigns it, so any member read
    ''' before that assignment fails.
    ''' </summary>
    Private currInfo As GlobalServerCalls.The1095ALEData
    ''' <summary>
    ''' Shared manager for the status strip. It is a plain field, not WithEvents, so no Handles
    ''' clause can bind to its events.
    ''' </summary>
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
    ''' <summary>
    ''' Current form mode. Until it is assigned, it holds the enumeration's default (zero) value.
    ''' </summary>
    Private _MyMode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE

    ''' <summary>
    ''' Not declared WithEvents, so Handles clauses cannot reference this text box. Any handler for
    ''' it would have to be attached with AddHandler.
    ''' </summary>
    Private dtpSigDateMaskedTB As GUI.Controls.TELTANORTextBox

End Class
