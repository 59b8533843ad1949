Imports TELDARA.CoreLib
Imports TELDARA.Core
Imports TELDARA.LogManager
Partial Public Class bit2NhanSuBangLuong_v1
    Public Function LoadtableQT(ByVal thang As Integer, ByVal nam As Integer, Optional ByVal strSQL As String = "", Optional ByVal ID_BP As Integer = 0) As DataTable
        Dim strPROC As String = Nothing
        Dim tableQT As DataTable = Nothing
        strPROC = "SELECT  tblKetQuaBangLuong.ID_DT,tblDoiTuong.DIEN_GIAI,tblKetQuaBangLuong.TU"
        If strSQL = "" Then
            strPROC &= vbCrLf & "FROM tblKetQuaBangLuong" & vbCrLf & "INNER JOIN tblDoiTuong ON tblKetQuaBangLuong.ID_DT = tblDoiTuong.ID_DT"
        Else
            strPROC &= strSQL
        End If
        strPROC &= vbCrLf & "WHERE   tblKetQuaBangLuong.THANG = " & CStr(thang) & " AND tblKetQuaBangLuong.NAM = " & CStr(nam) & " AND tblKetQuaBangLuong.ID_DT IN (SELECT DISTINCT ID_DT FROM dbo.tblLuongQuaTrinh"
        If ID_BP <> 0 Then strPROC &= " where ID_BP = " & CStr(ID_BP)
        strPROC &= ")" & vbCrLf & "ORDER BY Ma_So ASC"
        Try
            tableQT = ExecuteTable(strPROC)
        Catch ex As Exception
            ShowErrorException(ex)
            ShowMessageException(ex)
        End Try
        Return tableQT
    End Function
    Public Function Update_Tinh_Luong(ByVal _THANG As Integer, ByVal _NAM As Integer) As Integer
        Try
            Dim _Params(1) As DbParameter
            _Params(0) = New DbParameter("@thang", _THANG)
            _Params(1) = New DbParameter("@nam", _NAM)
            ExecuteNonQuery("sp_Cln_BangLuong", _Params)
        Catch ex As Exception
            MessageBox.Show(MsgServerOccur, MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            WriteExceptionMessage("Load data when drop down", ex)
            ShowMessageException(ex)
        End Try
    End Function
    Public Sub Update_HeThongTinh(ByVal strUPDATE As String, ByVal thang As Integer, ByVal nam As Integer, ByVal ID_DT As Integer, ByVal ngay As Date, Optional ByVal i As Integer = 0)
        Try
            strUPDATE = strUPDATE.Replace("@NAM", CStr(nam))
            strUPDATE = strUPDATE.Replace("@THANG", CStr(thang))
            strUPDATE = strUPDATE.Replace("@NGAY", ngay.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture))
            ExecuteNonQuery(strUPDATE)
            CnHrm.AddLogsDeleteQuery(31, "Cap nhat he thong tinh nam:" & CStr(nam), "", "", "", "")
        Catch ex As Exception
            WriteExceptionMessage("Exception at (bit1KhenThuong_Load.vb - UpdateAction): " & ex.ToString & "--" & i, ex)
            ShowMessageException(ex)
        End Try

    End Sub

    Public Function Update_CongThucXDTinh(ByVal CongThuc As String, ByVal ID_DT As Integer, Optional ByVal i As Integer = 0, Optional ByVal thang As Integer = 0, Optional ByVal nam As Integer = 0, Optional congnhan As Boolean = False) As Integer
        Dim SQL As String = ""
        If Not congnhan Then
            SQL = "sp_InvoiceUser,INT," & CongThuc & ",INT," & CStr(ID_DT) & ",INT," & CStr(thang) & ",INT," & CStr(nam)
        Else
            CongThuc = CongThuc.Replace("@ID_BP", CStr(ID_DT))
            CongThuc = CongThuc.Replace("@MM", CStr(thang))
            SQL = CongThuc.Replace("@YYYY", CStr(nam))
        End If
        Try
            ExecuteNonQuery(SQL)
        Catch ex As Exception
            WriteExceptionMessage(ex.ToString & "--" & i, ex)
            ShowMessageException(ex)
            MessageBox.Show(MsgServerOccur & ex.ToString, MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function Update_ChoNhanVien(ByVal CongThuc As String, ByVal ID_DT As Integer, Optional ByVal i As Integer = 0, Optional ByVal thang As Integer = 0, Optional ByVal nam As Integer = 0) As Integer
        Dim SQL As String = ""
        SQL = "sp_InvoiceUser,INT," & CongThuc & ",INT," & CStr(ID_DT) & ",INT," & CStr(thang) & ",INT," & CStr(nam)
        Try
            ExecuteNonQuery(SQL)
        Catch ex As Exception
            WriteExceptionMessage(ex.ToString & "--" & i, ex)
            ShowMessageException(ex)
            MessageBox.Show(MsgServerOccur & ex.ToString, MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function Update_CongThucXDTinh_1(ByVal CongThuc As String, ByVal GIA_TRI As Double, ByVal ID_DT As Integer, Optional ByVal i As Integer = 0, Optional ByVal thang As Integer = 0, Optional ByVal nam As Integer = 0) As Integer
        Dim SQL As String = ""
        SQL = "sp_InvoiceUser,INT," & CongThuc & ",DOUBLE," & "@GIA_TRI" & ",INT," & CStr(ID_DT) & ",INT," & CStr(thang) & ",INT," & CStr(nam)
        Try
            Dim _Params(0) As DbParameter
            _Params(0) = New DbParameter("@GIA_TRI", GIA_TRI)
            ExecuteNonQuery(SQL, _Params(0))
        Catch ex As Exception
            WriteExceptionMessage(ex.ToString & "--" & i, ex)
            ShowMessageException(ex)
            MessageBox.Show(MsgServerOccur & ex.ToString, MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Sub Load_BangLuong(Optional ByVal ID_DT As Integer = 0, Optional ByVal NAM As Integer = 0, Optional ByVal THANG As Integer = 0)
        Dim strPROC As String = "sp_BangLuong_LoadBangLuong"
        Try
            Dim table As DataTable
            Dim _Params(2) As DbParameter
            _Params(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            _Params(1) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM))
            _Params(2) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG))
            table = ExecuteTable(strPROC, _Params)
            If table.Rows.Count > 0 Then
                ImportFromDR(table.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            WriteExceptionMessage("Load data when drop down", ex)
            ShowMessageException(ex)
        End Try

    End Sub
    Public Function Load_CongPhep_BangLuong(Optional ByVal ID_DT As Integer = 0, Optional ByVal NAM As Integer = 0) As DataTable
        Dim strPROC As String = "sp_BangLuong_LoadCongPhep"

        Dim table As DataTable = Nothing
        Try
            Dim _Params(1) As DbParameter
            _Params(0) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM))
            _Params(1) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))

            table = ExecuteTable(strPROC, _Params)
        Catch ex As Exception
            WriteExceptionMessage("Load data when drop down", ex)
            ShowMessageException(ex)
        End Try
        Return table
    End Function
    Public Function Delete_AllBangLuong(Optional ByVal ID_DT As Integer = 0, Optional ByVal NAM As Integer = 0, Optional ByVal THANG As Integer = 0) As Integer
        Dim Result As Integer
        Result = 0
        Dim SQLDelete As String = "sp_Cln_BangLuong"
        Try
            Dim _Params(2) As DbParameter
            _Params(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            _Params(1) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM))
            _Params(2) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG))
            Result = ExecuteNonQuery(SQLDelete, _Params)
            CnHrm.AddLogsDeleteQuery(40, "Xoa bang luong thang:" & CStr(IIf(THANG > 0, THANG, Me.THANG)), "", "", "", "")
        Catch ex As Exception
            WriteExceptionMessage("Load data when drop down", ex)
            ShowMessageException(ex)
            Throw New Exception(ex.ToString)
        End Try
        Return Result
    End Function

End Class
