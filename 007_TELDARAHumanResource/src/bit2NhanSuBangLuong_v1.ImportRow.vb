' Fills this object's properties from one DataRow by copying each cell into the property named
' like the BangLuongColumns member used to look it up. Each copy is guarded, so a column missing
' from the row's table, or a cell holding DBNull, leaves that property as it was. Every value
' except CLE is assigned as a plain Object and converted to the property's type at run time.
' Conversion failures, and any other exception, go to a single handler that logs the error, shows
' it to the user and rethrows it, so the caller can tell the import stopped part way.
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager
Partial Public Class bit2NhanSuBangLuong_v1

    ''' <summary>
    ''' Merges the row into the object rather than resetting it, because the method only ever
    ''' writes. On a new object, skipped columns keep their defaults. On an object that was already
    ''' filled, they keep the old values. Reusing one instance for several rows can therefore carry
    ''' a value from an earlier row into a later one. Nothing is returned; callers read the result
    ''' from the properties after the call.
    ''' </summary>
    Public Sub ImportFromDR(drHRM_BangLuong As DataRow)
        ' One Try covers every assignment, so the first line that throws skips all the lines after
        ' it and jumps to the handler. Nothing rolls back the properties that were already written
        ' before the failure.
        Try
            ' Every line follows the same two-part test. Columns.Contains runs first so that a
            ' table without this column is skipped instead of throwing when the indexer is
            ' used. AndAlso short-circuits, so the cell is never read for a missing column.
            ' Contains and the row indexer resolve a column name the same way, so a name that
            ' passes the check can be read on the right-hand side. If drHRM_BangLuong itself
            ' is Nothing, reading .Table here throws. That exception is logged below and passed
            ' on to the caller, with no property changed.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.ID_DT) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.ID_DT)) Then ID_DT = drHRM_BangLuong(BangLuongColumns.ID_DT)
            ' Trace for a table that has NAM but whose cell is DBNull: Contains returns True,
            ' IsDBNull returns True, Not turns that into False, and the If body is skipped. NAM
            ' keeps its earlier value.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.NAM) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.NAM)) Then NAM = drHRM_BangLuong(BangLuongColumns.NAM)
            ' Trace for a THANG cell that holds 7: Contains is True and IsDBNull is False, so the
            ' indexer is read a second time and 7 is converted to THANG's type as it is assigned.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.THANG) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.THANG)) Then THANG = drHRM_BangLuong(BangLuongColumns.THANG)
            ' When the source table was built without an ID_TT column, Contains returns False and
            ' AndAlso stops there. The cell lookup is never made, so no exception is raised and
            ' ID_TT is left untouched.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.ID_TT) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.ID_TT)) Then ID_TT = drHRM_BangLuong(BangLuongColumns.ID_TT)
            ' With no explicit conversion, Visual Basic converts the Object at run time using its
            ' usual rules. If the target property is an integral type, a fractional cell value is
            ' rounded to the nearest even number. For example, 2.5 becomes 2 and 3.5 becomes 4. A
            ' string cell is parsed using the current culture.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TY_GIA) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TY_GIA)) Then TY_GIA = drHRM_BangLuong(BangLuongColumns.TY_GIA)
            ' Example of a partial update: if the LCB value cannot be converted to its property
            ' type, an InvalidCastException is thrown here. By then ID_DT, NAM, THANG, ID_TT and
            ' TY_GIA have already been copied, while LCB and every property below it keep their
            ' previous values.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.LCB) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.LCB)) Then LCB = drHRM_BangLuong(BangLuongColumns.LCB)
            ' A value that is numeric but too large for the target type throws an
            ' OverflowException rather than being truncated. For example, a cell holding
            ' 3000000000 overflows an Integer property. The exception goes to the same handler as
            ' a cast failure.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSLCB) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSLCB)) Then HSLCB = drHRM_BangLuong(BangLuongColumns.HSLCB)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C03) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C03)) Then C03 = drHRM_BangLuong(BangLuongColumns.C03)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C04) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C04)) Then C04 = drHRM_BangLuong(BangLuongColumns.C04)
            ' A cell holding 0 is not DBNull, so it does overwrite the property. If PCTN was 150
            ' it becomes 0 when the cell holds 0, but it stays 150 when the cell is DBNull.
            ' Callers that need to tell "no value" apart from "zero" depend on this difference.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PCTN) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PCTN)) Then PCTN = drHRM_BangLuong(BangLuongColumns.PCTN)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PCTH) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PCTH)) Then PCTH = drHRM_BangLuong(BangLuongColumns.PCTH)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSPC_DH) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSPC_DH)) Then HSPC_DH = drHRM_BangLuong(BangLuongColumns.HSPC_DH)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CNCD) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CNCD)) Then CNCD = drHRM_BangLuong(BangLuongColumns.CNCD)
            ' Each guarded line looks up the column name up to three times: once in Contains, once
            ' for the IsDBNull test and once for the assignment. A row carrying every column
            ' therefore costs several hundred name lookups per call. This matters when the method
            ' runs once per row over a large table.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.NCM) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.NCM)) Then NCM = drHRM_BangLuong(BangLuongColumns.NCM)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C10) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C10)) Then C10 = drHRM_BangLuong(BangLuongColumns.C10)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C11) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C11)) Then C11 = drHRM_BangLuong(BangLuongColumns.C11)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PCCTP) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PCCTP)) Then PCCTP = drHRM_BangLuong(BangLuongColumns.PCCTP)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C13) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C13)) Then C13 = drHRM_BangLuong(BangLuongColumns.C13)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C14) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C14)) Then C14 = drHRM_BangLuong(BangLuongColumns.C14)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSPC_C3) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSPC_C3)) Then HSPC_C3 = drHRM_BangLuong(BangLuongColumns.HSPC_C3)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PCTG) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PCTG)) Then PCTG = drHRM_BangLuong(BangLuongColumns.PCTG)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C17) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C17)) Then C17 = drHRM_BangLuong(BangLuongColumns.C17)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.NCC) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.NCC)) Then NCC = drHRM_BangLuong(BangLuongColumns.NCC)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PCKHAC) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PCKHAC)) Then PCKHAC = drHRM_BangLuong(BangLuongColumns.PCKHAC)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PHEPN) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PHEPN)) Then PHEPN = drHRM_BangLuong(BangLuongColumns.PHEPN)
            ' No line here reads a property that another line writes; each one reads only the row.
            ' The order of the lines therefore changes only how far the method gets before a
            ' failure, not the values that end up in the properties.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PDN) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PDN)) Then PDN = drHRM_BangLuong(BangLuongColumns.PDN)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CTG_N) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CTG_N)) Then CTG_N = drHRM_BangLuong(BangLuongColumns.CTG_N)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLTG_N) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLTG_N)) Then TLTG_N = drHRM_BangLuong(BangLuongColumns.TLTG_N)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CTG_D) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CTG_D)) Then CTG_D = drHRM_BangLuong(BangLuongColumns.CTG_D)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLTG_D) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLTG_D)) Then TLTG_D = drHRM_BangLuong(BangLuongColumns.TLTG_D)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C26) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C26)) Then C26 = drHRM_BangLuong(BangLuongColumns.C26)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C27) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C27)) Then C27 = drHRM_BangLuong(BangLuongColumns.C27)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CCV) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CCV)) Then CCV = drHRM_BangLuong(BangLuongColumns.CCV)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLCV) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLCV)) Then TLCV = drHRM_BangLuong(BangLuongColumns.TLCV)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C30) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C30)) Then C30 = drHRM_BangLuong(BangLuongColumns.C30)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C31) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C31)) Then C31 = drHRM_BangLuong(BangLuongColumns.C31)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CTHEM_NN) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CTHEM_NN)) Then CTHEM_NN = drHRM_BangLuong(BangLuongColumns.CTHEM_NN)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLTHEM_NN) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLTHEM_NN)) Then TLTHEM_NN = drHRM_BangLuong(BangLuongColumns.TLTHEM_NN)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C34) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C34)) Then C34 = drHRM_BangLuong(BangLuongColumns.C34)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C35) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C35)) Then C35 = drHRM_BangLuong(BangLuongColumns.C35)
            ' Each line must use the same identifier on both sides, the BangLuongColumns member
            ' and the property. If the two are mismatched, one column's value lands in another
            ' property without any error. Adding a column to the import means adding one more line
            ' of this same shape.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CPHEP) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CPHEP)) Then CPHEP = drHRM_BangLuong(BangLuongColumns.CPHEP)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLPHEP) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLPHEP)) Then TLPHEP = drHRM_BangLuong(BangLuongColumns.TLPHEP)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.GTHEM_NT) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.GTHEM_NT)) Then GTHEM_NT = drHRM_BangLuong(BangLuongColumns.GTHEM_NT)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLTHEM_NT) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLTHEM_NT)) Then TLTHEM_NT = drHRM_BangLuong(BangLuongColumns.TLTHEM_NT)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.GTHEM_D) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.GTHEM_D)) Then GTHEM_D = drHRM_BangLuong(BangLuongColumns.GTHEM_D)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLTHEM_D) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLTHEM_D)) Then TLTHEM_D = drHRM_BangLuong(BangLuongColumns.TLTHEM_D)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.GTHEM_NN) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.GTHEM_NN)) Then GTHEM_NN = drHRM_BangLuong(BangLuongColumns.GTHEM_NN)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C43) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C43)) Then C43 = drHRM_BangLuong(BangLuongColumns.C43)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.GTHEM_DN) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.GTHEM_DN)) Then GTHEM_DN = drHRM_BangLuong(BangLuongColumns.GTHEM_DN)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLTHEM_DN) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLTHEM_DN)) Then TLTHEM_DN = drHRM_BangLuong(BangLuongColumns.TLTHEM_DN)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.GTHEM_NL) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.GTHEM_NL)) Then GTHEM_NL = drHRM_BangLuong(BangLuongColumns.GTHEM_NL)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLTHEM_NL) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLTHEM_NL)) Then TLTHEM_NL = drHRM_BangLuong(BangLuongColumns.TLTHEM_NL)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.GTHEM_DL) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.GTHEM_DL)) Then GTHEM_DL = drHRM_BangLuong(BangLuongColumns.GTHEM_DL)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLTHEM_DL) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLTHEM_DL)) Then TLTHEM_DL = drHRM_BangLuong(BangLuongColumns.TLTHEM_DL)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C50) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C50)) Then C50 = drHRM_BangLuong(BangLuongColumns.C50)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PCC3) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PCC3)) Then PCC3 = drHRM_BangLuong(BangLuongColumns.PCC3)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C52) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C52)) Then C52 = drHRM_BangLuong(BangLuongColumns.C52)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C53) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C53)) Then C53 = drHRM_BangLuong(BangLuongColumns.C53)
            ' No range or sign checks are made anywhere in the method. A negative cell such as
            ' -200 is stored as -200, and a value that fits the property's type is accepted
            ' whatever its size.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.THUONG_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.THUONG_T)) Then THUONG_T = drHRM_BangLuong(BangLuongColumns.THUONG_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TPHAT_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TPHAT_T)) Then TPHAT_T = drHRM_BangLuong(BangLuongColumns.TPHAT_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.BHXH_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.BHXH_T)) Then BHXH_T = drHRM_BangLuong(BangLuongColumns.BHXH_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.BHYT_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.BHYT_T)) Then BHYT_T = drHRM_BangLuong(BangLuongColumns.BHYT_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TCHUALINH) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TCHUALINH)) Then TCHUALINH = drHRM_BangLuong(BangLuongColumns.TCHUALINH)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TUNG) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TUNG)) Then TUNG = drHRM_BangLuong(BangLuongColumns.TUNG)
            ' TONG is copied as stored in the row, not computed from the other properties filled
            ' here. A row whose stored total disagrees with the values around it is imported
            ' exactly as it is, and any recalculation has to happen elsewhere.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TONG) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TONG)) Then TONG = drHRM_BangLuong(BangLuongColumns.TONG)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C61) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C61)) Then C61 = drHRM_BangLuong(BangLuongColumns.C61)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C62) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C62)) Then C62 = drHRM_BangLuong(BangLuongColumns.C62)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C63) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C63)) Then C63 = drHRM_BangLuong(BangLuongColumns.C63)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.THUCLINH_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.THUCLINH_T)) Then THUCLINH_T = drHRM_BangLuong(BangLuongColumns.THUCLINH_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.LTT) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.LTT)) Then LTT = drHRM_BangLuong(BangLuongColumns.LTT)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLC) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLC)) Then TLC = drHRM_BangLuong(BangLuongColumns.TLC)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLM) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLM)) Then TLM = drHRM_BangLuong(BangLuongColumns.TLM)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSLM) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSLM)) Then HSLM = drHRM_BangLuong(BangLuongColumns.HSLM)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSHTCV_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSHTCV_T)) Then HSHTCV_T = drHRM_BangLuong(BangLuongColumns.HSHTCV_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.DGLM) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.DGLM)) Then DGLM = drHRM_BangLuong(BangLuongColumns.DGLM)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSDT_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSDT_T)) Then HSDT_T = drHRM_BangLuong(BangLuongColumns.HSDT_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSBS) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSBS)) Then HSBS = drHRM_BangLuong(BangLuongColumns.HSBS)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSK_CB) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSK_CB)) Then HSK_CB = drHRM_BangLuong(BangLuongColumns.HSK_CB)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C74) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C74)) Then C74 = drHRM_BangLuong(BangLuongColumns.C74)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C75) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C75)) Then C75 = drHRM_BangLuong(BangLuongColumns.C75)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C76) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C76)) Then C76 = drHRM_BangLuong(BangLuongColumns.C76)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C77) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C77)) Then C77 = drHRM_BangLuong(BangLuongColumns.C77)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C78) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C78)) Then C78 = drHRM_BangLuong(BangLuongColumns.C78)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C79) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C79)) Then C79 = drHRM_BangLuong(BangLuongColumns.C79)
            ' Like TONG, PCTONG is copied from its column and not derived from the other values.
            ' If its column is absent or DBNull, the property keeps its prior value even when the
            ' columns around it were updated in this call.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PCTONG) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PCTONG)) Then PCTONG = drHRM_BangLuong(BangLuongColumns.PCTONG)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C81) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C81)) Then C81 = drHRM_BangLuong(BangLuongColumns.C81)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C82) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C82)) Then C82 = drHRM_BangLuong(BangLuongColumns.C82)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C83) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C83)) Then C83 = drHRM_BangLuong(BangLuongColumns.C83)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C84) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C84)) Then C84 = drHRM_BangLuong(BangLuongColumns.C84)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.C85) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.C85)) Then C85 = drHRM_BangLuong(BangLuongColumns.C85)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.DTTT_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.DTTT_T)) Then DTTT_T = drHRM_BangLuong(BangLuongColumns.DTTT_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.DTGOC) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.DTGOC)) Then DTGOC = drHRM_BangLuong(BangLuongColumns.DTGOC)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.LBS) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.LBS)) Then LBS = drHRM_BangLuong(BangLuongColumns.LBS)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CCD) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CCD)) Then CCD = drHRM_BangLuong(BangLuongColumns.CCD)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSCD) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSCD)) Then HSCD = drHRM_BangLuong(BangLuongColumns.HSCD)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSBHYT) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSBHYT)) Then HSBHYT = drHRM_BangLuong(BangLuongColumns.HSBHYT)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSBHXH) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSBHXH)) Then HSBHXH = drHRM_BangLuong(BangLuongColumns.HSBHXH)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.GTCD) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.GTCD)) Then GTCD = drHRM_BangLuong(BangLuongColumns.GTCD)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSK_TL) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSK_TL)) Then HSK_TL = drHRM_BangLuong(BangLuongColumns.HSK_TL)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TLKIEM_CD) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TLKIEM_CD)) Then TLKIEM_CD = drHRM_BangLuong(BangLuongColumns.TLKIEM_CD)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSGTHEM_NT) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSGTHEM_NT)) Then HSGTHEM_NT = drHRM_BangLuong(BangLuongColumns.HSGTHEM_NT)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSGTHEM_NN) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSGTHEM_NN)) Then HSGTHEM_NN = drHRM_BangLuong(BangLuongColumns.HSGTHEM_NN)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSGTHEM_NL) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSGTHEM_NL)) Then HSGTHEM_NL = drHRM_BangLuong(BangLuongColumns.HSGTHEM_NL)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HSTLTG_D) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HSTLTG_D)) Then HSTLTG_D = drHRM_BangLuong(BangLuongColumns.HSTLTG_D)
            ' An empty string in this cell is not DBNull, so it replaces whatever DIEN_GIAI held
            ' before. If the property is a String and the cell holds a number, the assignment
            ' stores the number's text form under the current culture.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.DIEN_GIAI) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.DIEN_GIAI)) Then DIEN_GIAI = drHRM_BangLuong(BangLuongColumns.DIEN_GIAI)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TONG_SP_DV) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TONG_SP_DV)) Then TONG_SP_DV = drHRM_BangLuong(BangLuongColumns.TONG_SP_DV)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TIEN_SP_DV) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TIEN_SP_DV)) Then TIEN_SP_DV = drHRM_BangLuong(BangLuongColumns.TIEN_SP_DV)
            ' QUY_QLy uses the same mixed-case spelling on both sides. Renaming the property or
            ' the BangLuongColumns member means changing both, or this line will no longer
            ' compile.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.QUY_QLy) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.QUY_QLy)) Then QUY_QLy = drHRM_BangLuong(BangLuongColumns.QUY_QLy)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HS_LUONGDV) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HS_LUONGDV)) Then HS_LUONGDV = drHRM_BangLuong(BangLuongColumns.HS_LUONGDV)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PTR_LC) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PTR_LC)) Then PTR_LC = drHRM_BangLuong(BangLuongColumns.PTR_LC)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.PTR_LM) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.PTR_LM)) Then PTR_LM = drHRM_BangLuong(BangLuongColumns.PTR_LM)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TIEN_CD) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TIEN_CD)) Then TIEN_CD = drHRM_BangLuong(BangLuongColumns.TIEN_CD)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TRUYTHU) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TRUYTHU)) Then TRUYTHU = drHRM_BangLuong(BangLuongColumns.TRUYTHU)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TRUYLINH) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TRUYLINH)) Then TRUYLINH = drHRM_BangLuong(BangLuongColumns.TRUYLINH)
            ' HTC_01 through HTC_20 are written out as twenty separate lines rather than built in
            ' a loop. Each slot is tested on its own, so a table holding only some of them updates
            ' just those properties.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_01) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_01)) Then HTC_01 = drHRM_BangLuong(BangLuongColumns.HTC_01)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_02) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_02)) Then HTC_02 = drHRM_BangLuong(BangLuongColumns.HTC_02)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_03) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_03)) Then HTC_03 = drHRM_BangLuong(BangLuongColumns.HTC_03)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_04) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_04)) Then HTC_04 = drHRM_BangLuong(BangLuongColumns.HTC_04)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_05) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_05)) Then HTC_05 = drHRM_BangLuong(BangLuongColumns.HTC_05)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_06) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_06)) Then HTC_06 = drHRM_BangLuong(BangLuongColumns.HTC_06)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_07) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_07)) Then HTC_07 = drHRM_BangLuong(BangLuongColumns.HTC_07)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_08) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_08)) Then HTC_08 = drHRM_BangLuong(BangLuongColumns.HTC_08)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_09) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_09)) Then HTC_09 = drHRM_BangLuong(BangLuongColumns.HTC_09)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_10) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_10)) Then HTC_10 = drHRM_BangLuong(BangLuongColumns.HTC_10)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_11) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_11)) Then HTC_11 = drHRM_BangLuong(BangLuongColumns.HTC_11)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_12) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_12)) Then HTC_12 = drHRM_BangLuong(BangLuongColumns.HTC_12)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_13) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_13)) Then HTC_13 = drHRM_BangLuong(BangLuongColumns.HTC_13)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_14) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_14)) Then HTC_14 = drHRM_BangLuong(BangLuongColumns.HTC_14)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_15) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_15)) Then HTC_15 = drHRM_BangLuong(BangLuongColumns.HTC_15)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_16) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_16)) Then HTC_16 = drHRM_BangLuong(BangLuongColumns.HTC_16)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_17) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_17)) Then HTC_17 = drHRM_BangLuong(BangLuongColumns.HTC_17)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_18) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_18)) Then HTC_18 = drHRM_BangLuong(BangLuongColumns.HTC_18)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_19) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_19)) Then HTC_19 = drHRM_BangLuong(BangLuongColumns.HTC_19)
            ' HTC_20 is the last slot handled. A further slot added to the table is ignored by
            ' this method until a matching line is added here.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.HTC_20) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.HTC_20)) Then HTC_20 = drHRM_BangLuong(BangLuongColumns.HTC_20)
            ' Only CLE is converted explicitly with CDec, so the value is turned into a Decimal
            ' before it reaches the property. A Double cell of 1E30 exceeds Decimal's range and
            ' throws an OverflowException. A string cell is parsed as a number using the current
            ' culture.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CLE) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CLE)) Then CLE = CDec(drHRM_BangLuong(BangLuongColumns.CLE))
            ' From here on the identifiers mix upper and lower case, but they follow the same
            ' pattern: the property name and the BangLuongColumns member name match character for
            ' character.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.Nhap_Kho_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.Nhap_Kho_T)) Then Nhap_Kho_T = drHRM_BangLuong(BangLuongColumns.Nhap_Kho_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.Xuat_Kho_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.Xuat_Kho_T)) Then Xuat_Kho_T = drHRM_BangLuong(BangLuongColumns.Xuat_Kho_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.Nhap_Kho_TP_T) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.Nhap_Kho_TP_T)) Then Nhap_Kho_TP_T = drHRM_BangLuong(BangLuongColumns.Nhap_Kho_TP_T)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TIEN_NGHI_LE) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TIEN_NGHI_LE)) Then TIEN_NGHI_LE = drHRM_BangLuong(BangLuongColumns.TIEN_NGHI_LE)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.TL_Khac) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.TL_Khac)) Then TL_Khac = drHRM_BangLuong(BangLuongColumns.TL_Khac)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.LuongNgoaiDG) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.LuongNgoaiDG)) Then LuongNgoaiDG = drHRM_BangLuong(BangLuongColumns.LuongNgoaiDG)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CONG_GT_VP) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CONG_GT_VP)) Then CONG_GT_VP = drHRM_BangLuong(BangLuongColumns.CONG_GT_VP)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CONG_GT_DOI) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CONG_GT_DOI)) Then CONG_GT_DOI = drHRM_BangLuong(BangLuongColumns.CONG_GT_DOI)
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CONG_CongNhan) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CONG_CongNhan)) Then CONG_CongNhan = drHRM_BangLuong(BangLuongColumns.CONG_CongNhan)
            ' This is the last copy. Once it runs without an exception, every column that exists
            ' and is not DBNull has been written, and control leaves the Try without reaching the
            ' handler.
            If drHRM_BangLuong.Table.Columns.Contains(BangLuongColumns.CONG_CongNhanPV) AndAlso Not IsDBNull(drHRM_BangLuong(BangLuongColumns.CONG_CongNhanPV)) Then CONG_CongNhanPV = drHRM_BangLuong(BangLuongColumns.CONG_CongNhanPV)
        Catch ex As Exception
            ' The error is written to the log before the message is shown, so it is recorded even
            ' if ShowMessage itself throws.
            Filelog.Logs(InfoForm.File_name, ex)
            ' The exception is rethrown after it is shown, so the caller learns that the
            ' record may be only partly updated. The full ex.ToString, including the stack
            ' trace, is appended to the error text shown to the user.
            ShowMessage(CommonStr.ErrorInForm & ex.ToString, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' A bare Throw keeps the original stack trace, which still points at the assignment
            ' that failed. The caller therefore receives the same exception object that was logged
            ' and shown.
            Throw
        End Try
    End Sub
End Class
