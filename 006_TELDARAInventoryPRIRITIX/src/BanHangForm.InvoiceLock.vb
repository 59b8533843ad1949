' Applies read-only and editing locks to the form's header fields and its four grids, and supplies
' per-row arithmetic for the debit grid. SetInvoiceProtection works out one effective editable
' flag from the caller's value, bit 1 of _parsedCount, the goods-issue transaction status and the
' invoice id. It then pushes that flag to the header controls, to each grid's add-new and bypass
' settings, and to named columns. In the VAT grid, four columns also honour a system setting that
' is read only when that _parsedCount bit is set. GetTY_GIA reads a header field and forces it to
' one when it is zero, and the two row handlers multiply pairs of debit-grid cells and write the
' rounded results back into the same row.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Common
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.Report.Common
Imports TELDARA.Resources
Imports TELDARA.Transaction.Common
Partial Public Class BanHangForm
    Inherits FormBase16

    ''' <summary>
    ''' Only a True argument does anything: a False call returns at once and leaves every control as
    ''' it was. When bit 1 of _parsedCount is set, the form can still end up locked, and lockHDDT is
    ''' read from a system setting.
    ''' </summary>
    Public Sub SetInvoiceProtection(ByVal _Editable As Boolean)
        If Not _Editable Then Exit Sub
        Dim isHDDT As Boolean = _parsedCount.HasFlag(1)
        Dim lockHDDT As Boolean = False
        If isHDDT Then
            ' Whatever GetSystemSetting returns is converted with ToString and parsed by
            ' Boolean.TryParse, so any text other than True or False (in any case) leaves lockHDDT
            ' False.
            If Not Boolean.TryParse(GetSystemSetting(GetResourceString(12372), GetResourceString(12398), GetResourceString(10176), BoolToText(False), GetResourceString(12436)).ToString(), lockHDDT) Then
                lockHDDT = False
            End If
            ' The checks are alternatives. Status bit 512 is tested first, and the invoice id is
            ' looked up only when that bit is clear; either one turns the whole form read-only.
            If GetTransStatus(_goodsIssue).HasFlag(512) Then
                _Editable = False
            ElseIf GetInvoiceId(RefInfo) <> 0 Then
                _Editable = False
            End If
            lockHDDT = lockHDDT AndAlso isHDDT
        End If

        ' From here on, a single effective flag drives every control: header drop-downs and text
        ' boxes become read-only exactly when _Editable is False.
        SetDropDownReadOnly(GetVoucherNumber(Me), Not _Editable)
        SetDropDownReadOnly(GetVoucherDate(Me), Not _Editable)
        SetDropDownReadOnly(GetCustomerCode(Me), Not _Editable)
        SetTextBoxReadOnly(GetCustomerName(Me), Not _Editable)
        SetDropDownReadOnly(GetSalutation(Me), Not _Editable)
        SetTextBoxReadOnly(GetAddress(Me), Not _Editable)
        SetTextBoxReadOnly(GetTaxCode(Me), Not _Editable)
        SetDropDownReadOnly(GetUnitPrice(Me), Not _Editable)

        Dim grid As GridControl
        Dim ctext As String

        ' Debit grid: add-new and bypass follow _Editable, and each listed column is looked up by
        ' the resource name alone, without the tag text read into ctext.
        grid = GetDebitGrid(Me)
        ctext = DbHelper.GetValue(Of String)(GetControlTag(GetDebitGrid(Me)), "")
        SetGridAllowAddNew(grid, _Editable)
        SetGridBypassNonEdit(grid, _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12112)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12306)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12566)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11466)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12582)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11886)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11896)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12608)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11822)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11834)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12624)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11912)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11924)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12644)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11678)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11852)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11866)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12668)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12686)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(11958)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12710)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), GetResourceString(12734)), _Editable)

        grid = GetCreditGrid(Me)
        ' For the credit, K and VAT grids, the column name is the grid's tag text followed by the
        ' resource name. The tag text is empty when GetValue falls back to its default, so
        ' changing a grid's tag changes which columns these lines find.
        ctext = DbHelper.GetValue(Of String)(GetControlTag(GetCreditGrid(Me)), "")
        SetGridAllowAddNew(grid, _Editable)
        SetGridBypassNonEdit(grid, _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11912)), _Editable)

        ' Grid K only gets its add-new and bypass settings; none of its columns are set
        ' individually.
        grid = GetGridK(Me)
        ctext = DbHelper.GetValue(Of String)(GetControlTag(GetGridK(Me)), "")
        SetGridAllowAddNew(grid, _Editable)
        SetGridBypassNonEdit(grid, _Editable)

        grid = GetGridVat(Me)
        ctext = DbHelper.GetValue(Of String)(GetControlTag(GetGridVat(Me)), "")
        SetGridAllowAddNew(grid, _Editable)
        SetGridBypassNonEdit(grid, _Editable)
        ' These four VAT columns also stay locked when lockHDDT is True. For example, _Editable
        ' True with lockHDDT True gives False, while the later columns follow _Editable alone.
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11146)), _Editable And Not lockHDDT)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(802)), _Editable And Not lockHDDT)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11164)), _Editable And Not lockHDDT)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11182)), _Editable And Not lockHDDT)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(10990)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11120)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(12754)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11068)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11100)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(12786)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11198)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11218)), _Editable)
        ' This column is touched only when GetColumnIndex reports a non-negative index, so a VAT
        ' grid layout without it is left alone.
        If GetColumnIndex(GetGridCols(grid), ctext & GetResourceString(12812)) >= 0 Then
            SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(12812)), _Editable)
        End If
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11240)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11258)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(12828)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(10970)), _Editable)
        SetCellAllowEditing(GetColumnByName(GetGridCols(grid), ctext & GetResourceString(11466)), _Editable)
    End Sub
    ''' <summary>
    ''' Reads the header field returned by GetUnitPrice through GetDataValue, with 0 as the
    ''' fallback. A zero is never returned: the user is alerted, and 1 is both written back to the
    ''' field and returned.
    ''' </summary>
    Public Function GetTY_GIA() As [Decimal]
        Dim ty_gia As [Decimal] = CDec(GetDataValue(GetTextValue(GetUnitPrice(Me)), 0))

        If ty_gia = [Decimal].Zero Then
            ShowAlert(GetResourceString(12846), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ty_gia = [Decimal].One
            SetC1TextBoxValue(GetUnitPrice(Me), ty_gia)
        End If
        Return ty_gia
    End Function
    ''' <summary>
    ''' Debit-grid row handler. It acts only when both factor cells are nonzero after GetDataValue
    ''' maps empty values to 0; otherwise the row is left untouched.
    ''' </summary>
    Public Sub GIA_QD_vs_SO_LUONG_QD___TIEN2(ByVal sender As Object, ByVal rowIndex As Integer)
        If (GetDataValue(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(12582)), 0) <> 0) _
                And (GetDataValue(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(12608)), 0) <> 0) Then
            ' The product is passed through RoundAmount before use. The total then adds the 11958
            ' cell and subtracts the 12036 cell, both defaulting to 0. For example, a rounded
            ' product of 7.5 with 1 added and 0.5 subtracted gives Tongtien 8.
            Dim Thanhtien As [Decimal] = RoundAmount(CDec(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(12582)) * GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(12608))))
            Dim Tongtien As [Decimal] = CDec(Thanhtien + GetDataValue(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(11958)), 0) - GetDataValue(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(12036)), 0))
            ' The product is stored only when its target column is visible, but the total cell is
            ' written in either case.
            If IsCellVisible(GetColumnByName(GetGridCols(GetDebitGrid(Me)), GetResourceString(11924))) Then
                SetGridCell(GetDebitGrid(Me), rowIndex, GetResourceString(11924), Thanhtien)
            End If
            SetGridCell(GetDebitGrid(Me), rowIndex, GetResourceString(11852), Tongtien)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern with a different pair of debit-grid cells: when both are nonzero, their rounded
    ''' product goes into the 11912 cell. If either factor is zero, that cell keeps its previous
    ''' value.
    ''' </summary>
    Public Sub GIA_vs_SO_LUONG___TIEN(ByVal sender As Object, ByVal rowIndex As Integer)
        If (GetDataValue(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(11466)), 0) <> 0) _
                And (GetDataValue(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(11886)), 0) <> 0) Then
            Dim Thanhtien As [Decimal] = RoundAmount(CDec(GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(11466)) * GetGridCellValue(GetDebitGrid(Me), rowIndex, GetResourceString(11886))))
            SetGridCell(GetDebitGrid(Me), rowIndex, GetResourceString(11912), Thanhtien)
        End If
    End Sub
End Class
