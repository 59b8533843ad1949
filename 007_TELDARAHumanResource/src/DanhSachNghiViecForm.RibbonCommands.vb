' Drives a ribbon-based editing form for a list of leave or resignation records held in two
' DataViews: dvDanhSach for the rows being edited and dvChiTiet for detail rows. Each ribbon
' handler first sets the form's action state with Select_Case_ActionName and then refreshes the
' ribbon buttons with EnableRibbon before doing its work. Saving commits pending grid edits,
' validates every list row, processes detail rows through delete, then upserts list rows. After
' each list row, the related staff profile is saved. A successful save reloads the grid and
' returns the form to the idle Nothing_ state.
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class DanhSachNghiViecForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Rows validated and written by the save handler; its contents come from c1gDanhSach_Load.
    ''' </summary>
    Private dvDanhSach As DataView
    ''' <summary>
    ''' Detail rows whose matching stored records are deleted during save.
    ''' </summary>
    Private dvChiTiet As DataView

    Private Sub Ribon_iXoa_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select_Case_ActionName(Me, ActionName.Update)
        EnableRibbon(Me.C1Ribbon1)
        ' The action state is set to Update before XoaDong runs, so the ribbon is already
        ' refreshed when the row is removed.
        XoaDong()
    End Sub

    Private Sub Ribon_iCapNhat_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select_Case_ActionName(Me, ActionName.Update)
        EnableRibbon(Me.C1Ribbon1)
    End Sub

    Private Sub Ribon_iThem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select_Case_ActionName(Me, ActionName.Add)
        EnableRibbon(Me.C1Ribbon1)
        ThemDong()
    End Sub

    Private Sub FormDanhSach_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The grid is loaded before the idle state is set, so EnableRibbon sees a populated form.
        c1gDanhSach_Load()
        Select_Case_ActionName(Me, ActionName.Nothing_)
        EnableRibbon(Me.C1Ribbon1)
    End Sub


    ''' <summary>
    ''' Collects one message fragment per failed check, so a row with several gaps is reported
    ''' several times. Returns True only when no row failed.
    ''' </summary>
    Private Function KiemTraDuLieu() As Boolean
        Dim strColName As String = ""
        For Each r As DataRowView In dvDanhSach
            Dim strRow As String = ""
            If Trim(r.Item(NghiViecColumns.Col.ho_ten).ToString) = "" Then
                ' The row number is the row's index in the underlying table plus one, not its
                ' position in the view. For example, the third table row is reported as 3 even if
                ' sorting shows it first.
                strRow &= LocText(504786) & (r.Row.Table.Rows.IndexOf(r.Row) + 1) & LocText(504808)
            End If
            If IsDBNull(r.Item(NghiViecColumns.Col.NgayNghiViec)) Then
                strRow &= LocText(504786) & (r.Row.Table.Rows.IndexOf(r.Row) + 1) & LocText(504934)
            End If
            If IsDBNull(r.Item(NghiViecColumns.Col.TuNgay)) Then
                strRow &= LocText(504786) & (r.Row.Table.Rows.IndexOf(r.Row) + 1) & LocText(505054)
            End If
            ' A null type and a type of 0 are both rejected with the same message.
            If IsDBNull(r.Item(NghiViecColumns.Col.Loaingaynghi)) Then
                strRow &= LocText(504786) & (r.Row.Table.Rows.IndexOf(r.Row) + 1) & LocText(505164)
            ElseIf CInt(r.Item(NghiViecColumns.Col.Loaingaynghi)) = 0 Then
                strRow &= LocText(504786) & (r.Row.Table.Rows.IndexOf(r.Row) + 1) & LocText(505164)
            End If
            If strRow <> "" Then
                strColName &= strRow
            End If
        Next

        If strColName = "" Then Return True

        MessageBox16(LocText(43000) & strColName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Return False
    End Function

    ''' <summary>
    ''' Copies one grid row into the record object. Null text becomes "", and null dates become
    ''' Date.MinValue. The Noiphanphat column is stored into GhiChu.
    ''' </summary>
    Private Sub UpdateDanhSachNghiViec(ByVal nghiViec As bit2NhanSuNghiViec, ByVal row As DataRowView)
        If nghiViec Is Nothing Then Exit Sub
        With nghiViec
            .TrangThai = CInt(row.Item(NghiViecColumns.Col.TrangThai))
            .ma_nv = CInt(row.Item(NghiViecColumns.Col.ma_nv))
            If IsDBNull(row.Item(NghiViecColumns.Col.ho_ten)) Then .ho_ten = "" Else .ho_ten = CStr(row.Item(NghiViecColumns.Col.ho_ten))
            If IsDBNull(row.Item(NghiViecColumns.Col.NgayNghiViec)) Then .NgayNghiViec = Date.MinValue Else .NgayNghiViec = CDate(row.Item(NghiViecColumns.Col.NgayNghiViec))
            If IsDBNull(row.Item(NghiViecColumns.Col.TuNgay)) Then .TuNgay = Date.MinValue Else .TuNgay = CDate(row.Item(NghiViecColumns.Col.TuNgay))
            If IsDBNull(row.Item(NghiViecColumns.Col.Loaingaynghi)) Then .Loaingaynghi = 0 Else .Loaingaynghi = CInt(row.Item(NghiViecColumns.Col.Loaingaynghi))
            If IsDBNull(row.Item(NghiViecColumns.Col.Noiphanphat)) Then .GhiChu = "" Else .GhiChu = CStr(row.Item(NghiViecColumns.Col.Noiphanphat))
        End With
    End Sub

    Private Sub UpdateHoSoNhanSu(ByVal hoSo As bit2NhanSuHoSo, ByVal row As System.Data.DataRowView)
        If hoSo Is Nothing Then Exit Sub
        ' Only the status and the employee id are carried into the profile.
        hoSo.TrangThai = CInt(row.Item(NghiViecColumns.Col.TrangThai))
        hoSo.MA_DT = CInt(row.Item(NghiViecColumns.Col.ma_nv))
    End Sub

    Private Sub Ribon_iGhi_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim rCount As Integer = 0
            ' Committing both bindings first makes the last edited cell visible to validation and
            ' to the loops below.
            Me.BindingContext(dvDanhSach).EndCurrentEdit()
            Me.BindingContext(dvChiTiet).EndCurrentEdit()
            If KiemTraDuLieu() = False Then Exit Sub

            ' A detail row is acted on only when a stored record with the same TrangThai and ma_nv
            ' exists. Its profile is saved before that record is deleted.
            For Each r_ChiTiet As DataRowView In dvChiTiet
                If HRM_DSNghiViec.Exist(CInt(r_ChiTiet.Item(NghiViecColumns.Col.TrangThai)), CInt(r_ChiTiet.Item(NghiViecColumns.Col.ma_nv))) Then
                    UpdateDanhSachNghiViec(HRM_DSNghiViec, r_ChiTiet)
                    UpdateHoSoNhanSu(bit2NhanSuDanhSach, r_ChiTiet)
                    bit2NhanSuDanhSach.Save()
                    rCount = rCount + HRM_DSNghiViec.Delete(CInt(r_ChiTiet.Item(NghiViecColumns.Col.TrangThai)), CInt(r_ChiTiet.Item(NghiViecColumns.Col.ma_nv)))
                End If
            Next

            ' Each list row is updated if a matching record exists and inserted otherwise. The
            ' returned counts are summed into rCount.
            For Each r As DataRowView In dvDanhSach
                If HRM_DSNghiViec.Exist(CInt(r.Item(NghiViecColumns.Col.TrangThai)), CInt(r.Item(NghiViecColumns.Col.ma_nv))) Then
                    UpdateDanhSachNghiViec(HRM_DSNghiViec, r)
                    rCount = rCount + HRM_DSNghiViec.Update()
                Else
                    UpdateDanhSachNghiViec(HRM_DSNghiViec, r)
                    rCount = rCount + HRM_DSNghiViec.Insert()
                End If
                ' After every list row, the profile for that ma_nv is saved with TrangThai reset
                ' to 0.
                bit2NhanSuDanhSach.TrangThai = 0
                bit2NhanSuDanhSach.MA_DT = CInt(r.Item(NghiViecColumns.Col.ma_nv))
                bit2NhanSuDanhSach.Save()
            Next

            ' The grid is reloaded only when at least one write reported affected rows.
            If rCount > 0 Then
                MsgAlert.Success(LocText(263916), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                c1gDanhSach_Load()
            Else
                MsgAlert.Success(LocText(263976), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
            Select_Case_ActionName(Me, ActionName.Nothing_)
            EnableRibbon(Me.C1Ribbon1)
        Catch ex As Exception
            MsgAlert.Success(LocText(505258) & ex.ToString, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            gsys.WriteLogFile(gsys.GetCurrentMethod.Caption, ex)
        End Try
    End Sub

    Private Sub c1gDanhSach_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            ' F8 or Delete acts as the delete button, but only while FormStatus_DaSuaDoi reports
            ' the form as modified.
            If FormStatus_DaSuaDoi(Me.FormStatus) And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                Ribon_iXoa_Click(sender, e)
            End If
        Catch ex As Exception
            gsys.WriteLogFile(gsys.GetCurrentMethod.Caption, ex)
        End Try
    End Sub
End Class
