Imports System.Linq.Expressions
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace Extensions

    ''' <summary>Reads and writes an object's property (or field) by name.</summary>
    Public Module PropertyHelper

        ''' <summary>The name of the property the expression reads: GetName(Of FormBase, Boolean)(Function(f) f.ReLoad) is "ReLoad".</summary>
        Public Function GetName(Of T, TProperty)(ByVal expression As Expression(Of Func(Of T, TProperty))) As String
            Dim body As Expression = expression.Body
            If TypeOf body Is UnaryExpression Then body = DirectCast(body, UnaryExpression).Operand
            Return DirectCast(body, MemberExpression).Member.Name
        End Function

        Private Function FindMember(ByVal t As Type, ByVal name As String) As MemberInfo
            Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase
            Dim p As PropertyInfo = Nothing
            Try
                p = t.GetProperty(name, flags)
            Catch ex As AmbiguousMatchException
                p = t.GetProperties(flags).First(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase) AndAlso x.GetIndexParameters().Length = 0)
            End Try
            If p IsNot Nothing Then Return p
            Return t.GetField(name, flags)
        End Function

        ''' <summary>
        ''' The member's value; Nothing when the object has no such member. (The receiver is generic
        ''' so that an unqualified GetValue(value, default) still means DataHelper.GetValue.)
        ''' </summary>
        <Extension()>
        Public Function GetValue(Of TObject As Class)(ByVal obj As TObject, ByVal name As String) As Object
            If obj Is Nothing OrElse String.IsNullOrEmpty(name) Then Return Nothing
            Dim m As MemberInfo = FindMember(obj.GetType(), name)
            If TypeOf m Is PropertyInfo Then Return DirectCast(m, PropertyInfo).GetValue(obj, Nothing)
            If TypeOf m Is FieldInfo Then Return DirectCast(m, FieldInfo).GetValue(obj)
            Return Nothing
        End Function

        ''' <summary>The member's value as T, or defaultValue (obj.GetValue(Of Integer)("ID", 0): TObject comes from obj).</summary>
        <Extension()>
        Public Function GetValue(Of TObject As Class, T)(ByVal obj As TObject, ByVal name As String, Optional ByVal defaultValue As T = Nothing) As T
            Return DataHelper.GetValue(GetValue(Of TObject)(obj, name), defaultValue)
        End Function

        ''' <summary>The member's value as T, or defaultValue (PropertyHelper.GetValue(Of Integer)(model, "ID", 0)).</summary>
        Public Function GetValue(Of T)(ByVal obj As Object, ByVal name As String, ByVal defaultValue As T) As T
            Return DataHelper.GetValue(GetValue(Of Object)(obj, name), defaultValue)
        End Function

        ''' <summary>The row's value of the column; Nothing when the row has no such column.</summary>
        <Extension()>
        Public Function GetValue(ByVal row As DataRow, ByVal name As String) As Object
            If row Is Nothing OrElse Not row.Table.Columns.Contains(name) Then Return Nothing
            Return row(name)
        End Function

        <Extension()>
        Public Function GetValue(ByVal row As DataRowView, ByVal name As String) As Object
            If row Is Nothing Then Return Nothing
            Return GetValue(row.Row, name)
        End Function

        ''' <summary>Sets the row's column (Nothing as DBNull); False when the row has no such column.</summary>
        <Extension()>
        Public Function SetValue(ByVal row As DataRow, ByVal name As String, ByVal value As Object) As Boolean
            If row Is Nothing OrElse Not row.Table.Columns.Contains(name) Then Return False
            row(name) = If(value Is Nothing, DBNull.Value, value)
            Return True
        End Function

        ''' <summary>Sets the member (converting the value to its type); False when there is none.</summary>
        <Extension()>
        Public Function SetValue(ByVal obj As Object, ByVal name As String, ByVal value As Object) As Boolean
            If obj Is Nothing OrElse String.IsNullOrEmpty(name) Then Return False
            Dim m As MemberInfo = FindMember(obj.GetType(), name)
            Dim t As Type = Nothing
            If TypeOf m Is PropertyInfo Then t = DirectCast(m, PropertyInfo).PropertyType
            If TypeOf m Is FieldInfo Then t = DirectCast(m, FieldInfo).FieldType
            If t Is Nothing Then Return False
            Dim v As Object = value
            If v Is Nothing OrElse IsDBNull(v) Then
                v = If(t.IsValueType, Activator.CreateInstance(t), Nothing)
            ElseIf Not t.IsInstanceOfType(v) Then
                Dim u As Type = If(Nullable.GetUnderlyingType(t), t)
                v = If(u.IsEnum, [Enum].ToObject(u, v), Convert.ChangeType(v, u))
            End If
            If TypeOf m Is PropertyInfo Then
                DirectCast(m, PropertyInfo).SetValue(obj, v, Nothing)
            Else
                DirectCast(m, FieldInfo).SetValue(obj, v)
            End If
            Return True
        End Function

    End Module

End Namespace
