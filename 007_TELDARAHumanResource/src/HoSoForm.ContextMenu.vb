' Builds the right-click menu for the ucDSNhanVien list and opens a child form for the chosen
' item. It also runs a Ctrl+Insert lookup on ucBacLuong and refreshes or clears state when the
' form is shown or hidden. Each caption in ucDSNhanVienContextName becomes a MenuItem wired to
' CongTac_Clicked. CongTac_Clicked maps the clicked caption back to its array index and passes the
' new form to InitChildForm, which gives it this form's m_ID_BP and m_ID_DT.
Imports TELDARA.CoreLib

Partial Public Class HoSoForm
    Inherits FormBase16

    Private m_ds As Object
    Private m_PhanLoai As Boolean
    ''' <summary>
    ''' The array order matters: CongTac_Clicked ties index 0 through 10 to specific forms, so
    ''' reordering captions changes which form opens.
    ''' </summary>
    Private ucDSNhanVienContextName() As String

    Private Sub ShowCenterScreen(frm As Form)
        ' StartPosition has to be set before Show, because it only takes effect when the form is
        ' first displayed.
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show()
    End Sub

    Private Sub HoSoForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            fillCombo()
        Else
            ' Dropped on hide, so the next show starts from a fresh fillCombo.
            m_ds = Nothing
        End If
    End Sub

    Private Sub ucBacLuong_KeyUp(sender As Object, e As KeyEventArgs)
        Dim ID As Integer
        Dim dr As DataRow

        If e.Control And e.KeyCode = Keys.Insert Then
            ID = 0
            ' With no selection the ID stays 0, and 0 is assigned back if the lookup returns no
            ' row.
            If ucBacLuong.SelectedIndex <> -1 Then
                ID = CInt(ucBacLuong.SelectedValue)
            End If

            Dim ucBL As New bit1BacLuong
            dr = ucBL.SelectList(Me, sender, ucBacLuong.DataSource, "ID_Luong", "ID_Luong", sender.Text, False)

            If dr IsNot Nothing Then
                ID = CInt(dr("ID"))
            End If

            ' Set to True just before the selection changes, and nothing in this part resets it.
            m_PhanLoai = True
            ucBacLuong.SelectedValue = ID
        End If
    End Sub

    Private Sub ucOrgTree_KeyUp(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub ucCoDon_KeyUp(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub cbLoaiHopDong_KeyUp(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub ucDSNhanVien_MouseClick(sender As Object, e As MouseEventArgs)
        ' The menu opens only for a current row above 1 whose Loai is 0, and only on the right
        ' button.
        If ucDSNhanVien.Row > 1 Then
            If ucDSNhanVien.Rows(ucDSNhanVien.Row)("Loai") = 0 Then
                If e.Button = MouseButtons.Right Then
                    ContextHandler(ucDSNhanVien, e)
                    ucDSNhanVien.ContextMenu.Show(ucDSNhanVien, New Point(e.X, e.Y))
                End If
            End If
        End If
    End Sub

    Protected Sub ContextHandler(sender As Object, e As EventArgs)
        Dim i As Integer
        Dim ends As Integer
        Dim mnuitem As MenuItem

        ' Clearing first rebuilds the items on every call, so no earlier MenuItem or its handler
        ' is kept.
        ContextMenu1.MenuItems.Clear()

        If sender.Name = "ucDSNhanVien" Then
            ends = ucDSNhanVienContextName.Length - 1

            For i = 0 To ends
                mnuitem = New MenuItem(ucDSNhanVienContextName(i))
                ContextMenu1.MenuItems.Add(mnuitem)

                AddHandler mnuitem.Click, AddressOf CongTac_Clicked
            Next
        End If
    End Sub

    Private Sub CongTac_Clicked(sender As Object, e As EventArgs)
        Dim form As Form
        Dim mnuitem As MenuItem
        Dim text As String

        mnuitem = CType(sender, MenuItem)
        form = New Form
        text = mnuitem.Text

        ' The first matching caption wins, so if two captions were equal, the lower index would
        ' decide.
        If (text = ucDSNhanVienContextName(0)) Then
            form = New QuaTrinhCongTacForm
        ElseIf (text = ucDSNhanVienContextName(1)) Then
            form = New QuaTrinhDaoTaoForm
        ElseIf (text = ucDSNhanVienContextName(2)) Then
            form = New QuaTrinhHopDongForm
        ElseIf (text = ucDSNhanVienContextName(3)) Then
            form = New QuaTrinhKyLuatForm
        ElseIf (text = ucDSNhanVienContextName(4)) Then
            form = New QuaTrinhKhenThuongForm
        ElseIf (text = ucDSNhanVienContextName(5)) Then
            form = New QuaTrinhNghiPhepForm
        ElseIf (text = ucDSNhanVienContextName(6)) Then
            form = New QuaTrinhPhuCapForm
        ElseIf (text = ucDSNhanVienContextName(7)) Then
            form = New QuaTrinhThangGiamCapForm
        ElseIf (text = ucDSNhanVienContextName(8)) Then
            form = New QuaTrinhThuyenChuyenForm
        ElseIf (text = ucDSNhanVienContextName(9)) Then
            form = New QuaTrinhLuongForm
        ElseIf (text = ucDSNhanVienContextName(10)) Then
            form = New QuaTrinhKhamSucKhoeForm
        End If

        InitChildForm(form)
    End Sub

    ''' <summary>
    ''' The parameter is Object, so ID_BP, ID_DT and ApDungCouter are resolved at run time on
    ''' whichever form type is passed.
    ''' </summary>
    Private Sub InitChildForm(frm As Object)
        frm.ID_BP = m_ID_BP
        frm.ID_DT = m_ID_DT
        frm.ApDungCouter()
    End Sub
End Class
