''' <summary>
''' What QuanHeMoRongForm's pieces call and no piece writes: the form state (read as FormStatus,
''' CurrentMode and MaChucNang), the user's unit and rights, enabling and permission calls, messages,
''' the list binding, printing the list to a workbook, and the relation record's fields under the
''' names the form sets.
''' </summary>
Partial Public Class QuanHeMoRongForm
    Friend WithEvents lblTongNhanSu As System.Windows.Forms.ToolStripLabel
    Private ReadOnly bsDanhSach As New BindingSource
    ''' <summary>No background work is started by this form; it is stopped on close only when present.</summary>
    Private WorkerThread As Threading.Thread

    ''' <summary>21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property FormStatus As Integer

    Private Property CurrentMode As Integer
        Get
            Return FormStatus
        End Get
        Set(ByVal value As Integer)
            FormStatus = value
        End Set
    End Property

    Private ReadOnly Property MaChucNang As Integer
        Get
            Return FormStatus
        End Get
    End Property

    Private ReadOnly Property NodeDangChon As TreeNode
        Get
            Return tvBoPhan.SelectedNode
        End Get
    End Property

    Private Function LayIDDonViDangNhap() As Integer
        Return SessionHelper.ID_DV
    End Function

    Private Function LayQuyenTruyCap() As Integer
        Return GetQuyenNguoiDung()
    End Function

    Private Function GetBoPhanIDFromSetting() As Integer
        Return GetDefaultID_BP()
    End Function

    Private Function GetTenDonVi() As String
        Return m_ctrlDonVi.Text
    End Function

    Private Function KiemTraPhanQuyen() As Boolean
        Return c1gCheck()
    End Function

    Private Sub XacNhanEnableControl(ByVal status As Integer)
        _ModeChanged(status)
    End Sub

    Private Sub _SetStateControl(ByVal enabled As Boolean, ByVal c1 As Object, ByVal c2 As Object, ByVal c3 As Object, ByVal c4 As Object, ByVal c5 As Object, ByVal c6 As Object, ByVal c7 As Object, ByVal c8 As Object, ByVal c9 As Object)
        EnableControls(enabled, c1, c2, c3, c4, c5, c6, c7, c8, c9)
    End Sub

    Private Sub _SetEventControl(ByVal frm As Form, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object, ByVal b5 As Object, ByVal b6 As Object, ByVal b7 As Object, ByVal b8 As Object, ByVal b9 As Object)
        SetPermission(frm, b1, b2, b3, b4, b5, b6, b7, b8, b9)
    End Sub

    Private Sub MsgBoxInfo(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(text, seconds, icon, align)
    End Sub

    Private Function MsgBoxConfirm(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
        Return Fx.ThongBao(text, buttons, icon, align, caption, defaultButton)
    End Function

    Private Function ExitAcceptMessage() As String
        Return GetConfirmCloseMessage()
    End Function

    Private Sub CreateLog(ByVal source As String, ByVal ex As Exception)
        LogService.Error(source, ex)
    End Sub

    ''' <summary>Ends the cell being edited (keeping its value when show is False).</summary>
    Private Sub ShowEditing(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal show As Boolean)
        grid.FinishEditing(show)
    End Sub

    ''' <summary>Repaints the list after the unit change was refused.</summary>
    Private Sub RefreshStatusGrid(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal tag As String)
        grid.Refresh()
    End Sub

    Private Function GetDataRowsOnTable(ByVal table As DataTable, ByVal row As DataRow) As DataTable
        Return GetTreeVCurrentRow(table, row)
    End Function

    Private Function GetListColumnsOnTable(ByVal table As DataTable) As DataTable
        Return GetFormat(table)
    End Function

    ''' <summary>
    ''' Writes the title (the unit's name) and the rows of both tables, each with its columns'
    ''' captions, to a new workbook and shows it.
    ''' </summary>
    Private Sub PrintExcel(ByVal rows As DataTable, ByVal columns As DataTable, ByVal a As String, ByVal b As String, ByVal title As String, ByVal c As String, ByVal d As String, ByVal f As String)
        Dim app As New Microsoft.Office.Interop.Excel.Application()
        Dim book As Microsoft.Office.Interop.Excel.Workbook = app.Workbooks.Add()
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = CType(book.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
        Dim r As Integer = 1
        sheet.Cells(r, 1) = title
        For Each table As DataTable In New DataTable() {rows, columns}
            If table Is Nothing Then Continue For
            r += 2
            For c1 As Integer = 0 To table.Columns.Count - 1
                sheet.Cells(r, c1 + 1) = table.Columns(c1).Caption
            Next
            For Each dr As DataRow In table.Rows
                r += 1
                For c1 As Integer = 0 To table.Columns.Count - 1
                    sheet.Cells(r, c1 + 1) = If(IsDBNull(dr(c1)), "", dr(c1).ToString())
                Next
            Next
        Next
        app.Visible = True
    End Sub
End Class

''' <summary>The relation record's fields under the names QuanHeMoRongForm sets them.</summary>
Partial Public Class bit2NhanSuQHMR
    Public Property ID As Integer
        Get
            Return ID_DT
        End Get
        Set(ByVal value As Integer)
            ID_DT = value
        End Set
    End Property

    Public Property MaSo As String
        Get
            Return TEN_DTQH
        End Get
        Set(ByVal value As String)
            TEN_DTQH = value
        End Set
    End Property

    Public Property GhiChu As String
        Get
            Return DIEN_GIAI
        End Get
        Set(ByVal value As String)
            DIEN_GIAI = value
        End Set
    End Property
End Class
