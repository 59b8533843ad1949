' Declares two enums nested in the frmHRM_BC_NS partial class, each member given an explicit
' integer value starting at zero.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports C1.Win.C1Input
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports C1.Win.C1Command
Imports TELDARA.CoreSystem
Imports C1.Win.C1List
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class frmHRM_BC_NS
    Inherits FormBase16

    Public Enum KindReport
        fReportsDirectoryNameNS = 0
    End Enum

    ''' <summary>
    ''' Explicit values keep integer conversions stable if members are reordered.
    ''' </summary>
    Public Enum FormAction
        LOADED = 0
        NOT_LOADED = 1
        RE_LOAD = 2
        REFRESH = 3
    End Enum

End Class
