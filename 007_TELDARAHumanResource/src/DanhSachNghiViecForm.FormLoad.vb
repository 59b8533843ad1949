' Drives a form that lists employees who have left, filtered by a unit combo and a department
' tree. Loading runs as a chain: form load fills the unit combo, which builds the department tree,
' which fills the grid. The shared flag m_XemDonVi is cleared during each step so that the
' SelectedValueChanged and AfterSelect events raised by setting selections in code do not start a
' second load. The run mode switches the form between browsing and editing (21 or 31), and it also
' decides how the keys and closing behave.
Imports TELDARA.Common
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.Dictionary
Imports TELDARA.LogManager

Partial Public Class DanhSachNghiViecForm
    Inherits FormBase16

    ''' <summary>
    ''' Ready flag: while False, the load routines, the unit-change handler and UpdateFormBehavior
    ''' return at once.
    ''' </summary>
    Dim m_XemDonVi As Boolean
    ''' <summary>
    ''' Grid rows for the current department, with an extra Boolean column IsMakePhieu.
    ''' </summary>
    Dim dataview_dsNhanVienNghiViec As DataView
    ''' <summary>
    ''' Empty table with the same columns as the grid table, made by copying its structure and
    ''' clearing the rows.
    ''' </summary>
    Dim dataview_Monitor As DataView

    ''' <summary>
    ''' Returns True when the combo already shows the user's own unit (g_ID_DonVi). Otherwise it
    ''' puts the combo back to that unit and returns True only for user type 64. Example: own unit
    ''' 3, combo at 5, type 10 gives a combo reset to 3 and a result of False.
    ''' </summary>
    Private Function KiemTraQuyenDonVi() As Boolean
        Dim idDonVi As Integer = g_ID_DonVi
        Dim loaiNguoiDung As Integer = g_LoaiNguoiDung
        Dim ketQua As Boolean = False
        If idDonVi <> Me.cboDonVi.SelectedValue Then
            ketQua = False
            Me.cboDonVi.SelectedValue = idDonVi
            If loaiNguoiDung = 64 Then
                ketQua = True
            End If
        Else
            ketQua = True
        End If
        Return ketQua
    End Function

#Region "--------------------- load cay don vi -----------------------"

    ''' <summary>
    ''' Sets up the unit combo from the global unit source, with the ID as value, the code as
    ''' display text and the name as a 150-wide extra column. It then selects a unit and moves on to
    ''' the department tree.
    ''' </summary>
    Public Sub LoadDonVi()
        m_XemDonVi = False
        With Me.cboDonVi
            .ReferDisplayMember = False
            .SQLStatement = New DonViClass
            .m_DoNotSetNullValue = True
            .DoNotLoadCboDataSource = True

            .ValueMember = DonViClass.codeDonVi.ID_DonVi
            .DisplayMember = DonViClass.codeDonVi.fld_maso
            .Dock = DockStyle.Fill
            .DataSourceType = BitsComboBox.enmDataSourceType.UseGlobal_pbs_Base_DonVi

            .AddTextColumn(DonViClass.codeDonVi.fld_Ten, 150)
        End With
        Me.cboDonVi.PopulateColumns()

        ' Tries to keep the unit in m_ID_DV. If that value is 0 or is not in the list,
        ' SelectedIndex stays -1 and the first unit is used.
        If Me.cboDonVi.Items.Count > 0 Then
            If Me.m_ID_DV <> 0 Then
                Me.cboDonVi.SelectedValue = Me.m_ID_DV
            End If
            If Me.cboDonVi.SelectedIndex = -1 Then
                Me.cboDonVi.SelectedIndex = 0
            End If
        End If

        m_XemDonVi = True
        LoadBoPhan()
    End Sub

    ''' <summary>
    ''' Rebuilds the department tree for the selected unit. A unit ID of 0 is passed when nothing is
    ''' selected.
    ''' </summary>
    Public Sub LoadBoPhan() ' cbo treeview
        If Not m_XemDonVi Then
            Exit Sub
        End If
        m_XemDonVi = False
        If Me.cboDonVi.SelectedIndex = -1 Then
            Me.m_ID_DV = 0
        Else
            Me.m_ID_DV = CInt(Me.cboDonVi.SelectedValue)
        End If
        Dim t As DataTable = DirectCast(New BoPhanClass, BoPhanClass).SelectAllBoPhan_CoNhanVien(Me.m_ID_DV)
        tvwDonVi.Nodes.Clear()
        ' Tree nodes are keyed by ID_BoPhan and nested under the parent in fld_FK_DonVi, with the
        ' department name as text.
        tvwDonVi.AddTreeNode(t, BoPhanClass.codeBoPhan_CoNhanVien.ID_BoPhan, BoPhanClass.codeBoPhan_CoNhanVien.fld_FK_DonVi,
                                  BoPhanClass.codeBoPhan_CoNhanVien.fld_TenBoPhan)
        If (m_ID_BP <> 0) Then
            ' Selects the previous department again if it still exists. The AfterSelect this
            ' raises is ignored because the flag is still False.
            Dim n As Object = Me.tvwDonVi.SearchNode(m_ID_BP, Me.tvwDonVi.Nodes)
            If n IsNot Nothing Then
                tvwDonVi.SelectedNode = CType(n, TreeNode)
            End If
        End If
        m_XemDonVi = True
        tvwDonVi.CollapseAll()
        ' Loads the grid exactly once, after the tree is complete.
        Me.c1gDanhSach_Load()
    End Sub
#End Region

#Region "---------------- list view -----------------"

    Public Sub c1gDanhSach_Load()
        If Not m_XemDonVi Then
            Exit Sub
        End If
        m_XemDonVi = False
        If Me.tvwDonVi.SelectedNode Is Nothing Then
            m_ID_BP = 0
        Else
            ' Department ID read from the selected node's Tag, using the column named by
            ' fld_FK_DonVi.
            m_ID_BP = CInt(Me.tvwDonVi.SelectedNode.Tag(BoPhanClass.codeBoPhan_CoNhanVien.fld_FK_DonVi))
        End If

        Me.dataview_dsNhanVienNghiViec = New DataView(HRM_DSNghiViec.SelectAllNghiViec_byIDBoPhan(m_ID_BP))
        ' Added after the query, so every row starts unchecked. UpdateFormBehavior shows this
        ' column only in edit modes.
        Dim colStt As New DataColumn("IsMakePhieu", GetType(Boolean))
        colStt.DefaultValue = False
        Me.dataview_dsNhanVienNghiViec.Table.Columns.Add(colStt)
        Me.dataview_Monitor = New DataView(Me.dataview_dsNhanVienNghiViec.Table.Copy())
        Me.dataview_Monitor.Table.Clear()
        Me.grdDanhSach.DataSource = Me.dataview_dsNhanVienNghiViec.Table
        Me.grdDanhSach.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells) : dvDanhSachNV = Me.dataview_dsNhanVienNghiViec : dvLyDoNghi = Me.dataview_Monitor : blnFillGrid = True
        m_XemDonVi = True

        Try
            ' ToTable copies the view's rows, so the count matches what the view exposes. A
            ' failure here is logged and not shown to the user.
            Me.lblCount.Text = Me.dataview_dsNhanVienNghiViec.ToTable().Rows.Count.ToString()
        Catch ex As Exception
            LogWriter.Instance.Logger.Error(ex)
        End Try
    End Sub

#End Region

#Region "----------------sự kiện form ------------------"

    Private Sub frmDanhSachHopDongSatHach_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Registers the add, delete and save buttons with the base form.
        Me.InitFormButtons(Me, Me.btnThem, Me.btnDelete, Me.btnSave)
        m_XemDonVi = False
        Me.grdDanhSach.SetDefaultStyle()
        Me.LoadDonVi()
        m_XemDonVi = True
    End Sub

    Private Sub DanhSachNghiViecForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F12 saves, F10 closes, Ctrl+F8 deletes and F3 adds, each only while its button is
        ' enabled. F4 adds a row only in mode 31.
        If e.KeyCode = Keys.F12 And Me.btnSave.Enabled Then
            btnLuu_Click(Me.btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And Me.btnCloseForm.Enabled Then
            btnThoat_Click(Me.btnCloseForm, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And Me.btnDelete.Enabled Then
            btnXoaDong_Click(Me.btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And Me.btnThem.Enabled Then
            btnThem_Click(Me.btnThem, e)
        ElseIf e.KeyCode = Keys.F4 AndAlso Me.btnThemDong.Enabled AndAlso Me.m_RunMode = 31 Then
            btnThemDong_Click(Me.btnThem, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' In an edit mode, Escape cancels only when no grid cell editor is open, so it first
            ' ends a cell edit. In other modes it closes the form.
            If Me.m_RunMode = 21 Or Me.m_RunMode = 31 Then
                If Me.grdDanhSach.Editor Is Nothing Then
                    btnHuy_Click(Me.btnHuy, e)
                End If
            Else
                btnThoat_Click(Me.btnCloseForm, e)
            End If
        End If
    End Sub

#End Region

#Region "------------ Form behavior Methods --------------"
    Private Sub UpdateFormBehavior(ByVal _run_mode As Integer)
        ' The mode is stored even when the form is not ready, so the key and closing handlers
        ' still see it.
        Me.m_RunMode = _run_mode
        If Not m_XemDonVi Then
            Exit Sub
        End If
        ' Edit modes lock unit and department selection so the grid cannot be reloaded under
        ' unsaved edits. They allow editing and adding but not deleting in the grid.
        If Me.m_RunMode = 21 Or Me.m_RunMode = 31 Then
            Me.cboDonVi.Enabled = False
            Me.tvwDonVi.Enabled = False
            Me.grdDanhSach.Cols("IsMakePhieu").Visible = True
            Me.grdDanhSach.AllowEditing = True
            Me.grdDanhSach.AllowAddNew = True
            Me.grdDanhSach.AllowDelete = False
            Me.grdDanhSach.Focus()
            Me.SetVisible(False, Me.btnThem)
            Me.SetVisible(True, Me.btnSave)
            Me.SetEnabled(True, Me.btnThemDong, Me.btnDelete, Me.btnHuy)
        Else
            Me.grdDanhSach.Cols("IsMakePhieu").Visible = False
            Me.tvwDonVi.Enabled = True
            Me.cboDonVi.Enabled = True
            Me.grdDanhSach.AllowEditing = False
            Me.grdDanhSach.AllowAddNew = False
            Me.grdDanhSach.AllowDelete = False
            Me.btnRefresh.Focus()
            Me.SetVisible(True, Me.btnThem)
            Me.SetVisible(False, Me.btnSave)
            Me.SetEnabled(False, Me.btnThemDong, Me.btnDelete, Me.btnHuy)
        End If
    End Sub

#End Region

#Region "--------- tree view bo phan ------------"

    Private Sub LboTreeView_AfterSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwDonVi.AfterSelect
        Me.c1gDanhSach_Load()
    End Sub

#End Region

    ''' <summary>
    ''' Ignored during code-driven loads. A rejected change shows a message and restores the value
    ''' kept in the combo's Tag.
    ''' </summary>
    Private Sub cbDonVi_AfterSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDonVi.SelectedValueChanged
        If Not m_XemDonVi Then
            Exit Sub
        End If
        If KiemTraQuyenDonVi() Then
            LoadBoPhan()
        Else
            MessageBoxEx.Show("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Me.cboDonVi.SelectedValue = Me.cboDonVi.Tag
        End If
    End Sub

    Private Sub ClosingForm(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing in an edit mode asks for confirmation with No as the default, and answering No
        ' keeps the form open.
        If Me.m_RunMode = 21 Or Me.m_RunMode = 31 Then
            If MessageBoxEx.Show(eDefaultMessage.AC6_XacNhanDongFormVoiKhongLuuDuLieu, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Expands the whole tree, which each reload leaves collapsed.
    ''' </summary>
    Private Sub miExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (tvwDonVi IsNot Nothing) Then
            tvwDonVi.ExpandAll()
        End If
    End Sub

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseForm.Click
        ' Goes through FormClosing, so the edit-mode confirmation still applies.
        Me.Close()
    End Sub

End Class
