' Sets up a payroll-run form and runs the calculation for the rows the user ticks. On load it
' shows the current period, fills the type combo and a source value, and fills grdData with a
' two-level list of items. The colChon column holds each row's tick. Ticking a row also ticks and
' locks the rows whose colCapCha equals that row's grid index. cmdShow_Click then calls TinhLuong
' once for each ticked row.
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class frmTinh_Luong
    Inherits TELDARA.CoreLib.FormBase16

#Region "Member variables & Contructor"

  Private dtCDK2 As DataTable
  Private iLoaiTinh As Integer

#End Region

#Region "Functions"

  Private Sub Load_cboLoai(sender As System.Object, e As System.EventArgs)
    Dim i As Integer

    ' Months below 10 get the sTienToThang prefix, so month 3 becomes sTienToThang followed by
    ' "3", while month 11 is shown as "11".
    If modGlobal.KyLuong.Thang < 10 Then
      Me.txtThang.Text = sTienToThang & modGlobal.KyLuong.Thang.ToString()
    Else
      Me.txtThang.Text = modGlobal.KyLuong.Thang.ToString()
    End If
    Me.txtNam.Text = modGlobal.KyLuong.Nam.ToString()

    ' The same field is reused for all three queries, so only the last result, the item list,
    ' stays in dtCDK2.
    dtCDK2 = GetDataTable(sqlLoai, False)
    With Me.cboLoai
      .DataSource = dtCDK2
      .DisplayMember = colHienThi
      .ValueMember = colGiaTri
      ' Starting with no selection forces the user to pick a type, which cmdShow_Click checks
      ' first.
      .SelectedIndex = -1
    End With

    ' The period month and year are joined straight into the SQL text between the three fragments.
    dtCDK2 = GetDataTable(sqlCDK_1 & modGlobal.KyLuong.Thang & sqlCDK_2 & modGlobal.KyLuong.Nam & sqlCDK_3, False)
    If dtCDK2.Rows.Count > 0 Then
      Me.cboNguonMua.Text = dtCDK2.Rows(0)(TM40NguonOK).ToString()
    End If

    dtCDK2 = GetDataTable(sqlDanhSach, False)
    If dtCDK2.Rows.Count > 0 Then
      ' The grid is sized to the query result before its rows are filled by index.
      Me.grdData.Rows.Count = dtCDK2.Rows.Count
      For i = 0 To dtCDK2.Rows.Count - 1
        With Me.grdData.Rows(i)
          .Item(colID) = dtCDK2.Rows(i)(colID).ToString()
          .Item(colCapCha) = dtCDK2.Rows(i)(colCapCha).ToString()
          ' Level 1 rows keep their name, and rows at any other level get the sTienTo prefix to
          ' show nesting.
          If dtCDK2.Rows(i)(colCap) = 1 Then
            .Item(colTen) = dtCDK2.Rows(i)(colTen).ToString()
          Else
            .Item(colTen) = sTienTo & dtCDK2.Rows(i)(colTen).ToString()
          End If
        End With
      Next
    End If
  End Sub

#End Region

#Region "Event subs & functions"

  Private Sub grdDuCauXDau_AfterAddRow(sender As Object, e As System.EventArgs)
    Dim i As Integer
    If Me.grdData.Rows.Count > 0 Then
      For i = 0 To Me.grdData.Rows.Count - 1
        Me.grdData.Rows(i)(colChon) = 1
      Next
    End If
  End Sub

  Private Sub grdDuCauXDau_InitLayout(sender As Object, e As System.Windows.Forms.PaintEventArgs)

  End Sub

  Private Sub GridThongKe_KhoanThu(sender As Object, e As System.EventArgs)
    Dim i As Integer
    If Me.grdData.Rows.Count > 0 Then
      For i = 0 To Me.grdData.Rows.Count - 1
        Me.grdData.Rows(i)(colChon) = 0
      Next
    End If
  End Sub

  Private Sub grd_bod_RowColumnChange(sender As Object, e As System.EventArgs)
    Dim i As Integer
    Dim iRow As Integer
    With DirectCast(Me.grdData, TELDARA.Controls.GridControl)
      If .Row < 0 Then
        Exit Sub
      End If

      ' Only rows below the current one are scanned. A child has colCapCha equal to the parent's
      ' grid row index, and the value must be above 0, so a parent at row 0 never matches. For
      ' example, ticking row 2 ticks and locks each later row whose colCapCha is 2. Unticking it
      ' unlocks those rows but leaves their ticks set.
      If .Rows(.Row)(colChon) = True Then
        iRow = .Row
        i = .Row
        Do While i < .Rows.Count - 1
          i += 1
          If CInt(.Rows(i)(colCapCha)) > 0 And CInt(.Rows(i)(colCapCha)) = iRow Then
            .Rows(i)(colChon) = 1
            .Rows(i).AllowEditing = False
          End If
        Loop
      Else
        iRow = .Row
        i = .Row
        Do While i < .Rows.Count - 1
          i += 1
          If CInt(.Rows(i)(colCapCha)) > 0 And CInt(.Rows(i)(colCapCha)) = iRow Then
            .Rows(i).AllowEditing = True
          End If
        Loop
      End If
    End With
  End Sub

  Private Sub cmdShow_Click(sender As Object, e As System.EventArgs)
    Dim r As Integer

    If Me.cboLoai.SelectedIndex = -1 Then
      ShowMessage(msgChonLoai, MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
      Me.cboLoai.Focus()
      Exit Sub
    End If

    ' The type check runs first, then KiemTraDuLieu, and either failure stops the run before any
    ' calculation.
    If Not KiemTraDuLieu() Then
      ShowMessage(msgKiemTra, MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
      Me.grdData.Focus()
      Exit Sub
    End If

    Me.Cursor = Cursors.WaitCursor
    For r = 0 To Me.grdData.Rows.Count - 1
      With DirectCast(Me.grdData, TELDARA.Controls.GridControl)
        If .Rows(r)(colChon) = True Then
          ' The row's colID is converted to Integer and passed to TinhLuong with the current
          ' iLoaiTinh.
          TinhLuong(CInt(.Rows(r)(colID)), iLoaiTinh)
        End If
      End With
    Next
    ShowMessage(msgHoanThanh, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
    Me.Cursor = Cursors.Default
  End Sub

#End Region

End Class
