Imports TELDARA.CoreLib

Partial Public Class DanhSachTuyenDungForm
    Inherits CoreLib.FormBase16

    Public Shared Property Loai_BC As frmPrint_Options_QD_TB.LOAI_BAO_CAO

    ''' <summary>
    ''' Co cho phep tu 1 chuyen sang phong ban khac
    ''' </summary>
    Dim isChuyenPB As Boolean

    Dim dvDanhSachMau As DataView

    ''' <summary>
    ''' Returns true when the chosen unit is the user's own unit or the user's rights level is
    ''' 64. Otherwise the combo is set back to the user's unit.
    ''' </summary>
    Private Function KiemTraDonVi() As Boolean
        Dim idDonVi As Integer = LayID_DonViNguoiDung()
        Dim capQuyen As Integer = LayCapQuyenNguoiDung()
        Dim daChon As Boolean = False
        Dim ketQua As Boolean = False

        If idDonVi <> cboDonVi.SelectedValue Then
            If daChon Then
                ketQua = True
            Else
                ketQua = False
                cboDonVi.SelectedValue = idDonVi
            End If

            If capQuyen = 64 Then
                ketQua = True
            End If
        Else
            ketQua = True
        End If

        Return ketQua
    End Function

    Public Sub setDataMapDefault()

    End Sub

    ''' <summary>
    ''' isChuyenPB stays false while the combo is filled, so change handlers do not reload. It
    ''' is set back to true before LoadBoPhan, which returns at once while it is false.
    ''' </summary>
    Public Sub LoadDonVi()

        isChuyenPB = False

        cboDonVi.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        cboDonVi.ColumnNames = New String() {"", ""}
        cboDonVi.DisplayMember = ""
        cboDonVi.ValueMember = ""
        cboDonVi.DataSource = getDataSource(New TELDARA.Dictionary.DonViClass())

        If cboDonVi.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                cboDonVi.SelectedValue = m_ID_DV
            End If

            ' If m_ID_DV is zero or not in the list, nothing is selected, so the first unit is
            ' used.
            If cboDonVi.SelectedIndex = -1 Then
                cboDonVi.SelectedIndex = 0
            End If
        End If

        isChuyenPB = True
        LoadBoPhan()

    End Sub

    ''' <summary>
    ''' Rebuilds the department tree for the current unit and then reloads the grid. The guard
    ''' stops the tree's selection events from running the load again partway through.
    ''' </summary>
    Public Sub LoadBoPhan()

        If Not isChuyenPB Then Return

        isChuyenPB = False

        If cboDonVi.SelectedIndex = -1 Then
            m_ID_DV = 0
        Else
            m_ID_DV = CInt(cboDonVi.SelectedValue)
        End If

        Dim DTBoPhan As DataTable = getDataSource(New TELDARA.Dictionary.BoPhanClass(), m_ID_DV)

        tvBoPhan.Nodes.Clear()
        tvBoPhan.AddTreeNode(DTBoPhan, "", "", "", Nothing)

        ' Keeps the earlier department selected only if it exists in the new unit's tree.
        If m_ID_BP <> 0 Then
            Dim NodeCurrent As Object = tvBoPhan.SearchNode(m_ID_BP, tvBoPhan.Nodes, Nothing)
            If NodeCurrent IsNot Nothing Then
                tvBoPhan.SelectedNode = NodeCurrent
            End If
        End If

        isChuyenPB = True
        tvBoPhan.ExpandAll()

        c1gDanhSach_Load()

    End Sub

    Public Sub c1gDanhSach_Load()

        If Not isChuyenPB Then Return

        isChuyenPB = False

        If rdoTheoBoPhan.Checked Then
            If tvBoPhan.SelectedItem Is Nothing Then
                m_ID_BP = 0
            Else
                m_ID_BP = CInt(tvBoPhan.SelectedItem(""))
            End If

            dvDanhSach = HRM_DSTrangThai.GetData(m_ID_BP).DefaultView
        ElseIf rdoTatCa.Checked Then
            dvDanhSach = HRM_DSTrangThai.GetData().DefaultView
        End If

        c1gDanhSach.DataSource = dvDanhSach

        ' The tick column is added before the copy, so the empty template below also has it.
        Dim colChon As New DataColumn("", GetType(Boolean))
        colChon.DefaultValue = False
        dvDanhSach.Table.Columns.Add(colChon)

        ' Copy then Clear leaves dvDanhSachMau with the full column layout and no rows.
        dvDanhSachMau = dvDanhSach.Table.Copy().DefaultView
        dvDanhSachMau.Table.Clear()

        ' Redraw is turned off so the grid paints once, after autosizing.
        c1gDanhSach.Redraw = False
        c1gDanhSach.DataSource = dvDanhSach
        c1gDanhSach.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        c1gDanhSach.Redraw = True

        c1gDanhSach.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default

        setDataMapDefault()

        ' The flag is restored before the row is selected, so handlers gated on it are no
        ' longer blocked.
        isChuyenPB = True

        If m_ID_DT <> 0 Then
            c1gDanhSach.Select(c1gDanhSach.FindRow(m_ID_DT, c1gDanhSach.Rows.Fixed, c1gDanhSach.Cols("").Index, False), c1gDanhSach.Cols.Frozen + 1)
        End If

        Try
            ' ToTable applies the view's filter, so the count is the rows shown, not all rows.
            ' On failure the error is logged and the label keeps its old text.
            Me.lblCount.Text = dvDanhSach.ToTable().Rows.Count.ToString()
        Catch ex As Exception
            My.Application.Log.WriteException(ex)
        End Try

    End Sub

    Private Sub ThietLapQuyen(permision As Integer)

        PhanQuyen(permision)

        ' Rights are applied first. The mode-specific layout is skipped while a load is in
        ' progress.
        If Not isChuyenPB Then Return

        ' Modes 21 and 31 are selection modes. The filters are locked, and the tick column is
        ' shown and editable.
        If Me.CheDo = 21 Or Me.CheDo = 31 Then

            Me.rdoTatCa.Enabled = False
            Me.rdoTheoBoPhan.Enabled = False
            Me.cboDonVi.Enabled = False
            Me.tvBoPhan.Enabled = False

            c1gDanhSach.Cols("").Visible = True
            c1gDanhSach.AllowEditing = True
            c1gDanhSach.AllowFiltering = True
            c1gDanhSach.AllowDelete = False
            c1gDanhSach.Refresh()

            SetControlsVisible(False, btnXemChiTiet, mnuXem, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(True, btnChon, btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsEnabled(True, mnuChonTatCa, btnChonTatCa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            Return
        End If

        Me.rdoTatCa.Enabled = True
        Me.rdoTheoBoPhan.Enabled = True

        c1gDanhSach.Cols("").Visible = False

        Me.tvBoPhan.Enabled = True
        Me.cboDonVi.Enabled = True

        c1gDanhSach.AllowEditing = False
        c1gDanhSach.AllowFiltering = False
        c1gDanhSach.AllowDelete = False

        pnlChon.Hide()

        SetControlsVisible(True, btnXemChiTiet, mnuXem, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        SetControlsVisible(False, btnChon, btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        SetControlsEnabled(False, mnuChonTatCa, btnChonTatCa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

    End Sub

    Private Sub DanhSachTuyenDungForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        RegisterShortcuts(Me, btnXemChiTiet, btnChonTatCa, btnChon, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        isChuyenPB = False

        c1gDanhSach.Clear()

        rdoTheoBoPhan.Checked = True

        LoadDonVi()

        isChuyenPB = True

    End Sub

    ''' <summary>
    ''' The checks run in order and the first match wins. Each key acts only while its button is
    ''' enabled.
    ''' </summary>
    Private Sub DanhSachTuyenDungForm_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F12 And btnChon.Enabled Then
            Chon_PhimTat(btnChon, e)
            Return
        End If

        If e.KeyCode = Keys.F10 And btnDong.Enabled Then
            Dong_PhimTat(btnDong, e)
            Return
        End If

        If e.Control And e.KeyCode = Keys.F8 And btnChonTatCa.Enabled Then
            ChonTatCa_PhimTat(btnChonTatCa, e)
            Return
        End If

        If e.KeyCode = Keys.F3 And btnXemChiTiet.Enabled Then
            Xem_PhimTat(btnXemChiTiet, e)
            Return
        End If

        If e.KeyCode = Keys.Escape Then
            If Me.CheDo = 21 Or Me.CheDo = 31 Then
                ' While a cell is being edited, Escape only leaves the editor and does not
                ' cancel the form.
                If c1gDanhSach.Editor Is Nothing Then
                    Huy_PhimTat(btnHuy, e)
                End If
            Else
                Dong_PhimTat(btnDong, e)
            End If
        End If

    End Sub

End Class
