Namespace TELTANORSystem
    Friend Module Placeholder
    End Module
End Namespace
