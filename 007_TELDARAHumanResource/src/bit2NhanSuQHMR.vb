Imports System
Imports System.Data
Imports System.Collections
Imports TELDARA.CoreLib

Imports TELDARA.Dictionary
''' <summary>
''' Đối tượng quan hệ với đối tượng
''' </summary>
Public Class bit2NhanSuQHMR
    ''' <summary>
    ''' Defaults are 0 for ID_DT and an empty string for both text fields, the same values
    ''' ResetValue and the parameterless constructor set.
    ''' </summary>
    Private mID_DT As Integer
    Private mTEN_DTQH As String
    Private mDIEN_GIAI As String
#Region " Khởi tạo từ DataRow "
    ''' <summary>
    ''' Khởi tạo Đối tượng quan hệ với đối tượng
    ''' </summary>
    Public Sub New()
        Me.mID_DT = 0
        Me.mTEN_DTQH = ""
        Me.mDIEN_GIAI = ""
    End Sub
    ''' <summary>
    ''' Khởi tạo Đối tượng quan hệ với đối tượng
    ''' </summary>
    Public Sub New(ByVal ID_DT As Integer, _
                         ByVal TEN_DTQH As String, _
                         ByVal DIEN_GIAI As String)
        Me.mID_DT = ID_DT
        Me.mTEN_DTQH = TEN_DTQH
        Me.mDIEN_GIAI = DIEN_GIAI
    End Sub
#End Region

#Region "Properties"
    Public Property ID_DT() As Integer
        Get
            Return Me.mID_DT
        End Get
        Set(ByVal Value As Integer)
            Me.mID_DT = Value
        End Set
    End Property

    Public Property TEN_DTQH() As String
        Get
            Return Me.mTEN_DTQH
        End Get
        Set(ByVal Value As String)
            Me.mTEN_DTQH = Value
        End Set
    End Property

    Public Property DIEN_GIAI() As String
        Get
            Return Me.mDIEN_GIAI
        End Get
        Set(ByVal Value As String)
            Me.mDIEN_GIAI = Value
        End Set
    End Property

#End Region

#Region " Phương thức Load dữ liệu "
    ''' <summary>
    ''' Đọc một đối tượng Đối tượng quan hệ với đối tượng bất kỳ trong CSDL
    ''' </summary>
    Public Sub Load(Optional ByVal ID_DT As Integer = 0)

        Dim strSQL As String = "SQL.BLTST.QHMR.Load"
        Try
            Dim parameters(0) As TELDARA.CoreLib.DbParameter
            ' IIf evaluates both branches. Any ID_DT of 0 or less falls back to the current ID_DT
            ' field.
            parameters(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            Dim tblHRM_Danhsach_QHMR As DataTable = TELDARA.CoreLib.Db.LoadTable(strSQL, parameters, False)
            ' Only the first returned row is read. If no row comes back, every field is reset, so
            ' a missing ID leaves the object in its default state.
            If tblHRM_Danhsach_QHMR.Rows.Count > 0 Then
                ImportFromDR(tblHRM_Danhsach_QHMR.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(objEx.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Đọc toàn bộ đối tượng Đối tượng quan hệ với đối tượng trong CSDL 
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim dt As DataTable
        Dim strSQL As String
        strSQL = "SQL.BLTST.QHMR.LoadTable"
        ' Stays Nothing when LoadTable throws, so callers must check for Nothing before using the
        ' result.
        dt = Nothing
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(strSQL, False)
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
#End Region

#Region " Phương thức Insert/Update/Delete/Exist dữ liệu "
    ''' <summary>
    ''' Chèn một Đối tượng quan hệ với đối tượng vào CSDL
    ''' </summary>
    ''' <returns>1: chèn thành công; 0: chèn thất bại</returns>    
    Public Function Insert() As Integer
        Dim strSQL As String = "SQL.BLTST.QHMR.Insert"
        Dim intRecordsAffected As Integer = 0
        Try
            Dim parameters(2) As TELDARA.CoreLib.DbParameter
            parameters(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", Me.ID_DT, False)
            parameters(1) = New TELDARA.CoreLib.DbParameter("@TEN_DTQH", Me.TEN_DTQH, False)
            parameters(2) = New TELDARA.CoreLib.DbParameter("@DIEN_GIAI", Me.DIEN_GIAI, False)
            ' The result is the count reported by Execute. It is 0 when nothing was written, and
            ' callers read it as success or failure.
            intRecordsAffected = TELDARA.CoreLib.Db.Execute(strSQL, parameters, False)

            ' The action log is written only after Execute returns without throwing.
            TELDARA.CoreLib.LogHelper.SaveToDB(21, "LOGACTION.AddImpact_Count,1" & Me.ID_DT, "", "", "", "")
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' Callers receive a new plain Exception that carries only the message, after the user
            ' has already seen the alert.
            Throw New Exception(objEx.Message)
        End Try
        Return intRecordsAffected
    End Function
    ''' <summary>
    ''' Cập nhập một Đối tượng quan hệ với đối tượng vào CSDL
    ''' </summary>
    ''' <returns>1: Cập nhập thành công; 0: Cập nhập thất bại</returns>    
    Public Function Update() As Integer
        Dim strSQL As String = "SQL.BLTST.QHMR.Update"
        Dim intRecordsAffected As Integer = 0
        Try
            Dim parameters(2) As TELDARA.CoreLib.DbParameter
            parameters(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", Me.ID_DT, False)
            parameters(1) = New TELDARA.CoreLib.DbParameter("@TEN_DTQH", Me.TEN_DTQH, False)
            parameters(2) = New TELDARA.CoreLib.DbParameter("@DIEN_GIAI", Me.DIEN_GIAI, False)
            ' Matching is by ID_DT inside the stored statement. If no row matches, the result is 0
            ' and no exception is raised.
            intRecordsAffected = TELDARA.CoreLib.Db.Execute(strSQL, parameters, False)

            TELDARA.CoreLib.LogHelper.SaveToDB(31, "LOGACTION.UpdateImpact_Count,1" & Me.ID_DT, "", "", "", "")
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(objEx.Message)
        End Try
        Return intRecordsAffected
    End Function
    ''' <summary>
    ''' Xóa một Đối tượng quan hệ với đối tượng trong CSDL
    ''' </summary>
    ''' <returns>1: Xóa thành công; 0: xoá thât bại</returns>
    Public Function Delete(Optional ByVal ID_DT As Integer = 0) As Integer
        Dim strSQL As String = "SQL.BLTST.QHMR.Delete"
        Dim intRecordsAffected As Integer = 0
        Try
            Dim parameters(0) As TELDARA.CoreLib.DbParameter
            ' Same fallback as Load: an argument of 0 or less deletes the row for the current
            ' ID_DT field.
            parameters(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            intRecordsAffected = TELDARA.CoreLib.Db.Execute(strSQL, parameters, False)

            TELDARA.CoreLib.LogHelper.SaveToDB(40, "LOGACTION.DeleteImpact_Count,1" & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(objEx.Message)
        End Try
        Return intRecordsAffected
    End Function
    ''' <summary>
    ''' Kiểm tra sự tồn tại của Đối tượng quan hệ với đối tượng
    ''' </summary>
    ''' <returns>True: đã tồn tại; False:Chưa tồn tại</returns>
    Public Function Exist(Optional ByVal ID_DT As Integer = 0) As Boolean
        Dim strSQL As String = "SQL.BLTST.QHMR.Exist"
        Try
            Dim parameters(0) As TELDARA.CoreLib.DbParameter
            parameters(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ' CInt accepts the scalar only if it converts to an integer. A count above zero means
            ' the entry exists.
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(strSQL, parameters, False)) > 0 Then
                Return True
            End If
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(objEx.Message)
        End Try
        ' Reached only when no match is found.
        Return False
    End Function
#End Region

#Region " Hàm Import/Export "

    ''' <summary>
    ''' Nạp một đối tượng Đối tượng quan hệ với đối tượng từ DataRow
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_Danhsach_QHMR As DataRow)
        Try
            ' A DBNull ID_DT becomes 0 and DBNull text becomes an empty string, so no property
            ' ever holds DBNull.
            If Not IsDBNull(drHRM_Danhsach_QHMR("ID_DT")) Then
                Me.ID_DT = CInt(drHRM_Danhsach_QHMR("ID_DT"))
            Else
                Me.ID_DT = 0
            End If
            If Not IsDBNull(drHRM_Danhsach_QHMR("TEN_DTQH")) Then
                Me.TEN_DTQH = CType(drHRM_Danhsach_QHMR("TEN_DTQH"), String)
            Else
                Me.TEN_DTQH = ""
            End If
            If Not IsDBNull(drHRM_Danhsach_QHMR("DIEN_GIAI")) Then
                Me.DIEN_GIAI = CType(drHRM_Danhsach_QHMR("DIEN_GIAI"), String)
            Else
                Me.DIEN_GIAI = ""
            End If
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Nạp một đối tượng Đối tượng quan hệ với đối tượng từ C1.Win.FlexGrid.Row
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            ' _row is a grid row index, and columns are looked up by name. The grid must have
            ' columns named ID_DT, TEN_DTQH and DIEN_GIAI.
            If Not IsDBNull(C1Grid(_row, "ID_DT")) Then
                Me.ID_DT = CInt(C1Grid(_row, "ID_DT"))
            Else
                Me.ID_DT = 0
            End If
            If Not IsDBNull(C1Grid(_row, "TEN_DTQH")) Then
                Me.TEN_DTQH = CType(C1Grid(_row, "TEN_DTQH"), String)
            Else
                Me.TEN_DTQH = ""
            End If
            If Not IsDBNull(C1Grid(_row, "DIEN_GIAI")) Then
                Me.DIEN_GIAI = CType(C1Grid(_row, "DIEN_GIAI"), String)
            Else
                Me.DIEN_GIAI = ""
            End If
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Chuyền dữ liệu từ một đối tượng Đối tượng quan hệ với đối tượng sang một đối tượng DataRow
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            ' The target row must contain these three column names, otherwise the first missing
            ' one stops the copy here.
            dr("ID_DT") = Me.ID_DT
            dr("TEN_DTQH") = Me.TEN_DTQH
            dr("DIEN_GIAI") = Me.DIEN_GIAI
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Chuyền dữ liệu từ một đối tượng Đối tượng quan hệ với đối tượng sang một đối tượng C1.Win.FlexGrid.Row
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_DT") = Me.ID_DT
            C1Grid(_row, "TEN_DTQH") = Me.TEN_DTQH
            C1Grid(_row, "DIEN_GIAI") = Me.DIEN_GIAI
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    ''' <summary>
    ''' Nạp một đối tượng đối tượng quan hệ với đối tượng vào một ArrayList
    ''' </summary>
    ''' <returns>ArrayList chứa gía trị của các Field: ID_DT,TEN_DTQH,DIEN_GIAI</returns>
    Public Function ToArrayList() As ArrayList
        Try
            ' The positions are fixed: 0 is ID_DT, 1 is TEN_DTQH and 2 is DIEN_GIAI. Callers that
            ' read by index depend on this order.
            Dim arrReturn As New ArrayList

            arrReturn.Add(Me.ID_DT)
            arrReturn.Add(Me.TEN_DTQH)
            arrReturn.Add(Me.DIEN_GIAI)
            Return arrReturn

        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Trả các giá trị của một đối tượng Đối tượng quan hệ với đối tượng về mặc định
    ''' </summary>
    Public Sub ResetValue()
        Try
            ' Load calls this when its query returns no row.
            Me.ID_DT = 0
            Me.TEN_DTQH = ""
            Me.DIEN_GIAI = ""
        Catch objEx As Exception
            TELDARA.LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, objEx)
            Fx.Alert(App.Message_Error & objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Public Load Table
    ''' </summary>
    Public Function LoadQHMR(Optional ByVal ID_BP As Integer = 0) As DataTable
        Dim dt As DataTable
        Dim strSQL As String
        strSQL = "SQL.BLTST.QHMR.LoadTable"
        dt = Nothing
        ' Any nonzero value adds the filter, including negative ones. For example, ID_BP 12 gives
        ' "SQL.BLTST.QHMR.LoadTableSQL.LoadNsHe.Where.ID_Dtuongql12".
        If ID_BP <> 0 Then
            strSQL = strSQL & "SQL.LoadNsHe.Where.ID_Dtuongql" & ID_BP
        End If
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(strSQL, False)
        Catch objEx As Exception
            ' Unlike the other methods, errors here go to the file log, and the alert shows only
            ' the raw message. Returns Nothing on failure.
            TELDARA.CoreLib.LogHelper.SaveToFile(objEx.Message, "ERROR.SelectData", "")
            Fx.Alert(objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    Public Function LoadDTBP(Optional ByVal ID_BP As Integer = 0) As DataTable
        Dim dt As DataTable
        Dim strSQL As String
        strSQL = "[SQL.QBAC.BOPHAN.DT.Load]"
        dt = Nothing
        ' 0 means no filter. Otherwise the second key and the number are appended directly to the
        ' first key, for example 5 gives
        ' "[SQL.QBAC.BOPHAN.DT.Load][SQL.QBAC.BOPHAN.DT.Load-ID_BQ]5".
        If ID_BP <> 0 Then
            strSQL = strSQL & "[SQL.QBAC.BOPHAN.DT.Load-ID_BQ]" & ID_BP
        End If
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(strSQL, False)
        Catch objEx As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(objEx.Message, "ERROR.SelectData", "")
            Fx.Alert(objEx.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
#End Region

End Class
