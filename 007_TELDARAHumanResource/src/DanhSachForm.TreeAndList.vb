' Code-behind for the personnel list form: it binds a department tree and a department combo, and
' fills the staff grid. LoadTreeBoPhan loads the departments into dtBoPhan, binds them to the
' tree, then calls LoadDanhSach. LoadDanhSach reloads dtGrid, filters it through DoFilter, applies
' the saved layout and styles, and refreshes the current record. LoadComboBoPhan reads dtBoPhan,
' so it needs LoadTreeBoPhan to have run first.
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports C1.Win.TreeView
Imports System.Windows.Forms
Imports System.Drawing
Imports TELDARA.CoreSystem.AppLoginClass16
Imports C1.Win.C1Input
Imports TELDARA.Controls.C1Grid
Imports TELDARA.Report.Common

Partial Public Class DanhSachForm
    Inherits FormBase16

#Region "Declare"

    ''' <summary>
    ''' Supplies the grid rows through LoadVHOTREE each time LoadDanhSach runs.
    ''' </summary>
    Private mThongTin As New ThongTinNhanSuClass

    Dim dtGrid As DataTable
    Dim dtBoPhan As DataTable
    ''' <summary>
    ''' Layout source that LoadDanhSach passes to dgList.LoadLayout.
    ''' </summary>
    Dim dtSource As DataTable
    ''' <summary>
    ''' Its HoSo value is handed to LoadHoSo at the end of every LoadDanhSach call.
    ''' </summary>
    Dim bit2 As New bit2NhanSuHoSo

#End Region

#Region "Init"

    ''' <summary>
    ''' Each toolbar button and menu item gets the full type name of a class as its Tag, and the
    ''' menu items reuse the same type as their toolbar counterparts.
    ''' </summary>
    Public Sub InitButtonTag()
        tbExportGrid.Tag = GetType(C006_EXPORT).FullName
        tbBrowse.Tag = GetType(C0311_READ).FullName
        tbLayout.Tag = GetType(C006_UPDATE).FullName
        tbSaveLayout.Tag = GetType(C0311_CREATE).FullName
        tbEditFilter.Tag = GetType(C0311_UPDATE).FullName
        tbPrint.Tag = GetType(C0311_PRINT).FullName
        tbExportExcel.Tag = GetType(C0311_EXPORT).FullName
        tbClearFilter.Tag = GetType(C0311_DELETE).FullName
        tbExportAllExcel.Tag = GetType(C0311_EXPORT_TT).FullName
        tbImportExcel.Tag = GetType(C0311_IMPORT_TT).FullName
        tbXacDinh.Tag = GetType(C0311_XACDINH).FullName
        tbNghiViec.Tag = GetType(C0311_NGHIVIEC).FullName
        tbQuyetToan.Tag = GetType(C0311_QUYETTOAN).FullName
        tbRefresh.Tag = GetType(C006_READ).FullName
        ' Shares C006_EXPORT with tbExportGrid, so the "_TT" suffix is what makes this tag
        ' different.
        tbExportReport.Tag = GetType(C006_EXPORT).FullName & "_TT"
        mnuLayout.Tag = GetType(C006_UPDATE).FullName
        mnuImportExcel.Tag = GetType(C0311_IMPORT_TT).FullName
        mnuNghiViec.Tag = GetType(C0311_NGHIVIEC).FullName
        mnuQuyetToan.Tag = GetType(C0311_QUYETTOAN).FullName
        mnuRefresh.Tag = GetType(C006_READ).FullName
    End Sub

#End Region

#Region "HamMoRong"

    Private Sub LoadTreeBoPhan()
        Dim col As C1.Win.TreeView.C1TreeColumn
        Dim tmRow As DataRow

        ' Departments with ID_DV 0 are loaded together with the current unit's own departments.
        dtBoPhan = Db.LoadTable("SELECT ID_BP AS id, ID_BP_ME AS id_cha, TEN_BP AS ten_bp, MA_BP AS ma_bp FROM bit1BoPhan WHERE ID_DV = 0 OR ID_DV = @ID_DV ORDER BY MA_BP", New DbParameter() {New DbParameter("@ID_DV", ID_DV)})

        ' Adds a synthetic root (id 0, parent -1) only when the query returned no id 0 row, so the
        ' tree always has one top node meaning all departments.
        If dtBoPhan.Select("id = 0").Length <= 0 Then
            tmRow = dtBoPhan.NewRow()
            tmRow("id") = 0
            tmRow("id_cha") = -1
            tmRow("ten_bp") = "Tất cả bộ phận"
            tmRow("ma_bp") = "ALL"
            dtBoPhan.Rows.InsertAt(tmRow, 0)
        End If

        ' The tree is unbound and its columns cleared before the new columns are built; DataSource
        ' is set only after KeyField and ParentKeyField, so binding runs with the hierarchy
        ' already defined.
        tvDanhSach.Columns.Clear()
        tvDanhSach.BindingInfo.DataSource = Nothing
        tvDanhSach.BindingInfo.DataMember = dtBoPhan.TableName

        col = New C1.Win.TreeView.C1TreeColumn
        col.DisplayFieldName = "ten_bp"
        col.HeaderText = "Tên bộ phận"
        tvDanhSach.Columns.Add(col)

        col = New C1.Win.TreeView.C1TreeColumn
        col.DisplayFieldName = "ma_bp"
        col.HeaderText = "Mã"
        tvDanhSach.Columns.Add(col)

        tvDanhSach.BindingInfo.KeyField = "id"
        tvDanhSach.BindingInfo.ParentKeyField = "id_cha"

        tvDanhSach.Styles.ShowLines = True
        tvDanhSach.Styles.LineWidth = 2
        tvDanhSach.Styles.LineColor = Color.Gray
        tvDanhSach.Styles.LineStyle = System.Drawing.Drawing2D.DashStyle.Solid

        tvDanhSach.BindingInfo.DataSource = dtBoPhan
        ' Collapses the first node, which is the "ALL" row when it was inserted at position 0.
        tvDanhSach.Nodes(0).Expanded = False

        LoadDanhSach()
    End Sub

    Private Sub LoadComboBoPhan()
        Dim dv As DataView

        ' Works on a copy, so sorting this view leaves the table bound to the tree untouched.
        dv = dtBoPhan.Copy().DefaultView
        dv.Sort = "ma_bp"

        cboBoPhan.SetCaptions(New String() {"Mã bộ phận", "Tên bộ phận", "Bộ phận cha", "Ghi chú"})
        cboBoPhan.DisplayMember = "ten_bp"
        cboBoPhan.ValueMember = "id"
        cboBoPhan.DataSource = dv
    End Sub
#End Region

#Region "PrivateFunc"

    Private Sub LoadDanhSach()
        Dim tmpDcDGrid, DcImage As DataColumn

        ' Each call builds a fresh table, so the helper columns below are added once per load and
        ' never twice.
        dtGrid = mThongTin.LoadVHOTREE(ID_DV, ID_BP)

        tmpDcDGrid = New DataColumn("chon", GetType(Boolean))
        tmpDcDGrid.DefaultValue = False
        dtGrid.Columns.Add(tmpDcDGrid)

        DcImage = New DataColumn("hinh_anh", GetType(Integer))
        DcImage.DefaultValue = 0
        dtGrid.Columns.Add(DcImage)

        DoFilter(ID_BP)

        ' Redraw stays off while columns are generated from the data and the stored layout is
        ' applied; AutoGenerateColumns is turned off again afterwards so later rebinds keep that
        ' layout.
        dgList.Redraw = False
        dgList.AutoGenerateColumns = True
        dgList.DataSource = dtGrid.DefaultView
        dgList.LoadLayout(dtSource, AutoSizeModeEnum.Fill)
        dgList.AutoGenerateColumns = False

        initC1gStyle()
        applyStyle()

        dgList.Redraw = True
        dgList.SelectionMode = SelectionModeEnum.Default
        dgList.Cols("chon").Visible = False

        ' Shows the total row count of dtGrid, not the number of rows that pass the department
        ' filter.
        lblCount.Text = dtGrid.Rows.Count.ToString()

        Me.GetCurrentID_DT()

        LoadHoSo(bit2.HoSo)
    End Sub

    Public Sub DoFilter(ByVal id_bp As Integer)
        Dim StrWhere As String

        StrWhere = ""
        ' A department id of 5 gives "id_bp = 5". Zero or a negative id, such as the "ALL" root,
        ' gives an empty filter, and every row shows.
        If id_bp > 0 Then
            StrWhere = StrWhere & String.Format("id_bp = {0}", id_bp)
        End If

        dtGrid.DefaultView.RowFilter = StrWhere
    End Sub

    Public Sub applyStyle()
        ' Only columns that exist and are visible get styled, so a layout that hides a column
        ' skips its lookup work.
        If dgList.Cols.Contains("ten_tinh") AndAlso dgList.Cols("ten_tinh").Visible Then
            setStyleID_TINH("ten_tinh", dgList)
        End If

        If dgList.Cols.Contains("cap_bac") AndAlso dgList.Cols("cap_bac").Visible Then
            dgList.Cols("cap_bac").StyleNew.MergeWith(dgList.Styles("CapBac"))
        End If
    End Sub

    Public Sub setStyleID_CBAC(ByVal _ColName As String, ByVal _DataGrid As Object)
        Dim Tem As CellStyle
        Dim tbCbacTam As DataTable
        Dim cols As String()

        ' For the column "cap_bac", the style name is "CBAC_cap_bac". The style is reused if it
        ' exists and created otherwise.
        Tem = CType(_DataGrid.Styles("CBAC_" & _ColName), CellStyle)
        If Tem Is Nothing Then
            Tem = CType(_DataGrid.Styles.Add("CBAC_" & _ColName), CellStyle)
        End If

        ' The rank table is loaded only the first time; later calls reuse the cached DataMap,
        ' which maps "id" to ma_cbac and ten_cbac, with the table also kept in UserData.
        If Tem.DataMap Is Nothing Then
            tbCbacTam = (New bit1CapBac).LoadTable
            cols = New String() {"ma_cbac", "ten_cbac"}
            Tem.DataMap = New MultiColumnDictionary(tbCbacTam, "id", cols, 0)
            Tem.UserData = tbCbacTam
        End If

        _DataGrid.Cols(_ColName).Style = Tem
    End Sub

#End Region

End Class
