''' <summary>
''' Đối tượng 1ChucVu
''' </summary>
Public Class bit1ChucVu

#Region "Khai báo biến"
    Private _ID_CVU As Integer

    Private _MA_CVU As String

    Private _TEN_CVU As String

#End Region

#Region "Khởi tạo"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Values are stored as given, with no checks on the code or the name.
    ''' </summary>
    Public Sub New(ByVal ID_CVU As Integer, ByVal MA_CVU As String, ByVal TEN_CVU As String)
        _ID_CVU = ID_CVU
        _MA_CVU = MA_CVU
        _TEN_CVU = TEN_CVU
    End Sub
#End Region

#Region "Khai báo thuộc tính"
    ''' <summary>
    ''' Đối tượng giá trị Mã khóa chính
    ''' </summary>
    ''' <value>Giá trị của Mã khóa chính</value>
    ''' <returns>Trả về giá trị của Mã khóa chính</returns>
    Property ID_CVU() As Integer
        Get
            Return _ID_CVU
        End Get
        Set(ByVal Value As Integer)
            _ID_CVU = Value
        End Set
    End Property

    ''' <summary>
    ''' Đối tượng giá trị Mã chức vụ
    ''' </summary>
    ''' <value>Giá trị của Mã chức vụ</value>
    ''' <returns>Trả về giá trị của Mã chức vụ</returns>
    Property MA_CVU() As String
        Get
            Return _MA_CVU
        End Get
        Set(ByVal Value As String)
            _MA_CVU = Value
        End Set
    End Property

    ''' <summary>
    ''' Đối tượng giá trị Tên chức vụ
    ''' </summary>
    ''' <value>Giá trị của Tên chức vụ</value>
    ''' <returns>Trả về giá trị của Tên chức vụ</returns>
    Property TEN_CVU() As String
        Get
            Return _TEN_CVU
        End Get
        Set(ByVal Value As String)
            _TEN_CVU = Value
        End Set
    End Property

#End Region

#Region "Khai báo phương thức"

    ' Nạp dữ liệu cho đối tượng thông qua ID_CVU
    ''' <summary>
    ''' Nạp dữ liệu cho đối tượng thông qua ID_CVU
    ''' </summary>
    Public Sub Load(ByVal ID_CVU As Integer)
        Dim strSQL As String = "PM_GETBY_1CHUCVU"
        Try
            Dim lstPara(0) As TELDARA.CoreLib.DbParameter
            Dim tbResult As DataTable
            lstPara(0) = New TELDARA.CoreLib.DbParameter("@ID_CVU", ID_CVU, False)
            tbResult = TELDARA.CoreLib.Db.LoadTable(strSQL, lstPara, False)
            ' With no matching row, the object keeps whatever values it had before the call.
            If tbResult.Rows.Count > 0 Then
                GETfromDR(tbResult.Rows(0))
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Lấy dữ liệu cho đối tượng 1ChucVu
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSQL As String
        Dim tbResult As DataTable
        strSQL = "PM_LIST_1CHUCVU"
        tbResult = Nothing
        Try
            tbResult = TELDARA.CoreLib.Db.LoadTable(strSQL, False)
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Callers must check for Nothing, since an error is only logged and shown, not
            ' rethrown.
            Return Nothing
        End Try
        Return tbResult
    End Function

    ' Thêm mới dử liệu cho đối tượng
    ''' <summary>
    ''' Thêm mới dử liệu cho đối tượng
    ''' </summary>
    ''' <returns>Giá trị số nguyên thể hiện số dòng được trả về</returns>
    Public Function Insert() As Integer
        Dim iResult As Integer
        Dim strSQL As String
        ' Nothing for an Integer is 0, so 0 is returned when the call fails.
        iResult = Nothing
        strSQL = "PM_A_1CHUCVU"
        Try
            Dim lstPara(1) As TELDARA.CoreLib.DbParameter
            lstPara(0) = New TELDARA.CoreLib.DbParameter("@MA_CVU", MA_CVU, False)
            lstPara(1) = New TELDARA.CoreLib.DbParameter("@TEN_CVU", TEN_CVU, False)
            iResult = TELDARA.CoreLib.Db.Execute(strSQL, lstPara, False)
            ID_CVU = CInt(TELDARA.CoreLib.Db.ExecuteScalar("SELECT @@IDENTITY", False))
            Application.DoEvents()
            TELDARA.CoreLib.LogHelper.SaveToDB(21, "Thêm mới Chức vụ ID_CVU = " & ID_CVU, "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iResult
    End Function

    '  Cập nhật thông tin đối tượng
    ''' <summary>
    ''' Cập nhật thông tin đối tượng
    ''' </summary>
    ''' <returns>Giá trị số nguyên thể hiện số dòng được cập nhật</returns>
    Public Function Update() As Integer
        Dim iResult As Integer
        Dim strSQL As String
        ' Nothing for an Integer is 0, so 0 is returned when the call fails.
        iResult = Nothing
        strSQL = "PM_U_1CHUCVU"
        Try
            Dim lstPara(2) As TELDARA.CoreLib.DbParameter
            lstPara(0) = New TELDARA.CoreLib.DbParameter("@ID_CVU", ID_CVU, False)
            lstPara(1) = New TELDARA.CoreLib.DbParameter("@MA_CVU", MA_CVU, False)
            lstPara(2) = New TELDARA.CoreLib.DbParameter("@TEN_CVU", TEN_CVU, False)
            iResult = TELDARA.CoreLib.Db.Execute(strSQL, lstPara, False)
            TELDARA.CoreLib.LogHelper.SaveToDB(31, "Cập nhật Chức vụ ID_CVU = " & ID_CVU, "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iResult
    End Function

    ' Xóa thông tin của đối tượng thông qua ID_CVU
    ''' <summary>
    ''' Xóa thông tin của đối tượng thông qua ID_CVU
    ''' </summary>
    ''' <param name="ID_CVU">Giá trị số có kiểu nguyên</param>
    ''' <returns>Giá trị số nguyên thể hiện số dòng được cập nhật</returns>
    Public Function Delete(ByVal ID_CVU As Integer) As Integer
        Dim iResult As Integer
        Dim strSQL As String
        ' Nothing for an Integer is 0, so 0 is returned when the call fails.
        iResult = Nothing
        strSQL = "PM_D_1CHUCVU"
        Try
            Dim lstPara(0) As TELDARA.CoreLib.DbParameter
            lstPara(0) = New TELDARA.CoreLib.DbParameter("@ID_CVU", ID_CVU, False)
            ' The parameter, not the object's own ID_CVU, picks the row to delete.
            iResult = TELDARA.CoreLib.Db.Execute(strSQL, lstPara, False)
            TELDARA.CoreLib.LogHelper.SaveToDB(40, "Xóa Chức vụ ID_CVU = " & ID_CVU, "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iResult
    End Function


    ''' <summary>
    ''' Tạo đối tượng 1ChucVu từ giá trị của 1 DataRow
    ''' </summary>
    ''' <param name="drlstCVU">DataRow chứa dữ liệu để điền vào đối tượng</param>
    Public Sub GETfromDR(ByVal drlstCVU As DataRow)
        Try
            ' DBNull.ToString gives an empty string, so a null ID leaves the current ID_CVU
            ' unchanged; null code or name fields become empty strings.
            If drlstCVU.Item("ID_CVU").ToString <> "" Then
                ' If CInt fails, the catch below runs before MA_CVU and TEN_CVU are assigned, so
                ' they keep their old values.
                ID_CVU = CInt(drlstCVU.Item("ID_CVU").ToString)
            End If
            MA_CVU = drlstCVU.Item("MA_CVU").ToString
            TEN_CVU = drlstCVU.Item("TEN_CVU").ToString
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Lấy dữ liệu cho đối tượng 1ChucVu từ listview
    ''' </summary>
    ''' <param name="Index">Index của dòng được chọn để lấy dữ liệu</param>
    Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
        ' Expects the item text to hold the code, subitem 1 the name and subitem 2 the ID. There
        ' is no Try here: a bad index or a non-numeric ID throws to the caller.
        MA_CVU = fListView.Items(Index).Text.ToString()
        TEN_CVU = fListView.Items(Index).SubItems(1).Text.ToString()
        ' The ID is read last, so if CInt fails the code and name have already been overwritten.
        ID_CVU = CInt(fListView.Items(Index).SubItems(2).Text.ToString())
    End Sub

    ''' <summary>
    ''' Kiểm tra tính tồn tại theo MA_CVU
    ''' </summary>
    ''' <returns>
    ''' True: tồn tại; False: không tồn tại
    ''' </returns>
    ''' <param name="MA_CVU">Giá trị chuỗi ký tự theo mã</param>
    ''' <remarks>
    ''' Hàm kiểm tra sự tồn tại của đối tượng
    ''' theo điều kiện truyền vào tại tham số, vơis mỗi bảng dữ liệu 
    ''' hàm Exist sẽ kiểm tra tính tồn tại của dữ liệu thoe các 
    ''' điều kiện thuộc tính bảng dữ liệu
    ''' </remarks>
    Public Function Exist(ByVal MA_CVU As String) As Boolean
        Dim strSQL As String
        ' Single quotes in the code are doubled so a value such as O'B stays inside one SQL string
        ' literal.
        strSQL = "SELECT * FROM PM_1CHUCVU WHERE MA_CVU = '" & Replace(MA_CVU, "'", "''") & "'"
        Try
            If (TELDARA.CoreLib.Db.LoadTable(strSQL, False).Rows.Count > 0) Then
                Return True
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Returning Nothing from a Boolean function yields False, so a failed query looks the
            ' same to the caller as "code not used".
            Return Nothing
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Kiểm tra tính tồn tại theo MA_CVU, bỏ qua đối tượng có ID_CVU truyền vào
    ''' </summary>
    ''' <returns>
    ''' True: tồn tại; False: không tồn tại
    ''' </returns>
    ''' <remarks>
    ''' Hàm kiểm tra sự tồn tại của đối tượng
    ''' theo điều kiện truyền vào tại tham số, vơis mỗi bảng dữ liệu 
    ''' hàm Exist sẽ kiểm tra tính tồn tại của dữ liệu thoe các 
    ''' điều kiện thuộc tính bảng dữ liệu
    ''' </remarks>
    ''' <param name="MA_CVU">Giá trị chuỗi ký tự theo mã</param>
    ''' <param name="ID_CVU">Giá trị số có kiểu nguyên</param>
    Public Function Exist(ByVal MA_CVU As String, ByVal ID_CVU As Integer) As Boolean
        Dim strSQL As String
        ' Leaving out the row with the given ID_CVU lets an update keep its own unchanged code
        ' without it counting as a duplicate.
        strSQL = "SELECT * FROM PM_1CHUCVU WHERE MA_CVU = '" & Replace(MA_CVU, "'", "''") & "' AND ID_CVU <> " & ID_CVU
        Try
            If (TELDARA.CoreLib.Db.LoadTable(strSQL, False).Rows.Count > 0) Then
                Return True
            End If
        Catch ex As Exception
            ' Unlike the other overload, a failure here is rethrown with only the message text, so
            ' the caller must handle it.
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function

#End Region

End Class
