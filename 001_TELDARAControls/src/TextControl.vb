' Declares an empty class that permits late binding but requires declarations.
Option Strict Off
Option Explicit On

Public Class TextControl

End Class
