Partial Public Class HoSoForm
    Inherits CoreLib.FormBase16


    Private bIsInitForm As Boolean
    Private oThongKeNhanSu As New ThongKeNhanSu
    Private dtLog As DataTable
    Private bIsFromProject As Boolean

    Private Sub btnSearchTK_Click(sender As Object, e As EventArgs)
        Dim sWhere As String = ""
        If cboOrganizationTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboOrganizationTK.SelectedValue)
        End If
        If Trim(txtSearchTK.Text) <> "" Then
            sWhere = sWhere & "" & Trim(txtSearchTK.Text).Replace("'", "''") & ""
        End If
        If chkWorkingTK.Checked Then
            sWhere = sWhere & ""
        End If
        If chkQuitTK.Checked Then
            sWhere = sWhere & ""
        End If
        If dtpFromDateTK.ValueIsDbNull And Not dtpToDateTK.ValueIsDbNull Then
            sWhere = sWhere & "" & dtpToDateTK.Value & ""
        ElseIf Not dtpFromDateTK.ValueIsDbNull And dtpToDateTK.ValueIsDbNull Then
            sWhere = sWhere & "" & dtpFromDateTK.Value & ""
        ElseIf Not dtpFromDateTK.ValueIsDbNull And Not dtpToDateTK.ValueIsDbNull Then
            sWhere = sWhere & "" & dtpFromDateTK.Value & "" & "" & "" & dtpToDateTK.Value & ""
        End If
        If cboDepartmentTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboDepartmentTK.SelectedValue)
        End If
        If cboPositionTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboPositionTK.SelectedValue)
        End If
        If cboGenderTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboGenderTK.SelectedValue)
        End If
        If cboHomeProvinceTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboHomeProvinceTK.SelectedValue)
        End If
        If cboHomeDistrictTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboHomeDistrictTK.SelectedValue)
        End If
        If cboHomeWardTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboHomeWardTK.SelectedValue)
        End If
        If cboLiveProvinceTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboLiveProvinceTK.SelectedValue)
        End If
        If cboLiveDistrictTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboLiveDistrictTK.SelectedValue)
        End If
        If cboLiveWardTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboLiveWardTK.SelectedValue)
        End If
        If cboEthnicTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboEthnicTK.SelectedValue)
        End If
        If cboReligionTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboReligionTK.SelectedValue)
        End If
        If cboEducationTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboEducationTK.SelectedValue)
        End If
        If cboMaritalStatusTK.SelectedIndex > -1 Then
            sWhere = sWhere & "" & CStr(cboMaritalStatusTK.SelectedValue)
        End If
        dtLog = ExecSp("", New CoreLib.DbParameter("", Trim(sWhere), False), False)
        pnlSearchTK.Visible = False
        grdThongKe.ClearFilter()
        If dtLog IsNot Nothing Then
            grdThongKe.Select(grdThongKe.Row, grdThongKe.Col)
            grdThongKe.DataSource = dtLog
        End If
        grdThongKe.AutoSizeGrid(Nothing, CoreLib.AutoSizeModeEnum.AllCells)
        bIsFromProject = True
    End Sub

    Private Sub btnCloseTK_Click(sender As Object, e As EventArgs)
        pnlSearchTK.Visible = False
    End Sub

    Private Sub cboHomeProvinceTK_SelectedIndexChanged(sender As Object, e As EventArgs)
        If bIsInitForm Then
            If IsNumeric(cboHomeProvinceTK.SelectedValue) Then
                oThongKeNhanSu.LoadCbo(cboHomeDistrictTK, "", "", "", "", CInt(cboHomeProvinceTK.SelectedValue))
            Else
                oThongKeNhanSu.LoadCbo(cboHomeDistrictTK, "", "", "", "", 0)
                oThongKeNhanSu.LoadCbo(cboHomeWardTK, "", "", "", "", 0)
            End If
        End If
    End Sub

    Private Sub cboHomeDistrictTK_SelectedIndexChanged(sender As Object, e As EventArgs)
        If bIsInitForm Then
            If IsNumeric(cboHomeDistrictTK.SelectedValue) Then
                oThongKeNhanSu.LoadCbo(cboHomeWardTK, "", "", "", "", CInt(cboHomeDistrictTK.SelectedValue))
            Else
                oThongKeNhanSu.LoadCbo(cboHomeWardTK, "", "", "", "", 0)
            End If
        End If
    End Sub

    Private Sub cboLiveProvinceTK_SelectedIndexChanged(sender As Object, e As EventArgs)
        If bIsInitForm Then
            If IsNumeric(cboLiveProvinceTK.SelectedValue) Then
                oThongKeNhanSu.LoadCbo(cboLiveDistrictTK, "", "", "", "", CInt(cboLiveProvinceTK.SelectedValue))
            Else
                oThongKeNhanSu.LoadCbo(cboLiveDistrictTK, "", "", "", "", 0)
                oThongKeNhanSu.LoadCbo(cboLiveWardTK, "", "", "", "", 0)
            End If
        End If
    End Sub

    Private Sub cboLiveDistrictTK_SelectedIndexChanged(sender As Object, e As EventArgs)
        If bIsInitForm Then
            If IsNumeric(cboLiveDistrictTK.SelectedValue) Then
                oThongKeNhanSu.LoadCbo(cboLiveWardTK, "", "", "", "", CInt(cboLiveDistrictTK.SelectedValue))
            Else
                oThongKeNhanSu.LoadCbo(cboLiveWardTK, "", "", "", "", 0)
            End If
        End If
    End Sub

    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim i As Integer
        If tabMain.SelectedTab Is tabThongKe And grdThongKe.Visible Then
            dtLog = ExecSp("", False)
            If dtLog Is Nothing Then Exit Sub
            For i = 0 To dtLog.Rows.Count - 1
                If dtLog.Rows(i)("") = False Then
                    grdThongKe.Cols(Trim(dtLog.Rows(i)("").ToString)).Visible = False
                Else
                    grdThongKe.Cols(Trim(dtLog.Rows(i)("").ToString)).Visible = True
                End If
            Next
        End If
    End Sub

    Private Sub chkSettingTK_CheckedChanged(sender As Object, e As EventArgs)
        If chkSettingTK.Checked Then
            Setting_Show()
        Else
            pnlSettingTK.Visible = False
        End If
    End Sub

End Class
