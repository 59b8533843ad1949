' Drives a recruitment list form as a cascade of loads. The unit combo is filled first, the chosen
' unit fills the department tree, and the selected tree node (or the "all" option) fills the grid.
' The isChuyenPB flag is shared by every loader. Each loader returns at once while the flag is
' False, clears it while it changes controls, and sets it True again before calling the next step.
' ThietLapQuyen switches between a selection layout (CheDo 21 or 31) and a browse layout, and
' KeyDown maps function keys to the same buttons.
Imports TELDARA.CoreLib

Partial Public Class DanhSachTuyenDungForm
    Inherits CoreLib.FormBase16

    ''' <summary>
    ''' Shared, so every instance of the form sees the same report type.
    ''' </summary>
    Public Shared Property Loai_BC As frmPrint_Options_QD_TB.LOAI_BAO_CAO

    ''' <summary>
    ''' Co cho phep tu 1 chuyen sang phong ban khac
    ''' </summary>
    Dim isChuyenPB As Boolean

    ''' <summary>
    ''' Holds an empty table with the same columns as the grid data, including the check column.
    ''' </summary>
    Dim dvDanhSachMau As DataView

    ''' <summary>
    ''' Returns True when the combo already shows the user's own unit, or when the permission level
    ''' is 64. Otherwise it puts the user's unit back into the combo and returns False. For example,
    ''' with user unit 5, combo value 7 and level 1, the result is False and the combo is reset to
    ''' 5.
    ''' </summary>
    Private Function KiemTraDonVi() As Boolean
        Dim idDonVi As Integer = LayID_DonViNguoiDung()
        Dim capQuyen As Integer = LayCapQuyenNguoiDung()
        Dim daChon As Boolean = False
        Dim ketQua As Boolean = False

        If idDonVi <> cboTimKiem.SelectedValue AndAlso capQuyen <> 64 Then
            If daChon Then
                ketQua = True
            Else
                ketQua = False
                cboTimKiem.SelectedValue = idDonVi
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
    ''' Fills the combo with units and keeps the current m_ID_DV selected when it is present. It
    ''' falls back to the first item, then loads the departments. The flag stays False while the
    ''' combo is being set, so loaders called during that time return without reloading.
    ''' </summary>
    Public Sub LoadDonVi()

        isChuyenPB = False

        cboTimKiem.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        cboTimKiem.ColumnNames = New String() {"MA_DV", "TEN_DV"}
        cboTimKiem.DisplayMember = "TEN_DV"
        cboTimKiem.ValueMember = "ID_DV"
        cboTimKiem.DataSource = getDataSource(New TELDARA.Dictionary.DonViClass())

        If cboTimKiem.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                cboTimKiem.SelectedValue = m_ID_DV
            End If

            If cboTimKiem.SelectedIndex = -1 Then
                cboTimKiem.SelectedIndex = 0
            End If
        End If

        isChuyenPB = True
        LoadBoPhan()

    End Sub

    ''' <summary>
    ''' Reads the unit from the combo, with 0 when nothing is selected. It rebuilds the department
    ''' tree from ID_BP and ID_BP_ME parent links, reselects m_ID_BP if that node is found, and then
    ''' loads the grid.
    ''' </summary>
    Public Sub LoadBoPhan()

        If Not isChuyenPB Then Return

        isChuyenPB = False

        If cboTimKiem.SelectedIndex = -1 Then
            m_ID_DV = 0
        Else
            m_ID_DV = CInt(cboTimKiem.SelectedValue)
        End If

        Dim DTBoPhan As DataTable = getDataSource(New TELDARA.Dictionary.BoPhanClass(), m_ID_DV)

        trvDanhMuc.Nodes.Clear()
        trvDanhMuc.AddTreeNode(DTBoPhan, "TEN_BP", "ID_BP", "ID_BP_ME")

        If m_ID_BP <> 0 Then
            Dim NodeCurrent As Object = trvDanhMuc.SearchNode(m_ID_BP, trvDanhMuc.Nodes, Nothing)
            If NodeCurrent IsNot Nothing Then
                trvDanhMuc.SelectedNode = NodeCurrent
            End If
        End If

        isChuyenPB = True
        trvDanhMuc.ExpandAll()

        c1gDanhSach_Load()

    End Sub

    ''' <summary>
    ''' Loads the grid either for the selected department or for all records. If neither radio is
    ''' checked, the previous view is kept.
    ''' </summary>
    Public Sub c1gDanhSach_Load()

        If Not isChuyenPB Then Return

        isChuyenPB = False

        If radNhom.Checked Then
            If trvDanhMuc.SelectedItem Is Nothing Then
                m_ID_BP = 0
            Else
                m_ID_BP = CInt(trvDanhMuc.SelectedItem(""))
            End If

            dvDanhSach = HRM_DSTrangThai.GetData(m_ID_BP).DefaultView
        ElseIf radTatCa.Checked Then
            dvDanhSach = HRM_DSTrangThai.GetData().DefaultView
        End If

        grdDanhSach.DataSource = dvDanhSach

        ' Adds an unnamed Boolean column, defaulting to False. It serves as the check column,
        ' which selection mode makes visible and editable.
        Dim colChon As New DataColumn("", GetType(Boolean))
        colChon.DefaultValue = False
        dvDanhSach.Table.Columns.Add(colChon)

        ' Copy followed by Clear leaves the same schema with zero rows.
        dvDanhSachMau = dvDanhSach.Table.Copy().DefaultView
        dvDanhSachMau.Table.Clear()

        grdDanhSach.Redraw = False
        grdDanhSach.DataSource = dvDanhSach
        grdDanhSach.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        grdDanhSach.Redraw = True

        grdDanhSach.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default

        setDataMapDefault()

        isChuyenPB = True

        ' Finds the row whose unnamed column matches m_ID_DT and selects it in the first column
        ' after the frozen ones.
        If m_ID_DT <> 0 Then
            grdDanhSach.Select(grdDanhSach.FindRow(m_ID_DT, grdDanhSach.Rows.Fixed, grdDanhSach.Cols("").Index, False), grdDanhSach.Cols.Frozen + 1)
        End If

        Try
            ' ToTable applies the view's filter, so the label counts the visible rows. Any failure
            ' is logged instead of being raised.
            Me.lblSoLuong.Text = dvDanhSach.ToTable().Rows.Count.ToString()
        Catch ex As Exception
            My.Application.Log.WriteException(ex)
        End Try

    End Sub

    Private Sub ThietLapQuyen(permision As Integer)

        PhanQuyen(permision)

        ' Permissions are applied even when the flag is False, but the layout is then left
        ' unchanged.
        If Not isChuyenPB Then Return

        ' Modes 21 and 31 turn the form into a picker. Unit and department filters are locked,
        ' rows can be checked and filtered, and Chon and Huy replace the view buttons.
        If Me.CheDo = 21 Or Me.CheDo = 31 Then

            Me.radTatCa.Enabled = False
            Me.radNhom.Enabled = False
            Me.cboTimKiem.Enabled = False
            Me.trvDanhMuc.Enabled = False

            grdDanhSach.Cols("").Visible = True
            grdDanhSach.AllowEditing = True
            grdDanhSach.AllowFiltering = True
            grdDanhSach.AllowDelete = False
            grdDanhSach.Refresh()

            SetControlsVisible(False, btnXemChiTiet, mnuXem, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(True, btnChon, btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsEnabled(True, mnuChonTatCa, btnChonTatCa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            Return
        End If

        Me.radTatCa.Enabled = True
        Me.radNhom.Enabled = True

        grdDanhSach.Cols("").Visible = False

        Me.trvDanhMuc.Enabled = True
        Me.cboTimKiem.Enabled = True

        grdDanhSach.AllowEditing = False
        grdDanhSach.AllowFiltering = False
        grdDanhSach.AllowDelete = False

        pnlChon.Hide()

        SetControlsVisible(True, btnXemChiTiet, mnuXem, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        SetControlsVisible(False, btnChon, btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        SetControlsEnabled(False, mnuChonTatCa, btnChonTatCa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

    End Sub

    Private Sub DanhSachTuyenDungForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        RegisterShortcuts(Me, btnXemChiTiet, btnChonTatCa, btnChon, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        isChuyenPB = False

        grdDanhSach.Clear()

        ' Checking radNhom before LoadDonVi makes the first grid load filter by department.
        radNhom.Checked = True

        LoadDonVi()

        isChuyenPB = True

    End Sub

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

        ' In picker mode, Escape cancels only when no cell editor is open, so the first press ends
        ' an edit without closing the picker.
        If e.KeyCode = Keys.Escape Then
            If Me.CheDo = 21 Or Me.CheDo = 31 Then
                If grdDanhSach.Editor Is Nothing Then
                    Huy_PhimTat(btnHuy, e)
                End If
            Else
                Dong_PhimTat(btnDong, e)
            End If
        End If

    End Sub

End Class
