' Holds one record's fields in memory and moves them to and from the database through statements
' kept in SQLConst, run via Db. Load fetches a row by key and copies it in with ImportFromDR, or
' clears every field with ResetValue when no row comes back, while LoadTable hands back the table
' the list statement yields. Insert and Update send every property as a named parameter, Insert
' storing the returned scalar as the new key; Delete, Exist and ExistExID each work on a single
' key. Each method logs errors through LogService and shows an alert; Insert, Update and Delete
' then rethrow, while the others swallow the error.
Imports TELDARA.CoreLib
Imports TELDARA.SystemConst
Imports TELDARA.LogManager

Public Class bit2NhanSuLichLamViec_Class

#Region " Property declarations "
    ''' <summary>
    ''' Key of the record: 0 after construction, after ResetValue or when Load finds no row. Load,
    ''' Delete and Exist fall back to it when called without a positive key, and Insert overwrites
    ''' it with the insert statement's scalar result.
    ''' </summary>
    Private _ID_LICH_LV As Integer
    Private _MA_LICH_LV As String
    Private _TEN_LICH_LV As String
    Private _DIEN_GIAI As String
    Private _ID_DV As Integer
    Private _ID_BP As Integer
    Private _NAM As Integer
    Private _THANG As Integer
    ''' <summary>
    ''' Date.MinValue marks an unset date here and in both constructors, ImportFromDR and
    ''' ResetValue, so code that checks for a missing date must compare against that value.
    ''' </summary>
    Private _TU_NGAY As Date
    Private _DEN_NGAY As Date
    Private _ID_LOAI_CONG As Integer
    Private _SO_CONG_CHUAN As Decimal
    Private _NGAY_TAO As Date
    Private _NGAY_SUA As Date
    Private _UserId As Integer
#End Region

#Region " Properties "
    Public Property ID_LICH_LV() As Integer
        Get
            Return _ID_LICH_LV
        End Get
        Set(ByVal Value As Integer)
            _ID_LICH_LV = Value
        End Set
    End Property

    Public Property MA_LICH_LV() As String
        Get
            Return _MA_LICH_LV
        End Get
        Set(ByVal Value As String)
            _MA_LICH_LV = Value
        End Set
    End Property

    Public Property TEN_LICH_LV() As String
        Get
            Return _TEN_LICH_LV
        End Get
        Set(ByVal Value As String)
            _TEN_LICH_LV = Value
        End Set
    End Property

    Public Property DIEN_GIAI() As String
        Get
            Return _DIEN_GIAI
        End Get
        Set(ByVal Value As String)
            _DIEN_GIAI = Value
        End Set
    End Property

    Public Property ID_DV() As Integer
        Get
            Return _ID_DV
        End Get
        Set(ByVal Value As Integer)
            _ID_DV = Value
        End Set
    End Property

    Public Property ID_BP() As Integer
        Get
            Return _ID_BP
        End Get
        Set(ByVal Value As Integer)
            _ID_BP = Value
        End Set
    End Property

    Public Property NAM() As Integer
        Get
            Return _NAM
        End Get
        Set(ByVal Value As Integer)
            _NAM = Value
        End Set
    End Property

    Public Property THANG() As Integer
        Get
            Return _THANG
        End Get
        Set(ByVal Value As Integer)
            _THANG = Value
        End Set
    End Property

    Public Property TU_NGAY() As Date
        Get
            Return _TU_NGAY
        End Get
        Set(ByVal Value As Date)
            _TU_NGAY = Value
        End Set
    End Property

    Public Property DEN_NGAY() As Date
        Get
            Return _DEN_NGAY
        End Get
        Set(ByVal Value As Date)
            _DEN_NGAY = Value
        End Set
    End Property

    Public Property ID_LOAI_CONG() As Integer
        Get
            Return _ID_LOAI_CONG
        End Get
        Set(ByVal Value As Integer)
            _ID_LOAI_CONG = Value
        End Set
    End Property

    Public Property SO_CONG_CHUAN() As Decimal
        Get
            Return _SO_CONG_CHUAN
        End Get
        Set(ByVal Value As Decimal)
            _SO_CONG_CHUAN = Value
        End Set
    End Property

    Public Property NGAY_TAO() As Date
        Get
            Return _NGAY_TAO
        End Get
        Set(ByVal Value As Date)
            _NGAY_TAO = Value
        End Set
    End Property

    Public Property NGAY_SUA() As Date
        Get
            Return _NGAY_SUA
        End Get
        Set(ByVal Value As Date)
            _NGAY_SUA = Value
        End Set
    End Property

    Public Property UserId() As Integer
        Get
            Return _UserId
        End Get
        Set(ByVal Value As Integer)
            _UserId = Value
        End Set
    End Property

#End Region

#Region " Constructors "
    ''' <summary>
    ''' Sets the same "empty" values that ResetValue and the DBNull branches of ImportFromDR use: 0
    ''' for numbers, "" for strings and Date.MinValue for dates.
    ''' </summary>
    Public Sub New()
        _ID_LICH_LV = 0
        _MA_LICH_LV = ""
        _TEN_LICH_LV = ""
        _DIEN_GIAI = ""
        _ID_DV = 0
        _ID_BP = 0
        _NAM = 0
        _THANG = 0
        _TU_NGAY = Date.MinValue
        _DEN_NGAY = Date.MinValue
        _ID_LOAI_CONG = 0
        _SO_CONG_CHUAN = 0
        _NGAY_TAO = Date.MinValue
        _NGAY_SUA = Date.MinValue
        _UserId = 0
    End Sub

    ''' <summary>
    ''' The parameters have the same names as the fields, so every field must be qualified with Me;
    ''' without it each assignment would write the parameter to itself and leave the field at its
    ''' default.
    ''' </summary>
    Public Sub New(ByVal _ID_LICH_LV As Integer, ByVal _MA_LICH_LV As String,
                    ByVal _TEN_LICH_LV As String, ByVal _DIEN_GIAI As String,
                    ByVal _ID_DV As Integer, ByVal _ID_BP As Integer,
                    ByVal _NAM As Integer, ByVal _THANG As Integer,
                    ByVal _TU_NGAY As Date, ByVal _DEN_NGAY As Date,
                    ByVal _ID_LOAI_CONG As Integer, ByVal _SO_CONG_CHUAN As Decimal,
                    ByVal _NGAY_TAO As Date, ByVal _NGAY_SUA As Date, ByVal _UserId As Integer)
        Me._ID_LICH_LV = _ID_LICH_LV
        Me._MA_LICH_LV = _MA_LICH_LV
        Me._TEN_LICH_LV = _TEN_LICH_LV
        Me._DIEN_GIAI = _DIEN_GIAI
        Me._ID_DV = _ID_DV
        Me._ID_BP = _ID_BP
        Me._NAM = _NAM
        Me._THANG = _THANG
        Me._TU_NGAY = _TU_NGAY
        Me._DEN_NGAY = _DEN_NGAY
        Me._ID_LOAI_CONG = _ID_LOAI_CONG
        Me._SO_CONG_CHUAN = _SO_CONG_CHUAN
        Me._NGAY_TAO = _NGAY_TAO
        Me._NGAY_SUA = _NGAY_SUA
        Me._UserId = _UserId
    End Sub
#End Region

#Region " Methods "
    Public Sub Load(Optional ByVal _ID_LICH_LV As Integer = 0)
        Dim sSQL As String = SQLConst.bit_nhansu2032_load
        Try
            Dim pc As New List(Of DbParameter)
            ' IIf picks the key: a positive argument wins, otherwise the current ID_LICH_LV is
            ' used. Load(12) queries key 12, while Load() or Load(-3) with ID_LICH_LV = 7 queries
            ' 7. IIf evaluates both branches and returns Object, which is what the parameter
            ' receives.
            pc.Add(New DbParameter("@ID_LICH_LV", IIf(_ID_LICH_LV > 0, _ID_LICH_LV, Me.ID_LICH_LV), False))
            Dim dt As DataTable = Db.LoadTable(sSQL, pc, False)
            ' Only the first row is copied and any further rows are ignored. No row clears every
            ' field, key included, so a later Update, Delete or Exist called without arguments
            ' would use key 0.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' After a failure the fields keep what they held, possibly partly overwritten by
            ' ImportFromDR, and the caller gets no signal beyond the alert.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    Public Function LoadTable() As DataTable
        Dim sSQL As String = SQLConst.bit_nhansu2032_loadtable
        Dim dt As DataTable = Nothing
        Try
            ' dt stays Nothing if the query fails, so callers must check for Nothing before
            ' reading its rows.
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    Public Function Insert() As Integer
        Dim resval As Integer = 0
        Dim sSQL As String = SQLConst.bit_nhansu2032_insert
        Try
            Dim pc As New List(Of DbParameter)
            ' The key is not sent; it comes back as the statement's scalar result.
            pc.Add(New DbParameter("@MA_LICH_LV", MA_LICH_LV, False))
            pc.Add(New DbParameter("@TEN_LICH_LV", TEN_LICH_LV, False))
            pc.Add(New DbParameter("@DIEN_GIAI", DIEN_GIAI, False))
            pc.Add(New DbParameter("@ID_DV", ID_DV, False))
            pc.Add(New DbParameter("@ID_BP", ID_BP, False))
            pc.Add(New DbParameter("@NAM", NAM, False))
            pc.Add(New DbParameter("@THANG", THANG, False))
            pc.Add(New DbParameter("@TU_NGAY", TU_NGAY, False))
            pc.Add(New DbParameter("@DEN_NGAY", DEN_NGAY, False))
            pc.Add(New DbParameter("@ID_LOAI_CONG", ID_LOAI_CONG, False))
            pc.Add(New DbParameter("@SO_CONG_CHUAN", SO_CONG_CHUAN, False))
            pc.Add(New DbParameter("@NGAY_TAO", NGAY_TAO, False))
            pc.Add(New DbParameter("@NGAY_SUA", NGAY_SUA, False))
            pc.Add(New DbParameter("@UserId", UserId, False))
            ' CInt throws if the scalar is Nothing or DBNull, which lands in the Catch and is
            ' rethrown. Example: a returned 57 sets ID_LICH_LV to 57, and Insert then returns 1,
            ' not 57.
            resval = CInt(Db.ExecuteScalar(sSQL, pc, False))
            _ID_LICH_LV = resval
            resval = 1
            ' Insert passes 21, Update 31 and Delete 40 as the first argument, with the key text
            ' as the second. This call runs after the statement, so an exception here is reported
            ' as a failed insert even though the row was already written.
            LogHelper.SaveToDB(21, "ID_LICH_LV: " & ID_LICH_LV.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' The new exception carries only the original message text, and it is thrown after the
            ' alert, so the user sees the alert and the caller still has to handle the exception.
            Throw New Exception(ex.Message)
        End Try
        Return resval
    End Function

    ''' <summary>
    ''' Sends ID_LICH_LV as the key together with every other property, NGAY_TAO included, and
    ''' returns Db.Execute's result unchanged.
    ''' </summary>
    Public Function Update() As Integer
        Dim resval As Integer = 0
        Dim sSQL As String = SQLConst.bit_nhansu2032_update
        Try
            Dim pc As New List(Of DbParameter)
            pc.Add(New DbParameter("@ID_LICH_LV", ID_LICH_LV, False))
            pc.Add(New DbParameter("@MA_LICH_LV", MA_LICH_LV, False))
            pc.Add(New DbParameter("@TEN_LICH_LV", TEN_LICH_LV, False))
            pc.Add(New DbParameter("@DIEN_GIAI", DIEN_GIAI, False))
            pc.Add(New DbParameter("@ID_DV", ID_DV, False))
            pc.Add(New DbParameter("@ID_BP", ID_BP, False))
            pc.Add(New DbParameter("@NAM", NAM, False))
            pc.Add(New DbParameter("@THANG", THANG, False))
            pc.Add(New DbParameter("@TU_NGAY", TU_NGAY, False))
            pc.Add(New DbParameter("@DEN_NGAY", DEN_NGAY, False))
            pc.Add(New DbParameter("@ID_LOAI_CONG", ID_LOAI_CONG, False))
            pc.Add(New DbParameter("@SO_CONG_CHUAN", SO_CONG_CHUAN, False))
            pc.Add(New DbParameter("@NGAY_TAO", NGAY_TAO, False))
            pc.Add(New DbParameter("@NGAY_SUA", NGAY_SUA, False))
            pc.Add(New DbParameter("@UserId", UserId, False))
            resval = Db.Execute(sSQL, pc, False)

            ' Runs only when Execute returned without error; an exception from the logging itself
            ' is still rethrown as a failed update although the statement already ran.
            LogHelper.SaveToDB(31, "ID_LICH_LV: " & ID_LICH_LV.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return resval
    End Function

    Public Function Delete(Optional ByVal _ID_LICH_LV As Integer = 0) As Integer
        Dim resval As Integer = 0
        Dim sSQL As String = SQLConst.bit_nhansu2032_delete
        Try
            Dim pc As New List(Of DbParameter)
            ' The same rule as in Load: a positive argument is deleted, otherwise the current
            ' ID_LICH_LV, so Delete() on a reset object sends key 0.
            pc.Add(New DbParameter("@ID_LICH_LV", IIf(_ID_LICH_LV > 0, _ID_LICH_LV, Me.ID_LICH_LV), False))
            resval = Db.Execute(sSQL, pc, False)
            ' The log text uses the same key that was passed to the delete statement.
            LogHelper.SaveToDB(40, "ID_LICH_LV: " & IIf(_ID_LICH_LV > 0, _ID_LICH_LV, Me.ID_LICH_LV).ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return resval
    End Function

    ''' <summary>
    ''' Returns True only when the scalar converts to a positive integer. Zero, a DBNull that fails
    ''' CInt, or any database error all give False, so False cannot tell absence apart from a
    ''' failure.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_LICH_LV As Integer = 0) As Boolean
        Dim sSQL As String = SQLConst.bit_nhansu2032_exist

        Try
            Dim pc As New List(Of DbParameter)
            pc.Add(New DbParameter("@ID_LICH_LV", IIf(_ID_LICH_LV > 0, _ID_LICH_LV, Me.ID_LICH_LV), False))
            If CInt(Db.ExecuteScalar(sSQL, pc, False)) > 0 Then
                ' Assigning to the function name sets the return value, and Exit Function returns
                ' it before the Return False below is reached.
                Exist = True
                Exit Function
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    Public Function ExistExID(Optional ByVal ExID_LICH_LV As Integer = 0) As Boolean
        Dim sSQL As String = SQLConst.bit_nhansu2032_existexid

        Try
            Dim pc As New List(Of DbParameter)
            ' Unlike Exist, the argument is sent as given with no fallback to ID_LICH_LV, so
            ' ExistExID() sends 0.
            pc.Add(New DbParameter("@ID_LICH_LV", ExID_LICH_LV, False))
            If CInt(Db.ExecuteScalar(sSQL, pc, False)) > 0 Then
                ExistExID = True
                Exit Function
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each column is read by name, so the row must contain all fifteen columns. A missing column
    ''' or a failed conversion throws, is caught, and leaves the fields before it updated and those
    ''' after it unchanged, with only the alert to show it.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2NhanSuLichLamViec As DataRow)
        Try
            If IsDBNull(drbit2NhanSuLichLamViec("ID_LICH_LV")) Then
                ID_LICH_LV = 0
            Else
                ID_LICH_LV = CInt(drbit2NhanSuLichLamViec("ID_LICH_LV"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("MA_LICH_LV")) Then
                MA_LICH_LV = ""
            Else
                MA_LICH_LV = CStr(drbit2NhanSuLichLamViec("MA_LICH_LV"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("TEN_LICH_LV")) Then
                TEN_LICH_LV = ""
            Else
                TEN_LICH_LV = CStr(drbit2NhanSuLichLamViec("TEN_LICH_LV"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("DIEN_GIAI")) Then
                DIEN_GIAI = ""
            Else
                DIEN_GIAI = CStr(drbit2NhanSuLichLamViec("DIEN_GIAI"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("ID_DV")) Then
                ID_DV = 0
            Else
                ID_DV = CInt(drbit2NhanSuLichLamViec("ID_DV"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("ID_BP")) Then
                ' Nothing assigned to an Integer property becomes 0, so a null ID_BP ends up the
                ' same as the 0 used in the other integer branches.
                ID_BP = Nothing
            Else
                ID_BP = CInt(drbit2NhanSuLichLamViec("ID_BP"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("NAM")) Then
                NAM = 0
            Else
                NAM = CInt(drbit2NhanSuLichLamViec("NAM"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("THANG")) Then
                THANG = 0
            Else
                THANG = CInt(drbit2NhanSuLichLamViec("THANG"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("TU_NGAY")) Then
                TU_NGAY = Date.MinValue
            Else
                ' CDate, like CInt and CDec elsewhere here, throws when the column holds a value
                ' of another type, with the partial-update effect described above.
                TU_NGAY = CDate(drbit2NhanSuLichLamViec("TU_NGAY"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("DEN_NGAY")) Then
                DEN_NGAY = Date.MinValue
            Else
                DEN_NGAY = CDate(drbit2NhanSuLichLamViec("DEN_NGAY"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("ID_LOAI_CONG")) Then
                ID_LOAI_CONG = 0
            Else
                ID_LOAI_CONG = CInt(drbit2NhanSuLichLamViec("ID_LOAI_CONG"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("SO_CONG_CHUAN")) Then
                SO_CONG_CHUAN = 0
            Else
                SO_CONG_CHUAN = CDec(drbit2NhanSuLichLamViec("SO_CONG_CHUAN"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("NGAY_TAO")) Then
                NGAY_TAO = Date.MinValue
            Else
                NGAY_TAO = CDate(drbit2NhanSuLichLamViec("NGAY_TAO"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("NGAY_SUA")) Then
                NGAY_SUA = Date.MinValue
            Else
                NGAY_SUA = CDate(drbit2NhanSuLichLamViec("NGAY_SUA"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViec("UserId")) Then
                ' As with ID_BP, Nothing stores 0, matching the constructor's default for UserId.
                UserId = Nothing
            Else
                UserId = CInt(drbit2NhanSuLichLamViec("UserId"))
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Restores the same values the parameterless constructor sets, but through the property
    ''' setters rather than the fields; Load calls it when the key finds no row.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_LICH_LV = 0
            MA_LICH_LV = ""
            TEN_LICH_LV = ""
            DIEN_GIAI = ""
            ID_DV = 0
            ' Nothing on an Integer property gives 0, the same as the explicit 0 used for ID_DV.
            ID_BP = Nothing
            NAM = 0
            THANG = 0
            TU_NGAY = Date.MinValue
            DEN_NGAY = Date.MinValue
            ID_LOAI_CONG = 0
            SO_CONG_CHUAN = 0
            NGAY_TAO = Date.MinValue
            NGAY_SUA = Date.MinValue
            UserId = Nothing
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
#End Region

End Class
