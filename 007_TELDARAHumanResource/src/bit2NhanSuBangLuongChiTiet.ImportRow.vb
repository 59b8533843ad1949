' Fills this object's properties from one DataRow, with one block per property. Each block looks
' up a column of the same name in the row's table. If the column is there, the cell goes through
' DataHelper.Parse with that property's type (Int32, Decimal, Boolean or String). If it is not,
' the property gets that type's default. Every property is written on each call, so the object
' ends up fully overwritten whatever the row's schema. The blocks share no state and do not depend
' on each other, so their order matters only for the marker block after the last one, which runs
' once every property is set.
Imports TELDARA.Extensions
Partial Public Class bit2NhanSuBangLuongChiTiet
    ''' <summary>
    ''' The row's table may hold any subset of the expected columns. Extra columns are ignored
    ''' because only the names below are ever looked up. Passing Nothing fails at the first
    ''' _RowInfo.Table access with a NullReferenceException, before any property has been changed.
    ''' </summary>
    Public Sub ImportFromDR(_RowInfo As DataRow)
        'Create row info 
        If _RowInfo.Table.Columns.IndexOf("ID") >= 0 Then
            ' How the cell becomes an Int32 is decided inside DataHelper.Parse. This method does
            ' nothing of its own for DBNull or non-numeric text, so any such handling lives there.
            ID = DataHelper.Parse(Of Int32)(_RowInfo.Item("ID"))
        Else
            ' An absent column gives 0 rather than keeping the earlier ID, so reusing an instance
            ' with a row that has fewer columns clears this key instead of leaving the old value.
            ID = 0
        End If
        ' The ID_ keys from here to ID_NGACH_LUONG follow the same pattern as ID: an Int32 parse
        ' when the column is present, 0 when it is not, each independent of the others.
        If _RowInfo.Table.Columns.IndexOf("ID_DT") >= 0 Then
            ID_DT = DataHelper.Parse(Of Int32)(_RowInfo.Item("ID_DT"))
        Else
            ID_DT = 0
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_BANG_LUONG") >= 0 Then
            ID_BANG_LUONG = DataHelper.Parse(Of Int32)(_RowInfo.Item("ID_BANG_LUONG"))
        Else
            ID_BANG_LUONG = 0
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_BAC_LUONG") >= 0 Then
            ID_BAC_LUONG = DataHelper.Parse(Of Int32)(_RowInfo.Item("ID_BAC_LUONG"))
        Else
            ID_BAC_LUONG = 0
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_NGACH_LUONG") >= 0 Then
            ID_NGACH_LUONG = DataHelper.Parse(Of Int32)(_RowInfo.Item("ID_NGACH_LUONG"))
        Else
            ID_NGACH_LUONG = 0
        End If
        ' From here to TONG_THU_NHAP every value is read as Decimal, so fractional amounts are
        ' kept exactly as parsed, and Decimal.Zero is the default for each missing column.
        If _RowInfo.Table.Columns.IndexOf("CONG_CHUAN") >= 0 Then
            CONG_CHUAN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_CHUAN"))
        Else
            ' Worked case: for a table with only ID and CONG_CHUAN columns, IndexOf("CONG_CHUAN")
            ' finds the column and the cell is parsed. IndexOf("CONG_LAM_THEM1") returns -1, -1 >=
            ' 0 is False, and CONG_LAM_THEM1 drops to 0, as does every later field.
            CONG_CHUAN = Decimal.Zero
        End If
        ' CONG_LAM_THEM1 to 3 and the unnumbered CONG_LAM_THEM are separate columns read on their
        ' own. Nothing here adds the numbered ones into the unnumbered one, so a row whose parts
        ' and total disagree is imported exactly as it stands.
        If _RowInfo.Table.Columns.IndexOf("CONG_LAM_THEM1") >= 0 Then
            CONG_LAM_THEM1 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_LAM_THEM1"))
        Else
            CONG_LAM_THEM1 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_LAM_THEM2") >= 0 Then
            CONG_LAM_THEM2 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_LAM_THEM2"))
        Else
            CONG_LAM_THEM2 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_LAM_THEM3") >= 0 Then
            CONG_LAM_THEM3 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_LAM_THEM3"))
        Else
            CONG_LAM_THEM3 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_LAM_THEM") >= 0 Then
            CONG_LAM_THEM = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_LAM_THEM"))
        Else
            CONG_LAM_THEM = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_NGAY_NGHI") >= 0 Then
            CONG_NGAY_NGHI = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_NGAY_NGHI"))
        Else
            CONG_NGAY_NGHI = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_NGAY_LE") >= 0 Then
            CONG_NGAY_LE = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_NGAY_LE"))
        Else
            CONG_NGAY_LE = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_NGOAI_GIO") >= 0 Then
            CONG_NGOAI_GIO = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_NGOAI_GIO"))
        Else
            CONG_NGOAI_GIO = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_THUONG") >= 0 Then
            CONG_THUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_THUONG"))
        Else
            CONG_THUONG = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_PHAT") >= 0 Then
            CONG_PHAT = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_PHAT"))
        Else
            CONG_PHAT = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_KHONG_LUONG") >= 0 Then
            CONG_KHONG_LUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_KHONG_LUONG"))
        Else
            CONG_KHONG_LUONG = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_TRU_LUONG") >= 0 Then
            CONG_TRU_LUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_TRU_LUONG"))
        Else
            CONG_TRU_LUONG = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CONG_TINH_LUONG") >= 0 Then
            CONG_TINH_LUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("CONG_TINH_LUONG"))
        Else
            CONG_TINH_LUONG = Decimal.Zero
        End If
        ' LUONG_CB, HE_SO_LUONG, MUC_LUONG and PTR_LUONG are stored side by side with no product
        ' or check between them. For example, HE_SO_LUONG 2 and LUONG_CB 100 leave MUC_LUONG at
        ' whatever its own column holds, or 0 if that column is absent, not 200.
        If _RowInfo.Table.Columns.IndexOf("LUONG_CB") >= 0 Then
            LUONG_CB = DataHelper.Parse(Of Decimal)(_RowInfo.Item("LUONG_CB"))
        Else
            LUONG_CB = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("HE_SO_LUONG") >= 0 Then
            HE_SO_LUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("HE_SO_LUONG"))
        Else
            HE_SO_LUONG = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("MUC_LUONG") >= 0 Then
            MUC_LUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("MUC_LUONG"))
        Else
            MUC_LUONG = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PTR_LUONG") >= 0 Then
            PTR_LUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PTR_LUONG"))
        Else
            PTR_LUONG = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("NGAY_LUONG") >= 0 Then
            NGAY_LUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("NGAY_LUONG"))
        Else
            NGAY_LUONG = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("HE_SO_PHU_CAP") >= 0 Then
            HE_SO_PHU_CAP = DataHelper.Parse(Of Decimal)(_RowInfo.Item("HE_SO_PHU_CAP"))
        Else
            HE_SO_PHU_CAP = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("LUONG_SAN_PHAM") >= 0 Then
            LUONG_SAN_PHAM = DataHelper.Parse(Of Decimal)(_RowInfo.Item("LUONG_SAN_PHAM"))
        Else
            LUONG_SAN_PHAM = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("LUONG_LAM_THEM") >= 0 Then
            LUONG_LAM_THEM = DataHelper.Parse(Of Decimal)(_RowInfo.Item("LUONG_LAM_THEM"))
        Else
            LUONG_LAM_THEM = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_LUONG") >= 0 Then
            TIEN_LUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_LUONG"))
        Else
            TIEN_LUONG = Decimal.Zero
        End If
        ' THUONG_DU_AN, THUONG_NGAY_LE and THUONG_KHAC are not summed into TIEN_THUONG. That value
        ' comes only from its own column a few blocks below.
        If _RowInfo.Table.Columns.IndexOf("THUONG_DU_AN") >= 0 Then
            THUONG_DU_AN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("THUONG_DU_AN"))
        Else
            THUONG_DU_AN = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("THUONG_NGAY_LE") >= 0 Then
            THUONG_NGAY_LE = DataHelper.Parse(Of Decimal)(_RowInfo.Item("THUONG_NGAY_LE"))
        Else
            THUONG_NGAY_LE = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("THUONG_KHAC") >= 0 Then
            THUONG_KHAC = DataHelper.Parse(Of Decimal)(_RowInfo.Item("THUONG_KHAC"))
        Else
            THUONG_KHAC = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_THUONG") >= 0 Then
            TIEN_THUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_THUONG"))
        Else
            TIEN_THUONG = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_HO_TRO") >= 0 Then
            TIEN_HO_TRO = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_HO_TRO"))
        Else
            TIEN_HO_TRO = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_CTP") >= 0 Then
            TIEN_CTP = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_CTP"))
        Else
            TIEN_CTP = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_KHAC") >= 0 Then
            TIEN_KHAC = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_KHAC"))
        Else
            TIEN_KHAC = Decimal.Zero
        End If
        ' The PC_ run, PC_TIEN_AN through PC_KHAC, is one Decimal per column. No aggregate of them
        ' is kept here, so TIEN_PHU_CAP further down reflects only its own column and not these
        ' values.
        If _RowInfo.Table.Columns.IndexOf("PC_TIEN_AN") >= 0 Then
            PC_TIEN_AN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_TIEN_AN"))
        Else
            PC_TIEN_AN = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_DI_LAI") >= 0 Then
            PC_DI_LAI = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_DI_LAI"))
        Else
            PC_DI_LAI = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_DIEN_THOAI") >= 0 Then
            PC_DIEN_THOAI = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_DIEN_THOAI"))
        Else
            PC_DIEN_THOAI = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_CHUC_VU") >= 0 Then
            PC_CHUC_VU = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_CHUC_VU"))
        Else
            PC_CHUC_VU = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_TRACH_NHIEM") >= 0 Then
            PC_TRACH_NHIEM = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_TRACH_NHIEM"))
        Else
            PC_TRACH_NHIEM = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_KIEM_NHIEM") >= 0 Then
            PC_KIEM_NHIEM = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_KIEM_NHIEM"))
        Else
            PC_KIEM_NHIEM = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_DOC_HAI") >= 0 Then
            PC_DOC_HAI = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_DOC_HAI"))
        Else
            PC_DOC_HAI = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_KHU_VUC") >= 0 Then
            PC_KHU_VUC = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_KHU_VUC"))
        Else
            PC_KHU_VUC = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_THU_HUT") >= 0 Then
            PC_THU_HUT = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_THU_HUT"))
        Else
            PC_THU_HUT = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_THAM_NIEN") >= 0 Then
            PC_THAM_NIEN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_THAM_NIEN"))
        Else
            PC_THAM_NIEN = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_DAC_THU") >= 0 Then
            PC_DAC_THU = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_DAC_THU"))
        Else
            PC_DAC_THU = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_CTP") >= 0 Then
            PC_CTP = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_CTP"))
        Else
            PC_CTP = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_UU_DAI") >= 0 Then
            PC_UU_DAI = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_UU_DAI"))
        Else
            PC_UU_DAI = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_CHUYEN_CAN") >= 0 Then
            PC_CHUYEN_CAN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_CHUYEN_CAN"))
        Else
            PC_CHUYEN_CAN = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_DIEU_CHINH") >= 0 Then
            PC_DIEU_CHINH = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_DIEU_CHINH"))
        Else
            PC_DIEU_CHINH = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_NGOAI_GIO") >= 0 Then
            PC_NGOAI_GIO = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_NGOAI_GIO"))
        Else
            PC_NGOAI_GIO = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_CA1") >= 0 Then
            PC_CA1 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_CA1"))
        Else
            PC_CA1 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_CA2") >= 0 Then
            PC_CA2 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_CA2"))
        Else
            PC_CA2 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_CA3") >= 0 Then
            PC_CA3 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_CA3"))
        Else
            PC_CA3 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PC_KHAC") >= 0 Then
            PC_KHAC = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PC_KHAC"))
        Else
            PC_KHAC = Decimal.Zero
        End If
        ' PHU_CAP1 to PHU_CAP9 are fixed, numbered slots written out one by one. Adding a tenth
        ' means a new property in the class and a new block here, since nothing loops over the
        ' numbers.
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP1") >= 0 Then
            PHU_CAP1 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PHU_CAP1"))
        Else
            PHU_CAP1 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP2") >= 0 Then
            PHU_CAP2 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PHU_CAP2"))
        Else
            PHU_CAP2 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP3") >= 0 Then
            PHU_CAP3 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PHU_CAP3"))
        Else
            PHU_CAP3 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP4") >= 0 Then
            PHU_CAP4 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PHU_CAP4"))
        Else
            PHU_CAP4 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP5") >= 0 Then
            PHU_CAP5 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PHU_CAP5"))
        Else
            PHU_CAP5 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP6") >= 0 Then
            PHU_CAP6 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PHU_CAP6"))
        Else
            PHU_CAP6 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP7") >= 0 Then
            PHU_CAP7 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PHU_CAP7"))
        Else
            PHU_CAP7 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP8") >= 0 Then
            PHU_CAP8 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PHU_CAP8"))
        Else
            PHU_CAP8 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PHU_CAP9") >= 0 Then
            PHU_CAP9 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PHU_CAP9"))
        Else
            PHU_CAP9 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_PHU_CAP") >= 0 Then
            TIEN_PHU_CAP = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_PHU_CAP"))
        Else
            TIEN_PHU_CAP = Decimal.Zero
        End If
        ' TIEN_TAM_UNG and TIEN_GIAM_TRU are plain Decimals with no sign check, so a negative cell
        ' is kept negative and a positive one is not flipped.
        If _RowInfo.Table.Columns.IndexOf("TIEN_TAM_UNG") >= 0 Then
            TIEN_TAM_UNG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_TAM_UNG"))
        Else
            TIEN_TAM_UNG = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_GIAM_TRU") >= 0 Then
            TIEN_GIAM_TRU = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_GIAM_TRU"))
        Else
            TIEN_GIAM_TRU = Decimal.Zero
        End If
        ' TONG_LUONG and TONG_THU_NHAP are copied from the row and never computed from the parts
        ' above. For example, a row with TIEN_LUONG 100 and TIEN_THUONG 20 but no TONG_LUONG
        ' column yields TONG_LUONG = 0, not 120.
        If _RowInfo.Table.Columns.IndexOf("TONG_LUONG") >= 0 Then
            TONG_LUONG = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TONG_LUONG"))
        Else
            TONG_LUONG = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TONG_THU_NHAP") >= 0 Then
            TONG_THU_NHAP = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TONG_THU_NHAP"))
        Else
            TONG_THU_NHAP = Decimal.Zero
        End If
        ' This is the first Boolean field. Each CO_ flag is followed by its PTR_ and TIEN_
        ' columns, but the three are parsed separately, so the flag neither gates nor zeroes its
        ' amounts: a row with CO_BHXH False and TIEN_BHXH 50 keeps 50.
        If _RowInfo.Table.Columns.IndexOf("CO_BHXH") >= 0 Then
            CO_BHXH = DataHelper.Parse(Of Boolean)(_RowInfo.Item("CO_BHXH"))
        Else
            ' A missing flag column ends up False, which cannot be told apart after import from a
            ' cell that parsed to False.
            CO_BHXH = False
        End If
        If _RowInfo.Table.Columns.IndexOf("PTR_BHXH") >= 0 Then
            PTR_BHXH = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PTR_BHXH"))
        Else
            PTR_BHXH = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_BHXH") >= 0 Then
            TIEN_BHXH = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_BHXH"))
        Else
            TIEN_BHXH = Decimal.Zero
        End If
        ' PTR_BHXH_DN and TIEN_BHXH_DN are read between this group's own rate and amount and the
        ' CO_BHYT flag. Only the BHXH and BHYT groups have _DN columns, so a _DN column for BHTN
        ' or KPCD in the row is ignored.
        If _RowInfo.Table.Columns.IndexOf("PTR_BHXH_DN") >= 0 Then
            PTR_BHXH_DN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PTR_BHXH_DN"))
        Else
            PTR_BHXH_DN = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_BHXH_DN") >= 0 Then
            TIEN_BHXH_DN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_BHXH_DN"))
        Else
            TIEN_BHXH_DN = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CO_BHYT") >= 0 Then
            CO_BHYT = DataHelper.Parse(Of Boolean)(_RowInfo.Item("CO_BHYT"))
        Else
            CO_BHYT = False
        End If
        If _RowInfo.Table.Columns.IndexOf("PTR_BHYT") >= 0 Then
            PTR_BHYT = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PTR_BHYT"))
        Else
            PTR_BHYT = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_BHYT") >= 0 Then
            TIEN_BHYT = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_BHYT"))
        Else
            TIEN_BHYT = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("PTR_BHYT_DN") >= 0 Then
            PTR_BHYT_DN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PTR_BHYT_DN"))
        Else
            PTR_BHYT_DN = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_BHYT_DN") >= 0 Then
            TIEN_BHYT_DN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_BHYT_DN"))
        Else
            TIEN_BHYT_DN = Decimal.Zero
        End If
        ' The CO_BHTN and CO_KPCD groups keep the flag, rate and amount layout without the _DN
        ' pair, and their defaults are again False and Decimal.Zero.
        If _RowInfo.Table.Columns.IndexOf("CO_BHTN") >= 0 Then
            CO_BHTN = DataHelper.Parse(Of Boolean)(_RowInfo.Item("CO_BHTN"))
        Else
            CO_BHTN = False
        End If
        If _RowInfo.Table.Columns.IndexOf("PTR_BHTN") >= 0 Then
            PTR_BHTN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PTR_BHTN"))
        Else
            PTR_BHTN = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_BHTN") >= 0 Then
            TIEN_BHTN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_BHTN"))
        Else
            TIEN_BHTN = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("CO_KPCD") >= 0 Then
            CO_KPCD = DataHelper.Parse(Of Boolean)(_RowInfo.Item("CO_KPCD"))
        Else
            CO_KPCD = False
        End If
        If _RowInfo.Table.Columns.IndexOf("PTR_KPCD") >= 0 Then
            PTR_KPCD = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PTR_KPCD"))
        Else
            PTR_KPCD = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("TIEN_KPCD") >= 0 Then
            TIEN_KPCD = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_KPCD"))
        Else
            TIEN_KPCD = Decimal.Zero
        End If
        ' CO_THUE_TN carries a flag and a rate, then a run of THUETN_ columns in place of a single
        ' TIEN_ amount. All of them are read as Decimal and default to zero.
        If _RowInfo.Table.Columns.IndexOf("CO_THUE_TN") >= 0 Then
            CO_THUE_TN = DataHelper.Parse(Of Boolean)(_RowInfo.Item("CO_THUE_TN"))
        Else
            CO_THUE_TN = False
        End If
        If _RowInfo.Table.Columns.IndexOf("PTR_THUE_TN") >= 0 Then
            PTR_THUE_TN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("PTR_THUE_TN"))
        Else
            PTR_THUE_TN = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("THUETN_TIEN_TINH_THUE") >= 0 Then
            THUETN_TIEN_TINH_THUE = DataHelper.Parse(Of Decimal)(_RowInfo.Item("THUETN_TIEN_TINH_THUE"))
        Else
            THUETN_TIEN_TINH_THUE = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("THUETN_GIAM_TRU_BAN_THAN") >= 0 Then
            THUETN_GIAM_TRU_BAN_THAN = DataHelper.Parse(Of Decimal)(_RowInfo.Item("THUETN_GIAM_TRU_BAN_THAN"))
        Else
            THUETN_GIAM_TRU_BAN_THAN = Decimal.Zero
        End If
        ' THUETN_SO_NGUOI_PHU_THUOC is parsed as Decimal like its neighbours, so a cell such as
        ' 2.5 is stored as given. No rounding happens in this method.
        If _RowInfo.Table.Columns.IndexOf("THUETN_SO_NGUOI_PHU_THUOC") >= 0 Then
            THUETN_SO_NGUOI_PHU_THUOC = DataHelper.Parse(Of Decimal)(_RowInfo.Item("THUETN_SO_NGUOI_PHU_THUOC"))
        Else
            THUETN_SO_NGUOI_PHU_THUOC = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("THUETN_GIAM_TRU_PHU_THUOC") >= 0 Then
            THUETN_GIAM_TRU_PHU_THUOC = DataHelper.Parse(Of Decimal)(_RowInfo.Item("THUETN_GIAM_TRU_PHU_THUOC"))
        Else
            THUETN_GIAM_TRU_PHU_THUOC = Decimal.Zero
        End If
        ' THUETN_TIEN_THUE is copied from its column and not derived from THUETN_TIEN_TINH_THUE,
        ' PTR_THUE_TN or the THUETN_GIAM_TRU_ values read just above.
        If _RowInfo.Table.Columns.IndexOf("THUETN_TIEN_THUE") >= 0 Then
            THUETN_TIEN_THUE = DataHelper.Parse(Of Decimal)(_RowInfo.Item("THUETN_TIEN_THUE"))
        Else
            THUETN_TIEN_THUE = Decimal.Zero
        End If
        ' TIEN_THUC_LINH is likewise taken from the row rather than calculated. Any arithmetic
        ' relation between it, the totals and the deductions must already hold in the source data.
        If _RowInfo.Table.Columns.IndexOf("TIEN_THUC_LINH") >= 0 Then
            TIEN_THUC_LINH = DataHelper.Parse(Of Decimal)(_RowInfo.Item("TIEN_THUC_LINH"))
        Else
            TIEN_THUC_LINH = Decimal.Zero
        End If
        ' M1 to M9 are nine more Decimal slots that this method only copies. Each defaults to 0
        ' when its column is missing.
        If _RowInfo.Table.Columns.IndexOf("M1") >= 0 Then
            M1 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("M1"))
        Else
            M1 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("M2") >= 0 Then
            M2 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("M2"))
        Else
            M2 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("M3") >= 0 Then
            M3 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("M3"))
        Else
            M3 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("M4") >= 0 Then
            M4 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("M4"))
        Else
            M4 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("M5") >= 0 Then
            M5 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("M5"))
        Else
            M5 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("M6") >= 0 Then
            M6 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("M6"))
        Else
            M6 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("M7") >= 0 Then
            M7 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("M7"))
        Else
            M7 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("M8") >= 0 Then
            M8 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("M8"))
        Else
            M8 = Decimal.Zero
        End If
        If _RowInfo.Table.Columns.IndexOf("M9") >= 0 Then
            M9 = DataHelper.Parse(Of Decimal)(_RowInfo.Item("M9"))
        Else
            M9 = Decimal.Zero
        End If
        ' GHI_CHU is the only String field and the last assignment, so code placed in the marker
        ' block below sees every property already set.
        If _RowInfo.Table.Columns.IndexOf("GHI_CHU") >= 0 Then
            GHI_CHU = DataHelper.Parse(Of String)(_RowInfo.Item("GHI_CHU"))
        Else
            ' When the column is absent, GHI_CHU becomes String.Empty rather than Nothing. What it
            ' holds when the column exists depends on how DataHelper.Parse converts the cell.
            GHI_CHU = String.Empty
        End If
        '---------------------@Specified.Code@DO_NOT_REMOVE--------------------# 
        '-----------------------------KHOI CODE DAC BIET----------------------# 
        '---------------------@MAKE_CUSTOM_SPECIFIED_CODE..@HERE-------------# 
        'End of Specified Code Block! 
        '-----------------------------FILE SYSTEM TOOLS CODE------------------------------# 
        '------------------------------------END OF FILE-----------------------------------# 
    End Sub
End Class
