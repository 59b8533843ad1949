' Holds one row of a database table in fifteen private fields exposed through plain properties,
' and moves that row to and from the database using SQL text and column names stored in the
' project's SQL resources. Load reads one row by key and fills the fields through ImportFromDR, or
' clears them through ResetValue when nothing matches. Insert, Update and Delete send the current
' field values as parameters and then write an audit entry with LogHelper.SaveToDB inside the same
' Try. Every method logs a failure with LogService and shows an alert. Load, Insert, Update,
' Delete and Exist then throw a new plain Exception carrying only the message, so callers cannot
' catch by the original exception type. LoadTable, ExistExID, ImportFromDR and ResetValue return
' without rethrowing.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class bit2NhanSuBangCong
    ''' <summary>
    ''' Sets the same defaults as ResetValue: 0 for numbers, empty strings, and DateTime.MinValue
    ''' for dates. A zero ID matters because Load, Delete and Exist treat an ID that is not positive
    ''' as "use the stored key", and the stored key here is also 0.
    ''' </summary>
    Public Sub New()
        _ID_BANG_CONG = 0
        _MA_BANG_CONG = ""
        _TEN_BANG_CONG = ""
        _DIEN_GIAI = ""
        _ID_DV = 0
        _ID_BP = 0
        _NAM = 0
        _THANG = 0
        _TU_NGAY = DateTime.MinValue
        _DEN_NGAY = DateTime.MinValue
        _ID_LOAI_CONG = 0
        _CONG_CHUAN = 0
        _NGAY_TAO = DateTime.MinValue
        _NGAY_SUA = DateTime.MinValue
        _UserId = 0
    End Sub
    ''' <summary>
    ''' Each parameter has the same name as a backing field and hides it, so the Me. prefix on every
    ''' assignment is what reaches the field. Without the prefix, each line would assign the
    ''' parameter to itself and the object would keep VB defaults. Values are stored as given, with
    ''' no checks on ranges or dates.
    ''' </summary>
    Public Sub New(ByVal _ID_BANG_CONG As Integer, ByVal _MA_BANG_CONG As String, ByVal _TEN_BANG_CONG As String, ByVal _DIEN_GIAI As String, ByVal _ID_DV As Integer, ByVal _ID_BP As Integer, ByVal _NAM As Integer, ByVal _THANG As Integer, ByVal _TU_NGAY As DateTime, ByVal _DEN_NGAY As DateTime, ByVal _ID_LOAI_CONG As Integer, _CONG_CHUAN As Decimal, _NGAY_TAO As DateTime, _NGAY_SUA As DateTime, ByVal _UserId As Integer)
        Me._ID_BANG_CONG = _ID_BANG_CONG
        Me._MA_BANG_CONG = _MA_BANG_CONG
        Me._TEN_BANG_CONG = _TEN_BANG_CONG
        Me._DIEN_GIAI = _DIEN_GIAI
        Me._ID_DV = _ID_DV
        Me._ID_BP = _ID_BP
        Me._NAM = _NAM
        Me._THANG = _THANG
        Me._TU_NGAY = _TU_NGAY
        Me._DEN_NGAY = _DEN_NGAY
        Me._ID_LOAI_CONG = _ID_LOAI_CONG
        Me._CONG_CHUAN = _CONG_CHUAN
        Me._NGAY_TAO = _NGAY_TAO
        Me._NGAY_SUA = _NGAY_SUA
        Me._UserId = _UserId
    End Sub
    ''' <summary>
    ''' Record key. Insert sets it from the scalar the insert query returns. Update and the
    ''' parameterless forms of Load, Delete and Exist read it. ResetValue and a failed Load lookup
    ''' set it to 0.
    ''' </summary>
    Private _ID_BANG_CONG As Integer
    Public Property ID_BANG_CONG() As Integer
        Get
            Return _ID_BANG_CONG
        End Get
        Set(value As Integer)
            _ID_BANG_CONG = value
        End Set
    End Property
    Private _MA_BANG_CONG As String
    Public Property MA_BANG_CONG() As String
        Get
            Return _MA_BANG_CONG
        End Get
        Set(value As String)
            _MA_BANG_CONG = value
        End Set
    End Property
    Private _TEN_BANG_CONG As String
    Public Property TEN_BANG_CONG() As String
        Get
            Return _TEN_BANG_CONG
        End Get
        Set(value As String)
            _TEN_BANG_CONG = value
        End Set
    End Property
    Private _DIEN_GIAI As String
    Public Property DIEN_GIAI() As String
        Get
            Return _DIEN_GIAI
        End Get
        Set(value As String)
            _DIEN_GIAI = value
        End Set
    End Property
    Private _ID_DV As Integer
    Public Property ID_DV() As Integer
        Get
            Return _ID_DV
        End Get
        Set(value As Integer)
            _ID_DV = value
        End Set
    End Property
    Private _ID_BP As Integer
    Public Property ID_BP() As Integer
        Get
            Return _ID_BP
        End Get
        Set(value As Integer)
            _ID_BP = value
        End Set
    End Property
    Private _NAM As Integer
    Public Property NAM() As Integer
        Get
            Return _NAM
        End Get
        Set(value As Integer)
            _NAM = value
        End Set
    End Property
    Private _THANG As Integer
    Public Property THANG() As Integer
        Get
            Return _THANG
        End Get
        Set(value As Integer)
            _THANG = value
        End Set
    End Property
    ''' <summary>
    ''' DateTime.MinValue is the "no date" value here. ImportFromDR turns DBNull into MinValue, and
    ''' Insert and Update pass MinValue as an ordinary parameter value, without converting it back
    ''' to DBNull.
    ''' </summary>
    Private _TU_NGAY As DateTime
    Public Property TU_NGAY() As DateTime
        Get
            Return _TU_NGAY
        End Get
        Set(value As DateTime)
            _TU_NGAY = value
        End Set
    End Property
    Private _DEN_NGAY As DateTime
    Public Property DEN_NGAY() As DateTime
        Get
            Return _DEN_NGAY
        End Get
        Set(value As DateTime)
            _DEN_NGAY = value
        End Set
    End Property
    Private _ID_LOAI_CONG As Integer
    Public Property ID_LOAI_CONG() As Integer
        Get
            Return _ID_LOAI_CONG
        End Get
        Set(value As Integer)
            _ID_LOAI_CONG = value
        End Set
    End Property
    ''' <summary>
    ''' Decimal, so it can hold fractional values; ImportFromDR maps DBNull to 0.
    ''' </summary>
    Private _CONG_CHUAN As Decimal
    Public Property CONG_CHUAN() As Decimal
        Get
            Return _CONG_CHUAN
        End Get
        Set(value As Decimal)
            _CONG_CHUAN = value
        End Set
    End Property
    Private _NGAY_TAO As DateTime
    Public Property NGAY_TAO() As DateTime
        Get
            Return _NGAY_TAO
        End Get
        Set(value As DateTime)
            _NGAY_TAO = value
        End Set
    End Property
    Private _NGAY_SUA As DateTime
    Public Property NGAY_SUA() As DateTime
        Get
            Return _NGAY_SUA
        End Get
        Set(value As DateTime)
            _NGAY_SUA = value
        End Set
    End Property
    Private _UserId As Integer
    Public Property UserId() As Integer
        Get
            Return _UserId
        End Get
        Set(value As Integer)
            _UserId = value
        End Set
    End Property
#Region "Method"
    ''' <summary>Lay 1 ban ghi</summary>
    Public Sub Load(Optional ByVal _ID_BANG_CONG As Integer = 0)
        ' SQL text comes from a resource, so the query and the column-name resources must stay in
        ' step with ImportFromDR.
        Dim sSQL As String = My.Resources.SQL.bit2NhanSuBangCong_Load
        Try
            Dim cmd As New List(Of DbParameter)
            ' IIf uses the argument only when it is positive. For example, Load(7) looks up 7,
            ' while Load() or Load(-3) looks up the current ID_BANG_CONG. Both branches are plain
            ' values, so IIf evaluating both sides has no side effect here.
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BANG_CONG, IIf(_ID_BANG_CONG > 0, _ID_BANG_CONG, ID_BANG_CONG), False))
            Dim dt As DataTable = TELDARA.CoreLib.Db.LoadTable(sSQL, cmd, False)
            ' When no row matches, every field is cleared, including the ID. When the query
            ' throws, the fields keep their old values and the exception is passed to the caller.
            If dt.Rows.Count > 0 Then
                ' Only the first row is used if the query returns several. If ImportFromDR fails
                ' partway, it handles the error itself, and Load carries on as if the load
                ' succeeded.
                Me.ImportFromDR(dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The new Exception keeps only the message, so the original type and stack trace do
            ' not reach the caller. The log entry above is the only place they are kept.
            Throw New Exception(ex.Message)
        End Try
    End Sub
    ''' <summary>Lay danh sách bảng chấm công</summary>
    Public Function LoadTable() As DataTable
        ' Takes no parameters and returns the whole result of the resource query. Only Load, not
        ' this method, fills the object's own fields.
        Dim sSQL As String
        sSQL = My.Resources.SQL.bit2NhanSuBangCong_LoadTable
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(sSQL, False)
            Return dt
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Exit Function returns the unassigned return value. On failure the caller therefore
            ' gets Nothing instead of an exception and must check for it before use.
            Exit Function
        End Try
    End Function
    ''' <summary>Them moi ban ghi</summary>
    Public Function Insert() As Integer
        ' ret first holds the new key and is then overwritten with 1. A successful call therefore
        ' returns 1, not the ID, and callers read the new key from ID_BANG_CONG.
        Dim ret As Integer
        ret = 0
        Dim sSQL As String = My.Resources.SQL.bit2NhanSuBangCong_Insert
        Try
            Dim cmd As New List(Of DbParameter)
            ' The key is left out on purpose: the database supplies it and returns it as the
            ' scalar below. All other fourteen fields are sent, including the NGAY_TAO and
            ' NGAY_SUA values held in memory.
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_MA_BANG_CONG, MA_BANG_CONG, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_TEN_BANG_CONG, TEN_BANG_CONG, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_DIEN_GIAI, DIEN_GIAI, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_DV, ID_DV, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BP, ID_BP, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_NAM, NAM, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_THANG, THANG, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_TU_NGAY, TU_NGAY, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_DEN_NGAY, DEN_NGAY, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_LOAI_CONG, ID_LOAI_CONG, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_CONG_CHUAN, CONG_CHUAN, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_NGAY_TAO, NGAY_TAO, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_NGAY_SUA, NGAY_SUA, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_UserId, UserId, False))
            ' CInt turns the scalar into an Integer. If the conversion throws, the catch rethrows,
            ' and ID_BANG_CONG and the audit entry are left untouched.
            ret = CInt(CoreLib.Db.ExecuteScalar(sSQL, cmd, False))
            Me._ID_BANG_CONG = ret
            ret = 1
            ' Runs after the new key is stored, so the audit text ends with the new ID. Code 21
            ' marks an insert here. Because this call is inside the Try, an audit failure rethrows
            ' even though the row was already inserted.
            LogHelper.SaveToDB(21, My.Resources.SQL.bit2NhanSuBangCong_Log_Insert & ID_BANG_CONG.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return ret
    End Function
    ''' <summary>Cap nhat ban ghi</summary>
    Public Function Update() As Integer
        Dim ret As Integer = 0
        Dim sSQL As String
        ret = 0
        sSQL = My.Resources.SQL.bit2NhanSuBangCong_Update
        Try
            Dim cmd As New List(Of DbParameter)
            ' Unlike Insert, all fifteen fields are sent, and the key comes only from the
            ' property, with no optional argument. Update on an object that was never loaded or
            ' inserted sends key 0.
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BANG_CONG, ID_BANG_CONG, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_MA_BANG_CONG, MA_BANG_CONG, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_TEN_BANG_CONG, TEN_BANG_CONG, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_DIEN_GIAI, DIEN_GIAI, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_DV, ID_DV, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BP, ID_BP, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_NAM, NAM, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_THANG, THANG, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_TU_NGAY, TU_NGAY, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_DEN_NGAY, DEN_NGAY, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_LOAI_CONG, ID_LOAI_CONG, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_CONG_CHUAN, CONG_CHUAN, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_NGAY_TAO, NGAY_TAO, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_NGAY_SUA, NGAY_SUA, False))
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_UserId, UserId, False))
            ' The method returns whatever Db.Execute returns, unchanged.
            ret = CoreLib.Db.Execute(sSQL, cmd, False)
            ' Code 31 marks an update. As in Insert, an exception here rethrows after the database
            ' change has already run.
            LogHelper.SaveToDB(31, My.Resources.SQL.bit2NhanSuBangCong_Log_Update & ID_BANG_CONG.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return ret
    End Function
    ''' <summary>Xoa ban ghi</summary>
    Public Function Delete(Optional ByVal _ID_BANG_CONG As Integer = 0) As Integer
        Dim ret As Integer = 0
        Dim sSQL As String
        ret = 0
        sSQL = My.Resources.SQL.bit2NhanSuBangCong_Delete
        Try
            Dim cmd As New List(Of DbParameter)
            ' Same key rule as Load: a positive argument wins, otherwise the stored ID_BANG_CONG
            ' is used. The object's own fields are not cleared after the delete.
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BANG_CONG, IIf(_ID_BANG_CONG > 0, _ID_BANG_CONG, ID_BANG_CONG), False))
            ret = CoreLib.Db.Execute(sSQL, cmd, False)
            ' The IIf is repeated, so the audit text names the same key that was sent to the
            ' delete query. Code 40 marks a delete.
            LogHelper.SaveToDB(40, My.Resources.SQL.bit2NhanSuBangCong_Log_Delete & IIf(_ID_BANG_CONG > 0, _ID_BANG_CONG, ID_BANG_CONG).ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return ret
    End Function
    ''' <summary>Kiem tra da ton tai chua</summary>
    Public Function Exist(Optional ByVal _ID_BANG_CONG As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = My.Resources.SQL.bit2NhanSuBangCong_Exist
        Try
            Dim cmd As New List(Of DbParameter)
            ' Same key rule as Load and Delete, so Exist() checks the stored key.
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BANG_CONG, IIf(_ID_BANG_CONG > 0, _ID_BANG_CONG, ID_BANG_CONG), False))
            ' Only a positive scalar counts as found. On an exception the function passes the
            ' exception to the caller after the alert, so False means only "not found".
            If CInt(Db.ExecuteScalar(sSQL, cmd, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function
    ''' <summary>Kiem tra da ton tai chua</summary>
    ''' <param name="ExID_BANG_CONG">Mo rong</param>
    Public Function ExistExID(Optional ByVal ExID_BANG_CONG As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = My.Resources.SQL.bit2NhanSuBangCong_ExistExID
        Try
            Dim cmd As New List(Of DbParameter)
            cmd.Add(New DbParameter(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BANG_CONG, ExID_BANG_CONG, False))
            ' A positive scalar means found. A zero or negative result falls through to False.
            If CInt(Db.ExecuteScalar(sSQL, cmd, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Exit Function returns the Boolean default, False. Here, unlike Exist, False can mean
            ' either "not found" or "query failed", and the caller cannot tell which.
            Exit Function
        End Try
        Return False
    End Function

    ''' <summary>Import record from System.Data.DataRow to this object</summary>
    Public Sub ImportFromDR(ByVal drbit2NhanSuBangCong As System.Data.DataRow)
        ' If a column is missing or a conversion fails, the catch stops the copy. Fields assigned
        ' before that point keep their new values and later fields keep their old ones, so the
        ' object can end up mixing two records.
        Try
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BANG_CONG)) Then
                ' A non-null value that cannot be converted to Integer throws here, and the catch
                ' below handles it.
                Me.ID_BANG_CONG = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BANG_CONG)
            Else
                Me.ID_BANG_CONG = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_MA_BANG_CONG)) Then
                Me.MA_BANG_CONG = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_MA_BANG_CONG)
            Else
                Me.MA_BANG_CONG = ""
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_TEN_BANG_CONG)) Then
                Me.TEN_BANG_CONG = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_TEN_BANG_CONG)
            Else
                Me.TEN_BANG_CONG = ""
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_DIEN_GIAI)) Then
                Me.DIEN_GIAI = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_DIEN_GIAI)
            Else
                Me.DIEN_GIAI = ""
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_DV)) Then
                Me.ID_DV = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_DV)
            Else
                Me.ID_DV = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BP)) Then
                Me.ID_BP = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_BP)
            Else
                Me.ID_BP = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_NAM)) Then
                Me.NAM = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_NAM)
            Else
                Me.NAM = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_THANG)) Then
                Me.THANG = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_THANG)
            Else
                Me.THANG = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_TU_NGAY)) Then
                Me.TU_NGAY = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_TU_NGAY)
            Else
                Me.TU_NGAY = DateTime.MinValue
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_DEN_NGAY)) Then
                Me.DEN_NGAY = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_DEN_NGAY)
            Else
                Me.DEN_NGAY = DateTime.MinValue
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_LOAI_CONG)) Then
                Me.ID_LOAI_CONG = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_ID_LOAI_CONG)
            Else
                Me.ID_LOAI_CONG = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_CONG_CHUAN)) Then
                Me.CONG_CHUAN = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_CONG_CHUAN)
            Else
                Me.CONG_CHUAN = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_NGAY_TAO)) Then
                Me.NGAY_TAO = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_NGAY_TAO)
            Else
                Me.NGAY_TAO = DateTime.MinValue
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_NGAY_SUA)) Then
                Me.NGAY_SUA = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_NGAY_SUA)
            Else
                Me.NGAY_SUA = DateTime.MinValue
            End If
            If Not IsDBNull(drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_UserId)) Then
                Me.UserId = drbit2NhanSuBangCong(My.Resources.SQL.bit2NhanSuBangCong_Col_UserId)
            Else
                Me.UserId = 0
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Errors are logged and alerted but not rethrown, so Load cannot see that the import
            ' failed.
            Exit Sub
        End Try
    End Sub
    ''' <summary>Reset</summary>
    Public Sub ResetValue()
        Try
            ' Sets values through the properties rather than the backing fields. The property
            ' setters only store the value, so the result is the same as the constructor's
            ' defaults.
            ID_BANG_CONG = 0
            MA_BANG_CONG = ""
            TEN_BANG_CONG = ""
            DIEN_GIAI = ""
            ID_DV = 0
            ID_BP = 0
            NAM = 0
            THANG = 0
            TU_NGAY = DateTime.MinValue
            DEN_NGAY = DateTime.MinValue
            ID_LOAI_CONG = 0
            CONG_CHUAN = 0
            NGAY_TAO = DateTime.MinValue
            NGAY_SUA = DateTime.MinValue
            UserId = 0
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
#End Region
End Class
