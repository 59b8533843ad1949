' The permission types that buttons name in their Tag (GetType(C0311_READ).FullName); the rights
' are checked by CoreLib.FormBase. Each name is a function code and an action.
Namespace CoreSystem.AppLoginClass16
    Public NotInheritable Class C006_READ
    End Class
    Public NotInheritable Class C006_UPDATE
    End Class
    Public NotInheritable Class C006_EXPORT
    End Class
    Public NotInheritable Class C0311_READ
    End Class
    Public NotInheritable Class C0311_CREATE
    End Class
    Public NotInheritable Class C0311_UPDATE
    End Class
    Public NotInheritable Class C0311_DELETE
    End Class
    Public NotInheritable Class C0311_PRINT
    End Class
    Public NotInheritable Class C0311_EXPORT
    End Class
    Public NotInheritable Class C0311_EXPORT_TT
    End Class
    Public NotInheritable Class C0311_IMPORT_TT
    End Class
    Public NotInheritable Class C0311_XACDINH
    End Class
    Public NotInheritable Class C0311_NGHIVIEC
    End Class
    Public NotInheritable Class C0311_QUYETTOAN
    End Class
End Namespace
