' Builds an advance-payment report for a chosen month, year and set of departments. When the form
' is shown, it fills the department grid from a stored procedure and indents rows whose
' Ma_kiem_tra is not 1. Checking a row also checks and locks the rows after it whose Cap_tren
' points to it. Printing first validates the inputs with KiemTraDuLieu. It then gathers the
' checked department codes, runs the advance-list procedure and passes the data to frmBaoCao1 in
' the way fReport chooses.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid


Public Class DanhSachTamUngReportForm
    Dim dtgrid As DataTable
    ''' <summary>
    ''' Chooses the report mode. A value of 1 passes a copied DataTable as TAM_UNG_1, and 2 passes a
    ''' key-value string as TAM_UNG_2. Any other value sets neither, but the report still opens with
    ''' a title.
    ''' </summary>
    Public fReport As Integer = 1
    ''' <summary>
    ''' Copied into lbltieude when the form is shown, so callers must set it before showing the
    ''' form.
    ''' </summary>
    Public ftieude As String = "Tạm ứng"

    Public Sub New()
        InitializeComponent()

    End Sub

    Private Sub DanhSachTamUngReportForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim rowindex As Integer
        Dim dtgrid_row As Row

        ' BtnIn_Click runs these values through CInt, so they must stay numeric.
        Me.cmbthang.Text = "01"
        Me.cmbNam.Text = "2020"
        Me.lbltieude.Text = ftieude
        ' Grid row i is filled from table row i. The grid has no fixed rows, so each row index
        ' equals the table position.
        dtgrid = Db.LoadTable("SP_DANH_SACH_PHONG_BAN", False)
        If dtgrid.Rows.Count > 0 Then
            ' The row count is set before the loop so that every index exists. An empty table
            ' leaves the grid's rows as they were.
            Me.C1Bo_Phan.Rows.Count = dtgrid.Rows.Count
            For rowindex = 0 To dtgrid.Rows.Count - 1
                dtgrid_row = Me.C1Bo_Phan.Rows(rowindex)
                dtgrid_row("Phong_ban") = dtgrid.Rows(rowindex)("Phong_ban").ToString
                dtgrid_row("Cap_tren") = dtgrid.Rows(rowindex)("Cap_tren").ToString
                ' Rows flagged 1 appear flush left. Every other row gets four leading spaces,
                ' which makes the grid look like a tree.
                If dtgrid.Rows(rowindex)("Ma_kiem_tra") = 1 Then
                    dtgrid_row("Phong_ban_text") = dtgrid.Rows(rowindex)("Phong_ban_text").ToString
                Else
                    dtgrid_row("Phong_ban_text") = "    " & dtgrid.Rows(rowindex)("Phong_ban_text").ToString
                End If
                dtgrid_row = Nothing
            Next
        End If
    End Sub

    Private Sub ChiTietGhiNoForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    ''' <summary>
    ''' F12 prints and Escape closes. Any other key goes to Fx.HandleNextTAB for focus movement.
    ''' </summary>
    Private Sub dtgrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown


        If e.KeyCode = Keys.F12 Then
            BtnIn_Click(Me.BtnIn, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.Escape Then
            BtnDong_Click(Me.BtnDong, e)
            Exit Sub
        End If
        Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub


    ''' <summary>
    ''' Đồng ý
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDong.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Marks every row as checked. AllowEditing is not touched, so it stays as C1Bo_Phan_Click last
    ''' set it.
    ''' </summary>
    Private Sub BtnChon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChon.Click
        Dim i As Integer
        If Me.C1Bo_Phan.Rows.Count > 0 Then
            For i = 0 To Me.C1Bo_Phan.Rows.Count - 1
                Me.C1Bo_Phan.Rows(i)("Chon") = 1
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Clears the check on every row. Child rows locked by an earlier click stay read-only.
    ''' </summary>
    Private Sub Btnkhong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnkhong.Click
        Dim i As Integer
        If Me.C1Bo_Phan.Rows.Count > 0 Then
            For i = 0 To Me.C1Bo_Phan.Rows.Count - 1
                Me.C1Bo_Phan.Rows(i)("Chon") = 0
            Next i
        End If
    End Sub

    ''' <summary>
    ''' A child is matched when its Cap_tren equals the parent's Phong_ban.
    ''' Only rows below the clicked row are scanned, so children must come after their parent.
    ''' </summary>
    Private Sub C1Bo_Phan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1Bo_Phan.Click
        Dim i, iCha As Integer
        With Me.C1Bo_Phan
            If .RowSel < 0 Then Exit Sub
            ' Chon is compared with True, while the buttons write 1 and 0 into the same column.
            If .Rows(.RowSel)("Chon") = True Then
                iCha = CInt(.Rows(.RowSel)("Phong_ban"))
                i = .RowSel
                Do While i < .Rows.Count - 1
                    i += 1
                    ' A Cap_tren of 0 or less means no parent is matched. Only direct children
                    ' match, because a grandchild's Cap_tren holds the child's code. For example,
                    ' clicking department 5 checks and locks later rows whose Cap_tren is 5.
                    If CInt(.Rows(i)("Cap_tren")) > 0 And CInt(.Rows(i)("Cap_tren")) = iCha Then
                        .Rows(i)("Chon") = 1
                        .Rows(i).AllowEditing = False
                    End If
                Loop
            Else
                ' Unchecking a parent only unlocks its children. They stay checked until changed
                ' by hand.
                iCha = CInt(.Rows(.RowSel)("Phong_ban"))
                i = .RowSel
                Do While i < .Rows.Count - 1
                    i += 1
                    If CInt(.Rows(i)("Cap_tren")) > 0 And CInt(.Rows(i)("Cap_tren")) = iCha Then
                        .Rows(i).AllowEditing = True
                    End If
                Loop
            End If
        End With
    End Sub

    Private Sub BtnIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIn.Click

        Dim DS As DataTable
        Dim Text2 As String
        Dim Objrpt As frmBaoCao1

        ' Seeding the list with "0" keeps it non-empty. Choosing departments 3 and 7 gives
        ' "0,3,7".
        Text2 = "0"
        If Not KiemTraDuLieu() Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        With Me.C1Bo_Phan
            If .Rows.Count > 0 Then
                For i As Integer = 0 To .Rows.Count - 1
                    If .Rows(i)("Chon") = True Then
                        Text2 = Text2 & "," & .Rows(i)("Phong_ban")
                    End If
                Next
            End If
        End With
        ' CInt then CStr turns "01" into "1". Single quotes in the list are doubled so it stays
        ' one SQL string literal.
        DS = Db.LoadTable("SP_DANH_SACH_TAM_UNG '" & CStr(CInt(Me.cmbthang.Text)) & "','" & CStr(CInt(Me.cmbNam.Text)) & "','" & Text2.Replace("'", "''") & "'", False)
        Objrpt = New frmBaoCao1
        If fReport = 1 Then
            ' A copy is passed so the report holds its own table.
            Objrpt.fdatatable = DS.Copy
            Objrpt.Loai_bao_cao = "TAM_UNG_1"
        ElseIf fReport = 2 Then
            ' With month 01, year 2020 and departments 3 and 7, this gives
            ' "MONTH=1;YEAR=2020;DEPARTMENT=0,3,7;".
            Objrpt.strDataSource = "MONTH=" & CStr(CInt(Me.cmbthang.Text)) & ";YEAR=" & CStr(CInt(Me.cmbNam.Text)) & ";DEPARTMENT=" & Text2 & ";"
            Objrpt.Loai_bao_cao = "TAM_UNG_2"
        End If
        Objrpt.Tieude = "Tạm ứng kỳ " & Me.cmbthang.Text & " - " & Me.cmbNam.Text
        Objrpt.Show()
        ' This only drops the local reference. The report form stays open.
        Objrpt = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Checks the year first and then the month, focusing whichever box is empty. It then requires
    ''' at least one checked department, and returns True only when all three checks pass.
    ''' </summary>
    Private Function KiemTraDuLieu() As Boolean
        Dim i, iDem As Integer
        iDem = 0
        If Me.cmbNam.Text = "" Then
            Fx.ThongBao("Bạn chưa chọn năm!", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Me.cmbNam.Focus()
            Return False
        End If
        If Me.cmbthang.Text = "" Then
            Fx.ThongBao("Bạn chưa chọn tháng!", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Me.cmbthang.Focus()
            Return False
        End If
        With Me.C1Bo_Phan
            If .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    If .Rows(i)("Chon") = True Then
                        iDem += 1
                    End If
                Next
            End If
        End With
        If iDem >= 1 Then
            Return True
        End If
        Fx.ThongBao("Bạn chưa chọn phòng ban!", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Return False
    End Function

End Class
