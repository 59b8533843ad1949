' Declares part of the designer-marked form class DanhSachForm, which derives from
' TELDARA.CoreLib.FormBase16, along with its fields: a date-edit control, a print button, helper
' objects and many private DataTable fields. No field is assigned here, so each one holds Nothing
' until other code in the class sets it.
Imports TELDARA.CoreLib.Extensions
Imports TELDARA.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DanhSachForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events, and Friend
    ''' makes the controls visible throughout the assembly.
    ''' </summary>
    Friend WithEvents teldaraC1DateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents btnPrint As ToolStripButton

    Private mc_ThongTinNhanSu As ThongTinNhanSuClass
    ''' <summary>
    ''' Every DataTable field is Private, so only code in this class can read or replace it.
    ''' </summary>
    Private mc_NhanSuLyLich As DataTable
    Private mc_NhanSuKhac As DataTable
    Private mc_Images As DataTable
    Private m_dtQuaTrinhThangCap As DataTable
    Private m_bitNhanSuHoSo As bit2NhanSuHoSo

    ''' <summary>
    ''' This is an unset String, so it is Nothing rather than empty until assigned.
    ''' </summary>
    Private m_TableName As String

    Private mc_QuaTrinhCongTac As DataTable
    Private mc_DTCaNhan As DataTable
    Private mc_QTHDLD As DataTable
    Private mc_QTrNghiPhep As DataTable
    Private mc_KyLuat As DataTable
    Private mc_KhenThuong As DataTable
    Private m_bitNhanSuLyLich As bit2NhanSuLyLich
    Private mc_DaoTao As DataTable
    Private mc_PhuCap As DataTable
    Private mc_PhuCapMocNhay As DataTable

    Private mc_QuaTrhThang As DataTable
    Private mc_QuaTrhThuyenCHuyen As DataTable
    Private mc_QuanHeGiaDinh As DataTable
    Private mc_QuaTrinhTuyenDung As DataTable
    Private mc_SoYeuLyLich As DataTable
    Private mc_BaoHiemXaHoi As DataTable
    Private mc_QuaTrinhDaoTao As DataTable
    Private mc_QuaTrinhBaoHiem As DataTable
    Private mc_QTrNghiPhep_List As DataTable
    Private mc_QuaTrinhLuongVaBHXH As DataTable
    Private mc_QuaTrinhKhenThuongKyLuat As DataTable
    Private mc_QuaTrinhThuyenChuyen As DataTable
    Private mc_KhamSucKhoe As DataTable
End Class
