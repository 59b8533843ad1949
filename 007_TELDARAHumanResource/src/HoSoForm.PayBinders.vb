' Copies values from the form's controls into four objects held in fields, one per method, for
' social-insurance details, allowances, salary changes and labour contracts. Three of the methods
' write their newMode argument into the record's ID field, while the salary-change method uses the
' form's m_ID_DT instead. An empty date becomes DateTime.MinValue in some places and leaves the
' old value in place in others. Only the insurance binder catches and logs exceptions; the other
' three let conversion errors reach the caller.
Imports TELDARA.Data
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.Report
Imports TELDARA.LogManager

Imports C1.Win.C1FlexGrid

Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

#Region " Class misc. "
    ''' <summary>
    ''' GHI_CHU is cleared on every call. If any conversion fails, the exception is logged under
    ''' this method's name and swallowed, so the object may be left partly filled.
    ''' </summary>
    Private Sub BindToObjectNhanSuBHXH(ByVal newMode As Integer)
        Try
            With Me.bit2NhanSuBHXH
                .ID_DT = newMode
                .MA_BHXH = Trim(txtSoSoBHXH.Text)
                .GHI_CHU = ""
                ' An empty date control stores DateTime.MinValue rather than keeping the previous
                ' date. The same applies to the two dates below.
                If C1Date_BD_BHXH.ValueIsDbNull Then
                    .NGAY_BHXH = DateTime.MinValue
                Else
                    .NGAY_BHXH = CDate(C1Date_BD_BHXH.Value)
                End If
                .NoiCapSo = Trim(txtNoiCapSo.Text)
                If dtpNgayThamGia.ValueIsDbNull Then
                    .NGAY_BATDAU = DateTime.MinValue
                Else
                    .NGAY_BATDAU = CDate(dtpNgayThamGia.Value)
                End If
                If dtpNgayKetThuc.ValueIsDbNull Then
                    .NgayKetThuc = DateTime.MinValue
                Else
                    .NgayKetThuc = CDate(dtpNgayKetThuc.Value)
                End If
            End With
        Catch ex As Exception
            Logger.WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Each field is assigned only when its control holds a usable number. Otherwise the object
    ''' keeps whatever value it already had, so values from an earlier bind can remain. There is no
    ''' Try here, so a failed conversion propagates to the caller.
    ''' </summary>
    Private Sub BindToObjectQuaTrinhPhuCap(ByVal newMode As Integer)
        With Me.bit2QTrPhuCap
            .ID_NhanSu = newMode
            If Not dtpNgayHieuLucPC.ValueIsDbNull Then
                .NgayHieuLuc = CDate(dtpNgayHieuLucPC.Value)
            End If
            ' AndAlso stops CStr from running on a DBNull value. IsNumeric then rejects
            ' non-numeric text, so only a numeric selection sets the ID.
            If (Not IsDBNull(cboLoaiPhuCap.Value) AndAlso Trim(CStr(cboLoaiPhuCap.Value)) <> "") And IsNumeric(cboLoaiPhuCap.Value) Then
                .ID_LoaiPhuCap = CInt(cboLoaiPhuCap.Value)
            End If
            If (Not IsDBNull(cboHinhThucPC.Value) AndAlso Trim(CStr(cboHinhThucPC.Value)) <> "") And IsNumeric(cboHinhThucPC.Value) Then
                .ID_HinhThuc = CInt(cboHinhThucPC.Value)
            End If
            ' The check reads Value, but the conversion reads Text. For example, a Text of "1.5"
            ' stores 1.5.
            If (Not IsDBNull(numHeSoPC.Value) AndAlso Trim(numHeSoPC.Text) <> "") And IsNumeric(numHeSoPC.Value) Then
                .HeSo = CDbl(numHeSoPC.Text)
            End If
            If (Not IsDBNull(cboNgachPC.Value) AndAlso Trim(CStr(cboNgachPC.Value)) <> "") And IsNumeric(cboNgachPC.Value) Then
                .ID_Ngach = CInt(cboNgachPC.Value)
            End If
            If (Not IsDBNull(numMucPhuCap.Value) AndAlso Trim(numMucPhuCap.Text) <> "") And IsNumeric(numMucPhuCap.Value) Then
                .MucPhuCap = CDbl(numMucPhuCap.Text)
            End If
            If (Not IsDBNull(cboBacPC.Value) AndAlso Trim(CStr(cboBacPC.Value)) <> "") And IsNumeric(cboBacPC.Value) Then
                .ID_Bac = CInt(cboBacPC.Value)
            End If
            ' The allowance amounts are checked through Text only. Blank or non-numeric text
            ' leaves the earlier amount unchanged.
            If Trim(numPhuCapChucVu.Text) <> "" And IsNumeric(numPhuCapChucVu.Text) Then
                .PhuCapChucVu = CDbl(numPhuCapChucVu.Text)
            End If
            If Trim(numPhuCapTrachNhiem.Text) <> "" And IsNumeric(numPhuCapTrachNhiem.Text) Then
                .PhuCapTrachNhiem = CDbl(numPhuCapTrachNhiem.Text)
            End If
            If Trim(numPhuCapDocHai.Text) <> "" And IsNumeric(numPhuCapDocHai.Text) Then
                .PhuCapDocHai = CDbl(numPhuCapDocHai.Text)
            End If
            If Trim(numPhuCapKhuVuc.Text) <> "" And IsNumeric(numPhuCapKhuVuc.Text) Then
                .PhuCapKhuVuc = CDbl(numPhuCapKhuVuc.Text)
            End If
            If Trim(numPhuCapThamNien.Text) <> "" And IsNumeric(numPhuCapThamNien.Text) Then
                .PhuCapThamNien = CDbl(numPhuCapThamNien.Text)
            End If
            If Trim(numPhuCapVuotKhung.Text) <> "" And IsNumeric(numPhuCapVuotKhung.Text) Then
                .PhuCapVuotKhung = CDbl(numPhuCapVuotKhung.Text)
            End If
            If Trim(numPhuCapUuDai.Text) <> "" And IsNumeric(numPhuCapUuDai.Text) Then
                .PhuCapUuDai = CDbl(numPhuCapUuDai.Text)
            End If
            If Trim(numPhuCapLuuDong.Text) <> "" And IsNumeric(numPhuCapLuuDong.Text) Then
                .PhuCapLuuDong = CDbl(numPhuCapLuuDong.Text)
            End If
            If Trim(numPhuCapDacBiet.Text) <> "" And IsNumeric(numPhuCapDacBiet.Text) Then
                .PhuCapDacBiet = CDbl(numPhuCapDacBiet.Text)
            End If
            If Trim(numPhuCapThuHut.Text) <> "" And IsNumeric(numPhuCapThuHut.Text) Then
                .PhuCapThuHut = CDbl(numPhuCapThuHut.Text)
            End If
            If Trim(numPhuCapKhac.Text) <> "" And IsNumeric(numPhuCapKhac.Text) Then
                .PhuCapKhac = CDbl(numPhuCapKhac.Text)
            End If
        End With
    End Sub
    ''' <summary>
    ''' newMode is ignored here; the record's ID comes from m_ID_DT.
    ''' </summary>
    Private Sub BindToObjectQTrTangGiamLuong(ByVal newMode As Integer)
        With Me.bit2QTrTangGiamLuong
            .ID_DT = m_ID_DT
            If Not dtpNgayTangGiamLuong.ValueIsDbNull Then
                .NgayHieuLuc = CDate(dtpNgayTangGiamLuong.Value)
            End If
            If Trim(numLuongCuTGL.Text) <> "" And IsNumeric(numLuongCuTGL.Text) Then
                ' The text passes through Double before Decimal. For example, "1500000" becomes
                ' 1500000D.
                .LuongCu = CDec(CDbl(numLuongCuTGL.Text))
            End If
            If Trim(numLuongMoiTGL.Text) <> "" And IsNumeric(numLuongMoiTGL.Text) Then
                .LuongMoi = CDec(CDbl(numLuongMoiTGL.Text))
            End If
            If Trim(numSoThangTGL.Text) <> "" And IsNumeric(numSoThangTGL.Text) Then
                ' CInt rounds halves to the nearest even number, so "2.5" gives 2 and "3.5" gives
                ' 4.
                .SoThang = CInt(CDbl(numSoThangTGL.Text))
            End If
            If Trim(numMucTangGiamTGL.Text) <> "" And IsNumeric(numMucTangGiamTGL.Text) Then
                .MucTangGiam = CDec(CDbl(numMucTangGiamTGL.Text))
            End If
        End With
    End Sub
    ''' <summary>
    ''' An empty start date stores DateTime.MinValue. An empty end date leaves NGAY_KTHD as it was.
    ''' </summary>
    Private Sub BindToObjectQTrHDLD(ByVal newMode As Integer)
        With Me.bit2QTrHDLD
            .ID_DT = newMode
            If C1Date_HD_BD.ValueIsDbNull Then
                .NGAY_BDHD = DateTime.MinValue
            Else
                .NGAY_BDHD = CDate(C1Date_HD_BD.Value)
            End If
            If Not C1Date_HD_KT.ValueIsDbNull Then
                .NGAY_KTHD = CDate(C1Date_HD_KT.Value)
            End If
            ' Unlike the other fields, the contract type has no blank or numeric check. A
            ' selection that CInt cannot convert raises an exception to the caller.
            .ID_HDONG = CInt(cboLoaiHD.SelectedValue)
        End With
    End Sub
#End Region
End Class
