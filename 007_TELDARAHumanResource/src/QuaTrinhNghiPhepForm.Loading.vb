' Loads the leave-history screen as a chain: the unit combo fills the department tree, the tree
' filters the employee grid, and the selected employee fills either the leave-entitlement tab or
' the leave-history tab, plus the leave counters. Each stage rebinds its control, tries to
' reselect the unit, department or employee held in m_ID_DV, m_ID_BP and m_ID_DT, then calls the
' next stage. The shared flag m_bLoaded is cleared while a stage rebinds and set again before it
' moves on, so a loader called during that rebinding returns at once.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class QuaTrinhNghiPhepForm
    Inherits FormBase16

#Region "load data"

    Private dtNgayPhep As DataTable
    Private dtQuaTrinh As DataTable
    ''' <summary>
    ''' Guard for the load chain: every loader except LoadDonVi returns immediately while this is
    ''' False.
    ''' </summary>
    Private m_bLoaded As Boolean

    ''' <summary>
    ''' Returns True when the combo shows a unit other than the user's default unit; when it shows
    ''' the default unit, the result is whether the user's permission value equals 64.
    ''' </summary>
    Private Function KiemTraDonVi() As Boolean
        Dim idDonVi As Integer = GetID_DV_MacDinh()
        Dim quyen As Integer = GetQuyenNguoiDung()
        If Not (idDonVi = Me.cboDonVi.SelectedValue) Then
            Return True
        End If
        Me.cboDonVi.SelectedValue = idDonVi
        Return quyen = 64
    End Function

    Public Sub setDataMapDefault()
        Dim cboLoaiNghiPhepTable As DataTable = New bit1LoaiNghiPhep().LoadTable_NP()
        Dim colNames As String() = New String() {"Ma", "Ten", "ID_Ref"}

        ' Keyed by ID_Ref, the dictionary lists Ma and Ten in the dropdown and shows Ma (display
        ' column 0) in the cell, so ID_Ref cells show the leave type instead of its key.
        Dim colLoaiNghiPhepData As CellStyle = C1NSNghiPhep.Styles("LoaiNghiPhep")
        colLoaiNghiPhepData.DataMap = New MultiColumnDictionary(
            cboLoaiNghiPhepTable, "ID_Ref", colNames, 0)

        C1NSNghiPhep.Cols("ID_Ref").Style = colLoaiNghiPhepData
    End Sub

    Public Sub LoadDonVi()
        ' Cleared so that a LoadBoPhan call triggered while the combo is rebound exits early.
        m_bLoaded = False
        Me.cboDonVi.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        Me.cboDonVi.ColumnNames = New String() {"Ma", "Ten"}
        Me.cboDonVi.DisplayMember = "TEN_DV"
        Me.cboDonVi.ValueMember = "ID_DV"
        Me.cboDonVi.DataSource = New DonViClass().LoadTable()

        If Me.cboDonVi.Items.Count > 0 Then
            ' Restores the previous unit without raising the change event; if that unit is not in
            ' the new list the index stays -1 and the first unit is taken. With an empty list
            ' nothing is selected and LoadBoPhan works with unit 0.
            If Me.m_ID_DV <> 0 Then
                Me.cboDonVi.SetValueWithoutEventChanged(Me.m_ID_DV)
            End If
            If Me.cboDonVi.SelectedIndex = -1 Then
                Me.cboDonVi.SelectedIndex = 0
            End If
        End If

        m_bLoaded = True
        Me.LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        If Not m_bLoaded Then
            Exit Sub
        End If
        m_bLoaded = False

        ' The unit is always re-read from the combo, so it becomes 0 when nothing is selected.
        Me.m_ID_DV = 0
        If Me.cboDonVi.SelectedIndex <> -1 Then
            Me.m_ID_DV = CInt(Me.cboDonVi.SelectedValue)
        End If

        Dim dtBoPhan As DataTable = m_BoPhan.LoadTableByDonVi(Me.m_ID_DV)
        Me.tvBoPhan.Nodes.Clear()
        ' ID_BP_ME links each department to its parent, which gives the tree its hierarchy.
        Me.tvBoPhan.AddTreeNode(dtBoPhan, "TEN_BP", "ID_BP", "ID_BP_ME")

        ' Reselects the department remembered from the last read of ID_BP, if it still exists
        ' under the new unit.
        If Me.m_ID_BP <> 0 Then
            Dim nodeFound As Object = Me.tvBoPhan.SearchNode(Me.m_ID_BP, Me.tvBoPhan.Nodes, Nothing)
            If nodeFound IsNot Nothing Then
                Me.tvBoPhan.SelectedNode = CType(nodeFound, TreeNode)
            End If
        End If

        Me.tvBoPhan.ExpandAll()
        m_bLoaded = True
        Me.c1gDanhSach_Load()
    End Sub

    Public Property ID_DV() As Integer
        Get
            Return Me.m_ID_DV
        End Get
        Set(ByVal Value As Integer)
            Me.m_ID_DV = Value
        End Set
    End Property

    Public ReadOnly Property ID_BP() As Integer
        Get
            ' Reading this property stores the current department in m_ID_BP, which LoadBoPhan
            ' uses to restore the selection after a rebuild. No selected row or a null ID_BP both
            ' give 0.
            Me.m_ID_BP = 0
            If Me.tvBoPhan.SelectedRow Is Nothing Then
                Return 0
            End If

            Me.m_ID_BP =
                CInt(
                    NZ(Me.tvBoPhan.SelectedRow("ID_BP"), 0))

            Return Me.m_ID_BP
        End Get
    End Property

#End Region

#Region "grdDanhSach"

    Public Sub c1gDanhSach_Load()
        If Not m_bLoaded Then
            Exit Sub
        End If
        m_bLoaded = False

        Dim dtData As DataTable = m_ThongTinNhanSu.LoadTable(ID_DV, ID_BP)
        Me.grdDanhSach.Redraw = False
        Me.grdDanhSach.DataSource = dtData
        Me.grdDanhSach.AutoSizeColumns(Nothing, AutoSizeModeEnum.All)
        Me.grdDanhSach.Redraw = True
        Me.grdDanhSach.SelectionMode = SelectionModeEnum.Default
        m_bLoaded = True

        ' Reselects the employee chosen before the reload by searching the ID_DT column from the
        ' first data row, and puts the cursor in the first non-fixed column.
        If m_ID_DT <> 0 Then
            Me.grdDanhSach.Select(
                Me.grdDanhSach.FindRow(m_ID_DT, Me.grdDanhSach.Rows.Fixed, Me.grdDanhSach.Cols("ID_DT").Index, False),
                Me.grdDanhSach.Cols.Fixed + 1)
        End If

        Me.lblTongSo.Text = dtData.Rows.Count.ToString()
        Me.LoadChiTietNhanVien()
    End Sub

#End Region

#Region "grdDanhSach Range"

    Private Sub LoadChiTietNhanVien()
        If Not m_bLoaded Then
            Exit Sub
        End If
        m_bLoaded = False
        ' The employee id is re-derived from the current row each time; with no data rows it stays
        ' 0 and the name box is cleared.
        m_ID_DT = 0

        If Me.grdDanhSach.Row <> -1 AndAlso Me.grdDanhSach.Rows.Count - Me.grdDanhSach.Rows.Fixed > 0 Then
            m_ID_DT = CInt(Me.grdDanhSach(Me.grdDanhSach.Row, "ID_DT"))
            Me.txtHoTen.Text = CStr(Me.grdDanhSach(Me.grdDanhSach.Row, "HoTen"))
        Else
            Me.txtHoTen.Text = ""
        End If

        Dim selectedTab As Integer = Me.tabChiTiet.SelectedIndex
        ' Only the selected tab is loaded, found by comparing the selected page index with each
        ' page's TabIndex. Each tab's table is also stored in two more fields.
        If selectedTab = Me.tabNgayPhep.TabIndex Then
            dtNgayPhep = m_NhanSuNgayPhep.LoadID_DT(m_ID_DT) : tblQuaTrinhNghiPhep1 = dtNgayPhep : dtSoNghiPhepNam = dtNgayPhep
            Me.grdNgayPhep.DataSource = dtNgayPhep
            Me.grdNgayPhep.AutoSizeColumns(Nothing, AutoSizeModeEnum.All)
            If dtNgayPhep.Rows.Count > 0 Then
                Me.SetEnableControls(True, Me.btnXuatExcel)
            Else
                Me.SetEnableControls(False, Me.btnXuatExcel)
            End If
            m_bLoaded = True
        ElseIf selectedTab = Me.tabQuaTrinh.TabIndex Then
            dtQuaTrinh = m_QTrNghiPhep.LoadID_DT(m_ID_DT) : tblQuaTrinhNghiPhep = dtQuaTrinh : dtPhieuDuyetNghiPhep = dtQuaTrinh
            Dim colSoNgay As New DataColumn("SoNgayNghi", GetType(Integer))
            colSoNgay.DefaultValue = 0
            colSoNgay.Caption = "Số ngày nghỉ"
            dtQuaTrinh.Columns.Add(colSoNgay)
            Me.C1NSNghiPhep.DataSource = dtQuaTrinh
            Me.C1NSNghiPhep.AutoSizeColumns(Nothing, AutoSizeModeEnum.All)
            ' Applied after binding because rebinding the grid recreates its columns and their
            ' styles.
            Me.setDataMapDefault()
            If dtQuaTrinh.Rows.Count > 0 Then
                Me.SetEnableControls(True, Me.btnXuatExcel)
            Else
                Me.SetEnableControls(False, Me.btnXuatExcel)
            End If
            m_bLoaded = True
        End If

        ' Adding and viewing details need an employee, so both buttons stay disabled while m_ID_DT
        ' is 0.
        If m_ID_DT = 0 Or IsNothing(m_ID_DT) Then
            Me.SetEnableControls(False, Me.btnThemMoi, Me.btnXemChiTiet)
        Else
            Me.SetEnableControls(True, Me.btnThemMoi, Me.btnXemChiTiet)
        End If

        Me.LoadSoLanNghiPhep()
        Me.SetTrangThaiNut()
        Me.LoadThongTinBoSung()
        Me.CapNhatHienThi()
        m_bLoaded = True
    End Sub

    Private Sub LoadSoLanNghiPhep()
        ' With no employee the count is cleared and the remaining-days update is skipped.
        If m_ID_DT = 0 Then
            txtSoLanNghi.Text = ""
            Exit Sub
        End If
        Dim dtBHXH As DataTable = New bit2NhanSuBHXH().LoadTable(m_ID_DT)
        ' Only the first row is used; when there is none, only the count box is cleared and
        ' CapNhatNgayPhepConLai is not called.
        If dtBHXH.Rows.Count > 0 Then
            txtSoLanNghi.Text = dtBHXH.Rows(0).Item("SoLanNghiPhep").ToString()
            CapNhatNgayPhepConLai(dtBHXH.Rows(0).Item("NgayPhepConLai").ToString())
        Else
            txtSoLanNghi.Text = ""
        End If
    End Sub

#End Region

End Class
