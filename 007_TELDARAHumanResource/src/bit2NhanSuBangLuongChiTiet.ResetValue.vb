' Resets a payroll detail record and saves part of it. ResetValue puts every property back to a
' default: integer keys and counts to 0, amounts and rates to Decimal zero, the CO_ flags to
' False, and the note to an empty string. UpdateEx reads the instance's current property values
' and passes ID with the insurance and income-tax fields to a stored procedure. UpdateEx has no
' reset step of its own, so calling it right after ResetValue would send ID 0 and zeroed values.
Imports TELDARA.CoreLib
Imports System.Reflection
Imports TELDARA.LogManager

Partial Public Class bit2NhanSuBangLuongChiTiet
#Region "Methods"
    ''' <summary>
    ''' Khởi tạo lại giá trị mặc định
    ''' </summary>
    Public Sub ResetValue()
        ' Key fields are plain integers set to 0 rather than New Decimal, and UpdateEx passes ID
        ' as its first parameter, so a reset object would send 0 there.
        Me.ID = 0
        Me.ID_DT = 0
        Me.ID_BANG_LUONG = 0
        Me.ID_BAC_LUONG = 0
        Me.ID_NGACH_LUONG = 0
        ' New Decimal gives 0D, the same value as Decimal.Zero, so every amount and rate below
        ' starts at zero.
        Me.CONG_CHUAN = New Decimal
        Me.CONG_LAM_THEM1 = New Decimal
        Me.CONG_LAM_THEM2 = New Decimal
        Me.CONG_LAM_THEM3 = New Decimal
        Me.CONG_LAM_THEM = New Decimal
        Me.CONG_NGAY_NGHI = New Decimal
        Me.CONG_NGAY_LE = New Decimal
        Me.CONG_NGOAI_GIO = New Decimal
        Me.CONG_THUONG = New Decimal
        Me.CONG_PHAT = New Decimal
        Me.CONG_KHONG_LUONG = New Decimal
        Me.CONG_TRU_LUONG = New Decimal
        Me.CONG_TINH_LUONG = New Decimal
        Me.LUONG_CB = New Decimal
        Me.HE_SO_LUONG = New Decimal
        Me.MUC_LUONG = New Decimal
        Me.PTR_LUONG = New Decimal
        Me.NGAY_LUONG = New Decimal
        Me.HE_SO_PHU_CAP = New Decimal
        Me.LUONG_SAN_PHAM = New Decimal
        Me.LUONG_LAM_THEM = New Decimal
        Me.TIEN_LUONG = New Decimal
        Me.THUONG_DU_AN = New Decimal
        Me.THUONG_NGAY_LE = New Decimal
        Me.THUONG_KHAC = New Decimal
        Me.TIEN_THUONG = New Decimal
        Me.TIEN_HO_TRO = New Decimal
        Me.TIEN_CTP = New Decimal
        Me.TIEN_KHAC = New Decimal
        Me.PC_TIEN_AN = New Decimal
        Me.PC_DI_LAI = New Decimal
        Me.PC_DIEN_THOAI = New Decimal
        Me.PC_CHUC_VU = New Decimal
        Me.PC_TRACH_NHIEM = New Decimal
        Me.PC_KIEM_NHIEM = New Decimal
        Me.PC_DOC_HAI = New Decimal
        Me.PC_KHU_VUC = New Decimal
        Me.PC_THU_HUT = New Decimal
        Me.PC_THAM_NIEN = New Decimal
        Me.PC_DAC_THU = New Decimal
        Me.PC_CTP = New Decimal
        Me.PC_UU_DAI = New Decimal
        Me.PC_CHUYEN_CAN = New Decimal
        Me.PC_DIEU_CHINH = New Decimal
        Me.PC_NGOAI_GIO = New Decimal
        Me.PC_CA1 = New Decimal
        Me.PC_CA2 = New Decimal
        Me.PC_CA3 = New Decimal
        Me.PC_KHAC = New Decimal
        Me.PHU_CAP1 = New Decimal
        Me.PHU_CAP2 = New Decimal
        Me.PHU_CAP3 = New Decimal
        Me.PHU_CAP4 = New Decimal
        Me.PHU_CAP5 = New Decimal
        Me.PHU_CAP6 = New Decimal
        Me.PHU_CAP7 = New Decimal
        Me.PHU_CAP8 = New Decimal
        Me.PHU_CAP9 = New Decimal
        Me.TIEN_PHU_CAP = New Decimal
        Me.TIEN_TAM_UNG = New Decimal
        Me.TIEN_GIAM_TRU = New Decimal
        Me.TONG_LUONG = New Decimal
        Me.TONG_THU_NHAP = New Decimal
        ' Each insurance group resets its flag, rate (PTR_) and amount (TIEN_) together, so a
        ' cleared record shows a group as both switched off and at zero.
        Me.CO_BHXH = False
        Me.PTR_BHXH = New Decimal
        Me.TIEN_BHXH = New Decimal
        Me.PTR_BHXH_DN = New Decimal
        Me.TIEN_BHXH_DN = New Decimal
        Me.CO_BHYT = False
        Me.PTR_BHYT = New Decimal
        Me.TIEN_BHYT = New Decimal
        Me.PTR_BHYT_DN = New Decimal
        Me.TIEN_BHYT_DN = New Decimal
        Me.CO_BHTN = False
        Me.PTR_BHTN = New Decimal
        Me.TIEN_BHTN = New Decimal
        Me.CO_KPCD = False
        Me.PTR_KPCD = New Decimal
        Me.TIEN_KPCD = New Decimal
        Me.CO_THUE_TN = False
        Me.PTR_THUE_TN = New Decimal
        Me.THUETN_TIEN_TINH_THUE = New Decimal
        Me.THUETN_GIAM_TRU_BAN_THAN = New Decimal
        ' The dependant count is an integer field, so it is set to 0 while the neighbouring tax
        ' amounts use New Decimal.
        Me.THUETN_SO_NGUOI_PHU_THUOC = 0
        Me.THUETN_GIAM_TRU_PHU_THUOC = New Decimal
        Me.THUETN_TIEN_THUE = New Decimal
        Me.TIEN_THUC_LINH = New Decimal
        Me.M1 = New Decimal
        Me.M2 = New Decimal
        Me.M3 = New Decimal
        Me.M4 = New Decimal
        Me.M5 = New Decimal
        Me.M6 = New Decimal
        Me.M7 = New Decimal
        Me.M8 = New Decimal
        Me.M9 = New Decimal
        ' The note is set to String.Empty rather than Nothing, so code that reads it after a reset
        ' gets an empty string.
        Me.GHI_CHU = String.Empty
    End Sub

    ''' <summary>
    ''' Cập nhật dữ liệu
    ''' </summary>
    Public Function UpdateEx() As Int32
        Dim sp As String
        Dim count As Int32
        ' The procedure name comes from a shared constant in TELDARA.Dictionary.SP, not from a
        ' literal here.
        sp = TELDARA.Dictionary.SP.NS_BANG_LUONG_CHI_TIET_UPDATE_EX
        ' count starts at 0, and the catch block never sets it, so any exception makes the
        ' function return 0.
        count = 0

        Try
            ' Only ID, the BHXH, BHYT, BHTN and KPCD flags with their rates and amounts, and the
            ' income-tax fields are sent. PTR_THUE_TN, the _DN fields and all salary and allowance
            ' fields are not in this list.
            Dim lst As New List(Of TELDARA.CoreLib.DbParameter)
            ' Each parameter name is the same as its property name, and every parameter passes
            ' False as the third argument.
            lst.Add(New TELDARA.CoreLib.DbParameter("ID", ID, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("CO_BHXH", CO_BHXH, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("PTR_BHXH", PTR_BHXH, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("TIEN_BHXH", TIEN_BHXH, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("CO_BHYT", CO_BHYT, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("PTR_BHYT", PTR_BHYT, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("TIEN_BHYT", TIEN_BHYT, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("CO_BHTN", CO_BHTN, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("PTR_BHTN", PTR_BHTN, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("TIEN_BHTN", TIEN_BHTN, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("CO_KPCD", CO_KPCD, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("PTR_KPCD", PTR_KPCD, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("TIEN_KPCD", TIEN_KPCD, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("CO_THUE_TN", CO_THUE_TN, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("THUETN_TIEN_TINH_THUE", THUETN_TIEN_TINH_THUE, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("THUETN_GIAM_TRU_BAN_THAN", THUETN_GIAM_TRU_BAN_THAN, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("THUETN_SO_NGUOI_PHU_THUOC", THUETN_SO_NGUOI_PHU_THUOC, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("THUETN_GIAM_TRU_PHU_THUOC", THUETN_GIAM_TRU_PHU_THUOC, False))
            lst.Add(New TELDARA.CoreLib.DbParameter("THUETN_TIEN_THUE", THUETN_TIEN_THUE, False))

            ' The value returned by ExecuteSP becomes the function's result unchanged.
            count = TELDARA.CoreLib.Db.ExecuteSP(sp, lst, False)
        Catch ex As Exception
            ' The method name is found through reflection and logged with the exception. The
            ' exception is not rethrown, so a caller learns of the failure only through the alert
            ' and a return value of 0.
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            ' The alert shows App.Message_Error followed by the exception's own message.
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return count
    End Function
#End Region
End Class
