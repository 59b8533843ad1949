''' <summary>
''' What DanhSachTuyenDungForm's pieces call and no piece writes: the mode (CheDo), the user's unit and
''' rights, the unit/department lists, the view/select-all/pick commands and their keys, the
''' handlers the constructor attaches, and helpers for logging and opening a child form.
''' </summary>
Partial Public Class DanhSachTuyenDungForm
    Friend WithEvents btnChonTatCa As New System.Windows.Forms.Button With {.Text = "Chọn tất cả"}
    Friend WithEvents mnuXem As New System.Windows.Forms.ToolStripMenuItem("Xem")
    Friend WithEvents mnuChonTatCa As New System.Windows.Forms.ToolStripMenuItem("Chọn tất cả")
    Friend WithEvents pnlChon As New System.Windows.Forms.Panel

    ''' <summary>The recruitment-groups tab that shows the groups again when set (none on this layout).</summary>
    Private TabNhomTuyenDung As Object

    ''' <summary>21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property CheDo As Integer

    ''' <summary>Staff are picked per department (not from the whole list).</summary>
    Private ReadOnly Property isIndividualGroup As Boolean
        Get
            Return radNhom.Checked
        End Get
    End Property

    Private ReadOnly Property TLN_BP As Integer
        Get
            Return GetDefaultID_BP()
        End Get
    End Property

    Private Function LayID_DonViNguoiDung() As Integer
        Return GetID_DonViMacDinh()
    End Function

    Private Function LayCapQuyenNguoiDung() As Integer
        Return GetQuyenNguoiDung()
    End Function

    Private Sub PhanQuyen(ByVal mode As Integer)
        CheDo = mode
    End Sub

    Private Function getDataSource(ByVal donVi As TELDARA.Dictionary.DonViClass) As DataTable
        Return donVi.LoadTable()
    End Function

    Private Function getDataSource(ByVal boPhan As TELDARA.Dictionary.BoPhanClass, ByVal ID_DV As Integer) As DataTable
        Return boPhan.LoadTableByDonVi(ID_DV)
    End Function

    ''' <summary>Starts with empty lists until a unit and department are picked.</summary>
    Private Sub dtDanhSach()
        dvDanhSach = New DataView(New DataTable)
        dvNhanVien = New DataView(New DataTable)
    End Sub

    Private Sub RegisterShortcuts(ByVal frm As Form, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object, ByVal b5 As Object, ByVal b6 As Object, ByVal b7 As Object, ByVal b8 As Object, ByVal b9 As Object)
        SetPermission(frm, b1, b2, b3, b4, b5, b6, b7, b8, b9)
    End Sub

    Private Sub LoadForm(ByVal sender As Object, ByVal e As EventArgs)
        m_Loaded = True
    End Sub

    ''' <summary>Keys that no button takes: F1 opens the help.</summary>
    Private Sub e_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.F1 Then ActionHelp()
    End Sub

    Private Sub DanhSachTuyenDungForm_Closing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If CheDo = 21 OrElse CheDo = 31 Then
            If MessageBoxEx.Show(GetConfirmCloseMessage(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then e.Cancel = True
        End If
    End Sub

    ''' <summary>Shows the list again when another form asked for it (ReLoad).</summary>
    Private Sub DanhSachTuyenDungForm_Activated(ByVal sender As Object, ByVal e As EventArgs)
        If Me.ReLoad Then
            Me.ReLoad = False
            c1gDanhSach_Load()
        End If
    End Sub

    Private Sub tvBoPhan_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trvDanhMuc.AfterSelect
        c1gDanhSach_Load()
    End Sub

    Private Sub cboDonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTimKiem.SelectedValueChanged
        If Not isChuyenPB Then Exit Sub
        If KiemTraDonVi() Then LoadBoPhan()
    End Sub

    Private Sub rdo_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radTatCa.CheckedChanged
        c1gDanhSach_Load()
    End Sub

    ''' <summary>The ticked people are taken (the pick mode ends and the list is shown again).</summary>
    Private Sub Chon_PhimTat(ByVal sender As Object, ByVal e As EventArgs) Handles btnChon.Click
        ThietLapQuyen(0)
        c1gDanhSach_Load()
    End Sub

    Private Sub Dong_PhimTat(ByVal sender As Object, ByVal e As EventArgs) Handles btnDong.Click
        Me.Close()
    End Sub

    ''' <summary>Ticks every row of the list.</summary>
    Private Sub ChonTatCa_PhimTat(ByVal sender As Object, ByVal e As EventArgs) Handles btnChonTatCa.Click, mnuChonTatCa.Click
        If dvDanhSach Is Nothing OrElse Not dvDanhSach.Table.Columns.Contains("") Then Exit Sub
        For Each r As DataRowView In dvDanhSach
            r("") = True
        Next
    End Sub

    ''' <summary>Opens the pick mode (the list with its tick column).</summary>
    Private Sub Xem_PhimTat(ByVal sender As Object, ByVal e As EventArgs) Handles btnXemChiTiet.Click, mnuXem.Click
        ThietLapQuyen(31)
    End Sub

    Private Sub Huy_PhimTat(ByVal sender As Object, ByVal e As EventArgs) Handles btnHuy.Click
        ThietLapQuyen(0)
        c1gDanhSach_Load()
    End Sub

    Private Function CBoolSafe(ByVal value As Object) As Boolean
        If value Is Nothing OrElse IsDBNull(value) Then Return False
        Return CBool(value)
    End Function

    Private Sub ShowChildForm(ByVal frm As Form, ByVal owner As Form, ByVal caption As String, ByVal modal As Boolean, ByVal position As FormStartPosition)
        frm.StartPosition = position
        If caption <> "" Then frm.Text = caption
        If modal Then
            frm.ShowDialog(owner)
        Else
            frm.Show(owner)
        End If
    End Sub

    Private Shared Sub WriteExceptionLog(ByVal source As Type, ByVal ex As Exception)
        LogService.Error(source.Name, ex)
    End Sub

    Private Sub ThemTuyen(ByVal ctrl As Control, ByVal enabled As Boolean)
        ctrl.Enabled = enabled
    End Sub
End Class

''' <summary>The recruitment lists under the names DanhSachTuyenDungForm calls them.</summary>
Partial Public Class bit2NhanSuTuyenDung
    ''' <summary>The recruitment list of a department.</summary>
    Public Function GetData(ByVal ID_BP As Integer) As DataTable
        Return LoadDS_TrangThai(CStr(ID_BP))
    End Function

    ''' <summary>The whole recruitment list.</summary>
    Public Function GetData() As DataTable
        Return LoadDS_TrangThai_kBP()
    End Function

    ''' <summary>Staff to pick from, other than those in the filter.</summary>
    Public Function Include(ByVal ID_DTs As String) As DataTable
        Return AddDS_TrangThai_koBP(ID_DTs)
    End Function
End Class
