' Loads a contract-history screen as a cascade: the unit combo fills the department tree, the
' selected department fills the employee grid, and the selected employee fills the
' contract-history grid. Each loader checks the shared isDVSelected flag and clears it while it
' rebinds controls. It sets the flag again before calling the next loader, so a loader entered
' again during rebinding returns at once. The current unit, department and employee pass between
' steps in m_ID_DV, m_ID_BP and m_ID_DT, which restore the previous selection after each reload.
' SetDataObject copies the current history row into a new bit2QTrHDLD.
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports C1.Win.C1FlexGrid
Imports C1.Win.Ribbon
Partial Public Class QuaTrinhHopDongForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Supplies the employee list for a unit and department through GetListSearch.
    ''' </summary>
    Private bTS As New ThongTinNhanSuClass
    Private tBP As TELDARA.Dictionary.BoPhanClass
    ''' <summary>
    ''' Guard flag shared by all four loaders; while it is False, a loader exits without reloading.
    ''' </summary>
    Private isDVSelected As Boolean
    ''' <summary>
    ''' Contract history of the current employee; the same table is also bound to bsHopDong and the
    ''' history grid.
    ''' </summary>
    Private dtQuaTrinh As DataTable

    Private Function bCheckValid() As Boolean
        Dim ID_DV_User As Integer, iQuyen As Integer
        Dim isReadOnly As Boolean

        ID_DV_User = GetID_DVNguoiDung()
        iQuyen = GetQuyenNguoiDung()
        isReadOnly = False
        bCheckValid = False

        ' The result is True when the selected unit is the user's own unit, or when the user's
        ' rights value is 64. Otherwise it is False, and the user's unit is kept in Tag, from which
        ' the unit combo's handler selects it again.
        If ID_DV_User <> cmbID_DV.SelectedValue Then
            If isReadOnly Then
                bCheckValid = True
            Else
                bCheckValid = False
                cmbID_DV.Tag = ID_DV_User
            End If
            ' Rights 64 overrides the earlier False, but Tag still holds the user's unit from the
            ' line above.
            If iQuyen = 64 Then
                bCheckValid = True
            End If
        Else
            bCheckValid = True
        End If

        Return bCheckValid
    End Function
    Public Sub setDataMapDefault()
        Dim tbl As DataTable, dgrdFlc As DataTable
        Dim s() As String, fgrid As C1.Win.C1FlexGrid.CellStyle, dgrd As C1.Win.C1FlexGrid.CellStyle, s1() As String

        ' Each map translates a stored code column into lookup columns; with display index 0 the
        ' first listed column is shown, so MA_LOAIHD cells show TEN_LOAIHD.
        tbl = New bit1LoaiHopDongNhanSu().LoadTable()

        s = New String() {"TEN_LOAIHD", "NVD_SOTHANG", "MA_LOAIHD"}
        fgrid = c1gQTHDLD.Styles.Add("LoaiHD")
        fgrid.DataMap = New MultiColumnDictionary(tbl, "MA_LOAIHD", s, 0)
        c1gQTHDLD.Cols("MA_LOAIHD").Style = fgrid

        dgrdFlc = Db.LoadTable("SELECT * FROM NS_NHOMNGHANH", False)
        s1 = New String() {"MA_QUOC_GIA", "TEN_QUOC_GIA"}
        dgrd = c1gQTHDLD.Styles.Add("NhomNganh")
        dgrd.DataMap = New MultiColumnDictionary(dgrdFlc, "MA_NHOM_NGANH", s1, 0)
        c1gQTHDLD.Cols("MA_NHOM_NGANH").Style = dgrd

    End Sub
    Public Sub LoadDonVi()
        ' Cleared so that LoadBoPhan exits at once if it is reached from the combo while the combo
        ' is being filled.
        isDVSelected = False
        Me.cmbID_DV.FillDataSource(TELDARA.Controls.BitsComboBox.enmDataSourceType.DonVi)
        cmbID_DV.SetColumnsVisible(New String() {"MA_DONVI", "TEN_DONVI"})
        cmbID_DV.ValueMember = "ID_DV"
        cmbID_DV.DisplayMember = "TEN_DV"
        cmbID_DV.Text = New TELDARA.Dictionary.DonViClass().TEN_DV
        If cmbID_DV.Items.Count > 0 Then
            ' Restores the previous unit if one was set; if that value is not in the list,
            ' SelectedIndex stays -1 and the first unit is taken.
            If m_ID_DV <> 0 Then
                cmbID_DV.SelectedValue = m_ID_DV
            End If
            If cmbID_DV.SelectedIndex = -1 Then
                cmbID_DV.SelectedIndex = 0
            End If
        End If
        isDVSelected = True
        LoadBoPhan()
    End Sub
    Public Sub LoadBoPhan()
        Dim tbl As DataTable
        Dim node As Object

        If Not isDVSelected Then Exit Sub
        isDVSelected = False
        ' With no unit selected, m_ID_DV becomes 0 and the tree is built for unit 0.
        m_ID_DV = 0
        If cmbID_DV.SelectedIndex <> -1 Then
            m_ID_DV = CInt(cmbID_DV.SelectedValue)
        End If
        tbl = m_BoPhan.LoadTableByDonVi(m_ID_DV)
        trvBP.Nodes.Clear()
        trvBP.AddTreeNode(tbl, "TEN_BP", "ID_BP", "ID_BP_ME")
        ' Reselects the department remembered from the last ID_BP read, if it still exists in the
        ' new tree.
        If m_ID_BP <> 0 Then
            node = trvBP.SearchNode(m_ID_BP, trvBP.Nodes, Nothing)
            If node IsNot Nothing Then
                trvBP.SelectedNode = CType(node, TreeNode)
            End If
        End If
        isDVSelected = True
        trvBP.ExpandAll()
        c1gDanhSach_Load()
    End Sub
    Public Property ID_DV() As Integer
        Get
            ID_DV = m_ID_DV
        End Get
        Set(ByVal value As Integer)
            m_ID_DV = value
        End Set
    End Property
    Public ReadOnly Property ID_BP() As Integer
        Get
            ' Each read refreshes m_ID_BP from the tree, giving 0 when no node is selected or its
            ' ID_BP is null.
            m_ID_BP = 0
            If trvBP.SelectedData IsNot Nothing Then
                m_ID_BP = CInt(NVL(trvBP.SelectedData("ID_BP"), 0))
            End If
            ID_BP = m_ID_BP
        End Get
    End Property
    Public Sub c1gDanhSach_Load()
        Dim tb As DataTable

        If Not isDVSelected Then Exit Sub
        isDVSelected = False

        ' Reading ID_BP here also updates m_ID_BP.
        tb = bTS.GetListSearch(ID_DV, ID_BP)

        c1gDanhSach.Redraw = False
        c1gDanhSach.DataSource = tb
        c1gDanhSach.AutoSizeGrid(Nothing, AutoSizeModeEnum.All)
        c1gDanhSach.Redraw = True

        c1gDanhSach.SelectionMode = SelectionModeEnum.Default

        isDVSelected = True
        ' Moves the cursor back to the employee shown before the reload, found by ID_DT among the
        ' rows below the fixed ones.
        If m_ID_DT <> 0 Then
            c1gDanhSach.Select(c1gDanhSach.FindRow(m_ID_DT, c1gDanhSach.Rows.Fixed, c1gDanhSach.Cols("ID_DT").Index, False), c1gDanhSach.Cols.Fixed + 1)
        End If
        lblCount.Text = tb.Rows.Count.ToString()

        LoadQuaTrinhHopDong()
    End Sub

    Private Sub LoadQuaTrinhHopDong()
        If Not isDVSelected Then Exit Sub
        isDVSelected = False

        m_ID_DT = 0
        ' Needs a current row and at least one data row; with 1 fixed row and Rows.Count 1, the
        ' employee id stays 0 and the history loads for 0.
        If c1gDanhSach.Row <> -1 AndAlso c1gDanhSach.Rows.Count - c1gDanhSach.Rows.Fixed > 0 Then
            m_ID_DT = CInt(c1gDanhSach(c1gDanhSach.Row, "ID_DT"))
            lblNV.Text = CStr(c1gDanhSach(c1gDanhSach.RowSel, "HO_TEN"))
        Else
            lblNV.Text = ""
        End If

        ' dtHopDong and bsHopDong refer to the same table, so edits through either show in the
        ' history grid.
        dtQuaTrinh = bit2QTrHDLD.LoadID_DT(m_ID_DT) : dtHopDong = dtQuaTrinh : bsHopDong.DataSource = dtQuaTrinh
        c1gQTHDLD.DataSource = dtQuaTrinh
        If c1gQTHDLD.DataSource IsNot Nothing Then
            c1gQTHDLD.AutoSizeGrid(Nothing, AutoSizeModeEnum.All)
        Else
            InitGrid(c1gQTHDLD, "")
        End If
        c1gQTHDLD.SelectionMode = SelectionModeEnum.Default

        ' Runs after binding because it looks up the MA_LOAIHD and MA_NHOM_NGANH columns by name
        ' in the freshly bound grid.
        setDataMapDefault()

        ' Adding needs a selected employee; deleting needs at least one history row.
        If m_ID_DT = 0 Or IsNothing(m_ID_DT) Then
            SetEnableControl(False, btnAdd, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            SetEnableControl(True, btnAdd, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If

        If dtQuaTrinh.Rows.Count > 0 Then
            SetEnableControl(True, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            SetEnableControl(False, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If

        isDVSelected = True
        SetAction(faction)
    End Sub

    Private Sub SetDataObject(ByVal ID_HD As Integer, ByVal ID_NS As Integer)
        ' A new object is built on each call from the history grid's current row; ID_NS goes into
        ' ID_DT.
        bit2QTrHDLD = New bit2QTrHDLD()
        With bit2QTrHDLD
            .ID_DT = ID_NS
            .SO_HDLD = c1gQTHDLD(c1gQTHDLD.Row, "SO_HD").ToString()
            ' The end date is set only when the cell is non-null and not blank; otherwise
            ' NGAY_KTHD keeps the new object's default.
            If Not IsNothing(c1gQTHDLD(c1gQTHDLD.Row, "DEN_NGAY")) AndAlso Trim(CStr(c1gQTHDLD(c1gQTHDLD.Row, "DEN_NGAY"))) <> "" Then
                .NGAY_KTHD = CDate(c1gQTHDLD(c1gQTHDLD.Row, "DEN_NGAY").ToString())
            End If
            .GHI_CHU = c1gQTHDLD(c1gQTHDLD.Row, "GHI_CHU").ToString()
            .NGUOI_KY_HDLD = c1gQTHDLD(c1gQTHDLD.Row, "NGUOI_KY").ToString()
        End With
    End Sub
End Class
