' Builds or refreshes one payroll record per employee for the current pay period, then applies
' extra income items and a tax bracket to it. For each employee row, the code gathers salary
' figures from the raise/cut history, insurance flags, the form's salary coefficient, attendance
' values and allowances. It writes the record with Update or Insert, depending on whether one
' already exists for the period's month and year. It then passes extra income items to
' CapNhatKhoanThuNhapKhac and reloads the saved record to set the tax. The save has to come first,
' because the tax step reads the taxable income back from the stored record.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports TELDARA.CoreSystem

Partial Public Class frmTinh_Luong
    Inherits FormBase16

    ''' <summary>
    ''' index is saved as LoaiBangLuong and also selects the employee and payroll tables;
    ''' ThangBaoCao is saved on each record and selects the detail table.
    ''' </summary>
    Private Sub BaoCaoHangThang(index As Integer, ThangBaoCao As Integer)
        Dim bc As bit2NhanSuBangLuong1 = Nothing
        Dim bcThue As bit2NhanSuBangLuong1 = Nothing
        Dim st() As String = Nothing
        Dim st1() As String = Nothing

        Dim dtbChiTiet As DataTable = cnTable.FillDataTable("" & CStr(ThangBaoCao) & "", False)
        Dim strQUERRY As String = "" & CStr(index) & ""
        ' dtbNhanVien is a form-level field, so the employee list stays available after this
        ' method returns.
        dtbNhanVien = cnTable.FillDataTable(strQUERRY, False)
        Dim dtbBangLuong As DataTable = cnTable.FillDataTable("" & CStr(index) & "", False)

        ' Nothing is written unless both the employee table and the payroll table have at least
        ' one row.
        If dtbNhanVien.Rows.Count > 0 And dtbBangLuong.Rows.Count > 0 Then
            For i As Integer = 0 To dtbNhanVien.Rows.Count - 1
                ' The form's clsBangLuong field and the local bc refer to the same new instance.
                clsBangLuong = New bit2NhanSuBangLuong1
                bc = clsBangLuong
                bc.MaNhanVien = CStr(dtbNhanVien.Rows(i)(""))
                bc.Thang = basBangLuong.KyLuong.Thang
                bc.Nam = basBangLuong.KyLuong.Nam
                bc.LoaiBangLuong = index
                bc.ThangBaoCao = ThangBaoCao
                bc.HoTen = dtbNhanVien.Rows(i)("").ToString()
                bc.ChucVu = dtbNhanVien.Rows(i)("").ToString()

                clsTangGiamLuong = New bit2QTrTangGiamLuong
                ' Salary figures come from the employee's raise/cut record when one exists.
                ' Otherwise all three are zero.
                If clsTangGiamLuong.Exist_TGL(CStr(dtbNhanVien.Rows(i)(""))) Then
                    clsTangGiamLuong.Load_TGL(CStr(dtbNhanVien.Rows(i)("")))
                    bc.LuongCoBan = CDbl(clsTangGiamLuong.LuongCoBan)
                    bc.LuongBaoHiem = CDbl(clsTangGiamLuong.LuongBaoHiem)
                    bc.LuongTrachNhiem = CDbl(clsTangGiamLuong.LuongTrachNhiem)
                Else
                    bc.LuongCoBan = 0
                    bc.LuongBaoHiem = 0
                    bc.LuongTrachNhiem = 0
                End If

                clsBaoHiem = New lstBH_CLS
                If clsBaoHiem.Exist(CStr(dtbNhanVien.Rows(i)(""))) Then
                    clsBaoHiem.Load(CStr(dtbNhanVien.Rows(i)("")))
                    ' A flag is set only when the stored insurance number is non-blank. When no
                    ' insurance record exists, both flags are False.
                    If clsBaoHiem.SoBHXH <> "" Then
                        bc.CoBHXH = True
                    Else
                        bc.CoBHXH = False
                    End If
                    If clsBaoHiem.SoBHYT <> "" Then
                        bc.CoBHYT = True
                    Else
                        bc.CoBHYT = False
                    End If
                Else
                    bc.CoBHXH = False
                    bc.CoBHYT = False
                End If

                ' An empty coefficient box falls back to 1. Otherwise the box's Value is used.
                If Me.ucThongSo.txtHeSo.Text <> "" Then
                    bc.HeSoLuong = Me.ucThongSo.txtHeSo.Value
                Else
                    bc.HeSoLuong = 1
                End If

                ' Attendance and money fields are read from the first payroll row, so every
                ' employee in the loop gets the same values.
                bc.NgayCongChuan = CDbl(dtbBangLuong.Rows(0)(""))
                bc.NgayCongThucTe = CDbl(dtbBangLuong.Rows(0)(""))
                bc.NgayNghiPhep = CDbl(dtbBangLuong.Rows(0)(""))
                bc.NgayNghiLe = CDbl(dtbBangLuong.Rows(0)(""))
                bc.NgayNghiKhongLuong = CDbl(dtbBangLuong.Rows(0)(""))
                bc.GioTangCaThuong = CDbl(dtbBangLuong.Rows(0)(""))
                bc.GioTangCaChuNhat = CDbl(dtbBangLuong.Rows(0)(""))
                bc.GioTangCaLe = CDbl(dtbBangLuong.Rows(0)(""))
                bc.GioLamDem = CDbl(dtbBangLuong.Rows(0)(""))
                bc.TienComCa = CDbl(dtbBangLuong.Rows(0)(""))
                bc.TienXangXe = CDbl(dtbBangLuong.Rows(0)(""))
                bc.TienDienThoai = CDbl(dtbBangLuong.Rows(0)(""))
                bc.TienThuong = CDbl(dtbBangLuong.Rows(0)(""))
                bc.TienPhat = CDbl(dtbBangLuong.Rows(0)(""))
                bc.TamUng = CDbl(dtbBangLuong.Rows(0)(""))
                bc.TienBaoHiem = CDbl(dtbBangLuong.Rows(0)(""))

                clsPhuCap = New bit2QTrPhuCap
                ' Without an allowance record, the allowance fields and TongPhuCap keep whatever a
                ' new bit2NhanSuBangLuong1 holds.
                If clsPhuCap.Exist_PC(CStr(dtbNhanVien.Rows(i)(""))) Then
                    clsPhuCap.Load_PC(CStr(dtbNhanVien.Rows(i)("")))
                    bc.PhuCapChucVu = clsPhuCap.PhuCapChucVu
                    bc.PhuCapTrachNhiem = clsPhuCap.PhuCapTrachNhiem
                    bc.PhuCapDocHai = clsPhuCap.PhuCapDocHai
                    bc.PhuCapKhuVuc = clsPhuCap.PhuCapKhuVuc
                    bc.PhuCapThamNien = clsPhuCap.PhuCapThamNien
                    bc.PhuCapNhaO = clsPhuCap.PhuCapNhaO
                    bc.PhuCapDiLai = clsPhuCap.PhuCapDiLai
                    bc.PhuCapAnTrua = clsPhuCap.PhuCapAnTrua
                    bc.PhuCapDienThoai = clsPhuCap.PhuCapDienThoai
                    bc.PhuCapChuyenCan = clsPhuCap.PhuCapChuyenCan
                    bc.PhuCapKyThuat = clsPhuCap.PhuCapKyThuat
                    bc.PhuCapNgoaiNgu = clsPhuCap.PhuCapNgoaiNgu
                    bc.PhuCapThuHut = clsPhuCap.PhuCapThuHut
                    bc.PhuCapConNho = clsPhuCap.PhuCapConNho
                    bc.PhuCapDacBiet = clsPhuCap.PhuCapDacBiet
                    bc.PhuCapKhac1 = clsPhuCap.PhuCapKhac1
                    bc.PhuCapKhac2 = clsPhuCap.PhuCapKhac2
                    ' The total is the sum of the seventeen allowances copied above. For example,
                    ' 1,000,000 for position, 500,000 for lunch and zero for the rest gives
                    ' 1,500,000.
                    bc.TongPhuCap = clsPhuCap.PhuCapChucVu + clsPhuCap.PhuCapTrachNhiem + clsPhuCap.PhuCapDocHai + clsPhuCap.PhuCapKhuVuc + clsPhuCap.PhuCapThamNien + clsPhuCap.PhuCapNhaO + clsPhuCap.PhuCapDiLai + clsPhuCap.PhuCapAnTrua + clsPhuCap.PhuCapDienThoai + clsPhuCap.PhuCapChuyenCan + clsPhuCap.PhuCapKyThuat + clsPhuCap.PhuCapNgoaiNgu + clsPhuCap.PhuCapThuHut + clsPhuCap.PhuCapConNho + clsPhuCap.PhuCapDacBiet + clsPhuCap.PhuCapKhac1 + clsPhuCap.PhuCapKhac2
                End If

                bc.TruyLinh = 0
                bc.TruyThu = 0
                bc.KhauTruKhac = CDbl(dtbBangLuong.Rows(0)(""))
                bc.CongThemKhac = CDbl(dtbBangLuong.Rows(0)(""))

                ' The key is employee, month and year from basBangLuong.KyLuong, so a rerun for
                ' the same period updates the record instead of adding a duplicate.
                If bc.Exist(CStr(dtbNhanVien.Rows(i)("")), basBangLuong.KyLuong.Thang, basBangLuong.KyLuong.Nam) Then
                    bc.Update()
                Else
                    bc.Insert()
                End If
                bc = Nothing

                clsBangLuong = New bit2NhanSuBangLuong1

                If dtbChiTiet.Rows.Count > 0 Then
                    ' The detail text is split into items. Each item is split again, and its first
                    ' two trimmed parts go to CapNhatKhoanThuNhapKhac together with the employee
                    ' value.
                    If Trim(CStr(dtbChiTiet.Rows(0)(""))) <> "" Then
                        st1 = Split(CStr(dtbChiTiet.Rows(0)("")), "")
                        If st1.Length > 0 Then
                            For j As Integer = 0 To st1.Length - 1
                                ' Items without the separator are skipped.
                                st = Split(st1(j), "")
                                If st.Length > 1 Then
                                    CapNhatKhoanThuNhapKhac(Trim(st(0)), Trim(st(1)), CStr(dtbNhanVien.Rows(i)("")))
                                End If
                            Next
                        End If
                    End If
                End If

                ' The bracket table is loaded again for every employee.
                Dim dtbThue As DataTable = cnTable.FillDataTable("", False)
                If dtbThue.Rows.Count > 0 Then
                    For j As Integer = 0 To dtbThue.Rows.Count - 1
                        clsBangLuong = New bit2NhanSuBangLuong1
                        bcThue = clsBangLuong
                        ' The record is reloaded for each bracket, so the values read are the ones
                        ' the earlier Update/Insert and CapNhatKhoanThuNhapKhac left in storage.
                        If clsBangLuong.Exist(CStr(dtbNhanVien.Rows(i)("")), basBangLuong.KyLuong.Thang, basBangLuong.KyLuong.Nam) Then
                            bcThue.Load(CStr(dtbNhanVien.Rows(i)("")), basBangLuong.KyLuong.Thang, basBangLuong.KyLuong.Nam)
                            ' Both bounds are inclusive. When brackets share a boundary, the first
                            ' matching row wins because of Exit For. If no bracket matches, the
                            ' rate and tax are not changed.
                            If CBool(bcThue.ThuNhapTinhThue >= dtbThue.Rows(j)("") And bcThue.ThuNhapTinhThue <= dtbThue.Rows(j)("")) Then
                                bcThue.TyLeThue = CDbl(dtbThue.Rows(j)(""))
                                ' The bracket value is applied as a percentage. For example, 10 on
                                ' a taxable income of 5,000,000 gives 500,000.
                                bcThue.TienThue = CDbl(dtbThue.Rows(j)("") * bcThue.ThuNhapTinhThue / 100)
                                bcThue.DaTinhThue = True
                                bcThue.Update()
                                Exit For
                            End If
                        End If
                        ' Only the local reference is cleared. clsBangLuong still points to the
                        ' last instance created in the loop.
                        bcThue = Nothing
                    Next
                End If
            Next
        End If
    End Sub

End Class
