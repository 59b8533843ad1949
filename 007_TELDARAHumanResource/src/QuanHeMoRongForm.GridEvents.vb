' Handles grid events on this form: deleting the current row from the keyboard, tracking the
' selected row's ID_Dt in m_ID_DT, and printing the list to Excel. The row-change and
' edit-validation handlers act only when quan_nhan_thuoc_DT is True and MaChucNang is 21 or 31.
' The key and print handlers log errors instead of letting them escape.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid

Partial Public Class QuanHeMoRongForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' When False, the row-change and edit-validation handlers return at once.
    ''' </summary>
    Private quan_nhan_thuoc_DT As Boolean

    Private Sub CauHinhPhanQuyenForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridControl1.KeyDown
        Try
            If GridControl1.Focused Then
                ' Deletion runs only for a plain F8 or Delete press: any Ctrl or Alt combination
                ' is ignored.
                If Not GridControl1.AllowDelete Then Exit Sub
                If e.Control Then Exit Sub
                If e.Alt Then Exit Sub
                If Not (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then Exit Sub

                ' A row with no ID_Dt has not been stored yet, so it is removed without asking.
                ' Rows that have an ID_Dt need a Yes answer first.
                If IsDBNull(GridControl1(GridControl1.Row, "ID_Dt")) OrElse GridControl1(GridControl1.Row, "ID_Dt") Is Nothing Then
                    GridControl1.RemoveItem(GridControl1.Row)
                ElseIf MessageBoxEx.Show("Bạn muốn xóa mối quan hệ với '" & GridControl1(GridControl1.Row, "Name") & "' ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> DialogResult.Yes Then
                    ' Answering No keeps the row and selects the current cell again.
                    GridControl1.Select(GridControl1.Row, GridControl1.Col)
                Else
                    GridControl1.RemoveItem(GridControl1.Row)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    Private Sub QuanHeMoRongForm_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridControl1.RowColChange
        If Not quan_nhan_thuoc_DT Then Exit Sub
        ' Passes only for 21 or 31; a value such as 25 exits.
        If Not (MaChucNang = 21) And Not (MaChucNang = 31) Then Exit Sub
        If GridControl1.Row = -1 Then Exit Sub
        If GridControl1.Rows.Count - GridControl1.Rows.Fixed <= 0 Then Exit Sub

        ' A new row has no ID_Dt yet (DBNull) and gives 0, as when no row is chosen.
        m_ID_DT = CInt(Nz(GridControl1.Rows(GridControl1.Row)("ID_Dt"), 0))
    End Sub

    Private Sub QuanHeMoRongForm_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GridControl1.ValidateEdit
        If Not quan_nhan_thuoc_DT Then Exit Sub
        If Not (MaChucNang = 21) And Not (MaChucNang = 31) Then Exit Sub
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' Prints the rows of bsDanhSach's table for the DataRow on the selected node, using
            ' the columns of the grid's own DataTable.
            PrintExcel(GetDataRowsOnTable(CType(bsDanhSach.DataSource, DataTable), CType(NodeDangChon.Tag, DataRow)), GetListColumnsOnTable(CType(GridControl1.DataSource, DataTable)), "", "", CStr(GetTenDonVi()), "", "", "")
        Catch ex As Exception
            Logger.WriteLog(MethodBase.GetCurrentMethod().Name, ex)
            MessageBoxEx.Show(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

End Class
