' The partial form class pulls detail rows linked to a voucher into GoodsDetailTable and loads the
' VAT grid. ImportLinkDataDetails fetches linked rows for an id, copies each into a new detail
' row, swaps account and paired id fields by voucher kind, and fills blanks from voucher defaults.
' It then builds a list of MappingInfo lookups against the account, object, product, item and task
' tables and applies them in one DbHelper.MappingDataTable call. loadPSVAT reloads _detailTable
' for the current id on _goodsIssue and binds it to the VAT grid together with AccountTable. The
' import loads AccountTable lazily, so the VAT grid gets whatever AccountTable holds when
' loadPSVAT runs.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class BanHangForm
    Inherits FormBase16

#Region " Locals definition "
#End Region

#Region " ImportLinkDataAll "
    ''' <summary>
    ''' Rows are appended to GoodsDetailTable, which is never cleared here. Any exception is shown
    ''' as an alert and logged, not rethrown, so rows added before a failure stay in the table.
    ''' </summary>
    Public Sub ImportLinkDataDetails(ByVal id_ps As Integer)
        Dim dt As DataTable
        Dim tmpId As Integer
        Dim maps As List(Of MappingInfo)
        Dim map As MappingInfo
        Dim dr As DataRow
        Try
            ' The voucher kind picks the direction argument: kind 1 passes 1 and every other kind
            ' passes -1.
            If GetVoucherKindId(_voucher) = 1 Then
                dt = DirectCast(GetLinkedDetailData(id_ps, 1), DataTable)
            Else
                dt = DirectCast(GetLinkedDetailData(id_ps, -1), DataTable)
            End If
            tmpId = 0
            ' If the linked query returns no rows, nothing is added, but the mapping blocks below
            ' still run over the existing GoodsDetailTable.
            For i As Integer = 0 To GetRowCount2(GetTableRows(dt)) - 1
                dr = NewDataRow(GoodsDetailTable)
                ' Values from the linked row are copied into a fresh row built on
                ' GoodsDetailTable's schema before the adjustments below.
                ImportDataRowValues(dr, GetRowAt(GetTableRows(dt), i))

                ' In both branches the field about to be overwritten is copied to the opposite
                ' field first. For kind 1, the 10572 value moves to 10614 and 10572 takes the
                ' voucher's GetDk1IdTkNo, with the code in 10364. Other kinds do the reverse with
                ' GetDk1IdTkCo and 10384.
                If GetVoucherKindId(_voucher) = 1 Then
                    SetDataRowValue(dr, GetResourceString(10614), GetRowField(dr, GetResourceString(10572)))
                    SetDataRowValue(dr, GetResourceString(10572), GetDk1IdTkNo(_voucher))
                    SetDataRowValue(dr, GetResourceString(10364), GetDk1MaTkNo(_voucher))
                Else
                    SetDataRowValue(dr, GetResourceString(10572), GetRowField(dr, GetResourceString(10614)))
                    SetDataRowValue(dr, GetResourceString(10614), GetDk1IdTkCo(_voucher))
                    SetDataRowValue(dr, GetResourceString(10384), GetDk1MaTkCo(_voucher))
                End If

                ' Four column pairs use the same rule. When the first column reads as a nonzero
                ' integer, it trades values with the second column. Example: first=7, second=3
                ' becomes first=3, second=7. When it reads as 0, the default given to GetValue,
                ' the pair is left as it is.
                tmpId = DbHelper.GetValue(Of Integer)(GetRowField(dr, GetResourceString(10794)), 0)
                If tmpId <> 0 Then
                    SetDataRowValue(dr, GetResourceString(10794), GetRowField(dr, GetResourceString(10764)))
                    SetDataRowValue(dr, GetResourceString(10764), tmpId)
                End If

                tmpId = DbHelper.GetValue(Of Integer)(GetRowField(dr, GetResourceString(10840)), 0)
                If tmpId <> 0 Then
                    SetDataRowValue(dr, GetResourceString(10840), GetRowField(dr, GetResourceString(10810)))
                    SetDataRowValue(dr, GetResourceString(10810), tmpId)
                End If

                tmpId = DbHelper.GetValue(Of Integer)(GetRowField(dr, GetResourceString(10886)), 0)
                If tmpId <> 0 Then
                    SetDataRowValue(dr, GetResourceString(10886), GetRowField(dr, GetResourceString(10856)))
                    SetDataRowValue(dr, GetResourceString(10856), tmpId)
                End If

                tmpId = DbHelper.GetValue(Of Integer)(GetRowField(dr, GetResourceString(10932)), 0)
                If tmpId <> 0 Then
                    SetDataRowValue(dr, GetResourceString(10932), GetRowField(dr, GetResourceString(10902)))
                    SetDataRowValue(dr, GetResourceString(10902), tmpId)
                End If

                ' These defaults run after the kind-specific step and the swaps, so they fill only
                ' fields that are still empty at this point.
                If IsDataEmpty(GetRowField(dr, GetResourceString(10572))) Then
                    SetDataRowValue(dr, GetResourceString(10572), GetDk1IdTkNo(_voucher))
                End If
                If IsDataEmpty(GetRowField(dr, GetResourceString(10614))) Then
                    SetDataRowValue(dr, GetResourceString(10614), GetDk1IdTkCo(_voucher))
                End If
                ' An empty description takes the transaction description of _goodsIssue.
                If IsDataEmpty(GetRowField(dr, GetResourceString(10948))) Then
                    SetDataRowValue(dr, GetResourceString(10948), GetTransDescription(_goodsIssue))
                End If

                ' The row is added only after all adjustments, so no half-adjusted row reaches the
                ' table.
                AddDataRow(GetTableRows(GoodsDetailTable), dr)
            Next

            ' The account table is loaded once and kept in AccountTable for later calls, including
            ' the VAT grid setup in loadPSVAT.
            If AccountTable Is Nothing Then
                AccountTable = DirectCast(LoadTaiKhoanTableByName(_account, GetResourceString(12128)), DataTable)
            End If

            maps = New List(Of MappingInfo)

            ' Each block adds a mapping only when an aggregate over GoodsDetailTable is nonzero; a
            ' null result becomes 0 through GetDataValue and adds nothing. The mapping key names
            ' the detail column, the dictionary key names the lookup column, and the outputs name
            ' the columns written back. This block and the next share one account source and key
            ' and differ only in the detail column and outputs.
            If CInt(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(14170), GetResourceString(14204)), 0)) <> 0 Then
                map = New MappingInfo()
                SetMappingId(map, GetResourceString(14254))
                SetDictionaryData(map, AccountTable)
                SetDictionarySource(map, GetResourceString(14282))
                SetDictionaryKey(map, GetResourceString(14338))
                SetMappingKey(map, GetResourceString(10572))
                SetMappingOutputs(map, GetResourceString(14352))
                maps.Add(map)
            End If

            If CInt(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(14384), GetResourceString(14418)), 0)) <> 0 Then
                map = New MappingInfo()
                SetMappingId(map, GetResourceString(14254))
                SetDictionaryData(map, AccountTable)
                SetDictionarySource(map, GetResourceString(14282))
                SetDictionaryKey(map, GetResourceString(14338))
                SetMappingKey(map, GetResourceString(10614))
                SetMappingOutputs(map, GetResourceString(14468))
                maps.Add(map)
            End If

            ' Object lookups match on 10764 and 10794, the pair swapped in the loop above, so they
            ' see the values after the swap.
            If CInt(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(14500), GetResourceString(14528)), 0)) <> 0 Then
                map = New MappingInfo()
                SetMappingId(map, GetResourceString(14572))
                SetDictionaryData(map, _objectTable)
                SetDictionarySource(map, GetResourceString(14600))
                SetDictionaryKey(map, GetResourceString(10764))
                SetMappingKey(map, GetResourceString(10764))
                SetMappingOutputs(map, GetResourceString(146))
                maps.Add(map)
            End If

            If CInt(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(14656), GetResourceString(14686)), 0)) <> 0 Then
                map = New MappingInfo()
                SetMappingId(map, GetResourceString(14572))
                SetDictionaryData(map, _objectTable)
                SetDictionarySource(map, GetResourceString(14600))
                SetDictionaryKey(map, GetResourceString(10794))
                SetMappingKey(map, GetResourceString(10794))
                SetMappingOutputs(map, GetResourceString(14732))
                maps.Add(map)
            End If

            ' Both product lookups use dictionary key 10130 against detail columns 10810 and
            ' 10840, the second swapped pair.
            If CInt(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(14760), GetResourceString(14788)), 0)) <> 0 Then
                map = New MappingInfo()
                SetMappingId(map, GetResourceString(14832))
                SetDictionaryData(map, ProductTable)
                SetDictionarySource(map, GetResourceString(14860))
                SetDictionaryKey(map, GetResourceString(10130))
                SetMappingKey(map, GetResourceString(10810))
                SetMappingOutputs(map, GetResourceString(14916))
                maps.Add(map)
            End If

            If CInt(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(14942), GetResourceString(14972)), 0)) <> 0 Then
                map = New MappingInfo()
                SetMappingId(map, GetResourceString(14832))
                SetDictionaryData(map, ProductTable)
                SetDictionarySource(map, GetResourceString(14860))
                SetDictionaryKey(map, GetResourceString(10130))
                SetMappingKey(map, GetResourceString(10840))
                SetMappingOutputs(map, GetResourceString(15018))
                maps.Add(map)
            End If

            ' Both item lookups key on 10856 and read detail columns 10856 and 10886, the third
            ' swapped pair.
            If CInt(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15046), GetResourceString(15074)), 0)) <> 0 Then
                map = New MappingInfo()
                SetMappingId(map, GetResourceString(15118))
                SetDictionaryData(map, ItemTable)
                SetDictionarySource(map, GetResourceString(15146))
                SetDictionaryKey(map, GetResourceString(10856))
                SetMappingKey(map, GetResourceString(10856))
                SetMappingOutputs(map, GetResourceString(414))
                maps.Add(map)
            End If

            If CInt(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15202), GetResourceString(15232)), 0)) <> 0 Then
                map = New MappingInfo()
                SetMappingId(map, GetResourceString(15118))
                SetDictionaryData(map, ItemTable)
                SetDictionarySource(map, GetResourceString(15146))
                SetDictionaryKey(map, GetResourceString(10856))
                SetMappingKey(map, GetResourceString(10886))
                SetMappingOutputs(map, GetResourceString(15278))
                maps.Add(map)
            End If

            ' Both task lookups key on 10902 and read detail columns 10902 and 10932, the last
            ' swapped pair.
            If CInt(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15306), GetResourceString(15334)), 0)) <> 0 Then
                map = New MappingInfo()
                SetMappingId(map, GetResourceString(15378))
                SetDictionaryData(map, TaskTable)
                SetDictionarySource(map, GetResourceString(15402))
                SetDictionaryKey(map, GetResourceString(10902))
                SetMappingKey(map, GetResourceString(10902))
                SetMappingOutputs(map, GetResourceString(540))
                maps.Add(map)
            End If

            If CInt(GetDataValue(ComputeExpression(GoodsDetailTable, GetResourceString(15454), GetResourceString(15484)), 0)) <> 0 Then
                map = New MappingInfo()
                SetMappingId(map, GetResourceString(15378))
                SetDictionaryData(map, TaskTable)
                SetDictionarySource(map, GetResourceString(15402))
                SetDictionaryKey(map, GetResourceString(10902))
                SetMappingKey(map, GetResourceString(10932))
                SetMappingOutputs(map, GetResourceString(15530))
                maps.Add(map)
            End If

            ' All collected mappings are applied in one pass. The list may be empty when no
            ' aggregate was nonzero.
            DbHelper.MappingDataTable(GoodsDetailTable, maps, 1, False)
        Catch ex As Exception
            ' The user sees the alert first, and then the error is logged under the current
            ' method's name.
            ShowAlert(GetExceptionMessage(ex), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogError(GetMemberName(GetCurrentMethodInfo()), ex)
        End Try
    End Sub

#End Region

#Region " LoadPS-GT "
    ''' <summary>
    ''' An ID_PS of 0 keeps the id already stored on _goodsIssue; any other value replaces it before
    ''' the reload.
    ''' </summary>
    Public Sub loadPSVAT(Optional ByVal ID_PS As Integer = 0)

        Dim fld As String
        Dim pCol As DataColumn

        If ID_PS <> 0 Then
            SetPsId(_goodsIssue, ID_PS)
        End If

        ' The grid is marked busy while its data source is replaced and cleared once setup
        ' finishes.
        SetGridBusy(GetGridVat(Me), True)

        ' _detailTable is replaced on every call, so earlier column and filter changes are rebuilt
        ' below for the new table.
        _detailTable = DirectCast(LoadVatData(_goodsGenerator, GetPsId(_goodsIssue)), DataTable)

        ' New rows get 0 in this existing column.
        SetColumnDefaultValue(GetColumnByName2(GetColumns(_detailTable), GetResourceString(14042)), 0)

        ' The column is added only when absent, so repeated loads never duplicate it. Its default
        ' is also 0.
        If Not ContainsColumn(GetColumns(_detailTable), GetResourceString(13882)) Then
            pCol = New DataColumn(CStr(GetResourceString(13882)), ResolveType(GetTypeHandleFromToken(16777219)))
            SetColumnDefaultValue(pCol, 0)
            AddColumn(GetColumns(_detailTable), pCol)
        End If

        fld = CStr(GetResourceString(15558))
        ' The filter goes on the table's default view, which is what a DataTable binding displays.
        SetRowFilter(GetDefaultView(_detailTable), fld)

        SetGridDataSource(GetGridVat(Me), _detailTable)
        RestoreGridCaption(GetGridVat(Me), Nothing, AutoSizeModeEnum.AllCells)
        ' SetListTka receives AccountTable with code columns 10364 and 10384, the grid's tag as a
        ' string ("" when the tag is null), the account checkbox state and the permission flags.
        SetListTka(GetGridVat(Me), AccountTable, GetResourceString(10364), GetResourceString(10384), CStr(GetDataValue(GetControlTag(GetGridVat(Me)), "")), IsCheckBoxChecked(GetShowAccountCheckBox(Me)), _allowAdd, _allowDelete2, _allowDelete, _allowExport2, _allowExport, _allowFilter, False)

        SetGridBusy(GetGridVat(Me), False)

    End Sub

#End Region

End Class
