' Computes, for each row of the monthly salary table, how much of the row's taxable amount is
' offset by allowances and deductions and how much tax is left, then lays out the grid for detail
' or summary printing. btnTinhLuong_Click walks _dtLuongThang grouped by pkQuaTrinhLuongId and
' fetches one settings row per id through _BangTinhThue_Code. It spends each row's amount against
' three pools that carry across rows of the same id, and taxes any remainder progressively on a
' running total. SetMauBangLuong sets the table's default sort and the grid's grouping and summed
' columns, and that sort also fixes the order the calculation visits rows within an id.
Imports TELDARA.Controls.C1FlexGridHelper
Partial Public Class BangTinhThueThuNhapChiTietForm
    Inherits CoreLib.DetailFormBase

    ''' <summary>
    ''' Holds the grouping column name and the summed-column list that SetMauBangLuong sets and
    ''' hands to the grid.
    ''' </summary>
    Dim _BangTinhThue As bit2NhanSuBangTinhThueThuNhap
    ''' <summary>
    ''' Source table for both the calculation and the grid layout; SetMauBangLuong does nothing
    ''' while it is Nothing.
    ''' </summary>
    Dim _dtLuongThang As DataTable

    ''' <summary>
    ''' Filled at the start of every calculation run from the salary parameters and then read once
    ''' per id to seed the deduction pools.
    ''' </summary>
    Dim _Giamgiacanhan, _GiamGiaPhuThuoc As Decimal

    ''' <summary>
    ''' Supplies the per-id settings table (Fetch) and the progressive tax function
    ''' (TinhThueLuyTien).
    ''' </summary>
    Dim _BangTinhThue_Code As bit2NhanSuBangTinhThueThuNhap
    ''' <summary>
    ''' Its ThamSoTinhLuong lookup provides the deduction amounts and the allowance percentages
    ''' keyed by parameter name.
    ''' </summary>
    Dim _BangLuong As bit2NhanSuBangLuong

#Region "Các sự kiện xử lý"

    ''' <summary>
    ''' Running totals declared here outlive each loop pass, which is what lets a row continue
    ''' spending the pools left by the previous row of the same id.
    ''' </summary>
    Private Sub btnTinhLuong_Click(sender As Object, e As EventArgs)

        Dim iMa_So_Luong_truoc As Integer = 0
        Dim MaSoLuongCanNhan As Integer = 0
        Dim ck As Boolean = False
        Dim Luong2T_Giam As Decimal
        Dim TyLe1_MSL As Decimal
        Dim TinhThueTNDN As Decimal
        Dim TongThueTNDN_CongTy As Decimal
        Dim LuongTrach2T As Decimal
        Dim TongPhuCap_TinhThueTNDN_Thang As Decimal
        Dim Luong2T_Nhan As Decimal
        Dim ThueTNCaNhan2T As Decimal

        Try

            Me.Cursor = Cursors.WaitCursor

            Dim _value As Object = Nothing

            '----------------Lay tong so tien giam tru 9tr va 3tr6
            If Me._BangLuong.ThamSoTinhLuong.TryGetValue("bangcapid", value:=_value) = True Then
                ' Read under the key shown; a key that is absent uses the fixed 9000000 below.
                _Giamgiacanhan = CoreLib.Db.GetValue(Of Decimal)(_value, Decimal.Zero)
            Else
                _Giamgiacanhan = 9000000
            End If
            If Me._BangLuong.ThamSoTinhLuong.TryGetValue("loaihopdong", value:=_value) = True Then
                ' Likewise, a missing key falls back to 3600000, which later becomes a per-unit
                ' amount multiplied per id.
                _GiamGiaPhuThuoc = CoreLib.Db.GetValue(Of Decimal)(_value, Decimal.Zero)
            Else
                _GiamGiaPhuThuoc = 3600000
            End If
            '---------------------------------------------------------

            Dim sSortTinhThue As String = Me._dtLuongThang.DefaultView.Sort
            ' The comma lets the user's sort follow the id as a secondary key, e.g.
            ' "pkQuaTrinhLuongId, g_nguon"; with no sort, rows are ordered by id alone.
            If sSortTinhThue <> "" Then sSortTinhThue = ", " & sSortTinhThue
            ' The view reuses the default view's filter, so only rows the user currently sees are
            ' calculated, and edits through it land in the table rows themselves.
            With New DataView(Me._dtLuongThang, Me._dtLuongThang.DefaultView.RowFilter, "pkQuaTrinhLuongId" & sSortTinhThue, DataViewRowState.CurrentRows)
                ' Rows are walked by pkQuaTrinhLuongId and then in the view's current sort order,
                ' and the running amounts carry over between consecutive rows with the same
                ' pkQuaTrinhLuongId, so rows of one id sit next to each other. Rows with id 0 are
                ' skipped and do not count as a change of id.
                For Index As Integer = 0 To .Count - 1
                    ' A value read as 0 leaves the row untouched and does not update the previous
                    ' id.
                    MaSoLuongCanNhan = CoreLib.Db.GetValue(Of Integer)(.Item(Index).Item("pkQuaTrinhLuongId"), 0)
                    If MaSoLuongCanNhan <> 0 Then

                        ' Every output column is cleared first so a rerun starts from zero and
                        ' rows that match no branch below keep zeros instead of stale results.
                        .Item(Index).Item("ThamSoQD13_TyLe2_Nhap") = Decimal.Zero
                        .Item(Index).Item("ThueDongThemTNCN") = Decimal.Zero
                        .Item(Index).Item("ThamSoQD13_TyLe3_Nhap") = Decimal.Zero
                        .Item(Index).Item("ThamSoQD13_TyLe4_Nhap") = Decimal.Zero
                        .Item(Index).Item("ThamSoQD13_TyLe5_Nhap") = Decimal.Zero
                        .Item(Index).Item("ThueTNCaNhan") = Decimal.Zero
                        .Item(Index).Item("ThueDongThemTNDN") = Decimal.Zero
                        .Item(Index).Item("ThamGiaGiamTru") = False
                        .Item(Index).Item("Luong3B_Giam") = Decimal.Zero
                        .Item(Index).Item("LuongThamiBHXH") = Decimal.Zero
                        .Item(Index).Item("Luong3B_Chuyen") = Decimal.Zero

                        If MaSoLuongCanNhan <> iMa_So_Luong_truoc Then
                            ' Fetched once per id; only its first row is read, and an empty result
                            ' leaves ck false and all pools at zero.
                            Dim dtBangLuongPhuCap As DataTable = Me._BangTinhThue_Code.Fetch(MaSoLuongCanNhan)

                            ck = False
                            Luong2T_Giam = 0
                            TongPhuCap_TinhThueTNDN_Thang = 0
                            Luong2T_Nhan = 0

                            If dtBangLuongPhuCap.Rows.Count > 0 Then
                                Dim PT_MSL As Decimal = 0

                                ' ck decides whether this id gets the deduction pools and the
                                ' progressive tax at all.
                                ck = CoreLib.Db.GetValue(Of Boolean)(dtBangLuongPhuCap.Rows(0).Item("ThamGiaGiamTru"), False)

                                ' A non-zero value here sends every row of the id down the
                                ' percentage branch below, ahead of the ck branch.
                                Luong2T_Giam = CoreLib.Db.GetValue(Of Decimal)(dtBangLuongPhuCap.Rows(0).Item("LuongThamiBHXH"), Decimal.Zero)
                                .Item(Index).Item("LuongThamiBHXH") = Luong2T_Giam

                                ' Each of the four flags adds one allowance that is a percentage
                                ' of HesoCoBan. With HesoCoBan 5,000,000 and a parameter of 20,
                                ' the result is 5,000,000 × 20 / 100 = 1,000,000, rounded to whole
                                ' units with halves away from zero. If the parameter is missing,
                                ' that allowance is skipped and its column stays 0.
                                If CoreLib.Db.GetValue(Of Boolean)(dtBangLuongPhuCap.Rows(0).Item("PP_TinhTheoDangGiamTru"), False) = True Then
                                    If Me._BangLuong.ThamSoTinhLuong.TryGetValue("TLCTDN2Thang", value:=_value) = True Then
                                        PT_MSL = Math.Round(CDec(CoreLib.Db.GetValue(Of Decimal)(dtBangLuongPhuCap.Rows(0).Item("HesoCoBan"), Decimal.Zero) * _value / 100), 0, MidpointRounding.AwayFromZero)
                                        TongPhuCap_TinhThueTNDN_Thang += PT_MSL
                                        .Item(Index).Item("ThamSoQD13_TyLe2_Nhap") = PT_MSL
                                    End If
                                End If
                                If CoreLib.Db.GetValue(Of Boolean)(dtBangLuongPhuCap.Rows(0).Item("PC_TinhThue_CoTinhTNCun"), False) = True Then
                                    If Me._BangLuong.ThamSoTinhLuong.TryGetValue("TLTCTDN1Thang", value:=_value) = True Then
                                        PT_MSL = Math.Round(CDec(CoreLib.Db.GetValue(Of Decimal)(dtBangLuongPhuCap.Rows(0).Item("HesoCoBan"), Decimal.Zero) * _value / 100), 0, MidpointRounding.AwayFromZero)
                                        TongPhuCap_TinhThueTNDN_Thang += PT_MSL
                                        .Item(Index).Item("ThamSoQD13_TyLe3_Nhap") = PT_MSL
                                    End If
                                End If
                                If CoreLib.Db.GetValue(Of Boolean)(dtBangLuongPhuCap.Rows(0).Item("PC_TinhThue_CoTinhST"), False) = True Then
                                    If Me._BangLuong.ThamSoTinhLuong.TryGetValue("TLTCTDN3Thang", value:=_value) = True Then
                                        PT_MSL = Math.Round(CDec(CoreLib.Db.GetValue(Of Decimal)(dtBangLuongPhuCap.Rows(0).Item("HesoCoBan"), Decimal.Zero) * _value / 100), 0, MidpointRounding.AwayFromZero)
                                        TongPhuCap_TinhThueTNDN_Thang += PT_MSL
                                        .Item(Index).Item("ThamSoQD13_TyLe4_Nhap") = PT_MSL
                                    End If
                                End If
                                If CoreLib.Db.GetValue(Of Boolean)(dtBangLuongPhuCap.Rows(0).Item("ChuaDuocTrongThueSHAK_1"), False) = True Then
                                    If Me._BangLuong.ThamSoTinhLuong.TryGetValue("TLTCTDN4Thang", value:=_value) = True Then
                                        PT_MSL = Math.Round(CDec(CoreLib.Db.GetValue(Of Decimal)(dtBangLuongPhuCap.Rows(0).Item("HesoCoBan"), Decimal.Zero) * _value / 100), 0, MidpointRounding.AwayFromZero)
                                        TongPhuCap_TinhThueTNDN_Thang += PT_MSL
                                        .Item(Index).Item("ThamSoQD13_TyLe5_Nhap") = PT_MSL
                                    End If
                                End If

                                ' Luong3B_Nhan is written only on the first row of each id and is
                                ' not cleared by the reset above.
                                Luong2T_Nhan = CoreLib.Db.GetValue(Of Decimal)(dtBangLuongPhuCap.Rows(0).Item("TongTienngoaiTNCT_1"), Decimal.Zero)
                                .Item(Index).Item("Luong3B_Nhan") = Luong2T_Nhan

                            End If

                            If ck = True Then
                                ' The dependent pool is the per-unit amount times Luong2T_Nhan,
                                ' e.g. 3,600,000 × 2 = 7,200,000; the personal pool is the flat
                                ' amount.
                                ThueTNCaNhan2T = _GiamGiaPhuThuoc * Luong2T_Nhan
                                LuongTrach2T = _Giamgiacanhan
                            Else
                                ThueTNCaNhan2T = 0
                                LuongTrach2T = 0
                            End If

                            ' The ck branch later in the same pass overwrites both columns on this
                            ' row with the amounts actually taken.
                            .Item(Index).Item("ThueTNCaNhan") = ThueTNCaNhan2T
                            .Item(Index).Item("ThueDongThemTNDN") = LuongTrach2T

                            '---------------------------------------------------
                            TinhThueTNDN = 0
                            ' Progressive tax restarts per id: TinhThueTNDN is the id's cumulative
                            ' taxed amount and TongThueTNDN_CongTy the tax already assigned to its
                            ' earlier rows.
                            TongThueTNDN_CongTy = 0

                        End If

                        '------------------------------------------------------------------

                        TyLe1_MSL = CoreLib.Db.GetValue(Of Decimal)(.Item(Index).Item("pkTyLe1MSL"), Decimal.Zero)

                        ' Rows of an id with a non-zero LuongThamiBHXH just get a flat percentage
                        ' with default (to-even) rounding; e.g. 10,000,000 × 8 / 100 = 800,000
                        ' goes to Luong3B_Chuyen.
                        If Luong2T_Giam <> Decimal.Zero Then
                            .Item(Index).Item("Luong3B_Giam") = TyLe1_MSL
                            .Item(Index).Item("Luong3B_Chuyen") = Math.Round(TyLe1_MSL * Luong2T_Giam / 100)
                            .Item(Index).Item("ThueTNCaNhan") = Decimal.Zero
                            .Item(Index).Item("ThueDongThemTNDN") = Decimal.Zero
                        ElseIf ck = True Then

                            ' The row amount is spent against the pools in a fixed order: first
                            ' the allowance pool, then the personal pool, then (only once the
                            ' personal pool is empty) the dependent pool. Each step takes the
                            ' smaller of what remains and the pool, and reduces both.
                            Dim Luongtrach As Decimal
                            Luongtrach = 0

                            ' Worked case: TyLe1_MSL 15,000,000 against an allowance pool of
                            ' 2,000,000 takes 2,000,000, leaving 13,000,000 and an empty pool for
                            ' later rows of the id.
                            If TyLe1_MSL > Decimal.Zero And TongPhuCap_TinhThueTNDN_Thang > Decimal.Zero Then
                                If TyLe1_MSL < TongPhuCap_TinhThueTNDN_Thang Then
                                    Luongtrach = TyLe1_MSL
                                Else
                                    Luongtrach = TongPhuCap_TinhThueTNDN_Thang
                                End If

                                TongPhuCap_TinhThueTNDN_Thang = TongPhuCap_TinhThueTNDN_Thang - Luongtrach
                                TyLe1_MSL = TyLe1_MSL - Luongtrach
                            End If

                            If TyLe1_MSL < Decimal.Zero Then
                                TyLe1_MSL = 0
                            End If

                            .Item(Index).Item("ThueDongThemTNCN") = Luongtrach

                            Luongtrach = 0

                            ' Continuing the case: the personal pool of 9,000,000 takes 9,000,000,
                            ' leaving 4,000,000 and emptying the pool.
                            If TyLe1_MSL > Decimal.Zero And LuongTrach2T > Decimal.Zero Then
                                If TyLe1_MSL < LuongTrach2T Then
                                    Luongtrach = TyLe1_MSL
                                Else
                                    Luongtrach = LuongTrach2T
                                End If

                                LuongTrach2T = LuongTrach2T - Luongtrach
                                TyLe1_MSL = TyLe1_MSL - Luongtrach
                            End If

                            If TyLe1_MSL < Decimal.Zero Then TyLe1_MSL = 0

                            .Item(Index).Item("ThueDongThemTNDN") = Luongtrach
                            .Item(Index).Item("ThueTNCaNhan") = Decimal.Zero

                            ' While the personal pool still holds money, the dependent pool and
                            ' the tax step are not reached, so ThueTNCaNhan stays 0 for this row.
                            If LuongTrach2T <= Decimal.Zero Then

                                Luongtrach = 0

                                ' Continuing: a dependent pool of 3,600,000 takes 3,600,000,
                                ' leaving 400,000 to be taxed.
                                If TyLe1_MSL > Decimal.Zero And ThueTNCaNhan2T > Decimal.Zero Then
                                    If TyLe1_MSL < ThueTNCaNhan2T Then
                                        Luongtrach = TyLe1_MSL
                                    Else
                                        Luongtrach = ThueTNCaNhan2T
                                    End If

                                    ThueTNCaNhan2T = ThueTNCaNhan2T - Luongtrach
                                    TyLe1_MSL = TyLe1_MSL - Luongtrach
                                End If

                                If TyLe1_MSL < Decimal.Zero Then TyLe1_MSL = 0
                                .Item(Index).Item("ThueTNCaNhan") = Luongtrach

                                ' Tax is charged only after every deduction is used up; the
                                ' remainder joins the id's running total.
                                If ThueTNCaNhan2T <= Decimal.Zero And TyLe1_MSL > Decimal.Zero AndAlso TyLe1_MSL > Decimal.Zero Then
                                    TinhThueTNDN = TinhThueTNDN + TyLe1_MSL
                                    ' The row's tax is the progressive tax on the new running
                                    ' total minus tax already given to earlier rows, so each row
                                    ' gets only its increment. In the case above this is
                                    ' TinhThueLuyTien(400,000) − 0.
                                    Dim ThueTNCNThang As Decimal = Me._BangTinhThue_Code.TinhThueLuyTien(TinhThueTNDN) - TongThueTNDN_CongTy
                                    .Item(Index).Item("Luong3B_Giam") = TyLe1_MSL
                                    .Item(Index).Item("Luong3B_Chuyen") = ThueTNCNThang
                                    TongThueTNDN_CongTy = TongThueTNDN_CongTy + ThueTNCNThang
                                End If
                            End If

                        End If

                        ' The row's ThamGiaGiamTru column ends up true only when a positive amount
                        ' was written to Luong3B_Chuyen, independent of the ck value read from the
                        ' settings table.
                        If CoreLib.Db.GetValue(Of Decimal)(.Item(Index).Item("Luong3B_Chuyen"), Decimal.Zero) <= Decimal.Zero Then
                            .Item(Index).Item("ThamGiaGiamTru") = False
                        Else
                            .Item(Index).Item("ThamGiaGiamTru") = True
                        End If

                        ' Remembering the id here is what makes the next row of the same id skip
                        ' the fetch and keep spending the same pools.
                        iMa_So_Luong_truoc = MaSoLuongCanNhan

                    End If
                Next

            End With

#Region "Phần Tổng Hợp"

            '-----------------------------------------------------------------------------------

            Me.grdMau.Refresh()

#End Region

        Catch ex As Exception
            ' Errors are shown with the full exception text; the Finally block still restores the
            ' cursor after Exit Sub.
            CoreLib.MsgBoxEx.Show(DefaultExceptionErrorMessage & ex.ToString, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Button1)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Changes fired while the form is loading are ignored; afterwards the layout is simply
    ''' reapplied.
    ''' </summary>
    Private Sub chkChonCaHai_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.IsLoading = True Then Exit Sub

        SetMauBangLuong()

    End Sub

    ''' <summary>
    ''' Printing is skipped when the grid has no data; the two menu items differ only in the layout
    ''' name passed to PrintGrid.
    ''' </summary>
    Private Sub mnuInChiTiet_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.grdMau.DataSource IsNot Nothing Then
            Me.grdMau.PrintGrid("BangTinhThueThuNhapChiTiet")
        End If
    End Sub

    Private Sub mnuInTongHop_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.grdMau.DataSource IsNot Nothing Then
            Me.grdMau.PrintGrid("BangTinhThueThuNhapTongHop")
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the option losing and the one gaining the check, so the guard
    ''' makes the layout run once, for the newly checked option.
    ''' </summary>
    Private Sub optTongHop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.optTongHop.Checked = True Then
            SetMauBangLuong()
        End If
    End Sub

    Private Sub optChiTiet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.optChiTiet.Checked = True Then
            SetMauBangLuong()
        End If
    End Sub

#End Region

#Region "Các hàm xử lý"

    ''' <summary>
    ''' Rebuilds sort, grouping and totals for the grid. A calculation run done afterwards walks
    ''' each id's rows in the sort set here.
    ''' </summary>
    Public Sub SetMauBangLuong()

        Dim sUsql As String

        If Me.IsLoading = True Then Exit Sub
        If Me._dtLuongThang Is Nothing Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        If Me.optChiTiet.Checked = True Then
            ' Sorting DefaultView also sets the order btnTinhLuong_Click walks the rows of each id in.
            Me._dtLuongThang.DefaultView.Sort = "g_nguon"

            ' Detail mode groups on g_sua when it is visible together with g_ma, on g_ma when only
            ' g_ma is visible, and on g_sua otherwise.
            If Me.grdMau.Cols("g_sua").Visible And Me.grdMau.Cols("g_ma").Visible Then
                Me._BangTinhThue.SetCotNhom("g_sua")
            ElseIf Me.grdMau.Cols("g_ma").Visible Then
                Me._BangTinhThue.SetCotNhom("g_ma")
            Else
                Me._BangTinhThue.SetCotNhom("g_sua")
            End If
        Else
            Me._dtLuongThang.DefaultView.Sort = "g_thang"

            ' Summary mode picks between g_ky and g_nam by the same visibility rule.
            If Me.grdMau.Cols("g_ky").Visible And Me.grdMau.Cols("g_nam").Visible Then
                Me._BangTinhThue.SetCotNhom("g_ky")
            ElseIf Me.grdMau.Cols("g_nam").Visible Then
                Me._BangTinhThue.SetCotNhom("g_nam")
            Else
                Me._BangTinhThue.SetCotNhom("g_ky")
            End If
        End If

        '----------------------------------
        sUsql = String.Format("'{0}','{1}','{2}','{3}','{4}','{5}'", "pkTyLe1MSL", "ThueDongThemTNDN", "ThueTNCaNhan", "ThueDongThemTNCN", "Luong3B_Giam", "Luong3B_Chuyen")

        Me._BangTinhThue.SetCotTinhTong(sUsql)

        ' With the total box checked, each group gets a sum row over those columns; otherwise any
        ' existing subtotal rows are removed.
        If Me.chkTongCong.Checked = True Then
            Me.grdMau.TinhTongNhom(Me._BangTinhThue.CotNhom, Me._BangTinhThue.CotTong, C1.Win.C1FlexGrid.AggregateEnum.Sum)
        Else
            Me.grdMau.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
        End If

        btnPrint.Visible = True

        Me.Cursor = Cursors.Default

    End Sub

#End Region

End Class
