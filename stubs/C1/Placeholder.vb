Namespace C1.Win.C1FlexGrid
    Friend Module Placeholder
    End Module
End Namespace
