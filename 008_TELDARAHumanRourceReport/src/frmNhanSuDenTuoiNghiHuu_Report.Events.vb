' Wires the report form's events: loading sets the start date to today and selects Vietnamese,
' keys route to printing, closing or tab navigation, and two lookup controls open selection lists
' and clear themselves when left blank. The lookups hand the form-level tables _departmentTable
' and _detailTable to SelectList.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.Languages
Imports TELDARA.Controls
Imports TELDARA.Report.Common
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem.CoreObject
Imports TELDARA.CoreSystem.[Interface]
Imports TELDARA.Dictionary

Partial Public Class frmNhanSuDenTuoiNghiHuu_Report
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub frmNhanSuDenTuoiNghiHuu_Report_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        c1dTuNgayBh.Value = Today
        rdVietnamese.Checked = True
    End Sub

    ''' <summary>
    ''' F12 and Escape reuse the button handlers, passing the button as sender so they behave as its
    ''' click, and every other key goes to the shared tab-navigation helper.
    ''' </summary>
    Private Sub OnFormKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 Then
            PrintReport(btnOK, e)
        ElseIf e.KeyCode = Keys.Escape Then
            CloseForm(btnClose, e)
        Else
            TELDARA.CoreLib.Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    Private Sub LoadDepartments(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddBoPhan.ModalButtonClick
        Dim a As New TELDARA.Dictionary.BoPhanClass
        a.SelectList(Me, sender, _departmentTable, "MA_BP", "", Nothing, False, 0)
    End Sub

    Private Sub c1ddBoPhan_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddBoPhan.Validated
        ' sender is an Object, so IsToString and Value are resolved by late binding; an empty
        ' entry resets the code to 0 and clears the shown name so no stale name remains.
        If sender.IsToString = "" Then
            sender.Value = 0
            txtTenBp.Text = ""
        End If
    End Sub

    Private Sub c1ddDoiTuong_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddDoiTuong.Validated
        If sender.IsToString = "" Then
            sender.Value = 0
            txtTenDt.Text = ""
        End If
    End Sub

    Private Sub LoadEmployees(ByVal sender As Object, ByVal e As System.EventArgs) Handles c1ddDoiTuong.ModalButtonClick
        Dim a As New bit2NhanSuHoSo_Class
        a.SelectList(Me, sender, _detailTable, "MA_NV", "TEN_NV", Nothing, False)
    End Sub

#Region " Internal Variables "

#End Region 'Internal Variables

#Region " UI Events "

    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub EnsureDefaultText(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenBc.TextChanged
        ' Assigning Text here raises TextChanged again, but the text is then non-empty, so the
        ' second pass changes nothing.
        If txtTenBc.Text = "" Then
            txtTenBc.Text = "Nhập mã đơn vị"
        End If
    End Sub

#End Region 'UI Events

#Region " Private Methods (Helper) "

#End Region 'Private Methods (Helper)

#Region " Private Methods (Biz) "

#End Region 'Private Methods (Biz)

End Class
