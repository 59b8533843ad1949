Imports C1.Win.C1FlexGrid

''' <summary>SetupSubtotals and SaveToExcel as 003 and 007 call them.</summary>
Partial Public Class GridControl

    ''' <summary>Asks for a file and saves the grid to Excel, as SaveExcelByTELDARA does.</summary>
    Public Sub SaveToExcel(Optional ByVal exportName As String = "")
        SaveExcelByTELDARA(exportName)
    End Sub

    ''' <summary>With showSubtotals the totals are set up as in SetupSubtotals; without, the grid's subtotal rows are cleared.</summary>
    Public Overloads Sub SetupSubtotals(ByVal _TotalOnFields As String, ByVal _GroupOnFields As String, ByVal _Subtoltal_Aggregate As AggregateEnum, ByVal showSubtotals As Boolean)
        If showSubtotals Then
            SetupSubtotals(_TotalOnFields, _GroupOnFields, _Subtoltal_Aggregate)
        ElseIf Not Me.IsBusy Then
            MyBase.Subtotal(AggregateEnum.Clear)
        End If
    End Sub

End Class
