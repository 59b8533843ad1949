' Toggles the visibility of suffix-marked columns in three grids of this form; the debit and VAT
' grids need a data source and a matching caption-table row per column, while the subtotal grid
' needs only the name suffix.
Partial Public Class BanHangForm
	Inherits TELDARA.CoreLib.FormBase16

	''' <summary>
	''' Shows or hides the marked columns of the debit, VAT and subtotal grids.
	''' </summary>
	''' <param name="e"></param>
	Private Sub UpdateRowStates(ByVal e As Boolean)
		' Skip the whole grid when it is unbound or has no caption table, because the Select
		' lookup below needs that table.
		If GetDebitGrid(Me).DataSource IsNot Nothing AndAlso GetCaptionTable(GetDebitGrid(Me)) IsNot Nothing Then
			For s As Integer = 0 To GetDebitGrid(Me).Cols.Count - 1
				If GetDebitGrid(Me).Cols(s).Name.EndsWith(GetResourceString(16244)) Then
					' The filter is resource text wrapped around the column name, and the column
					' changes visibility only if at least one caption row matches.
					If GetCaptionTable(GetDebitGrid(Me)).Select(GetResourceString(16254) & GetDebitGrid(Me).Cols(s).Name & GetResourceString(16270)).Length > 0 Then
						SetRowColVisible(GetDebitGrid(Me).Cols(s), e)
					End If
				End If
			Next
		End If

		' The VAT grid follows the same rule as the debit grid.
		If GetGridVat(Me).DataSource IsNot Nothing AndAlso GetCaptionTable(GetGridVat(Me)) IsNot Nothing Then
			For w As Integer = 0 To GetGridVat(Me).Cols.Count - 1
				If GetGridVat(Me).Cols(w).Name.EndsWith(GetResourceString(16244)) Then
					If GetCaptionTable(GetGridVat(Me)).Select(GetResourceString(16254) & GetGridVat(Me).Cols(w).Name & GetResourceString(16270)).Length > 0 Then
						SetRowColVisible(GetGridVat(Me).Cols(w), e)
					End If
				End If
			Next
		End If

		' There is no data-source or caption check here, so every column whose name ends with the
		' suffix is toggled.
		For y As Integer = 0 To GetSubtotalGrid(Me).Cols.Count - 1
			If GetSubtotalGrid(Me).Cols(y).Name.EndsWith(GetResourceString(16244)) Then
				SetRowColVisible(GetSubtotalGrid(Me).Cols(y), e)
			End If
		Next
	End Sub

End Class
