' Code-behind setup for a print-options form that fills a criteria dropdown and three tree views:
' units, departments, and a department grid with a check column. The constructor resets all state,
' including the shared m_TuyChon flags. InitdgrdLuuThongTin binds a fixed in-memory list of 27
' criteria to cmbChiTieu and keeps m_intTheGrid in step with its selection. InitTreeViewControl
' loads the tree named by a TUY_CHON value, records which trees are loaded in m_TuyChon, and
' derives IsNew from those flags.
Imports TELDARA.CoreLib
Imports C1.C1Excel
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report
Imports C1.Win.C1Command
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.OpenXML
Imports TELDARA.Report.Common
Imports TELDARA.ExcelHelper

Partial Public Class frmTuyChonIn
    Inherits FormBase16

    'Required by the Windows Form Designer

    Private m_objPS As New ThongTinNhanSuClass
    Private arrValueList1() As String
    Private arrValueList2() As String
    Private arrValueList3() As String
    Private arrValueList(,) As String
    ''' <summary>
    ''' ThuTu value of the selected criterion in cmbChiTieu; 0 means none has been chosen yet.
    ''' </summary>
    Private m_intTheGrid As Integer
    Private m_tblDV As DataTable
    Private m_tblBP As DataTable
    Private m_tblDT As DataTable
    Private m_tblDataSource As DataTable

#Region "Begin of Properties"
    Private m_eTuyChon As TUY_CHON
    Private m_TuyChon As TreeviewState
    Private m_objDV As DonViClass
    Private m_objBP As New TELDARA.Dictionary.BoPhanClass
    Private m_objND As bit2NhanSuHoSo
    Private m_objReportMain As bit9ReportMain
    Private m_dtpFromDate As DateTime = Nothing
    Private m_dtpToDate As DateTime = Nothing
    Private m_blnEditLoai As Boolean = False
#End Region

    ''' <summary>
    ''' Puts every field into an empty state; m_TuyChon.IsNew is set to True last so the load
    ''' routines treat the form as fresh.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        arrValueList1 = {}
        arrValueList2 = {}
        arrValueList3 = {}
        ' Two-dimensional array with one row and zero columns, so it holds no strings but is not
        ' Nothing.
        arrValueList = New String(0, -1) {}
        ' Assigning Nothing to an Integer gives 0, the value InitdgrdLuuThongTin reads as "no
        ' criterion selected".
        m_intTheGrid = Nothing
        m_TuyChon = Nothing
        m_eTuyChon = TUY_CHON.NONE
        m_tblDV = Nothing
        m_tblBP = Nothing
        m_tblDT = Nothing
        m_tblDataSource = Nothing
        m_objDV = Nothing
        m_objBP = Nothing
        m_objND = Nothing
        m_objReportMain = Nothing
        m_TuyChon.IsNew = True
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Private Sub/Funtion"
    ''' <summary>
    ''' Builds the criteria table and binds it to cmbChiTieu, then restores the selection from
    ''' m_intTheGrid or falls back to the first item.
    ''' </summary>
    Private Sub InitdgrdLuuThongTin()
        Try
            ' Skips the rebuild only when the form is still new and the criteria have already been
            ' loaded.
            If m_TuyChon.IsNew Then
                If m_TuyChon.ChiTieuLoaded Then
                    Exit Sub
                End If
            End If

            m_tblDataSource = New DataTable
            Dim objColumnThuTu As DataColumn = New DataColumn("ThuTu", GetType(Integer))
            ' ThuTu numbers rows 1, 2, 3… in insertion order, so CT01 gets 1 and CT27 gets 27;
            ' this number is the combo's value.
            objColumnThuTu.AutoIncrement = True
            objColumnThuTu.AutoIncrementSeed = 1
            Dim objColumnMa As DataColumn = New DataColumn("MaChiTieu", GetType(String))
            Dim objColumnTen As DataColumn = New DataColumn("Name", GetType(String))
            m_tblDataSource.Columns.Add(objColumnThuTu)
            m_tblDataSource.Columns.Add(objColumnMa)
            m_tblDataSource.Columns.Add(objColumnTen)
            objColumnThuTu = Nothing
            objColumnMa = Nothing
            objColumnTen = Nothing

            Dim arrChiTieu(,) As String = {
                {"CT01", "Chỉ tiêu 01"},
                {"CT02", "Chỉ tiêu 02"},
                {"CT03", "Chỉ tiêu 03"},
                {"CT04", "Chỉ tiêu 04"},
                {"CT05", "Chỉ tiêu 05"},
                {"CT06", "Chỉ tiêu 06"},
                {"CT07", "Chỉ tiêu 07"},
                {"CT08", "Chỉ tiêu 08"},
                {"CT09", "Chỉ tiêu 09"},
                {"CT10", "Chỉ tiêu 10"},
                {"CT11", "Chỉ tiêu 11"},
                {"CT12", "Chỉ tiêu 12"},
                {"CT13", "Chỉ tiêu 13"},
                {"CT14", "Chỉ tiêu 14"},
                {"CT15", "Chỉ tiêu 15"},
                {"CT16", "Chỉ tiêu 16"},
                {"CT17", "Chỉ tiêu 17"},
                {"CT18", "Chỉ tiêu 18"},
                {"CT19", "Chỉ tiêu 19"},
                {"CT20", "Chỉ tiêu 20"},
                {"CT21", "Chỉ tiêu 21"},
                {"CT22", "Chỉ tiêu 22"},
                {"CT23", "Chỉ tiêu 23"},
                {"CT24", "Chỉ tiêu 24"},
                {"CT25", "Chỉ tiêu 25"},
                {"CT26", "Chỉ tiêu 26"},
                {"CT27", "Chỉ tiêu 27"}}

            For i As Integer = 0 To arrChiTieu.GetLength(0) - 1
                Dim objNewR As DataRow = m_tblDataSource.NewRow
                objNewR("MaChiTieu") = Trim(arrChiTieu(i, 0))
                objNewR("Name") = Trim(arrChiTieu(i, 1))
                m_tblDataSource.Rows.Add(objNewR)
                objNewR = Nothing
            Next

            ' Labels are zero-padded ("01".."27"), so sorting by Name keeps the same order as the
            ' array.
            m_tblDataSource.DefaultView.Sort = "Name"
            cmbChiTieu.DisplayMember = "Name"
            cmbChiTieu.ValueMember = "ThuTu"
            cmbChiTieu.DataSource = m_tblDataSource

            If cmbChiTieu.Items.Count > 0 Then
                ' Tries to reselect the stored ThuTu. If it matches no row and nothing ends up
                ' selected, for example 30, the next block selects the first item and stores its
                ' ThuTu, which is 1.
                If m_intTheGrid <> 0 Then
                    cmbChiTieu.SelectedValue = m_intTheGrid
                End If
                If cmbChiTieu.SelectedIndex = -1 Then
                    cmbChiTieu.SelectedIndex = 0
                    m_intTheGrid = CInt(cmbChiTieu.SelectedValue)
                End If
            Else
                ' An empty list resets the stored selection to 0.
                m_intTheGrid = 0
            End If
        Catch ex As Exception
            My.Application.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one tree for the given option. A tree is loaded when the form is no longer new or when
    ''' its own Loaded flag is still False. Because IsNew becomes False after any successful load,
    ''' later calls reload every time.
    ''' </summary>
    Private Sub InitTreeViewControl(ByVal e As TUY_CHON)
        Try
            Select Case e
                Case TUY_CHON.NONE
                    Exit Sub
                Case TUY_CHON.ID_DV
                    'Load TuyChon
                    If m_TuyChon.IsNew = False OrElse m_TuyChon.DonViLoaded = False Then

                        If m_objDV Is Nothing Then
                            m_objDV = New DonViClass
                        End If
                        m_tblDV = m_objDV.GetDonVi()
                        ' A Nothing result leaves the tree untouched and DonViLoaded False, so the
                        ' next call tries again.
                        If m_tblDV Is Nothing Then
                        Else
                            Dim pk(0) As DataColumn
                            pk(0) = m_tblDV.Columns("ID_DV")
                            m_tblDV.PrimaryKey = pk
                            m_tblDV.DefaultView.Sort = "ID_DV ASC"
                            ' Builds nodes with Ten_DV as text and ID_DV as key. The empty parent
                            ' column name gives a different hierarchy from the department tree,
                            ' which uses MaPhanCap.
                            Me.tvCauTrucDV.AddTreeNode(m_tblDV, "Ten_DV", "ID_DV", "")

                            ' Expands everything under the first root node, which requires the
                            ' load to have produced at least one node.
                            Me.tvCauTrucDV.Nodes(0).ExpandAll()

                            m_TuyChon.DonViLoaded = True
                        End If
                    End If
                Case TUY_CHON.ID_BP
                    If m_TuyChon.IsNew = False OrElse m_TuyChon.BoPhanLoaded = False Then

                        If m_objBP Is Nothing Then
                            m_objBP = New TELDARA.Dictionary.BoPhanClass
                        End If

                        ' Same pattern as the unit tree, keyed by MaBoPhan with MaPhanCap as the
                        ' parent link.
                        m_tblBP = m_objBP.GetBoPhan()

                        If m_tblBP Is Nothing Then
                        Else
                            Dim pk(0) As DataColumn
                            pk(0) = m_tblBP.Columns("MaBoPhan")
                            m_tblBP.PrimaryKey = pk
                            m_tblBP.DefaultView.Sort = "MaBoPhan ASC"

                            Me.tvCauTrucBP.AddTreeNode(m_tblBP, "TenBoPhan", "MaBoPhan", "MaPhanCap")

                            Me.tvCauTrucBP.Nodes(0).ExpandAll()

                            m_TuyChon.BoPhanLoaded = True
                        End If
                    End If
                Case TUY_CHON.ID_DT

                    'Tải dữ liệu treeview
                    If m_TuyChon.IsNew = False OrElse m_TuyChon.DoiTuongLoaded = False Then

                        If m_objND Is Nothing Then
                            m_objND = New bit2NhanSuHoSo
                        End If

                        ' The department list comes from m_objPS with an empty filter argument.
                        m_tblDT = m_objPS.LoadDanhSachBP2DV("")
                        If m_tblDT Is Nothing Then
                        Else
                            Dim pk(0) As DataColumn
                            pk(0) = m_tblDT.Columns("MaBoPhan")
                            m_tblDT.PrimaryKey = pk

                            ' Adds a Boolean check column to the loaded table, defaulting to False
                            ' for every department row.
                            Dim objColNew1 As DataColumn = New DataColumn("CheckThiDua", GetType(Boolean))
                            objColNew1.DefaultValue = False
                            m_tblDT.Columns.Add(objColNew1)
                            m_tblDT.DefaultView.Sort = "MaBoPhan ASC"
                            m_TuyChon.DoiTuongLoaded = True

                            ' The grid must already have a CheckThiDua column at this point,
                            ' because it is looked up by name before the grid is refilled.
                            tvCauTrucBPD.Cols("CheckThiDua").Visible = True

                            ' Makes every grid column read-only except CheckThiDua, so the
                            ' checkbox is the only cell the user can change.
                            For Each objColumn As C1.Win.C1FlexGrid.Column In tvCauTrucBPD.Cols
                                If Not objColumn.Name = tvCauTrucBPD.Cols("CheckThiDua").Name Then
                                    objColumn.AllowEditing = False
                                Else
                                    objColumn.AllowEditing = True
                                End If

                            Next

                            ' Clears the grid, refills it from the table, and then sizes the
                            ' columns to fit all cells. This runs in that order so sizing sees the
                            ' new rows.
                            tvCauTrucBPD.Clear()
                            tvCauTrucBPD.AddTreeTable(m_tblDT)

                            tvCauTrucBPD.InitTreeGrid(Nothing, AutoSizeModeEnum.AllCells)

                        End If
                    End If
            End Select

            ' IsNew stays True only while none of the four Loaded flags is set. Loading any one
            ' tree switches later calls to the reload branch.
            If m_TuyChon.BoPhanLoaded = True Or m_TuyChon.DonViLoaded = True Or m_TuyChon.DoiTuongLoaded = True Or m_TuyChon.OtherLoaded = True Then
                m_TuyChon.IsNew = False
            Else
                m_TuyChon.IsNew = True
            End If
        Catch ex As Exception
            My.Application.Log.WriteException(ex)
            ' Besides logging, the error message is shown to the user, unlike InitdgrdLuuThongTin,
            ' which only logs.
            MsgAlert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region

End Class
