Imports TELTANORSystem.ConstantsAndStructures.Enumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports FenvaZo.OP5Manager
Imports TELTANORSystem.TELTANORNetBase
Imports FenvaZo.GlobalServerCalls
Imports TELTANORSystem.MasterfileAccessors
Partial Public Class frmOP05Maint

    Private Const STR_NULL_ID As String = "????????"                'Eight (8) '?' characters
    ''' <summary>
    ''' Same shape as a date with two-digit parts, so this placeholder has the same character count
    ''' as a real date.
    ''' </summary>
    Private Const STR_NULL_DATE As String = "??/??/??"
    ''' <summary>
    ''' Same shape as a time with two-digit hours, minutes and seconds, so it has the same character
    ''' count as a real time.
    ''' </summary>
    Private Const STR_NULL_TIME As String = "??:??:??"

    Private _currMode As DATA_FORM_MODE

    Private _currInfo As OP5Manager.ACA_BEN_TABLE

    Private _SSManager As TELTANORStatusStripManager

    'Indicators to check if all the needed masterfiles were already received from the server.
    ''' <summary>
    ''' Each masterfile has its own requested flag, separate from _MasterfilesReceived above.
    ''' </summary>
    Private _empTypeRequested As Boolean
    Private _bargainingUnitRequested As Boolean
    Private _reportCodeRequested As Boolean

End Class
