' Edits one exchange rate and one conversion date per month for a chosen year, in grid rows 1 to
' 12. Columns 1 to 3 of each row hold the month number, the rate and the date. Showing the form or
' changing the year clears the grid and refills it from LST_HRM_TyGiaTT for that year. Accepting
' walks the twelve rows and saves each filled month through bit1TyGia_Class, then closes.
Imports TELDARA.CoreLib

Public Class frmTy_Gia
    Private clsTyGia As bit1TyGia_Class
    Private dtTyGia As DataTable

    Private Sub frmTy_Gia_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The year is set before LoadData because the query takes its parameter from
        ' DomainNam.Text.
        DomainNam.Text = CStr(Today.Year)
        Call LoadData()
        Me.C1ty_gia.Cols(1).AllowEditing = False
    End Sub

    Private Sub frmTy_Gia_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    ''' <summary>
    ''' F12 accepts and Escape cancels; any other key goes to Fx.HandleNextTAB.
    ''' </summary>
    Private Sub frmTy_Gia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 Then
            Call BtnChap_nhan_Click(BtnChap_nhan, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.Escape Then
            Call BtnHuy_bo_Click(BtnHuy_bo, e)
            Exit Sub
        End If
        Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub

    Private Sub BtnHuy_bo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnHuy_bo.Click
        Me.Close()
    End Sub

    Private Sub BtnChap_nhan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnChap_nhan.Click
        Dim Thg As Integer
        Dim objTyGia As bit1TyGia_Class
        ' The grid row index equals the month, so Thg is both the row and THANG. Rows failing
        ' Int_Khong_Rong are skipped and their stored values stay untouched.
        For Thg = 1 To 12
            If Int_Khong_Rong(Thg) Then
                clsTyGia = New bit1TyGia_Class
                objTyGia = clsTyGia
                objTyGia.THANG = Thg
                objTyGia.NAM = CInt(DomainNam.Text)
                objTyGia.NGAY_Q_DOI = CDate(C1ty_gia.Rows(Thg)(3))
                objTyGia.TY_GIA = CDbl(C1ty_gia.Rows(Thg)(2))
                ' Updates when a record for this month and year exists and inserts otherwise.
                If clsTyGia.Exist(Thg, CInt(DomainNam.Text)) Then
                    objTyGia.Update()
                Else
                    objTyGia.Insert()
                End If
                objTyGia = Nothing
            End If
        Next
        Call LoadData()
        Me.Close()
    End Sub

    Private Sub LoadData()
        Dim Thg As Integer
        Dim i As Integer

        Call ClearGrid()
        ' Items 0, 2 and 3 below are month, conversion date and rate, following the column order
        ' of this query.
        dtTyGia = CType(Db.LoadTable("SELECT THANG, NAM, NGAY_Q_DOI, TY_GIA FROM LST_HRM_TyGiaTT WHERE NAM = @NAM", {New DbParameter("@NAM", CInt(DomainNam.Text), False)}, False), DataTable)
        For Thg = 1 To 12
            C1ty_gia.Rows(Thg)(1) = CStr(Thg)
            If dtTyGia.Rows.Count > 0 Then
                ' Each month scans every returned row, so a later match for the same month
                ' overwrites an earlier one.
                For i = 0 To dtTyGia.Rows.Count - 1
                    If dtTyGia.Rows(i).Item(0) = Thg Then
                        C1ty_gia.Rows(Thg)(2) = dtTyGia.Rows(i).Item(3) ' Ty gia
                        C1ty_gia.Rows(Thg)(3) = dtTyGia.Rows(i).Item(2) ' Ngay quy doi
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub ClearGrid()
        Dim Thg As Integer
        For Thg = 1 To 12
            C1ty_gia.Rows(Thg).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        Next
    End Sub

    Private Function Int_Khong_Rong(ByVal Hang As Integer) As Boolean
        ' A row whose rate cell converts to an empty string returns False whatever its date.
        If CStr(C1ty_gia.Rows(Hang)(2)) <> "" AndAlso Not IsDBNull(C1ty_gia.Rows(Hang)(3)) Then
            Int_Khong_Rong = True
            Exit Function
        End If
        Int_Khong_Rong = False
    End Function

    Private Sub DomainNam_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DomainNam.SelectedItemChanged
        Me.LoadData()
    End Sub
End Class
