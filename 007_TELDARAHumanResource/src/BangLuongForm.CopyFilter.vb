' Two form event handlers: one passes the ID of m_BangLuong to pk_bang_luong.sp_copy_bang_luong
' through RunProc, and the other ties cmbBoPhan's filter state to chkFilterBoPhan.
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib

Partial Public Class BangLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    Private m_BangLuong As bit2NhanSuBangLuong

    Private WithEvents ImageList1 As System.Windows.Forms.ImageList
    Private WithEvents Panel1 As System.Windows.Forms.Panel

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim dbParams As New List(Of DbParameter)

        ' m_BangLuong must be assigned before this runs, because its ID is read directly.
        dbParams.Add(New DbParameter("ID", m_BangLuong.ID, False))
        dbParams.Add(New DbParameter("MA_BANG_LUONG", 0, False))
        RunProc("pk_bang_luong.sp_copy_bang_luong", dbParams)

    End Sub

    Private Sub chkFilterBoPhan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterBoPhan.CheckedChanged
        EnabledFilter(cmbBoPhan, Not chkFilterBoPhan.Checked)
        ' DoFilter runs only when the box becomes checked; unchecking it does not call DoFilter.
        If chkFilterBoPhan.Checked = True Then
            DoFilter()
        End If
    End Sub

End Class
