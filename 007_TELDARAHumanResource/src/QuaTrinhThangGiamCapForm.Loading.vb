' Fills the form as a cascade: the unit combo drives the department tree, which drives the
' employee grid, which drives the grade-change history grid. LoadDonVi calls LoadBoPhan, which
' calls c1gDanhSach_Load, which calls LoadQuaTrinh, so each level reloads everything below it. The
' flag coCay_chon is set False while a level rebuilds and restored afterwards, so a load started
' during that window does nothing. The selected ids m_ID_DV, m_ID_BP and m_ID_DT are shared
' between the levels and are rewritten from the current selection at each step.
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports C1.Win.C1Input

Partial Public Class QuaTrinhThangGiamCapForm : Inherits FormBase16

    Private nhansu As ThongTinNhanSuClass
    Dim bp1 As BoPhanClass
    ''' <summary>
    ''' Load guard: True means a load may run; each load sets it False while running and back to
    ''' True when done.
    ''' </summary>
    Private coCay_chon As Boolean
    Private dtChon As DataTable


    Private Function KiemTraHeThong() As Boolean
        Dim temp_ID_DV As Integer
        Dim iKQ As Integer
        Dim coQuyen As Boolean
        Dim KQ As Boolean

        temp_ID_DV = ID_DonViDangNhap()
        iKQ = CapQuyenDangNhap()
        coQuyen = False
        KQ = False
        ' A unit other than the login unit returns True at once, before any permission check.
        If temp_ID_DV <> cboDonVi.SelectedValue Then
            KQ = True
            Return KQ
        End If
        If coQuyen Then
            KQ = True
        Else
            KQ = False
            ' Otherwise the combo is forced back to the login unit, and the result is True only
            ' when CapQuyenDangNhap returned 64.
            cboDonVi.SelectedValue = temp_ID_DV
        End If
        If iKQ = 64 Then
            KQ = True
        End If
        Return KQ
    End Function

    Public Sub setDataMapDefault()
        Dim Source As DataTable
        Dim temp As CellStyle
        Dim style2 As CellStyle
        Dim Columns() As String

        ' Both history columns map ids to display text from the same position table, each through
        ' its own named style.
        Source = New bit1ChucVu().LoadTable()
        Columns = New String() {DecryptString(195678), DecryptString(195694)}
        temp = grdQuaTrinh.Styles.Add(DecryptString(624074))
        temp.DataMap = New MultiColumnDictionary(
            Source,
            DecryptString(195662),
            Columns,
            1)
        ' The sort is set on the shared table's default view after the first dictionary is built.
        Source.DefaultView.Sort = DecryptString(195694)
        grdQuaTrinh.Cols(DecryptString(390312)).Style = temp
        style2 = grdQuaTrinh.Styles.Add(DecryptString(624102))
        style2.DataMap = New MultiColumnDictionary(
            Source,
            DecryptString(195662),
            Columns,
            1)
        grdQuaTrinh.Cols(DecryptString(390334)).Style = style2

    End Sub

    Public Sub LoadDonVi()

        ' Clearing the guard first means a LoadBoPhan call triggered while the combo is being
        ' filled returns without doing anything.
        coCay_chon = False

        cboDonVi.DataSourceType = BitsComboBox.enmDataSourceType.DataTable
        cboDonVi.ComboDictionary = New String() {DecryptString(445534), DecryptString(445556)}
        cboDonVi.DisplayMember = DecryptString(43970)
        cboDonVi.ValueMember = DecryptString(13624)
        cboDonVi.DataSource = New DonViClass().LoadTable()

        If cboDonVi.Items.Count > 0 Then
            If m_ID_DV <> 0 Then
                cboDonVi.SelectedValue = m_ID_DV
            End If
            If cboDonVi.SelectedIndex = -1 Then
                cboDonVi.SelectedIndex = 0
            End If
            ' With no unit id but an employee id set (for example m_ID_DV = 0, m_ID_DT = 5), the
            ' selection is cleared, so LoadBoPhan loads with unit 0.
            If m_ID_DV = 0 Then
                If m_ID_DT <> 0 Then
                    cboDonVi.SelectedIndex = -1
                End If
            End If
        End If
        ' Restored before the explicit call, because LoadBoPhan does nothing unless the guard is
        ' True.
        coCay_chon = True
        Call LoadBoPhan()
    End Sub

    Public Sub LoadBoPhan()
        Dim dt As DataTable
        Dim mdv As Object
        If coCay_chon = True Then
            coCay_chon = False

            ' With no combo selection, the unit id falls back to 0.
            m_ID_DV = 0
            If cboDonVi.SelectedIndex <> -1 Then
                m_ID_DV = CInt(cboDonVi.SelectedValue)
            End If
            dt = bp1.LoadTable(m_ID_DV)

            tvwDonVi.Nodes.Clear()
            tvwDonVi.AddTreeNode(dt, DecryptString(47672), DecryptString(13638), DecryptString(50660))

            ' The department chosen earlier is reselected in the rebuilt tree if it still exists.
            If m_ID_BP <> 0 Then
                mdv = tvwDonVi.SearchNode(m_ID_BP, tvwDonVi.Nodes)
                If Not mdv Is Nothing Then
                    tvwDonVi.SelectedNode = mdv
                End If
            End If
            ' Restored before the grid load, which checks the same guard.
            coCay_chon = True

            tvwDonVi.ExpandAll()
            Call c1gDanhSach_Load()
        End If

    End Sub


    Public Sub c1gDanhSach_Load()
        Dim DT As DataTable

        If coCay_chon = True Then
            coCay_chon = False
            m_ID_BP = 0
            Dim hoSo As New bit2NhanSuHoSo()
            ' With no tree node selected, the department id stays 0.
            If tvwDonVi.SelectedDataRow IsNot Nothing Then
                m_ID_BP = CInt(tvwDonVi.SelectedDataRow(DecryptString(13638)))
            End If
            DT = nhansu.LoadTable(m_ID_DV, m_ID_BP)
            With grdNhanVien
                .Redraw = False
                .DataSource = DT
                AutoSizeEx(grdNhanVien, Nothing, AutoSizeModeEnum.Fill)
                .Redraw = True
                .SelectionMode = SelectionModeEnum.Default
            End With
            coCay_chon = True
        End If

        ' Reselects the remembered employee after the list reloads, searching the id column from
        ' the first non-fixed row.
        If m_ID_DT <> 0 Then
            With grdNhanVien
                .Select(.FindRow(m_ID_DT, .Rows.Fixed, .Cols(DecryptString(6688)).Index, False), .Cols.Fixed + 1)
            End With
        End If

        ' DT is only set when the guarded block ran, so the count changes only after a real
        ' reload.
        If DT IsNot Nothing Then lblTongSo.Text = DT.Rows.Count.ToString()
        Call LoadQuaTrinh()
    End Sub

    Private Sub LoadQuaTrinh()
        If coCay_chon = True Then
            coCay_chon = False
            ' The id is cleared first, so with no current employee row the history loads for id 0.
            m_ID_DT = 0
            Try
                If grdNhanVien.Row <> -1 AndAlso grdNhanVien.Rows.Count - grdNhanVien.Rows.Fixed > 0 Then
                    m_ID_DT = CInt(grdNhanVien(grdNhanVien.Row, DecryptString(6688)))
                    txtQuyetDinh.Text = CStr(grdNhanVien(grdNhanVien.Row, DecryptString(46698)))
                Else
                    txtQuyetDinh.Text = ""
                End If

                dtChon = HRM_QTrThangCap.LoadID_DT(m_ID_DT)
                grdQuaTrinh.DataSource = dtChon
                AutoSizeEx(grdQuaTrinh, Nothing, AutoSizeModeEnum.Fill)
                setDataMapDefault()

                ' Add and edit are enabled only when an employee is selected; delete is enabled
                ' only when that employee has history rows.
                If m_ID_DT = 0 Or IsDBNull(m_ID_DT) Then
                    AllowEditRecord(False, btnThem, btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Else
                    AllowEditRecord(True, btnThem, btnSua, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If

                If dtChon.Rows.Count > 0 Then
                    AllowEditRecord(True, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Else
                    AllowEditRecord(False, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If

                coCay_chon = True
            Catch ex As Exception
                WriteLog(MethodBase.GetCurrentMethod().Name, ex)
                ' The guard is restored after a logged failure as well, so later loads still run.
                coCay_chon = True
            End Try
        End If

    End Sub

#Region "THÔNG TIN MẶC ĐỊNH"
    Public Sub Clear()
        Dim r As Integer
        ' Starts at row 1, skipping row 0, and makes every other row editable again with its
        ' custom style removed.
        For r = 1 To grdQuaTrinh.Rows.Count - 1
            If Not grdQuaTrinh.Rows(r).AllowEditing Then
                grdQuaTrinh.Rows(r).AllowEditing = True
            End If
            grdQuaTrinh.Rows(r).Clear(ClearFlags.Style)
        Next

    End Sub

#End Region
End Class
