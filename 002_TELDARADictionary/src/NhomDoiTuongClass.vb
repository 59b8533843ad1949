' Maps one row of table bit1NhomDoiTuong to an object with one field per column, and loads,
' checks, inserts, updates and deletes that row by its integer key ID_NHOM_DT. Load, Exist and
' Delete take an optional key and fall back to the object's own ID_NHOM_DT when it is 0.
' ImportFromDR and ExportToDR copy values between the fields and a DataRow, touching only columns
' that row's table has. LoadTable returns the whole table from a cache and reloads it when
' Db.CompareChanged reports a change for TableName, adding a localized name column outside the
' Origin language mode. The database methods other than LocalizedData catch every exception, log
' it, show an alert and return 0, False or Nothing.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Public Class NhomDoiTuongClass
    ''' <summary>
    ''' Row key; 0 means the object is not tied to a saved row. Insert sets it from the new
    ''' identity, Update uses it in its WHERE clause, and Load, Exist and Delete use it when called
    ''' without an argument.
    ''' </summary>
    Private m_ID_NHOM_DT As Integer
    Private m_ID_NHOM_ME As Integer
    Private m_ID_LOAI_DT As Integer
    Private m_MA_NHOM_DT As String
    Private m_TEN_NHOM_DT As String
    Private m_DIEN_GIAI As String
    Private m_CHI_TIET As Boolean
    Private m_ID_NGUOI_QLY As Integer
    Private m_HAN_MUC_CN As Decimal
    Private m_SO_NGAY_NO As Integer

    Public Property ID_NHOM_DT() As Integer
        Get
            Return m_ID_NHOM_DT
        End Get
        Set(ByVal value As Integer)
            m_ID_NHOM_DT = value
        End Set
    End Property

    Public Property ID_NHOM_ME() As Integer
        Get
            Return m_ID_NHOM_ME
        End Get
        Set(ByVal value As Integer)
            m_ID_NHOM_ME = value
        End Set
    End Property

    Public Property ID_LOAI_DT() As Integer
        Get
            Return m_ID_LOAI_DT
        End Get
        Set(ByVal value As Integer)
            m_ID_LOAI_DT = value
        End Set
    End Property

    Public Property MA_NHOM_DT() As String
        Get
            Return m_MA_NHOM_DT
        End Get
        Set(ByVal value As String)
            m_MA_NHOM_DT = value
        End Set
    End Property

    Public Property TEN_NHOM_DT() As String
        Get
            Return m_TEN_NHOM_DT
        End Get
        Set(ByVal value As String)
            m_TEN_NHOM_DT = value
        End Set
    End Property

    Public Property DIEN_GIAI() As String
        Get
            Return m_DIEN_GIAI
        End Get
        Set(ByVal value As String)
            m_DIEN_GIAI = value
        End Set
    End Property

    Public Property CHI_TIET() As Boolean
        Get
            Return m_CHI_TIET
        End Get
        Set(ByVal value As Boolean)
            m_CHI_TIET = value
        End Set
    End Property

    Public Property ID_NGUOI_QLY() As Integer
        Get
            Return m_ID_NGUOI_QLY
        End Get
        Set(ByVal value As Integer)
            m_ID_NGUOI_QLY = value
        End Set
    End Property

    Public Property HAN_MUC_CN() As Decimal
        Get
            Return m_HAN_MUC_CN
        End Get
        Set(ByVal value As Decimal)
            m_HAN_MUC_CN = value
        End Set
    End Property

    Public Property SO_NGAY_NO() As Integer
        Get
            Return m_SO_NGAY_NO
        End Get
        Set(ByVal value As Integer)
            m_SO_NGAY_NO = value
        End Set
    End Property

    Public Sub New()
        m_ID_NHOM_DT = 0
        m_ID_NHOM_ME = 0
        m_ID_LOAI_DT = 0
        m_MA_NHOM_DT = String.Empty
        m_TEN_NHOM_DT = String.Empty
        m_DIEN_GIAI = String.Empty
        m_CHI_TIET = False
        m_ID_NGUOI_QLY = 0
        m_HAN_MUC_CN = 0
        m_SO_NGAY_NO = 0
        ' TableName must be set here, because LoadTable passes it to Db.CompareChanged and
        ' LocalizedData builds its configuration name from it.
        m_TableName = "bit1NhomDoiTuong"
    End Sub

    ''' <summary>
    ''' Load(5) reads row 5, while Load() on an object whose ID_NHOM_DT is 7 reads row 7.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_NHOM_DT As Integer = 0)
        Try
            Dim _listPara As New List(Of DbParameter)
            _listPara.Add(New DbParameter("@ID_NHOM_DT", IIf(_ID_NHOM_DT <> 0, _ID_NHOM_DT, m_ID_NHOM_DT)))
            Dim dt As DataTable = Db.LoadTable("SELECT	*  FROM dbo.bit1NhomDoiTuong WHERE ID_NHOM_DT = @ID_NHOM_DT", _listPara)
            ' Only the first returned row is imported.
            If dt.Rows.Count > 0 Then
                Call ImportFromDR(dt.Rows(0))
            Else
                ' When no row matches, ResetValue also sets ID_NHOM_DT to 0, so a later Update on
                ' this object targets key 0.
                Call ResetValue()
            End If
        Catch objE As Exception
            ' On failure the fields keep whatever values they had before the call.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, objE)
            Fx.Alert(App.Message_Error & objE.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the query yields a 1 bit; a database error also returns False, so
    ''' callers cannot tell a failure from a missing row.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_NHOM_DT As Integer = 0) As Boolean
        Try
            Dim _listPara As New List(Of DbParameter)
            _listPara.Add(New DbParameter("@ID_NHOM_DT", IIf(_ID_NHOM_DT <> 0, _ID_NHOM_DT, m_ID_NHOM_DT)))
            Return DataHelper.Parse(Of Boolean)(Db.ExecuteScalar("IF EXISTS ( SELECT	*  FROM dbo.bit1NhomDoiTuong  WHERE ID_NHOM_DT = @ID_NHOM_DT )     SELECT	CAST(1 As BIT); ELSE     SELECT	CAST(0 As BIT);", _listPara))
        Catch objE As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, objE)
            Fx.Alert(App.Message_Error & objE.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' ID_NHOM_DT is not sent; the database assigns it, and the new value is stored on the object
    ''' and returned.
    ''' </summary>
    Public Function Insert() As Integer
        Try
            Dim _listPara As New List(Of DbParameter)
            _listPara.Add(New DbParameter("@ID_NHOM_ME", Me.ID_NHOM_ME))
            _listPara.Add(New DbParameter("@ID_LOAI_DT", Me.ID_LOAI_DT))
            _listPara.Add(New DbParameter("@MA_NHOM_DT", Me.MA_NHOM_DT))
            _listPara.Add(New DbParameter("@TEN_NHOM_DT", Me.TEN_NHOM_DT))
            _listPara.Add(New DbParameter("@DIEN_GIAI", Me.DIEN_GIAI))
            _listPara.Add(New DbParameter("@CHI_TIET", Me.CHI_TIET))
            _listPara.Add(New DbParameter("@ID_NGUOI_QLY", Me.ID_NGUOI_QLY))
            _listPara.Add(New DbParameter("@HAN_MUC_CN", Me.HAN_MUC_CN))
            _listPara.Add(New DbParameter("@SO_NGAY_NO", Me.SO_NGAY_NO))

            Dim SQLString As String = "INSERT INTO dbo.bit1NhomDoiTuong(ID_NHOM_ME, ID_LOAI_DT, MA_NHOM_DT, TEN_NHOM_DT, DIEN_GIAI, CHI_TIET, ID_NGUOI_QLY, HAN_MUC_CN, SO_NGAY_NO) VALUES (@ID_NHOM_ME, @ID_LOAI_DT, @MA_NHOM_DT, @TEN_NHOM_DT, @DIEN_GIAI, @CHI_TIET, @ID_NGUOI_QLY, @HAN_MUC_CN, @SO_NGAY_NO)"

            ' Appending SCOPE_IDENTITY to the same batch returns the identity created by this
            ' INSERT in one round trip, and Parse turns that scalar into an Integer.
            SQLString += ";SELECT SCOPE_IDENTITY()"
            ID_NHOM_DT = DataHelper.Parse(Of Integer)(Db.ExecuteScalar(SQLString, _listPara))

            ' Log code 21 is written only after the new key is known, so the message carries the
            ' real ID.
            LogHelper.SaveToDB(21, "Thêm mới bản ghi ID_NHOM_DT=" & ID_NHOM_DT.ToString)

            Return ID_NHOM_DT

        Catch objE As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, objE)
            Fx.Alert(App.Message_Error & objE.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' Returns 0 on failure; if the exception happened before the assignment, ID_NHOM_DT keeps
        ' its previous value.
        Return 0
    End Function

    ''' <summary>
    ''' Overwrites all nine data columns of the row whose key is ID_NHOM_DT. Returns that key when
    ''' the execute result is nonzero and 0 otherwise, so 0 covers both no matching row and an
    ''' error.
    ''' </summary>
    Public Function Update() As Integer
        Try
            Dim _listPara As New List(Of DbParameter)
            _listPara.Add(New DbParameter("@ID_NHOM_DT", Me.ID_NHOM_DT))
            _listPara.Add(New DbParameter("@ID_NHOM_ME", Me.ID_NHOM_ME))
            _listPara.Add(New DbParameter("@ID_LOAI_DT", Me.ID_LOAI_DT))
            _listPara.Add(New DbParameter("@MA_NHOM_DT", Me.MA_NHOM_DT))
            _listPara.Add(New DbParameter("@TEN_NHOM_DT", Me.TEN_NHOM_DT))
            _listPara.Add(New DbParameter("@DIEN_GIAI", Me.DIEN_GIAI))
            _listPara.Add(New DbParameter("@CHI_TIET", Me.CHI_TIET))
            _listPara.Add(New DbParameter("@ID_NGUOI_QLY", Me.ID_NGUOI_QLY))
            _listPara.Add(New DbParameter("@HAN_MUC_CN", Me.HAN_MUC_CN))
            _listPara.Add(New DbParameter("@SO_NGAY_NO", Me.SO_NGAY_NO))

            Dim intResult As Integer = DataHelper.Parse(Of Integer)(Db.Execute("UPDATE dbo.bit1NhomDoiTuong SET ID_NHOM_ME = @ID_NHOM_ME, ID_LOAI_DT = @ID_LOAI_DT, MA_NHOM_DT = @MA_NHOM_DT, TEN_NHOM_DT = @TEN_NHOM_DT, DIEN_GIAI = @DIEN_GIAI, CHI_TIET = @CHI_TIET, ID_NGUOI_QLY = @ID_NGUOI_QLY, HAN_MUC_CN = @HAN_MUC_CN, SO_NGAY_NO = @SO_NGAY_NO WHERE ID_NHOM_DT = @ID_NHOM_DT", _listPara))
            ' The log entry is saved before the result is checked, so it is written even when no
            ' row matched.
            LogHelper.SaveToDB(31, "Sửa bản ghi ID_NHOM_DT=" & ID_NHOM_DT.ToString)
            If intResult <> 0 Then
                Return ID_NHOM_DT
            End If
        Catch objE As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, objE)
            Fx.Alert(App.Message_Error & objE.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Returns True whenever no exception is raised, including when no row had the key. The
    ''' object's fields are left as they were.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_NHOM_DT As Integer = 0) As Boolean
        Try
            Dim _listPara As New List(Of DbParameter)
            _listPara.Add(New DbParameter("@ID_NHOM_DT", IIf(_ID_NHOM_DT <> 0, _ID_NHOM_DT, m_ID_NHOM_DT)))
            Db.Execute("DELETE dbo.bit1NhomDoiTuong WHERE ID_NHOM_DT = @ID_NHOM_DT", _listPara)
            ' Repeats the key choice from the parameter so the log names the key that was actually
            ' deleted.
            LogHelper.SaveToDB(40, "Xóa bản ghi ID_NHOM_DT=" & IIf(_ID_NHOM_DT <> 0, _ID_NHOM_DT, m_ID_NHOM_DT).ToString)
            Return True
        Catch objE As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, objE)
            Fx.Alert(App.Message_Error & objE.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' For each property, a column missing from the row's table yields the same default ResetValue
    ''' uses. A row from a narrower query, for example one with only ID_NHOM_DT and TEN_NHOM_DT,
    ''' still imports and leaves the other properties at 0, empty or False.
    ''' </summary>
    Public Sub ImportFromDR(ByVal _RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_DT") < 0 Then
            ID_NHOM_DT = 0
        Else
            ID_NHOM_DT = DataHelper.Parse(Of Integer)(_RowInfo("ID_NHOM_DT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_ME") < 0 Then
            ID_NHOM_ME = 0
        Else
            ID_NHOM_ME = DataHelper.Parse(Of Integer)(_RowInfo("ID_NHOM_ME"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_LOAI_DT") < 0 Then
            ID_LOAI_DT = 0
        Else
            ID_LOAI_DT = DataHelper.Parse(Of Integer)(_RowInfo("ID_LOAI_DT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_NHOM_DT") < 0 Then
            MA_NHOM_DT = String.Empty
        Else
            MA_NHOM_DT = DataHelper.Parse(Of String)(_RowInfo("MA_NHOM_DT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("TEN_NHOM_DT") < 0 Then
            TEN_NHOM_DT = String.Empty
        Else
            TEN_NHOM_DT = DataHelper.Parse(Of String)(_RowInfo("TEN_NHOM_DT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("DIEN_GIAI") < 0 Then
            DIEN_GIAI = String.Empty
        Else
            DIEN_GIAI = DataHelper.Parse(Of String)(_RowInfo("DIEN_GIAI"))
        End If
        If _RowInfo.Table.Columns.IndexOf("CHI_TIET") < 0 Then
            CHI_TIET = False
        Else
            CHI_TIET = DataHelper.Parse(Of Boolean)(_RowInfo("CHI_TIET"))
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_NGUOI_QLY") < 0 Then
            ID_NGUOI_QLY = 0
        Else
            ID_NGUOI_QLY = DataHelper.Parse(Of Integer)(_RowInfo("ID_NGUOI_QLY"))
        End If
        If _RowInfo.Table.Columns.IndexOf("HAN_MUC_CN") < 0 Then
            HAN_MUC_CN = 0
        Else
            HAN_MUC_CN = DataHelper.Parse(Of Decimal)(_RowInfo("HAN_MUC_CN"))
        End If
        If _RowInfo.Table.Columns.IndexOf("SO_NGAY_NO") < 0 Then
            SO_NGAY_NO = 0
        Else
            SO_NGAY_NO = DataHelper.Parse(Of Integer)(_RowInfo("SO_NGAY_NO"))
        End If

    End Sub

    ''' <summary>
    ''' Writes only the columns that exist in the target row's table and leaves every other column
    ''' in that row untouched.
    ''' </summary>
    Public Sub ExportToDR(ByRef _RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_DT") >= 0 Then
            _RowInfo("ID_NHOM_DT") = Me.ID_NHOM_DT
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_ME") >= 0 Then
            _RowInfo("ID_NHOM_ME") = Me.ID_NHOM_ME
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_LOAI_DT") >= 0 Then
            _RowInfo("ID_LOAI_DT") = Me.ID_LOAI_DT
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_NHOM_DT") >= 0 Then
            _RowInfo("MA_NHOM_DT") = Me.MA_NHOM_DT
        End If
        If _RowInfo.Table.Columns.IndexOf("TEN_NHOM_DT") >= 0 Then
            _RowInfo("TEN_NHOM_DT") = Me.TEN_NHOM_DT
        End If
        If _RowInfo.Table.Columns.IndexOf("DIEN_GIAI") >= 0 Then
            _RowInfo("DIEN_GIAI") = Me.DIEN_GIAI
        End If
        If _RowInfo.Table.Columns.IndexOf("CHI_TIET") >= 0 Then
            _RowInfo("CHI_TIET") = Me.CHI_TIET
        End If
        If _RowInfo.Table.Columns.IndexOf("ID_NGUOI_QLY") >= 0 Then
            _RowInfo("ID_NGUOI_QLY") = Me.ID_NGUOI_QLY
        End If
        If _RowInfo.Table.Columns.IndexOf("HAN_MUC_CN") >= 0 Then
            _RowInfo("HAN_MUC_CN") = Me.HAN_MUC_CN
        End If
        If _RowInfo.Table.Columns.IndexOf("SO_NGAY_NO") >= 0 Then
            _RowInfo("SO_NGAY_NO") = Me.SO_NGAY_NO
        End If
    End Sub

    ''' <summary>
    ''' Uses the same defaults as the constructor but leaves TableName and LocalizedName unchanged.
    ''' </summary>
    Public Sub ResetValue()
        ID_NHOM_DT = 0
        ID_NHOM_ME = 0
        ID_LOAI_DT = 0
        MA_NHOM_DT = String.Empty
        TEN_NHOM_DT = String.Empty
        DIEN_GIAI = String.Empty
        CHI_TIET = False
        ID_NGUOI_QLY = 0
        HAN_MUC_CN = 0
        SO_NGAY_NO = 0
    End Sub

#Region "Cacheable interfaces 2005"
    ''' <summary>
    ''' Cache-check and localization name used by LoadTable and LocalizedData, set to
    ''' bit1NhomDoiTuong by the constructor.
    ''' </summary>
    Private m_TableName As String
    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal Value As String)
            m_TableName = Value
        End Set
    End Property

    Private m_LocalizedName As String
    Public Property LocalizedName() As String
        Get
            ' When unset or set to empty, the property reads as TEN_NHOM_DT_Localized, which
            ' becomes the name of the extra column LoadTable adds.
            If String.IsNullOrEmpty(m_LocalizedName) Then
                m_LocalizedName = String.Format("{0}_Localized", "TEN_NHOM_DT")
            End If
            Return m_LocalizedName
        End Get
        Set(ByVal Value As String)
            m_LocalizedName = Value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Reads every row sorted by MA_NHOM_DT. The cache key is the SQL text's hash code converted to
    ''' a string, so every call with this fixed query uses the same entry within a process.
    ''' </summary>
    Function LoadTable() As DataTable
        Dim SQLString As String = "SELECT *  FROM [bit1NhomDoiTuong] ORDER BY MA_NHOM_DT"
        Dim dt As DataTable = Nothing
        Try
            Dim cacheKey As String = SQLString.GetHashCode()
            dt = CType(DefaultCache.GetCache(cacheKey), DataTable)
            ' Reloads when nothing is cached or when Db.CompareChanged returns a negative value
            ' for this key and TableName; otherwise the cached table is returned without a query.
            If dt Is Nothing OrElse (dt IsNot Nothing And Db.CompareChanged(cacheKey, Me.TableName) < 0) Then
                dt = Db.LoadTable(SQLString)

                ' The localized column is added only outside Origin mode and only if the loaded
                ' table lacks it. LocalizedData then fills it, matching rows on ID_NHOM_DT with
                ' the mapping text Name:TEN_NHOM_DT_Localized.
                If App.LanguageMode <> LanguageModes.Origin AndAlso Not dt.Columns.IndexOf(LocalizedName) >= 0 Then
                    Dim newColumn As New DataColumn(LocalizedName, GetType(String))
                    dt.Columns.Add(newColumn)
                    LocalizedData(dt, "ID_NHOM_DT", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                End If

                DefaultCache.SetCache(cacheKey, dt)
                ' CommitChanged comes after SetCache, so it runs only once the fresh table has
                ' been stored.
                DefaultCache.CommitChanged(cacheKey)
            End If
            If dt IsNot Nothing Then
                ' Clears any row filter on the returned table's default view, so a filter set by
                ' an earlier caller on the cached table does not carry over.
                dt.DefaultView.RowFilter = ""
            End If
        Catch objE As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, objE)
            ' After an error, the method returns whatever dt held at that point, which is Nothing
            ' or the cached table.
            Fx.ThongBao(App.Message_Error & objE.Message)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Counts rows whose key differs from the argument. If the table holds only row 3, ExistExID(3)
    ''' is False and ExistExID(0) is True. With the default 0, any row at all makes it True.
    ''' </summary>
    Function ExistExID(Optional ByVal ExID_NHOM_DT As Integer = 0) As Boolean
        Dim SQLString As String = "SELECT Count(*) FROM [bit1NhomDoiTuong] WHERE (ID_NHOM_DT <> @ID_NHOM_DT)"

        Try
            Dim count As Integer
            Dim cmdPara(0) As DbParameter
            cmdPara(0) = New DbParameter("@ID_NHOM_DT", ExID_NHOM_DT)
            ' A conversion failure here is caught below, and the method returns False.
            count = CType(Db.ExecuteScalar(SQLString, cmdPara), Integer)
            If count > 0 Then
                Return True
            End If
        Catch objE As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, objE)
            Fx.Alert(App.Message_Error & objE.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Checks whether any bit1DoiTuong row carries this ID_NHOM_DT. Unlike Exist it has no fallback
    ''' to the object's key, so calling it without an argument checks key 0.
    ''' </summary>
    Function ExistDT(Optional ByVal _ID_NHOM_DT As Integer = 0) As Boolean
        Dim SQLString As String = "IF EXISTS(SELECT * FROM [bit1DoiTuong] WHERE (ID_NHOM_DT = @ID_NHOM_DT)) SELECT CAST(1 AS INT) ELSE SELECT CAST(0 AS INT)"

        Try
            Dim count As Integer
            Dim cmdPara(0) As DbParameter
            cmdPara(0) = New DbParameter("@ID_NHOM_DT", _ID_NHOM_DT)
            count = CType(Db.ExecuteScalar(SQLString, cmdPara), Integer)
            If count > 0 Then
                Return True
            End If
        Catch objE As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, objE)
            Fx.Alert(App.Message_Error & objE.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads bit1LoaiDoiTuong sorted by MA_LOAI_DT straight from the database on every call, with
    ''' no caching or localization, unlike LoadTable.
    ''' </summary>
    Function LoadTableLoaiDoiTuong() As DataTable
        Dim SQLString As String = "SELECT * FROM [bit1LoaiDoiTuong] ORDER BY MA_LOAI_DT"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(SQLString)
        Catch objE As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, objE)
            Fx.Alert(App.Message_Error & objE.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Passes the current ID_NHOM_DT, HAN_MUC_CN and SO_NGAY_NO to the stored procedure and returns
    ''' its ExecuteSP result. It returns 0 when an error occurs and logs under code 31, the same
    ''' code Update uses.
    ''' </summary>
    Public Function UpdateHanMucCongNoTheoNhom() As Integer
        Dim intResult As Integer = 0
        Dim sqlStr As String = "spNhomDoiTuong___UpdateHanMucCongNoTheoNhom"
        Try

            Dim _listPara As New List(Of DbParameter)
            _listPara.Add(New DbParameter("@ID_NHOM_DT", Me.ID_NHOM_DT))
            _listPara.Add(New DbParameter("@HAN_MUC_CN", Me.HAN_MUC_CN))
            _listPara.Add(New DbParameter("@SO_NGAY_NO", Me.SO_NGAY_NO))

            intResult = Db.ExecuteSP(sqlStr, _listPara)
            LogHelper.SaveToDB(31, "Cập nhật hạn mức công nợ theo nhóm đối tượng ID_NHOM_DT=" & ID_NHOM_DT.ToString)

        Catch objE As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, objE)
            Fx.Alert(App.Message_Error & objE.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The error is shown twice, once with the App.Message_Error prefix and once as the
            ' bare message.
            Fx.Alert(objE.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return intResult
    End Function

    ''' <summary>
    ''' Does nothing in Origin mode, testing App.LanguageMode rather than the languageMode argument,
    ''' which is only handed on to MappingDataTable. The configuration is named from TableName, so
    ''' bit1NhomDoiTuong gives bit1NhomDoiTuong_Localized, keyed on Id and matched to sourceColumn.
    ''' </summary>
    Public Sub LocalizedData(ByVal sourceTable As DataTable, ByVal sourceColumn As String, ByVal transformMappings As String, ByVal languageMode As Integer)
        If App.LanguageMode <> LanguageModes.Origin Then
            Dim mapInfo = New List(Of MappingInfo) From {
                Db.CreateLocalizationConfig(String.Format("{0}_Localized", TableName), "Id", sourceColumn, transformMappings)
            }
            Db.MappingDataTable(sourceTable, mapInfo, languageMode)
        End If
    End Sub
End Class
