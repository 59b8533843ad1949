' Reads and updates bit2NhanSuBangLuong_v1 rows identified by the key triple ID_DT, NAM and THANG,
' mostly through named stored procedures and in two cases through inline UPDATE statements. The
' two read methods take optional key values and fall back to the instance's own properties. The
' update methods either take the key as arguments or read every value, key included, from the
' instance's current properties, so those properties must be filled before Update1, Update2 or
' Update3 is called. Every method logs and shows any error, and all but the table loader then
' rethrow it as a plain Exception carrying only the message.
Imports System.Reflection
Imports TELDARA.CoreLib

Partial Public Class bit2NhanSuBangLuong_v1

#Region "Business"
    ''' <summary>
    ''' Each optional argument is used only when it is positive; zero, the default, or a negative
    ''' value falls back to the matching property, so calling with THANG = 0 queries Me.THANG. IIf
    ''' evaluates both branches and yields an Object, which becomes the parameter value.
    ''' </summary>
    Public Function Exist_ThangTruoc(Optional ByVal ID_DT As Integer = 0, Optional ByVal NAM As Integer = 0, Optional ByVal THANG As Integer = 0) As Boolean
        Dim sSql As String = "bit2NhanSuBangLuong_v1_exist_thangtruoc"
        Try
            Dim args(2) As DbParameter
            args(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            args(1) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM))
            args(2) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG))
            ' Any positive count means the previous month exists. A NULL result makes CInt throw,
            ' which lands in the catch and is passed on to the caller.
            If CInt(Db.Return_Value(sSql, args)) > 0 Then Return True
        Catch ex As Exception
            Log.Error(MethodBase.GetCurrentMethod().Name, ex)
            MessageDialog.Show(Messages.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The rethrown Exception holds only the original message, so callers see neither the
            ' original exception type nor its stack trace.
            Throw New Exception(ex.Message)
        End Try
        ' A False result means no data, because errors are logged, shown and then passed on
        ' to the caller.
        Return False
    End Function

    ''' <summary>
    ''' Uses the same key fallback as Exist_ThangTruoc but does not rethrow: after logging and
    ''' showing an error it returns Nothing, so callers must check for Nothing before using the
    ''' table.
    ''' </summary>
    Public Function Load_BangLuong_ThangTruoc(Optional ByVal ID_DT As Integer = 0, Optional ByVal NAM As Integer = 0, Optional ByVal THANG As Integer = 0) As DataTable
        Dim sSql As String = "bit2NhanSuBangLuong_v1_load_thangtruoc"
        Dim dt As DataTable = Nothing

        Try
            Dim args(2) As DbParameter
            args(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            args(1) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM))
            args(2) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG))
            dt = Db.LoadTable(sSql, args)
        Catch ex As Exception
            Log.Error(MethodBase.GetCurrentMethod().Name, ex)
            MessageDialog.Show(Messages.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Quy_HTr and HS_LUONGDV are combined into one HTL value, which is written to every row
    ''' matching the given ID_DT, NAM and THANG.
    ''' </summary>
    Public Function Update_HoTroLuong(Quy_HTr As Integer, HS_LUONGDV As Integer, ID_DT As Integer, NAM As Integer, THANG As Integer) As Integer
        Dim result As Integer = 0
        Dim sSql As String = "update bit2NhanSuBangLuong_v1 set HTL = @HTL where ID_DT = @ID_DT and NAM = @NAM and THANG = @THANG"
        Try
            Dim args(3) As DbParameter
            ' The / operator in VB yields a Double, so the percentage is not truncated: Quy_HTr =
            ' 1500 and HS_LUONGDV = 33 give 49500 / 100 = 495.0. The multiplication is still done
            ' in Integer before the division.
            args(0) = New DbParameter("@HTL", Quy_HTr * HS_LUONGDV / 100)
            args(1) = New DbParameter("@ID_DT", ID_DT)
            args(2) = New DbParameter("@NAM", NAM)
            args(3) = New DbParameter("@THANG", THANG)
            result = Db.ExecuteNonQuery(sSql, args)
            ' The log entry is written only after the statement succeeds, because a failure jumps
            ' straight to the catch; the entry records only the month.
            Log.Write(LogEventType.Update, "Update " & THANG, "", "", "", "")
        Catch ex As Exception
            Log.Error(MethodBase.GetCurrentMethod().Name, ex)
            MessageDialog.Show(Messages.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' PTR_LC is computed inside the database from each matching row's own HSCVU_CH, so rows can
    ''' end up with different values: HSCVU_CH = 0.4 gives PTR_LC = 0.03. Only ID_DT, NAM and THANG
    ''' reach the statement.
    ''' </summary>
    Public Function Update_HoTroLuong_1(Quy_HTr As Integer, HS_LUONGDV As Integer, ID_DT As Integer, NAM As Integer, THANG As Integer) As Integer
        Dim result As Integer = 0
        Dim sSql As String = "Update bit2NhanSuBangLuong_v1 set PTR_LC = 0.075 * HSCVU_CH  WHERE ID_DT = @ID_DT and NAM = @NAM and THANG = @THANG"
        Try
            Dim args(2) As DbParameter
            args(0) = New DbParameter("@ID_DT", ID_DT)
            args(1) = New DbParameter("@NAM", NAM)
            args(2) = New DbParameter("@THANG", THANG)
            result = Db.ExecuteNonQuery(sSql, args)
            Log.Write(LogEventType.Update, "Update " & THANG, "", "", "", "")
        Catch ex As Exception
            Log.Error(MethodBase.GetCurrentMethod().Name, ex)
            MessageDialog.Show(Messages.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Sends seven coefficient properties plus the key, all read from the current instance, to the
    ''' update1 procedure, and returns whatever Db.ExecuteNonQuery reports.
    ''' </summary>
    Public Function Update1() As Integer
        Dim result As Integer = 0
        Dim sSql As String = "bit2NhanSuBangLuong_v1_update1"
        Try
            Dim args(9) As DbParameter
            args(0) = New DbParameter("@HSLM", HSLM)
            args(1) = New DbParameter("@HSBS", HSBS)
            args(2) = New DbParameter("@HSHTCV_T", HSHTCV_T)
            args(3) = New DbParameter("@HSK_TL", HSK_TL)
            args(4) = New DbParameter("@PTR_LC", PTR_LC)
            args(5) = New DbParameter("@HSK_CB", HSK_CB)
            args(6) = New DbParameter("@PTR_LM", PTR_LM)
            args(7) = New DbParameter("@ID_DT", ID_DT)
            args(8) = New DbParameter("@NAM", NAM)
            args(9) = New DbParameter("@THANG", THANG)

            result = Db.ExecuteNonQuery(sSql, args)
            Log.Write(LogEventType.Update, "Update " & THANG, "", "", "", "")
        Catch ex As Exception
            Log.Error(MethodBase.GetCurrentMethod().Name, ex)
            MessageDialog.Show(Messages.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    Public Function Update2() As Integer
        Dim result As Integer = 0
        Dim sSql As String = "bit2NhanSuBangLuong_v1_update2"
        Try
            Dim args(19) As DbParameter
            args(0) = New DbParameter("@CTG_N", CTG_N)
            args(1) = New DbParameter("@CTG_D", CTG_D)
            args(2) = New DbParameter("@C26", C26)
            args(3) = New DbParameter("@CCV", CCV)
            args(4) = New DbParameter("@C30", C30)
            args(5) = New DbParameter("@CTHEM_NN", CTHEM_NN)
            args(6) = New DbParameter("@C34", C34)
            args(7) = New DbParameter("@CPHEP", CPHEP)
            args(8) = New DbParameter("@GTHEM_NT", GTHEM_NT)
            args(9) = New DbParameter("@GTHEM_D", GTHEM_D)
            args(10) = New DbParameter("@GTHEM_NN", GTHEM_NN)
            args(11) = New DbParameter("@GTHEM_DN", GTHEM_DN)
            args(12) = New DbParameter("@GTHEM_NL", GTHEM_NL)
            args(13) = New DbParameter("@GTHEM_DL", GTHEM_DL)
            args(14) = New DbParameter("@TLTHEM_DL", TLTHEM_DL)
            args(15) = New DbParameter("@C50", C50)
            args(16) = New DbParameter("@ID_DT", ID_DT)
            args(17) = New DbParameter("@NAM", NAM)
            args(18) = New DbParameter("@THANG", THANG)
            args(19) = New DbParameter("@CLE", CLE)

            result = Db.ExecuteNonQuery(sSql, args)
            Log.Write(LogEventType.Update, "Update " & THANG, "", "", "", "")
        Catch ex As Exception
            Log.Error(MethodBase.GetCurrentMethod().Name, ex)
            MessageDialog.Show(Messages.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends TRUYTHU, TRUYTHU's counterpart TRUYLINH and HSPC_DH with the key to update3. On
    ''' failure it logs, shows and rethrows the error instead of returning 0, so a 0 result comes
    ''' only from Db.ExecuteNonQuery itself.
    ''' </summary>
    Public Function Update3() As Integer
        Dim result As Integer = 0
        Dim sSql As String = "bit2NhanSuBangLuong_v1_update3"
        Try
            Dim args(5) As DbParameter
            args(0) = New DbParameter("@TRUYTHU", TRUYTHU)
            args(1) = New DbParameter("@TRUYLINH", TRUYLINH)
            args(2) = New DbParameter("@HSPC_DH", HSPC_DH)
            args(3) = New DbParameter("@ID_DT", ID_DT)
            args(4) = New DbParameter("@NAM", NAM)
            args(5) = New DbParameter("@THANG", THANG)

            result = Db.ExecuteNonQuery(sSql, args)
            Log.Write(LogEventType.Update, "Update " & THANG, "", "", "", "")
        Catch ex As Exception
            Log.Error(MethodBase.GetCurrentMethod().Name, ex)
            MessageDialog.Show(Messages.ErrorPrefix & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

#End Region
End Class
