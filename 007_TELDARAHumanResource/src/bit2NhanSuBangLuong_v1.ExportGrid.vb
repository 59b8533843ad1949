' Copies one record held in this instance into a single row of an external grid so that it can be
' exported. ExportToC1R writes each member value into the cell at the given row. It finds each
' column by a key that GetString returns for a fixed numeric id, with one call per field in a
' fixed order. The grid is typed as Object, so each SetData call is bound at run time and works on
' any object that exposes a compatible SetData method. Any failure stops the copy and is reported
' to the user through the message helpers.
Imports TELDARA.Dictionary.clsDictionary
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.clsLanguage
Imports TELDARA.CoreSystem.clsDatabase
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports TELDARA.CoreSystem.XMLFunction
Imports TELDARA.Report.Common
Imports TELDARA.OpenXML

Partial Public Class bit2NhanSuBangLuong_v1
    ''' <summary>
    ''' Fills row _row of C1Grid with this record's values. The caller must already have created
    ''' that row and every column whose key matches a GetString result, because this method adds
    ''' neither. Because the parameter is typed Object, a missing SetData method or a value the grid
    ''' rejects is only detected when that call runs, and it then lands in the Catch below.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        ' All assignments share one Try, so they are not atomic. If, say, the 40th SetData throws,
        ' the first 39 cells already hold values and the rest of the row stays as it was. The
        ' method then reports the error and returns normally.
        Try
            ' Each line pairs a column key, looked up through GetString with a numeric id, with
            ' the matching member. The key, not the column's position, decides where a value
            ' lands. Reordering these lines therefore changes only how much of the row a failed
            ' copy has written.
            C1Grid.SetData(_row, GetString(6688), ID_DT)
            C1Grid.SetData(_row, GetString(13652), NAM)
            C1Grid.SetData(_row, GetString(13662), THANG)
            C1Grid.SetData(_row, GetString(49564), ID_TT)
            C1Grid.SetData(_row, GetString(64684), TY_GIA)
            C1Grid.SetData(_row, GetString(64700), LTT)
            C1Grid.SetData(_row, GetString(64710), LCB)
            C1Grid.SetData(_row, GetString(64720), HSLCB)
            C1Grid.SetData(_row, GetString(64734), C03)
            C1Grid.SetData(_row, GetString(64744), C04)
            C1Grid.SetData(_row, GetString(64754), PCTN)
            C1Grid.SetData(_row, GetString(64766), PCTH)
            C1Grid.SetData(_row, GetString(64778), HSPC_DH)
            C1Grid.SetData(_row, GetString(64796), CNCD)
            C1Grid.SetData(_row, GetString(64808), NCM)
            C1Grid.SetData(_row, GetString(64818), C10)
            C1Grid.SetData(_row, GetString(64828), C11)
            C1Grid.SetData(_row, GetString(64838), PCCTP)
            C1Grid.SetData(_row, GetString(64852), C13)
            C1Grid.SetData(_row, GetString(64862), C14)
            C1Grid.SetData(_row, GetString(64872), HSPC_C3)
            C1Grid.SetData(_row, GetString(64890), PCTG)
            C1Grid.SetData(_row, GetString(64902), C17)
            C1Grid.SetData(_row, GetString(64912), NCC)
            C1Grid.SetData(_row, GetString(64922), PCKHAC)
            C1Grid.SetData(_row, GetString(64938), PHEPN)
            C1Grid.SetData(_row, GetString(64952), PDN)
            C1Grid.SetData(_row, GetString(64962), CTG_N)
            C1Grid.SetData(_row, GetString(64976), TLTG_N)
            C1Grid.SetData(_row, GetString(64992), CTG_D)
            C1Grid.SetData(_row, GetString(65006), TLTG_D)
            C1Grid.SetData(_row, GetString(65022), C26)
            C1Grid.SetData(_row, GetString(65032), C27)
            C1Grid.SetData(_row, GetString(65042), CCV)
            C1Grid.SetData(_row, GetString(65052), TLCV)
            C1Grid.SetData(_row, GetString(65064), C30)
            C1Grid.SetData(_row, GetString(65074), C31)
            C1Grid.SetData(_row, GetString(65084), CTHEM_NN)
            C1Grid.SetData(_row, GetString(65104), TLTHEM_NN)
            C1Grid.SetData(_row, GetString(65126), C34)
            C1Grid.SetData(_row, GetString(65136), C35)
            C1Grid.SetData(_row, GetString(65146), CPHEP)
            C1Grid.SetData(_row, GetString(65160), TLPHEP)
            C1Grid.SetData(_row, GetString(65176), GTHEM_NT)
            C1Grid.SetData(_row, GetString(65196), TLTHEM_NT)
            C1Grid.SetData(_row, GetString(65218), GTHEM_D)
            C1Grid.SetData(_row, GetString(65236), TLTHEM_D)
            C1Grid.SetData(_row, GetString(65256), GTHEM_NN)
            C1Grid.SetData(_row, GetString(65276), C43)
            C1Grid.SetData(_row, GetString(65286), GTHEM_DN)
            C1Grid.SetData(_row, GetString(65306), TLTHEM_DN)
            C1Grid.SetData(_row, GetString(65328), GTHEM_NL)
            C1Grid.SetData(_row, GetString(65348), TLTHEM_NL)
            C1Grid.SetData(_row, GetString(65370), GTHEM_DL)
            C1Grid.SetData(_row, GetString(65390), TLTHEM_DL)
            C1Grid.SetData(_row, GetString(65412), C50)
            C1Grid.SetData(_row, GetString(65422), PCC3)
            C1Grid.SetData(_row, GetString(65434), C52)
            C1Grid.SetData(_row, GetString(65444), C53)
            ' The entries from here through THUCLINH_T follow the same one-key-one-member pattern.
            ' A member that is renamed or removed must be changed here too, or the export stops at
            ' that line.
            C1Grid.SetData(_row, GetString(65454), THUONG_T)
            C1Grid.SetData(_row, GetString(65474), TPHAT_T)
            C1Grid.SetData(_row, GetString(65492), BHXH_T)
            C1Grid.SetData(_row, GetString(65508), BHYT_T)
            C1Grid.SetData(_row, GetString(65524), TCHUALINH)
            C1Grid.SetData(_row, GetString(65546), TUNG)
            C1Grid.SetData(_row, GetString(65558), TONG)
            C1Grid.SetData(_row, GetString(65570), C61)
            C1Grid.SetData(_row, GetString(65580), C62)
            C1Grid.SetData(_row, GetString(65590), C63)
            C1Grid.SetData(_row, GetString(65600), THUCLINH_T)
            C1Grid.SetData(_row, GetString(65624), TLC)
            C1Grid.SetData(_row, GetString(65634), TLM)
            C1Grid.SetData(_row, GetString(65644), HSLM)
            C1Grid.SetData(_row, GetString(65656), HSHTCV_T)
            C1Grid.SetData(_row, GetString(65676), DGLM)
            C1Grid.SetData(_row, GetString(65688), HSDT_T)
            C1Grid.SetData(_row, GetString(65704), HSBS)
            C1Grid.SetData(_row, GetString(65716), HSK_CB)
            C1Grid.SetData(_row, GetString(65732), C74)
            C1Grid.SetData(_row, GetString(65742), C75)
            C1Grid.SetData(_row, GetString(65752), C76)
            C1Grid.SetData(_row, GetString(65762), C77)
            C1Grid.SetData(_row, GetString(65772), C78)
            C1Grid.SetData(_row, GetString(65782), C79)
            C1Grid.SetData(_row, GetString(65792), PCTONG)
            C1Grid.SetData(_row, GetString(65808), C81)
            C1Grid.SetData(_row, GetString(65818), C82)
            C1Grid.SetData(_row, GetString(65828), C83)
            C1Grid.SetData(_row, GetString(65838), C84)
            C1Grid.SetData(_row, GetString(65848), C85)
            C1Grid.SetData(_row, GetString(65858), DTTT_T)
            C1Grid.SetData(_row, GetString(65874), DTGOC)
            C1Grid.SetData(_row, GetString(65888), LBS)
            C1Grid.SetData(_row, GetString(65898), CCD)
            C1Grid.SetData(_row, GetString(65908), HSCD)
            C1Grid.SetData(_row, GetString(65920), HSBHYT)
            C1Grid.SetData(_row, GetString(65936), HSBHXH)
            C1Grid.SetData(_row, GetString(65952), GTCD)
            C1Grid.SetData(_row, GetString(65964), HSK_TL)
            C1Grid.SetData(_row, GetString(65980), TLKIEM_CD)
            C1Grid.SetData(_row, GetString(66002), HSGTHEM_NT)
            C1Grid.SetData(_row, GetString(66026), HSGTHEM_NN)
            C1Grid.SetData(_row, GetString(66050), HSGTHEM_NL)
            C1Grid.SetData(_row, GetString(66074), HSTLTG_D)
            C1Grid.SetData(_row, GetString(66094), TONG_SP_DV)
            C1Grid.SetData(_row, GetString(66118), TIEN_SP_DV)
            C1Grid.SetData(_row, GetString(66142), QUY_QLy)
            C1Grid.SetData(_row, GetString(66160), HS_LUONGDV)
            C1Grid.SetData(_row, GetString(66184), PTR_LC)
            C1Grid.SetData(_row, GetString(66200), PTR_LM)
            C1Grid.SetData(_row, GetString(66216), TIEN_CD)
            C1Grid.SetData(_row, GetString(66234), TRUYTHU)
            C1Grid.SetData(_row, GetString(66252), TRUYLINH)
            ' DIEN_GIAI takes its key from an id outside the ascending run used by its neighbours.
            ' It is still written the same way, and its place in the sequence matters only when a
            ' copy fails partway.
            C1Grid.SetData(_row, GetString(13602), DIEN_GIAI)
            ' The twenty HTC_ members map one-to-one onto twenty keys with evenly spaced ids.
            ' Adding another one needs both a new member and a new key id here.
            C1Grid.SetData(_row, GetString(66272), HTC_01)
            C1Grid.SetData(_row, GetString(66288), HTC_02)
            C1Grid.SetData(_row, GetString(66304), HTC_03)
            C1Grid.SetData(_row, GetString(66320), HTC_04)
            C1Grid.SetData(_row, GetString(66336), HTC_05)
            C1Grid.SetData(_row, GetString(66352), HTC_06)
            C1Grid.SetData(_row, GetString(66368), HTC_07)
            C1Grid.SetData(_row, GetString(66384), HTC_08)
            C1Grid.SetData(_row, GetString(66400), HTC_09)
            C1Grid.SetData(_row, GetString(66416), HTC_10)
            C1Grid.SetData(_row, GetString(66432), HTC_11)
            C1Grid.SetData(_row, GetString(66448), HTC_12)
            C1Grid.SetData(_row, GetString(66464), HTC_13)
            C1Grid.SetData(_row, GetString(66480), HTC_14)
            C1Grid.SetData(_row, GetString(66496), HTC_15)
            C1Grid.SetData(_row, GetString(66512), HTC_16)
            C1Grid.SetData(_row, GetString(66528), HTC_17)
            C1Grid.SetData(_row, GetString(66544), HTC_18)
            C1Grid.SetData(_row, GetString(66560), HTC_19)
            C1Grid.SetData(_row, GetString(66576), HTC_20)
            ' From CLE on, the remaining members are written with the same pattern. Any of them
            ' that holds an unexpected type can make the grid's SetData throw, which ends the copy
            ' at that point.
            C1Grid.SetData(_row, GetString(66592), CLE)
            C1Grid.SetData(_row, GetString(66602), Nhap_Kho_T)
            C1Grid.SetData(_row, GetString(66626), Xuat_Kho_T)
            C1Grid.SetData(_row, GetString(66650), Nhap_Kho_TP_T)
            C1Grid.SetData(_row, GetString(66680), TIEN_NGHI_LE)
            C1Grid.SetData(_row, GetString(66708), TL_Khac)
            C1Grid.SetData(_row, GetString(66726), LuongNgoaiDG)
            C1Grid.SetData(_row, GetString(66754), CONG_GT_VP)
            C1Grid.SetData(_row, GetString(66778), CONG_GT_DOI)
            C1Grid.SetData(_row, GetString(66804), CONG_CongNhan)
            ' This is the last field written. When the copy completes without an exception, every
            ' listed member has been set in the row, and no cell outside these keys is touched.
            C1Grid.SetData(_row, GetString(66834), CONG_CongNhanPV)
        Catch ex As Exception
            ' Reports the failure through MsgError, using the text RString returns for
            ' rName.Caption as context and passing the exception itself.
            MsgError(RString(rName.Caption), ex)
            ' Also shows the user MsgKhongThayDuLieuChuyen followed by the exception text. The
            ' exception is not rethrown, so the caller cannot tell from the call itself that the
            ' row may be incomplete.
            ShowMsgInfo(MsgKhongThayDuLieuChuyen & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

End Class
