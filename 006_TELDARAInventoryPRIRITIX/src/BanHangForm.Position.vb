' Keeps a record-position label in step with a table of issue IDs, and fills the goods detail
' table from a stock selection dialog. UpdatePositionItem maintains m_dtINDEX, a one-column table
' of ID_PS values created on first use, along with the _currentRow index into it. It then writes
' the position and the total into lblPosition, using the format string held in the label's Tag.
' FillPostingRows takes the rows picked in the selection form and skips any that GoodsDetailTable
' already holds. It builds each new row from the picked values, the current _goodsIssue ID and the
' _voucher account settings. The other handlers forward to printing, debt recalculation or panel
' visibility.
Imports TELDARA.Inventory
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Report.Common
Imports TELDARA.Extensions
Partial Public Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

    Public Sub UpdatePositionItem(ID_PS As Integer, action As Integer)
        Dim drFIND As DataRow

        If (m_dtINDEX Is Nothing) Then
            m_dtINDEX = New DataTable
            m_dtINDEX.Columns.Add(FN.ID_PS, GetType(Integer))
        End If

        If Me.ActionState = 21 Then
            ' When ActionState is 21, the ID is appended only if COUNT finds no matching row, so
            ' repeated calls never add duplicates, and the new last row becomes current.
            If m_dtINDEX.Compute("COUNT(" & FN.ID_PS & ")", FN.ID_PS & "=" & ID_PS) <= 0 Then
                drFIND = m_dtINDEX.NewRow
                drFIND(FN.ID_PS) = ID_PS
                m_dtINDEX.Rows.Add(drFIND)
                m_dtINDEX.AcceptChanges()
                _currentRow = m_dtINDEX.Rows.Count - 1
            End If
        ElseIf action = 40 Then
            ' A negative index from GetRowIndex leaves the table and label counts untouched.
            _currentRow = GetRowIndex(m_dtINDEX, FN.ID_PS, ID_PS)
            If _currentRow >= 0 Then
                m_dtINDEX.Rows(_currentRow).Delete()
                m_dtINDEX.AcceptChanges()
                ' The current index is clamped after a deletion. For example, deleting index 2 of
                ' three rows leaves two rows, so the index becomes 1. Deleting the only row gives
                ' -1, and then the empty branch below shows 1.
                If _currentRow >= m_dtINDEX.Rows.Count Then
                    _currentRow = m_dtINDEX.Rows.Count - 1
                End If
            End If
        Else
            _currentRow = GetRowIndex(m_dtINDEX, FN.ID_PS, ID_PS)
        End If

        If (m_dtINDEX.Rows.Count <= 0) Then
            lblPosition.Text = CStr(1)
        Else
            ' With three rows and _currentRow 1, the Tag format receives 2 and 3.
            lblPosition.Text = String.Format(CStr(lblPosition.Tag), _currentRow + 1, m_dtINDEX.Rows.Count)
        End If

    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs)
        PrintIssueSlip(_goodsIssue.ID_PS, _voucher.MA_CT, "PHIEU_XUAT", True, False)
    End Sub

    Private Sub ShowSelectedRecord(sender As Object, e As EventArgs)
        pnlOption.Visible = CBool(sender.Checked)
    End Sub

    Private Sub RecalculateDebt(sender As Object, e As EventArgs)
        Me.calculateCongNo()
    End Sub

    Private Sub FillPostingRows(sender As Object, e As EventArgs)
        Dim arrDR() As DataRow
        Dim i As Integer
        Dim sSELECT As String
        Dim sSO_LO As String
        Dim drNEW As DataRow

        arrDR = ShowStockItemSelectionForm(NGAY_CT, DbHelper.GetValue(Of Integer)(txtMaKho.Tag, 0), BIT_LOAI_NL, 0, 0, _currentRowIndex, False)

        If arrDR.Length > 0 Then
            For i = 0 To arrDR.Length - 1
                ' Rows match on ID_HH and ID_KHO, plus SO_LO when one is given. Single quotes are
                ' doubled so the lot text stays a valid filter literal.
                sSELECT = String.Format(FN.ID_HH & "={0} AND " & FN.ID_KHO & "={1}", DbHelper.GetValue(Of Integer)(arrDR(i)(FN.ID_HH), 0), DbHelper.GetValue(Of Integer)(arrDR(i)(FN.ID_KHO), 0))
                sSO_LO = arrDR(i)(FN.SO_LO).ToString()
                If Not String.IsNullOrEmpty(sSO_LO) Then
                    sSELECT = sSELECT & String.Format(" AND " & FN.SO_LO & "='{0}'", sSO_LO.Replace("'", "''"))
                End If

                ' A stock line already in the detail table is skipped rather than added twice.
                If GoodsDetailTable.Select(sSELECT).Length <= 0 Then
                    drNEW = GoodsDetailTable.NewRow
                    ImportDataRowValues(drNEW, arrDR(i))
                    drNEW(FN.SO_LO) = arrDR(i)(FN.SO_LO)
                    drNEW(FN.HAN_SD) = arrDR(i)(FN.HAN_SD)
                    drNEW(FN.ID_HH) = DbHelper.GetValue(Of Integer)(arrDR(i)(FN.ID_HH), 0)
                    drNEW(FN.ID_KHO) = DbHelper.GetValue(Of Integer)(arrDR(i)(FN.ID_KHO), 0)
                    drNEW(FN.MA_HH) = arrDR(i)(FN.MA_HH)
                    drNEW(FN.TEN_HH) = arrDR(i)(FN.TEN_HH)
                    drNEW(FN.DVT) = arrDR(i)(FN.DVT)
                    drNEW(FN.SO_LUONG) = DbHelper.GetValue(Of Double)(drNEW(FN.SO_LUONG), 0)
                    ' SO_LUONG_QD is copied before the zero quantity is replaced by 1, so it keeps
                    ' the original value.
                    drNEW(FN.SO_LUONG_QD) = drNEW(FN.SO_LUONG)
                    If DbHelper.GetValue(Of Double)(drNEW(FN.SO_LUONG), 0) = 0 Then
                        drNEW(FN.SO_LUONG) = 1
                    End If
                    drNEW(FN.TIEN_VON) = DbHelper.GetValue(Of Double)(drNEW(FN.TIEN_VON), 0)
                    drNEW(FN.THANH_TIEN) = DbHelper.GetValue(Of Double)(drNEW(FN.THANH_TIEN), 0)
                    ' SO_LUONG is at least nonzero here. For example, TIEN_VON 1000 over SO_LUONG
                    ' 3 gives 333.33, which rounds to 333.
                    drNEW(FN.GIA_VON) = Math.Round(CDec(drNEW(FN.TIEN_VON) / drNEW(FN.SO_LUONG)))
                    drNEW(FN.DON_GIA) = Math.Round(CDec(drNEW(FN.THANH_TIEN) / drNEW(FN.SO_LUONG)))
                    drNEW(FN.ID_PS) = _goodsIssue.ID_PS

                    ' Each posting tab enabled on the voucher copies its debit and credit accounts
                    ' into the row.
                    If _voucher.DK1_TAB Then
                        drNEW(FN.ID_TK_NO) = _voucher.DK1_ID_TK_NO
                        drNEW(FN.MA_TK_NO) = _voucher.DK1_MA_TK_NO
                        drNEW(FN.ID_TK_CO) = _voucher.DK1_ID_TK_CO
                        drNEW(FN.MA_TK_CO) = _voucher.DK1_MA_TK_CO
                    End If

                    If _voucher.DK2_TAB Then
                        drNEW(FN.ID_TK_NO2) = _voucher.DK2_ID_TK_NO
                        drNEW(FN.MA_TK_NO2) = _voucher.DK2_MA_TK_NO
                        drNEW(FN.ID_TK_CO2) = _voucher.DK2_ID_TK_CO
                        drNEW(FN.MA_TK_CO2) = _voucher.DK2_MA_TK_CO
                        drNEW(FN.TIEN_DK2) = drNEW(FN.TIEN_VON)
                        drNEW(FN.TIEN_NT_DK2) = drNEW(FN.TIEN_NT_DK2)
                        drNEW(FN.GIA_DK2) = drNEW(FN.GIA_VON)
                        drNEW(FN.DON_GIA_DK2) = drNEW(FN.DON_GIA)
                    End If

                    GoodsDetailTable.Rows.Add(drNEW)
                End If
            Next
        End If
    End Sub

End Class
