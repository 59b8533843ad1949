' Handles the form's add, edit and tree double-click events and builds a report filter string from
' a shared report type. Each handler acts only after m_Loaded is set; add and edit call ThemTuyen
' on both the search combo and the tree, then reload the grid.
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.LogManager.Log4NetHelper
Imports Dictionary
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports TELDARA.ExcelHelper.dtExcelHelper
Imports TELDARA.ExcelHelper
Imports System.Reflection
Imports C1.C1Excel
Partial Public Class DanhSachTuyenDungForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "mouse events regions"
    Private m_Loaded As Boolean
    ''' <summary>
    ''' Shared, so StrDK reads one report type across all instances of the form.
    ''' </summary>
    Private Shared m_LoaiBaoCao As frmPrint_Options_QD_TB.LOAI_BAO_CAO

    ''' <summary>
    ''' For example, ID 12 with type QD gives "{rptQuyetDinh_BoNhiem.ID_DT}=12", while TB and XN
    ''' filter on dtTuyenDung; any other type returns an empty string.
    ''' </summary>
    Public Shared Function StrDK(ByVal m_ID_DT As Integer, Optional ByVal mID_BP As Integer = 0) As String
        Dim strDieuKien As String = ""
        Try
            If m_LoaiBaoCao = frmPrint_Options_QD_TB.LOAI_BAO_CAO.TB Then
                strDieuKien = "{dtTuyenDung.ID_DT}=" & m_ID_DT.ToString
            ElseIf m_LoaiBaoCao = frmPrint_Options_QD_TB.LOAI_BAO_CAO.QD Then
                strDieuKien = "{rptQuyetDinh_BoNhiem.ID_DT}=" & m_ID_DT.ToString
            End If
            If m_LoaiBaoCao = frmPrint_Options_QD_TB.LOAI_BAO_CAO.XN Then
                strDieuKien = "{dtTuyenDung.ID_DT}=" & m_ID_DT.ToString
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Call WriteExceptionLog(MethodBase.GetCurrentMethod().DeclaringType, ex)
        End Try
        Return strDieuKien
    End Function
    Private Sub trvBP_DoubleClick(sender As Object, e As EventArgs) Handles trvDanhMuc.DoubleClick
        If m_Loaded Then
            ' A Row of -1 means no selection; the count check also skips a grid holding only fixed
            ' header rows.
            If grdDanhSach.Row <> -1 Then
                If grdDanhSach.Rows.Count - grdDanhSach.Rows.Fixed > 0 Then
                    m_ID_DT = CInt(grdDanhSach.Rows(grdDanhSach.Row)("ID_Tuyen"))
                End If
            End If
        End If
    End Sub

    Private Sub btnThem_Click(sender As System.Object, e As System.EventArgs) Handles btnThem.Click
        If m_Loaded Then
            ' ThemTuyen runs with True only when radNhom is checked; the grid reloads either way.
            If radNhom.Checked Then
                ThemTuyen(cboTimKiem, True)
                ThemTuyen(trvDanhMuc, True)
            End If
            c1gDanhSach_Load()
        End If
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnSua.Click
        If m_Loaded Then
            ' Mirror of the add handler: False is passed only when radNhom is unchecked.
            If Not radNhom.Checked Then
                ThemTuyen(cboTimKiem, False)
                ThemTuyen(trvDanhMuc, False)
            End If
            c1gDanhSach_Load()
        End If
    End Sub
#End Region

End Class
