' Holds one row that ties an ID_BANG_TTN value to an ID_BANG_LUONG value with an STT number, keyed
' by ID, and moves it to and from the database through named stored procedures. Load reads a row
' by ID and hands it to ImportFromDR, or calls ResetValue when nothing comes back. Insert, Update
' and Delete write the current property values and record a log entry with a numeric code. Each
' method apart from the constructors logs and alerts on error. Only the three write methods
' rethrow; the reading methods return a default instead.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit2NhanSuBangTinhThueThuNhapNhomBangLuong

    ''' <summary>
    ''' Every field starts at 0, so a fresh object used with the optional-ID methods sends ID 0.
    ''' </summary>
    Public Sub New()
        ID = 0
        ID_BANG_TTN = 0
        ID_BANG_LUONG = 0
        STT = 0
    End Sub
    Public Sub New(_ID As Integer, _ID_BANG_TTN As Integer, _ID_BANG_LUONG As Integer, _STT As Integer)
        Me.ID = _ID
        Me.ID_BANG_TTN = _ID_BANG_TTN
        Me.ID_BANG_LUONG = _ID_BANG_LUONG
        Me.STT = _STT
    End Sub

    Public Property ID As Integer
    Public Property ID_BANG_TTN As Integer
    Public Property ID_BANG_LUONG As Integer
    Public Property STT As Integer

    ''' <summary>
    ''' A positive _ID wins; otherwise the current ID is sent. For example, Load(5) on an object
    ''' whose ID is 2 reads row 5. When no row is found, all four fields become 0. When the query
    ''' throws, the fields keep their previous values.
    ''' </summary>
    Public Sub Load(Optional _ID As Integer = 0)
        Dim dt As DataTable
        Dim sSQL As String = "Get_bit2NhanSuBangTinhThueThuNhapNhomBangLuong"
        Try
            Dim listParam As New List(Of DbParameter)
            listParam.Add(New DbParameter("ID", IIf(_ID > 0, _ID, Me.ID), False))
            dt = Db.LoadTable(sSQL, listParam, False)
            If dt.Rows.Count > 0 Then
                Call ImportFromDR(dt.Rows(0))
            Else
                Call ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the query fails, so callers must check before using the table.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSQL As String
        strSQL = "View_bit2NhanSuBangTinhThueThuNhapNhomBangLuong"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' ID is not sent. The procedure's scalar result is taken as the new key and stored in ID, and
    ''' the method then returns 1. A log entry with code 21 is saved only after the insert succeeds.
    ''' </summary>
    Public Function Insert() As Integer
        Dim intResult As Integer
        Dim strSQL As String = "Insert_bit2NhanSuBangTinhThueThuNhapNhomBangLuong"
        Try
            Dim listParam As New List(Of DbParameter)
            listParam.Add(New DbParameter("ID_BANG_TTN", Me.ID_BANG_TTN, False))
            listParam.Add(New DbParameter("ID_BANG_LUONG", Me.ID_BANG_LUONG, False))
            listParam.Add(New DbParameter("STT", Me.STT, False))
            ' A result that CInt cannot convert throws here and goes to the catch, so ID is left
            ' unchanged.
            intResult = CInt(Db.ExecuteScalar(strSQL, listParam, False))
            Me.ID = intResult
            intResult = 1
            Call LogHelper.SaveToDB(21, "HumanResource>" & "ID:" & ID.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The alert is shown before the rethrow. The new exception carries only the message
            ' text.
            Throw New Exception(ex.Message)
        End Try
        Return intResult
    End Function

    ''' <summary>
    ''' ID must already hold the target key, for example from Load or Insert. The method returns
    ''' whatever Db.Execute reports, and the entry is logged with code 31.
    ''' </summary>
    Public Function Update() As Integer
        Dim intResult As Integer
        Dim strSQL As String = "Update_bit2NhanSuBangTinhThueThuNhapNhomBangLuong"
        Try
            Dim listParam As New List(Of DbParameter)
            listParam.Add(New DbParameter("ID", ID, False))
            listParam.Add(New DbParameter("ID_BANG_TTN", Me.ID_BANG_TTN, False))
            listParam.Add(New DbParameter("ID_BANG_LUONG", Me.ID_BANG_LUONG, False))
            listParam.Add(New DbParameter("STT", Me.STT, False))
            intResult = Db.Execute(strSQL, listParam, False)
            Call LogHelper.SaveToDB(31, "HumanResource>" & "ID:" & ID.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return intResult
    End Function

    ''' <summary>
    ''' The key is chosen the same way as in Load and is logged with code 40. Delete(7) on an object
    ''' whose ID is 3 removes row 7 and logs "HumanResource&gt;ID:7". The object's own fields are
    ''' not changed.
    ''' </summary>
    Public Function Delete(Optional _ID As Integer = 0) As Integer
        Dim intResult As Integer
        Dim strSQL As String = "Delete_bit2NhanSuBangTinhThueThuNhapNhomBangLuong"
        Try
            Dim listParam As New List(Of DbParameter)
            listParam.Add(New DbParameter("ID", IIf(_ID > 0, _ID, Me.ID), False))
            intResult = Db.Execute(strSQL, listParam, False)
            Call LogHelper.SaveToDB(40, "HumanResource>" & "ID:" & CInt(IIf(_ID > 0, _ID, Me.ID)).ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return intResult
    End Function

    ''' <summary>
    ''' Returns True only for a positive scalar. A failed query also gives False, so an error and an
    ''' absent row look the same to the caller.
    ''' </summary>
    Public Function Exist(Optional _ID As Integer = 0) As Boolean
        Exist = False
        Dim strSQL As String
        strSQL = "Exist_bit2NhanSuBangTinhThueThuNhapNhomBangLuong"
        Try
            Dim listParam As New List(Of DbParameter)
            listParam.Add(New DbParameter("ID", IIf(_ID > 0, _ID, Me.ID), False))
            If CInt(Db.ExecuteScalar(strSQL, listParam, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' ExID is sent as given, even 0, and the current ID is never used as a fallback.
    ''' </summary>
    Public Function ExistExID(Optional ExID As Integer = 0) As Boolean
        Dim strSQL As String
        strSQL = "Exist_bit2NhanSuBangTinhThueThuNhapNhomBangLuong"
        Try
            Dim listParam As New List(Of DbParameter)
            listParam.Add(New DbParameter("ID", ExID, False))
            If CInt(Db.ExecuteScalar(strSQL, listParam, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' DBNull columns become 0. A missing column throws part way through, which leaves the fields
    ''' assigned before it already updated.
    ''' </summary>
    Public Sub ImportFromDR(drbit2NhanSuBangTinhThueThuNhapNhomBangLuong As DataRow)
        Try
            If Not IsDBNull(drbit2NhanSuBangTinhThueThuNhapNhomBangLuong("ID")) Then ID = CInt(drbit2NhanSuBangTinhThueThuNhapNhomBangLuong("ID")) Else ID = 0
            If Not IsDBNull(drbit2NhanSuBangTinhThueThuNhapNhomBangLuong("ID_BANG_TTN")) Then ID_BANG_TTN = CInt(drbit2NhanSuBangTinhThueThuNhapNhomBangLuong("ID_BANG_TTN")) Else ID_BANG_TTN = 0
            If Not IsDBNull(drbit2NhanSuBangTinhThueThuNhapNhomBangLuong("ID_BANG_LUONG")) Then ID_BANG_LUONG = CInt(drbit2NhanSuBangTinhThueThuNhapNhomBangLuong("ID_BANG_LUONG")) Else ID_BANG_LUONG = 0
            If Not IsDBNull(drbit2NhanSuBangTinhThueThuNhapNhomBangLuong("STT")) Then STT = CInt(drbit2NhanSuBangTinhThueThuNhapNhomBangLuong("STT")) Else STT = 0
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Public Sub ResetValue()
        Try
            ID = 0
            ID_BANG_TTN = 0
            ID_BANG_LUONG = 0
            STT = 0
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' The parameter has the same name as the property, so the argument is sent and the object's
    ''' own ID_BANG_TTN is ignored. Returns Nothing on failure.
    ''' </summary>
    Public Function ListBy(ID_BANG_TTN As Integer) As DataTable
        Dim strSQL As String
        strSQL = "ListBy_bit2NhanSuBangTinhThueThuNhapNhomBangLuong"
        Dim dt As DataTable = Nothing
        Try
            Dim listParam As New List(Of DbParameter)
            listParam.Add(New DbParameter("ID_BANG_TTN", ID_BANG_TTN, False))
            dt = Db.SelectTableSP(strSQL, listParam, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

End Class
