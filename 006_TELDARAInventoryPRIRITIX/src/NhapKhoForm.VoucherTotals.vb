' Loads a stored voucher into the entry form and fills the one-row subtotal grid from its data
' tables. loadChungTu runs the header and detail loaders, then totalPhatSinh, then refreshes
' views, buttons and totals. When the action state is 22, it also gives the voucher and every row
' of m_PhatSinhMainTable and ItemTable fresh identities and zeroed columns before switching the
' state to 21. totalPhatSinh reads m_PhatSinhMainTable, DetailTable and ItemTable, whose columns
' are set by the loaders and by the _voucher tab switches, and writes each aggregate into the
' subtotal grid.
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.Inventory
Imports TELDARA.LogManager
Imports TELDARA.Resources
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem

Partial Public Class NhapKhoForm
    Inherits FormBase16

    ''' <summary>
    ''' Main detail table read by both methods here; loadChungTu checks it for Nothing before
    ''' walking its rows.
    ''' </summary>
    Private m_PhatSinhMainTable As DataTable
#Region "method Load Values"

    ''' <summary>
    ''' ID_PS defaults to 0 and is passed only to clsPSTH_Load; the other loaders take no voucher
    ''' id.
    ''' </summary>
    Public Sub loadChungTu(Optional ByVal ID_PS As Integer = 0)
        Try
            clsPSTH_Load(ID_PS)
            loadPSCT()
            loadPSCP()
            loadPSVAT(0)
            ' Totals are computed from the freshly loaded tables before the state-22 reset, which
            ' only changes ids and zeroes the reset columns.
            totalPhatSinh()
            ' State 22 turns the loaded voucher into a new one: new record GUID, status 0, a
            ' regenerated voucher number and not posted.
            If GetActionState(Me) = 22 Then
                SetRecordId(_goodsTransaction, CreateNewGuid())
                SetTransactionStatus(_goodsTransaction, 0)
                ' The number is built from the form's default value plus the separator character
                ' and increment position held by _voucher, then copied into the voucher-number
                ' text box.
                SetVoucherNo(_goodsTransaction, GenerateAutoCode(ToStringValue(GetFormDefaultValue(Me, LookupText(11348), String.Empty)), ToCharValue(GetSeparator(_voucher)), GetIncPos(_voucher)))
                SetTextBoxText(GetSoCtBox(Me), GetVoucherNo(_goodsTransaction))
                SetPosted(_goodsTransaction, False)
                If m_PhatSinhMainTable IsNot Nothing Then
                    ' Count minus one makes an empty table give -1, so the loop body never runs.
                    Dim maxrowsPS As Integer = GetRowCount2(GetRows(m_PhatSinhMainTable)) - 1
                    For rowPS As Integer = 0 To maxrowsPS
                        ' Each row gets its own new GUID so no row keeps the id it had in the
                        ' loaded voucher.
                        SetRowValue(GetRowAt(GetRows(m_PhatSinhMainTable), rowPS), LookupText(13994), CreateNewGuid())
                        SetRowValue(GetRowAt(GetRows(m_PhatSinhMainTable), rowPS), LookupText(14010), 0)
                        SetRowValue(GetRowAt(GetRows(m_PhatSinhMainTable), rowPS), LookupText(14024), 0)
                    Next
                End If
                If ItemTable IsNot Nothing Then
                    Dim maxrowsItem As Integer = GetRowCount2(GetRows(ItemTable)) - 1
                    For rowItem As Integer = 0 To maxrowsItem
                        SetRowValue(GetRowAt(GetRows(ItemTable), rowItem), LookupText(13994), CreateNewGuid())
                        SetRowValue(GetRowAt(GetRows(ItemTable), rowItem), LookupText(14010), 0)
                        SetRowValue(GetRowAt(GetRows(ItemTable), rowItem), LookupText(14024), 0)
                        ' ItemTable rows also have a fourth column zeroed that the main table rows
                        ' do not.
                        SetRowValue(GetRowAt(GetRows(ItemTable), rowItem), LookupText(14042), 0)
                    Next
                End If
                ' Moving to state 21 means a later call repeats the reset only if the state is set
                ' back to 22.
                SetActionState(Me, 21)
            End If
            setviewMA_KHO()
            setviewMA_KHO_NHAN()
            setviewMA_SP()
            SetButtonStates(m_TienNT)
            RefreshControlStates()
            UpdateTotals()
            ' Runs last so the position update sees the transaction after any reset above.
            UpdatePositionItem(GetTransactionId(_goodsTransaction), 12)
        Catch ex As Exception
            ShowNotification(GetErrorMessage(ex), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    Public Sub totalPhatSinh()
        ' Pending grid and binding edits are committed first so a value still being typed is
        ' counted in the aggregates.
        FinishGridEditing(GetCtGrid(Me))
        EndBindingEdit(GetBindingManager(GetBindingContext(Me), m_PhatSinhMainTable))
        ' In C1FlexGrid the fixed rows come first, so the fixed-row count is the index of the
        ' first data row, where every total is written.
        Dim rowno As Integer = GetGridFixedRowCount(GetGridRows(GetSubtotalEdit(Me)))
        SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(11466), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(15620), LookupText(15650)), 0))
        SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(11912), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(15754), LookupText(15650)), 0))
        SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(11678), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(15802), LookupText(15650)), 0))
        ' The subtotal column is shown or hidden to match the same column in the detail grid.
        SetRowColVisible(GetGridColumn(GetGridColumns(GetSubtotalEdit(Me)), LookupText(11924)), IsRowColVisible(GetGridColumn(GetGridColumns(GetCtGrid(Me)), LookupText(11924))))
        SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(11924), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(16074), LookupText(15650)), 0))

        ' A disabled tab writes 0 instead of leaving its cells alone, so totals from a previously
        ' loaded voucher do not linger and the combined totals below add zero for it.
        If IsCpTabEnabled(_voucher) Then
            FinishGridEditing(GetCpGrid(Me))
            EndBindingEdit(GetBindingManager(GetBindingContext(Me), DetailTable))
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(12668), GetDataValue(ComputeTableValue(DetailTable, LookupText(15830), LookupText(15650)), 0))
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(12686), GetDataValue(ComputeTableValue(DetailTable, LookupText(15858), LookupText(15650)), 0))
        Else
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(12668), 0)
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(12686), 0)
        End If

        If IsCkTabEnabled(_voucher) Then
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(11958), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(15892), LookupText(15650)), 0))
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(12710), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(15920), LookupText(15650)), 0))
        Else
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(11958), 0)
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(12710), 0)
        End If

        If IsGgTabEnabled(_voucher) Then
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29730), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(29748), LookupText(15650)), 0))
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29776), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(29800), LookupText(15650)), 0))
        Else
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29730), 0)
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29776), 0)
        End If

        If IsTnkTabEnabled(_voucher) Then
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29834), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(29854), LookupText(15650)), 0))
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29884), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(29910), LookupText(15650)), 0))
        Else
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29834), 0)
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29884), 0)
        End If

        If IsTdbTabEnabled(_voucher) Then
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29946), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(29966), LookupText(15650)), 0))
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29996), GetDataValue(ComputeTableValue(m_PhatSinhMainTable, LookupText(30022), LookupText(15650)), 0))
        Else
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29946), 0)
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(29996), 0)
        End If

        ' The VAT amounts come from ItemTable, so that grid's edits are committed before it is
        ' aggregated.
        If IsVatTabEnabled(_voucher) Then
            FinishGridEditing(GetVatGrid(Me))
            EndBindingEdit(GetBindingManager(GetBindingContext(Me), ItemTable))
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(11100), GetDataValue(ComputeTableValue(ItemTable, LookupText(15954), LookupText(15650)), 0))
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(12786), GetDataValue(ComputeTableValue(ItemTable, LookupText(15984), LookupText(15650)), 0))
        Else
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(11100), 0)
            SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(12786), 0)
        End If

        ' Reads the cells written above, so it must stay after every tab block. Five cells are
        ' added and two subtracted: with 100, 10, 5, 0 and 0 added and 3 and 2 subtracted, the
        ' cell becomes 110.
        SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(16020),
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(11912)), 0) +
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(11100)), 0) +
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(12668)), 0) +
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(29834)), 0) +
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(29946)), 0) -
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(11958)), 0) -
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(29730)), 0))
        ' Same shape as the previous total but over the parallel set of cells, again relying on
        ' zeros written for disabled tabs.
        SetGridCellValue(GetSubtotalEdit(Me), rowno, LookupText(16038),
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(11678)), 0) +
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(12786)), 0) +
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(12686)), 0) +
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(29884)), 0) +
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(29996)), 0) -
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(12710)), 0) -
            GetDataValue(GetGridCell(GetSubtotalEdit(Me), rowno, LookupText(29776)), 0))
        ' Columns are sized after every value is in place so the widths fit the final numbers.
        AutoSizeGridColumns(GetSubtotalEdit(Me))
    End Sub

#End Region 'method Load Values


End Class
