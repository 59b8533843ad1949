' Reads and deletes salary-change records for the class and fills the in-memory fields from them,
' through stored commands and SQL templates. The delete methods and Load_TGL take an optional
' ID_DT and fall back to the object's own ID_DT when the argument is zero or negative. The load
' methods format their argument straight into the command text, with no fallback. Load_TGL copies
' the first returned row into the object via ImportFromDR, or calls ResetValue when nothing comes
' back. Every method catches its own exceptions, logs them, shows a message, and returns 0 or an
' empty DataTable.
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class bit2QTrTangGiamLuong
    ''' <summary>
    ''' Clears every field so no values from a previously loaded record remain. Numbers become 0,
    ''' text becomes "", NGAY_TGL and NGAY_KQD become Nothing, and the CO_ flags become False.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_QTTGL = 0
            ID_DT = 0
            NGAY_TGL = Nothing
            SO_QD = ""
            NGAY_KQD = Nothing
            NGUOI_KQD = ""
            SO_THANG_XLL = 0
            ID_BAC_LUONG = 0
            ID_NGACH_LUONG = 0
            ID_HE_SO_LUONG = 0
            LUONG_CB = 0
            HE_SO_LUONG = 0
            MUC_LUONG = 0
            PTR_LUONG = 0
            HE_SO_PHU_CAP = 0
            PC_TIEN_AN = 0
            PC_DI_LAI = 0
            PC_DIEN_THOAI = 0
            PC_CHUC_VU = 0
            PC_TRACH_NHIEM = 0
            PC_KIEM_NHIEM = 0
            PC_DOC_HAI = 0
            PC_KHU_VUC = 0
            PC_THU_HUT = 0
            PC_THAM_NIEN = 0
            PC_DAC_THU = 0
            PC_CTP = 0
            PC_UU_DAI = 0
            PC_CHUYEN_CAN = 0
            PC_DIEU_CHINH = 0
            PC_NGOAI_GIO = 0
            PC_CA1 = 0
            PC_CA2 = 0
            PC_CA3 = 0
            PC_KHAC = 0
            PHU_CAP1 = 0
            PHU_CAP2 = 0
            PHU_CAP3 = 0
            PHU_CAP4 = 0
            PHU_CAP5 = 0
            PHU_CAP6 = 0
            PHU_CAP7 = 0
            PHU_CAP8 = 0
            PHU_CAP9 = 0
            TIEN_HO_TRO = 0
            ' Each CO_ flag is cleared next to its PTR_ value, so a reset object has no deduction
            ' switched on and no rate set.
            CO_BHXH = False
            PTR_BHXH = 0
            CO_BHYT = False
            PTR_BHYT = 0
            CO_BHTN = False
            PTR_BHTN = 0
            CO_KPCD = False
            PTR_KPCD = 0
            CO_THUE_TN = False
            PTR_THUE_TN = 0
            THUETN_GIAM_TRU_BAN_THAN = 0
            THUETN_SO_NGUOI_PHU_THUOC = 0
            THUETN_GIAM_TRU_PHU_THUOC = 0
            GHI_CHU = ""
        Catch ex As Exception
            Logger.LogMessage(ex)
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the result of ExecuteNonQuery, or 0 if the call throws.
    ''' </summary>
    Public Function Delete_All(Optional ID_DT As Long = 0) As Integer
        Dim ret As Integer = 0
        Dim sqlString As String = "delete_all_qttgl"

        Try
            Dim params(0) As DbParameter
            ' An argument above 0 wins over the object's own key. With Me.ID_DT = 42, Delete_All()
            ' sends 42 and Delete_All(7) sends 7.
            params(0) = New DbParameter("QTrTang_ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ret = ExecuteNonQuery(sqlString, params, False)
            ' The activity key repeats the same fallback, so it names the ID that was actually
            ' sent, e.g. TABLE_DT_QTTGL & ":42".
            LogActivity(Non_Query, TABLE_DT_QTTGL & ":" & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")
        Catch ex As Exception
            Logger.LogSqlExceptionInFile(ex.Message, "delete_all_qttgl", "")
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Runs "delete_all_qttgl_tn" with the same parameter name and the same ID fallback as
    ''' Delete_All.
    ''' </summary>
    Public Function Delete_All_TN(Optional ID_DT As Long = 0) As Integer
        Dim ret As Integer = 0
        Dim sqlString As String = "delete_all_qttgl_tn"

        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("QTrTang_ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ret = ExecuteNonQuery(sqlString, params, False)
            ' The activity entry is built exactly as in Delete_All, so it does not show which of
            ' the two deletes ran.
            LogActivity(Non_Query, TABLE_DT_QTTGL & ":" & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")
        Catch ex As Exception
            Logger.LogSqlExceptionInFile(ex.Message, "delete_all_qttgl", "")
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' The argument goes into the template by String.Format. Unlike the deletes, 0 is not replaced
    ''' by Me.ID_DT.
    ''' </summary>
    Public Function LoadID_DT(Optional ID_DT As Integer = 0) As DataTable
        Dim mySQL As String = String.Format(SQL_QTRINH_TANGLUONG_BY_ID_DT, ID_DT)

        Dim DT As New DataTable
        Try
            ' If this throws, the empty table created above is returned, so callers always get a
            ' DataTable.
            DT = ExecuteDataTable(mySQL, False)
        Catch ex As Exception
            Logger.LogSqlExceptionInFile(ex.Message, "LoadID_DT", "")
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return DT
    End Function

    ''' <summary>
    ''' Same flow as LoadID_DT, but uses the SQL_QTRINH_TANGLUONG_BY_ID_DT_KN template.
    ''' </summary>
    Public Function LoadID_DT_KN(Optional ID_DT As Integer = 0) As DataTable
        Dim mySQL As String = String.Format(SQL_QTRINH_TANGLUONG_BY_ID_DT_KN, ID_DT)

        Dim DT As New DataTable
        Try
            DT = ExecuteDataTable(mySQL, False)
        Catch ex As Exception
            Logger.LogSqlExceptionInFile(ex.Message, "LoadID_DT", "")
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return DT
    End Function

    Public Function LoadBP(Optional ID_BP_ME As Integer = 0) As DataTable
        Dim mySQL As String
        ' 0 loads every department; any other value is passed after the command name as its
        ' argument to load the children of that parent.
        If ID_BP_ME = 0 Then
            mySQL = "bit_load_bp"
        Else
            ' The ID is appended as text after a space. For example, 5 gives
            ' "bitsql_load_bp_by_id_bo_phan_me 5".
            mySQL = "bitsql_load_bp_by_id_bo_phan_me " & ID_BP_ME
        End If

        Dim DT As New DataTable
        Try
            DT = ExecuteDataTable(mySQL, False)
        Catch ex As Exception
            Logger.LogSqlExceptionInFile(ex.Message, "LoadID_DT", "")
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return DT
    End Function

    ''' <summary>
    ''' The argument is named ID_DT but is formatted into the SQL_QTRINH_TANGLUONG_BY_ID_QTTGL
    ''' template.
    ''' </summary>
    Public Function LoadID_QTTGL(Optional ID_DT As Integer = 0) As DataTable
        Dim mySQL As String = String.Format(SQL_QTRINH_TANGLUONG_BY_ID_QTTGL, ID_DT)

        Dim DT As New DataTable
        Try
            DT = ExecuteDataTable(mySQL, False)
        Catch ex As Exception
            Logger.LogSqlExceptionInFile(ex.Message, "LoadID_DT", "")
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return DT
    End Function

    ''' <summary>
    ''' Loads a lookup list with no filter; failures return an empty table.
    ''' </summary>
    Public Function LoadBAC_LUONG() As DataTable
        Dim mySQL As String = "bit_load_bac_luong"

        Dim DT As New DataTable
        Try
            DT = ExecuteDataTable(mySQL, False)
        Catch ex As Exception
            Logger.LogSqlExceptionInFile(ex.Message, "LoadID_DT", "")
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return DT
    End Function

    ''' <summary>
    ''' Loads a lookup list with no filter, built the same way as LoadBAC_LUONG.
    ''' </summary>
    Public Function LoadNgach() As DataTable
        Dim mySQL As String = "bit_load_ngach_luong"

        Dim DT As New DataTable
        Try
            DT = ExecuteDataTable(mySQL, False)
        Catch ex As Exception
            Logger.LogSqlExceptionInFile(ex.Message, "LoadID_DT", "")
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return DT
    End Function

    ''' <summary>
    ''' Fills this object from the database instead of returning a table, so callers read the fields
    ''' afterwards.
    ''' </summary>
    Public Sub Load_TGL(Optional ID_DT As Integer = 0)
        Dim sqlStringGetPerson As String = SQL_GET_TTIN_CBO_BY_ID_TGL
        Dim DT_CV As DataTable
        Try
            Dim params(0) As DbParameter
            ' Uses the same positive-argument-else-Me.ID_DT rule as the deletes.
            params(0) = New DbParameter("QTrTang_ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            DT_CV = ExecuteDataTable(sqlStringGetPerson, params, False)
            ' Only the first row is imported; any further rows are ignored.
            If DT_CV.Rows.Count > 0 Then
                Me.ImportFromDR(DT_CV.Rows(0))
            Else
                ' Clearing on zero rows stops stale values from a previous load being taken as
                ' this ID's data.
                Me.ResetValue()
            End If
        Catch ex As Exception
            ' The error is logged under the command text itself rather than under a method name.
            Logger.LogSqlExceptionInFile(ex.Message, SQL_GET_TTIN_CBO_BY_ID_TGL, "")
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

End Class
