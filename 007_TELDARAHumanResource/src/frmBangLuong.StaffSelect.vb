' Shows the stored payroll record of the employee picked in ListView3, or builds a new one when
' none exists. The selected row's first column is parsed into donVi, and that key, with two
' resource strings, drives each load. If a record exists, its values are copied into labels, text
' boxes and check boxes. If not, the record is initialised, computed and updated in that order,
' some inputs are cleared, and a day count is read from a separate data source. Form load opens a
' frmTinh_Luong child window.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports com = TELDARA.ExcelHelper
Imports xls = C1.C1Excel

Partial Public Class frmBangLuong
    Inherits TELDARA.CoreLib.FormBase16

#Region "Fields"
    ''' <summary>
    ''' Replaced with a new instance for every processed row, so it holds the record of the last row
    ''' handled.
    ''' </summary>
    Private mBangLuong1 As bit2NhanSuBangLuong1
    Private mTamUng As bit2QTrTamUng
    Private mDatNguon As DataTable
    ''' <summary>
    ''' Key of the current row, taken from its first column and passed to every load, compute and
    ''' update call.
    ''' </summary>
    Private donVi As Integer
#End Region

#Region "Form Load"
    Private Sub ListView3_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Exits when nothing is selected, so the loop below never runs on an empty collection.
        If Me.ListView3.SelectedItems Is Nothing OrElse Me.ListView3.SelectedItems.Count <= 0 Then Exit Sub

        Dim lSFItems As ListView.SelectedListViewItemCollection = Me.ListView3.SelectedItems

        Dim lViewItem As ListViewItem
        Dim mBangLuong As bit2NhanSuBangLuong1 = Nothing

        ' With several rows selected, each one is processed in turn and the controls end up
        ' showing the last row.
        For Each lViewItem In lSFItems
            ' CInt raises an exception if the first column is not numeric, which stops the whole
            ' handler.
            Me.donVi = CInt(lViewItem.SubItems(0).Text)
            Me.lblIDNO.Text = lViewItem.SubItems(2).Text
            Me.lblHoTen.Text = lViewItem.SubItems(3).Text

            ' Runs for every row before the Exist check, whichever branch is taken afterwards.
            Me.LoadThongTin(Me.donVi, My.Resources.dateFromField, My.Resources.fieldList)

            Me.mBangLuong1 = New bit2NhanSuBangLuong1
            ' Local alias of the same object; clearing it at the end of the loop leaves the field
            ' untouched.
            mBangLuong = Me.mBangLuong1

            If Me.mBangLuong1.Exist(Me.donVi, My.Resources.dateFromField, My.Resources.fieldList) Then
                mBangLuong.Load(Me.donVi, My.Resources.dateFromField, My.Resources.fieldList)

                Me.lblChucVu.Text = mBangLuong.ChucVu.ToString
                Me.lblPhong.Text = mBangLuong.Phong.ToString
                Me.lblBacLuong.Text = mBangLuong.BacLuong.ToString
                Me.lblHeSoLuong.Text = mBangLuong.HeSoLuong.ToString
                Me.lblNgayCong.Text = mBangLuong.NgayCong.ToString
                Me.lblKetQua.Text = mBangLuong.KetQua.ToString
                ' The same NgayCong value is shown in two labels.
                Me.lblNgayCong1.Text = mBangLuong.NgayCong.ToString
                Me.lblXepLoai.Text = mBangLuong.XepLoai.ToString
                Me.lblGhiChu.Text = mBangLuong.GhiChu.ToString
                Me.lblHeSoPc.Text = mBangLuong.HeSoPc.ToString
                Me.lblPhuCap.Text = mBangLuong.PhuCap.ToString
                Me.lblChuyenDoi.Text = mBangLuong.ChuyenDoi.ToString
                Me.lblNgayBatDau.Text = CStr(mBangLuong.NgayBatDau)
                Me.lblHeSoAn.Text = mBangLuong.HeSoAn.ToString
                Me.lblPC1.Text = mBangLuong.PC1.ToString
                Me.lblTruocThue.Text = mBangLuong.TruocThue.ToString
                Me.lblTongThuNhap.Text = mBangLuong.TongThuNhap.ToString
                Me.lblThue.Text = mBangLuong.Thue.ToString

                Me.TLuongThang.Text = mBangLuong.LuongThang.ToString
                Me.TLuongCoBan.Text = mBangLuong.LuongCoBan.ToString
                Me.TTongLuong.Text = mBangLuong.TongLuong.ToString

                ' Maps the boolean to the numeric control, for example TinhTheoNgay = True gives 2
                ' and False gives 1.
                If mBangLuong.TinhTheoNgay Then
                    Me.numLoaiLuong.Value = 2
                Else
                    Me.numLoaiLuong.Value = 1
                End If

                ' When an allowance flag is off, its label is blanked so a value from a previously
                ' shown row does not remain.
                If mBangLuong.CoPhuCap1 Then
                    Me.chcBoC1.Checked = True
                    Me.lblC1.Text = mBangLuong.PhuCap1.ToString
                Else
                    Me.chcBoC1.Checked = False
                    Me.lblC1.Text = ""
                End If

                If mBangLuong.CoPhuCap2 Then
                    Me.chcBoC2.Checked = True
                    Me.lblC2.Text = mBangLuong.PhuCap2.ToString
                Else
                    Me.chcBoC2.Checked = False
                    Me.lblC2.Text = ""
                End If

                If mBangLuong.CoPhuCap3 Then
                    Me.chcBoC3.Checked = True
                    Me.lblC3.Text = mBangLuong.PhuCap3.ToString
                Else
                    Me.chcBoC3.Checked = False
                    Me.lblC3.Text = ""
                End If

                Me.TTamUng.Text = mBangLuong.TamUng.ToString
                Me.TTamUngThang.Text = mBangLuong.TamUngThang.ToString
                Me.numSoThang.Value = mBangLuong.SoThang

                Me.tslStatus.Text = ""
            Else
                ' Initialise, compute, then update, with the status text cleared before the update
                ' call.
                Me.KhoiTaoBangLuong(Me.donVi)
                Me.TinhBangLuong(Me.donVi)
                Me.tslStatus.Text = ""
                Me.CapNhatBangLuong(Me.donVi)

                Me.TBaoHiem.Text = ""
                Me.TBHTN.Text = ""
                Me.TPC.Text = ""
                Me.lblC1.Text = ""
                Me.BT.Text = ""

                ' A new bit2QTrTamUng object is created for each row that has no stored record.
                Me.mTamUng = New bit2QTrTamUng
                Me.mDatNguon = CType(Me.mTamUng.LoadData(Me.donVi, My.Resources.dateFromField, My.Resources.fieldList), DataTable)
                ' Only the first returned row is used, and an empty result leaves the day count
                ' blank.
                If Me.mDatNguon.Rows.Count > 0 Then
                    Me.TNgayCong.Text = Me.mDatNguon.Rows(0).Item("").ToString
                Else
                    Me.TNgayCong.Text = ""
                End If
            End If

            mBangLuong = Nothing
        Next

    End Sub
#End Region

#Region "frmBangLuong_Load"
    Private Sub frmBangLuong_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmTinhLuong As New frmTinh_Luong
        ' Setting MdiParent requires this form to be an MDI container, otherwise WinForms throws.
        frmTinhLuong.MdiParent = Me
        frmTinhLuong.Show()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Play"
    ''' <summary>
    ''' Delegates entirely to arlam.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As Object, ByVal e As EventArgs)
        Me.arlam()
    End Sub
#End Region
End Class
