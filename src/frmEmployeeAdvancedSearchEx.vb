Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEmployeeAdvancedSearchEx
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are Friend, so any code in the assembly can read or replace them. Because
    ''' they are WithEvents, assigning a new control to a field detaches handlers declared with
    ''' Handles from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents TeltanorLabel40 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Start and End pickers are declared in five pairs: P-prefixed seniority, seniority, birth,
    ''' long base and annual base. Nothing in these declarations orders the two values, so a start
    ''' later than its end is not prevented here.
    ''' </summary>
    Friend WithEvents dtpPSeniorityDateStart As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents dtpPSeniorityDateEnd As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents TeltanorLabel41 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel42 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel43 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel44 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents dtpSeniorityDateStart As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents dtpSeniorityDateEnd As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel37 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel38 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents dtpBirthDateStart As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents dtpBirthDateEnd As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents TeltanorLabel45 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel46 As TELTANORSystem.GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' grp13 does not follow the GroupBoxN naming of its neighbours. A search for GroupBox13 finds
    ''' the separate group box field declared further down, not this one.
    ''' </summary>
    Friend WithEvents grp13 As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel47 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel48 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel49 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel50 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents dtpLongBaseDateStart As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents dtpLongBaseDateEnd As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel51 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel52 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel53 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel54 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents dtpAnnBaseDateStart As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents dtpAnnBaseDateEnd As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel63 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel62 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel61 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel60 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel64 As TELTANORSystem.GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' Five jurisdictions (federal, local, city, county and state) each get the same two controls,
    ''' an exempt combo box and a status text box, declared combo first and then text box.
    ''' </summary>
    Friend WithEvents cmbFederalExempt As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents txtFederalStatus As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel71 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cmbLocalExempt As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents txtLocalStatus As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel72 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel69 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cmbCityExempt As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents txtCityStatus As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel70 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel67 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cmbCountyExempt As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents txtCountyStatus As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel68 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel65 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cmbStateExempt As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents txtStateStatus As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel66 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtBankABANumber As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel73 As TELTANORSystem.GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' The File and Options menu items are fields so their Click events can be bound with Handles
    ''' clauses; the two ToolStripSeparator fields only divide the menu visually.
    ''' </summary>
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearFields As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPerformSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSaveSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Each lookup user control field shares its name with its type and sits next to a
    ''' TELTANORComboBox whose name ends in OP. The pairing exists by name only, and the order is
    ''' not uniform: cmbPayScheduleOP, cmbDPOOP and cmbWorkCalendarOP are declared before their user
    ''' controls.
    ''' </summary>
    Friend WithEvents ucJobCategory As ucJobCategory
    Friend WithEvents cmbJobCatOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ucWorkLocation As ucWorkLocation
    Friend WithEvents cmbWorkLocOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ucPayLocation As ucPayLocation
    Friend WithEvents cmbPayLocOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ucControlGroup As ucControlGroup
    Friend WithEvents cmbControlGrpOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ucBankTRType As ucBankTRType
    Friend WithEvents cmbBankTRTypeOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ucJobCode As ucJobCode
    Friend WithEvents cmbJobCodeOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents cmbPayScheduleOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ucRaceEthnic As ucRaceEthnic
    Friend WithEvents cmbRaceEthnicOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ucStatDedProfile As ucStatDedProfile
    Friend WithEvents cmbStatDedProfileOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ucPaySchedule As ucPaySchedule
    Friend WithEvents cmbDPOOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ucDPO As ucDPO
    Friend WithEvents ucRace As ucRace
    Friend WithEvents cmbRaceOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel82 As TELTANORSystem.GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' ucPayName, unlike the other lookup user controls, has no OP combo box declared beside it.
    ''' </summary>
    Friend WithEvents ucPayName As ucPayName
    Friend WithEvents ucSalarySchedule As ucSalarySchedule
    Friend WithEvents cmbSalaryScheduleOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents cmbWorkCalendarOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ucWorkCalendar As ucWorkCalendar
    Friend WithEvents TeltanorLabel81 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtFY As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' qdtDatePaid is a single picker, not a Start/End pair like the date ranges above, and its
    ''' prefix differs from the dtp fields.
    ''' </summary>
    Friend WithEvents qdtDatePaid As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    ''' <summary>
    ''' The ACA class filter is a From/To pair of text boxes plus an assignment combo. Because the
    ''' bounds are text boxes, they arrive as strings and need conversion before any numeric
    ''' comparison.
    ''' </summary>
    Friend WithEvents grpACAClassSelection As System.Windows.Forms.GroupBox
    Friend WithEvents TeltanorLabel9 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cmbACAClassAssignment As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents txtACAClassTo As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel8 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents txtACAClassFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel7 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents ucVolDed As ucVolDed
    Friend WithEvents cmbVolDedOP As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents txtExtensionWork As TELTANORSystem.GUI.Controls.TELTANORTextBox

#Region " Constants "

    ''' <summary>
    ''' A Private Const is implicitly Shared and is substituted at compile time wherever it is
    ''' referenced. Changing the value therefore alters every use at once and carries no runtime
    ''' state.
    ''' </summary>
    Private Const JOBCODE_BUFFER_LENGTH As Integer = 46

#End Region

#Region " Fields "
    ''' <summary>
    ''' Shared, so every instance reads and overwrites the same array, and a result stored by one
    ''' form is visible to another.
    ''' </summary>
    Private Shared _GetPaynamesResult() As PAYNAME_RECORD

    ''' <summary>
    ''' This is an instance field and stays Nothing until assigned. Unlike the Shared socket proxy
    ''' below, each form holds its own.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    Private _isDirty As Boolean 'flag if any changes are made on data
    ''' <summary>
    ''' The logon district and the selected district are kept in separate String fields, and both
    ''' start as Nothing on a new instance.
    ''' </summary>
    Private _LogonDist As String
    Private _selectedDist As String ' Selected District

    'Used to determine the sort mode clicking a button on the toolstrip

    'Handles on how many district is this form is to allow selection

    'Object used to restrict the user on
    'what can be viewed from the list of file

    'single instance of the socket connection
    Private Shared _SearchSocket As TELTANORSocketProxy

    'Districts retreieved from database
    Private _DistrictsArray() As PERPAY.DISTRICT

    'arrays holding the retreived list of Controls
    'Used to fill the tooltip combobox and listbox

    'arrays holding the saved searches
    Private _SavedSearchesNamesArray() As String
    ''' <summary>
    ''' Both arrays start as Nothing, so reading Length or indexing before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Private _SavedSearchesValuesArray() As Employee.EMPLOYEE_SEARCH_SPEC_EX

    ''' <summary>
    ''' Shared, so this value outlives any one form and is not reset when a new instance is created.
    ''' A new form starts with whatever value the last one left here.
    ''' </summary>
    Private Shared _CloseFormCompletely As Boolean

    ''' <summary>
    ''' Shared suppression flags: setting one silences the matching handler in every open instance,
    ''' not just this one, and the value carries into the next instance. Both start False, so
    ''' handlers respond by default.
    ''' </summary>
    Private Shared _DonotRespondToDistrictChange As Boolean
    Private Shared _DonotRespondToSavedSearchIndexChanged As Boolean

    ''' <summary>
    ''' Shared like the array above: one list for all instances, and Nothing until first assigned.
    ''' </summary>
    Private Shared _JobCodesCurr() As JobCodeResponse

#End Region

#Region " Properties "

    ''' <summary>
    ''' _callerForm starts as Nothing, so any code reading it must handle a form that was given no
    ''' caller.
    ''' </summary>
    Private _callerForm As Form

    ''' <summary>
    ''' _HasStuffChanged and _isDirty are two separate Boolean flags, both False on a new instance.
    ''' Setting one does not set the other.
    ''' </summary>
    Private _HasStuffChanged As Boolean

    ''' <summary>
    ''' These five request flags are instance fields, all False on a new form. Unlike the Shared
    ''' suppression flags above, they start fresh with every new instance and never affect another
    ''' open form.
    ''' </summary>
    Private _empTypeRequested As Boolean
    Private _bargainingUnitRequested As Boolean
    Private _ethnicRequested As Boolean
    Private _reportCodeRequested As Boolean
    Private _voldedRequested As Boolean

    ''' <summary>
    ''' Nothing until assigned, like the other arrays in this class.
    ''' </summary>
    Private _controlsRepresentingDeistDepedentFiles() As Control

#End Region

#Region " Events "

    ''' <summary>
    ''' The three events use IDataForm's delegate types and are bound to its members through
    ''' Implements, so a handler attached through an IDataForm reference receives the same events.
    ''' RaiseEvent on an event with no handlers attached does nothing.
    ''' </summary>
    Public Event DataFormClosed As TELTANORSystem.TELTANORNetBase.IDataForm.DataFormClosedEventHandler Implements TELTANORSystem.TELTANORNetBase.IDataForm.DataFormClosed
    Public Event DataFormShown As TELTANORSystem.TELTANORNetBase.IDataForm.DataFormShownEventHandler Implements TELTANORSystem.TELTANORNetBase.IDataForm.DataFormShown
    Public Event DataObjectChanged As TELTANORSystem.TELTANORNetBase.IDataForm.DataObjectChangedEventHandler Implements TELTANORSystem.TELTANORNetBase.IDataForm.DataObjectChanged

#End Region

End Class
