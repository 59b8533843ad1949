' Loads and filters the voucher's detail tables for this sales form and totals their columns into
' the subtotal grid. loadPSCP binds _cartTable to the credit grid, and loadXuatDichDanh loads
' _costDetailTable and narrows it to the debit grid's current row through filterMA_DK.
' totalPhatSinh reads GoodsDetailTable, _cartTable and _detailTable, so any pending grid edits are
' committed before their columns are summed. loadPSTH fills the employee fields and loads or
' resets _goodsIssue, whose id is the key the other loaders pass on.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Transaction

Partial Public Class BanHangForm
	Inherits FormBase16

	''' <summary>
	''' Runs only when the voucher has its Cp tab, and rebuilds _cartTable from the current issue id
	''' each time it is called.
	''' </summary>
	Public Sub loadPSCP()

		SetControlCursor(Me, GetWaitCursor())

		If GetCpTab(_voucher) Then
			_cartTable = CType(LoadCpData(_goodsGenerator, GetPsId(_goodsIssue)), DataTable)

			' Adds the column only if the loaded table lacks it, and gives it a default of 0 so
			' every row has a value in it.
			If Not ContainsColumn(GetColumns(_cartTable), GetResourceString(13882)) Then
				Dim c As New System.Data.DataColumn(CStr(GetResourceString(13882)), GetType(String))
				SetColumnDefaultValue(c, 0)
				AddColumn(GetColumns(_cartTable), c)
			End If

			SetRowFilter(GetDefaultView(_cartTable), GetResourceString(14058))

			' Marks the credit grid busy while its data source is swapped and its captions are
			' set, then clears the flag once binding is done.
			SetGridBusy(GetCreditGrid(Me), True)
			SetGridDataSource(GetCreditGrid(Me), _cartTable)

			' On the first load the grid has no caption table, so it is localized; later loads
			' restore the saved captions and auto-size the columns.
			If GetCaptionTable(GetCreditGrid(Me)) Is Nothing Then
				LocalizeGrid(Me, GetCreditGrid(Me), "")
			Else
				RestoreGridCaption(GetCreditGrid(Me), Nothing, AutoSizeModeEnum.All)
			End If

			SetGridBusy(GetCreditGrid(Me), False)

			SetListTka(GetCreditGrid(Me), AccountTable, GetResourceString(10364), GetResourceString(10384), GetControlTag(GetCreditGrid(Me)).ToString(), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, _allowRefresh)
		End If

		SetControlCursor(Me, GetDefaultCursor())

	End Sub

	Public Sub loadXuatDichDanh()
		_costDetailTable = CType(LoadExportTranslation(_goodsGenerator, GetPsId(_goodsIssue)), DataTable)
		' Filters straight away, so the debit grid's current row decides which cost rows are
		' shown.
		Call filterMA_DK()

	End Sub

	''' <summary>
	''' A nonzero MA_DK is used as given; 0 means take it from the debit grid's current row. Nothing
	''' is filtered while that grid is busy.
	''' </summary>
	Public Sub filterMA_DK(Optional MA_DK As Integer = 0)
		If Not IsGridBusy(GetDebitGrid(Me)) Then
			Dim myFilter As String

			If MA_DK = 0 Then
				' Reads the key only from a data row. With 1 fixed row and the cursor on row 0,
				' MA_DK stays 0 and the filter is built with 0.
				If GetGridRow(GetDebitGrid(Me)) >= GetFixedRowCount(GetFlexGridRows(GetDebitGrid(Me))) Then
					MA_DK = CInt(GetGridCellValue(GetDebitGrid(Me), GetGridRow(GetDebitGrid(Me)), GetResourceString(15590)))
				End If
			End If

			myFilter = CStr(GetResourceString(15604)) & CStr(MA_DK)

			SetRowFilter(GetDefaultView(_costDetailTable), myFilter)
		End If

	End Sub

	Public Sub totalPhatSinh()
		Dim i As Integer

		' Pending cell edits and binding edits are committed first so the computed sums include
		' them.
		FinishGridEditing(GetDebitGrid(Me))
		EndBindingEdit(GetBindingManager(GetBindingContext(Me), GoodsDetailTable))

		' The totals go into the first row after the fixed rows.
		i = GetFixedRowCount(GetFlexGridRows(GetSubtotalGrid(Me)))

		If GetDk1Tab(_voucher) Or GetDk2Tab(_voucher) Then
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(11466), GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15620), GetResourceString(15650)), 0))
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(11912), GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15680), GetResourceString(15650)), 0))
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(11678), GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15704), GetResourceString(15650)), 0))
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(15734), GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15754), GetResourceString(15650)), 0))
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(15776), GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15802), GetResourceString(15650)), 0))
		Else
			' When a tab is off its cells are set to 0 rather than left empty, so the derived
			' totals below still add up.
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(11466), 0)
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(11912), 0)
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(11678), 0)
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(15734), 0)
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(15776), 0)
		End If

		If GetCpTab(_voucher) Then
			FinishGridEditing(GetCreditGrid(Me))
			EndBindingEdit(GetBindingManager(GetBindingContext(Me), _cartTable))
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(12668), GetDataValue(ComputeExpression(_cartTable, GetResourceString(15830), GetResourceString(15650)), 0))
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(12686), GetDataValue(ComputeExpression(_cartTable, GetResourceString(15858), GetResourceString(15650)), 0))
		Else
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(12668), 0)
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(12686), 0)
		End If

		If GetCkTab(_voucher) Then
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(11958), GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15892), GetResourceString(15650)), 0))
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(12710), GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15920), GetResourceString(15650)), 0))
		Else
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(11958), 0)
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(12710), 0)
		End If

		If GetVatTab(_voucher) Then
			FinishGridEditing(GetGridVat(Me))
			EndBindingEdit(GetBindingManager(GetBindingContext(Me), _detailTable))
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(11100), GetDataValue(ComputeExpression(_detailTable, GetResourceString(15954), GetResourceString(15650)), 0))
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(12786), GetDataValue(ComputeExpression(_detailTable, GetResourceString(15984), GetResourceString(15650)), 0))
		Else
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(11100), 0)
			SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(12786), 0)
		End If

		' These two cells reuse values written above, so they must come last. Example: 100 + 20 +
		' 10 − 5 gives 125.
		SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(16020), GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), i, GetResourceString(11912)), 0) + GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), i, GetResourceString(12668)), 0) + GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), i, GetResourceString(11100)), 0) - GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), i, GetResourceString(11958)), 0))
		SetGridCell(GetSubtotalGrid(Me), i, GetResourceString(16038), GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), i, GetResourceString(11678)), 0) + GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), i, GetResourceString(12686)), 0) + GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), i, GetResourceString(12786)), 0) - GetDataValue(GetGridCellValue(GetSubtotalGrid(Me), i, GetResourceString(12710)), 0))

		AutoSizeGridColumns(GetSubtotalGrid(Me))

	End Sub

	Public Sub loadPSTH(Optional ID_PS As Integer = 0)
		SetC1TextBoxValue(GetEmployeeCode(Me), GetUserName())
		SetC1TextBoxValue(GetEmployeeName(Me), GetUserFullName())

		' A zero argument falls back to the issue's current id, and if that is still 0 the issue
		' is reset instead of loaded.
		If ID_PS = 0 Then
			ID_PS = GetPsId(_goodsIssue)
		End If

		If ID_PS <> 0 Then
			LoadMainData(_goodsIssue, ID_PS)
		Else
			ResetValues(_goodsIssue)
		End If

		' A new record in action state 51 that has a reference transaction gets its header from
		' that transaction.
		If GetPsId(_goodsIssue) = 0 And GetActionState(Me) = 51 Then
			If GetRefTransId(RefInfo) <> 0 Then
				Me.ImportLinkDataHeader(GetRefTransId(RefInfo))
			End If
		End If

	End Sub

End Class
