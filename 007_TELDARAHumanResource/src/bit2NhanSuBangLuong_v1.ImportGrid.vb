' Copies one row of a C1FlexGrid into the fields of this partial class, reading each value by
' column key rather than by column position. For every key the cell is tested with IsDBNull. A
' null cell sets the field to 0, or to an empty string for DIEN_GIAI, which is the only text
' field. Any other value is assigned directly and converted implicitly to the field's type. The
' link between each grid key and its field exists only in this method, so the grid's column keys
' and these blocks must be kept in step. Any exception is logged, shown to the user and rethrown,
' and fields assigned before the failure keep their new values.
Imports TELDARA.CoreLib.ExtensionFunc
Partial Public Class bit2NhanSuBangLuong_v1
    ''' <summary>
    ''' The method only reads from the grid and never writes to it. _row is passed to every Item
    ''' call unchanged, with no range check, so a fixed header row or an out-of-range index is not
    ''' filtered out here. Whatever the grid or a conversion raises for that row goes to the handler
    ''' at the end of the method. Callers read the results from the fields afterwards, because
    ''' nothing is returned.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        ' The handler logs the exception against clsMain.Temp.CurrentUser. It then shows the
        ' translated message in a message box and rethrows with a bare Throw, which keeps the
        ' original stack trace. The user sees the box before the caller gets the exception, and
        ' the caller must still handle it.
        Try
            ' Each cell is read twice, once for the IsDBNull test and once for the value. IsDBNull
            ' only matches DBNull.Value, so a cell holding Nothing passes the test and is
            ' assigned. If the field is numeric, Visual Basic gives it the default 0 in that case,
            ' so an empty cell ends up as 0 either way.
            If IsDBNull(C1Grid.Item(_row, "_105")) Then
                ' A DBNull cell and a stored zero both leave ID_DT at 0. Code that reads the field
                ' later cannot tell a missing value from a real zero.
                ID_DT = 0
            Else
                ' The cell value is an Object, so the assignment uses late-bound implicit
                ' conversion to the field's type. Numeric text is parsed using the current
                ' culture, and text that is not numeric throws InvalidCastException, which ends
                ' the copy at this block. If the field is an Integer, a value of 12.5 becomes 12
                ' and 13.5 becomes 14, because the conversion rounds halves to even.
                ID_DT = C1Grid.Item(_row, "_105")
            End If
            ' Every remaining block follows the same test-then-assign pattern, and only the key
            ' and the target field change. To add a column, add one more block that names both.
            If IsDBNull(C1Grid.Item(_row, "_152")) Then
                NAM = 0
            Else
                NAM = C1Grid.Item(_row, "_152")
            End If
            If IsDBNull(C1Grid.Item(_row, "_153")) Then
                THANG = 0
            Else
                THANG = C1Grid.Item(_row, "_153")
            End If
            If IsDBNull(C1Grid.Item(_row, "_104")) Then
                ID_TT = 0
            Else
                ID_TT = C1Grid.Item(_row, "_104")
            End If
            If IsDBNull(C1Grid.Item(_row, "_108")) Then
                TY_GIA = 0
            Else
                TY_GIA = C1Grid.Item(_row, "_108")
            End If
            ' LTT uses a key that matches its field name, while its neighbours use keys like
            ' "_105". Both kinds go through the same Item(row, key) lookup by column name, so
            ' renaming a grid column means renaming the key string here too.
            If IsDBNull(C1Grid.Item(_row, "LTT")) Then
                LTT = 0
            Else
                LTT = C1Grid.Item(_row, "LTT")
            End If
            ' Nothing in the key "_90" ties it to LCB. This block is the only place the pairing is
            ' recorded.
            If IsDBNull(C1Grid.Item(_row, "_90")) Then
                LCB = 0
            Else
                LCB = C1Grid.Item(_row, "_90")
            End If
            If IsDBNull(C1Grid.Item(_row, "_72")) Then
                HSLCB = 0
            Else
                HSLCB = C1Grid.Item(_row, "_72")
            End If
            ' C03 and C04 share their digits with their keys "_03" and "_04". Later fields do not
            ' follow this, for example C10 reads "_28" and C11 reads "_29", so never derive a key
            ' from a field name.
            If IsDBNull(C1Grid.Item(_row, "_03")) Then
                C03 = 0
            Else
                C03 = C1Grid.Item(_row, "_03")
            End If
            If IsDBNull(C1Grid.Item(_row, "_04")) Then
                C04 = 0
            Else
                C04 = C1Grid.Item(_row, "_04")
            End If
            If IsDBNull(C1Grid.Item(_row, "_160")) Then
                PCTN = 0
            Else
                PCTN = C1Grid.Item(_row, "_160")
            End If
            If IsDBNull(C1Grid.Item(_row, "_162")) Then
                PCTH = 0
            Else
                PCTH = C1Grid.Item(_row, "_162")
            End If
            If IsDBNull(C1Grid.Item(_row, "_111")) Then
                HSPC_DH = 0
            Else
                HSPC_DH = C1Grid.Item(_row, "_111")
            End If
            If IsDBNull(C1Grid.Item(_row, "_123")) Then
                CNCD = 0
            Else
                CNCD = C1Grid.Item(_row, "_123")
            End If
            If IsDBNull(C1Grid.Item(_row, "_89")) Then
                NCM = 0
            Else
                NCM = C1Grid.Item(_row, "_89")
            End If
            If IsDBNull(C1Grid.Item(_row, "_28")) Then
                C10 = 0
            Else
                C10 = C1Grid.Item(_row, "_28")
            End If
            If IsDBNull(C1Grid.Item(_row, "_29")) Then
                C11 = 0
            Else
                C11 = C1Grid.Item(_row, "_29")
            End If
            If IsDBNull(C1Grid.Item(_row, "_163")) Then
                PCCTP = 0
            Else
                PCCTP = C1Grid.Item(_row, "_163")
            End If
            ' C13 and C14 read the adjacent keys "_32" and "_33". The lookup is by key, not by
            ' position, so moving columns in the grid does not require changing these blocks.
            If IsDBNull(C1Grid.Item(_row, "_32")) Then
                C13 = 0
            Else
                C13 = C1Grid.Item(_row, "_32")
            End If
            If IsDBNull(C1Grid.Item(_row, "_33")) Then
                C14 = 0
            Else
                C14 = C1Grid.Item(_row, "_33")
            End If
            If IsDBNull(C1Grid.Item(_row, "_112")) Then
                HSPC_C3 = 0
            Else
                HSPC_C3 = C1Grid.Item(_row, "_112")
            End If
            If IsDBNull(C1Grid.Item(_row, "_161")) Then
                PCTG = 0
            Else
                PCTG = C1Grid.Item(_row, "_161")
            End If
            If IsDBNull(C1Grid.Item(_row, "_39")) Then
                C17 = 0
            Else
                C17 = C1Grid.Item(_row, "_39")
            End If
            If IsDBNull(C1Grid.Item(_row, "_131")) Then
                NCC = 0
            Else
                NCC = C1Grid.Item(_row, "_131")
            End If
            If IsDBNull(C1Grid.Item(_row, "_164")) Then
                PCKHAC = 0
            Else
                PCKHAC = C1Grid.Item(_row, "_164")
            End If
            If IsDBNull(C1Grid.Item(_row, "_37")) Then
                PHEPN = 0
            Else
                PHEPN = C1Grid.Item(_row, "_37")
            End If
            If IsDBNull(C1Grid.Item(_row, "PDN")) Then
                PDN = 0
            Else
                PDN = C1Grid.Item(_row, "PDN")
            End If
            If IsDBNull(C1Grid.Item(_row, "_126")) Then
                CTG_N = 0
            Else
                CTG_N = C1Grid.Item(_row, "_126")
            End If
            ' The CTG and TLTG fields come in pairs. CTG_N reads "_126" and CTG_D reads "_125",
            ' while TLTG_N and TLTG_D use keys equal to their own names.
            If IsDBNull(C1Grid.Item(_row, "TLTG_N")) Then
                TLTG_N = 0
            Else
                TLTG_N = C1Grid.Item(_row, "TLTG_N")
            End If
            If IsDBNull(C1Grid.Item(_row, "_125")) Then
                CTG_D = 0
            Else
                CTG_D = C1Grid.Item(_row, "_125")
            End If
            If IsDBNull(C1Grid.Item(_row, "TLTG_D")) Then
                TLTG_D = 0
            Else
                TLTG_D = C1Grid.Item(_row, "TLTG_D")
            End If
            If IsDBNull(C1Grid.Item(_row, "_68")) Then
                C26 = 0
            Else
                C26 = C1Grid.Item(_row, "_68")
            End If
            If IsDBNull(C1Grid.Item(_row, "_69")) Then
                C27 = 0
            Else
                C27 = C1Grid.Item(_row, "_69")
            End If
            If IsDBNull(C1Grid.Item(_row, "_122")) Then
                CCV = 0
            Else
                CCV = C1Grid.Item(_row, "_122")
            End If
            If IsDBNull(C1Grid.Item(_row, "TLCV")) Then
                TLCV = 0
            Else
                TLCV = C1Grid.Item(_row, "TLCV")
            End If
            If IsDBNull(C1Grid.Item(_row, "_40")) Then
                C30 = 0
            Else
                C30 = C1Grid.Item(_row, "_40")
            End If
            If IsDBNull(C1Grid.Item(_row, "_41")) Then
                C31 = 0
            Else
                C31 = C1Grid.Item(_row, "_41")
            End If
            If IsDBNull(C1Grid.Item(_row, "_124")) Then
                CTHEM_NN = 0
            Else
                CTHEM_NN = C1Grid.Item(_row, "_124")
            End If
            If IsDBNull(C1Grid.Item(_row, "_09")) Then
                TLTHEM_NN = 0
            Else
                TLTHEM_NN = C1Grid.Item(_row, "_09")
            End If
            ' C34 and C35 read "_44" and "_45". The next two blocks switch back to keys named
            ' after their fields.
            If IsDBNull(C1Grid.Item(_row, "_44")) Then
                C34 = 0
            Else
                C34 = C1Grid.Item(_row, "_44")
            End If
            If IsDBNull(C1Grid.Item(_row, "_45")) Then
                C35 = 0
            Else
                C35 = C1Grid.Item(_row, "_45")
            End If
            If IsDBNull(C1Grid.Item(_row, "CPHEP")) Then
                CPHEP = 0
            Else
                CPHEP = C1Grid.Item(_row, "CPHEP")
            End If
            If IsDBNull(C1Grid.Item(_row, "TLPHEP")) Then
                TLPHEP = 0
            Else
                TLPHEP = C1Grid.Item(_row, "TLPHEP")
            End If
            If IsDBNull(C1Grid.Item(_row, "_13")) Then
                GTHEM_NT = 0
            Else
                GTHEM_NT = C1Grid.Item(_row, "_13")
            End If
            If IsDBNull(C1Grid.Item(_row, "_07")) Then
                TLTHEM_NT = 0
            Else
                TLTHEM_NT = C1Grid.Item(_row, "_07")
            End If
            If IsDBNull(C1Grid.Item(_row, "_16")) Then
                GTHEM_D = 0
            Else
                GTHEM_D = C1Grid.Item(_row, "_16")
            End If
            If IsDBNull(C1Grid.Item(_row, "_10")) Then
                TLTHEM_D = 0
            Else
                TLTHEM_D = C1Grid.Item(_row, "_10")
            End If
            If IsDBNull(C1Grid.Item(_row, "_15")) Then
                GTHEM_NN = 0
            Else
                GTHEM_NN = C1Grid.Item(_row, "_15")
            End If
            ' C43 is read by the key "C43", unlike the GTHEM and TLTHEM fields around it, which
            ' use underscore-number keys.
            If IsDBNull(C1Grid.Item(_row, "C43")) Then
                C43 = 0
            Else
                C43 = C1Grid.Item(_row, "C43")
            End If
            If IsDBNull(C1Grid.Item(_row, "_14")) Then
                GTHEM_DN = 0
            Else
                GTHEM_DN = C1Grid.Item(_row, "_14")
            End If
            If IsDBNull(C1Grid.Item(_row, "_08")) Then
                TLTHEM_DN = 0
            Else
                TLTHEM_DN = C1Grid.Item(_row, "_08")
            End If
            If IsDBNull(C1Grid.Item(_row, "_12")) Then
                GTHEM_NL = 0
            Else
                GTHEM_NL = C1Grid.Item(_row, "_12")
            End If
            If IsDBNull(C1Grid.Item(_row, "_06")) Then
                TLTHEM_NL = 0
            Else
                TLTHEM_NL = C1Grid.Item(_row, "_06")
            End If
            If IsDBNull(C1Grid.Item(_row, "_11")) Then
                GTHEM_DL = 0
            Else
                GTHEM_DL = C1Grid.Item(_row, "_11")
            End If
            If IsDBNull(C1Grid.Item(_row, "_05")) Then
                TLTHEM_DL = 0
            Else
                TLTHEM_DL = C1Grid.Item(_row, "_05")
            End If
            If IsDBNull(C1Grid.Item(_row, "_30")) Then
                C50 = 0
            Else
                C50 = C1Grid.Item(_row, "_30")
            End If
            If IsDBNull(C1Grid.Item(_row, "_102")) Then
                PCC3 = 0
            Else
                PCC3 = C1Grid.Item(_row, "_102")
            End If
            ' C52 and C53 take "_37" and "_38" in turn, and each block stands alone. A failed
            ' conversion here stops the method with C50 and PCC3 already updated and C53
            ' unchanged.
            If IsDBNull(C1Grid.Item(_row, "_37")) Then
                C52 = 0
            Else
                C52 = C1Grid.Item(_row, "_37")
            End If
            If IsDBNull(C1Grid.Item(_row, "_38")) Then
                C53 = 0
            Else
                C53 = C1Grid.Item(_row, "_38")
            End If
            ' THUONG_T and TPHAT_T are looked up by keys equal to their field names. The BHXH_T
            ' and BHYT_T blocks after them go back to numbered keys.
            If IsDBNull(C1Grid.Item(_row, "THUONG_T")) Then
                THUONG_T = 0
            Else
                THUONG_T = C1Grid.Item(_row, "THUONG_T")
            End If
            If IsDBNull(C1Grid.Item(_row, "TPHAT_T")) Then
                TPHAT_T = 0
            Else
                TPHAT_T = C1Grid.Item(_row, "TPHAT_T")
            End If
            If IsDBNull(C1Grid.Item(_row, "_97")) Then
                BHXH_T = 0
            Else
                BHXH_T = C1Grid.Item(_row, "_97")
            End If
            If IsDBNull(C1Grid.Item(_row, "_98")) Then
                BHYT_T = 0
            Else
                BHYT_T = C1Grid.Item(_row, "_98")
            End If
            If IsDBNull(C1Grid.Item(_row, "_94")) Then
                TCHUALINH = 0
            Else
                TCHUALINH = C1Grid.Item(_row, "_94")
            End If
            If IsDBNull(C1Grid.Item(_row, "TUNG")) Then
                TUNG = 0
            Else
                TUNG = C1Grid.Item(_row, "TUNG")
            End If
            ' TONG is copied from "_17" exactly as the grid holds it. This method does not
            ' recompute it from any other field it reads, and the same applies to PCTONG and
            ' THUCLINH_T below.
            If IsDBNull(C1Grid.Item(_row, "_17")) Then
                TONG = 0
            Else
                TONG = C1Grid.Item(_row, "_17")
            End If
            If IsDBNull(C1Grid.Item(_row, "_56")) Then
                C61 = 0
            Else
                C61 = C1Grid.Item(_row, "_56")
            End If
            If IsDBNull(C1Grid.Item(_row, "_58")) Then
                C62 = 0
            Else
                C62 = C1Grid.Item(_row, "_58")
            End If
            If IsDBNull(C1Grid.Item(_row, "_57")) Then
                C63 = 0
            Else
                C63 = C1Grid.Item(_row, "_57")
            End If
            ' THUCLINH_T, TLC, TLM, HSLM and HSHTCV_T all use keys equal to their field names.
            ' DGLM, the next field, reads "_101".
            If IsDBNull(C1Grid.Item(_row, "THUCLINH_T")) Then
                THUCLINH_T = 0
            Else
                THUCLINH_T = C1Grid.Item(_row, "THUCLINH_T")
            End If
            If IsDBNull(C1Grid.Item(_row, "TLC")) Then
                TLC = 0
            Else
                TLC = C1Grid.Item(_row, "TLC")
            End If
            If IsDBNull(C1Grid.Item(_row, "TLM")) Then
                TLM = 0
            Else
                TLM = C1Grid.Item(_row, "TLM")
            End If
            If IsDBNull(C1Grid.Item(_row, "HSLM")) Then
                HSLM = 0
            Else
                HSLM = C1Grid.Item(_row, "HSLM")
            End If
            If IsDBNull(C1Grid.Item(_row, "HSHTCV_T")) Then
                HSHTCV_T = 0
            Else
                HSHTCV_T = C1Grid.Item(_row, "HSHTCV_T")
            End If
            If IsDBNull(C1Grid.Item(_row, "_101")) Then
                DGLM = 0
            Else
                DGLM = C1Grid.Item(_row, "_101")
            End If
            If IsDBNull(C1Grid.Item(_row, "_114")) Then
                HSDT_T = 0
            Else
                HSDT_T = C1Grid.Item(_row, "_114")
            End If
            If IsDBNull(C1Grid.Item(_row, "_73")) Then
                HSBS = 0
            Else
                HSBS = C1Grid.Item(_row, "_73")
            End If
            If IsDBNull(C1Grid.Item(_row, "_110")) Then
                HSK_CB = 0
            Else
                HSK_CB = C1Grid.Item(_row, "_110")
            End If
            ' C74 reads "_140", while C75 to C79 take the consecutive keys "_46" to "_50". Field
            ' number and key number move together only for that run of five.
            If IsDBNull(C1Grid.Item(_row, "_140")) Then
                C74 = 0
            Else
                C74 = C1Grid.Item(_row, "_140")
            End If
            If IsDBNull(C1Grid.Item(_row, "_46")) Then
                C75 = 0
            Else
                C75 = C1Grid.Item(_row, "_46")
            End If
            If IsDBNull(C1Grid.Item(_row, "_47")) Then
                C76 = 0
            Else
                C76 = C1Grid.Item(_row, "_47")
            End If
            If IsDBNull(C1Grid.Item(_row, "_48")) Then
                C77 = 0
            Else
                C77 = C1Grid.Item(_row, "_48")
            End If
            If IsDBNull(C1Grid.Item(_row, "_49")) Then
                C78 = 0
            Else
                C78 = C1Grid.Item(_row, "_49")
            End If
            If IsDBNull(C1Grid.Item(_row, "_50")) Then
                C79 = 0
            Else
                C79 = C1Grid.Item(_row, "_50")
            End If
            ' PCTONG is a named key in the middle of numbered ones. C81 to C85 after it read "_51"
            ' to "_55".
            If IsDBNull(C1Grid.Item(_row, "PCTONG")) Then
                PCTONG = 0
            Else
                PCTONG = C1Grid.Item(_row, "PCTONG")
            End If
            If IsDBNull(C1Grid.Item(_row, "_51")) Then
                C81 = 0
            Else
                C81 = C1Grid.Item(_row, "_51")
            End If
            If IsDBNull(C1Grid.Item(_row, "_52")) Then
                C82 = 0
            Else
                C82 = C1Grid.Item(_row, "_52")
            End If
            If IsDBNull(C1Grid.Item(_row, "_53")) Then
                C83 = 0
            Else
                C83 = C1Grid.Item(_row, "_53")
            End If
            If IsDBNull(C1Grid.Item(_row, "_54")) Then
                C84 = 0
            Else
                C84 = C1Grid.Item(_row, "_54")
            End If
            If IsDBNull(C1Grid.Item(_row, "_55")) Then
                C85 = 0
            Else
                C85 = C1Grid.Item(_row, "_55")
            End If
            ' DTTT_T, DTGOC and the next several fields read keys in the hundreds, such as "_106"
            ' and "_107". The tests and defaults work exactly as in the blocks above.
            If IsDBNull(C1Grid.Item(_row, "_106")) Then
                DTTT_T = 0
            Else
                DTTT_T = C1Grid.Item(_row, "_106")
            End If
            If IsDBNull(C1Grid.Item(_row, "_107")) Then
                DTGOC = 0
            Else
                DTGOC = C1Grid.Item(_row, "_107")
            End If
            If IsDBNull(C1Grid.Item(_row, "_109")) Then
                LBS = 0
            Else
                LBS = C1Grid.Item(_row, "_109")
            End If
            If IsDBNull(C1Grid.Item(_row, "_121")) Then
                CCD = 0
            Else
                CCD = C1Grid.Item(_row, "_121")
            End If
            If IsDBNull(C1Grid.Item(_row, "_109")) Then
                HSCD = 0
            Else
                HSCD = C1Grid.Item(_row, "_109")
            End If
            ' HSBHYT uses its own name as the key, while HSBHXH right after it reads "_149".
            If IsDBNull(C1Grid.Item(_row, "HSBHYT")) Then
                HSBHYT = 0
            Else
                HSBHYT = C1Grid.Item(_row, "HSBHYT")
            End If
            If IsDBNull(C1Grid.Item(_row, "_149")) Then
                HSBHXH = 0
            Else
                HSBHXH = C1Grid.Item(_row, "_149")
            End If
            If IsDBNull(C1Grid.Item(_row, "_59")) Then
                GTCD = 0
            Else
                GTCD = C1Grid.Item(_row, "_59")
            End If
            If IsDBNull(C1Grid.Item(_row, "_113")) Then
                HSK_TL = 0
            Else
                HSK_TL = C1Grid.Item(_row, "_113")
            End If
            If IsDBNull(C1Grid.Item(_row, "_95")) Then
                TLKIEM_CD = 0
            Else
                TLKIEM_CD = C1Grid.Item(_row, "_95")
            End If
            If IsDBNull(C1Grid.Item(_row, "_151")) Then
                HSGTHEM_NT = 0
            Else
                HSGTHEM_NT = C1Grid.Item(_row, "_151")
            End If
            If IsDBNull(C1Grid.Item(_row, "_75")) Then
                HSGTHEM_NN = 0
            Else
                HSGTHEM_NN = C1Grid.Item(_row, "_75")
            End If
            If IsDBNull(C1Grid.Item(_row, "_74")) Then
                HSGTHEM_NL = 0
            Else
                HSGTHEM_NL = C1Grid.Item(_row, "_74")
            End If
            If IsDBNull(C1Grid.Item(_row, "_115")) Then
                HSTLTG_D = 0
            Else
                HSTLTG_D = C1Grid.Item(_row, "_115")
            End If
            ' TONG_SP_DV and TIEN_SP_DV read "_61" and "_71", and QUY_QLy reads "_93". Like every
            ' numeric block, they fall back to 0 on DBNull.
            If IsDBNull(C1Grid.Item(_row, "_61")) Then
                TONG_SP_DV = 0
            Else
                TONG_SP_DV = C1Grid.Item(_row, "_61")
            End If
            If IsDBNull(C1Grid.Item(_row, "_71")) Then
                TIEN_SP_DV = 0
            Else
                TIEN_SP_DV = C1Grid.Item(_row, "_71")
            End If
            If IsDBNull(C1Grid.Item(_row, "_93")) Then
                QUY_QLy = 0
            Else
                QUY_QLy = C1Grid.Item(_row, "_93")
            End If
            ' HS_LUONGDV, PTR_LC, PTR_LM and TIEN_CD are looked up by keys equal to their field
            ' names.
            If IsDBNull(C1Grid.Item(_row, "HS_LUONGDV")) Then
                HS_LUONGDV = 0
            Else
                HS_LUONGDV = C1Grid.Item(_row, "HS_LUONGDV")
            End If
            If IsDBNull(C1Grid.Item(_row, "PTR_LC")) Then
                PTR_LC = 0
            Else
                PTR_LC = C1Grid.Item(_row, "PTR_LC")
            End If
            If IsDBNull(C1Grid.Item(_row, "PTR_LM")) Then
                PTR_LM = 0
            Else
                PTR_LM = C1Grid.Item(_row, "PTR_LM")
            End If
            If IsDBNull(C1Grid.Item(_row, "TIEN_CD")) Then
                TIEN_CD = 0
            Else
                TIEN_CD = C1Grid.Item(_row, "TIEN_CD")
            End If
            If IsDBNull(C1Grid.Item(_row, "_103")) Then
                TRUYTHU = 0
            Else
                TRUYTHU = C1Grid.Item(_row, "_103")
            End If
            If IsDBNull(C1Grid.Item(_row, "_118")) Then
                TRUYLINH = 0
            Else
                TRUYLINH = C1Grid.Item(_row, "_118")
            End If
            ' This is the only block whose null default is the empty string instead of 0. A
            ' non-text cell is converted to text, so a numeric 5 becomes "5". A cell holding
            ' Nothing rather than DBNull leaves DIEN_GIAI as Nothing, not "".
            If IsDBNull(C1Grid.Item(_row, "_154")) Then
                DIEN_GIAI = ""
            Else
                DIEN_GIAI = C1Grid.Item(_row, "_154")
            End If
            ' HTC_01 to HTC_20 are numbered in sequence, but their keys fall into three runs.
            ' HTC_01 to HTC_12 read "_77" to "_88", HTC_13 to HTC_17 read "_116" to "_120", and
            ' HTC_18 to HTC_20 read "_145" to "_147". For example, HTC_13 comes from "_116".
            If IsDBNull(C1Grid.Item(_row, "_77")) Then
                HTC_01 = 0
            Else
                HTC_01 = C1Grid.Item(_row, "_77")
            End If
            If IsDBNull(C1Grid.Item(_row, "_78")) Then
                HTC_02 = 0
            Else
                HTC_02 = C1Grid.Item(_row, "_78")
            End If
            If IsDBNull(C1Grid.Item(_row, "_79")) Then
                HTC_03 = 0
            Else
                HTC_03 = C1Grid.Item(_row, "_79")
            End If
            If IsDBNull(C1Grid.Item(_row, "_80")) Then
                HTC_04 = 0
            Else
                HTC_04 = C1Grid.Item(_row, "_80")
            End If
            If IsDBNull(C1Grid.Item(_row, "_81")) Then
                HTC_05 = 0
            Else
                HTC_05 = C1Grid.Item(_row, "_81")
            End If
            If IsDBNull(C1Grid.Item(_row, "_82")) Then
                HTC_06 = 0
            Else
                HTC_06 = C1Grid.Item(_row, "_82")
            End If
            If IsDBNull(C1Grid.Item(_row, "_83")) Then
                HTC_07 = 0
            Else
                HTC_07 = C1Grid.Item(_row, "_83")
            End If
            If IsDBNull(C1Grid.Item(_row, "_84")) Then
                HTC_08 = 0
            Else
                HTC_08 = C1Grid.Item(_row, "_84")
            End If
            If IsDBNull(C1Grid.Item(_row, "_85")) Then
                HTC_09 = 0
            Else
                HTC_09 = C1Grid.Item(_row, "_85")
            End If
            If IsDBNull(C1Grid.Item(_row, "_86")) Then
                HTC_10 = 0
            Else
                HTC_10 = C1Grid.Item(_row, "_86")
            End If
            If IsDBNull(C1Grid.Item(_row, "_87")) Then
                HTC_11 = 0
            Else
                HTC_11 = C1Grid.Item(_row, "_87")
            End If
            If IsDBNull(C1Grid.Item(_row, "_88")) Then
                HTC_12 = 0
            Else
                HTC_12 = C1Grid.Item(_row, "_88")
            End If
            ' The second run of HTC fields begins here. Keep the field-to-key pairs matched when
            ' inserting or removing an HTC field, because no loop or index ties them together.
            If IsDBNull(C1Grid.Item(_row, "_116")) Then
                HTC_13 = 0
            Else
                HTC_13 = C1Grid.Item(_row, "_116")
            End If
            If IsDBNull(C1Grid.Item(_row, "_117")) Then
                HTC_14 = 0
            Else
                HTC_14 = C1Grid.Item(_row, "_117")
            End If
            If IsDBNull(C1Grid.Item(_row, "_118")) Then
                HTC_15 = 0
            Else
                HTC_15 = C1Grid.Item(_row, "_118")
            End If
            If IsDBNull(C1Grid.Item(_row, "_119")) Then
                HTC_16 = 0
            Else
                HTC_16 = C1Grid.Item(_row, "_119")
            End If
            If IsDBNull(C1Grid.Item(_row, "_120")) Then
                HTC_17 = 0
            Else
                HTC_17 = C1Grid.Item(_row, "_120")
            End If
            If IsDBNull(C1Grid.Item(_row, "_145")) Then
                HTC_18 = 0
            Else
                HTC_18 = C1Grid.Item(_row, "_145")
            End If
            If IsDBNull(C1Grid.Item(_row, "_146")) Then
                HTC_19 = 0
            Else
                HTC_19 = C1Grid.Item(_row, "_146")
            End If
            If IsDBNull(C1Grid.Item(_row, "_147")) Then
                HTC_20 = 0
            Else
                HTC_20 = C1Grid.Item(_row, "_147")
            End If
            ' CLE is read by its own name as the key. The stock fields that follow switch back to
            ' numbered keys.
            If IsDBNull(C1Grid.Item(_row, "CLE")) Then
                CLE = 0
            Else
                CLE = C1Grid.Item(_row, "CLE")
            End If
            ' These keys are not in field order. Nhap_Kho_T reads "_133", Xuat_Kho_T reads "_132"
            ' and Nhap_Kho_TP_T reads "_134", so check each pair on its own when editing.
            If IsDBNull(C1Grid.Item(_row, "_133")) Then
                Nhap_Kho_T = 0
            Else
                Nhap_Kho_T = C1Grid.Item(_row, "_133")
            End If
            If IsDBNull(C1Grid.Item(_row, "_132")) Then
                Xuat_Kho_T = 0
            Else
                Xuat_Kho_T = C1Grid.Item(_row, "_132")
            End If
            If IsDBNull(C1Grid.Item(_row, "_134")) Then
                Nhap_Kho_TP_T = 0
            Else
                Nhap_Kho_TP_T = C1Grid.Item(_row, "_134")
            End If
            If IsDBNull(C1Grid.Item(_row, "TIEN_NGHI_LE")) Then
                TIEN_NGHI_LE = 0
            Else
                TIEN_NGHI_LE = C1Grid.Item(_row, "TIEN_NGHI_LE")
            End If
            ' TL_Khac reads "_92", and LuongNgoaiDG after it reads "_26". The CONG fields that
            ' follow use the keys on either side of that one.
            If IsDBNull(C1Grid.Item(_row, "_92")) Then
                TL_Khac = 0
            Else
                TL_Khac = C1Grid.Item(_row, "_92")
            End If
            If IsDBNull(C1Grid.Item(_row, "_26")) Then
                LuongNgoaiDG = 0
            Else
                LuongNgoaiDG = C1Grid.Item(_row, "_26")
            End If
            ' The CONG fields take "_23", "_24", "_25" and "_27", because "_26" already feeds
            ' LuongNgoaiDG just above.
            If IsDBNull(C1Grid.Item(_row, "_23")) Then
                CONG_GT_VP = 0
            Else
                CONG_GT_VP = C1Grid.Item(_row, "_23")
            End If
            If IsDBNull(C1Grid.Item(_row, "_24")) Then
                CONG_GT_DOI = 0
            Else
                CONG_GT_DOI = C1Grid.Item(_row, "_24")
            End If
            If IsDBNull(C1Grid.Item(_row, "_25")) Then
                CONG_CongNhan = 0
            Else
                CONG_CongNhan = C1Grid.Item(_row, "_25")
            End If
            ' This is the last assignment. If control gets past it, every block above has run and
            ' the object reflects the whole row. An exception at any earlier block leaves the
            ' later fields with their previous values.
            If IsDBNull(C1Grid.Item(_row, "_27")) Then
                CONG_CongNhanPV = 0
            Else
                CONG_CongNhanPV = C1Grid.Item(_row, "_27")
            End If
        Catch ex As System.Exception : clsMain.DebugApp.Error.WriteUserLog(clsMain.Temp.CurrentUser, ex) : MsgBox(Translate(clsMain, ex.Message), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft) : Throw
        End Try
    End Sub
End Class
