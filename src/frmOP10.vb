' Declares the designer half of a report form derived from VirtualReportForm: its Dispose
' override, its toolbar, menu and selector controls, and its private state fields. No field gets a
' value here, so each starts at its type default (Nothing or False) until other code in the class
' assigns it. The two Shared fields exist once for all instances of the form, not once per
' instance.
#Region "Imports"
Imports ACARectypes
Imports System.Threading.Thread
Imports TELTANORSystem.Security
Imports TELTANORSystem.Databases

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.ComponentAssertionFW
Imports TELTANORSystem.TELTANORNetBase.ComponentAssertionFW.EntityStateManagement
Imports TELTANORSystem.TELTANORNetBase.ComponentAssertionFW.VirtualTreeObject
Imports TELTANORSystem.TELTANORNetBase.ComponentAssertionFW.ASSERTIONRequirements

Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Dialogs

Imports TELTANORSystem.Databases.PERPAY

Imports TELTANORSystem.MasterfileRetrieval.Cache
Imports TELTANORSystem.MasterfileRetrieval
Imports TELTANORSystem.MiscForms
Imports TELTANORSystem.TELTANORNetBase.BusinessRecordAssertionFW
Imports TELTANORSystem.Security.AuthorizationHelpers
#End Region 'Imports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOP10
    Inherits VirtualReportForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class still disposes even if disposing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left untouched, and the Nothing check covers a container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and
    ''' assigning a new instance to a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSubmitJob As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmViewJobScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRetainParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearOnExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRetrieveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmUndoChanges As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSubmitJob As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ucPayCode As ucPayCode
    Friend WithEvents ucEmpType As ucEmpTypes
    Friend WithEvents ucBargainingUnit As ucBargainingUnit
    Friend WithEvents cboFormFlag As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cboExtract As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label2 As Label

#Region "Private Data"
    Private _SSManager As TELTANORStatusStripManager
    Private _empTypeRequested As Boolean
    Private _bargainingUnitRequested As Boolean
    ''' <summary>
    ''' Because this flag is Shared, it holds one value for every open instance of the form, so
    ''' setting it in one instance changes it for all of them.
    ''' </summary>
    Private Shared _DonotRespondToDistrictChange As Boolean

    Private _currReportReqParms As OP10RequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    ''' <summary>
    ''' Array fields such as this one stay Nothing until assigned, so indexing them before then
    ''' throws.
    ''' </summary>
    Private _ControlsRepresentingDistDepedentFiles() As Control

    ''' <summary>
    ''' This dictionary is Shared and created once, so every instance of the form reads and writes
    ''' the same string-keyed set of tables.
    ''' </summary>
    Private Shared PaycodeDictionary As New Dictionary(Of String, DataTable)
    Private _SelectedDist As String
    Private _DistrictsArray() As DISTRICT

    Private _EmployeeTypesDictionaryCurr As Dictionary(Of String, IMasterfileRetriever)

    Private _BargainingUnitsDictionaryCurr As Dictionary(Of String, IMasterfileRetriever)

    ''' <summary>
    ''' This field holds the enum's zero value until it is assigned.
    ''' </summary>
    Private _SortMode As frmEmployeeAdvancedSearchEx.MasterfileSortMode

#End Region 'Private Data

End Class
