' Drives a timesheet form that shows a month of attendance rows in LatticeView1 and the selected
' employee's detail records in LatticeView2. Loading starts in LoadBangChamCong, which fetches the
' month for the selected employee and binds it, then calls LoadChamCong. LoadChamCong picks the
' visible day columns for the day, week or month mode and loads detail rows for that range. The
' range is kept in two date fields shared by these steps. SetTrangThai switches buttons and grids
' between edit state 31 and view state for any other value.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.CoreVariable
Imports TELDARA.OpenXML.CommonModule
Imports System.ComponentModel
Imports TELDARA.HumanResource.MainModule
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.Report.Common
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports TELDARA.ExcelHelper
Imports TELDARA.Extensions

Partial Public Class BangChamCongForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Data object behind both loads: the month table and the detail rows for a date range.
    ''' </summary>
    Private m_bitsThuTrongTuan As bit2NhanSuBangChamCong_Class
    Private m_dtBangChamCong As System.Data.DataTable
    Private m_dtChiTietBangChamCong As System.Data.DataTable
    ''' <summary>
    ''' Set by LoadChamCong and passed, with the end date below, as the range for the detail query.
    ''' </summary>
    Private m_NgayHienTaiCuaThang As Date 'Ngày đầu tiên hiển thị trong bảng chấm công
    Private m_NgayCuoiCuaThang As Date 'Ngày cuối cùng hiển thị trong bảng chấm công

    Public Sub LoadChamCong()

        Dim ngayHienTai As Date
        Dim iNgay As Integer
        Dim denNgay As Integer
        Dim maNhanSu As Integer
        Dim Column1 As DataColumn
        Dim ngayDauTuan As Date

        ngayHienTai = CDate(Me.Ngay.Value)
        denNgay = 0
        If Me.optNgay.Checked Then
            iNgay = ngayHienTai.Day
            denNgay = iNgay
        ElseIf Me.optTuan.Checked Then
            ' Subtracting DayOfWeek and adding one moves to that week's Monday, e.g. Wednesday the
            ' 17th (DayOfWeek 3) gives Monday the 15th; if that Monday falls in another month, the
            ' first of the current month is used, so a week never crosses months.
            ngayDauTuan = ngayHienTai.AddDays(1 + ngayHienTai.DayOfWeek * -1)
            If ngayDauTuan.Month = ngayHienTai.Month Then
                ngayHienTai = ngayDauTuan
            Else
                ngayHienTai = ngayHienTai.AddDays(1 + ngayHienTai.Day * -1)
            End If
            iNgay = ngayHienTai.Day
            ' A week spans seven day numbers, e.g. 15 to 21; the cap below cuts a week starting on
            ' the 29th of a 30-day month to 29 and 30.
            denNgay = iNgay + 6
        Else
            ngayHienTai = NgayDauThang(ngayHienTai)
            iNgay = ngayHienTai.Day
            denNgay = Date.DaysInMonth(ngayHienTai.Year, ngayHienTai.Month)
        End If

        If denNgay > Date.DaysInMonth(ngayHienTai.Year, ngayHienTai.Month) Then
            denNgay = Date.DaysInMonth(ngayHienTai.Year, ngayHienTai.Month)
        End If

        m_NgayHienTaiCuaThang = ngayHienTai
        ' End date is the start plus the extra days shown; in day mode both are the same day.
        If denNgay = iNgay Then
            m_NgayCuoiCuaThang = m_NgayHienTaiCuaThang
        Else
            m_NgayCuoiCuaThang = m_NgayHienTaiCuaThang.AddDays(denNgay - iNgay)
        End If

        ' Hides every column up to the first shown day; column iNgay is hidden here too, but the
        ' next loop makes it visible again.
        For iCot As Integer = 1 To iNgay
            If Me.LatticeView1.Cols.IndexOf("Ngay" & iCot) >= 0 Then
                Me.LatticeView1.Cols("Ngay" & iCot).Visible = False
            End If
        Next

        ' Columns named Ngay1 to Ngay31 stand for days of the month; each shown one gets its date
        ' as caption and in UserData.
        For iNgay = iNgay To denNgay
            If Me.LatticeView1.Cols.IndexOf("Ngay" & iNgay) >= 0 Then
                Me.LatticeView1.Cols("Ngay" & iNgay).Caption = ngayHienTai.ToShortDateString()
                Me.LatticeView1.Cols("Ngay" & iNgay).UserData = ngayHienTai
                Me.LatticeView1.Cols("Ngay" & iNgay).Visible = True
            End If
            ngayHienTai = ngayHienTai.AddDays(1)
        Next

        ' Columns after the range keep receiving the following dates in UserData but stay hidden;
        ' names with no matching grid column are skipped.
        For iNgay = denNgay + 1 To 31
            If Me.LatticeView1.Cols.IndexOf("Ngay" & iNgay) >= 0 Then
                Me.LatticeView1.Cols("Ngay" & iNgay).UserData = ngayHienTai
                Me.LatticeView1.Cols("Ngay" & iNgay).Visible = False
            End If
            ngayHienTai = ngayHienTai.AddDays(1)
        Next

        ' With no employee selected, or a null id, the id is 0.
        If Me.cmbNhanSu.SelectedItem IsNot Nothing Then
            maNhanSu = CInt(IsNull(Me.cmbNhanSu.SelectedItem("MaNhanSu"), 0))
        Else
            maNhanSu = 0
        End If

        ' Detail rows are loaded for exactly the shown range, and a client-side Boolean "Chon"
        ' column is added with False as the default for every row.
        m_dtChiTietBangChamCong = m_bitsThuTrongTuan.LoadChamCongSub(maNhanSu, m_NgayHienTaiCuaThang, m_NgayCuoiCuaThang, 0)
        Column1 = New DataColumn("Chon", GetType(Boolean))
        Column1.DefaultValue = False
        m_dtChiTietBangChamCong.Columns.Add(Column1)
        Me.LatticeView2.DataSource = m_dtChiTietBangChamCong
        Me.LatticeView2.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        Me.LatticeView2.Cols("GioVao").Format = DinhDangGio()
        Me.LatticeView2.Cols("GioRa").Format = DinhDangGio()
        SetupStylevsLichNghi()
        Me.LatticeView1.AutoSizeCols()
    End Sub

    Private Sub LoadBangChamCong()
        Dim maNhanSu As Integer

        If Me.cmbNhanSu.SelectedItem IsNot Nothing Then
            maNhanSu = CInt(IsNull(Me.cmbNhanSu.SelectedItem("MaNhanSu"), 0))
        Else
            maNhanSu = 0
        End If

        ' The first day of the picked month is used for loading. LoadChamCong then reads
        ' the day the user picked, for every view mode.
        Dim ngayDauThangChon As Date = NgayDauThang(CDate(Me.Ngay.Value))
        ' The whole month is always fetched; the view mode only changes which day columns
        ' LoadChamCong shows.
        m_dtBangChamCong = CType(m_bitsThuTrongTuan.SQL_Lay_ChiTietBangChamCong_FullDay(maNhanSu, ngayDauThangChon), System.Data.DataTable)

        ' Drawing stays off and IsLoading on while the new source is bound and columns are sized,
        ' then both are restored.
        Me.LatticeView1.Redraw = False
        Me.LatticeView1.IsLoading = True
        Me.LatticeView1.DataSource = m_dtBangChamCong
        Me.LatticeView1.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        Me.LatticeView1.Redraw = True
        Me.LatticeView1.IsLoading = False
        Me.LatticeView1.SelectionMode = SelectionModeEnum.Default

        ' Runs after binding because it looks up the Ngay columns by name in the bound grid.
        LoadChamCong()
        ' 12 is not the edit state 31, so the form goes back to view state.
        SetTrangThai(12)
        Me.lblSoDong.Text = m_dtBangChamCong.Rows.Count.ToString()
    End Sub

    Private Sub SetTrangThai(ByVal iTrangThai As Integer)
        Me.TrangThai = iTrangThai
        ' State 31 is editing: save, cancel and select-all are enabled, both grids are editable
        ' and the employee cannot be changed.
        If Me.TrangThai = 31 Then
            SetEnabledControls(False, Me.btnSua, Me.btnXoa, Me.btnThoat, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetEnabledControls(True, Me.btnLuu, Me.btnHuy, Me.btnChonTatCa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.LatticeView2.AllowEditing = True
            Me.LatticeView1.AllowEditing = True
            Me.LatticeView1.AutoSearch = AutoSearchEnum.None
            Me.cmbNhanSu.Enabled = False
        Else
            SetEnabledControls(True, Me.btnSua, Me.btnXoa, Me.btnThoat, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetEnabledControls(False, Me.btnLuu, Me.btnHuy, Me.btnChonTatCa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.LatticeView2.AllowEditing = False
            Me.LatticeView1.AllowEditing = False
            Me.LatticeView1.AutoSearch = AutoSearchEnum.FromCursor
            Me.cmbNhanSu.Enabled = True
            Me.cmbNhanSu.Focus()
        End If
        ' Excel export follows the edit button, so it is available only in view state.
        Me.btnXuatExcel.Enabled = Me.btnSua.Enabled
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitFormBase(Me, Me.btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Me.Ngay.Value = Now.Date
        Me.LatticeView1.KhoiTao()
        Me.LatticeView2.KhoiTao()

        Me.cmbDonVi.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        Me.cmbDonVi.ColumnsToShow = New String() {"MaDonVi", "TenDonVi"}
        Me.cmbDonVi.DisplayMember = "TenDonVi"
        Me.cmbDonVi.ValueMember = "MaDonVi"
        Me.cmbDonVi.DataSource = New DonViClass().LayDanhSach()
        ' Selects the first unit when the list has items but none is selected.
        If Me.cmbDonVi.Items.Count > 0 AndAlso Me.cmbDonVi.SelectedIndex = -1 Then
            Me.cmbDonVi.SelectedIndex = 0
        End If

        LoadNhanSu()
        ' Starts in view state, with the changed flag cleared after the load.
        SetTrangThai(0)
        Me.DaThayDoi = False
    End Sub
End Class
