' Fills the form's drop-down lists for whichever record page is active, chosen by the FuncCode
' value. Each branch asks ExecuteAssembly for a named data source and hands the result to LoadCbo
' with a value column, a display column and placeholder text. A few pages use their own loaders
' instead: FillComboHDLD, cboLuongHS.LoadcboLuongHS and fillcbogroup. Pages sharing a source, such
' as TrainningSchool, CenterPartner and NHOMLUONG, each load it separately.
Imports TELDARA.CoreLib
Imports TELDARA.Report
Imports C1.Win.C1Report
Imports C1.C1Excel
Imports TELDARA.Report.Common
Imports TELDARA.HumanResource.BusinessObject
Imports C1.Win.C1FlexGrid
Imports TELDARA.HumanResource.Utility
Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' The result depends entirely on FuncCode being set before the call. A code that matches no
    ''' case fills nothing and shows no message.
    ''' </summary>
    Public Sub fillCombo()
        ' Any exception from a loader ends the whole fill with a message, so the lists after
        ' the failing call on that page stay unfilled.
        Try
            Select Case Me.FuncCode
                Case "HoSoHDLD"

                    FillComboHDLD()
                    Exit Select
                Case "HoSoUngVien"

                    ' Category_CAPDO is passed Space(50) as both column arguments here and on the
                    ' HoSoBangCap, HoSoHV and HoSoHT pages. Every other list names real columns.
                    LoadCbo(Me.CboTrinhDo, ExecuteAssembly("Category_CAPDO"), Space(50), Space(50), "")
                    Exit Select
                Case "HoSoBangCap"
                    LoadCbo(Me.CboTrinhDo, ExecuteAssembly("Category_CAPDO"), Space(50), Space(50), "")
                    ' The same TrainningSchool source is read by the HoSoHV page, but through its
                    ' coSoHoc column instead of LoaiCoSoHoc.
                    LoadCbo(Me.cboLoaiNoiCap, ExecuteAssembly("TrainningSchool"), "LoaiCoSoHoc", "LoaiCoSoHoc", "-- Chọn loại bằng cấp --")
                    LoadCbo(Me.cboNgoaiNgu, ExecuteAssembly("LanguageType"), "LanguageId", "LanguageName", "")
                    Exit Select
                Case "HoSoHSDauNam"
                    ' The salary list is filled by the control's own method, not by LoadCbo. Only
                    ' the cboBac list goes through the shared loader.
                    cboLuongHS.LoadcboLuongHS()
                    LoadCbo(Me.cboBac, ExecuteAssembly("LUONGHESO"), "BAC", "BAC", Space(50))


                    Exit Select
                ' Both codes share this single list, so a change here affects both pages.
                Case "HoSoHtCty", "HoSoHtCty4A"
                    ' The trailing -1 argument is passed only here and on TiemNang. The
                    ' QuaTrinhLamViec page loads the same NHOMLUONG columns without it.
                    LoadCbo(Me.cboBacLuong2, ExecuteAssembly("NHOMLUONG"), "MACHUCDANHLUONG", "TENCHUCDANHLUONG", "", -1)
                    Exit Select
                Case "TiemNang"
                    LoadCbo(Me.cboNhom, ExecuteAssembly("Group"), "nhom", "nhom", "", -1)
                    Exit Select
                Case "HoSoHV"
                    LoadCbo(Me.cboHopDongHV, ExecuteAssembly("Contract_Method"), "HocVienSoHopDong", "HocVienSoHopDong", "Số hợp đồng")

                    LoadCbo(Me.cboHinhThucDaoTaoHV, ExecuteAssembly("TrainningForm"), "hinhThucDaoTao", "hinhThucDaoTao", "Hình thức đào tạo")

                    LoadCbo(Me.cboLoaiHV, ExecuteAssembly("TrainningType"), "LoaiHinhDaoTao", "LoaiHinhDaoTao", "-- Chọn loại hình --")
                    LoadCbo(Me.CboCoSoHoc, ExecuteAssembly("TrainningSchool"), "coSoHoc", "coSoHoc", "-- Chọn cơ sở-- ")

                    LoadCbo(Me.cboXepLoaiHV, ExecuteAssembly("Evaluation"), "DanhGiaId", "DanhGia", "-- Chọn loại đánh giá --")

                    LoadCbo(Me.cboTrinhDoHV, ExecuteAssembly("Category_CAPDO"), Space(50), Space(50), "")


                    LoadCbo(Me.cboMonHoc, ExecuteAssembly("Major"), "MaChuyenNganh", "ChuyenNganh", "-- Chọn Môn học--")
                    Exit Select
                Case "QuaTrinhLamViec"

                    LoadCbo(Me.cboLoaiCongViec, ExecuteAssembly("JobType"), "LoaiCongViecKhongChinhThuc", "LoaiCongViecKhongChinhThuc", "")

                    LoadCbo(Me.cboTrungTam, ExecuteAssembly("CenterPartner"), "TenTrungTamLienKet", "TenTrungTamLienKet", "")
                    LoadCbo(Me.cboChucDanh, ExecuteAssembly("JobTitle"), "ChucDanh", "ChucDanh", "")
                    LoadCbo(Me.cboNghiepDoanh, ExecuteAssembly("BussinessType"), "NghiepDoanhName", "NghiepDoanhName", "")
                    LoadCbo(Me.cboBacLuong, ExecuteAssembly("NHOMLUONG"), "MACHUCDANHLUONG", "TENCHUCDANHLUONG", "")
                    Exit Select
                Case "HoSoHT"
                    ' With no Exit Select, the branch still ends here, because a Visual Basic
                    ' Select Case never runs into the next Case.
                    LoadCbo(Me.cboTrinhDoHT, ExecuteAssembly("Category_CAPDO"), Space(50), Space(50), "")

                Case "HoSoGD"
                    ' The CenterPartner column filled here is the same one QuaTrinhLamViec uses
                    ' for cboTrungTam.
                    LoadCbo(Me.cboCapQuanLy, ExecuteAssembly("CenterPartner"), "TenTrungTamLienKet", "TenTrungTamLienKet", "-- Chọn cấp quản lý -- ")
                    LoadCbo(Me.cboTinhTrangHonNhan, ExecuteAssembly("MariedStatus"), "TinhTrangHonNhan", "TinhTrangHonNhan", "-- Chọn tình trạng-- ")
                    Exit Select
                Case "HoSoTheBHYT"
                    fillcbogroup()
                    Exit Select
            End Select
        Catch ex As Exception
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

End Class
