' Shows employees' training history, filtered by a unit combo and a department tree, with a list
' of employees and a detail grid for the selected one. Loading runs as a chain: LoadDonVi, then
' LoadBoPhan, then c1gDanhSach_Load, then LoadChiTiet. The shared _isReturnData flag makes each
' loader exit at once while another is mid-run, and each loader sets it back to True just before
' calling the next. SetTrangThai switches the controls between browsing and editing.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhDaoTaoForm
    Inherits FormBase16
    Private m_ThongTinNhanSu As New ThongTinNhanSuClass
    Private m_BoPhan As New TELDARA.Dictionary.BoPhanClass
    ''' <summary>
    ''' Re-entry guard for the loading chain; while it is False, LoadBoPhan, c1gDanhSach_Load and
    ''' LoadChiTiet return without doing anything.
    ''' </summary>
    Private _isReturnData As Boolean
    Private dtQuaTrinhDaoTao As DataTable
    ''' <summary>
    ''' Returns True when the combo already holds the user's own unit or the permission is 64; e.g.
    ''' user unit 5 with combo value 5 gives True and leaves the combo unchanged.
    ''' </summary>
    Private Function KiemTraDonVi() As Boolean
        Dim idDonVi As Integer
        Dim quyen As Integer
        Dim daChon As Boolean
        Dim result As Boolean
        idDonVi = GetID_DVNguoiDung()
        quyen = GetQuyenNguoiDung()
        daChon = False
        result = False
        ' When the chosen unit is not the user's own and the permission is not 64, the combo is
        ' reset to the user's unit and the result is False.
        If idDonVi <> ctrDonVi.Value AndAlso quyen <> 64 Then
            If daChon Then
                result = True
            Else
                result = False
                ctrDonVi.Value = idDonVi
            End If
            If quyen = 64 Then
                result = True
            End If
        Else
            result = True
        End If
        Return result
    End Function
    Public Sub LoadDonVi()
        ' Held False while the combo is bound and positioned so the loaders stay idle; LoadBoPhan
        ' is then called once explicitly.
        _isReturnData = False
        ctrDonVi.SourceType = BitsComboBox.enmDataSourceType.GridData
        ctrDonVi.SignVisible(New String() {"drpBoPhan", "drpTextPhongBan"})
        ctrDonVi.DisplayMember = "TEN_DV"
        ctrDonVi.ValueMember = "ID_DV"
        ctrDonVi.DataSource = New DonViClass().LoadTable()
        If ctrDonVi.Items.Count > 0 Then
            ' A remembered unit is looked up first; if it is zero or not found, the first unit is
            ' selected.
            If m_ID_DV <> 0 Then
                ctrDonVi.SearchID = m_ID_DV
            End If
            If ctrDonVi.SelectedIndex = -1 Then
                ctrDonVi.SelectedIndex = 0
            End If
        End If
        _isReturnData = True
        LoadBoPhan()
    End Sub
    Public Sub LoadBoPhan()
        Dim dtSource As DataTable
        Dim treeNode As Object
        If Not _isReturnData Then Exit Sub
        _isReturnData = False
        ' Reset first, so with no unit selected the departments are loaded for unit 0.
        m_ID_DV = 0
        If ctrDonVi.SelectedIndex <> -1 Then
            m_ID_DV = CInt(ctrDonVi.Value)
        End If
        dtSource = m_BoPhan.LoadTableByDonVi(m_ID_DV)
        ctrBoPhan.Nodes.Clear()
        ' Builds the hierarchy by using ID_BP_ME as the parent key of each ID_BP row.
        ctrBoPhan.AddTreeNode(dtSource, "TEN_BP", "ID_BP", "ID_BP_ME")
        ' Reselects the remembered department after the rebuild, if it exists under the new unit.
        If m_ID_BP <> 0 Then
            treeNode = ctrBoPhan.SearchNode(m_ID_BP, ctrBoPhan.Nodes, Nothing)
            If treeNode IsNot Nothing Then
                ctrBoPhan.SelectTreeNode(CType(treeNode, TreeNode))
            End If
        End If
        ' Must be True before c1gDanhSach_Load, which would otherwise exit at its guard.
        _isReturnData = True
        ctrBoPhan.ExpandAll()
        c1gDanhSach_Load()
    End Sub
    Public Property ID_DV As Integer
        Get
            Return m_ID_DV
        End Get
        Set(value As Integer)
            m_ID_DV = value
        End Set
    End Property
    Public ReadOnly Property ID_BP As Integer
        Get
            ' Each read overwrites m_ID_BP with the tree's current selection, or 0 when nothing is
            ' selected, so LoadBoPhan reselects whatever the last read stored.
            m_ID_BP = 0
            If Me.ctrBoPhan.SelectedItems IsNot Nothing Then
                m_ID_BP = CInt(Me.ctrBoPhan.SelectedItems("ID_BP") Or 0)
            End If
            Return m_ID_BP
        End Get
    End Property
    Public Sub c1gDanhSach_Load()
        Dim dtSource As DataTable
        If Not _isReturnData Then Exit Sub
        _isReturnData = False
        dtSource = m_ThongTinNhanSu.GetDSQuaTrinhDaoTao(ID_DV, ID_BP)
        c1gDanhSach.Redraw = False
        c1gDanhSach.DataSource = dtSource
        SetFormInfo(c1gDanhSach, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllHeaders)
        c1gDanhSach.Redraw = True
        c1gDanhSach.SelectionMode = SelectionModeEnum.Default
        _isReturnData = True
        ' Restores the previously selected employee by searching ID_DT from the first non-fixed
        ' row.
        If m_ID_DT <> 0 Then
            c1gDanhSach.Select(c1gDanhSach.FindRow(m_ID_DT, c1gDanhSach.Rows.Fixed, c1gDanhSach.Cols("ID_DT").Index, False), c1gDanhSach.Cols.Fixed + 1)
        End If
        lblTongSo.Text = dtSource.Rows.Count.ToString()
        LoadChiTiet()
    End Sub
    Private Sub LoadChiTiet()
        If Not _isReturnData Then Exit Sub
        _isReturnData = False
        ' Stays zero unless the list has a current row and at least one data row.
        m_ID_DT = 0
        If c1gDanhSach.Row <> -1 AndAlso c1gDanhSach.Rows.Count - c1gDanhSach.Rows.Fixed > 0 Then
            m_ID_DT = CInt(c1gDanhSach(c1gDanhSach.Row, "ID_DT"))
            txtNoiDung.Text = CStr(c1gDanhSach(c1gDanhSach.RowSel, "HO_TEN"))
        Else
            txtNoiDung.Text = ""
        End If
        dtQuaTrinhDaoTao = Me.bit2QTrDaoTao.LoadID_DT(m_ID_DT) : moTraCuuTable = dtQuaTrinhDaoTao
        c1gChiTiet.DataSource = dtQuaTrinhDaoTao
        SetFormInfo(c1gChiTiet, Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllHeaders)
        ' Add and Edit get True only for a nonzero m_ID_DT, while Delete follows whether detail
        ' rows exist; e.g. an employee with no training records gives True for Add/Edit and False
        ' for Delete.
        If m_ID_DT = 0 Or IsNothing(m_ID_DT) Then
            LockUnlockFields(False, BtnAdd, BtnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            LockUnlockFields(True, BtnAdd, BtnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
        If dtQuaTrinhDaoTao.Rows.Count > 0 Then
            LockUnlockFields(True, BtnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            LockUnlockFields(False, BtnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
        _isReturnData = True
    End Sub
    Public Sub Clear()
        Dim num As Integer
        Dim num2 As Integer
        ' Starts at row 1, treating row 0 as the only header row, so a grid with just that row is
        ' left alone; hidden rows are shown again, and only their content is cleared.
        num2 = Me.c1gChiTiet.Rows.Count - 1
        For num = 1 To num2
            If Not Me.c1gChiTiet.Rows(num).Visible Then
                Me.c1gChiTiet.Rows(num).Visible = True
            End If
            Me.c1gChiTiet.Rows(num).Clear(ClearFlags.Content)
        Next
    End Sub
    Private Sub GanThongTinDaoTao(ByVal command As Integer, ByVal datarow As Integer)
        ' A new instance on each call means fields not set below keep their defaults rather than
        ' values from an earlier row.
        Me.bit2QTrDaoTao = New bit2QTrDaoTao
        With Me.bit2QTrDaoTao
            .ID_DT = datarow
            .ten_trg = CStr(c1gChiTiet(c1gChiTiet.Row, "ten_trg"))
            .kqua_qt = CStr(c1gChiTiet(c1gChiTiet.Row, "kqua_qt"))
        End With
    End Sub
    Private Sub SetTrangThai(ByVal trangThai As Integer)
        SetFormStatus(trangThai)
        ' In New or Accept mode, the tree and employee list are disabled so edits stay on the
        ' current employee, and the detail grid opens for editing with Save/Cancel replacing
        ' Add/Delete/Edit.
        If Me.TypeAction = FormActionType.New_Type Or Me.TypeAction = FormActionType.Accept_Type Then
            ctrBoPhan.Enabled = False
            c1gDanhSach.Enabled = False
            c1gChiTiet.AllowEditing = True
            c1gChiTiet.AllowAddNew = True
            c1gChiTiet.Focus()
            c1gChiTiet.Select(c1gChiTiet.Row, c1gChiTiet.Cols.Fixed + 2)
            ShowHideFields(False, BtnAdd, BtnDelete, BtnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            ShowHideFields(True, BtnSave, BtnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            ' In browse mode, navigation is enabled again, the detail grid becomes read-only and
            ' errThongBao messages are cleared.
            ctrBoPhan.Enabled = True
            c1gDanhSach.Enabled = True
            c1gChiTiet.AllowEditing = False
            c1gChiTiet.AllowAddNew = False
            errThongBao.Clear()
            ShowHideFields(True, BtnAdd, BtnDelete, BtnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            ShowHideFields(False, BtnSave, BtnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub
End Class
