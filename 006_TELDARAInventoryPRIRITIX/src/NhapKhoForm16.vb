' Part of the goods-receipt form. It copies the header controls, contract aggregates and
' subtotal-grid totals into the shared _goodsTransaction object. It also binds the detail table to
' the receipt grid, attaches a 0/1 display map to one grid column, and seeds date, currency and
' exchange-rate defaults for action state 21. BindReceiptControls depends on dtMaVT holding item
' rows before it runs. InitDefaultValue both reads and rewrites m_TienNT, so the outcome of one
' call steers the next.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Importer
Imports C1.Win.C1Input
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.XConst
Imports TELDARA.CoreSystem.XFunc
Imports TELDARA.Controls
Imports TELDARA.Inventory
Imports TELDARA.Transaction
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid
Imports TELDARA.LogManager

Partial Public Class NhapKhoForm
    Inherits FormBase16

#Region "Variable"

    ''' <summary>
    ''' Item rows that BindReceiptControls aggregates with ComputeTableValue to get the contract
    ''' amounts; it must be loaded before that method runs.
    ''' </summary>
    Private dtMaVT As DataTable

#End Region

    ''' <summary>
    ''' Writes every header field of _goodsTransaction from the form. Each id is taken from the
    ''' lookup box's Tag rather than its visible text, with 0 passed to GetDataValue as the
    ''' fallback.
    ''' </summary>
    Private Sub BindReceiptControls()
        Dim rowIndex As Integer

        SetVoucherNo2(_goodsTransaction, GetTextBoxText(GetSoPhieuEdit(Me)))
        ' The voucher date is kept only when a receipt number exists. With an empty number it is
        ' set to DateTime.MinValue, the same value used below for the other unset dates.
        If CompareStrings(GetReceiptNo(_goodsTransaction), "", False) = 0 Then
            SetVoucherDate(_goodsTransaction, DateTime.MinValue)
        Else
            SetVoucherDate(_goodsTransaction, ToDateValue(GetTextBoxValue(GetNgayPhieuPicker(Me))))
        End If
        SetVoucherTypeId(_goodsTransaction, GetVoucherTypeId3(_voucher))
        ' An empty document-date picker gives DateTime.MinValue instead of converting a blank
        ' value.
        SetVoucherDate2(_goodsTransaction, ToDateValue(SelectIf(IsTextValueNull(GetNgayCtuPicker(Me)), DateTime.MinValue, GetRawValue(GetTextBoxValue(GetNgayCtuPicker(Me))))))
        SetDetailId(_goodsTransaction, ToIntValue(GetDataValue(GetRawValue(GetTextTag(GetMaDtBox(Me))), 0)))
        SetProductId(_goodsTransaction, ToIntValue(GetDataValue(GetRawValue(GetTextTag(GetMaSpEdit(Me))), 0)))
        SetWarehouseId(_goodsTransaction, ToIntValue(GetDataValue(GetRawValue(GetTextTag(GetKhoBox(Me))), 0)))
        SetReceivingWarehouseId(_goodsTransaction, ToIntValue(GetDataValue(GetRawValue(GetTextTag(GetKhoNhanBox(Me))), 0)))
        SetPromotionId(_goodsTransaction, ToIntValue(GetDataValue(GetRawValue(GetTextTag(GetPromotionBox(Me))), 0)))
        SetVendorId(_goodsTransaction, ToIntValue(GetDataValue(GetRawValue(GetTextTag(GetMaVvEdit(Me))), 0)))
        SetContactName(_goodsTransaction, GetTextBoxText(GetOngBaBox(Me)))
        SetAddress(_goodsTransaction, GetTextBoxText(GetDiaChiTextBox(Me)))
        SetTaxCode(_goodsTransaction, GetTextBoxText(GetMsThueTextBox(Me)))
        SetDescription(_goodsTransaction, GetTextBoxText(GetDienGiaiBox(Me)))
        SetIssueDescription(_goodsTransaction, GetTextBoxText(GetDienGiaiPxkTextBox(Me)))
        SetVoucherNo(_goodsTransaction, GetTextBoxText(GetSoCtBox(Me)))
        SetContractNo(_goodsTransaction, GetTextBoxText(GetHopDongIdSelector(Me)))

        ' The fixed-row count is used as a row index, so it points at the first row after the
        ' header. With one fixed row, row 1 is read, and all the totals below come from that row.
        rowIndex = GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me)))
        ' Contract amounts are aggregates computed over dtMaVT rather than grid cells, with 0
        ' given as the fallback for an empty result.
        SetContractAmount(_goodsTransaction, ToDecimalValue(GetDataValue(GetRawValue(ComputeTableValue(dtMaVT, LookupText(16074), LookupText(15650))), 0)))
        SetContractAmountForeign(_goodsTransaction, ToDecimalValue(GetDataValue(GetRawValue(ComputeTableValue(dtMaVT, LookupText(16102), LookupText(15650))), 0)))
        SetAmount(_goodsTransaction, ToDecimalValue(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), rowIndex, LookupText(11912))), 0)))
        SetForeignAmount(_goodsTransaction, ToDecimalValue(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), rowIndex, LookupText(11678))), 0)))
        SetVatAmount(_goodsTransaction, ToDecimalValue(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), rowIndex, LookupText(11100))), 0)))
        SetForeignVatAmount(_goodsTransaction, ToDecimalValue(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), rowIndex, LookupText(12786))), 0)))
        SetCostAmount(_goodsTransaction, ToDecimalValue(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), rowIndex, LookupText(12668))), 0)))
        SetForeignCostAmount(_goodsTransaction, ToDecimalValue(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), rowIndex, LookupText(12686))), 0)))
        SetDiscountAmount(_goodsTransaction, ToDecimalValue(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), rowIndex, LookupText(11958))), 0)))
        SetForeignDiscountAmount(_goodsTransaction, ToDecimalValue(GetDataValue(GetRawValue(GetGridCell(GetSubtotalEdit(Me), rowIndex, LookupText(12710))), 0)))

        ' The exchange rate is written only when the rate box holds a value. Otherwise the
        ' transaction keeps the rate it already had.
        If Not IsDbNullValue(GetRawValue(GetTextBoxValue(GetNhapTyGiaEdit(Me)))) Then
            SetExchangeRate(_goodsTransaction, ToDecimalValue(GetTextBoxValue(GetNhapTyGiaEdit(Me))))
        End If

        ' The payment type is taken from the combo only when an item is selected and its value is
        ' numeric; any other case stores 0.
        If GetComboSelectedIndex(GetTrangThaiComboBox(Me)) >= 0 And IsNumericValue(GetRawValue(GetSelectedCurrencyValue(GetTrangThaiComboBox(Me)))) Then
            SetPaymentTypeId(_goodsTransaction, ToIntValue(GetSelectedCurrencyValue(GetTrangThaiComboBox(Me))))
        Else
            SetPaymentTypeId(_goodsTransaction, 0)
        End If

        ' These values are fixed for every receipt: no payment date or interest, invoice creation
        ' on, import flag on, and delivery note fields blank.
        SetPaymentDate(_goodsTransaction, DateTime.MinValue)
        SetInterestRate(_goodsTransaction, Decimal.Zero)
        SetCreateInvoice(_goodsTransaction, True)
        SetPaymentMethodId(_goodsTransaction, 0)
        SetIsImport(_goodsTransaction, True)
        SetOriginalVoucherNo(_goodsTransaction, ToStringValue(SelectIf(CompareStrings(GetTextBoxText(GetSoCtGocTextBox(Me)), "", False) = 0, "", GetTextBoxText(GetSoCtGocTextBox(Me)))))
        SetDeliveryNote(_goodsTransaction, "")
        SetDeliveryNoteDate(_goodsTransaction, DateTime.MinValue)
    End Sub

    Public Sub swichDIEN_GIAI_CT_Editor(ByVal _ON As Boolean)
    End Sub

    ''' <summary>
    ''' Maps stored values 0 and 1 to looked-up display texts on one column of the tab-group grid,
    ''' so cells show text while the underlying value stays 0 or 1.
    ''' </summary>
    Public Sub MapCACH_TINHKH()
        Dim _listContants As Hashtable
        _listContants = New Hashtable
        AddHashEntry(_listContants, 0, LookupText(30186))
        AddHashEntry(_listContants, 1, LookupText(30220))
        SetRowDataMap(GetGridColumn(GetGridColumns(GetPstsTabGroup(Me)), LookupText(30260)), _listContants)
    End Sub

    ''' <summary>
    ''' A nonzero ID_PS replaces TransactionId, while the default 0 keeps the current one. The grid
    ''' is marked busy while it is rebound to _detailTable and its layout is restored.
    ''' </summary>
    Public Sub load_c1gPSChiPhiNK(Optional ByVal ID_PS As Integer = 0)
        Dim _Add As DataColumn

        If ID_PS <> 0 Then
            TransactionId = ID_PS
        End If

        SetGridIsBusy(GetTnkGrid(Me), True)
        ' New detail rows start with 0 in these two columns.
        SetColumnDefaultValue(GetColumnByName(GetTableColumns(_detailTable), LookupText(14042)), 0)
        SetColumnDefaultValue(GetColumnByName(GetTableColumns(_detailTable), LookupText(15590)), 0)
        ' The extra string column is added only when it is absent, so repeated loads do not try to
        ' add a duplicate name, which a DataColumnCollection rejects.
        If Not HasColumn(GetTableColumns(_detailTable), LookupText(13882)) Then
            _Add = New DataColumn(CStr(LookupText(13882)), GetType(String))
            SetColumnDefaultValue(_Add, 0)
            AddColumn(GetTableColumns(_detailTable), _Add)
        End If
        SetGridDataSource(GetTnkGrid(Me), _detailTable)
        RestoreGridCaption(GetTnkGrid(Me), Nothing, AutoSizeModeEnum.AllCells)
        ' Layout and print settings come from the account checkbox and the form's display flags.
        SetSystemList(GetTnkGrid(Me), _gridTable, LookupText(10364), LookupText(10384), LookupText(30292), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
        SetGridIsBusy(GetTnkGrid(Me), False)
    End Sub

    Public Sub InitDefaultValue()
        ' Defaults are applied only in action state 21; any other state leaves the controls as
        ' they are.
        If GetActionState(Me) = 21 Then
            SetTextBoxValue(GetNgayCtuPicker(Me), GetToday().Date)
            ' With the foreign-currency flag set, the rate box joins the Tab order and a looked-up
            ' currency is preselected, falling back to the first item. Otherwise the home currency
            ' id is selected, and an alert appears if it is not in the list.
            If m_TienNT Then
                SetControlTabStop(GetNhapTyGiaEdit(Me), True)
                SelectComboItem(GetTrangThaiComboBox(Me), LookupText(10292), LookupText(3430))
                If GetComboSelectedIndex(GetTrangThaiComboBox(Me)) < 0 Then
                    SetComboSelectedIndex(GetTrangThaiComboBox(Me), 0)
                End If
            Else
                SetControlTabStop(GetNhapTyGiaEdit(Me), False)
                SetComboSelectedValue(GetTrangThaiComboBox(Me), GetCurrencyId())
                If GetComboSelectedIndex(GetTrangThaiComboBox(Me)) < 0 Then
                    ShowAlert(LookupText(16136), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                End If
            End If

            ' The rate and m_TienNT are refreshed from the currency that actually ended up
            ' selected, so m_TienNT can change the branch taken on the next call.
            SetTextBoxValue(GetNhapTyGiaEdit(Me), GetExchangeRate(GetTrangThaiComboBox(Me)))
            m_TienNT = IsForeignCurrency(GetTrangThaiComboBox(Me))
        End If
    End Sub

End Class
