' Holds one bit1VuViec record in memory and moves it between the database, DataRow objects, a
' C1FlexGrid row and an ArrayList. Load, Insert, Update, Delete and ExistExID pass parameterized
' SQL to Db built from the current property values. The import methods fill the properties, and
' the export methods copy them out. LoadTable and SelectListSource read the whole table through
' DefaultCache, keyed by the hash of their SQL text, and may add a localized name column through
' LocalizedData. Apart from the properties, constructors and LocalizedData, every method catches
' its own exceptions, logs them and passes them to Fx.ThongBao, so callers get default return
' values rather than exceptions.
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Public Class VuViecClass
#Region "Properties"
    ''' <summary>
    ''' Backing fields keep the DA spelling while their properties use VV: mID_DA backs ID_VV,
    ''' mMA_DA backs MA_VV, mBAC_DA backs BAC_VV and mID_DA_ME backs ID_VV_ME; the rest share their
    ''' property's name.
    ''' </summary>
    Private mID_DA As Int32
    Private mMA_DA As String
    Private mTEN_DA As String
    Private mBAC_DA As Byte
    Private mID_DA_ME As Int32
    Private mCHI_TIET As Boolean
    Private mMA_TK_MD As String
    Private mID_DVCS As Int32
    Private mUSER_ID As Int32

    ''' <summary>
    ''' These defaults (0, empty string, False) are the same ones that ResetValue and the DBNull
    ''' branches of both import methods assign, so a fresh object and a cleared one look alike.
    ''' </summary>
    Public Sub New()
        mID_DA = 0
        mMA_DA = ""
        mTEN_DA = ""
        mBAC_DA = 0
        mID_DA_ME = 0
        mCHI_TIET = False
        mMA_TK_MD = ""
        mID_DVCS = 0
        mUSER_ID = 0
    End Sub
    ''' <summary>
    ''' The parameter order here matches the order of the nine entries that ToArrayList produces.
    ''' </summary>
    Public Sub New(ByVal _ID_DA As Int32, ByVal _MA_DA As String, ByVal _TEN_DA As String, ByVal _BAC_DA As Byte, ByVal _ID_DA_ME As Int32, ByVal _CHI_TIET As Boolean, ByVal _MA_TK_MD As String, ByVal _ID_DVCS As Int32, ByVal _USER_ID As Int32)
        mID_DA = _ID_DA
        mMA_DA = _MA_DA
        mTEN_DA = _TEN_DA
        mBAC_DA = _BAC_DA
        mID_DA_ME = _ID_DA_ME
        mCHI_TIET = _CHI_TIET
        mMA_TK_MD = _MA_TK_MD
        mID_DVCS = _ID_DVCS
        mUSER_ID = _USER_ID
    End Sub

    ''' <summary>
    ''' ID_VV: Int32
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    Public Property ID_VV() As Int32
        Get
            ' ID_VV is the key that Load and Delete fall back on and that Update always matches
            ' on; Insert overwrites it with the identity value that the database returns.
            ID_VV = mID_DA
        End Get
        Set(ByVal Value As Int32)
            mID_DA = Value
        End Set
    End Property

    ''' <summary>
    ''' MA_VV: String
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    Public Property MA_VV() As String
        Get
            MA_VV = mMA_DA
        End Get
        Set(ByVal Value As String)
            mMA_DA = Value
        End Set
    End Property

    ''' <summary>
    ''' TEN_VV: String
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    Public Property TEN_VV() As String
        Get
            TEN_VV = mTEN_DA
        End Get
        Set(ByVal Value As String)
            mTEN_DA = Value
        End Set
    End Property

    ''' <summary>
    ''' BAC_VV: Byte
    ''' </summary>
    ''' <value>Byte</value>
    ''' <returns>Byte</returns>
    Public Property BAC_VV() As Byte
        Get
            BAC_VV = mBAC_DA
        End Get
        Set(ByVal Value As Byte)
            mBAC_DA = Value
        End Set
    End Property

    ''' <summary>
    ''' ID_VV_ME: Int32
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    Public Property ID_VV_ME() As Int32
        Get
            ID_VV_ME = mID_DA_ME
        End Get
        Set(ByVal Value As Int32)
            mID_DA_ME = Value
        End Set
    End Property

    ''' <summary>
    ''' CHI_TIET: Boolean
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    Public Property CHI_TIET() As Boolean
        Get
            CHI_TIET = mCHI_TIET
        End Get
        Set(ByVal Value As Boolean)
            mCHI_TIET = Value
        End Set
    End Property

    ''' <summary>
    ''' MA_TK_MD: String
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    Public Property MA_TK_MD() As String
        Get
            MA_TK_MD = mMA_TK_MD
        End Get
        Set(ByVal Value As String)
            mMA_TK_MD = Value
        End Set
    End Property

    ''' <summary>
    ''' ID_DVCS: Int32
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    Public Property ID_DVCS() As Int32
        Get
            ID_DVCS = mID_DVCS
        End Get
        Set(ByVal Value As Int32)
            mID_DVCS = Value
        End Set
    End Property

    ''' <summary>
    ''' USER_ID: Int32
    ''' </summary>
    ''' <value>Int32</value>
    ''' <returns>Int32</returns>
    Public Property USER_ID() As Int32
        Get
            USER_ID = mUSER_ID
        End Get
        Set(ByVal Value As Int32)
            mUSER_ID = Value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' Reads one row by key into this object. A positive argument selects that key; zero or a
    ''' negative value means the current ID_VV is used. For example, Load(7) queries key 7 even when
    ''' ID_VV is 5, while Load() with ID_VV = 5 queries key 5.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_DA As Int32 = 0)
        Const sFx As String = "SELECT * FROM [bit1VuViec] WHERE (ID_VV = @ID_VV)"
        Try
            Dim arrParam(0) As DbParameter

            ' IIf evaluates both branches and returns Object, so the parameter value is boxed;
            ' reading ID_VV here has no side effect.
            arrParam(0) = New DbParameter("@ID_VV", IIf(_ID_DA > 0, _ID_DA, ID_VV), False)
            Dim dTable As DataTable = Db.LoadTable(sFx, arrParam, False)
            ' Only the first row is imported, because the WHERE clause matches the key.
            If dTable.Rows.Count > 0 Then
                ImportFromDR(dTable.Rows(0))
            Else

                ' When no row is found, every property is cleared to its default, so a caller can
                ' test ID_VV = 0 afterwards to tell that nothing was found.
                ResetValue()
            End If
        Catch ex As Exception
            ' On failure the object keeps whatever values it had before the query.
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 1 after a successful insert and 0 when an exception is caught. The new key is not
    ''' returned; it is stored in ID_VV instead.
    ''' </summary>
    Public Function Insert() As Int32
        Dim IntResult As Int32 = CInt(0)

        ' ID_VV is not in the column list, so the database assigns it. The batched SELECT returns
        ' @@IDENTITY, or 0 if no identity was produced, as the scalar result.
        Const sFx As String = "INSERT INTO [bit1VuViec] (MA_VV, TEN_VV, BAC_VV, ID_VV_ME, CHI_TIET, MA_TK_MD, ID_DVCS, USER_ID) " & _
            " VALUES (@MA_VV, @TEN_VV, @BAC_VV, @ID_VV_ME, @CHI_TIET, @MA_TK_MD, @ID_DVCS, @USER_ID);SELECT IsNULL(@@IDENTITY,0)"
        Try
            Dim arrParam(7) As DbParameter
            arrParam(0) = New DbParameter("@MA_VV", MA_VV, False)
            arrParam(1) = New DbParameter("@TEN_VV", TEN_VV, False)
            arrParam(2) = New DbParameter("@BAC_VV", BAC_VV, False)
            arrParam(3) = New DbParameter("@ID_VV_ME", ID_VV_ME, False)
            arrParam(4) = New DbParameter("@CHI_TIET", CHI_TIET, False)
            arrParam(5) = New DbParameter("@MA_TK_MD", MA_TK_MD, False)
            arrParam(6) = New DbParameter("@ID_DVCS", ID_DVCS, False)
            arrParam(7) = New DbParameter("@USER_ID", USER_ID, False)
            ' The scalar result is converted to Int32 and written straight into the backing field
            ' so that later Update or Delete calls target the new row.
            IntResult = Db.ExecuteScalar(sFx, arrParam, False)
            mID_DA = IntResult
            ' IntResult is reused as a success flag once the identity has been saved.
            IntResult = 1

            ' The audit entry is written only when the statement did not throw, because any
            ' exception skips to the Catch block first.
            LogHelper.SaveToDB(LogHelper.Action.Add, "Thêm mới bản ghi MA_VV=" & MA_VV.ToString, "", "", "", "")

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return IntResult
    End Function

    ''' <summary>
    ''' Writes all eight non-key columns to the row whose key equals ID_VV. ID_VV must already be
    ''' set, for example by Load, Insert or an import method. Returns Db.Execute's value as given,
    ''' or 0 when an exception is caught.
    ''' </summary>
    Public Function Update() As Int32
        Dim IntResult As Int32 = CInt(0)

        Const sFx As String = "UPDATE [bit1VuViec] SET " & _
            " MA_VV = @MA_VV, " & _
            " TEN_VV = @TEN_VV, " & _
            " BAC_VV = @BAC_VV, " & _
            " ID_VV_ME = @ID_VV_ME, " & _
            " CHI_TIET = @CHI_TIET, " & _
            " MA_TK_MD = @MA_TK_MD, " & _
            " ID_DVCS = @ID_DVCS, " & _
            " USER_ID = @USER_ID " & _
            " WHERE (ID_VV = @ID_VV)"
        Try
            Dim arrParam(8) As DbParameter
            ' The key parameter comes first in the array but is used only in the WHERE clause; the
            ' parameters are matched by name.
            arrParam(0) = New DbParameter("@ID_VV", ID_VV, False)
            arrParam(1) = New DbParameter("@MA_VV", MA_VV, False)
            arrParam(2) = New DbParameter("@TEN_VV", TEN_VV, False)
            arrParam(3) = New DbParameter("@BAC_VV", BAC_VV, False)
            arrParam(4) = New DbParameter("@ID_VV_ME", ID_VV_ME, False)
            arrParam(5) = New DbParameter("@CHI_TIET", CHI_TIET, False)
            arrParam(6) = New DbParameter("@MA_TK_MD", MA_TK_MD, False)
            arrParam(7) = New DbParameter("@ID_DVCS", ID_DVCS, False)
            arrParam(8) = New DbParameter("@USER_ID", USER_ID, False)
            IntResult = Db.Execute(sFx, arrParam, False)

            ' Logged after Execute returns, so a failed update leaves no audit entry.
            LogHelper.SaveToDB(LogHelper.Action.Edit, "Sửa bản ghi MA_VV=" & MA_VV.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return IntResult
    End Function

    ''' <summary>
    ''' Deletes by key, with the same choice as Load: a positive argument wins, otherwise the
    ''' current ID_VV is used. The object's properties are not cleared afterwards. Returns
    ''' Db.Execute's value, or 0 on error.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_DA As Int32 = 0) As Int32
        Dim IntResult As Int32 = 0
        Const sFx As String = "DELETE FROM [bit1VuViec] WHERE (ID_VV = @ID_VV)"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_VV", IIf(_ID_DA > 0, _ID_DA, ID_VV), False)
            IntResult = Db.Execute(sFx, arrParam, False)

            ' The log text is built from this object's MA_VV.
            LogHelper.SaveToDB(LogHelper.Action.Delete, "Xóa bản ghi MA_VV=" & MA_VV.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return IntResult
    End Function

    ''' <summary>
    ''' Tells whether another row already uses a given MA_VV. Rows with key ExID_DA are excluded, so
    ''' an edited record can pass its own key and not collide with itself, while a new record passes
    ''' 0. For example, with rows (3, "A") and (5, "A"), ExistExID(3, "A") counts row 5 and returns
    ''' True.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_DA As Int32 = 0, Optional ByVal MA_VV As String = "") As Boolean
        Const sFx As String = "SELECT Count(*) FROM [bit1VuViec] WHERE (ID_VV <> @ID_VV AND MA_VV = @MA_VV)"
        Try
            Dim arrParam(1) As DbParameter
            arrParam(0) = New DbParameter("@ID_VV", ExID_DA, False)
            ' The MA_VV parameter shadows the property, hence Me.MA_VV for the fallback. An empty
            ' argument means the current object's code is checked.
            arrParam(1) = New DbParameter("@MA_VV", IIf(MA_VV <> "", MA_VV, Me.MA_VV), False)

            ' Db.ExecuteScalar returns the COUNT(*) result, which is converted with CInt before
            ' the comparison.
            If CInt(Db.ExecuteScalar(sFx, arrParam, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        ' Reached both when the count is zero and when an exception was caught, so a failed query
        ' reads as "no duplicate".
        Return False
    End Function

    ''' <summary>
    ''' Fills every property from a DataRow, replacing DBNull with the constructor defaults.
    ''' Assignments rely on implicit conversion from Object. A missing column or a value that does
    ''' not convert raises an exception that is caught after the earlier fields were already
    ''' assigned, which can leave the object partly filled.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1VuViec As DataRow)
        Try
            If Not IsDBNull(drbit1VuViec("ID_VV")) Then
                ID_VV = drbit1VuViec("ID_VV")
            Else
                ID_VV = 0
            End If
            If Not IsDBNull(drbit1VuViec("MA_VV")) Then
                MA_VV = drbit1VuViec("MA_VV")
            Else
                MA_VV = ""
            End If
            If Not IsDBNull(drbit1VuViec("TEN_VV")) Then
                TEN_VV = drbit1VuViec("TEN_VV")
            Else
                TEN_VV = ""
            End If
            If Not IsDBNull(drbit1VuViec("BAC_VV")) Then
                ' Conversion to Byte throws OverflowException for values outside 0–255; the Catch
                ' block then stops the import at this field.
                BAC_VV = drbit1VuViec("BAC_VV")
            Else
                BAC_VV = 0
            End If
            If Not IsDBNull(drbit1VuViec("ID_VV_ME")) Then
                ID_VV_ME = drbit1VuViec("ID_VV_ME")
            Else
                ID_VV_ME = 0
            End If
            If Not IsDBNull(drbit1VuViec("CHI_TIET")) Then
                CHI_TIET = drbit1VuViec("CHI_TIET")
            Else
                CHI_TIET = False
            End If
            If Not IsDBNull(drbit1VuViec("MA_TK_MD")) Then
                MA_TK_MD = drbit1VuViec("MA_TK_MD")
            Else
                MA_TK_MD = ""
            End If
            If Not IsDBNull(drbit1VuViec("ID_DVCS")) Then
                ID_DVCS = drbit1VuViec("ID_DVCS")
            Else
                ID_DVCS = 0
            End If
            If Not IsDBNull(drbit1VuViec("USER_ID")) Then
                USER_ID = drbit1VuViec("USER_ID")
            Else
                USER_ID = 0
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Same field-by-field import as ImportFromDR, but it reads grid row _row by column name. The
    ''' grid must have columns with these exact names, or the lookup fails and the remaining fields
    ''' keep their old values.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Int32, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid.Item(_row, "ID_VV")) Then
                ID_VV = C1Grid.Item(_row, "ID_VV")
            Else
                ID_VV = 0
            End If
            If Not IsDBNull(C1Grid.Item(_row, "MA_VV")) Then
                MA_VV = C1Grid.Item(_row, "MA_VV")
            Else
                MA_VV = ""
            End If
            If Not IsDBNull(C1Grid.Item(_row, "TEN_VV")) Then
                TEN_VV = C1Grid.Item(_row, "TEN_VV")
            Else
                TEN_VV = ""
            End If
            If Not IsDBNull(C1Grid.Item(_row, "BAC_VV")) Then
                BAC_VV = C1Grid.Item(_row, "BAC_VV")
            Else
                BAC_VV = 0
            End If
            If Not IsDBNull(C1Grid.Item(_row, "ID_VV_ME")) Then
                ID_VV_ME = C1Grid.Item(_row, "ID_VV_ME")
            Else
                ID_VV_ME = 0
            End If
            If Not IsDBNull(C1Grid.Item(_row, "CHI_TIET")) Then
                CHI_TIET = C1Grid.Item(_row, "CHI_TIET")
            Else
                CHI_TIET = False
            End If
            If Not IsDBNull(C1Grid.Item(_row, "MA_TK_MD")) Then
                MA_TK_MD = C1Grid.Item(_row, "MA_TK_MD")
            Else
                MA_TK_MD = ""
            End If
            If Not IsDBNull(C1Grid.Item(_row, "ID_DVCS")) Then
                ID_DVCS = C1Grid.Item(_row, "ID_DVCS")
            Else
                ID_DVCS = 0
            End If
            If Not IsDBNull(C1Grid.Item(_row, "USER_ID")) Then
                USER_ID = C1Grid.Item(_row, "USER_ID")
            Else
                USER_ID = 0
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Writes all nine properties into the row's columns. The row must already belong to a table
    ''' with these column names.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_VV") = ID_VV
            dr("MA_VV") = MA_VV
            dr("TEN_VV") = TEN_VV
            dr("BAC_VV") = BAC_VV
            dr("ID_VV_ME") = ID_VV_ME
            dr("CHI_TIET") = CHI_TIET
            dr("MA_TK_MD") = MA_TK_MD
            dr("ID_DVCS") = ID_DVCS
            dr("USER_ID") = USER_ID
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of ExportToDR for a grid row. Values are written in column order, so an error
    ''' part-way leaves earlier cells updated.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Int32, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            C1Grid.Item(_row, "ID_VV") = ID_VV
            C1Grid.Item(_row, "MA_VV") = MA_VV
            C1Grid.Item(_row, "TEN_VV") = TEN_VV
            C1Grid.Item(_row, "BAC_VV") = BAC_VV
            C1Grid.Item(_row, "ID_VV_ME") = ID_VV_ME
            C1Grid.Item(_row, "CHI_TIET") = CHI_TIET
            C1Grid.Item(_row, "MA_TK_MD") = MA_TK_MD
            C1Grid.Item(_row, "ID_DVCS") = ID_DVCS
            C1Grid.Item(_row, "USER_ID") = USER_ID
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the nine values in constructor order: index 0 is ID_VV and index 8 is USER_ID.
    ''' Returns Nothing only if adding to the list throws.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim arr As New ArrayList
            arr.Add(ID_VV)
            arr.Add(MA_VV)
            arr.Add(TEN_VV)
            arr.Add(BAC_VV)
            arr.Add(ID_VV_ME)
            arr.Add(CHI_TIET)
            arr.Add(MA_TK_MD)
            arr.Add(ID_DVCS)
            arr.Add(USER_ID)
            Return arr
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Clears every property to the same defaults as the parameterless constructor; Load calls this
    ''' when no row matches.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_VV = 0
            MA_VV = ""
            TEN_VV = ""
            BAC_VV = 0
            ID_VV_ME = 0
            CHI_TIET = False
            MA_TK_MD = ""
            ID_DVCS = 0
            USER_ID = 0
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

#End Region

#Region "[Table Info]"

    ''' <summary>
    ''' Passed to Db.CompareChanged for cache checks and used by LocalizedData to form the
    ''' localization table name, bit1VuViec_Localized by default.
    ''' </summary>
    Private m_TableName As String = "bit1VuViec"
    Private m_DataSource As DataTable = Nothing

    ' Tên bảng
    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property

    'Nguồn dữ liệu load
    Public Property DataSource() As DataTable
        Get
            ' Every read reloads through LoadTable, so a table assigned through the setter is
            ' replaced on the next Get.
            m_DataSource = LoadTable()
            Return m_DataSource
        End Get
        Set(ByVal value As DataTable)
            m_DataSource = value
        End Set
    End Property

    Dim m_LocalizedName As String
    ''' Attribute column name 
    Public Property LocalizedName() As String
        Get
            ' Defaults lazily to TEN_VV_Localized; setting an empty string brings the default back
            ' on the next read.
            If String.IsNullOrEmpty(m_LocalizedName) Then
                m_LocalizedName = String.Format("{0}_Localized", "TEN_VV")
            End If
            Return m_LocalizedName
        End Get
        Set(ByVal value As String)
            m_LocalizedName = value
        End Set
    End Property

    ' Hàm nạp dữ liệu cho bảng
    Public Function LoadTable() As DataTable

        ' This exact text, including its spacing, determines the cache key.
        Const sSQL As String = "SELECT *  FROM [bit1VuViec] ORDER BY MA_VV "
        Dim dt As DataTable = Nothing
        Try
            ' The cache key is the hash code of the SQL string converted to text, so
            ' SelectListSource, whose SQL differs only in whitespace, gets its own cache entry.
            Dim key As String = CStr(sSQL.GetHashCode())
            dt = DefaultCache.GetCache(key)
            ' OrElse binds looser than And, so this reads as: no cached table, or a cached table
            ' for which CompareChanged reports a value below zero. Because And does not
            ' short-circuit, CompareChanged is called whenever a cached table exists.
            If dt Is Nothing OrElse (Not dt Is Nothing) And Db.CompareChanged(key, TableName) < 0 Then
                dt = Db.LoadTable(sSQL, False)
                ' The localized column is added only outside the default language mode and only
                ' once; a table that already has the column is not localized again.
                If App.LanguageMode <> LanguageMode.NgonNguMacDinh AndAlso Not dt.Columns.IndexOf(LocalizedName) >= 0 Then
                    Dim column = New DataColumn(LocalizedName, GetType(System.String))
                    dt.Columns.Add(column)
                    '- Localize data
                    LocalizedData(dt, "ID_VV", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                End If
                ' The freshly loaded table is stored and the change is committed, so the next call
                ' can take the cached copy until CompareChanged signals a newer change.
                DefaultCache.SetCache(key, dt)
                DefaultCache.CommitChanged(key)
            End If
            ' The cached DataTable instance is shared by every caller, so a RowFilter left on its
            ' DefaultView by one caller is cleared here before the table is handed out again.
            If dt IsNot Nothing Then dt.DefaultView.RowFilter = ""
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        ' Returns Nothing if the cache lookup or first load threw before dt was assigned;
        ' otherwise it returns the cached or reloaded table.
        Return dt
    End Function

    ' Hàm nạp dữ liệu cho bảng và select (tối ưu)
    Public Function SelectListSource() As DataTable
        Dim dtResult As DataTable = Nothing
        ' Xây dựng câu lệnh SQL
        Try
            Dim SQL As String = ""
            SQL = "SELECT *  FROM [bit1VuViec]  " & _
                    "  ORDER BY MA_VV"

            ' Same caching and localization path as LoadTable, under a separate key derived from
            ' this SQL text.
            Dim key As String = CStr(SQL.GetHashCode())
            dtResult = DefaultCache.GetCache(key)
            If dtResult Is Nothing OrElse (Not dtResult Is Nothing) And Db.CompareChanged(key, TableName) < 0 Then
                ' Thực hiện nạp dữ liệu cho bảng
                dtResult = Db.LoadTable(SQL, False)

                If App.LanguageMode <> LanguageMode.NgonNguMacDinh AndAlso Not dtResult.Columns.IndexOf(LocalizedName) >= 0 Then
                    Dim column = New DataColumn(LocalizedName, GetType(System.String))
                    dtResult.Columns.Add(column)
                    '- Localize data
                    LocalizedData(dtResult, "ID_VV", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                End If
                DefaultCache.SetCache(key, dtResult)
                DefaultCache.CommitChanged(key)
            End If
            If dtResult IsNot Nothing Then dtResult.DefaultView.RowFilter = ""
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            ' Unlike LoadTable, the message is shown without the App.Message_Error prefix.
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return dtResult
    End Function

    ''' <summary>
    ''' Copies eight properties into the row by column name; the ID_DVCS column is not written, so
    ''' it keeps whatever value the row already holds.
    ''' </summary>
    Public Sub ConvertOBJtoDR(ByRef drDA As DataRow)
        Try
            drDA("BAC_VV") = BAC_VV
            drDA("CHI_TIET") = CHI_TIET
            drDA("ID_VV") = ID_VV
            drDA("ID_VV_ME") = ID_VV_ME
            drDA("MA_TK_MD") = MA_TK_MD
            drDA("MA_VV") = MA_VV
            drDA("TEN_VV") = TEN_VV
            drDA("USER_ID") = USER_ID

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
#End Region

#Region " Localized "
    ''' <summary>
    ''' The guard tests App.LanguageMode, while the languageMode argument is only passed on to
    ''' Db.MappingDataTable. It adds nothing to sourceTable in the default language mode.
    ''' </summary>
    Public Sub LocalizedData(ByVal sourceTable As DataTable, ByVal sourceColumn As String, ByVal transformMappings As String, ByVal languageMode As Integer)
        If App.LanguageMode <> CoreLib.LanguageMode.NgonNguMacDinh Then
            Dim lstMapTable As New List(Of MappingInfo) From { _
                Db.CreateLocalizationConfig(String.Format("{0}_Localized", TableName), "Id", sourceColumn, transformMappings)}
            ' sourceTable is passed by reference to a DataTable object, so values mapped into it
            ' appear in the caller's table, including the copy just placed in the cache.
            Db.MappingDataTable(sourceTable, lstMapTable, languageMode, False)
        End If
    End Sub
#End Region

End Class
