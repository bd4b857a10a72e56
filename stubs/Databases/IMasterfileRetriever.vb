' Stand-in for the missing TELTANOR framework: the interface of the masterfile records kept in the masterfile dictionaries.
Namespace TELTANORSystem.TELTANORNetBase
    Public Interface IMasterfileRetriever
        ' The value of the record's field of that name (any case); for any other name, the record itself.
        Function Item(name As String) As Object
    End Interface
End Namespace
