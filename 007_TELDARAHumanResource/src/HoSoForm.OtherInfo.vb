' Fills the tabs of the employee profile form for the employee picked on the list grid.
' TDBG_RowColChange copies the selected row's ID, HO_TEN and KHOA into m_ID_DT, fTen_DT and fKhoa,
' and the tab loaders read m_ID_DT and fTen_DT. The loaders fill combos, a family-relationship
' grid, and fields for social insurance, labour contract, salary change and allowance records. The
' print handler opens the detail report for the same employee.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports C1.Win.C1List
Imports C1.Win.C1Command

Partial Public Class HoSoForm
    Inherits FormBase16

    '-----------Thông tin cá nhân----------

    Private fKhoa As Boolean

    ''' <summary>
    ''' Binds nine list-tab combos, each from its own id column, name column and a third source
    ''' column.
    ''' </summary>
    Sub c1tpgDanhSach_Load()
        oComboLoader.LoadCbo(c1cboLIST_DVI, "VTVL_ID_TO", "VTVL_TEN_TO", "VTVL_CNHANH", "", True)
        oComboLoader.LoadCbo(c1cboID_CTMY, "CTMY_ID", "CTMY_TEN", "ID", "", True)
        oComboLoader.LoadCbo(c1cboPHONG_BAN, "PBAN_ID_PHONG", "PBAN_TEN_PHONG", "PBAN_CNHANH", "", True)
        oComboLoader.LoadCbo(c1cboID_CV, "CV_ID", "CV_TEN", "CV_VTRI", "", True)
        oComboLoader.LoadCbo(c1cboID_NGACH, "NGACH_ID", "NGACH_TEN", "NGACH_FLAG", "", True)
        oComboLoader.LoadCbo(c1cboID_PHAN_LOAI, "ID", "NAME", "PLDS_LHINH", "", True)
        oComboLoader.LoadCbo(c1cboID_PHAN_LOAI_NV, "ID", "NAME", "PLDS_LHINH", "", True)
        oComboLoader.LoadCbo(c1cboNHOM_NHAN_VIEN, "NNV_ID", "NNV_TEN", "NNV_CNHANH", "", True)
        oComboLoader.LoadCbo(c1cmbChucVuKV_ID, "CVKV_ID", "CVKV_TEN", "CVKV_FLAG", "", True)

    End Sub
    Sub c1tpgQHGD_Load()

        Dim dt As DataTable
        Dim dtArr As DataTable

        ' The header shows the name taken from the list row, so it stays blank if no row was
        ' selected.
        txtQUAN_HE_GIA_DINH.Text = fTen_DT

        ' The grid shows only this employee's relationships, while dtArr holds the full
        ' relationship list that serves as the lookup source.
        dt = bit2NhanSuQHGD.Load_QHGD(m_ID_DT)
        c1FgridQuanhe.DataSource = dt

        dtArr = bit2NhanSuQHGD.GetData()

        Dim cs As C1.Win.C1FlexGrid.CellStyle
        ''Thiết lập cột tương tác
        Dim cols() As String
        ReDim cols(0)
        cols(0) = "QHGD_TEN_QHGD"

        ' The style is reused on later loads instead of being added again under the same name.
        If c1FgridQuanhe.Styles("EmptyDefaultStyle") Is Nothing Then
            cs = c1FgridQuanhe.Styles.Add("EmptyDefaultStyle")
        Else
            cs = c1FgridQuanhe.Styles("EmptyDefaultStyle")
        End If
        ' The DataMap gives the QHGD_TEN_QHGD column a dropdown whose key and displayed text both
        ' come from dtArr's QHGD_TEN_QHGD column.
        cs.DataMap = New MultiColumnDictionary(dtArr, "QHGD_TEN_QHGD", cols, 0)
        c1FgridQuanhe.Cols("QHGD_TEN_QHGD").Style = cs

        c1FgridQuanhe.AutoSizeCols(Nothing, AutoSizeModeEnum.AllCells)
        ' The tab's Tag is passed as text to SetTabState.
        SetTabState(CStr(c1tpgQHGD.Tag))
    End Sub
    Sub c1tpgThongtin_khac_Load()


        Dim dtBHXH As DataTable

        Dim dt As bit2QTrHDLD
        Dim dts As bit2QTrTangGiamLuong
        Dim dtpc As bit2QTrPhuCap

        oComboLoader.LoadCbo(c1cboLOAI_HD, "", "", "", "", True)
        oComboLoader.LoadCbo(c1cboCC_THUONG_TRU, "ID", "NAME", "CC_TINH_QUAN_PHUONG", "", True)

        txtTEN_NV_BHXH.Text = fTen_DT
        dtBHXH = bit2NhanSuBHXH.Load_BHXH_Info(m_ID_DT)
        ' With no insurance row, ClearData empties the shared object so the previous employee's
        ' values are not shown.
        If dtBHXH.Rows.Count > 0 Then
            bit2NhanSuBHXH.SetData(dtBHXH.Rows(0))
        Else
            bit2NhanSuBHXH.ClearData()
        End If
        HienThi_BHXH(bit2NhanSuBHXH)

        ''--Load data --
        bit2QTrHDLD.Load_HDLD(m_ID_DT)
        dt = bit2QTrHDLD
        ' Any date not after 1/1/1001 counts as empty and shows blank; for example, an unset date
        ' of 1/1/0001 falls under the cutoff and becomes DBNull.
        If dt.NGAY_KY_HDLD > #1/1/1001# Then
            c1dtNGAY_KY_HD.Value = dt.NGAY_KY_HDLD
        Else
            c1dtNGAY_KY_HD.Value = DBNull.Value
        End If
        If dt.NGAY_HIEU_LUC > #1/1/1001# Then
            c1dtNGAY_HL_HD.Value = dt.NGAY_HIEU_LUC
        Else
            c1dtNGAY_HL_HD.Value = DBNull.Value
        End If
        ' An ID_HDONG of zero or less means no contract type, so the combo selection is cleared.
        If dt.ID_HDONG > 0 Then
            c1cboLOAI_HD.SelectedValue = dt.ID_HDONG
        Else
            c1cboLOAI_HD.SelectedIndex = -1
            c1cboLOAI_HD.SelectedIndex = -1
        End If
        ' The loaded record's id is kept in a form field after the local reference is dropped.
        m_ID_QTHDLD = dt.ID_QTHDLD
        dt = Nothing

        ' A new object is created before loading, so values from the previously shown employee
        ' cannot carry over.
        bit2QTrTangGiamLuong = New bit2QTrTangGiamLuong()
        bit2QTrTangGiamLuong.Load_TGL(m_ID_DT)
        dts = bit2QTrTangGiamLuong
        c1txtHSL_CU.Text = dts.HeSoLuongCu.ToString()
        c1txtHSL_MOI.Text = dts.HeSoLuongMoi.ToString()
        c1txtSO_QD.Text = dts.SoQuyetDinh
        c1txtMUC_LUONG.Text = dts.MucLuong.ToString()
        If dts.NgayHieuLuc > #1/1/1001# Then
            c1dtNGAY_HL_TGL.Value = dts.NgayHieuLuc
        Else
            c1dtNGAY_HL_TGL.Value = DBNull.Value
        End If
        m_ID_TGL = dts.ID
        dts = Nothing

        bit2QTrPhuCap = New bit2QTrPhuCap()
        bit2QTrPhuCap.Load_PC(m_ID_DT)
        dtpc = bit2QTrPhuCap
        ''--End load data --
        c1txtHSLcb.Value = dtpc.HSL_CB.ToString()
        c1txtHSL_CV.Value = dtpc.HSL_CV.ToString()
        c1txtHSL_KV.Value = dtpc.HSL_KV.ToString()
        mvDtNgayTao.Value = dtpc.NgayTao.ToString()
        c1txtHSL_TN.Value = dtpc.HSL_TN.ToString()
        c1txtHSL_DH.Value = dtpc.HSL_DH.ToString()
        c1txtPC_CHUC_VU.Text = dtpc.PC_CHUC_VU.ToString()
        c1txtPC_TRACH_NHIEM.Text = dtpc.PC_TRACH_NHIEM.ToString()
        c1txtPC_KHU_VUC.Text = dtpc.PC_KHU_VUC.ToString()
        c1txtPC_DOC_HAI.Text = dtpc.PC_DOC_HAI.ToString()
        c1txtPC_THAM_NIEN.Text = dtpc.PC_THAM_NIEN.ToString()
        c1txtPC_LUU_DONG.Text = dtpc.PC_LUU_DONG.ToString()
        c1txtPC_DIEN_THOAI.Text = dtpc.PC_DIEN_THOAI.ToString()
        c1txtPC_XANG_XE.Text = dtpc.PC_XANG_XE.ToString()
        c1txtPC_AN_TRUA.Text = dtpc.PC_AN_TRUA.ToString()
        c1txtPC_NHA_O.Text = dtpc.PC_NHA_O.ToString()
        c1txtPC_KHAC.Text = dtpc.PC_KHAC.ToString()
        If dtpc.NgayHieuLuc > #1/1/1001# Then
            c1dtNGAY_HL_PC.Value = dtpc.NgayHieuLuc
        Else
            c1dtNGAY_HL_PC.Value = DBNull.Value
        End If
        m_ID_PC = dtpc.ID
        dtpc = Nothing

        ' The Tag records which employee this tab was last filled for.
        c1tpgThongtin_khac.Tag = m_ID_DT

    End Sub
    Private Sub rptInbaoCaoTTinCTiet_Click(sender As System.Object, e As System.EventArgs)
        ' Does nothing until an employee is selected; the wait cursor stays until the modal report
        ' closes, and then the form is disposed.
        If m_ID_DT > 0 Then
            Dim frm As New frmBaoCao1
            With frm
                .fDT = m_ID_DT
                .Loai_bao_cao = "rptHoSo"
            End With
            Me.Cursor = Cursors.WaitCursor
            frm.ShowDialog()
            frm.Dispose()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub TDBG_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        'ket chuyen ten đối tượng trên list sang chi tiết 
        If Not fFollowListRow Then Exit Sub

        ' Fixed header rows are subtracted, so one fixed row and no data rows gives 0 and resets
        ' the selection.
        If grdThongKe.Rows.Count - grdThongKe.Rows.Fixed > 0 AndAlso grdThongKe.Row <> -1 Then
            m_ID_DT = CInt(grdThongKe(grdThongKe.Row, "ID"))
            fTen_DT = CStr(grdThongKe(grdThongKe.Row, "HO_TEN"))
            fKhoa = CBool(grdThongKe(grdThongKe.Row, "KHOA"))
        Else
            m_ID_DT = 0
            fTen_DT = ""
        End If

        ' When the form is opened from another form, the list tab is disabled after a selection.
        If fParentCall Then
            c1tpgDanhSach.Enabled = False
        End If
    End Sub

End Class
