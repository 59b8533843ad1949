' Copies every value of one record of this class into an ArrayList and clears those same values,
' the two halves of a round of filling, exporting and reusing an instance. ToArrayList reads the
' members in one fixed sequence, and ResetValue walks the same 145 members in the same sequence,
' so the two lists have to be edited together. Both methods trap any exception in the same way:
' they log it, show a notification and close the shared wait dialog, so the failure never reaches
' the caller.
Partial Public Class bit2NhanSuBangLuong_v1

#Region "Utilities Table"

    ''' <summary>
    ''' Chuyển đổi một đối tượng bằng Arraylist
    ''' </summary>
    ''' <returns>Trả về một đối tượng Table Bằng Arraylist</returns>

    Public Function ToArrayList() As ArrayList

        ' Everything inside the Try runs as one unit, so a failure while reading any member drops
        ' the list built so far and control goes to the Catch instead.
        Try
            ' A fresh ArrayList is built on each call, so changing the returned list never touches
            ' a list returned earlier, and a second call reflects the member values as they are at
            ' that moment.
            Dim arr As New ArrayList
            ' Each member lands at the index given by its place in this sequence: ID_DT is index
            ' 0, NAM is 1, THANG is 2, and so on to CONG_CongNhanPV at index 144. Any code that
            ' reads the list by position depends on this order, so a new member belongs at the
            ' end, or every later index moves by one.
            arr.Add(ID_DT)
            arr.Add(NAM)
            arr.Add(THANG)
            arr.Add(ID_TT)
            arr.Add(TY_GIA)
            arr.Add(LTT)
            arr.Add(LCB)
            arr.Add(HSLCB)
            arr.Add(C03)
            arr.Add(C04)
            arr.Add(PCTN)
            arr.Add(PCTH)
            arr.Add(HSPC_DH)
            arr.Add(CNCD)
            arr.Add(NCM)
            arr.Add(C10)
            arr.Add(C11)
            arr.Add(PCCTP)
            arr.Add(C13)
            arr.Add(C14)
            arr.Add(HSPC_C3)
            arr.Add(PCTG)
            arr.Add(C17)
            arr.Add(NCC)
            arr.Add(PCKHAC)
            arr.Add(PHEPN)
            arr.Add(PDN)
            arr.Add(CTG_N)
            arr.Add(TLTG_N)
            arr.Add(CTG_D)
            arr.Add(TLTG_D)
            arr.Add(C26)
            arr.Add(C27)
            arr.Add(CCV)
            arr.Add(TLCV)
            arr.Add(C30)
            arr.Add(C31)
            arr.Add(CTHEM_NN)
            arr.Add(TLTHEM_NN)
            arr.Add(C34)
            arr.Add(C35)
            arr.Add(CPHEP)
            arr.Add(TLPHEP)
            arr.Add(GTHEM_NT)
            arr.Add(TLTHEM_NT)
            arr.Add(GTHEM_D)
            arr.Add(TLTHEM_D)
            arr.Add(GTHEM_NN)
            arr.Add(C43)
            arr.Add(GTHEM_DN)
            arr.Add(TLTHEM_DN)
            arr.Add(GTHEM_NL)
            arr.Add(TLTHEM_NL)
            arr.Add(GTHEM_DL)
            arr.Add(TLTHEM_DL)
            arr.Add(C50)
            arr.Add(PCC3)
            arr.Add(C52)
            arr.Add(C53)
            arr.Add(THUONG_T)
            arr.Add(TPHAT_T)
            arr.Add(BHXH_T)
            arr.Add(BHYT_T)
            arr.Add(TCHUALINH)
            arr.Add(TUNG)
            arr.Add(TONG)
            arr.Add(C61)
            arr.Add(C62)
            arr.Add(C63)
            arr.Add(THUCLINH_T)
            arr.Add(TLC)
            arr.Add(TLM)
            arr.Add(HSLM)
            arr.Add(HSHTCV_T)
            arr.Add(DGLM)
            arr.Add(HSDT_T)
            arr.Add(HSBS)
            arr.Add(HSK_CB)
            arr.Add(C74)
            arr.Add(C75)
            arr.Add(C76)
            arr.Add(C77)
            arr.Add(C78)
            arr.Add(C79)
            arr.Add(PCTONG)
            arr.Add(C81)
            arr.Add(C82)
            arr.Add(C83)
            arr.Add(C84)
            arr.Add(C85)
            arr.Add(DTTT_T)
            arr.Add(DTGOC)
            arr.Add(LBS)
            arr.Add(CCD)
            arr.Add(HSCD)
            arr.Add(HSBHYT)
            arr.Add(HSBHXH)
            arr.Add(GTCD)
            arr.Add(HSK_TL)
            arr.Add(TLKIEM_CD)
            arr.Add(HSGTHEM_NT)
            arr.Add(HSGTHEM_NN)
            arr.Add(HSGTHEM_NL)
            arr.Add(HSTLTG_D)
            arr.Add(TONG_SP_DV)
            arr.Add(TIEN_SP_DV)
            arr.Add(QUY_QLy)
            arr.Add(HS_LUONGDV)
            arr.Add(PTR_LC)
            arr.Add(PTR_LM)
            arr.Add(TIEN_CD)
            arr.Add(TRUYTHU)
            arr.Add(TRUYLINH)
            ' DIEN_GIAI sits at index 113, among the members before and after it, so its position
            ' alone does not mark it out from them. ResetValue clears it to an empty string rather
            ' than Nothing, so right after a reset this slot holds "".
            arr.Add(DIEN_GIAI)
            arr.Add(HTC_01)
            arr.Add(HTC_02)
            arr.Add(HTC_03)
            arr.Add(HTC_04)
            arr.Add(HTC_05)
            arr.Add(HTC_06)
            arr.Add(HTC_07)
            arr.Add(HTC_08)
            arr.Add(HTC_09)
            arr.Add(HTC_10)
            arr.Add(HTC_11)
            arr.Add(HTC_12)
            arr.Add(HTC_13)
            arr.Add(HTC_14)
            arr.Add(HTC_15)
            arr.Add(HTC_16)
            arr.Add(HTC_17)
            arr.Add(HTC_18)
            arr.Add(HTC_19)
            arr.Add(HTC_20)
            arr.Add(CLE)
            arr.Add(Nhap_Kho_T)
            arr.Add(Xuat_Kho_T)
            arr.Add(Nhap_Kho_TP_T)
            arr.Add(TIEN_NGHI_LE)
            arr.Add(TL_Khac)
            arr.Add(LuongNgoaiDG)
            arr.Add(CONG_GT_VP)
            arr.Add(CONG_GT_DOI)
            arr.Add(CONG_CongNhan)
            arr.Add(CONG_CongNhanPV)

            ' On success the caller gets all 145 entries. Value-type members are boxed as they are
            ' added, so the items come back typed as Object and must be cast when read.
            Return arr
        Catch ex As Exception
            ' The method name is looked up through reflection at run time, so the log entry names
            ' ToArrayList without a hard-coded string.
            log.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            ' The notification text is the shared message title followed by the full text of the
            ' exception, and it is shown with an information icon and left-aligned content.
            Skill.ShowNotify(Skill.MessageTitle & Converter.getFullMessage(ex), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The wait dialog is closed here because a failure would otherwise leave it open over
            ' the form that started the work.
            WaitDialogForm.Close()
        End Try
        ' This line is reached only after an exception, so callers must expect Nothing rather than
        ' a partial list and check for it before indexing.
        Return Nothing

    End Function


    ''' <summary>
    ''' Khởi tạo giá trị mặc định cho đối tượng
    ''' </summary>

    Public Sub ResetValue()

        ' ResetValue prepares the instance for reuse. Fields are cleared one at a time with no
        ' rollback, so an exception partway through leaves the earlier members cleared and the
        ' later ones still holding their old values.
        Try

            ' Assigning Nothing gives a value-type member its type's default, such as 0 for a
            ' number, and gives a reference-type member a null reference. The outcome per member
            ' therefore depends on how each member is declared.
            Me.ID_DT = Nothing
            Me.NAM = Nothing
            Me.THANG = Nothing
            Me.ID_TT = Nothing
            Me.TY_GIA = Nothing
            Me.LTT = Nothing
            Me.LCB = Nothing
            Me.HSLCB = Nothing
            Me.C03 = Nothing
            Me.C04 = Nothing
            Me.PCTN = Nothing
            Me.PCTH = Nothing
            Me.HSPC_DH = Nothing
            Me.CNCD = Nothing
            Me.NCM = Nothing
            Me.C10 = Nothing
            Me.C11 = Nothing
            Me.PCCTP = Nothing
            Me.C13 = Nothing
            Me.C14 = Nothing
            Me.HSPC_C3 = Nothing
            Me.PCTG = Nothing
            Me.C17 = Nothing
            Me.NCC = Nothing
            Me.PCKHAC = Nothing
            Me.PHEPN = Nothing
            Me.PDN = Nothing
            Me.CTG_N = Nothing
            Me.TLTG_N = Nothing
            Me.CTG_D = Nothing
            Me.TLTG_D = Nothing
            Me.C26 = Nothing
            Me.C27 = Nothing
            Me.CCV = Nothing
            Me.TLCV = Nothing
            Me.C30 = Nothing
            Me.C31 = Nothing
            Me.CTHEM_NN = Nothing
            Me.TLTHEM_NN = Nothing
            Me.C34 = Nothing
            Me.C35 = Nothing
            Me.CPHEP = Nothing
            Me.TLPHEP = Nothing
            Me.GTHEM_NT = Nothing
            Me.TLTHEM_NT = Nothing
            Me.GTHEM_D = Nothing
            Me.TLTHEM_D = Nothing
            Me.GTHEM_NN = Nothing
            Me.C43 = Nothing
            Me.GTHEM_DN = Nothing
            Me.TLTHEM_DN = Nothing
            Me.GTHEM_NL = Nothing
            Me.TLTHEM_NL = Nothing
            Me.GTHEM_DL = Nothing
            Me.TLTHEM_DL = Nothing
            Me.C50 = Nothing
            Me.PCC3 = Nothing
            Me.C52 = Nothing
            Me.C53 = Nothing
            Me.THUONG_T = Nothing
            Me.TPHAT_T = Nothing
            Me.BHXH_T = Nothing
            Me.BHYT_T = Nothing
            Me.TCHUALINH = Nothing
            Me.TUNG = Nothing
            Me.TONG = Nothing
            Me.C61 = Nothing
            Me.C62 = Nothing
            Me.C63 = Nothing
            Me.THUCLINH_T = Nothing
            Me.TLC = Nothing
            Me.TLM = Nothing
            Me.HSLM = Nothing
            Me.HSHTCV_T = Nothing
            Me.DGLM = Nothing
            Me.HSDT_T = Nothing
            Me.HSBS = Nothing
            Me.HSK_CB = Nothing
            Me.C74 = Nothing
            Me.C75 = Nothing
            Me.C76 = Nothing
            Me.C77 = Nothing
            Me.C78 = Nothing
            Me.C79 = Nothing
            Me.PCTONG = Nothing
            Me.C81 = Nothing
            Me.C82 = Nothing
            Me.C83 = Nothing
            Me.C84 = Nothing
            Me.C85 = Nothing
            Me.DTTT_T = Nothing
            Me.DTGOC = Nothing
            Me.LBS = Nothing
            Me.CCD = Nothing
            Me.HSCD = Nothing
            Me.HSBHYT = Nothing
            Me.HSBHXH = Nothing
            Me.GTCD = Nothing
            Me.HSK_TL = Nothing
            Me.TLKIEM_CD = Nothing
            Me.HSGTHEM_NT = Nothing
            Me.HSGTHEM_NN = Nothing
            Me.HSGTHEM_NL = Nothing
            Me.HSTLTG_D = Nothing
            Me.TONG_SP_DV = Nothing
            Me.TIEN_SP_DV = Nothing
            Me.QUY_QLy = Nothing
            Me.HS_LUONGDV = Nothing
            Me.PTR_LC = Nothing
            Me.PTR_LM = Nothing
            Me.TIEN_CD = Nothing
            Me.TRUYTHU = Nothing
            Me.TRUYLINH = Nothing
            ' DIEN_GIAI is the one member cleared to an empty string instead of Nothing, so code
            ' that reads it after a reset gets "" and not a null reference.
            Me.DIEN_GIAI = ""
            Me.HTC_01 = Nothing
            Me.HTC_02 = Nothing
            Me.HTC_03 = Nothing
            Me.HTC_04 = Nothing
            Me.HTC_05 = Nothing
            Me.HTC_06 = Nothing
            Me.HTC_07 = Nothing
            Me.HTC_08 = Nothing
            Me.HTC_09 = Nothing
            Me.HTC_10 = Nothing
            Me.HTC_11 = Nothing
            Me.HTC_12 = Nothing
            Me.HTC_13 = Nothing
            Me.HTC_14 = Nothing
            Me.HTC_15 = Nothing
            Me.HTC_16 = Nothing
            Me.HTC_17 = Nothing
            Me.HTC_18 = Nothing
            Me.HTC_19 = Nothing
            Me.HTC_20 = Nothing
            Me.CLE = Nothing
            Me.Nhap_Kho_T = Nothing
            Me.Xuat_Kho_T = Nothing
            Me.Nhap_Kho_TP_T = Nothing
            Me.TIEN_NGHI_LE = Nothing
            Me.TL_Khac = Nothing
            Me.LuongNgoaiDG = Nothing
            Me.CONG_GT_VP = Nothing
            Me.CONG_GT_DOI = Nothing
            Me.CONG_CongNhan = Nothing
            ' The last member cleared is CONG_CongNhanPV, the same one that ends ToArrayList,
            ' which keeps the two member lists aligned one for one.
            Me.CONG_CongNhanPV = Nothing

        Catch ex As Exception
            ' The error handling here matches ToArrayList: the method name comes from reflection,
            ' the failure is logged, and the user is notified.
            log.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Skill.ShowNotify(Skill.MessageTitle & Converter.getFullMessage(ex), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Closing the wait dialog here lets a reset that fails during a long operation end the
            ' on-screen wait state. Like ToArrayList, the method then returns normally, so callers
            ' cannot tell that the reset did not finish.
            WaitDialogForm.Close()
        End Try

    End Sub

#End Region


End Class
