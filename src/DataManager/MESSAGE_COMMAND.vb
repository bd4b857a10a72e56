' Bundles a data request into one value type: target names, a socket proxy, an untyped request
' buffer, record size, and command and status strings.
Imports TELTANORSystem.TELTANORNetBase

Namespace DataManager

    ''' <summary>
    ''' Request Command Parms
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure MESSAGE_COMMAND
        ''' <summary>
        ''' Dim inside a structure declares a Public field.
        ''' </summary>
        Dim Application As String
        Dim [Module] As String
        Dim Task As String
        Dim SearchSocket As TELTANORSocketProxy
        Dim RequestBuffer As Object
        Dim RecordSize As Integer
        Dim MessageCommand As String
        Dim MessageOption As String
        Dim MessageStatusPass As String
        Dim MessageStatusFail As String
    End Structure


End Namespace
