Imports System.Data.SqlClient

Namespace CoreLib

    ''' <summary>
    ''' One named value for a Db call. With isNull True the value is sent as NULL, whatever it is.
    ''' </summary>
    Public Class DbParameter

        Public Property Name As String
        Public Property Value As Object
        Public Property IsNull As Boolean
        Public Property Direction As ParameterDirection = ParameterDirection.Input

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object, Optional ByVal isNull As Boolean = False)
            Me.Name = name
            Me.Value = value
            Me.IsNull = isNull
        End Sub

        Friend Function ToSqlParameter() As SqlParameter
            Dim n As String = If(Name, "").Trim()
            If Not n.StartsWith("@") Then n = "@" & n
            Dim v As Object = Value
            ' An unset date (Nothing, i.e. Date.MinValue) is sent as NULL: SQL Server's datetime cannot hold it.
            If IsNull OrElse v Is Nothing OrElse (TypeOf v Is Date AndAlso CDate(v) = Date.MinValue) Then
                v = DBNull.Value
            ElseIf TypeOf v Is [Enum] Then
                v = Convert.ChangeType(v, [Enum].GetUnderlyingType(v.GetType()))
            End If
            Dim p As New SqlParameter(n, v)
            If v Is DBNull.Value Then p.SqlDbType = SqlDbType.NVarChar
            p.Direction = Direction
            Return p
        End Function

    End Class

End Namespace
