' Writes one payroll-detail row back to the database and removes rows, each through a single
' stored procedure call with named parameters. Update copies every property of the current
' instance into a parameter list and passes it to the update procedure. Delete acts only on the ID
' it is given, not on the instance's own ID. Both methods catch every exception, log it, show the
' message to the user and return the type's default value instead of rethrowing, so callers learn
' of a failure only from the return value.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Partial Public Class bit2NhanSuBangLuongChiTiet

    ''' <summary>
    ''' Returns the instance's ID when the update procedure gives a nonzero result, and 0 otherwise.
    ''' The catch path also yields 0, because Nothing converted to Integer is 0, so a caller cannot
    ''' tell a database error from a zero result by the return value alone. For example, with ID =
    ''' 42 and a result of 1 the method returns 42, and with a result of 0 it returns 0.
    ''' </summary>
    Public Function Update() As Integer
        Try
            ' Each name string is sent with its value to the procedure, so renaming or adding a
            ' property means keeping the matching string here in step with what the procedure
            ' expects.
            Dim lstParams As New List(Of DbParameter) From {
                    New DbParameter("ID", ID, False)
                }
            lstParams.Add(New DbParameter("ID_DT", ID_DT, False))
            lstParams.Add(New DbParameter("ID_BANG_LUONG", ID_BANG_LUONG, False))
            lstParams.Add(New DbParameter("ID_BAC_LUONG", ID_BAC_LUONG, False))
            lstParams.Add(New DbParameter("ID_NGACH_LUONG", ID_NGACH_LUONG, False))
            lstParams.Add(New DbParameter("CONG_CHUAN", CONG_CHUAN, False))
            lstParams.Add(New DbParameter("CONG_LAM_THEM1", CONG_LAM_THEM1, False))
            lstParams.Add(New DbParameter("CONG_LAM_THEM2", CONG_LAM_THEM2, False))
            lstParams.Add(New DbParameter("CONG_LAM_THEM3", CONG_LAM_THEM3, False))
            lstParams.Add(New DbParameter("CONG_LAM_THEM", CONG_LAM_THEM, False))
            lstParams.Add(New DbParameter("CONG_NGAY_NGHI", CONG_NGAY_NGHI, False))
            lstParams.Add(New DbParameter("CONG_NGAY_LE", CONG_NGAY_LE, False))
            lstParams.Add(New DbParameter("CONG_NGOAI_GIO", CONG_NGOAI_GIO, False))
            lstParams.Add(New DbParameter("CONG_THUONG", CONG_THUONG, False))
            lstParams.Add(New DbParameter("CONG_PHAT", CONG_PHAT, False))
            lstParams.Add(New DbParameter("CONG_KHONG_LUONG", CONG_KHONG_LUONG, False))
            lstParams.Add(New DbParameter("CONG_TRU_LUONG", CONG_TRU_LUONG, False))
            lstParams.Add(New DbParameter("CONG_TINH_LUONG", CONG_TINH_LUONG, False))
            lstParams.Add(New DbParameter("LUONG_CB", LUONG_CB, False))
            lstParams.Add(New DbParameter("HE_SO_LUONG", HE_SO_LUONG, False))
            lstParams.Add(New DbParameter("MUC_LUONG", MUC_LUONG, False))
            lstParams.Add(New DbParameter("PTR_LUONG", PTR_LUONG, False))
            lstParams.Add(New DbParameter("NGAY_LUONG", NGAY_LUONG, False))
            lstParams.Add(New DbParameter("HE_SO_PHU_CAP", HE_SO_PHU_CAP, False))
            lstParams.Add(New DbParameter("LUONG_SAN_PHAM", LUONG_SAN_PHAM, False))
            lstParams.Add(New DbParameter("LUONG_LAM_THEM", LUONG_LAM_THEM, False))
            lstParams.Add(New DbParameter("TIEN_LUONG", TIEN_LUONG, False))
            lstParams.Add(New DbParameter("THUONG_DU_AN", THUONG_DU_AN, False))
            lstParams.Add(New DbParameter("THUONG_NGAY_LE", THUONG_NGAY_LE, False))
            lstParams.Add(New DbParameter("THUONG_KHAC", THUONG_KHAC, False))
            lstParams.Add(New DbParameter("TIEN_THUONG", TIEN_THUONG, False))
            lstParams.Add(New DbParameter("TIEN_HO_TRO", TIEN_HO_TRO, False))
            lstParams.Add(New DbParameter("TIEN_CTP", TIEN_CTP, False))
            lstParams.Add(New DbParameter("TIEN_KHAC", TIEN_KHAC, False))
            lstParams.Add(New DbParameter("PC_TIEN_AN", PC_TIEN_AN, False))
            lstParams.Add(New DbParameter("PC_DI_LAI", PC_DI_LAI, False))
            lstParams.Add(New DbParameter("PC_DIEN_THOAI", PC_DIEN_THOAI, False))
            lstParams.Add(New DbParameter("PC_CHUC_VU", PC_CHUC_VU, False))
            lstParams.Add(New DbParameter("PC_TRACH_NHIEM", PC_TRACH_NHIEM, False))
            lstParams.Add(New DbParameter("PC_KIEM_NHIEM", PC_KIEM_NHIEM, False))
            lstParams.Add(New DbParameter("PC_DOC_HAI", PC_DOC_HAI, False))
            lstParams.Add(New DbParameter("PC_KHU_VUC", PC_KHU_VUC, False))
            lstParams.Add(New DbParameter("PC_THU_HUT", PC_THU_HUT, False))
            lstParams.Add(New DbParameter("PC_THAM_NIEN", PC_THAM_NIEN, False))
            lstParams.Add(New DbParameter("PC_DAC_THU", PC_DAC_THU, False))
            lstParams.Add(New DbParameter("PC_CTP", PC_CTP, False))
            lstParams.Add(New DbParameter("PC_UU_DAI", PC_UU_DAI, False))
            lstParams.Add(New DbParameter("PC_CHUYEN_CAN", PC_CHUYEN_CAN, False))
            lstParams.Add(New DbParameter("PC_DIEU_CHINH", PC_DIEU_CHINH, False))
            lstParams.Add(New DbParameter("PC_NGOAI_GIO", PC_NGOAI_GIO, False))
            lstParams.Add(New DbParameter("PC_CA1", PC_CA1, False))
            lstParams.Add(New DbParameter("PC_CA2", PC_CA2, False))
            lstParams.Add(New DbParameter("PC_CA3", PC_CA3, False))
            lstParams.Add(New DbParameter("PC_KHAC", PC_KHAC, False))
            lstParams.Add(New DbParameter("PHU_CAP1", PHU_CAP1, False))
            lstParams.Add(New DbParameter("PHU_CAP2", PHU_CAP2, False))
            lstParams.Add(New DbParameter("PHU_CAP3", PHU_CAP3, False))
            lstParams.Add(New DbParameter("PHU_CAP4", PHU_CAP4, False))
            lstParams.Add(New DbParameter("PHU_CAP5", PHU_CAP5, False))
            lstParams.Add(New DbParameter("PHU_CAP6", PHU_CAP6, False))
            lstParams.Add(New DbParameter("PHU_CAP7", PHU_CAP7, False))
            lstParams.Add(New DbParameter("PHU_CAP8", PHU_CAP8, False))
            lstParams.Add(New DbParameter("PHU_CAP9", PHU_CAP9, False))
            lstParams.Add(New DbParameter("TIEN_PHU_CAP", TIEN_PHU_CAP, False))
            lstParams.Add(New DbParameter("TIEN_TAM_UNG", TIEN_TAM_UNG, False))
            lstParams.Add(New DbParameter("TIEN_GIAM_TRU", TIEN_GIAM_TRU, False))
            ' Values are sent exactly as they sit on the instance. Nothing here recomputes totals
            ' such as TONG_LUONG, TONG_THU_NHAP or TIEN_THUC_LINH from their parts, so the caller
            ' must fill them before calling.
            lstParams.Add(New DbParameter("TONG_LUONG", TONG_LUONG, False))
            lstParams.Add(New DbParameter("TONG_THU_NHAP", TONG_THU_NHAP, False))
            lstParams.Add(New DbParameter("CO_BHXH", CO_BHXH, False))
            lstParams.Add(New DbParameter("PTR_BHXH", PTR_BHXH, False))
            lstParams.Add(New DbParameter("TIEN_BHXH", TIEN_BHXH, False))
            lstParams.Add(New DbParameter("PTR_BHXH_DN", PTR_BHXH_DN, False))
            lstParams.Add(New DbParameter("TIEN_BHXH_DN", TIEN_BHXH_DN, False))
            lstParams.Add(New DbParameter("CO_BHYT", CO_BHYT, False))
            lstParams.Add(New DbParameter("PTR_BHYT", PTR_BHYT, False))
            lstParams.Add(New DbParameter("TIEN_BHYT", TIEN_BHYT, False))
            lstParams.Add(New DbParameter("PTR_BHYT_DN", PTR_BHYT_DN, False))
            lstParams.Add(New DbParameter("TIEN_BHYT_DN", TIEN_BHYT_DN, False))
            lstParams.Add(New DbParameter("CO_BHTN", CO_BHTN, False))
            lstParams.Add(New DbParameter("PTR_BHTN", PTR_BHTN, False))
            lstParams.Add(New DbParameter("TIEN_BHTN", TIEN_BHTN, False))
            lstParams.Add(New DbParameter("CO_KPCD", CO_KPCD, False))
            lstParams.Add(New DbParameter("PTR_KPCD", PTR_KPCD, False))
            lstParams.Add(New DbParameter("TIEN_KPCD", TIEN_KPCD, False))
            lstParams.Add(New DbParameter("CO_THUE_TN", CO_THUE_TN, False))
            lstParams.Add(New DbParameter("PTR_THUE_TN", PTR_THUE_TN, False))
            lstParams.Add(New DbParameter("THUETN_TIEN_TINH_THUE", THUETN_TIEN_TINH_THUE, False))
            lstParams.Add(New DbParameter("THUETN_GIAM_TRU_BAN_THAN", THUETN_GIAM_TRU_BAN_THAN, False))
            lstParams.Add(New DbParameter("THUETN_SO_NGUOI_PHU_THUOC", THUETN_SO_NGUOI_PHU_THUOC, False))
            lstParams.Add(New DbParameter("THUETN_GIAM_TRU_PHU_THUOC", THUETN_GIAM_TRU_PHU_THUOC, False))
            lstParams.Add(New DbParameter("THUETN_TIEN_THUE", THUETN_TIEN_THUE, False))
            lstParams.Add(New DbParameter("TIEN_THUC_LINH", TIEN_THUC_LINH, False))
            lstParams.Add(New DbParameter("M1", M1, False))
            lstParams.Add(New DbParameter("M2", M2, False))
            lstParams.Add(New DbParameter("M3", M3, False))
            lstParams.Add(New DbParameter("M4", M4, False))
            lstParams.Add(New DbParameter("M5", M5, False))
            lstParams.Add(New DbParameter("M6", M6, False))
            lstParams.Add(New DbParameter("M7", M7, False))
            lstParams.Add(New DbParameter("M8", M8, False))
            lstParams.Add(New DbParameter("M9", M9, False))
            lstParams.Add(New DbParameter("GHI_CHU", GHI_CHU, False))

            ' Only a parsed result of exactly 0 counts as failure, so any other value, including a
            ' negative one, leads to returning ID.
            If DataHelper.Parse(Of Integer)(Db.Execute("bm_nhansubangluong_ct_upd", lstParams, False)) = 0 Then
                Return 0
            End If
            Return ID
        Catch ex As Exception
            ' Logging runs before the message box, so the exception is already recorded even if
            ' showing the message throws.
            Log(ex)

            ShowMsg(p_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Nothing becomes 0 for an Integer return, which is the same value as the zero-result
            ' case above.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' _ID defaults to Nothing, which is 0 for an Integer, and the instance's ID property is never
    ''' read here. Calling Delete() with no argument therefore sends DBNull as the ID, not this
    ''' row's ID, so pass it explicitly, as in Delete(ID).
    ''' </summary>
    Public Function Delete(Optional _ID As Integer = Nothing) As Boolean
        Try
            ' IIf evaluates both branches and returns Object, so the parameter gets either the
            ' boxed integer or DBNull.Value. For example, _ID = 7 sends 7, and _ID = 0 sends
            ' DBNull.
            Dim lstParams As New List(Of DbParameter) From {
                   New DbParameter("ID", IIf(_ID <> 0, _ID, DBNull.Value), False)
               }

            ' The procedure's return value is discarded, so Delete returns True whenever the call
            ' finishes without an exception, whether or not any row matched.
            Db.Execute("bm_nhansubangluong_ct_del", lstParams, False)
            Return True
        Catch ex As Exception
            Log(ex)

            ShowMsg(p_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Nothing converts to False for a Boolean return, so the error path is the only way
            ' this method returns False.
            Return Nothing
        End Try
    End Function

End Class
