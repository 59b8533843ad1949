''' <summary>Members the HR part (007) calls on tree nodes.</summary>
Partial Public Class TreeNodeEx

    ''' <summary>The node's row (RowInfo), under the names the HR part uses.</summary>
    Public Property Row As DataRow
        Get
            Return RowInfo
        End Get
        Set(value As DataRow)
            RowInfo = value
        End Set
    End Property
    Public ReadOnly Property Data As DataRow
        Get
            Return RowInfo
        End Get
    End Property
    Public ReadOnly Property Node_ExtendedProperty As DataRow
        Get
            Return RowInfo
        End Get
    End Property

    ''' <summary>The value of the node row's column (Nothing without a row or such a column).</summary>
    Public Function GetTagValue(ByVal columnName As String) As Object
        If RowInfo Is Nothing OrElse Not RowInfo.Table.Columns.Contains(columnName) Then Return Nothing
        Return RowInfo(columnName)
    End Function

    ''' <summary>Gives the node's children the node's check state (the whole subtree with includeSubTree).</summary>
    Public Sub CheckParent(ByVal checkedState As Boolean, ByVal includeSubTree As Boolean)
        CheckingAllChilds(checkedState, includeSubTree)
    End Sub

End Class
