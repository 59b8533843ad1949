' Sets up the personnel record form. Load resets the tab pages, selects the general information
' tab and reads the saved tab settings into dsDaoTao. The keyboard handler maps function keys to
' the form's buttons. Tab contents are filled on demand: tmrReloadTab_Tick calls the loader for
' whichever tab is selected, and each loader fills its combo boxes once per form instance, then
' loads the record for m_ID_DT only when that ID differs from the one already held. bNewInsert
' gates the tab-change check and the timer reload, so both stay idle until Load has made its own
' tab selection.
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports TELDARA.CoreLib


Partial Public Class HoSoForm
    Inherits FormBase16


    ''' <summary>
    ''' False while Load selects the starting tab; the timer reload and the tab-change check do
    ''' nothing until it is set back to True.
    ''' </summary>
    Dim bNewInsert As Boolean
    Dim vHoSoVlbUtils As New ThongKeNhanSu


    ''' <summary>
    ''' Zero until the matching tab has filled its combo boxes, then 1, so the lookup lists are read
    ''' only once per form instance.
    ''' </summary>
    Private nFirstTabSelected As Short, nFirstDtTabSelected As Short
    ''' <summary>
    ''' Left unchanged by Setting_Load when the settings directory is missing, and set to Nothing
    ''' when loading fails.
    ''' </summary>
    Private dsDaoTao As DataSet

    ''' <summary>
    ''' With NewSetting True the data always comes from PRO_LoadDTTab. Otherwise the saved tcKyLuat
    ''' XML is read into dsDaoTao, which is created first if it is Nothing, and PRO_LoadDTTab is
    ''' used when only that file is missing.
    ''' </summary>
    Public Sub Setting_Load(Optional ByVal NewSetting As Boolean = False)
        Dim sPath As String = STATE.CurrentDirWithoutName & "\Setting\HoSoFrom_tab.xml" 'Đường dẫn của file setting
        Try
            If NewSetting = True Then
                dsDaoTao = CoreDB.RunStore("PRO_LoadDTTab", False)
            Else
                ' When this path is not an existing directory, nothing is loaded and dsDaoTao
                ' keeps its previous value.
                If IO.Directory.Exists(sPath) Then
                    If IO.File.Exists(sPath & "\tcKyLuat") Then
                        If dsDaoTao Is Nothing Then dsDaoTao = New DataSet()
                        dsDaoTao.ReadXml(sPath & "\tcKyLuat")
                    Else
                        dsDaoTao = CoreDB.RunStore("PRO_LoadDTTab", False)
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failed load leaves no partial data behind; the message is shown and the form
            ' carries on.
            dsDaoTao = Nothing
            MsgBox("Lỗi thay đổi thiết lập mặc định TabQuaTrinh: " & CoreDB.SQLException(ex), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    Private Sub HoSoForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        fgLyLich.Clear()
        fgSoYeu.Clear()
        ' c1tpgLylich_Load later stores the loaded m_ID_DT in its tab's Tag; resetting the Tags to
        ' 0 ties no record to any tab.
        c1tpgLylich.Tag = 0
        c1tpgThongTinChung.Tag = 0
        c1tpgQHGD.Tag = 0
        c1tpgSoyeu.Tag = 0
        c1tpgThongtin_khac.Enabled = False

        ' Selecting the tab while bNewInsert is False keeps the guarded handlers from reacting to
        ' this setup step; the flag is raised right after.
        bNewInsert = False
        c1TabHSN.SelectedTab = c1tpgThongTinChung
        bNewInsert = True
        Setting_Load(False)
        ' Only the settings part is usable at start; the data and result parts stay disabled.
        ctlThietLap.Enabled = True
        ctlDaTa.Enabled = False
        ctlKetqua.Enabled = False

    End Sub

    Private Sub HoSoForm_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Forwards focus to the embedded report control when one exists.
        If oHoSoReportVlb1 IsNot Nothing Then
            oHoSoReportVlb1.Focus()
        End If
    End Sub

    Private Sub HoSoForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Each shortcut fires only when its button is visible and, except for F10, enabled, so a
        ' key never runs an action the user could not click. Unmatched keys fall through to
        ' ProcessKeyDown.
        If e.KeyCode = Keys.F12 And btnSend.Visible And btnSend.Enabled Then
            btnSend_Click(btnSend, e)

        ElseIf e.KeyCode = Keys.F10 And btnTop.Visible Then
            btnTop_Click(btnTop, e)

            'Hiển thị biểu mẫu điều chỉnh
        ElseIf e.KeyCode = Keys.F8 And btnDieuChinh.Visible And btnDieuChinh.Enabled Then
            btnDieuChinhClick(btnDieuChinh, e)

        ElseIf e.KeyCode = Keys.F3 And btnReport.Visible And btnReport.Enabled Then
            btnReport_Click(btnReport, e)

            'Mở file đính kèm
        ElseIf e.KeyCode = Keys.F4 And btnAttachFile.Visible And btnAttachFile.Enabled Then
            btnAttachFile_Click(btnAttachFile, e)

        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels pending changes while adding or editing; in any other state it acts
            ' like the top button.
            If MaChucNang = enmFormState.fsAdd Or MaChucNang = enmFormState.fsEdit Then
                btnHuy_Click(btnHuy, e)
            Else
                btnTop_Click(btnTop, e)
            End If

        Else
            ProcessKeyDown(CType(sender, Form), e)
        End If

    End Sub

    Private Sub tmrReloadTab_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim currentTab As String
        ' Stopping first means each Start produces at most one reload, even when the handler exits
        ' early.
        tmrReloadTab.Stop()
        If Not bNewInsert Then Exit Sub
        currentTab = c1TabHSN.SelectedTab.Name


        ' The general information tab needs no reload here, so this branch is empty; a tab name
        ' matching none of these also does nothing.
        If currentTab = c1tpgThongTinChung.Name Then

        ElseIf currentTab = c1tpgLylich.Name Then
            c1tpgLylich_Load()

        ElseIf currentTab = c1tpgQHGD.Name Then
            c1tpgQHGD_Load()

        ElseIf currentTab = c1tpgSoyeu.Name Then
            c1tpgSoyeu_Load()

        ElseIf currentTab = c1tpgThongtin_khac.Name Then
            c1tpgThongtin_khac_Load()


        End If

    End Sub


    Private Sub c1TabHSN_SelectedIndexChanging(ByVal eventSender As Object, ByVal eventArgs As SelectedIndexChangingEventArgs)

        ' Skipped while bNewInsert is False, which lets Load select its starting tab without the
        ' add/edit check.
        If bNewInsert = True Then
            ' While function code is 21 or 31, moving to any tab other than general information is
            ' cancelled with a message.
            If c1TabHSN.TabPages(eventArgs.NewIndex).Name <> c1tpgThongTinChung.Name And (MaChucNang = enmFormState.fsAdd Or MaChucNang = enmFormState.fsEdit) Then
                MsgBox("Không có quyền chỉnh sửa phần sơ yếu lý lịch khi đang được điều chỉnh" _
                       , 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                eventArgs.Cancel = True
            End If
        End If
    End Sub

    Public Sub c1tpgLylich_Load()

        ' Lookup lists are filled once; later visits to the tab only reload the record.
        If nFirstTabSelected = 0 Then
            'Load quốc gia
            vHoSoVlbUtils.LoadCbo(cboQuocGia, "tcQuocGia_XemList", "Ma_QuocGia", "Ten_QuocGia", "", -1)
            vHoSoVlbUtils.LoadCbo(cboNoiThuongTru_QuocGia, "tcQuocGia_XemList", "Ma_QuocGia", "Ten_QuocGia", "", -1)
            vHoSoVlbUtils.LoadCbo(cboToCountryIdTT, "tcQuocGia_XemList", "Ma_QuocGia", "Ten_QuocGia", "", -1)
            'Load data cho comboxbox 
            vHoSoVlbUtils.LoadCbo(cboLoaiNoiSinh, "tcLoai_NoiSinh_XemList", "Ma_Loai_NoiSinh", "Ten_Loai_NoiSinh", "", -1)
            vHoSoVlbUtils.LoadCbo(cboTinhTrangHonNhan, "tcTinhTrangHonNhan_XemList", "TinhTrangHonNhan_MaQM", "Ten_TinhTrangHonNhan", "", -1)
            vHoSoVlbUtils.LoadCbo(cboDanToc, "tcDanToc_XemList", "DanToc_MaQM", "Ten_DanToc", "", -1)
            vHoSoVlbUtils.LoadCbo(cboVi_tri_tuyen_dung, "tcViTriTuyenDung_Xemlist", "ViTriTuyenDung_MaQM", "Ten_ViTriTuyenDung", "", -1)
            oComboLoader.LoadCbo(cmbBP, "bit1BoPhan", "ID_BP", "TEN_BP")
            nFirstTabSelected = 1
        End If

        'Load data theo hớp đồng lao đồng đã chọn
        If m_ID_DT <> 0 And MaChucNang <> enmFormState.fsAdd Then
            ' Skips the database read when the record for this ID is already loaded.
            If m_ID_DT <> Me.bit2NhanSuHoSo.ID_DT Then
                'Load Hồ sơ nhân viên lý lịch của hợp đồng đã chọn
                Me.bit2NhanSuHoSo.Load(m_ID_DT)
            End If
        Else
            Me.bit2NhanSuHoSo.Clear()
            ' A new person goes into the unit and department the staff list had picked.
            Me.bit2NhanSuHoSo.ID_BP = m_ID_BP
            Me.bit2NhanSuHoSo.ID_DV = m_ID_DV
        End If

        ' Binding comes after the record is loaded or cleared, so the controls show its current
        ' values; detail and history are loaded for the same ID.
        BindLyLich()
        LoadLyLichDetail(m_ID_DT)
        LoadLyLichHistory(m_ID_DT)
        c1tpgLylich.Tag = m_ID_DT
        SetTabState(c1tpgLylich.Name)

    End Sub

    '''<summary>
    '''Load thông tin bảng Hồ Sơ
    '''</summary>
    '''<remarks></remarks>
    Public Sub c1tpgSoyeu_Load()

        ' The same once-only lookup fill as the profile tab, with its own flag.
        If nFirstDtTabSelected = 0 Then
            vHoSoVlbUtils.LoadCbo(cboChiHuongNghienXang, "tcChiHuongNghienXang_XemList", "ChiHuongNghienXang_MaQM", "Ten_ChiHuongNghienXang", "", -1)
            vHoSoVlbUtils.LoadCbo(cboBaoHietGiangDay, "tcBaoHietGiangDay_XemList", "BaoHietGiangDay_MaQM", "Ten_BaoHietGiangDay", "", -1)
            vHoSoVlbUtils.LoadCbo(cboChucDanh_KhoaHoc, "TCTrinhDoChuyenMon_XemList", "TrinhDoChuyenMon_MaQM", "TenVietTat_TrinhDoChuyenMon", "", -1)
            vHoSoVlbUtils.LoadCbo(cboChinhTri, "tcTrinhDoChinhTri_XemList", "TrinhDoChinhTri_MaQM", "Ten_TrinhDoChinhTri", "", -1)
            vHoSoVlbUtils.LoadCbo(cboQuanHam, "tcQuanHamQuanDoi_XemList", "QuanHamQuanDoi_MaQM", "Ten_QuanHamQuanDoi", "", -1)
            vHoSoVlbUtils.LoadCbo(cboQuanDoiChucVu, "tcQuanDoiChucVu_XemList", "QuanDoiChucVu_MaQM", "Ten_QuanDoiChucVu", "", -1)
            vHoSoVlbUtils.LoadCbo(cboChuyenMonGiangDay, "TCChuyenMonGiangDay_XemList", "ChuyenMonGiangDay_MaQM", "Ten_ChuyenMonGiangDay", "", -1)
            vHoSoVlbUtils.LoadCbo(cboTinhTrangKhuyetTat, "tcTinhTrangKhuyetTat_XemList", "TinhTrangKhuyetTat_MaQM", "Ten_TinhTrangKhuyetTat", "", -1)
            vHoSoVlbUtils.LoadCbo(cboMucHuong, "tcMucHuong_XemList", "MucHuong_MaQM", "Ten_MucHuong", "", -1)
            vHoSoVlbUtils.LoadCbo(cboLoaiGiayToTuyThan, "tcLoaiGiayTo_XemList", "LoaiGiayTo_MaQM", "Ten_LoaiGiayTo", "", -1)
            vHoSoVlbUtils.LoadCbo(cboDanhHieuChuyenMon, "tcDanhHieuChuyenMon_XemList", "DanhHieuChuyenMon_MaQM", "Ten_DanhHieuChuyenMon", "", -1)
            vHoSoVlbUtils.LoadCbo(cboDanhHieuChinhTri, "TCDanhHieuChinhTri_XemList", "DanhHieuChinhTri_MaQM", "Ten_DanhHieuChinhTri", "", -1)
            vHoSoVlbUtils.LoadCbo(cboHangThuongBinh, "tcThuongTatTinhTrangThuongBinh_XemList", "ThuongTatTinhTrangThuongBinh_MaQM", "Ten_ThuongTatTinhTrangThuongBinh", "", -1)
            vHoSoVlbUtils.LoadCbo(cboBoMon, "TCBoPhan_XemList", "BoPhan_MaQM", "Ten_BoPhan", "", -1)
            nFirstDtTabSelected = 1
        End If

        ' Unlike c1tpgLylich_Load, this check ignores MaChucNang, so in add mode a nonzero m_ID_DT
        ' still loads that record here.
        If m_ID_DT <> 0 Then
            If m_ID_DT <> HRM_SoYeu.ID Then
                HRM_SoYeu.Load(m_ID_DT)
            End If
        Else
            HRM_SoYeu.Clear()
        End If

        BindSoYeu()
        lblTen_Soyeu.Text = fTen_DT
        SetTabState(c1tpgSoyeu.Name)

    End Sub
End Class
