' Saves the object's field values as a new row by calling one stored procedure, with every
' property passed as a named parameter, and then stores the value it returns in the object as the
' new key. Only properties added to the parameter list below are sent. On success an insert event
' is logged. On any failure the error is written to the log file, shown to the user and rethrown.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Partial Public Class bit2QTrTangGiamLuong
    ''' <summary>
    ''' Holds the raw value returned by the last successful Insert, next to ID_QTTGL. It is not
    ''' reset when an insert fails, so after an exception it still holds the previous result.
    ''' </summary>
    Private _result As Integer

    ''' <summary>
    ''' Returns 1 when the row is saved. It never returns the initial 0, because every failure
    ''' inside the Try rethrows instead of falling through to the Return.
    ''' </summary>
    Public Function Insert() As Integer
        Dim result As Integer = 0
        Dim strSQL As String = "Hr2QTrTangGiamLuong_Insert"

        Try
            ' Each parameter is named after the property it carries and is added in this order.
            ' The third argument is False for every entry.
            Dim listParam As New List(Of DbParameter)
            listParam.Add(New DbParameter("ID_DT", Me.ID_DT, False))
            listParam.Add(New DbParameter("NGAY_TGL", Me.NGAY_TGL, False))
            listParam.Add(New DbParameter("SO_QD", Me.SO_QD, False))
            listParam.Add(New DbParameter("NGAY_KQD", Me.NGAY_KQD, False))
            listParam.Add(New DbParameter("NGUOI_KQD", Me.NGUOI_KQD, False))
            listParam.Add(New DbParameter("SO_THANG_XLL", Me.SO_THANG_XLL, False))
            listParam.Add(New DbParameter("ID_BAC_LUONG", Me.ID_BAC_LUONG, False))
            listParam.Add(New DbParameter("ID_NGACH_LUONG", Me.ID_NGACH_LUONG, False))
            listParam.Add(New DbParameter("ID_HE_SO_LUONG", Me.ID_HE_SO_LUONG, False))
            listParam.Add(New DbParameter("LUONG_CB", Me.LUONG_CB, False))
            listParam.Add(New DbParameter("HE_SO_LUONG", Me.HE_SO_LUONG, False))
            listParam.Add(New DbParameter("MUC_LUONG", Me.MUC_LUONG, False))
            listParam.Add(New DbParameter("PTR_LUONG", Me.PTR_LUONG, False))
            listParam.Add(New DbParameter("HE_SO_PHU_CAP", Me.HE_SO_PHU_CAP, False))
            listParam.Add(New DbParameter("PC_TIEN_AN", Me.PC_TIEN_AN, False))
            listParam.Add(New DbParameter("PC_DI_LAI", Me.PC_DI_LAI, False))
            listParam.Add(New DbParameter("PC_DIEN_THOAI", Me.PC_DIEN_THOAI, False))
            listParam.Add(New DbParameter("PC_CHUC_VU", Me.PC_CHUC_VU, False))
            listParam.Add(New DbParameter("PC_TRACH_NHIEM", Me.PC_TRACH_NHIEM, False))
            listParam.Add(New DbParameter("PC_KIEM_NHIEM", Me.PC_KIEM_NHIEM, False))
            listParam.Add(New DbParameter("PC_DOC_HAI", Me.PC_DOC_HAI, False))
            listParam.Add(New DbParameter("PC_KHU_VUC", Me.PC_KHU_VUC, False))
            listParam.Add(New DbParameter("PC_THU_HUT", Me.PC_THU_HUT, False))
            listParam.Add(New DbParameter("PC_THAM_NIEN", Me.PC_THAM_NIEN, False))
            listParam.Add(New DbParameter("PC_DAC_THU", Me.PC_DAC_THU, False))
            listParam.Add(New DbParameter("PC_CTP", Me.PC_CTP, False))
            listParam.Add(New DbParameter("PC_UU_DAI", Me.PC_UU_DAI, False))
            listParam.Add(New DbParameter("PC_CHUYEN_CAN", Me.PC_CHUYEN_CAN, False))
            listParam.Add(New DbParameter("PC_DIEU_CHINH", Me.PC_DIEU_CHINH, False))
            listParam.Add(New DbParameter("PC_NGOAI_GIO", Me.PC_NGOAI_GIO, False))
            listParam.Add(New DbParameter("PC_CA1", Me.PC_CA1, False))
            listParam.Add(New DbParameter("PC_CA2", Me.PC_CA2, False))
            listParam.Add(New DbParameter("PC_CA3", Me.PC_CA3, False))
            listParam.Add(New DbParameter("PC_KHAC", Me.PC_KHAC, False))
            listParam.Add(New DbParameter("PHU_CAP1", Me.PHU_CAP1, False))
            listParam.Add(New DbParameter("PHU_CAP2", Me.PHU_CAP2, False))
            listParam.Add(New DbParameter("PHU_CAP3", Me.PHU_CAP3, False))
            listParam.Add(New DbParameter("PHU_CAP4", Me.PHU_CAP4, False))
            listParam.Add(New DbParameter("PHU_CAP5", Me.PHU_CAP5, False))
            listParam.Add(New DbParameter("PHU_CAP6", Me.PHU_CAP6, False))
            listParam.Add(New DbParameter("PHU_CAP7", Me.PHU_CAP7, False))
            listParam.Add(New DbParameter("PHU_CAP8", Me.PHU_CAP8, False))
            listParam.Add(New DbParameter("PHU_CAP9", Me.PHU_CAP9, False))
            listParam.Add(New DbParameter("TIEN_HO_TRO", Me.TIEN_HO_TRO, False))
            listParam.Add(New DbParameter("CO_BHXH", Me.CO_BHXH, False))
            listParam.Add(New DbParameter("PTR_BHXH", Me.PTR_BHXH, False))
            listParam.Add(New DbParameter("CO_BHYT", Me.CO_BHYT, False))
            listParam.Add(New DbParameter("PTR_BHYT", Me.PTR_BHYT, False))
            listParam.Add(New DbParameter("CO_BHTN", Me.CO_BHTN, False))
            listParam.Add(New DbParameter("PTR_BHTN", Me.PTR_BHTN, False))
            listParam.Add(New DbParameter("CO_KPCD", Me.CO_KPCD, False))
            listParam.Add(New DbParameter("PTR_KPCD", Me.PTR_KPCD, False))
            listParam.Add(New DbParameter("CO_THUE_TN", Me.CO_THUE_TN, False))
            listParam.Add(New DbParameter("PTR_THUE_TN", Me.PTR_THUE_TN, False))
            listParam.Add(New DbParameter("THUETN_GIAM_TRU_BAN_THAN", Me.THUETN_GIAM_TRU_BAN_THAN, False))
            listParam.Add(New DbParameter("THUETN_SO_NGUOI_PHU_THUOC", Me.THUETN_SO_NGUOI_PHU_THUOC, False))
            listParam.Add(New DbParameter("THUETN_GIAM_TRU_PHU_THUOC", Me.THUETN_GIAM_TRU_PHU_THUOC, False))
            listParam.Add(New DbParameter("GHI_CHU", Me.GHI_CHU, False))

            ' The scalar result is converted with CInt, so a value that cannot become an Integer
            ' raises an exception and jumps to the Catch before _result or ID_QTTGL changes. For
            ' example, a returned 57 sets both to 57.
            result = CInt(Db.ExecuteScalar(strSQL, listParam, False))
            _result = result
            ' The new key is written back so the caller and the log line below can refer to the
            ' saved row. After that, result is reused as the success flag.
            ID_QTTGL = result
            result = 1

            ' The event text is the fixed module string with the new ID appended directly, so ID
            ' 57 gives a string ending in "GDGC57". A failure here still reaches the Catch and
            ' rethrows, even though the row has already been saved.
            LogInsert(eEventName.INSERT, "MODULE_NGHIEP_VU_HR_TANG_GIAM_LUONG_AN_GDGC" & ID_QTTGL.ToString(), "", "", "", "")
        Catch ex As Exception
            ' The error is logged and shown on screen before the rethrow. The new exception
            ' carries only the original message text.
            WriteLog(GetLogPath, ex)
            ShowError(cms_error_message.Insert & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        ' This is reached only on success, so the value here is always 1.
        Return result

    End Function

End Class
