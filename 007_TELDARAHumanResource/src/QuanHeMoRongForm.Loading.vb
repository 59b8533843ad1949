' Drives a form that lists records for the department picked from a unit combo box and a
' department tree. Form load formats the grid and calls LoadDonVi, which fills the units and calls
' LoadBoPhan, which fills the tree and calls c1gDanhSach_Load to fill the grid. The field
' m_boolLoadBoPhan guards all three: each loader sets it False while it binds controls and sets it
' back to True afterwards. A nested call that arrives while the flag is False returns without
' doing anything.
Imports TELDARA.Controls

Partial Public Class QuanHeMoRongForm
    Inherits TELDARA.CoreLib.FormBase16

    Dim m_boDonVi As New TELDARA.Dictionary.BoPhanClass
    ''' <summary>
    ''' While this is False, LoadBoPhan and c1gDanhSach_Load return at once and BuildListCeil
    ''' returns "".
    ''' </summary>
    Dim m_boolLoadBoPhan As Boolean
    ''' <summary>
    ''' One table, also given to m_dtQHMR, bsDanhSach and GridControl1, so an edit made through any
    ''' of them is seen by all.
    ''' </summary>
    Dim m_data As DataTable

    ''' <summary>
    ''' Returns True when the selected unit differs from the login unit, or when the access level is
    ''' 64. Otherwise it puts the login unit back into the combo box and returns False.
    ''' </summary>
    Private Function c1gCheck() As Boolean
        Dim l_ID_DV As Integer
        Dim l_Quyen As Integer
        Dim l_bool As Boolean
        Dim l_ok As Boolean
        l_ID_DV = LayIDDonViDangNhap()
        l_Quyen = LayQuyenTruyCap()
        l_bool = False
        l_ok = False
        If l_ID_DV = m_ctrlDonVi.SelectedValue Then
            If l_bool Then
                l_ok = True
            Else
                l_ok = False
                m_ctrlDonVi.SelectedValue = l_ID_DV
            End If
            If l_Quyen = 64 Then
                l_ok = True
            End If
        Else
            l_ok = True
        End If

        Return l_ok
    End Function

    ''' <summary>
    ''' Joins the ID column into a comma list; IDs 3, 5 and 8 give "3,5,8".
    ''' </summary>
    Private Function BuildListCeil(ByVal data As DataTable) As String
        Dim strLink As String
        Dim i As Integer
        strLink = ""
        If m_boolLoadBoPhan = True Then
            If data.Rows.Count > 0 Then
                For i = 0 To data.Rows.Count - 1
                    ' The last row gets no comma after it, so the list never ends in a comma.
                    If i <> data.Rows.Count - 1 Then
                        strLink = strLink & data.Rows(i).Item("ID") & ","
                    Else
                        strLink = strLink & data.Rows(i).Item("ID")
                    End If
                Next i
            End If
            Return strLink
        Else
            Return ""
        End If
    End Function

    Public Sub LoadDonVi()
        ' Blocks the department and grid loaders while the combo box is being bound.
        m_boolLoadBoPhan = False
        m_ctrlDonVi.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        m_ctrlDonVi.ColumnNames = New String() {"MA_DV", "TEN_DV"}
        m_ctrlDonVi.ValueMember = "ID_DV"
        m_ctrlDonVi.DisplayMember = "TEN_DON_VI"
        m_ctrlDonVi.DataSource = New TELDARA.Dictionary.DonViClass().LoadTable()

        If m_ctrlDonVi.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                m_ctrlDonVi.SelectedValue = m_ID_DV
            End If
            ' Index -1 means there was no saved unit or it was not found, so the first unit is
            ' chosen.
            If m_ctrlDonVi.SelectedIndex = -1 Then
                m_ctrlDonVi.SelectedIndex = 0
            End If
        End If
        m_boolLoadBoPhan = True

        LoadBoPhan()

    End Sub

    Public Sub LoadBoPhan()
        Dim l_dat As DataTable
        Dim l_obj As Object
        If m_boolLoadBoPhan = True Then
            m_boolLoadBoPhan = False
            ' Falls back to 0 when no unit is selected, and that 0 is passed to LoadTableByDonVi.
            m_ID_DV = 0
            If m_ctrlDonVi.SelectedIndex <> -1 Then
                m_ID_DV = CInt(m_ctrlDonVi.SelectedValue)
            End If
            l_dat = m_boDonVi.LoadTableByDonVi(m_ID_DV)
            tvBoPhan.Nodes.Clear()
            ' Builds the tree from the parent-ID column, so a department appears under its parent.
            tvBoPhan.AddTreeNode(l_dat, "ID_BO_PHAN_CHA", "ID_BO_PHAN", "TEN_BO_PHAN")

            ' Selects again the department that was open before the reload, if it is still in the
            ' tree.
            If m_ID_BP <> 0 Then
                l_obj = tvBoPhan.SearchNode(m_ID_BP, tvBoPhan.Nodes, Nothing)
                If l_obj IsNot Nothing Then
                    tvBoPhan.SelectedNode = CType(l_obj, TreeNode)
                End If
            End If
            ' The flag must be True again here, or c1gDanhSach_Load below would do nothing.
            m_boolLoadBoPhan = True
            tvBoPhan.ExpandAll()
            c1gDanhSach_Load()
        End If
    End Sub

    Public Sub c1gDanhSach_Load()
        Dim l_bit As TELDARA.HumanResource.bit2NhanSuQHMR
        If m_boolLoadBoPhan = True Then
            m_boolLoadBoPhan = False
            m_ID_BP = 0
            l_bit = New TELDARA.HumanResource.bit2NhanSuQHMR
            If tvBoPhan.SelectedRow IsNot Nothing Then
                ' With no tree row selected, the ID stays 0 and LoadQHMR(0) is called.
                m_ID_BP = CInt(tvBoPhan.SelectedRow("ID_BO_PHAN"))
            End If
            m_data = l_bit.LoadQHMR(m_ID_BP) : m_dtQHMR = m_data : bsDanhSach.DataSource = m_data
            GridControl1.DataSource = m_data

            GridControl1.AutoSizeColumns(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.Column)

            ' Selects the row whose ID equals m_ID_DT, in the first column after the fixed
            ' columns.
            If m_ID_DT <> 0 Then
                ' Tìm nhân sự đang xem khi sửa
                GridControl1.Select(GridControl1.FindRow(m_ID_DT, GridControl1.Rows.Fixed, GridControl1.Cols("ID").Index, False), GridControl1.Cols.Fixed + 1)
            End If
            m_boolLoadBoPhan = True

            ' Counts every row in the table, including any marked as deleted.
            lblTongNhanSu.Text = m_data.Rows.Count.ToString
        End If
    End Sub

    ''' <summary>
    ''' Thay đổi chế độ (Nhập/Xem)
    ''' </summary>
    Private Sub _ModeChanged(ByVal newMode As Integer)
        Me.CurrentMode = newMode

        ' Both sides of Or are evaluated; modes 21 and 31 lock the tree and the unit box and allow
        ' grid editing. Any other mode does the reverse.
        If Me.CurrentMode = 21 Or Me.CurrentMode = 31 Then
            tvBoPhan.Enabled = False
            m_ctrlDonVi.Enabled = False
            GridControl1.AllowEditing = True
            GridControl1.AllowAddNew = True
            GridControl1.Focus()
            _SetStateControl(False, btnNew, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            _SetStateControl(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            tvBoPhan.Enabled = True
            m_ctrlDonVi.Enabled = True
            GridControl1.AllowEditing = False
            GridControl1.AllowAddNew = False
            ErrorProvider1.Clear()
            _SetStateControl(True, btnNew, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            _SetStateControl(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Function CheckListDanhSach() As Boolean
        Dim a As Integer
        Dim tex As String
        Dim pc As Integer
        Dim listPhanCong As ArrayList
        Dim a1n As String

        listPhanCong = New ArrayList()
        For a = 0 To m_data.Rows.Count - 1
            ' Deleted rows are skipped because reading their fields throws an exception.
            If m_data.Rows(a).RowState <> DataRowState.Deleted Then
                tex = ""
                If IsDBNull(m_data.Rows(a).Item("ID")) Then
                    ' Records the 1-based row number and the ID caption; row index 1 gives "
                    ' (2,ID) " when no caption is set.
                    tex = " (" & CStr(a + 1) & "," & m_data.Columns("ID").Caption & ") "
                    listPhanCong.Add(tex)
                End If
            End If
        Next

        If listPhanCong.Count > 0 Then
            pc = 0
            a1n = ""
            For pc = 0 To listPhanCong.Count - 1
                ' Each entry is prefixed with a comma, so null IDs on rows 2 and 5 show as ",
                ' (2,ID) , (5,ID) ".
                a1n = a1n & "," & listPhanCong(pc).ToString
            Next
            TELDARA.CoreLib.BitsMessageBox.Show("Chưa nhập đủ dữ liệu:" & a1n, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
            Return False
        End If

        Return True
    End Function

    Private Sub QuanHeMoRongForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me._SetEventControl(Me, btnNew, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' Keeps the loaders quiet while the grid is formatted, before LoadDonVi runs the full load
        ' chain.
        m_boolLoadBoPhan = False
        GridControl1.FormatGrid()
        LoadDonVi()
        m_boolLoadBoPhan = True
    End Sub
End Class
