' Fills a chain of linked selections: picking a unit fills a department tree, the chosen
' department fills an employee grid, and the chosen employee fills a detail grid plus labels for
' insurance number, salary coefficient and start date. LoadDonVi calls LoadBoPhan, which calls
' c1gDanhSach_Load, which calls LoadChiTiet. These loaders share m_ID_DV, m_ID_BP and m_ID_DT,
' which they use to restore earlier choices after a reload. The m_BlockEvents flag works as a
' gate: a loader runs only while it is True, sets it False while it rewrites controls, then sets
' it True again, so selection events raised during a reload start no nested reloads.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports System.Windows.Forms.DialogResult
Imports System.Windows.Forms

Partial Public Class QuaTrinhThaiSanForm
    Inherits FormBase16

    Dim m_ManNhanSu As New ThongTinNhanSuClass
    Dim m_bitManaged As New bit2QtrThaiSan
    Dim m_dtSourceData As DataTable
    ''' <summary>
    ''' True means a loader may run; False while a loader is rebinding controls.
    ''' </summary>
    Dim m_BlockEvents As Boolean
    Dim m_bpManaged As New TELDARA.Dictionary.BoPhanClass

    Private Function KiemTraDonVi() As Boolean
        Dim idDonVi As Integer
        Dim quyen As Integer
        idDonVi = UserInfo.ID_DonVi
        quyen = UserInfo.ID_Quyen
        KiemTraDonVi = False
        ' True when the user's own unit is selected, or when the user has right 64; otherwise the
        ' own unit is selected again and its text kept in Tag.
        If idDonVi <> Me.obbDonVi.SelectedValue AndAlso quyen <> 64 Then
            Me.obbDonVi.SelectedValue = idDonVi
            Me.obbDonVi.Tag = Me.obbDonVi.Text
            If quyen = 64 Then
                KiemTraDonVi = True
            End If
        Else
            KiemTraDonVi = True
        End If
    End Function

    Public Sub setDataMapDefault()

    End Sub

    Public Sub LoadDonVi()
        ' Closed so that selection changes while the combo is being filled do not start LoadBoPhan
        ' early; it is opened again just before the explicit call below.
        m_BlockEvents = False
        Me.obbDonVi.DataSourceType = BitsComboBox.enmDataSourceType.Table
        Me.obbDonVi.VisibleColumns = New String() {"MA_DV", "TEN_DV"}
        Me.obbDonVi.ValueMember = "ID_DV"
        Me.obbDonVi.DisplayMember = "TEN_DV"
        Me.obbDonVi.DataSource = (New TELDARA.Dictionary.DonViClass).LoadTable()

        If Me.obbDonVi.Items.Count > 0 Then
            ' Restores the previous unit; if that ID is not in the list, SelectedIndex stays -1
            ' and the first row is chosen.
            If Me.m_ID_DV <> 0 Then
                Me.obbDonVi.SelectedValue = Me.m_ID_DV
            End If
            If Me.obbDonVi.SelectedIndex = -1 Then
                Me.obbDonVi.SelectedIndex = 0
            End If
        End If

        m_BlockEvents = True
        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim dt As DataTable
        Dim selectNode As Object
        If Not m_BlockEvents Then Exit Sub
        m_BlockEvents = False
        ' Reset first so that an empty combo loads departments for ID 0.
        Me.m_ID_DV = 0
        If Me.obbDonVi.SelectedIndex <> -1 Then
            Me.m_ID_DV = CInt(Me.obbDonVi.SelectedValue)
        End If
        dt = m_bpManaged.LoadTableByDonVi(m_ID_DV)
        Me.TreeDataEntry.Nodes.Clear()
        ' Builds the hierarchy by linking each row's ID_BP_ME to a parent's ID_BP.
        Me.TreeDataEntry.AddTreeNode(dt, "TEN_BP", "ID_BP", "ID_BP_ME")
        ' Reselects the earlier department if it still exists; otherwise no node is selected and
        ' the employee list loads for department 0.
        If Me.m_ID_BP <> 0 Then
            selectNode = Me.TreeDataEntry.SearchNode(m_ID_BP, Me.TreeDataEntry.Nodes)
            If selectNode IsNot Nothing Then
                Me.TreeDataEntry.SelectedNode = selectNode
            End If
        End If
        Me.TreeDataEntry.CollapseAll()
        m_BlockEvents = True

        c1gDanhSach_Load()

    End Sub

    Public Sub c1gDanhSach_Load()
        Dim dtADS As DataTable

        If Not Me.m_BlockEvents Then Exit Sub
        Me.m_BlockEvents = False
        Me.m_ID_BP = 0

        Dim objHoSo As New bit2NhanSuHoSo
        If Me.TreeDataEntry.SelectedNodeData IsNot Nothing Then
            Me.m_ID_BP = CInt(Me.TreeDataEntry.SelectedNodeData("ID_BP"))
        End If
        ' The department ID is passed as a string.
        dtADS = Me.m_ManNhanSu.LoadDanhSach4GioiTinh(False, CStr(m_ID_BP), False)

        ' Drawing is paused while binding and column sizing run, then resumed.
        Me.c1gDanhSach.Redraw = False
        Me.c1gDanhSach.DataSource = dtADS
        Me.c1gDanhSach.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        Me.c1gDanhSach.Redraw = True
        Me.c1gDanhSach.SelectionMode = SelectionModeEnum.Default
        Me.m_BlockEvents = True

        ' Reselects the earlier employee by searching the ID_NhanSu column from the first data
        ' row, and puts the cursor on the first non-fixed column.
        If m_ID_DT <> 0 Then
            Me.c1gDanhSach.Select(Me.c1gDanhSach.FindRow(m_ID_DT, Me.c1gDanhSach.Rows.Fixed, Me.c1gDanhSach.Cols("ID_NhanSu").Index, False), Me.c1gDanhSach.Cols.Fixed + 1)
        End If

        Me.lblCount.Text = dtADS.Rows.Count.ToString()
        LoadChiTiet()
    End Sub

    Private Sub LoadChiTiet()
        Dim dcTongSo As DataColumn

        If Not m_BlockEvents Then Exit Sub
        m_BlockEvents = False
        Me.m_ID_DT = 0

        ' Needs a current row and at least one data row. The ID is read from Row but the name from
        ' RowSel.
        If Me.c1gDanhSach.Row <> -1 AndAlso Me.c1gDanhSach.Rows.Count - Me.c1gDanhSach.Rows.Fixed > 0 Then
            Me.m_ID_DT = CInt(Me.c1gDanhSach(Me.c1gDanhSach.Row, "ID_NhanSu"))
            Me.lblNV.Text = CStr(Me.c1gDanhSach(Me.c1gDanhSach.RowSel, "HoTen"))
        Else
            Me.lblNV.Text = ""
        End If

        ' Both fields refer to the same table.
        m_dtSourceData = m_bitManaged.LoadID_DT(m_ID_DT) : m_dtThaiSan = m_dtSourceData
        ' Added after loading, so every row shows 0 until a value is set.
        dcTongSo = New DataColumn("TongSoNgay", GetType(Integer))
        dcTongSo.DefaultValue = 0
        dcTongSo.Caption = "Tổng số ngày"
        m_dtSourceData.Columns.Add(dcTongSo)

        Me.grdLuoi.DataSource = m_dtSourceData
        Me.grdLuoi.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        setDataMapDefault()

        ' Delete is enabled only when the employee has records.
        If m_dtSourceData.Rows.Count > 0 Then
            EnableControls(True, tbtXoa)
        Else
            EnableControls(False, tbtXoa)
        End If

        m_BlockEvents = True

        ' Add and save need a selected employee.
        If m_ID_DT = 0 Or IsNothing(m_ID_DT) Then
            EnableControls(False, btnAdd, btnSave)
        Else
            EnableControls(True, btnAdd, btnSave)
        End If

        LoadSoBHXH()
        LoadThongTinThem()
        LoadHeSoLuong()
        LoadNgayVaoLam()
        m_BlockEvents = True
    End Sub

    ''' <summary>
    ''' The label is cleared first, so it stays blank when no employee is selected or no row is
    ''' found; the next two loaders follow the same pattern.
    ''' </summary>
    Private Sub LoadSoBHXH()
        Dim dt As DataTable
        Me.lblSoBHXH.Text = ""
        If m_ID_DT = 0 Then Exit Sub
        dt = (New bit2NhanSuBHXH).LoadTable(m_ID_DT)
        If dt.Rows.Count > 0 Then
            Me.lblSoBHXH.Text = dt.Rows(0).Item("MA_BHXH").ToString()
        Else
            Me.lblSoBHXH.Text = ""
        End If
    End Sub

    Private Sub LoadThongTinThem()

    End Sub

    Private Sub LoadHeSoLuong()
        Dim dt As DataTable
        Me.lblHeSoLuong.Text = ""
        If m_ID_DT = 0 Then Exit Sub
        dt = (New bit2NhanSuBHXH).Load_HSLuong(m_ID_DT)
        If dt.Rows.Count > 0 Then
            Me.lblHeSoLuong.Text = dt.Rows(0).Item("HeSoLuong").ToString()
        Else
            Me.lblHeSoLuong.Text = ""
        End If
    End Sub

    Private Sub LoadNgayVaoLam()
        Dim dt As DataTable
        ' An empty string clears the date control.
        Me.c1dVaoCty.Value = ""
        If m_ID_DT = 0 Then Exit Sub
        dt = (New bit2NhanSuBHXH).Load_NgayVaoLam(m_ID_DT)
        If dt.Rows.Count > 0 Then
            Me.c1dVaoCty.Value = CDate(dt.Rows(0).Item("NgayVaoLam"))
        Else
            Me.c1dVaoCty.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Starts at row 1, so row 0 keeps its content; hidden rows are shown again and cell contents
    ''' are erased, but no rows are removed.
    ''' </summary>
    Public Sub Clear()
        For i As Integer = 1 To Me.grdLuoi.Rows.Count - 1
            If Not Me.grdLuoi.Rows(i).Visible Then
                Me.grdLuoi.Rows(i).Visible = True
            End If
            Me.grdLuoi.Rows(i).Clear(ClearFlags.Content)
        Next
    End Sub

End Class
