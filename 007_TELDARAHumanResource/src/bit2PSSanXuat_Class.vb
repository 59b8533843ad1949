' Holds one record of six fields in private variables behind plain properties, and moves it
' between the database, DataRow objects and C1FlexGrid rows. Every database call goes through Db
' with a command name from SQLNames and DbParameter arrays built from SQLParamNames, and rows are
' read and written by the column names in SQLFieldNames. Load, Delete and Exist take an optional
' ID that is used only when it is greater than zero, so callers either pass an ID or set ID_PS
' first. Insert, Update and Delete also write an audit entry through LogHelper.SaveToDB after the
' database call. Every method logs and alerts on error, but only Insert, Update and Delete throw
' again; the rest return Nothing, False or leave the fields as they were.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Windows.Forms

Public Class bit2PSSanXuat_Class


#Region "Varible"
    ''' <summary>
    ''' Record key: filled by Load or the Import methods, set from the scalar result in Insert, and
    ''' the fallback ID whenever an optional ID argument is zero or less.
    ''' </summary>
    Private mID_PS As Int32


    Private mSO_CT As String


    Private mNGAY_CT As Date


    Private mID_BP As Int32


    Private mGHI_CHU As String


    ''' <summary>
    ''' Integer code stored with the record; the three-argument LoadTable overload also uses it as a
    ''' filter.
    ''' </summary>
    Private mPT_TINHLUONG As Int32

#End Region

#Region "Properties"
    Public Property ID_PS() As Int32
        Get
            Return mID_PS
        End Get
        Set(ByVal Value As Int32)
            mID_PS = Value
        End Set
    End Property


    Public Property SO_CT() As String
        Get
            Return mSO_CT
        End Get
        Set(ByVal Value As String)
            mSO_CT = Value
        End Set
    End Property


    Public Property NGAY_CT() As Date
        Get
            Return mNGAY_CT
        End Get
        Set(ByVal Value As Date)
            mNGAY_CT = Value
        End Set
    End Property


    Public Property ID_BP() As Int32
        Get
            Return mID_BP
        End Get
        Set(ByVal Value As Int32)
            mID_BP = Value
        End Set
    End Property


    Public Property GHI_CHU() As String
        Get
            Return mGHI_CHU
        End Get
        Set(ByVal Value As String)
            mGHI_CHU = Value
        End Set
    End Property


    Public Property PT_TINHLUONG() As Int32
        Get
            Return mPT_TINHLUONG
        End Get
        Set(ByVal Value As Int32)
            mPT_TINHLUONG = Value
        End Set
    End Property

#End Region

#Region "Contructor"
    ''' <summary>
    ''' Assigning Nothing to Int32 yields 0 and to Date yields Date.MinValue, so a new object has
    ''' the same values ResetValue gives: zeros, empty strings and the minimum date.
    ''' </summary>
    Sub New()
        mID_PS = Nothing
        mSO_CT = ""
        mNGAY_CT = Nothing
        mID_BP = Nothing
        mGHI_CHU = ""
        mPT_TINHLUONG = Nothing
    End Sub


    Sub New(ByVal _ID_PS As Int32, ByVal _SO_CT As String, ByVal _NGAY_CT As Date, ByVal _ID_BP As Int32, ByVal _GHI_CHU As String, ByVal _PT_TINHLUONG As Int32)
        mID_PS = _ID_PS
        mSO_CT = _SO_CT
        mNGAY_CT = _NGAY_CT
        mID_BP = _ID_BP
        mGHI_CHU = _GHI_CHU
        mPT_TINHLUONG = _PT_TINHLUONG
    End Sub

#End Region

#Region "Method"
    ''' <summary>
    ''' The default argument Nothing becomes 0, so Load() with no argument queries by the object's
    ''' own ID_PS.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_PS As Int32 = Nothing)
        Dim _SQL As String = SQLNames.psLayDanhSachBit2SanXuat
        Try
            Dim _params(0) As DbParameter
            ' IIf evaluates both branches and returns Object; e.g. Load(5) queries 5, while Load()
            ' or Load(-1) with ID_PS = 7 queries 7.
            _params(0) = New DbParameter(SQLParamNames.ID_PS, IIf(_ID_PS > 0, _ID_PS, ID_PS), False)

            Dim dt As Data.DataTable = Db.LoadTable(_SQL, _params, False)
            ' Only the first returned row is used; with no rows every field is reset, so after a
            ' miss ID_PS becomes 0 rather than keeping the requested ID.
            If dt.Rows.Count > 0 Then
                Me.ImportFromDR(dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            ' Errors are not thrown again, so on failure the fields keep whatever values they had
            ' before the call.
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row the command yields without parameters; on error the result is Nothing, so
    ''' callers must check before using it.
    ''' </summary>
    Public Function LoadTable() As Data.DataTable
        Dim _SQL As String
        Dim _dt As DataTable
        _SQL = SQLNames.psLayDanhSachBit2SanXuat
        _dt = Nothing
        Try
            _dt = Db.LoadTable(_SQL, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return _dt
    End Function

    ''' <summary>
    ''' ID_PS is not sent; the command's scalar result is taken as the new key and stored in mID_PS.
    ''' </summary>
    Public Function Insert() As Int32
        Dim _SQL As String
        Insert = 0
        _SQL = SQLNames.psThemBit2SanXuat
        Try
            Dim _params(4) As DbParameter
            _params(0) = New DbParameter(SQLParamNames.SO_CT, SO_CT, False)
            _params(1) = New DbParameter(SQLParamNames.NGAY_CT, NGAY_CT, False)
            _params(2) = New DbParameter(SQLParamNames.ID_BP, ID_BP, False)
            _params(3) = New DbParameter(SQLParamNames.GHI_CHU, GHI_CHU, False)
            _params(4) = New DbParameter(SQLParamNames.PT_TINHLUONG, PT_TINHLUONG, False)
            Insert = Db.ExecuteScalar(_SQL, _params, False)
            mID_PS = Insert
            ' The return value is overwritten with 1 to signal success, so callers must read
            ' ID_PS, not the return value, to get the new key.
            Insert = 1

            ' Logged with code 21 only after the new key is stored, so the log name ends with the
            ' new ID.
            LogHelper.SaveToDB(21, App.MaChucnang_PhanSinhDuLieu_LogName & ID_PS.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' Only the message is carried on; the caller gets a plain Exception after the user has
            ' already seen the alert.
            Throw New Exception(ex.Message)
        End Try
        Return Insert
    End Function

    ''' <summary>
    ''' Sends the key plus all five data fields, so every column is overwritten with the object's
    ''' current values, including empty strings and Date.MinValue defaults.
    ''' </summary>
    Public Function Update() As Int32
        Dim _SQL As String
        Update = 0
        _SQL = SQLNames.psCapNhatBit2SanXuat
        Try
            Dim _params(5) As DbParameter
            _params(0) = New DbParameter(SQLParamNames.ID_PS, ID_PS, False)
            _params(1) = New DbParameter(SQLParamNames.SO_CT, SO_CT, False)
            _params(2) = New DbParameter(SQLParamNames.NGAY_CT, NGAY_CT, False)
            _params(3) = New DbParameter(SQLParamNames.ID_BP, ID_BP, False)
            _params(4) = New DbParameter(SQLParamNames.GHI_CHU, GHI_CHU, False)
            _params(5) = New DbParameter(SQLParamNames.PT_TINHLUONG, PT_TINHLUONG, False)
            Update = Db.Execute(_SQL, _params, False)

            ' Audit entry uses code 31 with the object's ID_PS.
            LogHelper.SaveToDB(31, App.MaChucnang_PhanSinhDuLieu_LogName & ID_PS.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return Update
    End Function

    ''' <summary>
    ''' Same ID rule as Load; the object's own fields are not cleared after the row is deleted.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_PS As Int32 = Nothing) As Int32
        Dim _SQL As String
        Delete = 0
        _SQL = SQLNames.psXoaBit2SanXuat
        Try
            Dim _params(0) As DbParameter
            _params(0) = New DbParameter(SQLParamNames.ID_PS, IIf(_ID_PS > 0, _ID_PS, ID_PS), False)
            Delete = DB.Execute(_SQL, _params, False)

            ' The ID is chosen again with the same IIf test, so the log entry (code 40) names the
            ' row that was actually deleted.
            LogHelper.SaveToDB(40, App.MaChucnang_PhanSinhDuLieu_LogName & IIf(_ID_PS > 0, _ID_PS, ID_PS).ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return Delete
    End Function

    ''' <summary>
    ''' True only when the scalar result converts to a number above zero; a query or conversion
    ''' error is caught and also yields False, so False can mean either absent or failed.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_PS As Int32 = Nothing) As Boolean
        Dim _SQL As String
        _SQL = SQLNames.psHienThiBit2SanXuat
        Try
            Dim _params(0) As DbParameter
            _params(0) = New DbParameter(SQLParamNames.ID_PS, IIf(_ID_PS > 0, _ID_PS, ID_PS), False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(_SQL, _params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Unlike Exist, the argument is passed as-is with no fallback to ID_PS, so calling it with no
    ''' argument sends 0.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_PS As Int32 = Nothing) As Boolean
        Dim _SQL As String
        _SQL = SQLNames.ps_Bit23SanXuat_Select
        Try
            Dim _params(0) As DbParameter
            _params(0) = New DbParameter(SQLParamNames.ID_PS, ExID_PS, False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(_SQL, _params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each of the six columns must exist in the row; DBNull maps to 0, "" or Nothing
    ''' (Date.MinValue). A missing column throws part way through, is caught, and leaves the fields
    ''' already assigned with their new values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2PSSanXuat As DataRow)
        Try
            With drbit2PSSanXuat
                If Not IsDBNull(.Item(SQLFieldNames.ID_PS)) Then
                    ID_PS = CInt(.Item(SQLFieldNames.ID_PS))
                Else
                    ID_PS = 0
                End If
                If Not IsDBNull(.Item(SQLFieldNames.SO_CT)) Then
                    SO_CT = CType(.Item(SQLFieldNames.SO_CT), String)
                Else
                    SO_CT = ""
                End If
                If Not IsDBNull(.Item(SQLFieldNames.NGAY_CT)) Then
                    NGAY_CT = CDate(.Item(SQLFieldNames.NGAY_CT))
                Else
                    NGAY_CT = Nothing
                End If
                If Not IsDBNull(.Item(SQLFieldNames.ID_BP)) Then
                    ID_BP = CInt(.Item(SQLFieldNames.ID_BP))
                Else
                    ID_BP = 0
                End If
                If Not IsDBNull(.Item(SQLFieldNames.GHI_CHU)) Then
                    GHI_CHU = CType(.Item(SQLFieldNames.GHI_CHU), String)
                Else
                    GHI_CHU = ""
                End If
                If Not IsDBNull(.Item(SQLFieldNames.PT_TINHLUONG)) Then
                    PT_TINHLUONG = CInt(.Item(SQLFieldNames.PT_TINHLUONG))
                Else
                    PT_TINHLUONG = 0
                End If
            End With
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping as ImportFromDR but reads grid cells by column name; a cell holding Nothing is
    ''' not DBNull, so it goes through the conversion branch instead of the default.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            With C1Grid
                If Not IsDBNull(.Item(_row, SQLFieldNames.ID_PS)) Then
                    ID_PS = CInt(.Item(_row, SQLFieldNames.ID_PS))
                Else
                    ID_PS = 0
                End If
                If Not IsDBNull(.Item(_row, SQLFieldNames.SO_CT)) Then
                    SO_CT = CType(.Item(_row, SQLFieldNames.SO_CT), String)
                Else
                    SO_CT = ""
                End If
                If Not IsDBNull(.Item(_row, SQLFieldNames.NGAY_CT)) Then
                    NGAY_CT = CDate(.Item(_row, SQLFieldNames.NGAY_CT))
                Else
                    NGAY_CT = Nothing
                End If
                If Not IsDBNull(.Item(_row, SQLFieldNames.ID_BP)) Then
                    ID_BP = CInt(.Item(_row, SQLFieldNames.ID_BP))
                Else
                    ID_BP = 0
                End If
                If Not IsDBNull(.Item(_row, SQLFieldNames.GHI_CHU)) Then
                    GHI_CHU = CType(.Item(_row, SQLFieldNames.GHI_CHU), String)
                Else
                    GHI_CHU = ""
                End If
                If Not IsDBNull(.Item(_row, SQLFieldNames.PT_TINHLUONG)) Then
                    PT_TINHLUONG = CInt(.Item(_row, SQLFieldNames.PT_TINHLUONG))
                Else
                    PT_TINHLUONG = 0
                End If
            End With
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Values are written as they are, so an unset date goes into the row as Date.MinValue rather
    ''' than DBNull.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            With dr
                .Item(SQLFieldNames.ID_PS) = ID_PS
                .Item(SQLFieldNames.SO_CT) = SO_CT
                .Item(SQLFieldNames.NGAY_CT) = NGAY_CT

                .Item(SQLFieldNames.ID_BP) = ID_BP

                .Item(SQLFieldNames.GHI_CHU) = GHI_CHU
                .Item(SQLFieldNames.PT_TINHLUONG) = PT_TINHLUONG
            End With
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the same six columns ImportFromC1R reads, so a grid row round-trips through the
    ''' object.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            With C1Grid
                .Item(_row, SQLFieldNames.ID_PS) = ID_PS
                .Item(_row, SQLFieldNames.SO_CT) = SO_CT

                .Item(_row, SQLFieldNames.NGAY_CT) = NGAY_CT

                .Item(_row, SQLFieldNames.ID_BP) = ID_BP

                .Item(_row, SQLFieldNames.GHI_CHU) = GHI_CHU
                .Item(_row, SQLFieldNames.PT_TINHLUONG) = PT_TINHLUONG
            End With
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Element order matches the parameters of the six-argument constructor: ID_PS, SO_CT, NGAY_CT,
    ''' ID_BP, GHI_CHU, PT_TINHLUONG.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Dim arr As New ArrayList
        Try
            arr.Add(Me.ID_PS)
            arr.Add(Me.SO_CT)
            arr.Add(Me.NGAY_CT)
            arr.Add(Me.ID_BP)
            arr.Add(Me.GHI_CHU)
            arr.Add(Me.PT_TINHLUONG)
            Return arr
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Load calls this when no row matches; the values equal those set by the parameterless
    ''' constructor.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_PS = 0
            Me.SO_CT = ""
            Me.NGAY_CT = Nothing
            Me.ID_BP = 0
            Me.GHI_CHU = ""
            Me.PT_TINHLUONG = 0
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    ''' <summary>
    ''' Filters by a from/to date pair and a PT_TINHLUONG value through three parameters; returns
    ''' Nothing if the query fails.
    ''' </summary>
    Public Function LoadTable(ByVal _Tu_ngay As Date, ByVal _Den_ngay As Date, ByVal _PT_TINHLUONG As Integer) As System.Data.DataTable
        Dim _SQL As String
        Dim _params() As DbParameter
        Dim dt As Data.DataTable
        _params = New DbParameter(2) {}
        _SQL = SQLNames.ps_Bit2SanXuat_SelectNhieuDK
        dt = Nothing
        Try
            _params(0) = New DbParameter(SQLParamNames.TU_NGAY, _Tu_ngay, False)
            _params(1) = New DbParameter(SQLParamNames.DEN_NGAY, _Den_ngay, False)
            _params(2) = New DbParameter(SQLParamNames.PT_TINHLUONG, _PT_TINHLUONG, False)
            dt = Db.LoadTable(_SQL, _params, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Passes both the document number and the ID exactly as given, so the default ID sent is 0;
    ''' like Exist, an error also returns False.
    ''' </summary>
    Public Function ExistExSo_CT(ByVal _So_ct As String, Optional ByVal _ID_PS As Int32 = Nothing) As Boolean
        Dim _SQL As String
        _SQL = SQLNames.ps_Bit2SanXuat_Select_CoSo_CT
        Try
            Dim _params(1) As DbParameter
            _params(0) = New DbParameter(SQLParamNames.ID_PS, _ID_PS, False)
            _params(1) = New DbParameter(SQLParamNames.SO_CT, _So_ct, False)
            If CInt(Db.ExecuteScalar(_SQL, _params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

#End Region

End Class
