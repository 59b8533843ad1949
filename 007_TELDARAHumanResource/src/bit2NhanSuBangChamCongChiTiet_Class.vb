' Holds one row of the bit2NhanSuBangChamCongChiTiet data in private fields and moves it to and
' from the database through the shared Db helper, using the SQL_ statement constants and GET_
' column names. Load pulls a row and hands it to ImportFromDR, or calls ResetValue when nothing
' matches; Insert, Update, Delete and DeleteBP write and then record the action through LogHelper.
' ID_CONG is the key: Insert fills it from the value the insert returns, and Load, Delete and
' Exist fall back to it when no positive id is passed. Every failure is logged and shown with
' Fx.Alert; the read methods then carry on, while the write methods rethrow.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Partial Public Class bit2NhanSuBangChamCongChiTiet_Class
    Private _ID_CONG As Integer
    Private _ID_DT As Integer
    Private _ID_CA As Integer
    Private _ID_LICHNGHI As Integer
    Private _NGAY_THANG As Date
    Private _CONG_CA As Decimal
    Private _HESO_CONG As Decimal
    Private _SO_CONG As Decimal
    ''' <summary>
    ''' Unlike the other fields, the parameterless constructor never assigns this one, so a new
    ''' object has it at the Decimal default of zero, which matches what ResetValue and ImportFromDR
    ''' give it.
    ''' </summary>
    Private _CONG_TP As Decimal
    Private _GHI_CHU As String

#Region "Constructors"
    ''' <summary>
    ''' (For internal use only)
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _ID_CONG = 0
        _ID_DT = 0
        _ID_CA = 0
        _ID_LICHNGHI = 0
        ' Date.MinValue serves as the empty date here, the same value ImportFromDR uses for a
        ' DBNull date and ResetValue uses when clearing.
        _NGAY_THANG = Date.MinValue
        _CONG_CA = Decimal.Zero
        _HESO_CONG = Decimal.Zero
        _SO_CONG = Decimal.Zero
        _GHI_CHU = ""
    End Sub

    ''' <summary>
    ''' (For internal use only)
    ''' </summary>
    Public Sub New _
    ( _
      ByVal ID_CONG As Integer, _
      ByVal ID_DT As Integer, _
      ByVal ID_CA As Integer, _
      ByVal ID_LICHNGHI As Integer, _
      ByVal NGAY_THANG As Date, _
      ByVal CONG_CA As Decimal, _
      ByVal HESO_CONG As Decimal, _
      ByVal SO_CONG As Decimal, _
      ByVal GHI_CHU As String _
    )
        ' Values go through the properties rather than the fields. CONG_TP has no parameter, so it
        ' stays zero until it is set on its own.
        MyBase.New()

        Me.ID_CONG = ID_CONG
        Me.ID_DT = ID_DT
        Me.ID_CA = ID_CA
        Me.ID_LICHNGHI = ID_LICHNGHI
        Me.NGAY_THANG = NGAY_THANG
        Me.CONG_CA = CONG_CA
        Me.HESO_CONG = HESO_CONG
        Me.SO_CONG = SO_CONG
        Me.GHI_CHU = GHI_CHU
    End Sub
#End Region

#Region "Public properties"
    Public Property ID_CONG() As Integer
        Get
            Return _ID_CONG
        End Get
        Set(ByVal Value As Integer)
            _ID_CONG = Value
        End Set
    End Property

    Public Property ID_DT() As Integer
        Get
            Return _ID_DT
        End Get
        Set(ByVal Value As Integer)
            _ID_DT = Value
        End Set
    End Property

    Public Property ID_CA() As Integer
        Get
            Return _ID_CA
        End Get
        Set(ByVal Value As Integer)
            _ID_CA = Value
        End Set
    End Property

    Public Property ID_LICHNGHI() As Integer
        Get
            Return _ID_LICHNGHI
        End Get
        Set(ByVal Value As Integer)
            _ID_LICHNGHI = Value
        End Set
    End Property

    Public Property NGAY_THANG() As Date
        Get
            Return _NGAY_THANG
        End Get
        Set(ByVal Value As Date)
            _NGAY_THANG = Value
        End Set
    End Property

    Public Property CONG_CA() As Decimal
        Get
            Return _CONG_CA
        End Get
        Set(ByVal Value As Decimal)
            _CONG_CA = Value
        End Set
    End Property

    Public Property HESO_CONG() As Decimal
        Get
            Return _HESO_CONG
        End Get
        Set(ByVal Value As Decimal)
            _HESO_CONG = Value
        End Set
    End Property

    Public Property SO_CONG() As Decimal
        Get
            Return _SO_CONG
        End Get
        Set(ByVal Value As Decimal)
            _SO_CONG = Value
        End Set
    End Property

    Public Property CONG_TP() As Decimal
        Get
            Return _CONG_TP
        End Get
        Set(ByVal Value As Decimal)
            _CONG_TP = Value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return _GHI_CHU
        End Get
        Set(ByVal Value As String)
            _GHI_CHU = Value
        End Set
    End Property
#End Region

#Region "CRUD Method"
    ''' <summary>
    ''' Load an object from dti_bit2NhanSuBangChamCongChiTiet table
    ''' </summary>
    Public Sub Load(Optional ByVal ID_CONG As Integer = 0)
        Dim dt As DataTable
        Dim sSQL As String = SQL_LOAD

        Try
            Dim arrDbParamater(0) As DbParameter
            ' Any positive argument wins; zero, a negative value or an omitted argument falls back
            ' to the object's own key. For example, Load() with ID_CONG = 15 queries 15, while
            ' Load(7) queries 7 and leaves the object holding row 7.
            arrDbParamater(0) = New DbParameter("ID_CONG", IIf(ID_CONG > 0, ID_CONG, Me.ID_CONG), False)

            dt = Db.LoadTable(sSQL, arrDbParamater, False)
            ' Only the first returned row is used, so a query yielding several rows fills the
            ' object from whichever row comes back first.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ' When no row matches, every field is cleared and ID_CONG becomes 0, so a caller
                ' can test ID_CONG after Load to tell whether the row was found.
                ResetValue()
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ' After an error the fields keep whatever they held before the call, or a partial
            ' import if ImportFromDR had already started, and no exception reaches the caller.
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Load all data
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String = SQL_LOAD_ALL
        Dim dt As DataTable = Nothing

        Try
            ' If the query fails, dt is still Nothing when it is returned, so callers must check
            ' for Nothing before using the table.
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Insert a new object
    ''' </summary>
    ''' <returns>Result>0 : success, Result<0 : Fail</returns>
    Public Function Insert() As Integer
        Dim Result As Integer = 0
        Dim sSQL As String = SQL_INSERT

        Try
            ' ID_CONG is not sent; the key of the new row comes back from ExecuteScalar instead.
            Dim arrDbParamater(8) As DbParameter
            arrDbParamater(0) = New DbParameter("ID_DT", Me.ID_DT, False)
            arrDbParamater(1) = New DbParameter("ID_CA", Me.ID_CA, False)
            arrDbParamater(2) = New DbParameter("ID_LICHNGHI", Me.ID_LICHNGHI, False)
            arrDbParamater(3) = New DbParameter("NGAY_THANG", Me.NGAY_THANG, False)
            arrDbParamater(4) = New DbParameter("CONG_CA", Me.CONG_CA, False)
            arrDbParamater(5) = New DbParameter("HESO_CONG", Me.HESO_CONG, False)
            arrDbParamater(6) = New DbParameter("SO_CONG", Me.SO_CONG, False)
            arrDbParamater(7) = New DbParameter("CONG_TP", Me.CONG_TP, False)
            arrDbParamater(8) = New DbParameter("GHI_CHU", Me.GHI_CHU, False)

            ' If the scalar is DBNull or not numeric, CInt throws and control goes to the Catch
            ' block, leaving ID_CONG unchanged.
            Result = CInt(Db.ExecuteScalar(sSQL, arrDbParamater, False))
            Me.ID_CONG = Result
            ' The return value is replaced by 1, so a caller sees 1 on success rather than the new
            ' key; the key must be read from ID_CONG.
            Result = 1
            LogHelper.SaveToDB(21, "Create item: " & Me.ID_CONG.ToString, "", "", "", "")
        Catch ex As Exception
            ' This 0 is never returned, because the Catch block ends by rethrowing.
            Result = 0
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The user has already seen the alert at this point. The caller gets a plain Exception
            ' carrying only the message text, not the original exception type.
            Throw New Exception(ex.Message)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Update an object
    ''' </summary>
    ''' <returns>Result>0 : success, Result<0 : Fail</returns>
    Public Function Update() As Integer
        Dim Result As Integer = 0
        Dim sSQL As String = SQL_UPDATE

        Try
            ' ID_CONG comes first here because it picks the row to change; the other nine values
            ' are written from the current fields, including any still at their cleared defaults.
            Dim arrDbParamater(9) As DbParameter
            arrDbParamater(0) = New DbParameter("ID_CONG", Me.ID_CONG, False)
            arrDbParamater(1) = New DbParameter("ID_DT", Me.ID_DT, False)
            arrDbParamater(2) = New DbParameter("ID_CA", Me.ID_CA, False)
            arrDbParamater(3) = New DbParameter("ID_LICHNGHI", Me.ID_LICHNGHI, False)
            arrDbParamater(4) = New DbParameter("NGAY_THANG", Me.NGAY_THANG, False)
            arrDbParamater(5) = New DbParameter("CONG_CA", Me.CONG_CA, False)
            arrDbParamater(6) = New DbParameter("HESO_CONG", Me.HESO_CONG, False)
            arrDbParamater(7) = New DbParameter("SO_CONG", Me.SO_CONG, False)
            arrDbParamater(8) = New DbParameter("CONG_TP", Me.CONG_TP, False)
            arrDbParamater(9) = New DbParameter("GHI_CHU", Me.GHI_CHU, False)

            ' The result is whatever Db.Execute returns, passed back unchanged, and the log entry
            ' below is written whatever that value is.
            Result = Db.Execute(sSQL, arrDbParamater, False)
            LogHelper.SaveToDB(31, "Update item: " & Me.ID_CONG.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Delete an object based on Pk
    ''' </summary>
    ''' <returns>Result>0 : success, Result<0 : Fail</returns>
    Public Function Delete(Optional ByVal ID_CONG As Integer = 0) As Integer
        Dim Result As Integer = 0
        Dim sSQL As String = SQL_DELETE

        Try
            Dim arrDbParamater(0) As DbParameter
            ' The key is chosen the same way as in Load, so Delete() removes the row of the
            ' object's own ID_CONG. The in-memory fields are not cleared afterward.
            arrDbParamater(0) = New DbParameter("ID_CONG", IIf(ID_CONG > 0, ID_CONG, Me.ID_CONG), False)

            Result = Db.Execute(sSQL, arrDbParamater, False)
            ' The IIf choice is made again here so the log names the same key that was sent to the
            ' database.
            LogHelper.SaveToDB(40, "Delete Item: " & IIf(ID_CONG > 0, ID_CONG, Me.ID_CONG).ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Check an object exist or not on Pk
    ''' </summary>
    ''' <returns>Result= True: Exist, Result= False: Not exist</returns>
    Public Function Exist(Optional ByVal ID_CONG As Integer = 0) As Boolean
        Dim sSQL As String = SQL_EXIST

        Try
            Dim arrDbParamater(0) As DbParameter
            arrDbParamater(0) = New DbParameter("ID_CONG", IIf(ID_CONG > 0, ID_CONG, Me.ID_CONG), False)

            ' A count or id above zero means the row exists. A DBNull scalar makes CInt throw, and
            ' that exception is caught below.
            If CInt(Db.ExecuteScalar(sSQL, arrDbParamater, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            ' Errors are swallowed, so a failed query also ends in False and cannot be told apart
            ' from a missing row.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Import from datarow
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2NhanSuBangChamCongChiTiet As DataRow)
        ' Each column is checked for DBNull and mapped to the same empty value ResetValue uses: 0,
        ' Date.MinValue, Decimal.Zero or "".
        Try
            ' Fields are set in order, so if a column is missing or fails to convert, the fields
            ' before it already hold the new row and the ones after it keep their old values.
            If IsDBNull(drbit2NhanSuBangChamCongChiTiet(GET_ID_CONG)) Then
                Me.ID_CONG = 0
            Else
                Me.ID_CONG = CInt(drbit2NhanSuBangChamCongChiTiet(GET_ID_CONG))
            End If
            If IsDBNull(drbit2NhanSuBangChamCongChiTiet(GET_ID_DT)) Then
                Me.ID_DT = 0
            Else
                Me.ID_DT = CInt(drbit2NhanSuBangChamCongChiTiet(GET_ID_DT))
            End If
            If IsDBNull(drbit2NhanSuBangChamCongChiTiet(GET_ID_CA)) Then
                Me.ID_CA = 0
            Else
                Me.ID_CA = CInt(drbit2NhanSuBangChamCongChiTiet(GET_ID_CA))
            End If
            If IsDBNull(drbit2NhanSuBangChamCongChiTiet(GET_ID_LICHNGHI)) Then
                Me.ID_LICHNGHI = 0
            Else
                Me.ID_LICHNGHI = CInt(drbit2NhanSuBangChamCongChiTiet(GET_ID_LICHNGHI))
            End If
            If IsDBNull(drbit2NhanSuBangChamCongChiTiet(GET_NGAY_THANG)) Then
                Me.NGAY_THANG = Date.MinValue
            Else
                Me.NGAY_THANG = CDate(drbit2NhanSuBangChamCongChiTiet(GET_NGAY_THANG))
            End If
            If IsDBNull(drbit2NhanSuBangChamCongChiTiet(GET_CONG_CA)) Then
                Me.CONG_CA = Decimal.Zero
            Else
                Me.CONG_CA = CDec(drbit2NhanSuBangChamCongChiTiet(GET_CONG_CA))
            End If
            If IsDBNull(drbit2NhanSuBangChamCongChiTiet(GET_HESO_CONG)) Then
                Me.HESO_CONG = Decimal.Zero
            Else
                Me.HESO_CONG = CDec(drbit2NhanSuBangChamCongChiTiet(GET_HESO_CONG))
            End If
            If IsDBNull(drbit2NhanSuBangChamCongChiTiet(GET_SO_CONG)) Then
                Me.SO_CONG = Decimal.Zero
            Else
                Me.SO_CONG = CDec(drbit2NhanSuBangChamCongChiTiet(GET_SO_CONG))
            End If
            If IsDBNull(drbit2NhanSuBangChamCongChiTiet(GET_CONG_TP)) Then
                Me.CONG_TP = Decimal.Zero
            Else
                Me.CONG_TP = CDec(drbit2NhanSuBangChamCongChiTiet(GET_CONG_TP))
            End If
            If IsDBNull(drbit2NhanSuBangChamCongChiTiet(GET_GHI_CHU)) Then
                Me.GHI_CHU = ""
            Else
                Me.GHI_CHU = CStr(drbit2NhanSuBangChamCongChiTiet(GET_GHI_CHU))
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Reset object's value
    ''' </summary>
    Public Sub ResetValue()
        ' Clears the same fields the parameterless constructor sets, plus CONG_TP, so the object
        ' afterward matches a newly built one.
        Try
            Me.ID_CONG = 0
            Me.ID_DT = 0
            Me.ID_CA = 0
            Me.ID_LICHNGHI = 0
            Me.NGAY_THANG = Date.MinValue
            Me.CONG_CA = Decimal.Zero
            Me.HESO_CONG = Decimal.Zero
            Me.SO_CONG = Decimal.Zero
            Me.CONG_TP = Decimal.Zero
            Me.GHI_CHU = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Delete all bit2NhanSuBangChamCongChiTiet of a bit2NhanSuBangChamCong
    ''' </summary>
    Public Function DeleteBP(ByVal ID_BP As Integer, ByVal THANG_NAM As Date) As Integer
        ' Works by ID_BP and THANG_NAM rather than by ID_CONG, so it can remove many rows in one
        ' statement and leaves this object's fields untouched.
        Dim Result As Integer = 0
        Dim sSQL As String = SQL_DELETE_BANGCHAMCONG

        Try
            Dim arrDbParamater(1) As DbParameter
            arrDbParamater(0) = New DbParameter("ID_BP", ID_BP, False)
            arrDbParamater(1) = New DbParameter("THANG_NAM", THANG_NAM, False)

            Result = Db.Execute(sSQL, arrDbParamater, False)
            ' Only ID_BP is written to the log, so entries for different THANG_NAM values under
            ' the same ID_BP look the same.
            LogHelper.SaveToDB(40, "DeleteBP Item: " & ID_BP.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return Result
    End Function

#End Region

End Class
