' Loads a production voucher's header and its two detail grids, and copies header values between
' the form controls and the voucher object. ChitietphieuSP_show loads the header first, then the
' DT grid, then the SP grid. doFilter narrows the SP grid to the current DT row, so it needs
' dt_chitietsp to be loaded first. UpdateStateAfterStateChange switches both grids and the buttons
' between edit and view.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.Extensions

Partial Public Class frmChitietphieuSPNhanvien
    Inherits TELDARA.CoreLib.FormBase16

    Private control_BS As bit2PSSanXuat_Class
    Private control_BS_DT As bit2PSSanXuat2DT_Class
    Private control_BS_DT_CT As bit2PSSanXuatSP_DT_Chitiet_Class
    Private dt_chitietsp As DataTable   'Load data sản phẩm
    Private dt_chitietdt As DataTable
    ''' <summary>
    ''' ID_PS of the current DT grid row, used as the SP grid filter; 0 when no data row is
    ''' selected.
    ''' </summary>
    Private m_ID_DM_HSKT As Integer
    ''' <summary>
    ''' False while a grid is being rebound and set back to True once binding finishes.
    ''' </summary>
    Private m__DaLoad As Boolean

    Private Sub frmChamcongNVSX_ThemMoi_Load()
        ' Binds the department combo only once, so later calls keep the existing data source.
        If cmbBoPhan.DataSource Is Nothing Then
            cmbBoPhan.DisplayMember = "MA_DONVI"
            cmbBoPhan.ValueMember = "MA_DONVI"
            cmbBoPhan.ColumnNames = "MA_DONVI" & ";" & "TEN_DONVI"
            cmbBoPhan.DataSource = New BoPhanClass
            cmbBoPhan.DataMode = BitsComboBox.enmDataSourceType.DataSource
        End If

    End Sub
    ''' <summary>
    ''' Load data view ctrl grid chi tiết sản phẩm từ muc tương ứng
    ''' </summary>
    Public Sub Load_ChitietSP()
        m__DaLoad = False
        dt_chitietsp = control_BS_DT_CT.LoadChitietSP(m_ID_PS)

        ' When the loaded table has no ID_PS_DT_SPCT column, one is added with default 0, so new
        ' grid rows start at 0 instead of null.
        If dt_chitietsp.Columns("ID_PS_DT_SPCT") Is Nothing Then
            Dim Col As New DataColumn("ID_PS_DT_SPCT", TELDARA.Core.CoreSystem.Instance.Utility.SysType.searchInteger)
            Col.DefaultValue = 0
            dt_chitietsp.Columns.Add(Col)
        End If
        c1gPSCT_SP.DataSource = dt_chitietsp
        ' Column widths are fitted to the freshly bound data before SetupGridSP runs.
        c1gPSCT_SP.MPAutoSizeColumnsByData(Nothing, AutoSizeModeEnum.AllCells)
        SetupGridSP()
        m__DaLoad = True
    End Sub
    Public Sub Load_ChitietDT()
        m__DaLoad = False
        dt_chitietdt = control_BS_DT.loadChitietDT(m_ID_PS)
        If dt_chitietdt.Columns("ID_PS_DT_SPCT") Is Nothing Then
            Dim Col As New DataColumn("ID_PS_DT_SPCT", TELDARA.Core.CoreSystem.Instance.Utility.SysType.searchInteger)
            Col.DefaultValue = 0
            dt_chitietdt.Columns.Add(Col)
        End If
        c1gPSCT_DT.DataSource = dt_chitietdt
        c1gPSCT_DT.MPAutoSizeColumnsByData(Nothing, AutoSizeModeEnum.AllCells)
        m__DaLoad = True
    End Sub
    Public Sub ChitietphieuSP_show()
        Call control_BS.Load(m_ID_PS)
        txtMoTa.Value = control_BS.MoTa
        d_ngayHieuLuc.Value = control_BS.NgayHieuLuc
        cmbBoPhan.SelectedValue = control_BS.AccountID
        d_ngayLP.Value = control_BS.NgayLapPhieu
        Load_ChitietDT()
        Load_ChitietSP()
    End Sub
    ''' <summary>
    ''' Copies the header controls back into control_BS, the reverse of ChitietphieuSP_show, and
    ''' also sets PT_TINHLUONG from m_PT_TINHLUONG.
    ''' </summary>
    Public Sub ChitietphieuSP_Get()
        control_BS.MoTa = CStr(txtMoTa.Value)
        control_BS.NgayHieuLuc = CDate(d_ngayHieuLuc.Value)
        control_BS.AccountID = CInt(cmbBoPhan.SelectedValue) 'bo phan
        control_BS.NgayLapPhieu = d_ngayLP.Value
        control_BS.PT_TINHLUONG = m_PT_TINHLUONG
    End Sub
    Private Sub UpdateStateAfterStateChange(ByVal e As Integer)
        Me.State = e
        ' States 21 and 31 unlock both grids for editing and adding and put the cursor on the
        ' first data cell. Only state 21 also resets the effective date to today.
        If Me.State = 21 Or Me.State = 31 Then
            c1gPSCT_DT.AllowEditing = True
            c1gPSCT_DT.AllowAddNew = True
            c1gPSCT_DT.Select(c1gPSCT_DT.Rows.Fixed, c1gPSCT_DT.Cols.Fixed)
            c1gPSCT_SP.AllowEditing = True
            c1gPSCT_SP.AllowAddNew = True
            c1gPSCT_SP.Select(c1gPSCT_SP.Rows.Fixed, c1gPSCT_SP.Cols.Fixed)
            txtMoTa.Focus()
            If Me.State = 21 Then
                d_ngayHieuLuc.Value = Today
            End If
            EnableControls(False, btnThem, btnSua, btnXoa, btnDong, Nothing, Nothing, Nothing, Nothing, Nothing)
            EnableControls(True, btnLuu, btnBoQua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            c1gPSCT_DT.AllowEditing = False
            c1gPSCT_DT.AllowAddNew = False
            c1gPSCT_SP.AllowEditing = False
            c1gPSCT_SP.AllowAddNew = False
            EnableControls(True, btnThem, btnSua, btnXoa, btnDong, Nothing, Nothing, Nothing, Nothing, Nothing)
            EnableControls(False, btnLuu, btnBoQua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub
    Public Sub doFilter()
        ' A row index below the fixed rows means a header row or no selection, so the filter key
        ' falls back to 0.
        If c1gPSCT_DT.Row < c1gPSCT_DT.Rows.Fixed Then
            m_ID_DM_HSKT = 0
        Else
            m_ID_DM_HSKT = CInt(NZ(c1gPSCT_DT(c1gPSCT_DT.Row, "ID_PS"), 0))
        End If
        Dim sFilter As String
        ' For example, a current DT row with ID_PS 7 gives "ID_PS = 7", while a null ID_PS becomes
        ' 0 through NZ and gives "ID_PS = 0".
        sFilter = "ID_PS = " & m_ID_DM_HSKT & ""
        dt_chitietsp.DefaultView.RowFilter = sFilter
    End Sub
End Class
