' Handles the accept button and the "select all" checkbox of a print-options form, using three
' fields shared by both handlers: the selection mode chonDV, the flag set DTG, and the unit table
' dtDonVi. On accept, any pending selection is first saved and reloaded, then the chosen report
' decides which selection mode is allowed and whether dtDonVi's view is narrowed to IDs loaded
' from bit2NhanSuNghiHuu. CheckInTree checks or clears every node or row in whichever control
' chonDV points to, and updates the matching DTG flag.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class frmTuyChonIn
    Inherits FormBase16

    ''' <summary>
    ''' Set from the combo's SelectedValue through CInt, so a value that cannot convert to Integer
    ''' throws here.
    ''' </summary>
    Dim DmDoanhNhieuNhat As Integer
    ''' <summary>
    ''' Its DefaultView.RowFilter is replaced on accept; only the final Else branch checks it for
    ''' Nothing before use.
    ''' </summary>
    Dim dtDonVi As DataTable
    ''' <summary>
    ''' Current selection mode; compared against TUY_CHON members to decide whether the chosen
    ''' report is allowed.
    ''' </summary>
    Dim chonDV As TUY_CHON
    ''' <summary>
    ''' Holds DangCapNhat, CoLuaChon and the per-mode DaChon flags that both handlers read and
    ''' write.
    ''' </summary>
    Dim DTG As TrangThaiChon

    Private Sub btnnhan_Click(sender As Object, e As EventArgs) Handles btnnhan.Click

        Dim reportId As String
        ' A pending update is written and reloaded before the report choice is read, so the mode
        ' check below sees the current chonDV.
        If DTG.DangCapNhat Then
            CapNhatLuaChon(chonDV)
            NapDuLieuChon(chonDV)
        End If
        ' With no report selected the click does nothing further.
        If cboReportID.SelectedValue Is Nothing Then
            Return
        End If
        Dim selectedItem As Object = cboReportID.SelectedItem
        DmDoanhNhieuNhat = CInt(cboReportID.SelectedValue)
        ' ReportID comes from the selected item's column, separate from the numeric SelectedValue
        ' stored above.
        reportId = selectedItem("ReportID").ToString()

        ' Both templates need ID_DT mode: message 380 is shown and rptDT is checked, but execution
        ' continues on to the filter.
        If reportId = ToStringID(frmTuyChonIn.NHAN_SU_NGHI_HUU.MAU_DANH_MUC_NHAN_SU_TEST) OrElse reportId = ToStringID(frmTuyChonIn.NHAN_SU_NGHI_HUU.MAU_DANH_MUC_NHAN_SU) Then
            If chonDV <> TUY_CHON.ID_DT Then
                Bugs_ID(MsgText(380), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                rptDT.Checked = True
            End If
            ' A Nothing or empty table leaves the current RowFilter unchanged; otherwise the view
            ' shows only rows whose ID appears in the table's "ID" column.
            Dim dtTemp As DataTable = New bit2NhanSuNghiHuu().LoadTable
            If dtTemp Is Nothing Then
                Return
            End If
            If dtTemp.Rows.Count > 0 Then
                dtDonVi.DefaultView.RowFilter = "ID IN (" & GetListID(dtTemp, "ID", "") & ")"
                Return
            End If
        ElseIf reportId = ToStringID(frmTuyChonIn.QUAN_HE_BT_LE.BATCH_LE_NUMBER) Then
            If chonDV <> TUY_CHON.ID_DT Then
                Bugs_ID(MsgText(380), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                rptDT.Checked = True
            End If
            Dim dt As DataTable = New bit2NhanSuNghiHuu().LoadTable
            If dt Is Nothing Then
                Return
            End If
            If dt.Rows.Count <= 0 Then
                Return
            End If
            dtDonVi.DefaultView.RowFilter = "ID IN (" & GetListID(dt, "ID", "") & ")"
            Return
        ElseIf reportId = ToStringID(frmTuyChonIn.THONG_TIN_KHAC.IDS_HSNS) Then
            ' This report accepts either ID_BP or ID_DV; any other mode switches to rptBP and
            ' returns without touching the filter.
            If chonDV <> TUY_CHON.ID_BP AndAlso chonDV <> TUY_CHON.ID_DV Then
                Bugs_ID(MsgText(380), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                rptBP.Checked = True
                Return
            End If
        ElseIf reportId = ToStringID(frmTuyChonIn.FOR_EXCEL) Then
            If chonDV <> TUY_CHON.ID_BP AndAlso chonDV <> TUY_CHON.ID_DV Then
                Bugs_ID(MsgText(380), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                rptBP.Checked = True
                Return
            End If
        Else
            ' Every other report clears the filter so dtDonVi's full view is shown.
            If dtDonVi Is Nothing Then
                Return
            End If
            dtDonVi.DefaultView.RowFilter = ""
        End If
    End Sub

    Private Sub CheckInTree(sender As Object, e As EventArgs)
        ' Skipped while DTG.DangCapNhat is set, so check changes made during an update do not run
        ' this handler.
        If Not DTG.DangCapNhat Then
            Dim varTemp As TUY_CHON
            Try
                If chkTatCa.Checked Then
                    varTemp = chonDV
                    Select Case varTemp
                        Case TUY_CHON.NONE, TUY_CHON.THONG_TIN_KHAC
                        Case TUY_CHON.ID_DV
                            ' When something is already chosen and units are already marked,
                            ' re-checking everything is skipped.
                            If DTG.CoLuaChon AndAlso DTG.DaChonDonVi Then Exit Sub
                            For Each tn As TELDARA.Controls.TreeNodeEx In trvDV.Nodes
                                tn.Checked = True
                                tn.CheckParent(True, False)
                            Next
                            DTG.DaChonDonVi = True
                        Case TUY_CHON.ID_BP
                            If DTG.CoLuaChon AndAlso DTG.DaChonBoPhan Then Exit Sub
                            For Each tn As TELDARA.Controls.TreeNodeEx In trvBP.Nodes
                                tn.Checked = True
                                tn.CheckParent(True, False)
                            Next
                            DTG.DaChonBoPhan = True
                        Case TUY_CHON.ID_DT
                            If DTG.CoLuaChon AndAlso DTG.DaChonDanhSach Then Exit Sub
                            For Each itm As C1.Win.C1FlexGrid.Row In c1gDanhSach.Rows
                                ' Rows below Rows.Fixed are header rows; for example, with Fixed =
                                ' 1 only rows 1 onward get Checked set.
                                If itm.Index >= c1gDanhSach.Rows.Fixed Then itm.Item("Checked") = True
                            Next
                            DTG.DaChonDanhSach = True
                    End Select
                Else
                    ' KHI UNCHECK
                    varTemp = chonDV
                    Select Case varTemp
                        Case TUY_CHON.ID_DV
                            ' Clears only when units are actually marked; otherwise an existing
                            ' selection is left intact.
                            If DTG.CoLuaChon AndAlso Not DTG.DaChonDonVi Then Exit Sub
                            For Each tn As TELDARA.Controls.TreeNodeEx In trvDV.Nodes
                                tn.Checked = False
                                tn.CheckParent(False, False)
                            Next
                            DTG.DaChonDonVi = False
                        Case TUY_CHON.ID_BP
                            If DTG.CoLuaChon AndAlso Not DTG.DaChonBoPhan Then Exit Sub
                            For Each tn As TELDARA.Controls.TreeNodeEx In trvBP.Nodes
                                tn.Checked = False
                                tn.CheckParent(False, False)
                            Next
                            DTG.DaChonBoPhan = False
                        Case TUY_CHON.ID_DT
                            If DTG.CoLuaChon AndAlso Not DTG.DaChonDanhSach Then Exit Sub
                            For Each itm As C1.Win.C1FlexGrid.Row In c1gDanhSach.Rows
                                If itm.Index >= c1gDanhSach.Rows.Fixed Then itm.Item("Checked") = False
                            Next
                            DTG.DaChonDanhSach = False
                        Case TUY_CHON.NONE, TUY_CHON.THONG_TIN_KHAC
                    End Select
                    ' CoLuaChon stays true while any of the four DaChon flags is still set after
                    ' the clear.
                    If DTG.DaChonDonVi Or DTG.DaChonBoPhan Or DTG.DaChonDanhSach Or DTG.DaChonKhac Then
                        DTG.CoLuaChon = True
                    Else
                        DTG.CoLuaChon = False
                    End If
                End If

            Catch ex As Exception
                ' Errors are logged and shown as a message instead of leaving the handler.
                My.Application.Log.WriteException(ex)
                Bugs_ID(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End Try
        End If
    End Sub

    Private Sub chktxtBP_CheckedChanged(sender As Object, e As EventArgs)
        ' The grid is editable only while chktxtBP is checked, and column 0 is typed Boolean to
        ' hold check values.
        c1gDanhSach.Enabled = chktxtBP.Checked
        c1gDanhSach.Cols(0).DataType = GetType(Boolean)
    End Sub

End Class
