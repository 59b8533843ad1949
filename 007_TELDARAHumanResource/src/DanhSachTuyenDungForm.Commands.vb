' Handles the buttons, menu items, keys and closing of a recruitment list form, and switches it
' between View, Edit and Delete through TrangThai and HienThiTrangThai. The save routine
' DanhSachTuyenDungForm_Reload first commits pending grid edits on dvDanhSach and dvDaXoa. It then
' checks every dvDanhSach row with KiemTraDuLieu. Next, for each row in dvDaXoa that has a
' tracking record, it updates bit2NhanSuDanhSach and deletes that record from HRM_DSTrangThai.
' Last, it inserts or updates a record for each row in dvDanhSach, with GanTrangThai and GanBoPhan
' copying row fields into the objects before each write.
Option Strict Off
Imports TELDARA.CoreLib
Imports TELDARA.DanhMucChung
Imports TELDARA.HumanResource.R_HSCongViec
Partial Public Class DanhSachTuyenDungForm
    Inherits TELDARA.CoreLib.FormBase16

    Private mblnChoPhepLoc As Boolean
    Private dvDaXoa As System.Data.DataView

    'Xử lý khi nhấn nút Thực hiện trên 2 chức năng lọc
    Private Sub sbThucHien_Clk(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The filter runs only while mblnChoPhepLoc is set; otherwise the click does nothing.
        If mblnChoPhepLoc Then
            If KiemTraDieuKienLoc() Then
                LoadBoPhan()
            Else
                HienThongBao(LayChuoi(461618), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                grdDanhSach.DataSource = grdDanhSach.DataSource
            End If
        End If
    End Sub
    Private Sub tvwTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        c1gDanhSach_Load()
    End Sub
    'Sự kiện Closing
    Private Sub DanhSachTuyenDungForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only the Edit and Delete states ask before closing; answering No cancels the close, and
        ' View closes without a prompt.
        If TrangThai = FormState.Edit Or TrangThai = FormState.Delete Then
            If HopThoai(CauHoiThoat(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
    'Xử lý nút Nhận hồ sơ tuyển dụng
    Private Sub sbNhanHoSoTuyenDung_Clk(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When the form has no owner this button has no effect.
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub
    'Xử lý nút Nhận nhân sự
    Private Sub sbNhanNhanSu_Clk(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    'Xử lý nút Xóa
    Private Sub sbXoa_Clk(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unlike mnuXoa_Clk, which only changes the state, this also runs ThucHienXoa.
        TrangThai = FormState.Delete
        HienThiTrangThai(TrangThai)
        ThucHienXoa()
    End Sub
    Private Sub mnuXoa_Clk(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TrangThai = FormState.Delete
        HienThiTrangThai(TrangThai)
    End Sub
    Private Sub mnuSua_Clk(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TrangThai = FormState.Edit
        HienThiTrangThai(TrangThai)
        ThucHienSua()
    End Sub
    Private Sub mnuQuayVe_Clk(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The grid is reloaded before the state returns to View.
        c1gDanhSach_Load()
        TrangThai = FormState.View
        HienThiTrangThai(TrangThai)
    End Sub
    ''' <summary>
    ''' Builds one message from every row where either of two columns is blank after trimming, so
    ''' all problems are reported in a single dialog. Returns True only when no row failed.
    ''' </summary>
    Private Function KiemTraDuLieu() As Boolean
        Dim stMsgContent As String
        Dim drvTinhTrang As System.Data.DataRowView
        Dim stDong As String
        stMsgContent = ""
        For Each drvTinhTrang In dvDanhSach
            stDong = ""
            If Trim(drvTinhTrang.Item(LayChuoi(281600)).ToString) = "" Then
                ' The row number is the 1-based position in the underlying table, not in the view,
                ' so it can differ from the grid order when the view is sorted or filtered; a row
                ' at table index 2 is reported as 3.
                stDong = stDong & LayChuoi(504786) & CStr(drvTinhTrang.Row.Table.Rows.IndexOf(drvTinhTrang.Row) + 1) & LayChuoi(508890)
            End If
            If Trim(drvTinhTrang.Item(LayChuoi(281634)).ToString) = "" Then
                stDong = stDong & LayChuoi(504786) & CStr(drvTinhTrang.Row.Table.Rows.IndexOf(drvTinhTrang.Row) + 1) & LayChuoi(509020)
            End If
            If stDong <> "" Then
                stMsgContent = stMsgContent & stDong
            End If
        Next
        If stMsgContent = "" Then
            Return True
        End If
        HopThoai(LayChuoi(43000) & stMsgContent, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
        Return False
    End Function
    Private Sub GanTrangThai(ByVal objTrangThai As bit2NhanSuTuyenDung, ByVal drvDong As System.Data.DataRowView)
        'Đối với hồ sơ của bộ phận tuyển dụng
        Dim bit2NhanSu As bit2NhanSuTuyenDung
        ' A null target makes this a no-op. The key column is converted with CInt and no DBNull
        ' check, so it must hold a value.
        If objTrangThai Is Nothing Then Exit Sub
        bit2NhanSu = objTrangThai
        bit2NhanSu.MaBoPhanCapTren = CInt(drvDong.Item(LayChuoi(6688)))
        If IsDBNull(drvDong.Item(LayChuoi(7122))) Then
            bit2NhanSu.TenBoPhan = ""
        Else
            bit2NhanSu.TenBoPhan = CStr(drvDong.Item(LayChuoi(7122)))
        End If
        If IsDBNull(drvDong.Item(LayChuoi(281600))) Then
            bit2NhanSu.MaTrangThai = 0
        Else
            bit2NhanSu.MaTrangThai = CInt(drvDong.Item(LayChuoi(281600)))
        End If
        If IsDBNull(drvDong.Item(LayChuoi(281634))) Then
            bit2NhanSu.NgayCapNhat = Now
        Else
            bit2NhanSu.NgayCapNhat = CDate(drvDong.Item(LayChuoi(281634)))
        End If
        ' This clears only the local reference; the caller's object keeps the values assigned
        ' above.
        bit2NhanSu = Nothing
    End Sub
    Private Sub GanBoPhan(ByVal objHoSo As bit2NhanSuHoSo, ByVal drvDong As System.Data.DataRowView)
        'Đối với nhân sự tuyển dụng
        If objHoSo IsNot Nothing Then
            ' Only the parent unit code is copied here; nothing else on the object changes.
            objHoSo.MaBoPhanCapTren = CInt(drvDong.Item(LayChuoi(6688)))
        End If
    End Sub
    Private Sub DanhSachTuyenDungForm_Reload(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iDem As Integer
        Dim dr As System.Data.DataRowView
        Dim drDanhSach As System.Data.DataRowView
        Try
            iDem = 0
            ' Committing pending edits first lets the check and both loops see values still being
            ' typed in the grid.
            Me.BindingContext(dvDanhSach).EndCurrentEdit()
            Me.BindingContext(dvDaXoa).EndCurrentEdit()
            ' A failed check leaves before any write, and the form stays in its current state.
            If KiemTraDuLieu() = False Then Exit Sub
            'Chuyển hồ sơ đã xóa khỏi danh sách theo dõi
            For Each dr In dvDaXoa
                If HRM_DSTrangThai.Exist(CInt(dr.Item(LayChuoi(6688)))) Then
                    GanTrangThai(HRM_DSTrangThai, dr)
                    GanBoPhan(bit2NhanSuDanhSach, dr)
                    bit2NhanSuDanhSach.Update()
                    ' The tracking record is deleted only after the list object has been updated
                    ' from the same row.
                    iDem += HRM_DSTrangThai.Delete(CInt(dr.Item(LayChuoi(6688))))
                End If
            Next
            'Cập nhật danh sách theo dõi
            For Each drDanhSach In dvDanhSach
                ' Rows with no tracking record are inserted; existing ones are overwritten through
                ' Update.
                If HRM_DSTrangThai.Exist(CInt(drDanhSach.Item(LayChuoi(6688)))) = False Then
                    GanTrangThai(HRM_DSTrangThai, drDanhSach)
                    iDem += HRM_DSTrangThai.Insert()
                Else
                    GanTrangThai(HRM_DSTrangThai, drDanhSach)
                    iDem += HRM_DSTrangThai.Update()
                End If
            Next
            ' iDem adds up the counts returned by Delete, Insert and Update, but not the
            ' bit2NhanSuDanhSach.Update result. For example, one delete returning 1 and two
            ' updates returning 1 give 3, so the success notice shows and the grid reloads.
            If iDem > 0 Then
                HienThongBao(LayChuoi(263916), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                c1gDanhSach_Load()
            Else
                HienThongBao(LayChuoi(263976), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
            TrangThai = FormState.View
            HienThiTrangThai(TrangThai)
        Catch ex As Exception
            ' On an exception the state is not reset to View, so the form stays in Edit or Delete.
            HienThongBao(LayChuoi(505258) & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            GhiLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    Private Sub grdDanhSach_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdDanhSach.KeyDown
        Try
            ' F8 or Delete triggers deletion only while mnuXoa is enabled, so the keys follow the
            ' menu's state. Errors are logged but not shown.
            If mnuXoa.Enabled And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                sbXoa_Clk(sender, e)
            End If
        Catch ex As Exception
            GhiLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
End Class
