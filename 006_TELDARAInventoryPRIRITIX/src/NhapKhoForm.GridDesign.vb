' Handles grid events for the form: row changes are blocked while the exchange-rate box is empty
' or zero, and an empty cell editor is filled with a default looked up by grid and column name.
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Entity
Imports TELDARA.Inventory.Entity
Imports TELDARA.Inventory.Service
Imports C1.Win.C1Input
Imports C1.Win.C1List
Imports TELDARA.Extensions
Imports Number = TELDARA.CoreLib.Number

Partial Public Class NhapKhoForm
    Inherits FormBase16

    Private Sub HandleGridRangeChanged(ByVal e As Object, ByVal o As RangeEventArgs)

    End Sub

    Private Sub ValidateGridRowChange(ByVal e As Object, ByVal o As RowColEventArgs)
        ' DBNull is written back as 0, so the zero check below treats empty and zero alike.
        If IsDBNull(txtNhapTyGia.Value) Then
            txtNhapTyGia.Value = 0
        End If
        If txtNhapTyGia.Value = 0 Then
            AppMsg.ShowMsg("DaChotKhongTheChinhSua", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            o.Cancel = True
        End If
    End Sub

    Private Sub HandleGridRowSelected(ByVal e As Object, ByVal o As RowColEventArgs)
        Dim s As String, v As String
        If e.Editor IsNot Nothing Then
            s = CStr(e.Name)
            v = CStr(e.Cols(o.Col).Name.ToString())
            If e.Editor IsNot Nothing Then
                If IsNothing(e.Editor.Value) Then
                    ' The key joins grid and column names directly, e.g. "grd" & "Qty" gives
                    ' "grdQty".
                    e.Editor.Value = GetDefaultValue(s & v, "")
                End If
            End If
        End If
    End Sub

End Class
