' Partial form class that declares the form's events and its per-instance and shared fields, and
' disposes its component container before the base form.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.Interfaces

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose call (disposing is True), and
            ' it can be Nothing if no components were added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Public Event ReturnData As ReturnDataEventHandler
    Public Event SetupData As SetupDataEventHandler
    Dim _itemCount As Integer
    Dim strCallingForm As String
    Dim booUseOnlyExistingCodes As Boolean

    Dim _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' Shared, so this flag holds one value for every instance of the form, not one per window.
    ''' </summary>
    Private Shared _masterfilesReceived As Boolean

    Dim booReqPayType As Boolean
    Dim booReqPayCode As Boolean
    Dim booReqPaySched As Boolean
    Dim booReqDedProfile As Boolean
    Dim booReqRetSystem As Boolean
    Dim booReqClass As Boolean
    Dim booReqVolDed As Boolean

    Private Shared _IsProcessing As Boolean
    Private Shared _SearchSocket As TELTANORSocketProxy

    Private _currDataTable As System.Data.DataTable

End Class
