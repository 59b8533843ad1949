' Drives an employee cash-advance screen: choosing a department in grQUA_TRINH loads its employees
' into grNhanVien and the first employee's advance records into GridTamUng, then enables edit
' controls to match what was found. The two loaded flags are set False while a grid is rebound and
' True afterwards. Get_value_controls copies one record into the input controls, and
' Get_object_value reads those controls back into a fresh lstTU object. m_SoTien carries the
' amount between these two steps, since no shown control holds it.
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports TELDARA.Controls.DateTimeControl
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.TextFormat
Imports TELDARA.ExcelHelper

Partial Public Class QuaTrinhTamUngForm
    Inherits FormBase16

    ''' <summary>
    ''' Source of the employee lists; it must be set before a department is selected.
    ''' </summary>
    Dim m_ThongTinNhanVien As ThongTinNhanSuClass
    Dim E64dm1hZhBC As String
    Dim m_NhanVienLoaded As Boolean
    Dim m_TamUngLoaded As Boolean
    ''' <summary>
    ''' Amount taken from the last loaded record and written unchanged into the object built by
    ''' Get_object_value.
    ''' </summary>
    Dim m_SoTien As Double

    Private Sub QuaTrinhNoCongTacForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F12 And grChiTiet.Focused Then
            XU_LY_KEY_F12(grChiTiet, e)
        ElseIf e.KeyCode = Keys.F10 And grNANG_LUONG.Focused Then
            ' F10 reloads through the Load handler, so the form's data is rebuilt from scratch.
            QuaTrinhTamUngForm_Load(grNANG_LUONG, e)
        ElseIf e.KeyCode = Keys.F4 And tb_NANG_LUONG.Focused Then
            XU_LY_KEY_F4(tb_NANG_LUONG, e)
        ElseIf e.KeyCode = Keys.F3 And grp_UngDungCu.Focused Then
            XU_LY_KEY_F3(grp_UngDungCu, e)
        ElseIf e.KeyCode <> Keys.Escape Then
            XU_LY_PHIM(CType(sender, Form), e)
        ElseIf fEDIT_MODE = 31 Or fEDIT_MODE = 21 Then
            XU_LY_KEY_ESCAPE(grLichSu, e)
        ElseIf fEDIT_MODE = 0 Then
            QuaTrinhTamUngForm_Load(grNANG_LUONG, e)
        End If
    End Sub

    Private Sub QuaTrinhNoCongTacForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        If lnk_EMPLOYEE_NAME IsNot Nothing Then Me.lnk_EMPLOYEE_NAME.Link_Close()
    End Sub

    Private Sub QuaTrinhTamUngForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Private Sub grQUA_TRINH_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim dtNhanVien As DataTable
        Dim dtTamUng As DataTable
        Dim strMa As String
        Me.bit2NhanSuDanhSach = New bit2NhanSuHoSo
        Me.lstTU = New bit2QTrTamUng
        ' With no department selected, both grids are rebound with zero arguments and every edit
        ' control is disabled.
        If grQUA_TRINH.SelectedItem Is Nothing Then
            dtNhanVien = m_ThongTinNhanVien.LayDanhSachNhanVien(0, 0)
            AddEmptyRows(dtNhanVien)
            m_NhanVienLoaded = False
            grNhanVien.DataSource = dtNhanVien
            AutoSizeGrid(grNhanVien, Nothing, AutoSizeModeEnum.Both)
            dtTamUng = GetDataTable("", False)
            b8ZdAanSObO(dtTamUng)
            m_TamUngLoaded = False
            GridTamUng.DataSource = dtTamUng
            AutoSizeGrid(GridTamUng, Nothing, AutoSizeModeEnum.Both)
            Me.m_ID_DT = 0
            Me.fLAN = 0
            lblNhanVien.Text = ""
            lblBoPhan.Text = ""
            SetControlsEnabled(False, False, False)
            m_NhanVienLoaded = True
            m_TamUngLoaded = True
            Exit Sub
        End If

        lblBoPhan.Text = "" & grQUA_TRINH.SelectedItem("")
        Me.m_ID_BP = CInt(grQUA_TRINH.SelectedItem(""))
        strMa = ""
        If strMa = "" Then
            dtNhanVien = m_ThongTinNhanVien.LayDanhSachNhanVien(NamHienHanh(), m_ID_BP)
        Else
            strMa = GetValue(strMa, "", CStr(m_ID_DT))
            dtNhanVien = m_ThongTinNhanVien.LayDanhSachNhanVien(NamHienHanh(), CInt(strMa))
        End If
        AddEmptyRows(dtNhanVien)
        m_NhanVienLoaded = False
        grNhanVien.DataSource = dtNhanVien
        AutoSizeGrid(grNhanVien, Nothing, AutoSizeModeEnum.Both)
        grNhanVien.Select(grNhanVien.Rows.Fixed, grNhanVien.Cols.Fixed)
        grNhanVien.AllowEditing = False
        ' The padding rows added by AddEmptyRows hold 0, so a nonzero first row means the
        ' department has a real employee. That employee becomes the current one.
        If grNhanVien(1, "") <> 0 Then
            Me.m_ID_DT = CInt(grNhanVien(1, ""))
            lblNhanVien.Text = grNhanVien(1, "")
            grNhanVien.Select(grNhanVien.Rows.Fixed, 0)
            grp_UngDungCu.Enabled = True
        Else
            Me.m_ID_DT = 0
            E64dm1hZhBC = ""
            lblNhanVien.Text = ""
            grp_UngDungCu.Enabled = False
        End If

        ' Advance records are fetched for the current employee. When m_ID_DT is 0, the key passed
        ' is the string "0".
        dtTamUng = GetDataTable("" & m_ID_DT, False)
        b8ZdAanSObO(dtTamUng)
        m_TamUngLoaded = False
        GridTamUng.DataSource = dtTamUng
        AutoSizeGrid(GridTamUng, Nothing, AutoSizeModeEnum.Both)
        m_TamUngLoaded = True
        ' Sets which controls are enabled. With records, all three controls are enabled. With an
        ' employee but no records, only tb_NANG_LUONG is enabled. With no employee, all are
        ' disabled.
        If GridTamUng(1, "") <> 0 Then
            Me.fLAN = CInt(GridTamUng(1, ""))
            SetControlsEnabled(True, True, True)
        Else
            Me.fLAN = 0
            If m_ID_DT <> 0 Then
                SetControlsEnabled(True, False, False)
            Else
                SetControlsEnabled(False, False, False)
            End If
        End If
        GridTamUng.Select(GridTamUng.Rows.Fixed, GridTamUng.Cols.Fixed)
        GridTamUng.AllowEditing = False
        ' m_NhanVienLoaded stays False through the whole rebuild and becomes True only here, after
        ' GridTamUng is done.
        m_NhanVienLoaded = True
    End Sub

    Private Sub SelectGridCell(ByVal row As Integer, ByVal col As Integer)
    End Sub

    Private Sub SetControlsEnabled(ByVal nangLuong As Boolean, ByVal ungDungCu As Boolean, ByVal tabUngDungCu As Boolean)
        Me.tb_NANG_LUONG.Enabled = nangLuong
        Me.grp_UngDungCu.Enabled = ungDungCu
        Me.tb_UngDungCu.Enabled = tabUngDungCu
    End Sub

    ''' <summary>
    ''' Pads a table with blank rows whose column is 0. The loop runs from Count to Count+15
    ''' inclusive, so it adds 16 rows: 3 rows become 19.
    ''' </summary>
    Private Sub AddEmptyRows(ByVal dt As DataTable)
        Dim row As DataRow
        Dim Rh As Integer = dt.Rows.Count
        Dim R As Integer = dt.Rows.Count + 15

        For rowcount As Integer = Rh To R
            row = dt.NewRow
            row("") = 0
            dt.Rows.Add(row)
        Next
    End Sub

    Private Sub ClearNgay()
        dtNgay.IsEmpty = True
    End Sub

    ''' <summary>
    ''' Only the first row is read, and an empty table leaves the controls unchanged. The boolean
    ''' column chooses the form: False fills the advance fields, and True fills the settlement
    ''' fields.
    ''' </summary>
    Public Sub Get_value_controls(ByVal dt As DataTable)
        Dim row As DataRow
        If dt.Rows.Count <= 0 Then Exit Sub
        row = dt.Rows(0)
        m_SoTien = CDbl(row(""))
        If IsEmptyDate(CDate(row(""))) Then
            dtNgay.IsEmpty = True
        Else
            dtNgay.Value = CDate(row(""))
        End If
        If row("") = False Then
            rdoTamUng.Checked = True
            txtNoiDungTamUng.Text = row("").ToString
        Else
            rdoQuyetToan.Checked = True
            txtChungTu.Text = row("").ToString
            txtGhiChu.Text = row("").ToString
            txtNoiDungQuyetToan.Text = row("").ToString
        End If
        row = Nothing
    End Sub

    ''' <summary>
    ''' Replaces lstTU with a new object on every call rather than changing the old one. Setting
    ''' item to Nothing at the end clears only the local reference, and lstTU keeps the filled
    ''' object.
    ''' </summary>
    Private Sub Get_object_value(ByVal id As Integer)
        Dim item As bit2QTrTamUng
        lstTU = New bit2QTrTamUng
        item = lstTU
        item.ID = id
        item.SO_TIEN = m_SoTien
        If rdoTamUng.Checked Then
            item.QUYET_TOAN = False
            item.NOI_DUNG = Trim(txtNoiDungTamUng.Text)
            item.LOAI = ""
        Else
            item.QUYET_TOAN = True
            item.CHUNG_TU = Trim(txtChungTu.Text)
            item.GHI_CHU = Trim(txtGhiChu.Text)
            item.NOI_DUNG = Trim(txtNoiDungQuyetToan.Text)
            item.LOAI = ""
        End If
        ' NGAY is assigned only when a date is entered; otherwise the new object keeps its initial
        ' value.
        If Not dtNgay.IsEmpty Then item.NGAY = CDate(dtNgay.Value)
        item = Nothing
    End Sub
End Class
