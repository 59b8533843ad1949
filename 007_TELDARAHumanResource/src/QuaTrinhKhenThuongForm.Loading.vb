' Drives a cascading reward-history screen: the unit combo fills a department tree, the tree fills
' a staff grid, and the staff grid's current row fills a grid of reward records. Each load step
' clears m_Allow_Load_PhongTo_Event while it rebinds its control and sets it again before calling
' the next step, so change events raised during a rebind cannot start a nested reload. m_ID_DV,
' m_ID_BP and m_ID_DT carry the previous selection across reloads so each level can be reselected.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid

Partial Public Class QuaTrinhKhenThuongForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " Private Variables "

    Private m_ThongTinNhanSu As ThongTinNhanSuClass

#Region " Variables to save record "

#End Region

#Region " Variables for Dictionary Form "

    Private m_BoPhanClass As BoPhanClass

#End Region

    ''' <summary>
    ''' Re-entrancy guard shared by all load steps; while False, LoadBoPhan, c1gDanhSach_Load and
    ''' LoadQuaTrinhKhenThuong return at once.
    ''' </summary>
    Private m_Allow_Load_PhongTo_Event As Boolean

    Private dt_data As DataTable

#End Region

    ''' <summary>
    ''' True when the selected unit equals the default unit. For any other unit, the default unit id
    ''' is written to luDonVi.Tag, and True is returned only for user type 64. Example: default 3,
    ''' selected 5, type 1 gives False.
    ''' </summary>
    Private Function KiemTraDonVi() As Boolean
        Dim tmpID_DV As Int32
        Dim tmpLoai As Int32
        Dim tmpOK As Boolean
        Dim tmpResult As Boolean
        tmpID_DV = GetID_DonViMacDinh()
        tmpLoai = GetLoaiNguoiDung()
        tmpOK = False
        tmpResult = False
        If tmpID_DV <> Me.luDonVi.SelectedValue Then
            If tmpOK Then
                tmpResult = True
            Else
                tmpResult = False
                Me.luDonVi.Tag = tmpID_DV
            End If
            ' When another unit is selected, only user type 64 gets True.
            If tmpLoai = 64 Then
                tmpResult = True
            End If
        Else
            tmpResult = True
        End If
        Return tmpResult
    End Function

#Region " Load Functions "

    ''' <summary>
    ''' Binding is done with the guard off, so selection changes during binding do not trigger
    ''' LoadBoPhan. LoadBoPhan is then called once, explicitly.
    ''' </summary>
    Public Sub LoadDonVi()
        m_Allow_Load_PhongTo_Event = False
        Me.luDonVi.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        Me.luDonVi.DisplayColumns = New String() {"MA_DV", "TEN_DV"}
        Me.luDonVi.DisplayMember = "TEN_DV"
        Me.luDonVi.ValueMember = "ID_DV"
        Me.luDonVi.DataSource = New DonViClass().LoadTable()
        If Me.luDonVi.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                Me.luDonVi.SelectedValue = m_ID_DV
            End If
            ' Setting SelectedValue to an id not in the table leaves the index at -1, so the first
            ' unit is chosen instead.
            If Me.luDonVi.SelectedIndex = -1 Then
                Me.luDonVi.SelectedIndex = 0
            End If
        End If
        m_Allow_Load_PhongTo_Event = True
        LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim dtBoPhan As DataTable
        Dim tmpNode As Object
        If Not m_Allow_Load_PhongTo_Event Then Exit Sub
        m_Allow_Load_PhongTo_Event = False
        ' With no unit selected, departments are loaded for id 0.
        m_ID_DV = 0
        If Me.luDonVi.SelectedIndex <> -1 Then
            m_ID_DV = CInt(Me.luDonVi.SelectedValue)
        End If
        dtBoPhan = objBophan.LoadTableByDonVi(m_ID_DV)
        Me.tvBoPhan.Nodes.Clear()
        ' Builds the hierarchy from parent links in ID_BP_ME.
        Me.tvBoPhan.AddTreeNode(dtBoPhan, "TEN_BP", "ID_BP", "ID_BP_ME")
        ' Restores the previously chosen department only if it still exists under the new unit.
        If m_ID_BP <> 0 Then
            tmpNode = Me.tvBoPhan.SearchNode(m_ID_BP, Me.tvBoPhan.Nodes)
            If tmpNode IsNot Nothing Then
                Me.tvBoPhan.SelectedNode = tmpNode
            End If
        End If
        m_Allow_Load_PhongTo_Event = True
        Me.tvBoPhan.ExpandAll()
        c1gDanhSach_Load()
    End Sub

#End Region

    Public Property ID_DV As Int32
        Get
            Return m_ID_DV
        End Get
        Set(value As Int32)
            m_ID_DV = value
        End Set
    End Property

    ''' <summary>
    ''' Reading this property has a side effect: it recomputes m_ID_BP from the tree selection. It
    ''' yields 0 when no node is selected or the node's ID_BP is null.
    ''' </summary>
    Public ReadOnly Property ID_BP As Int32
        Get
            m_ID_BP = 0
            If Me.tvBoPhan.SelectedItem IsNot Nothing Then
                m_ID_BP = CInt(Nz(Me.tvBoPhan.SelectedItem("ID_BP"), 0))
            End If
            Return m_ID_BP
        End Get
    End Property

    Public Sub c1gDanhSach_Load()
        Dim dtDanhSach As DataTable
        If Not m_Allow_Load_PhongTo_Event Then Exit Sub
        m_Allow_Load_PhongTo_Event = False
        dtDanhSach = objThongTinNhanSu.GetDanhSachQuaTrinhKhenThuong(ID_DV, ID_BP)
        Me.c1gDanhSach.Redraw = False
        Me.c1gDanhSach.DataSource = dtDanhSach
        Me.c1gDanhSach.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        Me.c1gDanhSach.Redraw = True
        Me.c1gDanhSach.SelectionMode = SelectionModeEnum.Default
        m_Allow_Load_PhongTo_Event = True
        ' After rebinding, moves the cursor back to the staff member shown before by searching the
        ' NS_ID column below the fixed rows.
        If m_ID_DT <> 0 Then
            Me.c1gDanhSach.Select(Me.c1gDanhSach.FindRow(m_ID_DT, Me.c1gDanhSach.Rows.Fixed, Me.c1gDanhSach.Cols("NS_ID").Index, False), Me.c1gDanhSach.Cols.Fixed + 1)
        End If
        Me.lblCount.Text = dtDanhSach.Rows.Count.ToString()
        LoadQuaTrinhKhenThuong()
    End Sub

    ''' <summary>
    ''' Loads rewards for the staff member in the grid's current row.
    ''' </summary>
    Private Sub LoadQuaTrinhKhenThuong()
        If Not m_Allow_Load_PhongTo_Event Then Exit Sub
        m_Allow_Load_PhongTo_Event = False
        ' Stays 0 when the grid has only fixed rows, so an empty record list is loaded.
        m_ID_DT = 0
        If Me.c1gDanhSach.Row <> -1 AndAlso Me.c1gDanhSach.Rows.Count - Me.c1gDanhSach.Rows.Fixed > 0 Then
            m_ID_DT = CInt(Me.c1gDanhSach(Me.c1gDanhSach.Row, "NS_ID"))
            Me.lblNV.Text = CStr(Me.c1gDanhSach(Me.c1gDanhSach.RowSel, "HO_TEN"))
        Else
            Me.lblNV.Text = ""
        End If
        dt_data = Me.bit2QTrKhenThuong.LoadID_DT(m_ID_DT) : dtKhenThuong = dt_data
        Me.c1gList.DataSource = dt_data
        Me.c1gList.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        ' Add and Save need a staff member. Delete needs at least one loaded record.
        If m_ID_DT = 0 Or IsNothing(m_ID_DT) Then
            EnableControls(False, Me.btnAdd, Me.btnSave)
        Else
            EnableControls(True, Me.btnAdd, Me.btnSave)
        End If
        If dt_data.Rows.Count > 0 Then
            EnableControls(True, Me.btnDelete)
        Else
            EnableControls(False, Me.btnDelete)
        End If
        m_Allow_Load_PhongTo_Event = True
    End Sub

    ''' <summary>
    ''' Keeps the row count and starts at row 1, treating row 0 as the header. Hidden rows are made
    ''' visible and their content is wiped.
    ''' </summary>
    Public Sub Clear()
        For i As Integer = 1 To Me.c1gList.Rows.Count - 1
            If Not Me.c1gList.Rows(i).Visible Then
                Me.c1gList.Rows(i).Visible = True
            End If
            Me.c1gList.Rows(i).Clear(ClearFlags.Content)
        Next
    End Sub

#Region "Code GetData"

    ''' <summary>
    ''' Replaces bit2QTrKhenThuong with a fresh object filled from the current c1gList row.
    ''' DuongDanFile is set only when KT_FILE is non-blank, so otherwise it keeps the new object's
    ''' default.
    ''' </summary>
    Private Sub GetFieldValue(ByVal index As Int32, ByVal id_DT As Int32)
        Me.bit2QTrKhenThuong = New bit2QTrKhenThuong()
        With Me.bit2QTrKhenThuong
            .ID_DT = id_DT
            .ID = CLng(Me.c1gList(Me.c1gList.Row, "KT_ID"))
            If Not IsNothing(Me.c1gList(Me.c1gList.Row, "KT_FILE")) AndAlso Trim(CStr(Me.c1gList(Me.c1gList.Row, "KT_FILE"))) <> "" Then
                .DuongDanFile = CStr(Me.c1gList(Me.c1gList.Row, "KT_FILE"))
            End If
        End With
    End Sub

#End Region

End Class
