Imports System.Runtime.CompilerServices

Namespace CoreLib

    ''' <summary>Filling model objects (KhoClass, NguonLucClass …) from a grid row or a data row.</summary>
    Public Module Extentions

        ''' <summary>
        ''' Copies the values of the row the grid row is bound to (its DataSource, a DataRowView)
        ''' into the object's writable properties of the same names.
        ''' </summary>
        <Extension()>
        Public Sub ImportDataRow(ByVal obj As Object, ByVal row As C1.Win.C1FlexGrid.Row)
            If row Is Nothing Then Return
            Dim bound As Object = CType(row, Object).DataSource
            If TypeOf bound Is DataRowView Then ImportDataRow(obj, DirectCast(bound, DataRowView).Row)
        End Sub

        ''' <summary>Copies the row's values into the object's writable properties of the same names (DBNull as the type's default).</summary>
        <Extension()>
        Public Sub ImportDataRow(ByVal obj As Object, ByVal row As DataRow)
            If obj Is Nothing OrElse row Is Nothing Then Return
            For Each c As DataColumn In row.Table.Columns
                Dim p As Reflection.PropertyInfo = obj.GetType().GetProperty(c.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If p Is Nothing OrElse Not p.CanWrite OrElse p.GetIndexParameters().Length > 0 Then Continue For
                Extensions.PropertyHelper.SetValue(obj, p.Name, row(c))
            Next
        End Sub

    End Module

End Namespace
