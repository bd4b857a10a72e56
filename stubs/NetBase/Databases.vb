' Stand-in for the missing TELTANOR framework: record-field formatting helpers (TELTANORNetDatabases).
Namespace TELTANORSystem.TELTANORNetDatabases

    Public Module DatabaseRoutines

        ' A nine-character SSN as "123-45-6789"; any other length is returned trimmed as it is.
        Public Function FormatSSN(ssn As String) As String
            Dim s = If(ssn, "")
            If s.Length <> 9 Then Return s.Trim
            Return s.Substring(0, 3) & "-" & s.Substring(3, 2) & "-" & s.Substring(5, 4)
        End Function

    End Module

End Namespace
