''' <summary>
''' What DanhSachNghiViecForm's pieces call and no piece writes: the run mode, the user's unit and
''' kind, the add-rows button, button/permission/message/log helpers, the staff-pick marks, and the
''' list's add, remove, cancel and save commands (the piece that held them stays out: hidden strings).
''' </summary>
Partial Public Class DanhSachNghiViecForm
    ''' <summary>Picks more staff into the list while editing (F4).</summary>
    Friend WithEvents btnThemDong As New System.Windows.Forms.Button With {.Text = "Thêm dòng"}

    Private Const ColumnID_DT As String = "ID_DT"

    ''' <summary>21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property m_RunMode As Integer

    Private ReadOnly Property g_ID_DonVi As Integer
        Get
            Return GetID_DonViMacDinh()
        End Get
    End Property

    Private ReadOnly Property g_LoaiNguoiDung As Integer
        Get
            Return GetLoaiNguoiDung()
        End Get
    End Property

    ''' <summary>The staff list form that opened this one (its FillGrid shows the list again).</summary>
    Private ReadOnly Property ParentFormBase As Object
        Get
            Return Me.Owner
        End Get
    End Property

    Private ReadOnly Property ToolBar As Control
        Get
            Return Me
        End Get
    End Property

    Private NotInheritable Class eDefaultMessage
        Public Shared ReadOnly Property AC6_XacNhanDongFormVoiKhongLuuDuLieu As String
            Get
                Return GetConfirmCloseMessage()
            End Get
        End Property
    End Class

    Private Sub InitFormButtons(ByVal frm As Form, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object)
        SetPermission(frm, b1, b2, b3)
    End Sub

    Private Sub AutoSizeColWidth(ByVal grid As TELDARA.Controls.GridControl, ByVal columns As String, ByVal mode As AutoSizeModeEnum)
        grid.AutoSizeColumns(columns, mode)
    End Sub

    ''' <summary>Save is offered once the list holds someone.</summary>
    Private Sub RefreshButtonState(ByVal container As Control)
        SetEnabled(dvDanhSachNV IsNot Nothing AndAlso dvDanhSachNV.Count > 0, btnSave)
    End Sub

    Private Sub WriteErr(ByVal source As String, ByVal ex As Exception)
        LogService.Error(source, ex)
    End Sub

    ''' <summary>Marks (CHECKED) the staff in the pick list who are already in the chosen table.</summary>
    Private Sub GetChangeData(ByVal pick As DataTable, ByVal chosen As DataTable)
        If Not pick.Columns.Contains(NGHIVIEC.CHECKED) OrElse Not pick.Columns.Contains(NGHIVIEC.ID) OrElse Not chosen.Columns.Contains(NGHIVIEC.ID) Then Exit Sub
        For Each r As DataRow In pick.Rows
            r(NGHIVIEC.CHECKED) = chosen.Select(NGHIVIEC.ID & " = '" & CStrSafe(r(NGHIVIEC.ID)).Replace("'", "''") & "'").Length > 0
        Next
    End Sub

    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThem.Click
        UpdateFormBehavior(21)
        ThemMoi()
    End Sub

    Private Sub btnThemDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThemDong.Click
        ThemMoi()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        UpdateFormBehavior(31)
    End Sub

    ''' <summary>Takes the row under the cursor out of the list (removed from the table on save).</summary>
    Private Sub btnXoaDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If grdDanhSach.Row < grdDanhSach.Rows.Fixed OrElse dataview_dsNhanVienNghiViec Is Nothing Then Exit Sub
        Dim index As Integer = grdDanhSach.Row - grdDanhSach.Rows.Fixed
        If index < dataview_dsNhanVienNghiViec.Count Then dataview_dsNhanVienNghiViec(index).Delete()
    End Sub

    Private Sub btnHuy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHuy.Click
        UpdateFormBehavior(0)
        c1gDanhSach_Load()
    End Sub

    ''' <summary>Writes the leavers list of the department: new and changed rows, and removed ones.</summary>
    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            grdDanhSach.FinishEditing()
            Dim table As DataTable = dataview_dsNhanVienNghiViec.Table
            Dim count As Integer = 0
            For Each r As DataRow In table.Rows
                Select Case r.RowState
                    Case DataRowState.Deleted
                        count += HRM_DSNghiViec.Delete(CInt(r("ID_BP", DataRowVersion.Original)), CInt(r("ID_DT", DataRowVersion.Original)))
                    Case DataRowState.Added, DataRowState.Modified
                        If IsDBNull(r("ID_BP")) Then r("ID_BP") = m_ID_BP
                        If IsDBNull(r("ID_DT")) Then r("ID_DT") = r(NGHIVIEC.ID)
                        HRM_DSNghiViec.ImportFromDR(r)
                        If HRM_DSNghiViec.Exist(HRM_DSNghiViec.ID_BP, HRM_DSNghiViec.ID_DT) Then
                            count += HRM_DSNghiViec.Update()
                        Else
                            count += HRM_DSNghiViec.Insert()
                        End If
                End Select
            Next
            ShowNotify(If(count > 0, "Đã ghi danh sách nghỉ việc.", "Không có thay đổi."), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            UpdateFormBehavior(0)
            c1gDanhSach_Load()
        Catch ex As Exception
            ShowNotify(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            WriteErr(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
End Class

''' <summary>SelectAllNghiViec_byIDBoPhan: the leavers of a department (LoadDS_NghiViec), as the leavers form calls it.</summary>
Partial Public Class bit2NhanSuNghiViec
    Public Function SelectAllNghiViec_byIDBoPhan(ByVal ID_BP As Integer) As DataTable
        Return LoadDS_NghiViec(ID_BP)
    End Function
End Class
