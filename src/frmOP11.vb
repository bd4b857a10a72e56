' Holds the designer-declared half of the frmOP11 report form, built on VirtualReportForm: its
' disposal override, its controls and its form-level state. The controls are numbered range-type
' combo boxes with from/to class text boxes, check boxes, a report title box, a districts combo
' box and an ignore-before date picker. The fields are only declared here and have no
' initializers, apart from the shared paycode dictionary.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports System.ComponentModel
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOP11
    Inherits VirtualReportForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base class disposal run even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose(True) call; it stays Nothing
            ' when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal runs last, so this form's own cleanup happens first.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents qcmbRangeType8 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qtxtClassFrom8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtClassTo8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtClassTo7 As TELTANORSystem.GUI.Controls.TELTANORTextBox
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
    Friend WithEvents chkCheckLastPaid As System.Windows.Forms.CheckBox
    Friend WithEvents txtReportTitle As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents qlDistrict As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cboDistricts As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents chkCheckBenefits As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckPayroll As System.Windows.Forms.CheckBox
    Friend WithEvents lblIgnore As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents dtpIgnoreBefore As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2

#Region "components vars"
    Private _SSManager As TELTANORStatusStripManager
#End Region

#Region "form level vars"

    ''' <summary>
    ''' Shared, so every instance of the form reads and writes the same string-keyed DataTable
    ''' cache, and entries outlive any one form for the life of the application domain.
    ''' </summary>
    Private Shared PaycodeDictionary As New Dictionary(Of String, DataTable)

    ''' <summary>
    ''' Plain instance flags with no initializer, so both start as False.
    ''' </summary>
    Private _empTypeRequested As Boolean
    Private _bargainingUnitRequested As Boolean
#End Region

#Region "properties used in multipel functions"
    ''' <summary>
    ''' Shared, so setting it on one instance changes the value seen by every open instance.
    ''' </summary>
    Private Shared _DonotRespondToDistrictChange As Boolean

    Private _currReportReqParms As OP11RequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse

    ''' <summary>
    ''' Declared without a size, so the array is Nothing until it is assigned.
    ''' </summary>
    Private _ControlsRepresentingDistDepedentFiles() As System.Windows.Forms.Control
    Private _SelectedDist As String

    ''' <summary>
    ''' Nothing until assigned, so any code indexing it must run after it is filled.
    ''' </summary>
    Private _DistrictsArray() As PERPAY.DISTRICT

    ''' <summary>
    ''' Neither dictionary is created here, so both stay Nothing until assigned.
    ''' </summary>
    Private _EmployeeTypesDictionaryCurr As Dictionary(Of String, IMasterfileRetriever)
    Private _BargainingUnitsDictionaryCurr As Dictionary(Of String, IMasterfileRetriever)


    ''' <summary>
    ''' An enum field with no initializer, so it starts at the enum's zero value.
    ''' </summary>
    Private _SortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

#End Region

End Class
