' Writes one record of this class to the database and checks whether a record exists, each through
' a named stored procedure. Both methods build a list of DbParameter objects, pass it with the
' procedure name to Db.ExecuteScalar, and convert the single returned value with DataHelper.Parse.
' Insert sends the instance's current field values and stores the returned key in ID, which a
' later Exist call with no argument then uses. Neither method throws: any exception is logged
' under the method's full name and shown to the user, and the method returns False or 0.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Partial Public Class bit2NhanSuBangLuongChiTiet

#Region " Database Access Functions "

    ''' <summary>
    ''' Checks a record by key, where a nonzero _ID is used as given and 0 falls back to the
    ''' instance's ID; for example, Exist(15) checks key 15, while Exist() on an instance whose ID
    ''' is 7 checks key 7. A key of 0 therefore cannot be checked by passing it explicitly.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID As Integer = 0) As Boolean
        Try
            ' The list holds only the key parameter, so the stored procedure decides existence
            ' from the ID alone.
            Dim params As New List(Of DbParameter) From
            {
                New DbParameter(bit2NhanSuBangLuongChiTiet.ID, If(_ID <> 0, _ID, ID))
            }

            ' The procedure's single scalar result is converted to Boolean, and that converted
            ' value is the answer.
            Return DataHelper.Parse(Of Boolean)(Db.ExecuteScalar("b2tp_bit2_NhanSuBangLuongChiTiet_Exist", params))

        Catch ex As Exception
            ' Failures from the database call or the conversion are logged with the fully
            ' qualified method name and then shown to the user instead of being rethrown.
            Log.Error(MethodBase.GetCurrentMethod().GetFullName(), ex)
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try

        ' Reached only after a caught exception, so a False result can mean either that no record
        ' matched or that the check failed, and callers cannot tell these apart.
        Return False
    End Function

    ''' <summary>
    ''' Sends every value field of the instance to the insert procedure and returns the key the
    ''' procedure hands back, which is also stored in ID. ID itself is not sent, so the procedure
    ''' supplies the key.
    ''' </summary>
    Public Function Insert() As Integer
        Try
            ' Each parameter pairs a class-level column key with the instance's current value. No
            ' total, rate or amount is computed here, so derived fields must already be filled in
            ' before Insert is called, or the stored row will hold whatever values they currently
            ' have.
            Dim params As New List(Of DbParameter)
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.ID_DT, ID_DT))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.ID_BANG_LUONG, ID_BANG_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.ID_BAC_LUONG, ID_BAC_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.ID_NGACH_LUONG, ID_NGACH_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_CHUAN, CONG_CHUAN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_LAM_THEM1, CONG_LAM_THEM1))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_LAM_THEM2, CONG_LAM_THEM2))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_LAM_THEM3, CONG_LAM_THEM3))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_LAM_THEM, CONG_LAM_THEM))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_NGAY_NGHI, CONG_NGAY_NGHI))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_NGAY_LE, CONG_NGAY_LE))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_NGOAI_GIO, CONG_NGOAI_GIO))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_THUONG, CONG_THUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_PHAT, CONG_PHAT))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_KHONG_LUONG, CONG_KHONG_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_TRU_LUONG, CONG_TRU_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CONG_TINH_LUONG, CONG_TINH_LUONG))
            ' The base amount, coefficient and rate fields that follow are passed exactly as they
            ' stand, with no validation or recalculation in this method.
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.LUONG_CB, LUONG_CB))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.HE_SO_LUONG, HE_SO_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.MUC_LUONG, MUC_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PTR_LUONG, PTR_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.NGAY_LUONG, NGAY_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.HE_SO_PHU_CAP, HE_SO_PHU_CAP))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.LUONG_SAN_PHAM, LUONG_SAN_PHAM))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.LUONG_LAM_THEM, LUONG_LAM_THEM))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_LUONG, TIEN_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.THUONG_DU_AN, THUONG_DU_AN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.THUONG_NGAY_LE, THUONG_NGAY_LE))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.THUONG_KHAC, THUONG_KHAC))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_THUONG, TIEN_THUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_HO_TRO, TIEN_HO_TRO))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_CTP, TIEN_CTP))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_KHAC, TIEN_KHAC))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_TIEN_AN, PC_TIEN_AN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_DI_LAI, PC_DI_LAI))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_DIEN_THOAI, PC_DIEN_THOAI))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_CHUC_VU, PC_CHUC_VU))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_TRACH_NHIEM, PC_TRACH_NHIEM))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_KIEM_NHIEM, PC_KIEM_NHIEM))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_DOC_HAI, PC_DOC_HAI))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_KHU_VUC, PC_KHU_VUC))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_THU_HUT, PC_THU_HUT))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_THAM_NIEN, PC_THAM_NIEN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_DAC_THU, PC_DAC_THU))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_CTP, PC_CTP))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_UU_DAI, PC_UU_DAI))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_CHUYEN_CAN, PC_CHUYEN_CAN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_DIEU_CHINH, PC_DIEU_CHINH))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_NGOAI_GIO, PC_NGOAI_GIO))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_CA1, PC_CA1))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_CA2, PC_CA2))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_CA3, PC_CA3))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PC_KHAC, PC_KHAC))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PHU_CAP1, PHU_CAP1))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PHU_CAP2, PHU_CAP2))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PHU_CAP3, PHU_CAP3))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PHU_CAP4, PHU_CAP4))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PHU_CAP5, PHU_CAP5))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PHU_CAP6, PHU_CAP6))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PHU_CAP7, PHU_CAP7))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PHU_CAP8, PHU_CAP8))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PHU_CAP9, PHU_CAP9))
            ' Totals such as this one are not checked against the individual allowance fields
            ' above them, so keeping them consistent is the caller's job.
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_PHU_CAP, TIEN_PHU_CAP))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_TAM_UNG, TIEN_TAM_UNG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_GIAM_TRU, TIEN_GIAM_TRU))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TONG_LUONG, TONG_LUONG))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TONG_THU_NHAP, TONG_THU_NHAP))
            ' The insurance, union and tax fields come as a flag, a rate and an amount for each
            ' kind, and all three are stored as given without deriving one from another.
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CO_BHXH, CO_BHXH))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PTR_BHXH, PTR_BHXH))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_BHXH, TIEN_BHXH))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PTR_BHXH_DN, PTR_BHXH_DN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_BHXH_DN, TIEN_BHXH_DN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CO_BHYT, CO_BHYT))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PTR_BHYT, PTR_BHYT))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_BHYT, TIEN_BHYT))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PTR_BHYT_DN, PTR_BHYT_DN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_BHYT_DN, TIEN_BHYT_DN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CO_BHTN, CO_BHTN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PTR_BHTN, PTR_BHTN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_BHTN, TIEN_BHTN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CO_KPCD, CO_KPCD))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PTR_KPCD, PTR_KPCD))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_KPCD, TIEN_KPCD))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.CO_THUE_TN, CO_THUE_TN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.PTR_THUE_TN, PTR_THUE_TN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.THUETN_TIEN_TINH_THUE, THUETN_TIEN_TINH_THUE))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.THUETN_GIAM_TRU_BAN_THAN, THUETN_GIAM_TRU_BAN_THAN))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.THUETN_SO_NGUOI_PHU_THUOC, THUETN_SO_NGUOI_PHU_THUOC))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.THUETN_GIAM_TRU_PHU_THUOC, THUETN_GIAM_TRU_PHU_THUOC))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.THUETN_TIEN_THUE, THUETN_TIEN_THUE))
            ' This amount is also passed through unchanged rather than calculated from the totals
            ' and deductions around it.
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.TIEN_THUC_LINH, TIEN_THUC_LINH))
            ' The nine generic fields M1 to M9 are forwarded one for one like the named fields.
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.M1, M1))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.M2, M2))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.M3, M3))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.M4, M4))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.M5, M5))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.M6, M6))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.M7, M7))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.M8, M8))
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.M9, M9))
            ' Because the parameter list is built column by column, adding a column means adding
            ' its parameter here and changing the stored procedure to accept it.
            params.Add(New DbParameter(bit2NhanSuBangLuongChiTiet.GHI_CHU, GHI_CHU))
            ' ID is assigned only when both the call and the conversion succeed. If either one
            ' throws, the instance keeps its previous ID, so a failed insert never leaves a
            ' partial key behind.
            ID = DataHelper.Parse(Of Integer)(Db.ExecuteScalar("b2tp_bit2_NhanSuBangLuongChiTiet_Insert", params))

            ' Returns the same value just stored in ID, so callers can use either the return value
            ' or the property.
            Return ID

        Catch ex As Exception
            ' As in Exist, the error is logged and displayed but not rethrown, so callers learn of
            ' a failure only through the 0 return.
            Log.Error(MethodBase.GetCurrentMethod().GetFullName(), ex)
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try

        ' Reached only after a caught exception. A result of 0 therefore signals failure, provided
        ' the procedure itself never returns 0 as a valid key.
        Return 0
    End Function

#End Region

End Class
