Imports System.Data.SqlClient
Imports C1.C1Excel
Imports TELDARA.Report.Common
Imports TELDARA.Dictionary.hrmTranslator
Partial Public Class bit9ReportMain

#Region "BP"
    Public Function GetSQLString(Optional ByVal ID_BP As Integer = 0, _
                               Optional ByVal THANG As Integer = 0, Optional ByVal nam As Integer = 0, Optional ByVal m_ID_DT As String = "") As String
        Dim sSQL As String
        sSQL = "exec spHRM_rptDanhSach " & THANG & ", " & nam & ", " & ID_BP
        If m_ID_DT <> "" Then
            sSQL &= ", " & m_ID_DT & ""
        End If
        Return sSQL
    End Function
    Public Function GetSQLString_ThuKho(Optional ByVal ID_BP As Integer = 0, _
                               Optional ByVal THANG As Integer = 0, Optional ByVal nam As Integer = 0) As String
        Dim sSQL As String
        sSQL = "exec spHRM2_rptDanhSach_ThuKho " & THANG & ", " & nam & ", " & ID_BP
        Return sSQL
    End Function
    Public Function GetSQLString_LuongTrichNopBHXH(Optional ByVal ID_BP As Integer = 0, _
                             Optional ByVal THANG As Integer = 0, Optional ByVal nam As Integer = 0) As String
        Dim sSQL As String
        sSQL = "exec spHRM_rptLuongTrichNopBHXH " & THANG & ", " & nam & ", " & ID_BP
        Return sSQL
    End Function
    Public Function GetSQLString_LuongCNVC(Optional ByVal ID_BP As Integer = 0, _
                             Optional ByVal THANG As Integer = 0, Optional ByVal nam As Integer = 0, Optional ByVal Ngay As String = "") As String
        Dim sSQL As String
        sSQL = "exec spHRM2_rptLuongCNVC " & Ngay & "," & Ngay & "," & Ngay & ", " & THANG & ", " & nam & ", " & ID_BP & ",0"
        Return sSQL
    End Function
    Function GetSQLString_DT5Nam(Optional ByVal nam As Integer = 0) As String
        Return "exec spHRM_rptTongSoLuongNhanVien " & nam
    End Function


    Public Function GetSQLString_TongHopCongTrongThang(Optional ByVal ID_BP As String = "", Optional ByVal nam As Integer = 0) As String
        Dim sSQL As String
        sSQL = "exec spHRM_Rpt_ThongKeCongTrong_Thang " & nam
        If ID_BP <> "" Then
            sSQL &= ", " & ID_BP & ""
        End If
        Return sSQL
    End Function
    Function GetSQLString_TongHopCongNgayThuong(Optional ByVal ID_BP As String = "", Optional ByVal nam As Integer = 0) As String
        Dim sSQL As String
        sSQL = "exec spHRM_Rpt_ThongKeCongNgayThuong " & nam
        If ID_BP <> "" Then
            sSQL &= "," & ID_BP & ""
        End If
        Return sSQL
    End Function
    Function GetSQLString_TongHopCongNgayLe(Optional ByVal ID_BP As String = "", Optional ByVal nam As Integer = 0) As String
        Dim sSQL As String
        sSQL = "exec spHRM_Rpt_ThongKeCongNgayLe " & nam
        If ID_BP <> "" Then
            sSQL &= ", " & ID_BP & ""
        End If
        Return sSQL
    End Function
    Function GetSQLString_TongHopHSHTCV(Optional ByVal ID_BP As String = "", Optional ByVal nam As Integer = 0) As String
        Dim sSQL As String
        sSQL = "exec spHRM_Rpt_ThongKeHSHTCV " & nam
        If ID_BP <> "" Then
            sSQL &= ", " & ID_BP & ""
        End If
        Return sSQL
    End Function
    Function GetSQLString_TongHopCTHEM_NN(Optional ByVal ID_BP As String = "", Optional ByVal nam As Integer = 0) As String
        Dim sSQL As String
        sSQL = "exec spHRM_Rpt_ThongKeCTHEM_NN " & nam
        If ID_BP <> "" Then
            sSQL &= ", " & ID_BP & ""
        End If
        Return sSQL
    End Function
    Function LoadTableNS() As DataTable
        Dim mSQL As String = "exec spHRM_LuongThucLinhThang_ByThang '01'"

        Try
            Dim tbl As DataTable = Connector.OpenDataTable(mSQL, False)

            Return tbl
        Catch ex As Exception
            MsgBox(gc_ERROR & ex.ToString)
        End Try
    End Function
    Function LoadTable_LuongThucLinhThang(Optional ByVal ID_BP As String = "", Optional ByVal nam As Integer = 0) As DataTable
        Dim mSQl As String
        mSQl = "exec spHRM_LuongThucLinhThang_ByThang " & nam

        If ID_BP <> "" Then
            mSQl &= ",'" & ID_BP.Replace("'", "''") & "'"
        End If

        mSQl &= ",''"
        Try
            Dim tbl As DataTable = Connector.OpenDataTable(mSQl, False)

            Return tbl
        Catch ex As Exception
            MsgBox(gc_ERROR & ex.ToString)
        End Try
    End Function
    Function LoadTable_LuongSP_CN(Optional ByVal ID_BP As String = "", Optional ByVal thang As Integer = 0, Optional ByVal nam As Integer = 0) As DataTable
        Dim mSQl As String
        mSQl = "exec spHRM_rptBangTraLuong_SanXuat_NgayThuong ''"

        If ID_BP <> "" Then
            mSQl &= ",'" & ID_BP.Replace("'", "''") & "'"
        Else
            mSQl &= ",''"
        End If
        mSQl &= ", ''"
        mSQl &= "," & thang
        mSQl &= "," & nam
        Try
            Dim tbl As DataTable = Connector.OpenDataTable(mSQl, False)

            Return tbl
        Catch ex As Exception
            MsgBox(gc_ERROR & ex.ToString)
        End Try
    End Function
    Public Function Get_strSQL_rptDanhSach_TuoiTB_DV(Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "") As String
        Dim strSQL As String
        strSQL = " and 1=1"
        If strID_DVs <> "" Then
            strSQL &= " and ID_DV IN (" & strID_DVs & ")"
        ElseIf strID_BPs <> "" Then
            strSQL &= " and ID_BP IN (" & strID_BPs & ")"
        Else
            strSQL = ""
        End If

        Return strSQL
    End Function
    Public Function Get_strSQL_rptDanhSach_PC_DOC_HAI(Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "") As String
        Dim strSQL As String
        strSQL = " and 1 = 1"
        If strID_DVs <> "" Then
            strSQL &= " and ID_DV IN (" & strID_DVs & ")"
        ElseIf strID_BPs <> "" Then
            strSQL &= " and ID_BP IN (" & strID_BPs & ")"
        Else
            strSQL = ""
        End If
        Return strSQL
    End Function
    Public Function Get_strSQL_rptDS(Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "", Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        strSQL = " and TINHTRANG<>2"
        If strID_DVs <> "" Then
            strSQL &= " and ID_DV IN (" & strID_DVs & ")"
        ElseIf strID_BPs <> "" Then
            strSQL &= " and ID_BP IN (" & strID_BPs & ")"
        ElseIf strID_DTs <> "" Then
            strSQL &= " and ID_DT IN (" & strID_DTs & ")"
        Else
            strSQL = ""
        End If

        Return strSQL
    End Function
    Public Function Get_strSQL_rptQD(Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "", Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        strSQL = "  and Left(TAB.MaNV,3)<>'TTS'"

        If strID_DVs <> "" Then
            strSQL &= " and ID_DV IN (" & strID_DVs & ")"
        ElseIf strID_BPs <> "" Then
            strSQL &= " and ID_BP IN (" & strID_BPs & ")"
        ElseIf strID_DTs <> "" Then
            strSQL &= " and ID_DT IN (" & strID_DTs & ")"
        Else
            strSQL = ""
        End If

        Return strSQL
    End Function
    Public Function Get_strSQL_rptHRM_QTrThChuyen(Optional ByVal strID_DVs As String = "", Optional ByVal strID_BPs As String = "", Optional ByVal strID_DTs As String = "") As String
        Dim strSQL As String
        strSQL = " and 1 =1"
        If strID_DVs <> "" Then
            strSQL &= " and ID_DV IN (" & strID_DVs & ")"
        ElseIf strID_BPs <> "" Then
            strSQL &= " and ID_BP IN (" & strID_BPs & ")"
        ElseIf strID_DTs <> "" Then
            strSQL &= " and ID_DT IN (" & strID_DTs & ")"
        Else
            strSQL = ""
        End If
        Return strSQL
    End Function

#End Region

End Class
