' Declares the fields behind an employee search form and wires its controls for event handling,
' with no methods in this part of the class. Most search criteria come as Start/End date picker
' pairs inside group boxes, From/To masked text box pairs, and combo or text boxes. Each menu item
' is matched by a toolbar button with the same suffix, and a toolbar combo lists saved searches.
' Form state sits in private fields: a current search spec, two change flags, district strings and
' arrays, and saved-search names and specs in separate arrays. Several fields are Shared, so every
' instance of the form reads and writes the same values. The form meets IDataForm by declaring its
' three events.
Option Strict On
Option Explicit On

Imports FenvaZo.Employee
Imports TELTANORSystem.DataManagement
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Utilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEmployeeAdvancedSearch
    Inherits Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

    ''' <summary>
    ''' Any component added to this container is disposed along with it, so components placed here
    ''' need no separate cleanup.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses attach handlers to this field. Assigning a different control
    ''' to the field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents dtpEvaluationDueDateStart As TELTANORDateTimePicker
    Friend WithEvents dtpEvaluationDueDateEnd As TELTANORDateTimePicker
    Friend WithEvents TeltanorLabel31 As TELTANORLabel
    Friend WithEvents TeltanorLabel32 As TELTANORLabel
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents dtpFingerprintDateStart As TELTANORDateTimePicker
    Friend WithEvents dtpFingerprintDateEnd As TELTANORDateTimePicker
    Friend WithEvents TeltanorLabel33 As TELTANORLabel
    Friend WithEvents TeltanorLabel34 As TELTANORLabel
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents TeltanorLabel35 As TELTANORLabel
    Friend WithEvents TeltanorLabel36 As TELTANORLabel
    Friend WithEvents dtpTBExpirationDateStart As TELTANORDateTimePicker
    Friend WithEvents dtpTBExpirationDateEnd As TELTANORDateTimePicker
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents dtpMiscDateStart As TELTANORDateTimePicker
    Friend WithEvents dtpMiscDateEnd As TELTANORDateTimePicker
    Friend WithEvents TeltanorLabel39 As TELTANORLabel
    Friend WithEvents TeltanorLabel40 As TELTANORLabel
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents dtpPSeniorityDateStart As TELTANORDateTimePicker
    Friend WithEvents dtpPSeniorityDateEnd As TELTANORDateTimePicker
    Friend WithEvents TeltanorLabel41 As TELTANORLabel
    Friend WithEvents TeltanorLabel42 As TELTANORLabel
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents TeltanorLabel43 As TELTANORLabel
    Friend WithEvents TeltanorLabel44 As TELTANORLabel
    Friend WithEvents dtpSeniorityDateStart As TELTANORDateTimePicker
    Friend WithEvents dtpSeniorityDateEnd As TELTANORDateTimePicker
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents TeltanorLabel37 As TELTANORLabel
    Friend WithEvents TeltanorLabel38 As TELTANORLabel
    Friend WithEvents dtpBirthDateStart As TELTANORDateTimePicker
    Friend WithEvents dtpBirthDateEnd As TELTANORDateTimePicker
    Friend WithEvents TeltanorLabel45 As TELTANORLabel
    Friend WithEvents TeltanorLabel46 As TELTANORLabel
    Friend WithEvents grp13 As GroupBox
    Friend WithEvents TeltanorLabel47 As TELTANORLabel
    Friend WithEvents TeltanorLabel48 As TELTANORLabel
    Friend WithEvents TeltanorLabel49 As TELTANORLabel
    Friend WithEvents TeltanorLabel50 As TELTANORLabel
    Friend WithEvents dtpLongBaseDateStart As TELTANORDateTimePicker
    Friend WithEvents dtpLongBaseDateEnd As TELTANORDateTimePicker
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents TeltanorLabel51 As TELTANORLabel
    Friend WithEvents TeltanorLabel52 As TELTANORLabel
    Friend WithEvents TeltanorLabel53 As TELTANORLabel
    Friend WithEvents TeltanorLabel54 As TELTANORLabel
    Friend WithEvents dtpAnnBaseDateStart As TELTANORDateTimePicker
    Friend WithEvents dtpAnnBaseDateEnd As TELTANORDateTimePicker
    Friend WithEvents cmbBankTransactionType As TELTANORComboBox
    Friend WithEvents TeltanorLabel55 As TELTANORLabel
    Friend WithEvents cmbRetirementSystem As TELTANORComboBox
    Friend WithEvents TeltanorLabel56 As TELTANORLabel
    Friend WithEvents cmbControlGroup As TELTANORComboBox
    Friend WithEvents TeltanorLabel57 As TELTANORLabel
    Friend WithEvents cmbPayCode As TELTANORComboBox
    Friend WithEvents TeltanorLabel58 As TELTANORLabel
    Friend WithEvents cmbPayLocation As TELTANORComboBox
    Friend WithEvents TeltanorLabel59 As TELTANORLabel
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents TeltanorLabel63 As TELTANORLabel
    Friend WithEvents TeltanorLabel62 As TELTANORLabel
    Friend WithEvents TeltanorLabel61 As TELTANORLabel
    Friend WithEvents TeltanorLabel60 As TELTANORLabel
    Friend WithEvents TeltanorLabel64 As TELTANORLabel
    Friend WithEvents cmbFederalExempt As TELTANORComboBox
    Friend WithEvents txtFederalStatus As TELTANORTextBox
    Friend WithEvents TeltanorLabel71 As TELTANORLabel
    Friend WithEvents cmbLocalExempt As TELTANORComboBox
    Friend WithEvents txtLocalStatus As TELTANORTextBox
    Friend WithEvents TeltanorLabel72 As TELTANORLabel
    Friend WithEvents TeltanorLabel69 As TELTANORLabel
    Friend WithEvents cmbCityExempt As TELTANORComboBox
    Friend WithEvents txtCityStatus As TELTANORTextBox
    Friend WithEvents TeltanorLabel70 As TELTANORLabel
    Friend WithEvents TeltanorLabel67 As TELTANORLabel
    Friend WithEvents cmbCountyExempt As TELTANORComboBox
    Friend WithEvents txtCountyStatus As TELTANORTextBox
    Friend WithEvents TeltanorLabel68 As TELTANORLabel
    Friend WithEvents TeltanorLabel65 As TELTANORLabel
    Friend WithEvents cmbStateExempt As TELTANORComboBox
    Friend WithEvents txtStateStatus As TELTANORTextBox
    Friend WithEvents TeltanorLabel66 As TELTANORLabel
    Friend WithEvents txtBankABANumber As TELTANORTextBox
    Friend WithEvents TeltanorLabel73 As TELTANORLabel
    ''' <summary>
    ''' The menu items here and the toolbar buttons below share suffixes such as ClearFields and
    ''' PerformSearch. Each pair is two separate fields, so each control needs its own handler or a
    ''' shared Handles clause.
    ''' </summary>
    Friend WithEvents tsmFile As ToolStripMenuItem
    Friend WithEvents tsmExit As ToolStripMenuItem
    Friend WithEvents tsmOptions As ToolStripMenuItem
    Friend WithEvents tsmClearFields As ToolStripMenuItem
    Friend WithEvents tsmPerformSearch As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsmSaveSettings As ToolStripMenuItem
    Friend WithEvents tsmDeleteSettings As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsmSortByCode As ToolStripMenuItem
    Friend WithEvents tsmSortByName As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsmPrintScreen As ToolStripMenuItem
    Friend WithEvents tsbClearFields As ToolStripButton
    Friend WithEvents tsbPerformSearch As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tsbSaveSettings As ToolStripButton
    Friend WithEvents tsbDeleteSettings As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents tsbSortByCode As ToolStripButton
    Friend WithEvents tsbSortByName As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents tsbExit As ToolStripButton
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents tsbPrintScreen As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    ''' <summary>
    ''' This is a ToolStripComboBox, whose SelectedIndex is -1 when nothing is selected. Code that
    ''' indexes the saved-search arrays with it must allow for that value.
    ''' </summary>
    Friend WithEvents tscmbSavedSearches As ToolStripComboBox
    Friend WithEvents TeltanorLabel1 As TELTANORLabel
    Friend WithEvents txtName As TELTANORTextBox
    ''' <summary>
    ''' These are plain WinForms MaskedTextBox controls rather than TELTANOR ones. Their Text may
    ''' include literal and prompt characters, depending on TextMaskFormat.
    ''' </summary>
    Friend WithEvents mskBirthDateMDStart As MaskedTextBox
    Friend WithEvents mskBirthDateMDEnd As MaskedTextBox
    Friend WithEvents mskLongBaseDateMDEnd As MaskedTextBox
    Friend WithEvents mskLongBaseDateMDStart As MaskedTextBox
    Friend WithEvents mskAnnBaseDateMDEnd As MaskedTextBox
    Friend WithEvents mskAnnBaseDateMDStart As MaskedTextBox
    ''' <summary>
    ''' Each range is split into a From box and a To box. Nothing in these declarations keeps From
    ''' at or below To.
    ''' </summary>
    Friend WithEvents mskFederalExemptionRangeFrom As MaskedTextBox
    Friend WithEvents mskFederalExemptionRangeTo As MaskedTextBox
    Friend WithEvents mskStateExemptionRangeFrom As MaskedTextBox
    Friend WithEvents mskStateExemptionRangeTo As MaskedTextBox
    Friend WithEvents mskCityExemptionRangeTo As MaskedTextBox
    Friend WithEvents mskCityExemptionRangeFrom As MaskedTextBox
    Friend WithEvents mskCountyExemptionRangeTo As MaskedTextBox
    Friend WithEvents mskCountyExemptionRangeFrom As MaskedTextBox
    Friend WithEvents mskLocalExemptionRangeTo As MaskedTextBox
    Friend WithEvents mskLocalExemptionRangeFrom As MaskedTextBox

    ''' <summary>
    ''' A Private Const is substituted at compile time into every use inside this class. Changing
    ''' the value therefore changes all of those uses at once.
    ''' </summary>
    Private Const JOBCODE_BUFFER_LENGTH As Integer = 46
    Private _SSManager As TELTANORStatusStripManager
    Private _SearchSpec As EMPLOYEE_SEARCH_SPEC
    Private _isDirty As Boolean
    Private _LogonDist As String
    Private _selectedDist As String
    ''' <summary>
    ''' Shared, so one socket proxy serves every instance of this form. Replacing or closing it
    ''' through one form affects all open instances.
    ''' </summary>
    Private Shared _SearchSocket As TELTANORSocketProxy
    Private _DistrictsArray As TELTANORSystem.Databases.PERPAY.DISTRICT()
    ''' <summary>
    ''' The names and the specs are kept in two separate arrays. Any code that pairs a name with its
    ''' spec by index must keep both arrays the same length and in the same order.
    ''' </summary>
    Private _SavedSearchesNamesArray As String()
    Private _SavedSearchesValuesArray As EMPLOYEE_SEARCH_SPEC()
    ''' <summary>
    ''' These Shared flags start False and are common to all instances. A value left set by one form
    ''' stays in effect for any other open instance and for the next one created.
    ''' </summary>
    Private Shared _CloseFormCompletely As Boolean
    Private Shared _DonotRespondToDistrictChange As Boolean
    Private Shared _DonotRespondToSavedSearchIndexChanged As Boolean
    ''' <summary>
    ''' Shared and Nothing until assigned. Once filled, the job code array is kept across form
    ''' instances unless code replaces it.
    ''' </summary>
    Private Shared _JobCodesCurr() As JobCodeResponse

    ''' <summary>
    ''' Declaring these events with Implements satisfies IDataForm. RaiseEvent on an event with no
    ''' attached handler does nothing, so raising is valid before any listener subscribes.
    ''' </summary>
    Public Event DataFormClosed As TELTANORSystem.TELTANORNetBase.IDataForm.DataFormClosedEventHandler Implements TELTANORSystem.TELTANORNetBase.IDataForm.DataFormClosed
    Public Event DataFormShown As TELTANORSystem.TELTANORNetBase.IDataForm.DataFormShownEventHandler Implements TELTANORSystem.TELTANORNetBase.IDataForm.DataFormShown
    Public Event DataObjectChanged As TELTANORSystem.TELTANORNetBase.IDataForm.DataObjectChangedEventHandler Implements TELTANORSystem.TELTANORNetBase.IDataForm.DataObjectChanged
    Private _callerForm As Form
    ''' <summary>
    ''' This flag and _isDirty are separate Booleans that both start False. Setting one does not
    ''' change the other.
    ''' </summary>
    Private _HasStuffChanged As Boolean
    ''' <summary>
    ''' These per-instance flags start False for each new form, unlike the Shared flags above.
    ''' </summary>
    Private _empTypeRequested As Boolean
    Private _bargainingUnitRequested As Boolean
    Private _ethnicRequested As Boolean
    Private _reportCodeRequested As Boolean
End Class
