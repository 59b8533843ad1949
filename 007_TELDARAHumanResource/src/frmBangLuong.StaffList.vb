' Fills the employee list on the payroll form and shows pay data for the first listed employee.
' The month and year come from modBangLuong. rs_List rebuilds the list from the department combo
' box only when bXoa is set. If a saved pay record exists for the first employee it is copied into
' the text boxes; otherwise the fields are cleared and attendance, allowances and the advance are
' loaded. The form's KeyDown handler sends F12 and Escape to the toolbar and data-area handlers,
' and all other keys to the shared form utility.
Imports TELDARA.CoreLib
Imports TELDARA.DictionaryLib
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports TELDARA.Report.Common
Imports TELDARA.Extensions

Partial Public Class frmBangLuong
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Never created in this file, so it must be set before rs_List runs or the employee lookup
    ''' fails on Nothing.
    ''' </summary>
    Private rLuong As ThongTinNhanSuClass
    Private rNS_BangLuong As bit2NhanSuBangLuong1
    Private rNS_HoSo As bit2NhanSuHoSo
    Private rUng As bit2QTrTamUng
    ''' <summary>
    ''' Shared working table: first the employee list, then reassigned to the advance-payment result
    ''' in the same call.
    ''' </summary>
    Dim dTable As DataTable
    ''' <summary>
    ''' Id of the first listed employee, or 0 when the department has no employees.
    ''' </summary>
    Dim iMa_Dv As Integer
    ''' <summary>
    ''' Gate flag: while False, rs_List does nothing at all.
    ''' </summary>
    Dim bXoa As Boolean

    ''' <summary>
    ''' Event handler that rebuilds the list, then fills the detail fields only for item 0, never
    ''' for a user-selected row.
    ''' </summary>
    Private Sub rs_List(ByVal sender As Object, ByVal e As EventArgs)
        Dim dcSTT As DataColumn
        Dim rowIndex As Integer, iMaxRow As Integer
        If bXoa Then
            If Me.cboPhongBan.SelectedIndex <> -1 Then
                rNS_HoSo = New bit2NhanSuHoSo
                dTable = CType(rLuong.Get_DSNhanVien(modMain.Get_Ma_Cty(), CInt(Me.cboPhongBan.SelectedValue)), DataTable)
                ' Adds an integer mst column as a 1-based sequence number, so three rows get 1, 2
                ' and 3.
                dcSTT = New DataColumn
                dcSTT.ColumnName = "mst"
                dcSTT.Caption = "mst"
                dcSTT.DataType = GetType(Integer)
                dTable.Columns.Add(dcSTT)
                If dTable.Rows.Count > 0 Then
                    iMaxRow = dTable.Rows.Count - 1
                    For rowIndex = 0 To iMaxRow
                        dTable.Rows(rowIndex)("mst") = rowIndex + 1
                    Next
                End If
                With CType(Me.lvNhanVien, ListViewControl)
                    .DataSource = dTable.DefaultView
                    If Me.lvNhanVien.Items.Count > 0 Then
                        ' Reads the id from the first sub-item's text; CInt throws if that text is
                        ' not numeric.
                        iMa_Dv = CInt(.Items(0).SubItems(0).Text)
                        Me.txtTN.Text = .Items(0).SubItems(2).Text
                        Me.txtTX.Text = .Items(0).SubItems(3).Text
                        ' Attendance is loaded in both branches below, before the pay record is
                        ' checked.
                        Call Load_ChamCong(iMa_Dv, modBangLuong.Thang, modBangLuong.Nam)
                        rNS_BangLuong = New bit2NhanSuBangLuong1
                        With rNS_BangLuong
                            ' The existence check decides between showing the stored record and
                            ' building a fresh one.
                            If rNS_BangLuong.Exist(iMa_Dv, modBangLuong.Thang, modBangLuong.Nam) Then
                                .Load(iMa_Dv, modBangLuong.Thang, modBangLuong.Nam)
                                Me.txtLuong_CB.Text = .Luong_CB.ToString()
                                Me.txtNgay_Cong.Text = .Ngay_Cong.ToString()
                                Me.txtTC.Text = .TC.ToString()
                                Me.txtTC3.Text = .TC15.ToString()
                                Me.txtCC.Text = .CC.ToString()
                                Me.txtCTP.Text = .CTP.ToString()
                                Me.txtCC_TL.Text = .CC.ToString()
                                Me.txtDC.Text = .DC.ToString()
                                Me.txtDT.Text = .Di_Tre.ToString()
                                Me.txtKV.Text = .Vang.ToString()
                                Me.txtDH.Text = .Du_Hoc.ToString()
                                Me.txtTH.Text = .Thai_San.ToString()
                                Me.txtNG.Text = CStr(.NgayTao)
                                Me.txtTong_PC.Text = .Tong_PC.ToString()
                                Me.txtPC_Khac.Text = .PC_Khac.ToString()
                                Me.txtBHXH.Text = .BHXH.ToString()
                                Me.txtThue.Text = .Thue_TNCN.ToString()
                                Me.txtThuc_Lanh.Text = .Thuc_Lanh.ToString()
                                ' The pay date is shown only when the record is marked paid;
                                ' otherwise it is blanked.
                                If .Da_Tra Then
                                    Me.chkDaTra.Checked = True
                                    Me.txtNgay_Tra.Text = .Ngay_Tra.ToString()
                                Else
                                    Me.chkDaTra.Checked = False
                                    Me.txtNgay_Tra.Text = ""
                                End If
                                Me.txtGhi_Chu.Text = .Ghi_Chu.ToString()
                                Me.txtNguoi_Tao.Text = .Nguoi_Tao.ToString()
                                Me.tslStatus.Text = ""
                            Else
                                ' With no stored record, the fields are cleared first, then
                                ' allowances and the grid are rebuilt for this employee.
                                Call Clear_Luong(iMa_Dv)
                                Call Load_PhuCap(iMa_Dv)
                                Call Build_Grid(iMa_Dv)
                                rUng = New bit2QTrTamUng
                                ' Reassigning dTable does not affect the list, which stays bound
                                ' to the employee table's DefaultView.
                                dTable = CType(rUng.Get_TamUng(iMa_Dv, modBangLuong.Thang, modBangLuong.Nam), DataTable)
                                If dTable.Rows.Count > 0 Then
                                    Me.txtTam_Ung.Text = dTable.Rows(0)("").ToString()
                                Else
                                    Me.txtTam_Ung.Text = ""
                                End If
                                Me.tslStatus.Text = ""
                            End If
                        End With
                    Else
                        ' An empty department resets the id to 0 and blanks the identity fields.
                        iMa_Dv = 0
                        Me.txtTX.Text = ""
                        Me.txtTN.Text = ""
                        Me.txtTG.Text = ""
                        Me.txtMa_So.Text = ""
                        Me.txtBo_Phan.Text = ""
                        Me.tslStatus.Text = ""
                    End If
                End With
            Else
                Me.tslStatus.Text = ""
            End If
        End If
    End Sub

    Private Sub frmBangLuong_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F12 Then
            Me.EditAction_KeyDown(Me.tbrEdit, e)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.DataAreaAction_KeyDown(Me.pnlDataArea, e)
        Else
            ' Assumes the event sender is a Form, since the cast fails otherwise.
            FormUtility.Form_KeyDown(CType(sender, Form), e)
        End If
    End Sub


End Class
