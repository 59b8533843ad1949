Namespace CoreLib
    Friend Module Placeholder
    End Module
End Namespace
