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
        If _ID_DV <> Me.cbxOrganization.SelectedValue Then
            If _DaKiemTra Then
                _KetQua = True
            Else
                _KetQua = False
                Me.cbxOrganization.Tag = _ID_DV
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
        Me.cbxOrganization.DataSourceType = enmDataSourceType.DataTable
        Me.cbxOrganization.ShowColumns(New String() {"", ""})
        Me.cbxOrganization.DisplayMember = "TEN_DV"
        Me.cbxOrganization.ValueMember = "ID_DV"
        Me.cbxOrganization.DataSource = New DonViClass().LoadTable()
        If Me.cbxOrganization.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                Me.cbxOrganization.SelectedValue = m_ID_DV
            End If
            If Me.cbxOrganization.SelectedIndex = -1 Then
                Me.cbxOrganization.SelectedIndex = 0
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
            If Me.cbxOrganization.SelectedIndex = -1 Then
                m_ID_DV = 0
            Else
                m_ID_DV = CInt(Me.cbxOrganization.SelectedValue)
            End If
            dt = New BoPhanClass().LoadTableByDonVi(m_ID_DV)
            Me.tvwDepartment.Nodes.Clear()
            Me.tvwDepartment.AddTreeNode(dt, "TEN_BP", "ID_BP", "ID_BP_ME")
            If m_ID_BP <> 0 Then
                nodeResult = Me.tvwDepartment.SearchNode(m_ID_BP, Me.tvwDepartment.Nodes)
                If nodeResult IsNot Nothing Then
                    Me.tvwDepartment.SelectedNode = nodeResult
                End If
            End If
            isLoad = True
            Me.tvwDepartment.ExpandAll()
            c1gDanhSach_Load()
        End If
    End Sub

    Public Sub c1gDanhSach_Load()
        Dim _col As DataColumn
        If isLoad Then
            isLoad = False
            If Me.tvwDepartment.SelectedItem Is Nothing Then
                m_ID_BP = 0
            Else
                m_ID_BP = CInt(Me.tvwDepartment.SelectedItem("ID_BP"))
            End If
            dt = HRM_DSNghiHuu.LoadDS_Huu(m_ID_BP).DefaultView
            _col = New DataColumn("DaChon", GetType(Boolean))
            _col.DefaultValue = False
            dt.Table.Columns.Add(_col)
            dtNV = dt.Table.Copy().DefaultView
            dtNV.Table.Clear() : m_DSActived = dt : m_DSNghiHuu = dtNV : AddSaveColumns(dt.Table) : TieSaveViews() : m_EndLoadUI = True
            Me.m_Grid.Redraw = False
            Me.m_Grid.DataSource = dt
            Me.m_Grid.AutoSizeCols(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.ActiveCell)
            Me.m_Grid.Redraw = True
            Me.m_Grid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
            isLoad = True
            If m_ID_DT <> 0 Then
                Me.m_Grid.Select(Me.m_Grid.FindRow(m_ID_DT, Me.m_Grid.Rows.Fixed, Me.m_Grid.Cols("").Index, False), Me.m_Grid.Cols.Fixed + 1)
            End If
            Try
                Me.lblRecordCount.Text = dt.ToTable().Rows.Count.ToString()
            Catch ex As Exception
                ErrorLog.WriteError(MethodBase.GetCurrentMethod().Name, ex)
            End Try
        End If
    End Sub

    Private Sub SetTrangThai(ByVal action As Integer)
        Me.TrangThai = action
        If isLoad Then
            If Me.TrangThai = 21 Or Me.TrangThai = 31 Then
                Me.cbxOrganization.Enabled = False
                Me.tvwDepartment.Enabled = False
                Me.m_Grid.Cols("DaChon").Visible = True
                Me.m_Grid.AllowEditing = True
                Me.m_Grid.AllowFiltering = True
                Me.m_Grid.AllowAddNew = False
                Me.m_Grid.Focus()
                Me.SetEnabled(False, Me.btnNew, Me.btnPrint)
                Me.SetEnabled(True, Me.btnSave, Me.btnUndo)
                Me.SetVisible(True, Me.btChonNV, Me.btRutChonNV)
            Else
                Me.m_Grid.Cols("DaChon").Visible = False
                Me.tvwDepartment.Enabled = True
                Me.cbxOrganization.Enabled = True
                Me.m_Grid.AllowEditing = False
                Me.m_Grid.AllowFiltering = False
                Me.m_Grid.AllowAddNew = False
                Me.txtGhiChu.Clear()
                Me.SetEnabled(True, Me.btnNew, Me.btnPrint)
                Me.SetEnabled(False, Me.btnSave, Me.btnUndo)
                Me.SetVisible(False, Me.btChonNV, Me.btRutChonNV)
            End If
        End If
    End Sub

    Private Sub DanhSachNghiHuuForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.InitToolbar(Me, Me.btnNew, Me.btRutChonNV, Me.btnSave)
        isLoad = False
        Me.m_Grid.Clear()
        LoadDonVi()
        isLoad = True
    End Sub

    Private Sub DanhSachNghiHuuForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' F8 and Delete work only while the delete button is enabled.
            If btRutChonNV.Enabled And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                btnXoa_Click(sender, e)
            End If
        Catch ex As Exception
            My.Application.Log.WriteException(ex)
        End Try
        If e.KeyCode = Keys.F12 And Me.btnSave.Enabled Then
            btnDongYTinhTrang_Click(Me.btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And Me.btnClose.Enabled Then
            btThoat_Click(Me.btnClose, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And Me.btRutChonNV.Enabled Then
            btnXoa_Click(Me.btRutChonNV, e)
        ElseIf e.KeyCode = Keys.F3 And Me.btnNew.Enabled Then
            btnThem_Click(Me.btnNew, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.TrangThai = 21 Or Me.TrangThai = 31 Then
                If Me.m_Grid.Editor Is Nothing Then
                    btnRefresh_Click(Me.btnUndo, e)
                End If
            Else
                btThoat_Click(Me.btnClose, e)
            End If
        End If
    End Sub

    Private Sub c1cbo_DonVi_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbxOrganization.SelectedValueChanged
        If isLoad Then
            If KiemTraDonVi() Then
                LoadBoPhan()
            Else
                gmsgBox("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Me.cbxOrganization.SelectedValue = Me.cbxOrganization.Tag
            End If
        End If
    End Sub

    Private Sub c1trBoPhan_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvwDepartment.AfterSelect
        c1gDanhSach_Load()
    End Sub
End Class
