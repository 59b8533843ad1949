''' <summary>
''' What BangChamCongForm's pieces call under other names or write nowhere, joined onto the layout
''' that InitializeComponent builds (month box, unit combo and department tree, the timesheet grid
''' with the days VALUE1..VALUE31, the day-rows grid below it, the toolbar): the form's load, which
''' wires the handlers BangChamCongForm.Commands.vb writes without Handles, NapDuLieu (the month's timesheet), HienThiChiTiet
''' (the current person's day rows) and the form state.
''' </summary>
Partial Public Class BangChamCongForm
    ''' <summary>Only BangChamCongForm.Commands.vb's delete reads it; the layout has no employee box nor delete button.</summary>
    Friend WithEvents cboNhanVien As TELDARA.Controls.BitsComboBox
    ''' <summary>The form state: 31 entering days (FormBase16's code), 0 or 12 viewing.</summary>
    Private TrangThai As Integer
    Private DangNapDuLieu As Boolean

    Private ReadOnly Property grdManHinh As TELDARA.Controls.GridControl
        Get
            Return gridView
        End Get
    End Property

    Private ReadOnly Property grdChiTiet As TELDARA.Controls.GridControl
        Get
            Return gridView2
        End Get
    End Property

    Private ReadOnly Property dtpThang As C1.Win.C1Input.C1DateEdit
        Get
            Return dtNgayChamCong
        End Get
    End Property

    Private ReadOnly Property cbxDonVi As TELDARA.Controls.BitsComboBox
        Get
            Return sbTypeName
        End Get
    End Property

    Private ReadOnly Property treeView1 As TELDARA.Controls.TreeViewControl
        Get
            Return tvMain
        End Get
    End Property

    Private ReadOnly Property lblTieuDe As Label
        Get
            Return lblTitle
        End Get
    End Property

    Private ReadOnly Property btnLuu As ToolStripButton
        Get
            Return btnSave
        End Get
    End Property

    Private ReadOnly Property btnHieuChinh As ToolStripButton
        Get
            Return btnMoi
        End Get
    End Property

    Private ReadOnly Property btnHuy As ToolStripButton
        Get
            Return btnUndo
        End Get
    End Property

    ''' <summary>The layout has no close button (the window's own closes the form): the Escape key finds this one hidden.</summary>
    Private ReadOnly btnDong As New ToolStripButton With {.Visible = False}

    Private Sub BangChamCongForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mBangChamCong = cls
        DangNapDuLieu = True
        dtpThang.Value = Today
        cbxDonVi.DisplayMember = "TEN_DV"
        cbxDonVi.ValueMember = "ID_DV"
        cbxDonVi.DataSource = New TELDARA.Dictionary.DonViClass().LoadTable()
        If cbxDonVi.Items.Count > 0 Then
            cbxDonVi.SelectedValue = SessionHelper.ID_DV
            If cbxDonVi.SelectedIndex = -1 Then cbxDonVi.SelectedIndex = 0
        End If
        DangNapDuLieu = False
        AddHandler dtpThang.ValueChanged, AddressOf dtpThang_ValueChanged
        AddHandler treeView1.AfterSelect, AddressOf treePhongBan_AfterSelect
        AddHandler rdoToan_Bo_Nhan_Vien.CheckedChanged, AddressOf optLoai_CheckedChanged
        AddHandler rdoTheo_Bo_Phan.CheckedChanged, AddressOf optLoai_CheckedChanged
        AddHandler rdoTat_Ca_Bo_Phan.CheckedChanged, AddressOf optLoai_CheckedChanged
        AddHandler grdManHinh.RowColChange, AddressOf grdManHinh_RowColChange
        AddHandler grdChiTiet.AfterEdit, AddressOf grdChiTiet_AfterEdit
        AddHandler btnHieuChinh.Click, AddressOf btnHieuChinh_Click
        AddHandler btnLuu.Click, AddressOf btnLuu_Click
        AddHandler btnHuy.Click, AddressOf btnHuy_Click
        AddHandler btnReport.Click, AddressOf btnIn_Click
        LoadBoPhan()
    End Sub

    ''' <summary>Another unit: its departments.</summary>
    Private Sub sbTypeName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles sbTypeName.SelectedIndexChanged
        If Not DangNapDuLieu AndAlso IsHandleCreated Then LoadBoPhan()
    End Sub

    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoad.Click
        NapDuLieu()
    End Sub

    Private Sub LoadData()
        NapDuLieu()
    End Sub

    ''' <summary>
    ''' The timesheet of the month in the month box (taken as its first day): one row per person of
    ''' the department picked in the tree, or of every department when the by-department option is
    ''' off or none is picked; the day columns past the month's end are hidden.
    ''' </summary>
    Private Sub NapDuLieu()
        Dim thang As Date
        Dim idBoPhan As Integer
        Dim node As TELDARA.Controls.TreeNodeEx

        DangNapDuLieu = True
        Try
            thang = New Date(CDate(dtpThang.Value).Year, CDate(dtpThang.Value).Month, 1)
            dtpThang.Value = thang
            node = TryCast(treeView1.SelectedNode, TELDARA.Controls.TreeNodeEx)
            If rdoTheo_Bo_Phan.Checked AndAlso node IsNot Nothing AndAlso node.RowInfo IsNot Nothing Then
                idBoPhan = CInt(node.RowInfo("ID_BP"))
            End If
            tblBangChamCong = cls.LoadChamCong(idBoPhan, thang)
            _dtChamCong = tblBangChamCong
            grdManHinh.DataSource = tblBangChamCong
            If tblBangChamCong IsNot Nothing Then
                For Each ten As String In {"ID_DT", "ID", "IDTam", "Thang", "THANG_NAM"}
                    grdManHinh.Cols(ten).Visible = False
                Next
                grdManHinh.Cols("MA_DT").AllowEditing = False
                grdManHinh.Cols("TEN_DT").AllowEditing = False
                For ngay As Integer = 1 To 31
                    grdManHinh.Cols("VALUE" & ngay).Caption = ngay.ToString()
                    grdManHinh.Cols("VALUE" & ngay).Visible = ngay <= Date.DaysInMonth(thang.Year, thang.Month)
                Next
            End If
        Finally
            DangNapDuLieu = False
        End Try
        CapNhatTrangThai(0)
        HienThiChiTiet()
    End Sub

    ''' <summary>The day rows (shift, credit, notes) of the person on the timesheet's current row in the month.</summary>
    Private Sub HienThiChiTiet()
        Dim thang As Date = CDate(dtpThang.Value)
        Dim idDoiTuong As Integer = -1
        Dim thayDoi As DataColumn

        If tblBangChamCong Is Nothing Then Return
        If grdManHinh.Row >= grdManHinh.Rows.Fixed Then
            idDoiTuong = CInt(Nz(grdManHinh.GetData(grdManHinh.Row, "ID_DT"), -1))
        End If
        tblChiTiet = cls.LoadChamCongSub(0, thang, thang.AddMonths(1).AddDays(-1), idDoiTuong)
        If tblChiTiet Is Nothing Then Return
        thayDoi = New DataColumn("ThayDoi", GetType(Boolean))
        thayDoi.DefaultValue = False
        tblChiTiet.Columns.Add(thayDoi)
        grdChiTiet.DataSource = tblChiTiet
        For Each ten As String In {"ID_DT", "IDChiTiet", "ID_CONG", "ID_CA", "ThayDoi"}
            grdChiTiet.Cols(ten).Visible = False
        Next
    End Sub

    ''' <summary>31: entering days (the grids editable, Save shown, the month, unit and department locked); any other value: viewing.</summary>
    Private Sub CapNhatTrangThai(ByVal trangThaiMoi As Integer)
        Dim dangNhap As Boolean

        TrangThai = trangThaiMoi
        dangNhap = (TrangThai = 31)
        grdManHinh.AllowEditing = dangNhap
        grdChiTiet.AllowEditing = dangNhap
        btnLuu.Visible = dangNhap
        btnHuy.Enabled = dangNhap
        btnHieuChinh.Enabled = Not dangNhap
        btnLoad.Enabled = Not dangNhap
        grpHeader.Enabled = Not dangNhap
        grpLeftSidebar.Enabled = Not dangNhap
    End Sub

    Private Sub TELDARAControlKeyDown(ByVal form As Form, ByVal e As KeyEventArgs)
        Fx.HandleNextTAB(form, e)
    End Sub

    Private Sub XuatExcel(ByVal grid As TELDARA.Controls.GridControl, ByVal tieuDe As String)
        grid.SaveExcelByTELDARA(tieuDe)
    End Sub
End Class
