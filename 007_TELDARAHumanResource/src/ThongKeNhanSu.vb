' Builds HR statistics lists as DataTables through Db.LoadTable, and fills combo boxes from lookup
' tables. The two report queries join each employee with their current assignment row
' (B.HienTai=1) and with a history table: contract history for expiring contracts, salary history
' for upcoming raises. Each method builds its SQL on each call and keeps no state between calls.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem.XString
Imports TELDARA.CoreSystem.XDouble

Public Class ThongKeNhanSu

    Sub LoadCbo(cboname As BitsComboBox, TableName As String, ID As String, Name As String, Optional FilterName As String = "", Optional FilterValue As Integer = -1)
        Dim SQL As String
        Dim TB As DataTable

        ' TableName and FilterName go into the SQL text as they are. For example, ("T", "F", 3)
        ' gives "Select * From T Where F=3".
        SQL = "Select * From " & TableName
        ' The filter applies only when FilterName is non-empty and FilterValue is zero or more, so
        ' the default of -1 loads every row.
        If FilterName <> "" And FilterValue > -1 Then
            SQL &= " Where " & FilterName & "=" & FilterValue
        End If
        TB = Db.LoadTable(SQL)
        With cboname
            .DataColumns = {Name}
            .ValueMember = ID
            .Datasource = TB
            .DisplayMember = Name
        End With
    End Sub
    ''' <summary>
    ''' For each employee, the first branch keeps only the contract whose NgayKetThuc is the latest
    ''' within the range.
    ''' </summary>
    Function Load_DanhSachNV_HetHanHD(Ngay_BD As Date, Ngay_KT As Date) As DataTable
        Dim SQL As String

        ' The second UNION branch lists its columns explicitly to match the column order of
        ' NS_QuaTrinhHopDong used by the first branch's Select *, with X1.HetHan in place of
        ' that table's own HetHan. UNION lists a contract that both branches pick only once.
        SQL = "Select A.NhanVienID,A.MaSoNV,A.HoVaTen,B.PhongBanID,B.ChucVuID,B.LoaiNVID,C.HetHan,C.TinhTrang,Month(C.NgayKy) as Thang,Year(C.NgayKy) as Nam " & _
              "From NS_NhanVien A,NS_CongTac B," & _
                "(" & _
                    "Select * From NS_QuaTrinhHopDong A1 " & _
                    "Where A1.ID=(Select Top 1 ID From NS_QuaTrinhHopDong A2 Where year(A2.NgayKetThuc)<=@Ngay_KT and A2.NgayKetThuc>=@Ngay_BD and A2.NhanVienID =A1.NhanVienID Order By A2.NgayKetThuc DESC) and A1.NgayKetThuc<= @Ngay_KT and A1.NgayKetThuc>=@Ngay_BD " & _
                    "Union " & _
                    "Select A1.NhanVienID,A1.ID,A1.HienTai,A1.NgayKy,A1.NgayBatDauThuViec ,A1.SoLanGiaHan , A1.CongTyID , A1.PhongBanID , A1.ViTriID , A1.LoaiNVID , A1.LoaiHopDongID , A1.LoaiLaoDong , A1.NhomThuNhapID ,A1.NghiViecID , X1.HetHan, A1.DaTra, A1.Stt, A1.Ngay, A1.NguoiTao, A1.NgayTao ,A1.Gio_BD, A1.Gio_KT, A1.NgayKetThuc, A1.NgayHetHan, A1.TinhTrang From NS_QuaTrinhHopDong AS A1 Inner Join ( Select A2.NhanVienID,IIF(A2.NgayHetHan<=@Ngay_KT,2,3) as HetHan,Max(A2.SoLanGiaHan) as SoLanGiaHan From NS_QuaTrinhHopDong A2 Group By A2.NhanVienID,IIF(A2.NgayHetHan<=@Ngay_KT,2,3) ) X1 ON A1.NhanVienID=X1.NhanVienID and A1.SoLanGiaHan=X1.SoLanGiaHan and A1.NgayHetHan<=@Ngay_KT" & _
                ") C " & _
              "Where A.NhanVienID=B.NhanVienID and A.ID=C.NhanVienID " & _
                "and B.HienTai=1 " & _
              "Order By B.PhongBanID,A.ID"
        ' The dates go in as Date parameters, unlike the salary query, which compares formatted
        ' strings.
        Return Db.LoadTable(SQL, {New DbParameter("@Ngay_BD", Ngay_BD), New DbParameter("@Ngay_KT", Ngay_KT)})
    End Function
    Function Load_DanhSachNV_SapTangLuong(Ngay_BD As Date, Ngay_KT As Date) As DataTable
        Dim SQL As String

        ' Both sides are yyyyMMdd strings, so text order matches date order. Between includes both
        ' end days, and any time of day on NgayApDung is ignored.
        SQL = "Select A.NhanVienID,A.MaSoNV,A.HoVaTen,B.PhongBanID,B.ChucVuID,B.LoaiNVID,C.NgayApDung,C.Thang,C.Nam,C.TinhTrang " & _
              "From NS_NhanVien A,NS_CongTac B,NS_QuaTrinhLuong C " & _
              "Where A.NhanVienID=B.NhanVienID and A.ID=C.NhanVienID " & _
                "and Format(C.NgayApDung,'yyyyMMdd') Between @Ngay_BD and @Ngay_KT " & _
                "and B.HienTai=1 " & _
              "Order By B.PhongBanID,C.NgayApDung,A.ID"
        Return Db.LoadTable(SQL, {New DbParameter("@Ngay_BD", Ngay_BD.ToString("yyyyMMdd")), New DbParameter("@Ngay_KT", Ngay_KT.ToString("yyyyMMdd"))})
    End Function

End Class
