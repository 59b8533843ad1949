' Opens a category pick list for whichever FgDanhSach column the user moves into. It does this
' through a row/column-change handler and a set of DataTable fields, one per category. The handler
' reads the tag stored in the current column's UserData and compares it with the Fg value of each
' column descriptor. On a match, it hands the form, the grid, that category's DataTable field and
' a HeThongDanhMucDayDu value to a matching helper's SelectList.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.ExcelHelper
Imports TELDARA.Extensions
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common

Partial Public Class DanhSachForm
    Inherits FormBase16

    ''' <summary>
    ''' One table per pick-list category. This file never assigns them; it only passes each one to
    ''' SelectList alongside its matching category value, so each table must stay paired with its
    ''' own column case below.
    ''' </summary>
    Private dtLoaiThanhPhanGiaDinh As DataTable
    Private dtLoaiThanhPhanBanThan As DataTable
    Private dtTrinhDoVanHoa As DataTable
    Private dtTrDoNgoaiNgu As DataTable
    Private dtHeDaoTao As DataTable
    Private dtTrinhDoChuyenMon As DataTable
    Private dtCapBac As DataTable
    Private dtTruongDaoTao As DataTable
    Private dtLoaiHinhDaoTao As DataTable
    Private dtTrDoTinHoc As DataTable
    Private dtLoaiDaoDuc As DataTable
    Private dtTrinhDoChinhTri As DataTable
    Private dtTrinhDoQLNN As DataTable
    Private dtTrinhDoHocVan As DataTable
    Private dtHocHam As DataTable
    Private dtHocVi As DataTable

    ''' <summary>
    ''' Runs on every row or column change of FgDanhSach, with e.Col as the new current column.
    ''' Moving between rows inside the same tagged column fires it again, so SelectList is called
    ''' again for that column.
    ''' </summary>
    Private Sub FgDanhSach_RowColChange(sender As Object, e As RowColEventArgs)
        ' Appending "" turns a Nothing UserData into a String, so CStr never receives Nothing and
        ' columns without a tag do not throw here.
        Dim passFg As String = CStr(FgDanhSach.Cols(e.Col).UserData & "")

        ' Select Case takes only the first Case whose Fg equals the tag. If two descriptors ever
        ' share an Fg value, the later one is never reached. A tag that matches no descriptor
        ' falls through, and nothing happens.
        Select Case passFg
            Case colLoaiThanhPhanGiaDinh.Fg
                Dim bit1ThanhPhanGiaDinh As New bit1ThanhPhanGiaDinh()
                ' For example, if the tag equals colLoaiThanhPhanGiaDinh.Fg, this branch passes
                ' dtLoaiThanhPhanGiaDinh with HeThongDanhMucDayDu.ThanhPhanGiaDinh. Every branch
                ' follows this pattern: a fresh helper instance, the grid, one table, one category
                ' value, a helper member, and Nothing as the last argument.
                bit1ThanhPhanGiaDinh.SelectList(Me, FgDanhSach, dtLoaiThanhPhanGiaDinh, HeThongDanhMucDayDu.ThanhPhanGiaDinh, bit1ThanhPhanGiaDinh.grf_thanh_phan_gia_dinh, Nothing)
            Case colLoaiThanhPhanBanThan.Fg
                Dim bit1ThanhPhanBanThan As New bit1ThanhPhanBanThan()
                bit1ThanhPhanBanThan.SelectList(Me, FgDanhSach, dtLoaiThanhPhanBanThan, HeThongDanhMucDayDu.ThanhPhanBanThan, bit1ThanhPhanBanThan.ThanhPhanBanThan, Nothing)
            Case colTrinhDoChinhTri.Fg
                Dim bit1TrDoChinhTri As New bit1TrDoChinhTri()
                bit1TrDoChinhTri.SelectList(Me, FgDanhSach, dtTrinhDoChinhTri, HeThongDanhMucDayDu.TrinhDoChinhTri, bit1TrDoChinhTri.TrinhDoChinhTri, Nothing)
            Case colLoaiDaoTao.Fg
                Dim bit1LoaiHinhDaoTao As New bit1LoaiHinhDaoTao()
                bit1LoaiHinhDaoTao.SelectList(Me, FgDanhSach, dtLoaiHinhDaoTao, HeThongDanhMucDayDu.LoaiHinhDaoTao, bit1LoaiHinhDaoTao.LoaiDaoTao, Nothing)
            Case colTrinhDoHocVan.Fg
                Dim bit1TrDoHocVan_Class As New bit1TrDoHocVan_Class()
                bit1TrDoHocVan_Class.SelectList(Me, FgDanhSach, dtTrinhDoHocVan, HeThongDanhMucDayDu.TrinhDoHocVan, bit1TrDoHocVan_Class.TrinhDoHocVan, Nothing)
            Case colTrinhDoChuyenMon.Fg
                Dim bit1TrDoChuyenMon As New bit1TrDoChuyenMon()
                bit1TrDoChuyenMon.SelectList(Me, FgDanhSach, dtTrinhDoChuyenMon, HeThongDanhMucDayDu.TrinhDoChuyenMon, bit1TrDoChuyenMon.TrinhDoChuyenMon, Nothing)
            Case colCapBac.Fg
                Dim bit1CapBac As New bit1CapBac()
                bit1CapBac.SelectList(Me, FgDanhSach, dtCapBac, HeThongDanhMucDayDu.CapBac, bit1CapBac.CapBac, Nothing)
            Case colLoaiDaoDuc.Fg
                Dim bit1LoaiDaoDuc As New bit1LoaiDaoDuc()
                bit1LoaiDaoDuc.SelectList(Me, FgDanhSach, dtLoaiDaoDuc, HeThongDanhMucDayDu.LoaiDaoDuc, bit1LoaiDaoDuc.LoaiDaoDuc, Nothing)
            Case colHocHam.Fg
                Dim bit1HocHam As New bit1HocHam()
                bit1HocHam.SelectList(Me, FgDanhSach, dtHocHam, HeThongDanhMucDayDu.HocHam, bit1HocHam.HocHam, Nothing)
            Case colHocVi.Fg
                Dim bit1HocVi As New bit1HocVi()
                bit1HocVi.SelectList(Me, FgDanhSach, dtHocVi, HeThongDanhMucDayDu.HocVi, bit1HocVi.HocVi, Nothing)
            Case colTruongDaoTao.Fg
                Dim bit1TruongDaoTao As New bit1TruongDaoTao()
                bit1TruongDaoTao.SelectList(Me, FgDanhSach, dtTruongDaoTao, HeThongDanhMucDayDu.TruongDaoTao, bit1TruongDaoTao.TruongDaoTao, Nothing)
            Case colTrinhDoTinHoc.Fg
                Dim bit1TrDoTinHoc As New bit1TrDoTinHoc()
                bit1TrDoTinHoc.SelectList(Me, FgDanhSach, dtTrDoTinHoc, HeThongDanhMucDayDu.TrinhDoTinHoc, bit1TrDoTinHoc.TrinhDoTinHoc, Nothing)
            Case colQuanLyNhaNuoc.Fg
                Dim bit1TrDoQLNN_Class As New bit1TrDoQLNN_Class()
                bit1TrDoQLNN_Class.SelectList(Me, FgDanhSach, dtTrinhDoQLNN, HeThongDanhMucDayDu.TrinhDoQLNN, bit1TrDoQLNN_Class.TrinhDoQLNN, Nothing)
            Case colTrinhDoVanHoa.Fg
                ' The local variable's name ends in _Class, but the type created is
                ' bit1TrDoVanHoa. The same holds for the foreign-language branch.
                Dim bit1TrDoVanHoa_Class As New bit1TrDoVanHoa()
                bit1TrDoVanHoa_Class.SelectList(Me, FgDanhSach, dtTrinhDoVanHoa, HeThongDanhMucDayDu.TrinhDoVanHoa, bit1TrDoVanHoa_Class.TrinhDoVanHoa, Nothing)
            Case colTrinhDoNgoaiNgu.Fg
                Dim bit1TrDoNgoaiNgu_Class As New bit1TrDoNgoaiNgu()
                bit1TrDoNgoaiNgu_Class.SelectList(Me, FgDanhSach, dtTrDoNgoaiNgu, HeThongDanhMucDayDu.TrinhDoNgoaiNgu, bit1TrDoNgoaiNgu_Class.TrinhDoNgoaiNgu, Nothing)
            Case colId_HeDaoTao.Fg
                Dim bit1HeDaoTao_Class As New bit1HeDaoTao_Class()
                ' The training-system branch passes the helper's he_dao_tao member, where the
                ' other branches pass a member named after the category.
                bit1HeDaoTao_Class.SelectList(Me, FgDanhSach, dtHeDaoTao, HeThongDanhMucDayDu.HeDaoTao, bit1HeDaoTao_Class.he_dao_tao, Nothing)
        End Select
    End Sub
End Class
