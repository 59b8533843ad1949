' Loads the employees whose contracts expire between two dates into a grid and shows how many rows
' came back. On load the form sets the date range and binds once, and on close it releases the
' loaded table.
Imports TELDARA.CoreLib

Partial Public Class DanhSachHetHanHopDongForm
    Inherits TELDARA.CoreLib.FormBase16

    Dim _dt As DataTable

    Private Sub BindingToGrid()
        ' Both dates are passed as the pickers' display text, not as date values.
        _dt = (New ThongKeNhanSu).Load_DanhSachNV_HetHanHD(c1d_BD.Text, c1d_KT.Text)

        With grdHSNS
            ' Redraw stays off while binding and sizing the columns, so the grid repaints once.
            .Redraw = False
            .DataSource = _dt
            .AutoSizeColumns(Nothing, AutoSizeModeEnum.ColumnHeader)
            .Redraw = True
        End With

        grdHSNS.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default

        lblCount.Text = _dt.Rows.Count.ToString
    End Sub

    Private Sub InitForm(sender As Object, e As EventArgs) Handles MyBase.Load
        DanhSachNhanVienHetHanHDBC(Me, Me.ProgramID, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        grdHSNS.Clear()

        ' On the 10th the start date becomes the 7th. On days 1–4 the start date is today, so
        ' subtracting 3 never reaches day zero or less.
        If Today.Day >= 5 Then
            c1d_BD.Value = Today.Day - 3 & "/" & Today.Month.ToString & "/" & Today.Year.ToString
        Else
            c1d_BD.Value = Today.Day.ToString + "/" + Today.Month.ToString + "/" + Today.Year.ToString
        End If

        c1d_KT.Value = Today

        BindingToGrid()
    End Sub

    Private Sub DanhSachHetHanHopDongForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' _dt stays Nothing if the form closes before any load succeeded.
        If _dt IsNot Nothing Then
            _dt.Dispose()
        End If
    End Sub

End Class
