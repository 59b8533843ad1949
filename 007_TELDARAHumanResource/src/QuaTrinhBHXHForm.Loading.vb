' Fills a cascade of selectors and grids for social insurance records: the unit combo, then the
' department tree for that unit, then the employee list for that department, then the selected
' employee's insurance details and insurance history. Each loader ends by calling the next, so one
' call to LoadDonVi refreshes everything below it. The m_OnLoad flag is shared by the whole chain.
' Each step clears it while it fills controls, so any loader reached in that time returns at once,
' and sets it again before calling the next step. LayThongTinBHXH and HienThiThongTinBHXH copy
' insurance fields between the form's inputs and bit2NhanSuBHXH in opposite directions.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.xFunc
Imports TELDARA.CoreSystem.xSetting
Imports TELDARA.Controls
Imports TELDARA.Report
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
Imports TELDARA.ExcelHelper
Imports TELDARA.OpenXML
Imports TELDARA.CoreLib.xLINQ
Imports System.Linq.Dynamic

Partial Public Class QuaTrinhBHXHForm
    Inherits FormBase16
    Private m_XuLyCNHD As New ThongTinNhanSuClass
    Private qtr_BHXH_DVClass As New BoPhanClass
    ''' <summary>
    ''' Guard for the load chain. While it is False, LoadBoPhan, c1gDanhSach_Load, LoadThongTinBHXH
    ''' and LoadQuaTrinhBHXH do nothing, so it must be True before a step calls the next.
    ''' </summary>
    Private m_OnLoad As Boolean
    Private m_BHXHInfoTable As DataTable, m_QuaTrinhBHXHTable As DataTable, m_DanhSachTable As DataTable

    ''' <summary>
    ''' Returns True when the unit combo holds the current unit or the permission value is 64.
    ''' Otherwise it sets the combo to that unit and returns False.
    ''' </summary>
    Private Function KiemTraDonViHienTai() As Boolean
        Dim maDonVi As Integer, quyen As Integer, _tmo As Boolean
        maDonVi = ID_DonViHienTai
        quyen = QuyenNguoiDung
        _tmo = False
        If maDonVi = Me.cboDonVi.SelectedValue OrElse quyen = 64 Then
            Return (True)
        End If
        ' Moves the combo back to the current unit before the caller is told False.
        Me.cboDonVi.Value = maDonVi
        If quyen = 64 Then _tmo = True
        Return (_tmo)
    End Function

    Public Sub LoadDonVi()
        Me.m_OnLoad = False
        Me.cboDonVi.DataSourceType = BitsComboBox.enmDataSourceType.ListItemCollection
        Me.cboDonVi.ListItems = New String() {"MaBP", "TenBP"}
        Me.cboDonVi.ValueMember = ("ID_DV")
        Me.cboDonVi.DisplayMember = ("TEN_DV")
        Me.cboDonVi.DataSource = New DonViClass().LoadTable()
        ' Selection rules. A nonzero m_ID_DV is selected. If it is not found, the first unit is
        ' used. With no unit but an employee id set, the selection is cleared. For example,
        ' m_ID_DV = 0 and m_ID_DT = 15 end at index -1, so LoadBoPhan uses unit 0.
        If Me.cboDonVi.Items.Count > 0 Then
            If Not (Me.m_ID_DV = 0) Then
                Me.cboDonVi.SelectedValue = Me.m_ID_DV
            End If
            If Me.cboDonVi.SelectedIndex = -1 Then
                Me.cboDonVi.SelectedIndex = 0
            End If
            If Me.m_ID_DV = 0 Then
                If Not (Me.m_ID_DT = 0) Then
                    Me.cboDonVi.SelectedIndex = -1
                End If
            End If
        End If
        ' Set before the call because LoadBoPhan exits at once while the flag is False.
        Me.m_OnLoad = True
        Call LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim BoPhanTable As DataTable
        Dim _SelectedNode As Object
        If Not Me.m_OnLoad Then Exit Sub
        Me.m_OnLoad = False
        ' An empty selection is stored as unit 0 and passed as-is to LoadTableByDonVi.
        If Me.cboDonVi.SelectedIndex = -1 Then
            m_ID_DV = 0
        Else
            m_ID_DV = CInt(Me.cboDonVi.SelectedValue)
        End If
        BoPhanTable = qtr_BHXH_DVClass.LoadTableByDonVi(m_ID_DV)
        BoPhanMainControl.Nodes.Clear()
        BoPhanMainControl.AddTreeNode(BoPhanTable, "TEN_BP", "ID_BP", "ID_BP_ME")
        ' m_ID_BP still holds the department chosen before the tree was rebuilt, so that node is
        ' selected again if it exists in the new tree.
        If Not (m_ID_BP = 0) Then
            _SelectedNode = BoPhanMainControl.SearchNode(m_ID_BP, BoPhanMainControl.Nodes, Nothing)
            If _SelectedNode IsNot Nothing Then
                BoPhanMainControl.SelectedNode = _SelectedNode
            End If
        End If
        ' Restored before ExpandAll and the grid load, which itself needs the flag to be True.
        Me.m_OnLoad = True
        BoPhanMainControl.ExpandAll()
        Call c1gDanhSach_Load()
    End Sub

    Public Property ID_DV() As Integer
        Get
            Return (m_ID_DV)
        End Get
        Set(ByVal Value As Integer)
            m_ID_DV = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading this property also overwrites m_ID_BP with the selected node's ID_BP, or 0 when no
    ''' node is selected. LNum falls back to 0 as well.
    ''' </summary>
    Public ReadOnly Property ID_BP() As Integer
        Get
            If BoPhanMainControl.SelectedNode IsNot Nothing Then
                m_ID_BP = LNum(BoPhanMainControl.SelectedRow("ID_BP"), 0)
            Else
                m_ID_BP = 0
            End If
            Return (m_ID_BP)
        End Get
    End Property

    Public Sub c1gDanhSach_Load()
        If Not Me.m_OnLoad Then Exit Sub
        Me.m_OnLoad = False
        m_DanhSachTable = m_XuLyCNHD.LoadLichSuHDTheoBoPhan(ID_DV, ID_BP)
        ' Adding rows is turned off while the grid is bound and sized, then turned back on.
        c1gDanhSach.AllowAddNew = False
        c1gDanhSach.DataSource = m_DanhSachTable
        c1gDanhSach.FitData(Nothing, AutoSizeModeEnum.AllCells)
        c1gDanhSach.AllowAddNew = True
        c1gDanhSach.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
        If Not (Me.m_ID_DT = 0) Then
            ' Selects the previously shown employee again by finding m_ID_DT in the ID_DT column.
            ' The search starts below the fixed rows, and the first column after the fixed ones is
            ' used.
            c1gDanhSach.Select(c1gDanhSach.FindRow(Me.m_ID_DT, c1gDanhSach.Rows.Fixed, c1gDanhSach.Cols("ID_DT").Index, False), c1gDanhSach.Cols.Fixed + 1)
        End If
        ' A failure while showing the count is only logged, so the chain still reaches
        ' LoadThongTinBHXH.
        Try
            Me.lblTongSo.Text = m_DanhSachTable.Rows.Count.ToString
        Catch ex As Exception
            My.Application.Log.WriteException(ex)
        End Try
        Me.m_OnLoad = True
        Call LoadThongTinBHXH()
    End Sub

    Private Sub LoadThongTinBHXH()
        If Not Me.m_OnLoad Then Exit Sub
        Me.m_OnLoad = False
        ' The grid's Row counts its header row, so table row = Row - 1. For example, grid row 3
        ' reads table row 2. With no grid selection the first table row is used. With an empty
        ' table the employee id becomes 0.
        If c1gDanhSach.Row <> -1 AndAlso CType(c1gDanhSach.DataSource, DataTable).Rows.Count > 0 Then
            Me.m_ID_DT = CInt(CType(c1gDanhSach.DataSource, DataTable).Rows(c1gDanhSach.Row - 1)("ID_DT"))
            Me.lblHoTen.Text = CStr(CType(c1gDanhSach.DataSource, DataTable).Rows(c1gDanhSach.Row - 1)("HoTen"))
        ElseIf c1gDanhSach.Row = -1 AndAlso CType(c1gDanhSach.DataSource, DataTable).Rows.Count > 0 Then
            Me.m_ID_DT = CInt(CType(c1gDanhSach.DataSource, DataTable).Rows(0)("ID_DT"))
            Me.lblHoTen.Text = CStr(CType(c1gDanhSach.DataSource, DataTable).Rows(0)("HoTen"))
        Else
            Me.m_ID_DT = 0
            Me.lblHoTen.Text = ""
        End If
        ' Set again before LoadQuaTrinhBHXH runs at the end of this method, since that method is
        ' skipped while the flag is False.
        Me.m_OnLoad = True
        m_BHXHInfoTable = Me.bit2NhanSuBHXH.Load_BHXH_Info(Me.m_ID_DT)
        Call CapNhatTrangThai()
        If m_BHXHInfoTable.Rows.Count > 0 Then
            Me.bit2NhanSuBHXH.LoadData(m_BHXHInfoTable.Rows(0))
        Else
            Me.bit2NhanSuBHXH.Clear()
        End If
        ' Taken from the control after LoadData or Clear, so it matches whatever record is now
        ' shown.
        Me.m_ID_BHXH = Me.bit2NhanSuBHXH.ID_BHXH
        Call HienThiThongTinBHXH()
        Call LoadQuaTrinhBHXH()
    End Sub

    Private Sub LoadQuaTrinhBHXH()
        If m_OnLoad Then
            Me.m_OnLoad = False
            Me.m_QuaTrinhBHXHTable = bit2QtrBHXH.Load_QTBHXH(Me.m_ID_DT)
            Me.gQTBHXH_BH.DataSource = Me.m_QuaTrinhBHXHTable
            Me.gQTBHXH_BH.FitData(Nothing, AutoSizeModeEnum.AllCells)
            Me.m_OnLoad = True
            Me.SetUpEdittingToolBar(Me.ToolBar)
        End If
    End Sub

    Private Sub LayThongTinBHXH()
        Dim objBHXH As bit2NhanSuBHXH
        objBHXH = bit2NhanSuBHXH
        With objBHXH
            ' The employee id m_ID_DT, not m_ID_BHXH, is written into ID_BHXH.
            .ID_BHXH = m_ID_DT
            .MA_BHXH = Trim(txtSoSoBH.Text)
            .MA_BHYT = Trim(txtSoTheBHYT.Text)
            .GHI_CHU = Trim(txtGhiChu.Text)
            .BHXH_NgayDienVaoSo = NPrep(dtpBHXH_NgayDienVaoSo.Date)
            .BHXH_DeNghiNgay = NPrep(dtpBHXH_DeNghiNgay.Date)
            .BHYT_DeNghiNgay = NPrep(dtpBHYT_DeNghiNgay.Date)
            .NoiDangKyKCB = CInt(cboNoiDangKyKCB.SelectedValue)
            ' The check box is stored as 1 or 0; HienThiThongTinBHXH treats only 1 as checked.
            .CoCapSoBHXH = CInt(IIf(chkCoCapSoBHXH.Checked, 1, 0))
        End With
    End Sub

    Private Sub HienThiThongTinBHXH()
        Dim QTrinh_BH_ As bit2NhanSuBHXH
        QTrinh_BH_ = bit2NhanSuBHXH
        With QTrinh_BH_
            Me.txtSoSoBH.Text = .MA_BHXH
            Me.txtSoTheBHYT.Text = .MA_BHYT
            ' Date.MinValue means no stored date. The picker then shows today, not the date left
            ' in it by the previous employee.
            If .BHXH_NgayDienVaoSo = Date.MinValue Then
                Me.dtpBHXH_NgayDienVaoSo.Value = Date.Today
            Else
                Me.dtpBHXH_NgayDienVaoSo.Value = .BHXH_NgayDienVaoSo
            End If
            If .BHXH_DeNghiNgay = Date.MinValue Then
                Me.dtpBHXH_DeNghiNgay.Value = Date.Today
            Else
                Me.dtpBHXH_DeNghiNgay.Value = .BHXH_DeNghiNgay
            End If
            If .BHYT_DeNghiNgay = Date.MinValue Then
                Me.dtpBHYT_DeNghiNgay.Value = Date.Today
            Else
                Me.dtpBHYT_DeNghiNgay.Value = .BHYT_DeNghiNgay
            End If
            ' Any value other than 1 leaves the box unchecked.
            Me.chkCoCapSoBHXH.Checked = CBool(IIf(.CoCapSoBHXH = 1, True, False))
            Me.cboNoiDangKyKCB.SelectedValue = .NoiDangKyKCB
            Me.txtGhiChu.Text = .GHI_CHU
        End With
        ' Only the local reference is cleared; bit2NhanSuBHXH itself keeps its data.
        QTrinh_BH_ = Nothing
    End Sub
End Class
