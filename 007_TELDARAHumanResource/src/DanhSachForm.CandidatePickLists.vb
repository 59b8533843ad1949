' Handles two events of the candidate grid c_1flexLietKeUngVien: validating a typed value in a
' catalog column, and moving to another row. On validation, the column's UserData tag picks one
' catalog class. Its SelectList method gets the form, the grid, that catalog's DataTable field and
' the editor text. On a row change, the record key in bit2NhanSuHoSo.MA_DT is refreshed and used
' to reload only the open tab and, when shown, the detail panel. While the grid is loading, that
' key is reset to 0.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.DsDoDung
Imports TELDARA.Core.DataFieldExt
Imports TELDARA.ExcelHelper
Imports TELDARA.Controls
Imports TELDARA.Core
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem.XtraForm
Imports C1.Win.C1Input
Imports C1.Win.C1Command
Imports TELDARA.CoreSystem

Partial Public Class DanhSachForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Holds the record key MA_DT that the row-change handler resets and passes to every loader it
    ''' calls.
    ''' </summary>
    Private bit2NhanSuHoSo As bit2NhanSuHoSo

    ''' <summary>
    ''' Catalog tables, one per tagged column, each passed to the matching SelectList call in
    ''' subSelectDanhMuc.
    ''' </summary>
    Private dt_ThanhPhanGiaDinh As DataTable
    Private dt_ThanhPhanBanThan As DataTable
    Private dt_TrinhDoVanHoa As DataTable
    Private dt_TrinhDoNgoaiNgu As DataTable
    Private dt_HeDaoTao As DataTable
    Private dt_HeSoChuyenMon As DataTable
    Private dt_CapBac As DataTable
    Private dt_TruongDaoTao As DataTable
    Private dt_LoaiDaoTao As DataTable
    Private dt_TrinhDoTinHoc As DataTable
    Private dt_LoaiDaoDuc As DataTable
    Private dt_TrinhDoChinhTri As DataTable
    Private dt_TrinhDoQuanLyNhaNuoc As DataTable
    Private dt_TrinhDoHocVan As DataTable
    Private dt_HocHam As DataTable
    Private dt_HocVi As DataTable

    ''' <summary>
    ''' Does nothing unless an editor is open and its text is not empty, so clearing a cell never
    ''' starts a catalog lookup. Here e and i carry the sender and the event data.
    ''' </summary>
    Private Sub subSelectDanhMuc(e As Object, i As ValidateEditEventArgs)
        If c_1flexLietKeUngVien.Editor IsNot Nothing Then
            If c_1flexLietKeUngVien.Editor.Text <> "" Then
                Dim o As String
                ' Concatenating with an empty string turns a Nothing UserData into "", which
                ' matches no Case, so untagged columns are left alone here.
                o = CStr(c_1flexLietKeUngVien.Cols(i.Col).UserData & "")
                ' Tags not listed are ignored. Each branch creates a new catalog object on every
                ' call and passes it the catalog's own DataTable field plus its HSSV and
                ' PRO_SELECTLIST constants from DanhMucChung.
                Select Case o
                    Case "ThanhPhanGiaDinh"
                        'Cap nhat thanh phan gia dinh
                        Dim bit1ThanhPhanGiaDinh As New bit1ThanhPhanGiaDinh
                        Call bit1ThanhPhanGiaDinh.SelectList(Me, c_1flexLietKeUngVien, dt_ThanhPhanGiaDinh, DanhMucChung.ThanhPhanGiaDinh.HSSV, DanhMucChung.ThanhPhanGiaDinh.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "ThanhPhanBanThan"
                        'Cap nhat thanh phan ban than
                        Dim bit1ThanhPhanBanThan As New bit1ThanhPhanBanThan
                        Call bit1ThanhPhanBanThan.SelectList(Me, c_1flexLietKeUngVien, dt_ThanhPhanBanThan, DanhMucChung.ThanhPhanBanThan.HSSV, DanhMucChung.ThanhPhanBanThan.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "TrinhDoVanHoa"
                        'Cap nhat trinh do van hoa
                        Dim bit1TrinhDoVanHoa As New bit1TrDoVanHoa
                        Call bit1TrinhDoVanHoa.SelectList(Me, c_1flexLietKeUngVien, dt_TrinhDoVanHoa, DanhMucChung.TrinhDoVanHoa.HSSV, DanhMucChung.TrinhDoVanHoa.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "TrinhDoNgoaiNgu"
                        'Cap nhat trinh do ngoai ngu
                        Dim bit1TrinhDoNgoaiNgu As New bit1TrDoNgoaiNgu
                        Call bit1TrinhDoNgoaiNgu.SelectList(Me, c_1flexLietKeUngVien, dt_TrinhDoNgoaiNgu, DanhMucChung.TrinhDoNgoaiNgu.HSSV, DanhMucChung.TrinhDoNgoaiNgu.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "HeDaoTao"
                        'Cap nhat he dao tao
                        Dim bit1TrinhDaoTao As New bit1HeDaoTao_Class
                        Call bit1TrinhDaoTao.SelectList(Me, c_1flexLietKeUngVien, dt_HeDaoTao, DanhMucChung.HeDaoTao.HSSV, DanhMucChung.HeDaoTao.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "TrinhDoChuyenMon"
                        'Cap nhat trinh do chuyen mon
                        Dim bit2HeSoChuyenMon As New bit1TrDoChuyenMon
                        ' The TrinhDoChuyenMon tag pairs with the dt_HeSoChuyenMon table, not with
                        ' a table named after the tag.
                        Call bit2HeSoChuyenMon.SelectList(Me, c_1flexLietKeUngVien, dt_HeSoChuyenMon, DanhMucChung.TrinhDoChuyenMon.HSSV, DanhMucChung.TrinhDoChuyenMon.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "LopTrinhDoDT"
                        'Lop trinh
                        Dim bit1CapBac As New bit1CapBac
                        ' The LopTrinhDoDT tag uses the CapBac catalog class, its constants and
                        ' dt_CapBac.
                        Call bit1CapBac.SelectList(Me, c_1flexLietKeUngVien, dt_CapBac, DanhMucChung.CapBac.HSSV, DanhMucChung.CapBac.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "TruongDaoTao"
                        'Lay truong dao tao
                        Dim bit1TruongDaoTao As New bit1TruongDaoTao
                        Call bit1TruongDaoTao.SelectList(Me, c_1flexLietKeUngVien, dt_TruongDaoTao, DanhMucChung.TruongDaoTao.HSSV, DanhMucChung.TruongDaoTao.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "LoaiHinhDaoTao"
                        'Cap nhat loai hinh dao tao
                        Dim bit1LoaiHinhDaoTao As New bit1LoaiHinhDaoTao
                        ' The LoaiHinhDaoTao tag uses the dt_LoaiDaoTao table.
                        Call bit1LoaiHinhDaoTao.SelectList(Me, c_1flexLietKeUngVien, dt_LoaiDaoTao, DanhMucChung.LoaiHinhDaoTao.HSSV, DanhMucChung.LoaiHinhDaoTao.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "TrinhDoTinHoc"
                        'Cap nhat trinh do tin hoc
                        Dim bit1TrinhDoTinHoc As New bit1TrDoTinHoc
                        Call bit1TrinhDoTinHoc.SelectList(Me, c_1flexLietKeUngVien, dt_TrinhDoTinHoc, DanhMucChung.TrinhDoTinHoc.HSSV, DanhMucChung.TrinhDoTinHoc.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "LoaiDaoDuc"
                        'Cap nhat loai dao duc
                        Dim bit1LoaiDaoDuc As New bit1LoaiDaoDuc
                        Call bit1LoaiDaoDuc.SelectList(Me, c_1flexLietKeUngVien, dt_LoaiDaoDuc, DanhMucChung.LoaiDaoDuc.HSSV, DanhMucChung.LoaiDaoDuc.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "TrinhDoChinhTri"
                        'Cap nhat trinh do chinh tri
                        Dim bit1TrinhDoChinhTri As New bit1TrDoChinhTri
                        Call bit1TrinhDoChinhTri.SelectList(Me, c_1flexLietKeUngVien, dt_TrinhDoChinhTri, DanhMucChung.TrinhDoChinhTri.HSSV, DanhMucChung.TrinhDoChinhTri.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "TrinhDoQuanLyNhaNuoc"
                        'Cap nhat trinh do quan ly nha nuoc
                        Dim bit1TrinhDoQLNN As New bit1TrDoQLNN_Class
                        ' The constants come from DanhMucChung.TrinhDoQL_NN, whose name differs
                        ' from the TrinhDoQuanLyNhaNuoc tag.
                        Call bit1TrinhDoQLNN.SelectList(Me, c_1flexLietKeUngVien, dt_TrinhDoQuanLyNhaNuoc, DanhMucChung.TrinhDoQL_NN.HSSV, DanhMucChung.TrinhDoQL_NN.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "TrinhDoHocVan"
                        'Cap nhat trinh do hoc van
                        Dim bit1TrinhDoHocVan As New bit1TrDoHocVan_Class
                        Call bit1TrinhDoHocVan.SelectList(Me, c_1flexLietKeUngVien, dt_TrinhDoHocVan, DanhMucChung.TrinhDoHocVan.HSSV, DanhMucChung.TrinhDoHocVan.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "CapHocHam"
                        'Cap nhat cap hoc ham
                        Dim bit1HocHam As New bit1HocHam
                        Call bit1HocHam.SelectList(Me, c_1flexLietKeUngVien, dt_HocHam, DanhMucChung.HocHam.HSSV, DanhMucChung.HocHam.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                    Case "HocVi"
                        'Cap nhat hoc vi
                        Dim bit1HocVi As New bit1HocVi
                        Call bit1HocVi.SelectList(Me, c_1flexLietKeUngVien, dt_HocVi, DanhMucChung.HocVi.HSSV, DanhMucChung.HocVi.PRO_SELECTLIST, c_1flexLietKeUngVien.Editor.Text)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the dependent views in step with the grid's current row.
    ''' </summary>
    Private Sub c_1flexLietKeUngVien_AfterRowColChange(e As Object, i As RangeEventArgs)
        ' Because e is declared As Object, IsLoading is resolved at run time, so the sender must
        ' expose that member. While loading, no row counts as selected, so the key drops to 0.
        If CBool(e.IsLoading) Then
            bit2NhanSuHoSo.MA_DT = 0
        Else
            ' Comparing TopRow filters out moves within the same row. Going from row 3 column 2 to
            ' row 3 column 5 reloads nothing, while going to row 4 does.
            If i.OldRange.TopRow <> i.NewRange.TopRow Then
                ' Called before the loaders below, which all read bit2NhanSuHoSo.MA_DT afterwards.
                GetCurrentID_DT()
                Dim s As String
                ' Only the open tab is reloaded. With tabGiaDinh open, moving to a new row calls
                ' LoadGiaDinh alone, and any tab not listed loads nothing here.
                s = tabMain.SelectedTab.Name
                Select Case s
                    Case tabHoSo.Name
                        LoadHoSo(bit2NhanSuHoSo.MA_DT)
                    Case tabDaoTao.Name
                        ' Training data reloads only while the candidate grid is visible.
                        If c_1flexLietKeUngVien.Visible Then
                            LoadDaoTao(bit2NhanSuHoSo.MA_DT)
                        End If
                    Case tabGiaDinh.Name
                        LoadGiaDinh(bit2NhanSuHoSo.MA_DT)
                End Select
                ' The detail panel refreshes whenever it is shown, whichever tab is open.
                If pnlChiTiet.Visible Then
                    LoadChiTiet(bit2NhanSuHoSo.MA_DT)
                End If
            End If
        End If
    End Sub
End Class
