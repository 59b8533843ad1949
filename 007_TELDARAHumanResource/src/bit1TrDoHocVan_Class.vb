' Holds one record made of an integer ID, a code and a name, and moves it between its three fields
' and the stored procedures named in each method. Load and ImportFromDR fill the fields from a
' returned row, and ResetValue clears them. Insert, Update and Delete send the fields back, and
' Insert then reads the new ID into the object. Optional ID or code arguments that are zero or
' empty fall back to the object's own fields. Read failures are logged, shown in an alert and
' swallowed, while write failures are logged, alerted and rethrown.
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Drawing
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class bit1TrDoHocVan_Class
#Region " Variable "
    Private siID_HVan As Integer
    Private suMA_HVan As String
    Private suTEN_HVan As String
#End Region

#Region " Contructor "
    ''' <summary>
    ''' Starts from ID 0 and empty strings, which are the same values ResetValue and ImportFromDR
    ''' use for missing data.
    ''' </summary>
    Public Sub New()
        siID_HVan = 0
        suMA_HVan = ""
        suTEN_HVan = ""
    End Sub

    Public Sub New(ByVal ID_HVan As Integer, ByVal MA_HVan As String, ByVal TEN_HVan As String)
        siID_HVan = ID_HVan
        suMA_HVan = MA_HVan
        suTEN_HVan = TEN_HVan
    End Sub
#End Region

#Region " Property "
    ''' <summary>
    ''' A value of 0 is the empty state, and Load, Delete and ExistExID fall back to this property
    ''' whenever their argument is not above 0.
    ''' </summary>
    Public Property ID_HVan() As Integer
        Get
            Return siID_HVan
        End Get
        Set(ByVal Value As Integer)
            siID_HVan = Value
        End Set
    End Property

    Public Property MA_HVan() As String
        Get
            Return suMA_HVan
        End Get
        Set(ByVal Value As String)
            suMA_HVan = Value
        End Set
    End Property

    Public Property TEN_HVan() As String
        Get
            Return suTEN_HVan
        End Get
        Set(ByVal Value As String)
            suTEN_HVan = Value
        End Set
    End Property
#End Region

#Region " Method "
    'Nạp thông tin đối tượng
    Public Sub Load(Optional ByVal ID_HVan As Integer = 0)
        Dim strSQL As String = "sp_bit1TrDoHocVan_Load"
        Try
            Dim arrDbParam(0) As DbParameter
            ' An argument above 0 wins, and otherwise the object's own ID is sent. Load(7) reads
            ' record 7, while Load() or Load(-1) rereads Me.ID_HVan.
            arrDbParam(0) = New DbParameter("ID_HVan", IIf(ID_HVan > 0, ID_HVan, Me.ID_HVan), False)
            Dim dtb As DataTable = Db.LoadTable(strSQL, arrDbParam, False)
            ' Only the first row is used. When no row comes back, the fields are cleared so values
            ' from an earlier record do not linger.
            If dtb.Rows.Count > 0 Then
                ImportFromDR(dtb.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' On error the fields keep whatever they held before the call.
            Exit Sub
        End Try
    End Sub

    'Nạp danh sách đối tượng
    Public Function LoadTable() As DataTable
        Dim strSQL As String = "sp_bit1TrDoHocVan_Load"
        Dim dt As DataTable = Nothing

        Try
            ' Calls the same procedure as Load, but without the ID parameter.
            dt = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' Exit Function returns the default value, so callers get Nothing on error and must
            ' check for it before reading rows.
            Exit Function
        End Try
        Return dt
    End Function

    'Thêm giá trị đối tượng vào bảng
    Public Function Insert() As Integer
        Dim iReturnValue As Integer
        Dim strSQL As String = "sp_bit1TrDoHocVan_Insert"
        Try
            Dim arrDbParam(1) As DbParameter
            arrDbParam(0) = New DbParameter("MA_HVan", MA_HVan, False)
            arrDbParam(1) = New DbParameter("TEN_HVan", TEN_HVan, False)
            ' The ID is not sent. It is read afterwards by a separate scalar query, so Update or
            ' Delete can follow on the same object.
            iReturnValue = Db.Execute(strSQL, arrDbParam, False)
            'Nạp ID vừa cập nhật
            ID_HVan = CInt(Db.ExecuteScalar("Dic.bit1TrDoHocVan.5.GetID", False))
            ' The log entry is written only after both the insert and the ID read succeed.
            LogHelper.SaveToDB(LogAction.Create, "(Trình độ Học vấn)" + MA_HVan.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' The caller receives a new exception carrying the original message, after the alert
            ' has already been shown.
            Throw New Exception(ex.Message)
        End Try
        Return iReturnValue
    End Function

    'Cập nhật giá trị đối tượng vào bảng
    Public Function Update() As Integer
        Dim iReturnValue As Integer = 0
        Dim strSQL As String = "sp_bit1TrDoHocVan_Update"
        Try
            Dim arrDbParam(2) As DbParameter
            arrDbParam(0) = New DbParameter("ID_HVan", ID_HVan, False)
            arrDbParam(1) = New DbParameter("MA_HVan", MA_HVan, False)
            arrDbParam(2) = New DbParameter("TEN_HVan", TEN_HVan, False)

            ' All three fields are sent as they stand, so an object that was never loaded sends ID
            ' 0 and empty strings.
            iReturnValue = Db.Execute(strSQL, arrDbParam, False)
            LogHelper.SaveToDB(LogAction.Edit, "(Trình độ Học vấn)" + MA_HVan.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iReturnValue
    End Function

    'Xoá đối tượng vào bảng
    Public Function Delete(Optional ByVal ID_HVan As Integer = 0) As Integer
        Dim iReturnValue As Integer
        Dim strSQL As String = "sp_bit1TrDoHocVan_Delete"
        Try
            Dim arrDbParam(0) As DbParameter
            ' Uses the same fallback as Load. Delete() removes the current record, and Delete(7)
            ' removes record 7.
            arrDbParam(0) = New DbParameter("ID_HVan", IIf(ID_HVan > 0, ID_HVan, Me.ID_HVan), False)
            iReturnValue = Db.Execute(strSQL, arrDbParam, False)
            LogHelper.SaveToDB(LogAction.Delete, "(Trình độ Học vấn)" + MA_HVan.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iReturnValue
    End Function

    ' Kiểm tra đối tượng đã tồn tại
    Public Function Exist(Optional ByVal MA_HVan As String = "") As Boolean
        'Lấy câu lệnh sql
        Dim strSql As String = "sp_bit1TrDoHocVan_Exist"
        Try
            Dim arrDbParam(0) As DbParameter
            ' An empty argument falls back to the object's code. Exist() checks the current
            ' MA_HVan, while Exist("A01") checks A01.
            arrDbParam(0) = New DbParameter("MA_HVan", IIf(MA_HVan <> "", MA_HVan, Me.MA_HVan), False)
            If CInt(Db.ExecuteScalar(strSql, arrDbParam, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' Exit Function returns False here, so a failed check reads the same as a code that
            ' does not exist.
            Exit Function
        End Try
        Return False
    End Function

    ' Kiểm tra đối tượng đã tồn tại(ngoại trừ mã hiện tại)
    Public Function ExistExID(Optional ByVal MA_HVan As String = "", Optional ByVal ExID_HVan As Integer = 0) As Boolean
        'Lấy câu lệnh sql
        Dim strSql As String = "sp_bit1TrDoHocVan_ExistExID"
        Try
            Dim arrDbParam(1) As DbParameter
            arrDbParam(0) = New DbParameter("MA_HVan", IIf(MA_HVan <> "", MA_HVan, Me.MA_HVan), False)
            ' ExID_HVan is the record left out of the check, so a record being edited does not
            ' match its own code. When it is 0, Me.ID_HVan is used.
            arrDbParam(1) = New DbParameter("ID_HVan", IIf(ExID_HVan > 0, ExID_HVan, Me.ID_HVan), False)
            ' Any count above 0 means another record already holds the code.
            If CInt(Db.ExecuteScalar(strSql, arrDbParam, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return False
    End Function

    'Chuyển giá trị từ datarow sang đối tượng
    Public Sub ImportFromDR(ByVal drbit1TrDoHocVan As DataRow)
        Try
            ' Each DBNull column becomes the constructor's default. A missing column throws and is
            ' caught, and any fields assigned before it keep their new values.
            If Not IsDBNull(drbit1TrDoHocVan.Item("ID_HVan")) Then ID_HVan = CInt(drbit1TrDoHocVan.Item("ID_HVan")) Else ID_HVan = 0
            If Not IsDBNull(drbit1TrDoHocVan.Item("MA_HVan")) Then MA_HVan = CStr(drbit1TrDoHocVan.Item("MA_HVan")) Else MA_HVan = ""
            If Not IsDBNull(drbit1TrDoHocVan.Item("TEN_HVan")) Then TEN_HVan = CStr(drbit1TrDoHocVan.Item("TEN_HVan")) Else TEN_HVan = ""
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    'Xoá giá trị đối tượng
    Public Sub ResetValue()
        Try
            ' Restores the parameterless constructor's values, going through the properties rather
            ' than the fields.
            ID_HVan = 0
            MA_HVan = ""
            TEN_HVan = ""
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
#End Region

End Class
