Imports TELTANORSystem.Infrastructure
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Integrations.PlanMaker
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.CompilerServices
Imports TELTANORSystem.TELTANORNetDatabases
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOP09
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning another control to a field
    ''' moves its handlers to the new control, and setting a field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators only draw a dividing line between neighbouring menu or toolbar items. Like every
    ''' control here they are declared Friend, so any code in the same assembly can reach them, not
    ''' just this form.
    ''' </summary>
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The menu items carry the same suffixes as the toolbar buttons further down, such as
    ''' SaveAndReturn, SaveAndStay, PrintScreen, First, Previous, Next, Last, Exit, GridOutput and
    ''' Delete. A change to one action's text, shortcut or enabled state should be checked on both
    ''' members of the pair.
    ''' </summary>
    Friend WithEvents tsmSaveAndReturn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveAndStay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' msMain is the form's MenuStrip. tsmFile, tsmOptions and the other menu items are separate
    ''' fields, so the designer's setup code alone decides which menu each item ends up in.
    ''' </summary>
    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbLast As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' tsMain is the ToolStrip. Its tsb buttons are typed as ToolStripButton, while the menu
    ''' entries are ToolStripMenuItem, so the two kinds share no control type even when they act
    ''' alike.
    ''' </summary>
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSaveAndReturn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveAndStay As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNext As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' grp1 groups the name fields: last, first and middle name plus suffix. Most inputs on the
    ''' form use the TELTANORTextBox, TELTANORLabel, TELTANORComboBox and TELTANORCheckBox types
    ''' from TELTANORSystem.GUI.Controls rather than the stock Windows Forms controls.
    ''' </summary>
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtSuffix As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtMiddleName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtFirstName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtLastName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    ''' <summary>
    ''' ssStatus holds two label panels, tslStatus and tslAudit. The _SSManager field below is typed
    ''' as a TELTANORStatusStripManager, which is the type the form keeps for status strip work.
    ''' </summary>
    Friend WithEvents ssStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslAudit As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' grdMain is the monthly grid whose column positions are fixed by the CMonth to CMonthZip
    ''' constants. It is a TELTANORGridNET rather than a DataGridView, so its indexing follows that
    ''' control's own rules.
    ''' </summary>
    Friend WithEvents grdMain As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents TeltanorLabel9 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtPlanStart As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel8 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtACASSN As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents cboState As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' The FA postal code and province boxes sit beside txtZIP and cboState. The form therefore has
    ''' two parallel sets of address fields.
    ''' </summary>
    Friend WithEvents txtFAPostalCode As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel7 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFAProvince As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' Keep the spelling Addres as it stands in txtAddres2 and txtAddres1. Renaming a WithEvents
    ''' field also means renaming every Handles clause and every designer reference to it, or the
    ''' build breaks.
    ''' </summary>
    Friend WithEvents txtAddres2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtZIP As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel10 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel11 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel12 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtCity As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel13 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtAddres1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel14 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents tsbGridOutput As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmGridOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCI As System.Windows.Forms.Button
    ''' <summary>
    ''' The three flag combo boxes, cboFormFlag, cboNameFlag and cboAddressFlag, are separate fields
    ''' with no shared array. Code that treats them alike has to name each one.
    ''' </summary>
    Friend WithEvents cboFormFlag As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents cboNameFlag As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel15 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cboAddressFlag As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel16 As TELTANORSystem.GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' chkOverrideSSN and chkHoldFlag are TELTANORCheckBox controls. The form itself gives them no
    ''' meaning; whatever they do is decided by the code that reads their state.
    ''' </summary>
    Friend WithEvents chkOverrideSSN As TELTANORSystem.GUI.Controls.TELTANORCheckBox
    Friend WithEvents btnReprint As System.Windows.Forms.Button
    Friend WithEvents TeltanorLabel17 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtPrintStatus As TELTANORSystem.GUI.Controls.TELTANORTextBox
    ''' <summary>
    ''' GroupBox2 holds four numbered sets of a form ID, a date and a flag text box, suffixed 1 to
    ''' 4. The sets are plain fields, not a collection, so adding a fifth set means adding three
    ''' more fields and their labels.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel27 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFormID4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel28 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtDate4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel29 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFlag4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel24 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFormID3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel25 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtDate3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel26 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFlag3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel21 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFormID2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel22 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtDate2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel23 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFlag2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel20 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFormID1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel19 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtDate1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel18 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFlag1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents cboPolicyType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel30 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents chkHoldFlag As TELTANORSystem.GUI.Controls.TELTANORCheckBox
    Friend WithEvents cboCountry As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel31 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtCountryName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel32 As TELTANORSystem.GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' GroupBox3 holds the record ID, the two receipt IDs and the sub number. txtIRSTransStatus and
    ''' txtPrintStatus are separate text boxes from these.
    ''' </summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRecordID As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel36 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtReceiptID2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtReceiptID1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents txtSubNum As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel33 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel34 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel35 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel37 As TELTANORSystem.GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' btnXLMEdit, btnCI and btnReprint are stock Windows Forms buttons, unlike the TELTANOR input
    ''' controls around them.
    ''' </summary>
    Friend WithEvents btnXLMEdit As System.Windows.Forms.Button
    Friend WithEvents txtIRSTransStatus As TELTANORSystem.GUI.Controls.TELTANORTextBox

    ' PUBLIC VARIABLES
    ' PRIVATE VARIABLES
    Private _CurrentEmployee As Employee.EMP_DATA

    ''' <summary>
    ''' currInfo is typed as GlobalServerCalls.The1095CData. It has no initializer, so it holds its
    ''' type's default value until code assigns it.
    ''' </summary>
    Private currInfo As GlobalServerCalls.The1095CData
    ''' <summary>
    ''' The full namespace is written out even though TELTANORSystem.TELTANORNetBase is imported at
    ''' the top of the file, so the short type name would also resolve.
    ''' </summary>
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
    ''' <summary>
    ''' _MyMode holds the default value of DATA_FORM_MODE until code sets it. Any check of the mode
    ''' before that point sees the default, not a chosen mode.
    ''' </summary>
    Private _MyMode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE

    ''' <summary>
    ''' These are the positions of the monthly grid's columns, numbered 0 to 8 with no gaps, with
    ''' the month first and the month ZIP last. If the grid's columns are added in a different
    ''' order, any code that reads a cell by one of these numbers gets the wrong column. Inserting a
    ''' new position also means renumbering every constant after it.
    ''' </summary>
    Private Const CMonth As Integer = 0
    ''' <summary>
    ''' The offer-of-coverage and safe-harbor columns come right after the month. For example,
    ''' COfferOfCoverage = 1 refers to the second column shown in the grid.
    ''' </summary>
    Private Const COfferOfCoverage As Integer = 1
    Private Const CSafeHarbor As Integer = 2
    ''' <summary>
    ''' CAmount = 3 is the fourth column. The two benefit-table columns follow at positions 4 and 5,
    ''' with the FTE variant second.
    ''' </summary>
    Private Const CAmount As Integer = 3
    Private Const CBenefitTable As Integer = 4
    Private Const CBenefitTableFTE As Integer = 5
    ''' <summary>
    ''' Positions 6 and 7 hold the MVC flag and the month flag. They sit between the benefit-table
    ''' columns and the month ZIP column.
    ''' </summary>
    Private Const CMVCFlag As Integer = 6
    Private Const CMonthFlag As Integer = 7
    ''' <summary>
    ''' CMonthZip = 8 is the highest position. Reading that column needs a grid with at least nine
    ''' columns, counted from index 0 through 8.
    ''' </summary>
    Private Const CMonthZip As Integer = 8

    ''' <summary>
    ''' Being Shared, this one flag is common to every open instance of frmOP09, so setting it on
    ''' one form changes it for all of them. It keeps its value until something resets it or the
    ''' application ends.
    ''' </summary>
    Public Shared SupressFAAddressWarning As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed and its window handle released,
        ' even if disposing the component container throws.
        Try
            ' The disposing flag is False when this is reached from the finalizer, and managed
            ' objects must not be touched then. The components field stays Nothing when the
            ' designer created no components that need disposing.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container disposes the components it holds. This is why the
                ' designer adds components to it instead of keeping each one in its own field.
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed on, so the base class follows the same split
            ' between managed clean-up and finalizer clean-up as this override.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
