''' <summary>
''' Column and parameter names of HR_Sys_Operators that bit9Operators sends and reads.
''' </summary>
Partial Public Class bit9Operators
    Private Const COL_HR_SYS_OPERATORS_OPRID As String = "OprID"
    Private Const COL_HR_SYS_OPERATORS_OPRNAME As String = "OprName"
    Private Const COL_HR_SYS_OPERATORS_DESCRIPTION As String = "Description"
    Private Const COL_HR_SYS_OPERATORS_NUMERICOPR As String = "NumericOpr"
    Private Const COL_HR_SYS_OPERATORS_STRINGOPR As String = "StringOpr"
    Private Const COL_HR_SYS_OPERATORS_BOOLEANOPR As String = "BooleanOpr"
    Private Const COL_HR_SYS_OPERATORS_DATETIMEOPR As String = "DateTimeOpr"
    Private Const COL_HR_SYS_OPERATORS_RELATIONOPR As String = "RelationOpr"
End Class
