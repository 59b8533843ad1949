' Lists income tax calculation tables for the date range chosen in the two date pickers and opens
' them in other forms. ActionLoadData fetches the rows through
' bit2NhanSuBangTinhThueThuNhap.ListByDate, sorts them and binds them to the grid.
' ActionShowDetail picks which form to open from the action code and the ID_BANG_TTN of the
' current row. ActionDelete asks for confirmation and then removes the table from storage and from
' the grid.
Imports TELDARA.CoreLib
Imports TELDARA.ExcelHelper
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid

Public Class BangTinhThueThuNhapListForm

    Public Property TU_NGAY As DateTime
        Get
            ' An empty picker is filled with today's date, so reading the property also changes
            ' the control.
            If c1dTU_NGAY.ValueIsDbNull Then
                c1dTU_NGAY.Value = Today.Date
            End If
            Return CDate(c1dTU_NGAY.Value)
        End Get
        Set(value As DateTime)
            c1dTU_NGAY.Value = value
        End Set
    End Property

    Public Property DEN_NGAY As DateTime
        Get
            If c1dDEN_NGAY.ValueIsDbNull Then
                c1dDEN_NGAY.Value = Today.Date
            End If
            Return CDate(c1dDEN_NGAY.Value)
        End Get
        Set(value As DateTime)
            c1dDEN_NGAY.Value = value
        End Set
    End Property

#Region "Action"
    Public Overrides Function ActionLoadSettings() As Boolean
        c1gList.BackupCaption()
        lblMessage.Text = "Lập bảng tính thu nhập"
        c1dTU_NGAY.SetDateDefault(c1dDEN_NGAY)
        Me.WindowState = FormWindowState.Maximized
        Return MyBase.ActionLoadSettings()
    End Function

    Public Overrides Function ActionLoadData() As Boolean
        'Load data
        Dim tb As DataTable = Nothing
        tb = New bit2NhanSuBangTinhThueThuNhap().ListByDate(TU_NGAY, DEN_NGAY)
        ' Sorting the DefaultView orders the bound grid with the highest SO_BANG first, and ties
        ' are broken by the latest DEN_NGAY.
        tb.DefaultView.Sort = String.Format("{0} desc,{1} desc", "SO_BANG", "DEN_NGAY")
        c1gList.DataSource = tb
        ' Puts back the captions saved by BackupCaption in ActionLoadSettings.
        c1gList.RestoreCaption()
        Return MyBase.ActionLoadData()
    End Function

    Public Overrides Function ActionShowDetail(action As Integer) As Boolean
        Dim ID_NHANSU As Integer = Nothing
        ' Action 21 needs no selected row and opens the form with ID 0.
        If action = 21 Then
            Dim hosoMoi As New BangTinhThueThuNhapForm
            hosoMoi.ID_BANG_TTN = 0
            hosoMoi.ActionState = action
            hosoMoi.Show(Me)
            Return True
        End If
        ' Only data rows below the fixed header rows are read, and a null ID becomes 0, so that
        ' case ends at the message below.
        If Me.c1gList.Row >= Me.c1gList.Rows.Fixed Then ID_NHANSU = CInt(DataHelper.GetValue(Me.c1gList(Me.c1gList.Row, "ID_BANG_TTN"), 0))
        If ID_NHANSU = 0 Then
            ThongBao("Dữ liệu không có. Bạn hãy chọn dữ liệu để xem chi tiết!")
            Return False
        End If
        Select Case action
            Case 31
                Dim hoso As New BangTinhThueThuNhapForm
                hoso.ID_BANG_TTN = ID_NHANSU
                hoso.ActionState = action
                hoso.Show(Me)
                Return True
            ' Every code other than 21 and 31 opens the maximized detail form, including the 12
            ' sent by double-click and Enter.
            Case Else
                Dim fNghiPhep As New BangTinhThueThuNhapChiTietForm
                fNghiPhep.WindowState = FormWindowState.Maximized
                fNghiPhep.ID_BANG_TTN = ID_NHANSU
                fNghiPhep.ActionState = action
                fNghiPhep.Show(Me)
                Return True
        End Select
    End Function

    Public Overrides Function ActionDelete() As Boolean
        Dim ID_BANG_TTN As Integer = Nothing
        If Me.c1gList.Row >= 0 Then ID_BANG_TTN = CInt(DataHelper.GetValue(Me.c1gList(Me.c1gList.Row, "ID_BANG_TTN"), 0))
        If ID_BANG_TTN = 0 Then
            Return False
        Else
            ' The prompt shows the row's DEN_NGAY on a new line, and only Yes goes on to delete.
            If ThongBao(String.Format("Bạn chắc chắn muốn xóa bảng tính thu nhập:{1}{0}", Me.c1gList(Me.c1gList.Row, "DEN_NGAY"), vbNewLine), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                'Xoá dữ liệu
                Dim code As New bit2NhanSuBangTinhThueThuNhap
                code.Delete(ID_BANG_TTN)
                ' The grid row is removed directly, without reloading the list.
                Me.c1gList.RemoveItem(Me.c1gList.Row)
            Else
                Return False
            End If
        End If
        Return MyBase.ActionDelete()
    End Function
#End Region

    Private Sub c1gList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1gList.DoubleClick
        ActionShowDetail(12)
    End Sub

    Private Sub c1gList_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles c1gList.KeyDown
        If e.KeyCode = Keys.Enter Then ActionShowDetail(12)
    End Sub

End Class
