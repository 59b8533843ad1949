' Loads the detail lines of the current goods transaction into the form's grids, using the
' transaction id held in _goodsTransaction. loadPSCT fetches one detail table and binds that same
' table to the main grid and to each tab grid the voucher enables, including the asset grid for
' asset transactions. loadPSVAT and loadPSCP fill the VAT and cost grids from their own tables.
' Each binding is bracketed by busy on/off calls and followed by caption and list setup. loadPSVAT
' can switch the transaction id first, so calling it with an id before loadPSCT or loadPSCP makes
' them load that transaction.
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.CoreLib

Partial Public Class NhapKhoForm
    Inherits FormBase16

    ''' <summary>
    ''' Detail table shared by the main grid and every enabled tab grid; it is replaced on each
    ''' loadPSCT call, so rows edited in any of those grids live in one table.
    ''' </summary>
    Private m_PS0809 As DataTable

    Public Sub loadPSCT()
        Dim grid As Object
        Me.Cursor = Cursors.WaitCursor
        m_PS0809 = CType(LoadGoodsTransactionDetail(GoodsTransaction, GetTransactionId(_goodsTransaction), IsCkTabEnabled(_voucher), IsGgTabEnabled(_voucher), IsTnkTabEnabled(_voucher), IsTdbTabEnabled(_voucher), IsAssetTransaction), DataTable)
        ' The check column is added only when the loaded table lacks it, so a table that already
        ' has one keeps it. The default of 0 makes new rows start unchecked.
        If m_PS0809.Columns.Contains("Chon") = False Then
            Dim col As New DataColumn("Chon", GetType(Boolean))
            col.DefaultValue = 0
            m_PS0809.Columns.Add(col)
        End If
        ' The filter string applies to the table's DefaultView, so it limits the rows shown
        ' through that view, not the rows stored.
        m_PS0809.DefaultView.RowFilter = CStr(LookupText(14058))

        ' Busy is switched on before the source changes and off after, bracketing the rebinding.
        SetGridIsBusy(GetCtGrid(Me), True)
        SetGridDataSource(GetCtGrid(Me), m_PS0809)
        SetGridIsBusy(GetCtGrid(Me), False)
        RestoreGridCaption(GetCtGrid(Me), Nothing, AutoSizeModeEnum.AllCells)
        ' The grid is read back, styled for one unit-of-measure column, and stored with SetGridCt.
        ' It is read again before the second column so that styling builds on the stored result.
        grid = GetCtGrid(Me)
        UnitOfMeasure.SetStyleDonViTinh(grid, CStr(LookupText(13160)), CStr(LookupText(14092)), Nothing)
        SetGridCt(Me, CType(grid, GridControl))
        grid = GetCtGrid(Me)
        UnitOfMeasure.SetStyleDonViTinh(grid, CStr(LookupText(12566)), CStr(LookupText(14092)), Nothing)
        SetGridCt(Me, CType(grid, GridControl))
        ' The account table is loaded only when detail lines exist and the cached table is missing
        ' or empty. The tab grids below reuse the same _gridTable.
        If m_PS0809.Rows.Count > 0 Then
            If _gridTable Is Nothing OrElse _gridTable.Rows.Count <= 0 Then
                _gridTable = CType(LoadAccountTable(Account, LookupText(12128)), DataTable)
            End If
            SetSystemList(GetCtGrid(Me), _gridTable, LookupText(10364), LookupText(10384), GetControlTag(GetCtGrid(Me)).ToString(), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
        End If

        ' Each tab grid below is bound only when the voucher enables its tab, and it gets the same
        ' m_PS0809 instance as the main grid.
        If IsCkTabEnabled(_voucher) Then
            SetGridIsBusy(GetCkGrid(Me), True)
            SetGridDataSource(GetCkGrid(Me), m_PS0809)
            RestoreGridCaption(GetCkGrid(Me), Nothing, AutoSizeModeEnum.AllCellsExceptHeader)
            SetGridIsBusy(GetCkGrid(Me), False)
            SetSystemList(GetCkGrid(Me), _gridTable, LookupText(10364), LookupText(10384), GetControlTag(GetCkGrid(Me)).ToString(), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
        End If

        If IsGgTabEnabled(_voucher) Then
            SetGridIsBusy(GetGgGrid(Me), True)
            SetGridDataSource(GetGgGrid(Me), m_PS0809)
            SetGridIsBusy(GetGgGrid(Me), False)
            RestoreGridCaption(GetGgGrid(Me), Nothing, AutoSizeModeEnum.AllCellsExceptHeader)
            SetSystemList(GetGgGrid(Me), _gridTable, LookupText(10364), LookupText(10384), GetControlTag(GetGgGrid(Me)).ToString(), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
        End If

        If IsTnkTabEnabled(_voucher) Then
            SetGridIsBusy(GetTnkGrid(Me), True)
            SetGridDataSource(GetTnkGrid(Me), m_PS0809)
            RestoreGridCaption(GetTnkGrid(Me), Nothing, AutoSizeModeEnum.AllCellsExceptHeader)
            SetGridIsBusy(GetTnkGrid(Me), False)
            SetSystemList(GetTnkGrid(Me), _gridTable, LookupText(10364), LookupText(10384), GetControlTag(GetTnkGrid(Me)).ToString(), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
        End If

        If IsTdbTabEnabled(_voucher) Then
            SetGridIsBusy(GetTdbGrid(Me), True)
            SetGridDataSource(GetTdbGrid(Me), m_PS0809)
            RestoreGridCaption(GetTdbGrid(Me), Nothing, AutoSizeModeEnum.AllCellsExceptHeader)
            SetGridIsBusy(GetTdbGrid(Me), False)
            SetSystemList(GetTdbGrid(Me), _gridTable, LookupText(10364), LookupText(10384), GetControlTag(GetTdbGrid(Me)).ToString(), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
        End If

        ' For asset transactions, three optional columns get a default of 0 before binding, so
        ' rows added through the asset grid start at 0 instead of DBNull. Any column the table
        ' lacks is skipped.
        If IsAssetTransaction Then
            SetGridIsBusy(GetPstsTabGroup(Me), True)
            If m_PS0809.Columns.IndexOf(CStr(LookupText(30058))) >= 0 Then
                m_PS0809.Columns(CStr(LookupText(30058))).DefaultValue = 0
            End If
            If m_PS0809.Columns.IndexOf(CStr(LookupText(30076))) >= 0 Then
                m_PS0809.Columns(CStr(LookupText(30076))).DefaultValue = 0
            End If
            If m_PS0809.Columns.IndexOf(CStr(LookupText(30104))) >= 0 Then
                m_PS0809.Columns(CStr(LookupText(30104))).DefaultValue = 0
            End If
            SetGridDataSource(GetPstsTabGroup(Me), m_PS0809)
            RestoreGridCaption(GetPstsTabGroup(Me), Nothing, AutoSizeModeEnum.AllCellsExceptHeader)
            SetGridIsBusy(GetPstsTabGroup(Me), False)
            ' Runs after binding. The two style calls that follow are applied only if the table
            ' has the named columns.
            MapCACH_TINHKH()
            If m_PS0809.Columns.IndexOf(CStr(LookupText(30140))) >= 0 Then
                ApplyFundSourceStyle(GetPstsTabGroup(Me), LookupText(30140))
            End If
            If m_PS0809.Columns.IndexOf(CStr(LookupText(30164))) >= 0 Then
                ApplyAssetTypeStyle(GetPstsTabGroup(Me), LookupText(30164))
            End If
        End If

        ' Runs after all bindings, so the main grid's fixed column count reflects its final
        ' columns.
        SetGridCol(GetCtGrid(Me), GetFixedColumnCount(GetGridColumns(GetCtGrid(Me))))
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' An ID_PS of 0 keeps the current transaction id. For example, loadPSVAT(25) stores 25 in
    ''' _goodsTransaction first, so this load and later loadPSCT or loadPSCP calls read transaction
    ''' 25.
    ''' </summary>
    Public Sub loadPSVAT(Optional ID_PS As Integer = 0)
        If Not ID_PS = 0 Then
            SetTransactionId(_goodsTransaction, ID_PS)
        End If
        SetGridIsBusy(GetVatGrid(Me), True)
        ItemTable = CType(LoadGoodsTransactionVat(GoodsTransaction, GetTransactionId(_goodsTransaction)), DataTable)
        ' These two columns are read without a check, so the VAT table must contain them.
        ' DataColumnCollection returns Nothing for a missing name, and setting DefaultValue on it
        ' would then throw.
        ItemTable.Columns(CStr(LookupText(14042))).DefaultValue = 0
        ItemTable.Columns(CStr(LookupText(15590))).DefaultValue = 0
        If ItemTable.Columns.Contains("Chon") = False Then
            Dim col As New DataColumn("Chon", GetType(Boolean))
            col.DefaultValue = 0
            ItemTable.Columns.Add(col)
        End If
        Dim sSQL As String = CStr(LookupText(15558))
        ItemTable.DefaultView.RowFilter = sSQL
        SetGridDataSource(GetVatGrid(Me), ItemTable)
        RestoreGridCaption(GetVatGrid(Me), Nothing, AutoSizeModeEnum.AllCells)
        ' An empty tag string is passed here where the other grids pass their control tag.
        ' _gridTable is whatever loadPSCT last cached.
        SetSystemList(GetVatGrid(Me), _gridTable, LookupText(10364), LookupText(10384), "", IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
        SetGridIsBusy(GetVatGrid(Me), False)
    End Sub

    Public Sub loadPSCP()
        Me.Cursor = Cursors.WaitCursor
        ' The cost table loads only when the voucher enables its tab; otherwise the grid keeps its
        ' previous source. The cursor is reset either way.
        If IsCpTabEnabled(_voucher) Then
            DetailTable = CType(LoadGoodsTransactionCp(GoodsTransaction, GetTransactionId(_goodsTransaction)), DataTable)
            If DetailTable.Columns.Contains("Chon") = False Then
                Dim col_newP As New DataColumn("Chon", GetType(Boolean))
                col_newP.DefaultValue = 0
                DetailTable.Columns.Add(col_newP)
            End If
            DetailTable.DefaultView.RowFilter = CStr(LookupText(14058))
            SetGridIsBusy(GetCpGrid(Me), True)
            SetGridDataSource(GetCpGrid(Me), DetailTable)
            RestoreGridCaption(GetCpGrid(Me), Nothing, AutoSizeModeEnum.AllCellsExceptHeader)
            SetGridIsBusy(GetCpGrid(Me), False)
            SetSystemList(GetCpGrid(Me), _gridTable, LookupText(10364), LookupText(10384), GetControlTag(GetCpGrid(Me)).ToString(), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), ShowGridLines, ShowTotals, ShowSignature, ShowPageNumbers, ShowDate, ShowCompanyName, ShowTitle)
        End If
        Me.Cursor = Cursors.Default
    End Sub

End Class
