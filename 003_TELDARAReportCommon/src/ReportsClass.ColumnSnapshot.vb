' Holds a DataField and reads that field's value from a DataRow as a Decimal for ReportsClass.
Imports System.Data.SqlClient
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Controls

Partial Public Class ReportsClass
    Inherits ReportInfo

    Partial Friend NotInheritable Class ColumnSnapshot
        Public Column As DataField

        Friend Function GetDecimalValue(ByVal x As DataRow) As Decimal
            Return Convert.ToDecimal(x(Column.Name))
        End Function
    End Class

End Class
