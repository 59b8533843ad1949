' Drives a three-level picker for a relationship form: a unit combo fills a department tree, the
' tree filters an employee grid, and the chosen employee's relationship rows fill grdNguoiThayThe.
' Loading runs as a chain: LoadDonVi calls LoadBoPhan, which calls c1gDanhSach_Load, which calls
' GhiGiaTri. Each link keeps its selection in m_ID_DV, m_ID_BP or m_ID_DT so it can be restored
' after a reload. The shared bLoadInitOK flag lets only one link run at a time.
Partial Public Class QuanHeMoRong2Form
    Inherits TELDARA.CoreLib.FormBase16

#Region "1. Khai báo biến"

    '1. Khai báo các biến dùng chung
    Private oNhanSuData As ThongTinNhanSuClass

    Private oBoPhanClass As TELDARA.Dictionary.BoPhanClass
    ''' <summary>
    ''' Reentrancy guard. LoadBoPhan, c1gDanhSach_Load and GhiGiaTri do nothing while it is False.
    ''' Each sets it False on entry and back to True before calling the next link, so calls raised
    ''' by grid or combo changes during a load are skipped.
    ''' </summary>
    Private bLoadInitOK As Boolean

    ''' <summary>
    ''' Relationship rows for the current employee, bound to grdNguoiThayThe. GhiGiaTri checks its
    ''' row count to decide how pnlSubThongTinNhanSu is set up.
    ''' </summary>
    Private dtQuanHe As DataTable

#End Region

#Region "functions"

    ''' <summary>
    ''' Returns True when the selected unit is the user's own unit or the user's permission value is
    ''' 64. Otherwise it resets the combo to the user's unit and returns False.
    ''' </summary>
    Private Function KiemTraDonVi() As Boolean
        Dim iID_DV As Integer = GetID_DVNguoiDung()
        Dim iQuyen As Integer = GetQuyenNguoiDung()
        Dim bThayDoi As Boolean = False
        Dim bKetQua As Boolean = False

        ' Example: user unit 5, combo showing 7, permission 32; the combo is set back to 5 and
        ' False is returned.
        If iID_DV <> DonVi1.GetValue AndAlso iQuyen <> 64 Then
            If bThayDoi Then
                bKetQua = True
            Else
                bKetQua = False
                DonVi1.SelectedValue = iID_DV
            End If
            If iQuyen = 64 Then
                bKetQua = True
            End If
        Else
            bKetQua = True
        End If
        Return bKetQua
    End Function

    Public Sub setDataMapDefault()

    End Sub

    Public Sub LoadDonVi()

        ' Cleared so that any reaction to the combo rebinding below does not start LoadBoPhan
        ' early.
        bLoadInitOK = False
        DonVi1.DataSourceType = TELDARA.Controls.BitsComboBox.enmDataSourceType.SQL
        DonVi1.SetFilter(New String() {"PhanTheoDV", "TruongDonVi"})
        DonVi1.SetDefaultText("chọn")
        DonVi1.DisplayMember = "TenDonVi"
        DonVi1.SetDataSource((New TELDARA.Dictionary.DonViClass()).GetAll())
        If DonVi1.Items.Count > 0 Then
            ' Restores the saved unit. If nothing matches, SelectedIndex stays -1 and the first
            ' item is used instead.
            If Me.m_ID_DV <> 0 Then
                DonVi1.SelectID(Me.m_ID_DV)
            End If
            If DonVi1.SelectedIndex = -1 Then
                DonVi1.SelectedIndex = 0
            End If
        End If
        bLoadInitOK = True

        LoadBoPhan()
    End Sub
    Public Sub LoadBoPhan()
        If bLoadInitOK Then
            bLoadInitOK = False

            ' Reset first, so an empty combo selection makes the department query use unit 0.
            m_ID_DV = 0
            If DonVi1.SelectedIndex <> -1 Then
                m_ID_DV = CInt(DonVi1.GetValue)
            End If

            Dim dtCapNhatSuaDuLieu As DataTable = oBoPhanClass.GetByDonVi(m_ID_DV)

            ucTreeView.Nodes.Clear()
            ' Builds the tree from the flat table, with "0" as the root parent key, "ID" as the
            ' node key and "TenBoPhan" as the node text.
            ucTreeView.AddTreeNode(dtCapNhatSuaDuLieu, "0", "ID", "TenBoPhan")

            ' Reselects the department kept from the last load, if it is still in the tree.
            If m_ID_BP <> 0 Then
                Dim oNode As Object = ucTreeView.SearchNode(m_ID_BP, ucTreeView.Nodes)
                If oNode IsNot Nothing Then
                    ucTreeView.SelectedNode = oNode
                End If
            End If

            ' Must be True again before c1gDanhSach_Load, which otherwise returns at once.
            bLoadInitOK = True
            ucTreeView.ExpandAll()
            c1gDanhSach_Load()
        End If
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
            ' The getter rewrites m_ID_BP from the selected node each time it is read. It gives 0
            ' when no node is selected or the node's tag has no ID.
            m_ID_BP = 0
            If ucTreeView.SelectedNode IsNot Nothing Then
                m_ID_BP = CInt(If(ucTreeView.SelectedNode.Tag("ID"), 0))
            End If
            Return m_ID_BP
        End Get
    End Property

    Public Sub c1gDanhSach_Load()
        If bLoadInitOK Then
            bLoadInitOK = False
            '------------- CHUẨN BỊ DỮ LIỆU -------------
            Dim dt As DataTable = oNhanSuData.GetByDonViBoPhan(Me.ID_DV, Me.ID_BP)

            ' Sorting is turned off while the grid is rebound and turned back on afterwards.
            dgjDanhSach.MultiColumnSort = False
            ' cập nhật danh sách dữ liệu
            dgjDanhSach.DataSource = dt
            dgjDanhSach.SetData(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.dgcWidth)
            dgjDanhSach.MultiColumnSort = True
            dgjDanhSach.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
            bLoadInitOK = True
            ' Reselects the previously chosen employee by searching the ID_DT column from the
            ' first data row.
            If Me.m_ID_DT <> 0 Then
                '--- CẬP NHẬT GIÁ TRỊ ĐANG LƯU --
                dgjDanhSach.Select(dgjDanhSach.FindRow(Me.m_ID_DT, dgjDanhSach.Rows.Fixed, dgjDanhSach.Cols("ID_DT").Index, False), dgjDanhSach.Cols.Fixed + 1)
            End If
            GhiGiaTri()
        End If
    End Sub

    Private Sub GhiGiaTri()
        If bLoadInitOK Then
            bLoadInitOK = False
            ' Reset so an empty grid, or one with no current row, loads relationships for employee
            ' 0.
            m_ID_DT = 0
            Try
                If dgjDanhSach.Row <> -1 AndAlso dgjDanhSach.Rows.Count - dgjDanhSach.Rows.Fixed > 0 Then
                    m_ID_DT = CInt(dgjDanhSach(dgjDanhSach.Row, "ID_DT"))
                    txtNhanSu.Text = CStr(dgjDanhSach(dgjDanhSach.Row, "HoTen"))
                Else
                    txtNhanSu.Text = ""
                End If

                dtQuanHe = Me.bit2NhanSuQHMR.LoadID_DT(m_ID_DT)
                grdNguoiThayThe.DataSource = dtQuanHe
                grdNguoiThayThe.SetData(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.dgcWidth)
                setDataMapDefault()

                ' The relationship entry controls get True only when an employee is selected.
                If Not (Me.m_ID_DT = 0 Or IsNothing(Me.m_ID_DT)) Then
                    Me.PerformGetInputData(True, chkThemNguoiThayThe, cGanNguoiThayThe, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Else
                    Me.PerformGetInputData(False, chkThemNguoiThayThe, cGanNguoiThayThe, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If

                ' The employee panel gets True only when the employee already has relationship
                ' rows.
                If dtQuanHe.Rows.Count > 0 Then
                    Me.PerformGetInputData(True, pnlSubThongTinNhanSu, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Else
                    Me.PerformGetInputData(False, pnlSubThongTinNhanSu, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If
                bLoadInitOK = True
            Catch ex As Exception
                My.Application.Log.WriteException(ex)
                ' Restores the flag after a logged failure, so later loads are not blocked for
                ' good.
                bLoadInitOK = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the current grdNguoiThayThe row into the form's bit2NhanSuQHMR object, with ID_DT
    ''' taken from the caller.
    ''' </summary>
    Private Sub GanGiaTriQuanHe(ByVal iCot As Integer, ByVal iID_DT As Integer)
        Dim oQuanHe As bit2NhanSuQHMR_Class = Me.bit2NhanSuQHMR
        oQuanHe.ID_DT = iID_DT

        ' Cells that are null or blank are not assigned, so the object keeps whatever value that
        ' field held before.
        If Not IsNothing(grdNguoiThayThe(grdNguoiThayThe.Row, "ID_QuanHe")) AndAlso Trim(CStr(grdNguoiThayThe(grdNguoiThayThe.Row, "ID_QuanHe"))) <> "" Then
            oQuanHe.ID_QuanHe = CInt(grdNguoiThayThe(grdNguoiThayThe.Row, "ID_QuanHe"))
        End If
        If Not IsNothing(grdNguoiThayThe(grdNguoiThayThe.Row, "ID_NhanSu")) AndAlso Trim(CStr(grdNguoiThayThe(grdNguoiThayThe.Row, "ID_NhanSu"))) <> "" Then
            oQuanHe.ID_NhanSu = CInt(grdNguoiThayThe(grdNguoiThayThe.Row, "ID_NhanSu"))
        End If
        If Not IsNothing(grdNguoiThayThe(grdNguoiThayThe.Row, "ID_NguoiThayThe")) AndAlso Trim(CStr(grdNguoiThayThe(grdNguoiThayThe.Row, "ID_NguoiThayThe"))) <> "" Then
            oQuanHe.ID_NguoiThayThe = CInt(grdNguoiThayThe(grdNguoiThayThe.Row, "ID_NguoiThayThe"))
        End If
        If Not IsNothing(grdNguoiThayThe(grdNguoiThayThe.Row, "GhiChu")) AndAlso Trim(CStr(grdNguoiThayThe(grdNguoiThayThe.Row, "GhiChu"))) <> "" Then
            oQuanHe.GhiChu = CStr(grdNguoiThayThe(grdNguoiThayThe.Row, "GhiChu"))
        End If

        ' Clears only the local variable.
        oQuanHe = Nothing
    End Sub

#End Region

End Class
