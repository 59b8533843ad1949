' Saves, removes and checks salary-change records through named stored procedures. Each method
' fills a list of DbParameter objects, calls Db.Execute or Db.ExecuteScalar, and on failure calls
' HandleException and shows an alert built from a SystemMessage string plus the exception text.
' Update and Delete write a log entry only after the database call returns, then rethrow any
' failure. Exist and ExistExID swallow failures and return False. Delete and Exist use the
' instance's ID_QTTGL unless a positive id is passed.
Imports System.Drawing
Imports System.Windows.Forms
Imports TELDARA.LogManager.LogManager
Imports TELDARA.CoreLib


Partial Public Class bit2QTrTangGiamLuong

#Region "Method"
    ''' <summary>
    ''' Sends every current property value of the instance, so all of them must be loaded or set
    ''' before the call. The parameter names must match the procedure's parameter names. The return
    ''' value is whatever Db.Execute reports, and it stays 0 only if that call itself returns 0.
    ''' </summary>
    Public Function Update() As Integer 'Save()
        Dim Result As Integer = 0
        Dim SQL As String

        SQL = "Hr2QTrTangGiamLuong_Update"
        Try
            Dim p As New List(Of DbParameter)
            ' ID_QTTGL picks the row to overwrite. The other parameters carry the new values.
            p.Add(New DbParameter("@ID_QTTGL", ID_QTTGL, False))
            p.Add(New DbParameter("@ID_DT", ID_DT, False))
            p.Add(New DbParameter("@NGAY_TGL", NGAY_TGL, False))
            p.Add(New DbParameter("@SO_QD", SO_QD, False))
            p.Add(New DbParameter("@NGAY_KQD", NGAY_KQD, False))
            p.Add(New DbParameter("@NGUOI_KQD", NGUOI_KQD, False))
            p.Add(New DbParameter("@SO_THANG_XLL", SO_THANG_XLL, False))
            p.Add(New DbParameter("@ID_BAC_LUONG", ID_BAC_LUONG, False))
            p.Add(New DbParameter("@ID_NGACH_LUONG", ID_NGACH_LUONG, False))
            p.Add(New DbParameter("@ID_HE_SO_LUONG", ID_HE_SO_LUONG, False))
            p.Add(New DbParameter("@LUONG_CB", LUONG_CB, False))
            p.Add(New DbParameter("@HE_SO_LUONG", HE_SO_LUONG, False))
            p.Add(New DbParameter("@MUC_LUONG", MUC_LUONG, False))
            p.Add(New DbParameter("@PTR_LUONG", PTR_LUONG, False))
            p.Add(New DbParameter("@HE_SO_PHU_CAP", HE_SO_PHU_CAP, False))
            p.Add(New DbParameter("@PC_TIEN_AN", PC_TIEN_AN, False))
            p.Add(New DbParameter("@PC_DI_LAI", PC_DI_LAI, False))
            p.Add(New DbParameter("@PC_DIEN_THOAI", PC_DIEN_THOAI, False))
            p.Add(New DbParameter("@PC_CHUC_VU", PC_CHUC_VU, False))
            p.Add(New DbParameter("@PC_TRACH_NHIEM", PC_TRACH_NHIEM, False))
            p.Add(New DbParameter("@PC_KIEM_NHIEM", PC_KIEM_NHIEM, False))
            p.Add(New DbParameter("@PC_DOC_HAI", PC_DOC_HAI, False))
            p.Add(New DbParameter("@PC_KHU_VUC", PC_KHU_VUC, False))
            p.Add(New DbParameter("@PC_THU_HUT", PC_THU_HUT, False))
            p.Add(New DbParameter("@PC_THAM_NIEN", PC_THAM_NIEN, False))
            p.Add(New DbParameter("@PC_DAC_THU", PC_DAC_THU, False))
            p.Add(New DbParameter("@PC_CTP", PC_CTP, False))
            p.Add(New DbParameter("@PC_UU_DAI", PC_UU_DAI, False))
            p.Add(New DbParameter("@PC_CHUYEN_CAN", PC_CHUYEN_CAN, False))
            p.Add(New DbParameter("@PC_DIEU_CHINH", PC_DIEU_CHINH, False))
            p.Add(New DbParameter("@PC_NGOAI_GIO", PC_NGOAI_GIO, False))
            p.Add(New DbParameter("@PC_CA1", PC_CA1, False))
            p.Add(New DbParameter("@PC_CA2", PC_CA2, False))
            p.Add(New DbParameter("@PC_CA3", PC_CA3, False))
            p.Add(New DbParameter("@PC_KHAC", PC_KHAC, False))
            p.Add(New DbParameter("@PHU_CAP1", PHU_CAP1, False))
            p.Add(New DbParameter("@PHU_CAP2", PHU_CAP2, False))
            p.Add(New DbParameter("@PHU_CAP3", PHU_CAP3, False))
            p.Add(New DbParameter("@PHU_CAP4", PHU_CAP4, False))
            p.Add(New DbParameter("@PHU_CAP5", PHU_CAP5, False))
            p.Add(New DbParameter("@PHU_CAP6", PHU_CAP6, False))
            p.Add(New DbParameter("@PHU_CAP7", PHU_CAP7, False))
            p.Add(New DbParameter("@PHU_CAP8", PHU_CAP8, False))
            p.Add(New DbParameter("@PHU_CAP9", PHU_CAP9, False))
            p.Add(New DbParameter("@TIEN_HO_TRO", TIEN_HO_TRO, False))
            p.Add(New DbParameter("@CO_BHXH", CO_BHXH, False))
            p.Add(New DbParameter("@PTR_BHXH", PTR_BHXH, False))
            p.Add(New DbParameter("@CO_BHYT", CO_BHYT, False))
            p.Add(New DbParameter("@PTR_BHYT", PTR_BHYT, False))
            p.Add(New DbParameter("@CO_BHTN", CO_BHTN, False))
            p.Add(New DbParameter("@PTR_BHTN", PTR_BHTN, False))
            p.Add(New DbParameter("@CO_KPCD", CO_KPCD, False))
            p.Add(New DbParameter("@PTR_KPCD", PTR_KPCD, False))
            p.Add(New DbParameter("@CO_THUE_TN", CO_THUE_TN, False))
            p.Add(New DbParameter("@PTR_THUE_TN", PTR_THUE_TN, False))
            p.Add(New DbParameter("@THUETN_GIAM_TRU_BAN_THAN", THUETN_GIAM_TRU_BAN_THAN, False))
            p.Add(New DbParameter("@THUETN_SO_NGUOI_PHU_THUOC", THUETN_SO_NGUOI_PHU_THUOC, False))
            p.Add(New DbParameter("@THUETN_GIAM_TRU_PHU_THUOC", THUETN_GIAM_TRU_PHU_THUOC, False))
            p.Add(New DbParameter("@GHI_CHU", GHI_CHU, False))

            ' If this call throws, the log line below is skipped, so a failed update leaves no
            ' UPDATE log entry.
            Result = Db.Execute(SQL, p, False)

            'save log
            appendLog(eEventName.UPDATE, "ID Thay đổi - tăng giảm lương:" & ID_QTTGL.ToString, "", "", "", "")
        Catch ex As Exception
            HandleException(ex)
            Core.MsgAlert(SystemMessage.GetString(CoreMessage.ERROR_SAVE) & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Callers get a plain Exception that carries only the original message. The user has
            ' already seen the alert by then, so a caller that catches it should not show a second
            ' one.
            Throw New Exception(ex.Message)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Returns the Db.Execute result for the delete procedure. Failures are alerted and rethrown
    ''' the same way as in Update.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_QTTGL As Integer = 0) As Integer
        Dim Result As Integer = 0
        Dim SQL As String

        SQL = "Hr2QTrTangGiamLuong_Del"
        Try
            Dim p As New List(Of DbParameter)

            ' A positive argument wins, otherwise the loaded ID_QTTGL is used. For example,
            ' Delete(15) targets 15, while Delete() or Delete(-3) targets the instance's own
            ' ID_QTTGL. IIf evaluates both branches and returns Object.
            p.Add(New DbParameter("@ID_QTTGL", IIf(_ID_QTTGL > 0, _ID_QTTGL, ID_QTTGL), False))

            Result = Db.Execute(SQL, p, False)
            ' The logged id repeats the same choice as the parameter, so the log names the row the
            ' delete was sent for, not always the instance's own id.
            appendLog(40, "ID Thay đổi - tăng giảm lương:" & IIf(_ID_QTTGL > 0, _ID_QTTGL, ID_QTTGL).ToString, "", "", "", "")
        Catch ex As Exception
            HandleException(ex)
            Core.MsgAlert(SystemMessage.GetString(CoreMessage.ERROR_DELETE) & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return Result
    End Function


    ''' <summary>
    ''' Uses the same id fallback as Delete. Any positive scalar result counts as present, and zero
    ''' or a negative value gives False.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_QTTGL As Integer = 0) As Boolean
        Dim Result As Boolean
        Dim SQL As String
        Dim Para As Integer = 0

        SQL = "Hr2QTrTangGiamLuong_Exist"

        Try
            Dim p As New List(Of DbParameter)

            p.Add(New DbParameter("@ID_QTTGL", IIf(_ID_QTTGL > 0, _ID_QTTGL, ID_QTTGL), False))

            ' The scalar result is converted to Integer here. A value that cannot convert raises
            ' an exception, which the Catch block turns into False.
            Para = Db.ExecuteScalar(SQL, p, False)
            If Para > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            HandleException(ex)
            Core.MsgAlert(SystemMessage.GetString(CoreMessage.ERROR_EXIST) & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' A failed check and a missing row both return False, so callers cannot tell them
            ' apart from the result alone.
            Result = False
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Unlike Exist, this never falls back to the instance's ID_QTTGL. The argument is sent as
    ''' given, so calling it with no argument sends 0.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_QTTGL As Integer = 0) As Boolean
        Dim Result As Boolean
        Dim SQL As String
        ' The starting value 1 never reaches the result. It is either replaced by the scalar
        ' result, or the Catch block sets Result to False.
        Dim Para As Integer = 1

        SQL = "Hr2QTrTangGiamLuong_ExistExID"

        Try
            Dim p As New List(Of DbParameter)

            p.Add(New DbParameter("@ID_QTTGL", ExID_QTTGL, False))

            Para = Db.ExecuteScalar(SQL, p, False)
            If Para > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            HandleException(ex)
            Core.MsgAlert(SystemMessage.GetString(CoreMessage.ERROR_EXIST) & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Result = False
        End Try
        Return Result
    End Function

#End Region

End Class
