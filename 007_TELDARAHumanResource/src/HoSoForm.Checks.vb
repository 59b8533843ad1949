' Checks the required fields of an HR record form and tests whether whole sections of it are still
' unfilled. The Check functions return False when a required control is empty, marking it through
' ErrorProvider1 and moving focus to it. Two of them collect every missing item into one dialog,
' while CheckRegInfoFull stops at the first gap with a system message. The Is…Empty functions take
' no action and only report whether every field in a group is null, zero or blank.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.ExcelHelper
Imports TELDARA.Report.Common
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports TELDARA.LogManager

Partial Public Class HoSoForm
    Inherits FormBase16

#Region "    CHECK HO SO"
    ''' <summary>
    ''' Returns True only when both the house number and the permanent-address selection are
    ''' present. Each missing field adds 1 to i, gets an error icon, takes focus and appends its
    ''' text to sMsg. Because the checks run in order, focus ends on the last missing control. For
    ''' example, if both are missing, i is 2, sMsg holds two texts, one dialog starting with message
    ''' 475546 appears, and the result is False.
    ''' </summary>
    Private Function CheckAccountInfoFull() As Boolean
        Dim i As Integer
        Dim sMsg As String

        sMsg = ""
        i = 0

        If txtSoNha.ValueIsDbNull Then
            i += 1
            SetErrorIcon(txtSoNha, ErrorProvider1, MessageString.Item(566910), ErrorIconAlignment.MiddleLeft)
            txtSoNha.Focus()
            sMsg = sMsg & MessageString.Item(566978)
        End If

        If cbDiaChiThuongTru.SelectedIndex = -1 Then
            i += 1
            SetErrorIcon(cbDiaChiThuongTru, ErrorProvider1, MessageString.Item(567054), ErrorIconAlignment.MiddleLeft)
            cbDiaChiThuongTru.Focus()
            sMsg = sMsg & MessageString.Item(567106)
        End If

        If i > 0 Then
            If sMsg <> "" Then
                ShowMsg(MessageString.Item(475546) & sMsg, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Follows the same pattern as CheckAccountInfoFull for a single field. The grade combo fails
    ''' when nothing is selected, meaning SelectedIndex is -1.
    ''' </summary>
    Private Function CheckWorkDetailFull() As Boolean
        Dim i As Integer
        Dim sMsg As String

        sMsg = ""
        i = 0

        If cboBacLuong.SelectedIndex = -1 Then
            i += 1
            SetErrorIcon(cboBacLuong, ErrorProvider1, MessageString.Item(567166), ErrorIconAlignment.MiddleLeft)
            cboBacLuong.Focus()
            sMsg = sMsg & MessageString.Item(567210)
        End If

        If i > 0 Then
            If sMsg <> "" Then
                ShowMsg(MessageString.Item(475546) & sMsg, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Checks ID number, passport, issue date and birth date in that order and returns False at the
    ''' first missing one. That field gets an error icon, focus and a ShowSysMsg call. Text fields
    ''' count as missing when they are empty after Trim, so text made only of spaces fails.
    ''' </summary>
    Private Function CheckRegInfoFull() As Boolean
        Dim i As Integer
        Dim sMsg As String

        sMsg = ""
        i = 0

        ' The other two Check functions never clear ErrorProvider1, so icons they set stay visible
        ' until this call removes them.
        If ErrorProvider1 IsNot Nothing Then ErrorProvider1.Clear()

        If Trim(txtIDnumber.Text) = "" Then
            i += 1
            SetErrorIcon(txtIDnumber, ErrorProvider1, MessageString.Item(567262), ErrorIconAlignment.MiddleLeft)
            txtIDnumber.Focus()
            ShowSysMsg(MessageString.Item(567262), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return False
        End If

        If Trim(txtPassport.Text) = "" Then
            i += 1
            SetErrorIcon(txtPassport, ErrorProvider1, MessageString.Item(567262), ErrorIconAlignment.MiddleLeft)
            txtPassport.Focus()
            ShowSysMsg(MessageString.Item(567302), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return False
        End If

        If dpCapNgay.ValueIsDbNull Then
            i += 1
            SetErrorIcon(dpCapNgay, ErrorProvider1, MessageString.Item(567342), ErrorIconAlignment.MiddleLeft)
            dpCapNgay.Focus()
            ShowSysMsg(MessageString.Item(567342), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return False
        End If

        If dpCapNgay.ValueIsDbNull Then
            i += 1
            SetErrorIcon(dpCapNgay, ErrorProvider1, MessageString.Item(567402), ErrorIconAlignment.MiddleLeft)
            dpCapNgay.Focus()
            ShowSysMsg(MessageString.Item(567402), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return False
        End If

        If dpNgaySinh.ValueIsDbNull Then
            i += 1
            SetErrorIcon(dpNgaySinh, ErrorProvider1, MessageString.Item(529912), ErrorIconAlignment.MiddleLeft)
            dpNgaySinh.Focus()
            ShowSysMsg(MessageString.Item(529912), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return False
        End If

        If i > 0 Then
            If sMsg <> "" Then
                ShowMsg(MessageString.Item(475546) & sMsg, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns True only if the contract date is null and all of the following hold. The trial-day,
    ''' working-hour, leave-day and coefficient fields are each null or zero. The grade combo's
    ''' SelectedValue is 0. Any one entered value makes the result False. This test reads
    ''' SelectedValue, whereas CheckWorkDetailFull tests SelectedIndex.
    ''' </summary>
    Private Function IsWorkDetailEmpty() As Boolean
        Dim bResult As Boolean

        If dpNgayKyHDLD.ValueIsDbNull And (txtSoNgayThuViec.ValueIsDbNull Or txtSoNgayThuViec.Value = 0) And (txtSoGioLamViec.ValueIsDbNull Or txtSoGioLamViec.Value = 0) And (txtSoNgayPhep.ValueIsDbNull Or txtSoNgayPhep.Value = 0) And cboBacLuong.SelectedValue = 0 And (txtHeSoLuong.ValueIsDbNull Or txtHeSoLuong.Value = 0) Then
            bResult = True
        Else
            bResult = False
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Treats the section as empty only when house number and street are both null and no address
    ''' is selected. The street is not required by CheckAccountInfoFull but still counts here.
    ''' </summary>
    Private Function IsAddressInfoEmpty() As Boolean
        Dim bResult As Boolean

        If txtSoNha.ValueIsDbNull And txtDuongPho.ValueIsDbNull And cbDiaChiThuongTru.SelectedIndex = -1 Then
            bResult = True
        Else
            bResult = False
        End If

        Return bResult
    End Function

    Private Function IsSalaryInfoEmpty() As Boolean
        ' Seventeen numeric fields, from txtLuongCoBan through txtTamUng, are tested in four
        ' nested groups. True is returned only when every one of them is null or zero. The first
        ' group with a non-zero value skips the rest and falls through to False.
        If (txtLuongCoBan.ValueIsDbNull Or txtLuongCoBan.Value = 0) And (txtLuongDongBH.ValueIsDbNull Or txtLuongDongBH.Value = 0) And (txtLuongThuViec.ValueIsDbNull Or txtLuongThuViec.Value = 0) And (txtLuongChinhThuc.ValueIsDbNull Or txtLuongChinhThuc.Value = 0) Then
            If (txtPhuCapAnTrua.ValueIsDbNull Or txtPhuCapAnTrua.Value = 0) And (txtPhuCapXangXe.ValueIsDbNull Or txtPhuCapXangXe.Value = 0) And (txtPhuCapDienThoai.ValueIsDbNull Or txtPhuCapDienThoai.Value = 0) And (txtPhuCapNhaO.ValueIsDbNull Or txtPhuCapNhaO.Value = 0) And (txtPhuCapKhac.ValueIsDbNull Or txtPhuCapKhac.Value = 0) Then
                If (txtBHXH.ValueIsDbNull Or txtBHXH.Value = 0) And (txtBHYT.ValueIsDbNull Or txtBHYT.Value = 0) And (txtBHTN.ValueIsDbNull Or txtBHTN.Value = 0) And (txtKinhPhiCongDoan.ValueIsDbNull Or txtKinhPhiCongDoan.Value = 0) And (txtThueTNCN.ValueIsDbNull Or txtThueTNCN.Value = 0) Then
                    If (txtThuong.ValueIsDbNull Or txtThuong.Value = 0) And (txtKhauTru.ValueIsDbNull Or txtKhauTru.Value = 0) And (txtTamUng.ValueIsDbNull Or txtTamUng.Value = 0) Then
                        Return True
                    End If
                End If
            End If
        End If

        Return False
    End Function

    Private Function IsRegInfoEmpty() As Boolean
        Dim bResult As Boolean = False

        ' Birth date, issue date and ID number must all be empty to reach the inner test. Issue
        ' date appears in both conditions, so the inner If adds only the passport check.
        If dpNgaySinh.ValueIsDbNull And dpCapNgay.ValueIsDbNull And Trim(txtIDnumber.Text) = "" Then
            If dpCapNgay.ValueIsDbNull And Trim(txtPassport.Text) = "" Then
                bResult = True
            End If
        End If

        Return bResult
    End Function
#End Region
End Class
