Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.Controls.BitsComboBox
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.MSGBOX
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid
Imports System.Reflection

Partial Class DanhSachNghiHuuForm
    Inherits FormBase16

    Public m_ID_BP As Integer
    Private isLoad As Boolean
    Private dt As DataView
    Private dtNV As DataView
    Public Shared Property Loai_BC As frmPrint_Options_QD_TB.LOAI_BAO_CAO

    Private Function KiemTraDonVi() As Boolean
        Dim _ID_DV As Integer
        Dim _Quyen As Integer
        Dim _DaKiemTra As Boolean
        Dim _KetQua As Boolean
        _ID_DV = UserInfo.ID_DV
        _Quyen = UserInfo.Quyen
        _DaKiemTra = False
        _KetQua = False
        If _ID_DV = Me.c1cbo_DonVi.SelectedValue Then
            If _DaKiemTra Then
                _KetQua = True
            Else
                _KetQua = False
                Me.c1cbo_DonVi.Tag = _ID_DV
            End If
            If _Quyen = 64 Then
                _KetQua = True
            End If
        Else
            _KetQua = True
        End If
        Return _KetQua
    End Function

    Public Sub LoadDonVi()
        isLoad = False
        Me.c1cbo_DonVi.DataSourceType = enmDataSourceType.DataTable
        Me.c1cbo_DonVi.ShowColumns(New String() {"", ""})
        Me.c1cbo_DonVi.DisplayMember = "Ten"
        Me.c1cbo_DonVi.ValueMember = "ID_DV"
        Me.c1cbo_DonVi.DataSource = New DonViClass().GetList()
        If Me.c1cbo_DonVi.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                Me.c1cbo_DonVi.SelectedValue = m_ID_DV
            End If
            If Me.c1cbo_DonVi.SelectedIndex = -1 Then
                Me.c1cbo_DonVi.SelectedIndex = 0
            End If
        End If
        isLoad = True
        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim nodeResult As Object = Nothing
        Dim dt As DataTable
        If isLoad Then
            isLoad = False
            If Me.c1cbo_DonVi.SelectedIndex = -1 Then
                m_ID_DV = 0
            Else
                m_ID_DV = CInt(Me.c1cbo_DonVi.SelectedValue)
            End If
            dt = New BoPhanClass().GetList(m_ID_DV)
            Me.c1trBoPhan.Nodes.Clear()
            Me.c1trBoPhan.AddTreeNode(dt, "ten_root", "ID_BP", "ten")
            If m_ID_BP <> 0 Then
                nodeResult = Me.c1trBoPhan.SearchNode(m_ID_BP, Me.c1trBoPhan.Nodes)
                If nodeResult IsNot Nothing Then
                    Me.c1trBoPhan.SelectedNode = nodeResult
                End If
            End If
            isLoad = True
            Me.c1trBoPhan.ExpandAll()
            c1gDanhSach_Load()
        End If
    End Sub

    Public Sub c1gDanhSach_Load()
        Dim _col As DataColumn
        If isLoad Then
            isLoad = False
            If Me.c1trBoPhan.SelectedItem Is Nothing Then
                m_ID_BP = 0
            Else
                m_ID_BP = CInt(Me.c1trBoPhan.SelectedItem("ID_BP"))
            End If
            dt = HRM_DSNghiHuu.GetListNhanVien(m_ID_BP).DefaultView
            _col = New DataColumn("DaChon", GetType(Boolean))
            _col.DefaultValue = False
            dt.Table.Columns.Add(_col)
            dtNV = dt.Table.Copy().DefaultView
            dtNV.Table.Clear()
            Me.c1gNhanVien.Redraw = False
            Me.c1gNhanVien.DataSource = dt
            Me.c1gNhanVien.AutoSizeCols(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.ActiveCell)
            Me.c1gNhanVien.Redraw = True
            Me.c1gNhanVien.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
            isLoad = True
            If m_ID_DT <> 0 Then
                Me.c1gNhanVien.Select(Me.c1gNhanVien.FindRow(m_ID_DT, Me.c1gNhanVien.Rows.Fixed, Me.c1gNhanVien.Cols("").Index, False), Me.c1gNhanVien.Cols.Fixed + 1)
            End If
            Try
                Me.lblTongSo.Text = dt.ToTable().Rows.Count.ToString()
            Catch ex As Exception
                ErrorLog.WriteError(MethodBase.GetCurrentMethod().Name, ex)
            End Try
        End If
    End Sub

    Private Sub SetTrangThai(ByVal action As Integer)
        Me.TrangThai = action
        If isLoad Then
            If Me.TrangThai = 21 Or Me.TrangThai = 31 Then
                Me.c1cbo_DonVi.Enabled = False
                Me.c1trBoPhan.Enabled = False
                Me.c1gNhanVien.Cols("DaChon").Visible = True
                Me.c1gNhanVien.AllowEditing = True
                Me.c1gNhanVien.AllowFiltering = True
                Me.c1gNhanVien.AllowAddNew = False
                Me.c1gNhanVien.Focus()
                Me.SetEnabled(False, Me.btThem, Me.btIn)
                Me.SetEnabled(True, Me.btLuu, Me.btHuy)
                Me.SetVisible(True, Me.btChonNV, Me.btRutChonNV)
            Else
                Me.c1gNhanVien.Cols("DaChon").Visible = False
                Me.c1trBoPhan.Enabled = True
                Me.c1cbo_DonVi.Enabled = True
                Me.c1gNhanVien.AllowEditing = False
                Me.c1gNhanVien.AllowFiltering = False
                Me.c1gNhanVien.AllowAddNew = False
                Me.txtGhiChu.Clear()
                Me.SetEnabled(True, Me.btThem, Me.btIn)
                Me.SetEnabled(False, Me.btLuu, Me.btHuy)
                Me.SetVisible(False, Me.btChonNV, Me.btRutChonNV)
            End If
        End If
    End Sub

    Private Sub DanhSachNghiHuuForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.InitToolbar(Me, Me.btThem, Me.btRutChonNV, Me.btLuu)
        isLoad = False
        Me.c1gNhanVien.Clear()
        LoadDonVi()
        isLoad = True
    End Sub

    Private Sub DanhSachNghiHuuForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' F8 and Delete work only while the delete button is enabled.
            If btnXoa.Enabled And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                btnXoa_Click(sender, e)
            End If
        Catch ex As Exception
            My.Application.Log.WriteException(ex)
        End Try
        If e.KeyCode = Keys.F12 And Me.btLuu.Enabled Then
            btLuu_Click(Me.btLuu, e)
        ElseIf e.KeyCode = Keys.F10 And Me.btThoat.Enabled Then
            btThoat_Click(Me.btThoat, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And Me.btRutChonNV.Enabled Then
            btRutChonNV_Click(Me.btRutChonNV, e)
        ElseIf e.KeyCode = Keys.F3 And Me.btThem.Enabled Then
            btThem_Click(Me.btThem, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.TrangThai = 21 Or Me.TrangThai = 31 Then
                If Me.c1gNhanVien.Editor Is Nothing Then
                    btHuy_Click(Me.btHuy, e)
                End If
            Else
                btThoat_Click(Me.btThoat, e)
            End If
        End If
    End Sub

    Private Sub c1cbo_DonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If isLoad Then
            If KiemTraDonVi() Then
                LoadBoPhan()
            Else
                gmsgBox("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Me.c1cbo_DonVi.SelectedValue = Me.c1cbo_DonVi.Tag
            End If
        End If
    End Sub

    Private Sub c1trBoPhan_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs)
        c1gDanhSach_Load()
    End Sub
End Class
