' Declares an empty class with strict typing and required declarations.
Option Strict On
Option Explicit On

Public Class RadioOptionControl

End Class
