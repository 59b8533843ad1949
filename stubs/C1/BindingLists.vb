' Part of the ComponentOne stand-ins (stubs/C1): how the grid and the combos read a data source
' (DataTable, DataView, DataSet with a member, BindingSource or any list) as a list and its fields.
' Mono's ListBindingHelper lacks some of these overloads.
Imports System.ComponentModel

Namespace C1

    Friend Module BindingLists
        Friend Function GetList(dataSource As Object, dataMember As String) As IList
            If dataSource Is Nothing Then Return Nothing
            Dim ds As DataSet = TryCast(dataSource, DataSet)
            If ds IsNot Nothing AndAlso Not String.IsNullOrEmpty(dataMember) Then Return ds.Tables(dataMember).DefaultView
            Dim src As IListSource = TryCast(dataSource, IListSource)
            If src IsNot Nothing Then Return src.GetList()
            Return TryCast(dataSource, IList)
        End Function

        Friend Function GetProperties(list As IList) As PropertyDescriptorCollection
            Dim tl As ITypedList = TryCast(list, ITypedList)
            If tl IsNot Nothing Then Return tl.GetItemProperties(Nothing)
            If list Is Nothing Then Return New PropertyDescriptorCollection(Nothing)
            If list.Count > 0 AndAlso list(0) IsNot Nothing Then Return TypeDescriptor.GetProperties(list(0))
            Dim t As Type = list.GetType()
            Dim item As System.Reflection.PropertyInfo = t.GetProperty("Item", {GetType(Integer)})
            If item IsNot Nothing AndAlso item.PropertyType IsNot GetType(Object) Then Return TypeDescriptor.GetProperties(item.PropertyType)
            Return New PropertyDescriptorCollection(Nothing)
        End Function
    End Module

End Namespace
