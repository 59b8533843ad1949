' Wraps database calls for personnel records. Each load method sends its arguments as named
' parameters to a stored procedure through Db.SelectTableSP and returns the resulting DataTable,
' while the remove and delete methods hand an ID_DT to Db.Execute or to a record object's Delete.
' Every load method except LoadThongTinKhacFullInfo catches any exception, logs it through
' LogService, passes the message to Fx.Alert and returns Nothing, so callers must check for
' Nothing. The class holds no state, so its methods can be called in any order.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class ThongTinNhanSuClass
    ''' <summary>
    ''' Xóa ID khỏi bảng DanhSach
    ''' </summary>
    Public Sub RemoveDTDanhSach(ID_DT As Int32)
        ' Reuses MovetoBP with ID_BP set to 0, so the effect is exactly that of MovetoBP(ID_DT,
        ' 0), as decided by spMovetoBP.
        MovetoBP(ID_DT, 0)
    End Sub

    Public Sub DeleteHoSo(ID_DT As Int32)
        ' A fresh instance is created on every call and none is kept; nothing here catches an
        ' exception from Delete, so it reaches the caller, unlike in the load methods.
        Dim HoSo As New bit2NhanSuHoSo
        HoSo.Delete(ID_DT)
    End Sub

    Public Sub DeleteLyLich(ID_DT As Int32)
        Dim LyLich As New bit2NhanSuLyLich
        LyLich.Delete(ID_DT)
    End Sub


    ''' <summary>
    ''' Chuyển ID khỏi bảng DanhSach
    ''' </summary>
    Public Sub MovetoBP(ID_DT As Int32, ID_BP As Int32)

        ' In VB, arrParam(1) declares an upper bound of 1, which gives two elements filled as
        ' @ID_DT then @ID_BP; with no Try block, database errors go straight to the caller.
        Dim arrParam(1) As DbParameter
        arrParam(0) = New DbParameter("@ID_DT", ID_DT)
        arrParam(1) = New DbParameter("@ID_BP", ID_BP)
        Db.Execute("spMovetoBP", arrParam)

    End Sub


    ''' <summary>
    ''' Load Danh sách ID đối tượng chưa lập DanhSach
    ''' </summary>
    Public Function LoadDoiTuongChuaLapDanhSach() As DataTable
        Dim SQL As String
        Try
            SQL = "spDoiTuongKhongPhaiNhanSu"
            Return Db.SelectTableSP(SQL)
        Catch ex As Exception
            ' The log entry is named by GetCurrentMethod.Name, which evaluates to this method's
            ' own name, and each load method repeats this pattern for itself.
            Call LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Call Fx.Alert(ex.Message)
            ' Returning Nothing instead of an empty table means a caller that binds the result
            ' must test for Nothing first.
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Load Danh sách ID đối tượng đã lập DanhSach
    ''' </summary>
    Public Function LoadDanhSach(ID_DV As Integer, ID_BP As Integer) As DataTable
        Dim SQL As String
        Try
            SQL = "[spLoadDanhSach]"
            Dim arrParam As New List(Of DbParameter)
            arrParam.Add(New DbParameter("@ID_DV", ID_DV))
            ' @ID_BP is added only when ID_BP is positive; for 0 or a negative value the parameter
            ' is left out, so its value comes from the procedure's own declaration.
            If ID_BP > 0 Then
                arrParam.Add(New DbParameter("@ID_BP", ID_BP))
            End If
            Return Db.SelectTableSP(SQL, arrParam)
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Call Fx.Alert(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Load Danh sách 
    ''' </summary>
    Public Function LoadLyLich(ID_BPs As String) As DataTable
        Dim SQL As String
        Try
            ' In VB, Nothing = "" is True, so both Nothing and "" become "0" and the procedure
            ' never receives an empty string; any other value is passed unchanged as one string
            ' parameter.
            If ID_BPs = "" Then ID_BPs = "0"
            SQL = "spLoadLyLich"
            Return Db.SelectTableSP(SQL, New DbParameter() {New DbParameter("@ID_BPs", ID_BPs)})
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Call Fx.Alert(ex.Message)
            Return Nothing
        End Try
    End Function


    Public Function LoadDanhSachCompact(ID_BPs As String, Optional ExcludeThis As Boolean = False) As DataTable
        Dim SQL As String
        Try
            If ID_BPs = "" Then ID_BPs = "0"
            SQL = "spLoadDanhSach2ID_BP"
            ' ExcludeThis is turned into 1 for True or 0 for False with IIf before it is sent as
            ' @ExcludeThis.
            Return Db.SelectTableSP(SQL, New DbParameter() {New DbParameter("@ID_BPs", ID_BPs), New DbParameter("@ExcludeThis", IIf(ExcludeThis, 1, 0))})
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Call Fx.Alert(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function LoadDanhSach4GioiTinh(GIOI_TINH As Boolean, ID_BPs As String,
                                             Optional ExcludeThis As Boolean = False) As DataTable
        Dim SQL As String
        Try
            If ID_BPs = "" Then ID_BPs = "0"
            SQL = "spLoadDanhSach4GioiTinh"
            ' GIOI_TINH is sent as 1 for True and 0 for False, in the same way as ExcludeThis.
            Return Db.SelectTableSP(SQL, New DbParameter() {New DbParameter("@ID_BPs", IIf(ID_BPs = "", "0", ID_BPs)), New DbParameter("@ExcludeThis", IIf(ExcludeThis, 1, 0)), New DbParameter("@GIOI_TINH", IIf(GIOI_TINH = True, 1, 0))})
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Call Fx.Alert(ex.Message)
            Return Nothing
        End Try
    End Function


    Public Function LoadDanhSachBP2DV(Optional ID_BPs As String = "") As DataTable
        Dim SQL As String
        Try
            ' With the optional default "", a call with no argument sends "0". The value goes out
            ' under the parameter name @ID_DVs.
            If ID_BPs = "" Then ID_BPs = "0"
            SQL = "spLoadDanhSach2ID_DV"
            Return Db.SelectTableSP(SQL, New DbParameter() {New DbParameter("@ID_DVs", ID_BPs)})
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Call Fx.Alert(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function LoadHoSoFullInfo(ID_DT As Int32) As DataTable
        Dim SQL As String
        Try
            SQL = "spLoadHoSoFullInfo"
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_DT", ID_DT)
            Return Db.SelectTableSP(SQL, arrParam)
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            ' Here the alert text is CoreLib.App.Message_Error, a colon, then ex.Message, whereas
            ' the earlier load methods show ex.Message alone.
            Call Fx.Alert(CoreLib.App.Message_Error & ":" & ex.Message)
            Return Nothing
        End Try
    End Function


    Public Function LoadLyLichFullInfo(ID_DT As Int32) As DataTable
        Dim SQL As String
        Try
            SQL = "spLoadLyLichFullInfo"
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_DT", ID_DT)
            Return Db.SelectTableSP(SQL, arrParam)
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Call Fx.Alert(CoreLib.App.Message_Error & ":" & ex.Message)
            Return Nothing
        End Try
    End Function


    Public Function LoadThongTinKhacFullInfo(ID_DT As Int32) As DataTable
        Dim SQL As String
        SQL = "spLoadThongTinKhacFullInfo"
        ' With no Try block, a failure is neither logged nor alerted, and the exception reaches
        ' the caller instead of Nothing being returned.
        Return Db.SelectTableSP(SQL, New DbParameter() {New DbParameter("@ID_DT", ID_DT)})
    End Function
End Class
