' Stand-in for the missing TELTANOR framework: selector-dialog event delegates (TELTANORSystem.TELTANORNetBase.Interfaces).
Namespace TELTANORSystem.TELTANORNetBase.Interfaces

    ' A selector dialog hands back the chosen values.
    Public Delegate Sub ReturnDataEventHandler(s() As String)

    ' A selector dialog asks its owner for the current values and how many it may hold.
    Public Delegate Sub SetupDataEventHandler(ByRef s() As String, ByRef itemCount As Integer)

End Namespace
