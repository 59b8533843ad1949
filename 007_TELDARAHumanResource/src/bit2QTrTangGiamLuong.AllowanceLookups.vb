' Reads salary-increase, insurance, allowance and income-tax data for one record, either by
' running SQL text or by calling stored procedures through Db, and returns rows, a flag or a
' scalar. Each method handles its own errors the same way: it logs the exception message under the
' class and method name, shows an alert, and returns a default result (False, an empty table or
' zero) instead of rethrowing.
Imports TELDARA.CoreLib
Partial Public Class bit2QTrTangGiamLuong

    ''' <summary>
    ''' An ID_DT of zero or less falls back to the instance's own ID_DT. The result is True only
    ''' when at least one row has Kieu=1 and a Huy that is null or 0, so a query error also yields
    ''' False.
    ''' </summary>
    Public Function Exist_TGL(Optional ID_DT As Integer = 0) As Boolean
        Const sSQL As String = "SELECT * from QD_TANGLUONG WHERE ID_DT=@ID_DT AND Kieu=1 AND ISNULL(Huy,0)=0"
        Try
            Dim pars(0) As DbParameter
            pars(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            If Db.LoadTable(sSQL, pars, False).Rows.Count > 0 Then Return True

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, String.Format("{0}.{1}", Me.GetType().Name, System.Reflection.MethodInfo.GetCurrentMethod().Name), "")
            Fx.[Alert](ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Runs the stored procedure by name with no parameters. On failure it returns the DataTable
    ''' created beforehand, which has no columns or rows.
    ''' </summary>
    Public Function Load_DSDC_BHXH_BHYT() As DataTable
        Dim sSQL As String
        sSQL = "PM_Load_DSDC_BHXH_BHYT"

        Dim dt As New DataTable
        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, String.Format("{0}.{1}", Me.GetType().Name, System.Reflection.MethodInfo.GetCurrentMethod().Name), "")
            Fx.[Alert](ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

    Public Function Load_DSDC_PHUCAP() As DataTable

        Dim sSQL As String
        sSQL = "PM_Load_DSDC_PHUCAP"

        Dim dt As New DataTable
        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, String.Format("{0}.{1}", Me.GetType().Name, System.Reflection.MethodInfo.GetCurrentMethod().Name), "")
            Fx.[Alert](ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

    Public Function Exist_ThueTN(ByVal ID_DT As Integer, PRE As Date) As DataTable
        Dim sSQL As String
        ' The tokens are replaced as plain text, so the PRE value lands inside the quotes already
        ' in the SQL; an ID_DT of 42 gives ID_DT=42.
        sSQL = "SELECT * FROM PM_ThueTN where ID_DT=@ID_DT AND PRE='@PRE'"
        sSQL = sSQL.Replace("@ID_DT", CStr(ID_DT))
        ' The date goes in as ISO 8601 text, so its format does not depend on the thread culture.
        sSQL = sSQL.Replace("@PRE", PRE.ToString("yyyy-MM-ddTHH:mm:ss", System.Globalization.CultureInfo.InvariantCulture))

        Dim dt As New DataTable

        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, String.Format("{0}.{1}", Me.GetType().Name, System.Reflection.MethodInfo.GetCurrentMethod().Name), "")
            Fx.[Alert](ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

    Public Function LoadPHUCAP_CVU(ByVal ID_DT As Integer) As Decimal
        Dim sSQL As String
        ' The procedure gets the ID and the text 'Chuc Vu' as a second argument; an ID_DT of 15
        ' builds PM_Load_DuLieu_PHUCAP 15,'Chuc Vu'.
        sSQL = "PM_Load_DuLieu_PHUCAP " & ID_DT & ",'Chuc Vu'"

        ' Stays 0 if the call throws, so callers cannot tell an error from a zero allowance.
        Dim dt As Decimal

        Try
            dt = Db.ExecuteScalar(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, String.Format("{0}.{1}", Me.GetType().Name, System.Reflection.MethodInfo.GetCurrentMethod().Name), "")
            Fx.[Alert](ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

    Public Function LoadPHUCAP_CBAC(ByVal ID_DT As Integer) As Decimal
        Dim sSQL As String
        ' Sends only the ID, with no second argument, which is the same command text that
        ' LoadPHUCAP_NNGU builds.
        sSQL = "PM_Load_DuLieu_PHUCAP " & ID_DT

        Dim dt As Decimal

        Try
            dt = Db.ExecuteScalar(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, String.Format("{0}.{1}", Me.GetType().Name, System.Reflection.MethodInfo.GetCurrentMethod().Name), "")
            Fx.[Alert](ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

    Public Function LoadPHUCAP_NNGU(ByVal ID_DT As Integer) As Decimal
        Dim sSQL As String
        sSQL = "PM_Load_DuLieu_PHUCAP " & ID_DT

        Dim dt As Decimal

        Try
            dt = Db.ExecuteScalar(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, String.Format("{0}.{1}", Me.GetType().Name, System.Reflection.MethodInfo.GetCurrentMethod().Name), "")
            Fx.[Alert](ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

End Class
