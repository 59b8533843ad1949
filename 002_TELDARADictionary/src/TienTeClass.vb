' Holds one row of dbo.bit1TienTe in five fields and moves it between the database, a DataRow and
' an empty state. Load, Exist, Update and Delete work on the ID in their argument or in ID_TT, so
' a caller can set ID_TT first and then call them with no argument; Insert writes the new identity
' back into ID_TT. The list queries share one cache pattern: the hash code of the SQL text is the
' DefaultCache key, the table is reloaded when that key is empty or Db.CompareChanged reports a
' negative result for TableName, and a localized name column may be added before caching. Database
' methods other than LoadTIEN_TE catch errors, log and show them, and fall back to 0, False or
' Nothing.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Public Class TienTeClass
    ''' <summary>
    ''' Key of the row; 0 means no row is loaded, and it is the value Load, Exist and Delete fall
    ''' back to when called without an ID.
    ''' </summary>
    Private m_ID_TT As Integer = 0
    ''' <summary>
    '''   Gets or sets ID_TT
    ''' </summary>
    ''' <returns></returns>
    Public Property ID_TT() As Integer
        Get
            Return m_ID_TT
        End Get
        Set(value As Integer)
            m_ID_TT = value
        End Set
    End Property

    Private m_MA_TT As String = String.Empty
    ''' <summary>
    '''   Gets or sets MA_TT
    ''' </summary>
    ''' <returns></returns>
    Public Property MA_TT() As String
        Get
            Return m_MA_TT
        End Get
        Set(value As String)
            m_MA_TT = value
        End Set
    End Property

    Private m_TEN_TT As String = String.Empty
    ''' <summary>
    '''   Gets or sets TEN_TT
    ''' </summary>
    ''' <returns></returns>
    Public Property TEN_TT() As String
        Get
            Return m_TEN_TT
        End Get
        Set(value As String)
            m_TEN_TT = value
        End Set
    End Property

    ''' <summary>
    ''' Flag column that LoadNoiTe and LoadTableNT select rows by, treating a NULL in the database
    ''' as 0.
    ''' </summary>
    Private m_NOI_TE As Boolean = False
    ''' <summary>
    '''   Gets or sets NOI_TE
    ''' </summary>
    ''' <returns></returns>
    Public Property NOI_TE() As Boolean
        Get
            Return m_NOI_TE
        End Get
        Set(value As Boolean)
            m_NOI_TE = value
        End Set
    End Property

    Private m_USER_ID As Integer = 0
    ''' <summary>
    '''   Gets or sets USER_ID
    ''' </summary>
    ''' <returns></returns>
    Public Property USER_ID() As Integer
        Get
            Return m_USER_ID
        End Get
        Set(value As Integer)
            m_USER_ID = value
        End Set
    End Property

    ''' <summary>
    '''   Khởi tạo
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    '''   Lấy dữ liệu theo ID
    ''' </summary>
    ''' <param name = "_ID_TT"></param>
    ''' <remarks></remarks>
    Public Sub Load(Optional _ID_TT As Integer = 0)
        ' A non-zero argument wins, otherwise the current ID_TT is used. With a match the first
        ' row is imported; with none every field is reset, so Load(7) on a missing row leaves
        ' ID_TT at 0. If Db.LoadTable throws, the fields are left as they were.
        Try
            Dim _listPars As New List(Of DbParameter)
            _listPars.Add(New DbParameter("@ID_TT", IIf(_ID_TT <> 0, _ID_TT, m_ID_TT)))
            Dim StrSQL As String = "SELECT	*" + _
                       "  FROM dbo.bit1TienTe" + _
                       " WHERE ID_TT = @ID_TT"
            Dim DT = Db.LoadTable(StrSQL, _listPars)
            If DT.Rows.Count > 0 Then
                ImportFromDR(DT.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5)
        End Try
    End Sub

    ''' <summary>
    '''   Kiểm tra tồn tại theo ID
    ''' </summary>
    ''' <param name = "_ID_TT"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Exist(Optional _ID_TT As Integer = 0) As Boolean
        ' IF EXISTS makes the query return a single BIT, 1 or 0, which DataHelper.Parse turns into
        ' a Boolean. A failed query is reported and counts as not existing, returning False.
        Try
            Dim _listPars As New List(Of DbParameter)
            _listPars.Add(New DbParameter("@ID_TT", IIf(_ID_TT <> 0, _ID_TT, m_ID_TT)))
            Dim StrSQL As String = "IF EXISTS ( SELECT	*" + _
                       "  FROM dbo.bit1TienTe " + _
                       " WHERE ID_TT = @ID_TT )" + _
                       "     SELECT	CAST(1 As BIT);" + _
                       " ELSE" + _
                       "     SELECT	CAST(0 As BIT);"
            Dim _result = Db.ExecuteScalar(StrSQL, _listPars)
            Return DataHelper.Parse(Of Boolean)(_result)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5)
        End Try
        Return False
    End Function

    ''' <summary>
    '''   Thêm mới
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Insert() As Integer
        ' ID_TT is not sent; the appended SELECT SCOPE_IDENTITY() returns the identity generated
        ' by this INSERT, which is parsed into ID_TT and returned. On an error ID_TT is left
        ' untouched and 0 is returned, so callers can test for 0.
        Try
            Dim _listPars As New List(Of DbParameter)
            _listPars.Add(New DbParameter("@MA_TT", Me.MA_TT))
            _listPars.Add(New DbParameter("@TEN_TT", Me.TEN_TT))
            _listPars.Add(New DbParameter("@NOI_TE", Me.NOI_TE))
            _listPars.Add(New DbParameter("@USER_ID", Me.USER_ID))
            Dim StrSQL As String = "INSERT INTO dbo.bit1TienTe(MA_TT, TEN_TT, NOI_TE, USER_ID)" + _
         " VALUES (@MA_TT, @TEN_TT, @NOI_TE, @USER_ID)"
            ' The semicolon joins both statements into one batch, so SCOPE_IDENTITY is read in the
            ' same scope as the insert.
            StrSQL &= ";SELECT SCOPE_IDENTITY()"
            ID_TT = DataHelper.Parse(Of Integer)(Db.ExecuteScalar(StrSQL, _listPars))
            LogHelper.SaveToDB(LogAction.Insert, "bit1TienTe.Insert(): Thêm mới bản ghi MA_TT=" & MA_TT)
            Return ID_TT
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5)
        End Try
        Return 0
    End Function

    ''' <summary>
    '''   Cập nhật
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Update() As Integer
        ' Writes all four data columns for the row whose ID is the current ID_TT. The value
        ' Db.Execute returns is parsed to an integer and used as a condition, so any non-zero
        ' result logs and returns ID_TT, while 0 returns 0 without logging; for example ID_TT = 12
        ' with a non-zero result returns 12.
        Try
            Dim _listPars As New List(Of DbParameter)
            _listPars.Add(New DbParameter("@ID_TT", Me.ID_TT))
            _listPars.Add(New DbParameter("@MA_TT", Me.MA_TT))
            _listPars.Add(New DbParameter("@TEN_TT", Me.TEN_TT))
            _listPars.Add(New DbParameter("@NOI_TE", Me.NOI_TE))
            _listPars.Add(New DbParameter("@USER_ID", Me.USER_ID))
            Dim StrSQL As String = "UPDATE dbo.bit1TienTe SET" + _
            " MA_TT = @MA_TT," + _
            " TEN_TT = @TEN_TT," + _
            " NOI_TE = @NOI_TE," + _
            " USER_ID = @USER_ID" + _
            " WHERE ID_TT = @ID_TT"
            If Db.Execute(StrSQL, _listPars).Parse(Of Integer) Then
                LogHelper.SaveToDB(LogAction.Update, "bit1TienTe.Update(): Sửa bản ghi MA_TT=" & MA_TT)
                Return ID_TT
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5)
        End Try
        Return 0
    End Function

    ''' <summary>
    '''   Xóa theo ID
    ''' </summary>
    ''' <param name = "_ID_TT"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Delete(Optional _ID_TT As Integer = 0) As Boolean
        ' Returns True whenever Db.Execute does not throw, including when no row had the given ID.
        ' The log entry names the MA_TT held by this instance, which is not read from the deleted
        ' row.
        Try
            Dim _listPars As New List(Of DbParameter)
            _listPars.Add(New DbParameter("@ID_TT", IIf(_ID_TT <> 0, _ID_TT, m_ID_TT)))
            Dim StrSQL As String = "DELETE dbo.bit1TienTe" + _
               " WHERE ID_TT = @ID_TT"
            Db.Execute(StrSQL, _listPars)
            LogHelper.SaveToDB(LogAction.Delete, "bit1TienTe.Delete(): Xóa bản ghi MA_TT=" & MA_TT)
            Return True
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5)
        End Try
        Return False
    End Function

    ''' <summary>
    '''   Import From DataRow to Class
    ''' </summary>
    ''' <param name = "_RowInfo"></param>
    ''' <remarks></remarks>
    Public Sub ImportFromDR(ByVal _RowInfo As DataRow)
        ' Each column is read only if the row's table has it, otherwise the field gets its
        ' default, so a row from a query with fewer columns still imports. DataHelper.Parse
        ' converts each cell to the field's type.
        If _RowInfo.Table.Columns.IndexOf("ID_TT") < 0 Then
            ID_TT = 0
        Else
            ID_TT = DataHelper.Parse(Of Integer)(_RowInfo("ID_TT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TT") < 0 Then
            MA_TT = String.Empty
        Else
            MA_TT = DataHelper.Parse(Of String)(_RowInfo("MA_TT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("TEN_TT") < 0 Then
            TEN_TT = String.Empty
        Else
            TEN_TT = DataHelper.Parse(Of String)(_RowInfo("TEN_TT"))
        End If
        If _RowInfo.Table.Columns.IndexOf("NOI_TE") < 0 Then
            NOI_TE = False
        Else
            NOI_TE = DataHelper.Parse(Of Boolean)(_RowInfo("NOI_TE"))
        End If
        If _RowInfo.Table.Columns.IndexOf("USER_ID") < 0 Then
            USER_ID = 0
        Else
            USER_ID = DataHelper.Parse(Of Integer)(_RowInfo("USER_ID"))
        End If
    End Sub

    ''' <summary>
    '''   Export From Class to DataRow
    ''' </summary>
    ''' <param name = "_RowInfo"></param>
    ''' <remarks></remarks>
    Public Sub ExportToDR(ByRef _RowInfo As DataRow)
        ' Mirror of ImportFromDR: only columns present in the target table are written and the
        ' others keep their values. The row object itself is changed, so its table sees the new
        ' values.
        If _RowInfo.Table.Columns.IndexOf("ID_TT") >= 0 Then
            _RowInfo("ID_TT") = ID_TT
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TT") >= 0 Then
            _RowInfo("MA_TT") = MA_TT
        End If
        If _RowInfo.Table.Columns.IndexOf("TEN_TT") >= 0 Then
            _RowInfo("TEN_TT") = TEN_TT
        End If
        If _RowInfo.Table.Columns.IndexOf("NOI_TE") >= 0 Then
            _RowInfo("NOI_TE") = NOI_TE
        End If
        If _RowInfo.Table.Columns.IndexOf("USER_ID") >= 0 Then
            _RowInfo("USER_ID") = USER_ID
        End If
    End Sub

    ''' <summary>
    '''   Reset Value of Class bit1TienTe
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResetValue()
        ' Restores the same defaults the fields start with; Load calls it when no row matches.
        ID_TT = 0
        MA_TT = String.Empty
        TEN_TT = String.Empty
        NOI_TE = False
        USER_ID = 0
    End Sub

    ''' <summary>
    ''' Passed to Db.CompareChanged by the cached queries and used to build the localization config
    ''' name; EntryUpdate uses its own fixed name instead.
    ''' </summary>
    Private m_TableName As String = "bit1TienTe"
    Public Property TableName As String
        Get
            Return m_TableName
        End Get
        Set(value As String)
            m_TableName = value
        End Set
    End Property

    Private m_DataSource As DataTable = Nothing
    Public Property DataSource As DataTable
        Get
            ' Each read runs LoadTable() again, so a value given to the setter is replaced on the
            ' next read.
            m_DataSource = LoadTable()
            Return m_DataSource
        End Get
        Set(value As DataTable)
            m_DataSource = value
        End Set
    End Property

    Private m_LocalizedName As String
    Public Property LocalizedName As String
        Get
            ' An empty or unset value falls back to "TEN_TT_Localized", so assigning String.Empty
            ' restores the default.
            If String.IsNullOrEmpty(m_LocalizedName) Then
                m_LocalizedName = String.Format("{0}_Localized", "TEN_TT")
            End If
            Return m_LocalizedName
        End Get
        Set(value As String)
            m_LocalizedName = value
        End Set
    End Property

    ''' <summary>
    '''   Lấy dữ liệu
    ''' </summary>
    ''' <remarks></remarks>
    Public Function LoadTable() As DataTable

        ' Returns every row ordered by MA_TT. The cache key is the string form of the SQL text's
        ' hash code, so any change to the SQL text starts a separate cache entry. A reload happens
        ' when the cache has nothing for the key or Db.CompareChanged for the key and TableName is
        ' negative; the loaded table is stored with SetCache and CommitChanged is then called for
        ' the key.
        Dim _stringSQL = "SELECT * FROM [bit1TienTe] ORDER BY MA_TT"
        Dim _tableResult As DataTable = Nothing
        Try
            Dim _hashKey As String = _stringSQL.GetHashCode
            _tableResult = DefaultCache.GetCache(_hashKey)
            If _tableResult Is Nothing _
                OrElse (_tableResult IsNot Nothing _
                And Db.CompareChanged(_hashKey, TableName) < 0) Then
                _tableResult = Db.LoadTable(_stringSQL)
                ' With a language mode set, a string column named by LocalizedName
                ' (TEN_TT_Localized by default) is added and filled by LocalizedData, which
                ' matches rows on ID_TT and maps through "Name:TEN_TT_Localized".
                If (App.LanguageMode <> LanguageMode.None AndAlso _tableResult.Columns.IndexOf(LocalizedName) < 0) Then
                    Dim dc As New DataColumn(LocalizedName, GetType(String))
                    _tableResult.Columns.Add(dc)
                    'localizeData here
                    LocalizedData(_tableResult, "ID_TT", $"Name:{LocalizedName}", App.LanguageMode)
                End If
                DefaultCache.SetCache(_hashKey, _tableResult)
                DefaultCache.CommitChanged(_hashKey)
            End If
            If _tableResult IsNot Nothing Then
                ' Clears any row filter on the default view, so callers binding to DefaultView see
                ' all rows.
                _tableResult.DefaultView.RowFilter = ""

            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message)
        End Try
        Return _tableResult
    End Function


    ''' <summary>
    '''   Lấy dữ liệu
    ''' </summary>
    ''' <remarks>Thêm bản ghi đặc biệt vào bản tiền cho phần báo cáo đa tiền</remarks>
    Public Function LoadTableWithExtraValue() As DataTable
        'Lay ban tien cho he thong
        Dim _tableResult As DataTable = Nothing
        Try
            ' Adds one or two fixed rows on top of LoadTable() for reports, working on a copy so
            ' the added rows stay out of the table LoadTable returned. If LoadTable returns
            ' Nothing, NewRow throws and the method reports it and returns Nothing. Example: with
            ' CurrencyID 3 the rows come out as "*" with ID 0, "$" with ID -3, then the loaded
            ' currencies.
            Dim ret As DataTable = Me.LoadTable
            If ret IsNot Nothing Then
                _tableResult = ret.Copy
            End If

            Dim newrow As DataRow = _tableResult.NewRow
            'New Ngoai te
            If SessionHelper.CurrencyID <> 0 Then
                ' The negated session currency ID keeps this row apart from the default row's ID
                ' 0; for example 3 becomes -3.
                newrow("ID_TT") = SessionHelper.CurrencyID * (-1)
                newrow("MA_TT") = "$"
                newrow("TEN_TT") = "Tiền ngoại tệ"
                newrow("NOI_TE") = False
                _tableResult.Rows.InsertAt(newrow, 0)
            End If

            'New Mac dinh
            newrow = _tableResult.NewRow
            ' Inserted at position 0 after the "$" row, so it ends up first. USER_ID and any
            ' localized column are left unset in both added rows.
            newrow("ID_TT") = 0
            newrow("MA_TT") = "*"
            newrow("TEN_TT") = "Mặc định"
            newrow("NOI_TE") = False
            _tableResult.Rows.InsertAt(newrow, 0)

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message)
        End Try
        Return _tableResult
    End Function

    ''' <summary>
    '''   Lấy dữ liệu
    ''' </summary>
    ''' <remarks></remarks>
    Public Function LoadTable(Optional ByVal _FilterString As String = "") As DataTable
        ' The filter text goes into the WHERE clause as is and also becomes the view's RowFilter,
        ' so it must be valid both as SQL and as a DataView expression. Each filter gives a
        ' different SQL string and so its own cache entry, and no ORDER BY is applied. A call with
        ' no argument binds to LoadTable() instead, since Visual Basic prefers the overload that
        ' needs no omitted optional argument.
        Dim _stringSQL = "SELECT * FROM [bit1TienTe]"
        If _FilterString <> "" Then
            _stringSQL = _stringSQL + " WHERE " + _FilterString
        End If
        Dim _tableResult As DataTable = Nothing
        Try
            Dim _hashKey As String = _stringSQL.GetHashCode
            _tableResult = DefaultCache.GetCache(_hashKey)
            If _tableResult Is Nothing _
                OrElse (_tableResult IsNot Nothing _
                And Db.CompareChanged(_hashKey, TableName) < 0) Then
                _tableResult = Db.LoadTable(_stringSQL)
                If (App.LanguageMode <> LanguageMode.None AndAlso _tableResult.Columns.IndexOf(LocalizedName) < 0) Then
                    Dim dc As New DataColumn(LocalizedName, GetType(String))
                    _tableResult.Columns.Add(dc)
                    'localizeData here
                    LocalizedData(_tableResult, "ID_TT", $"Name:{LocalizedName}", App.LanguageMode)
                End If
                DefaultCache.SetCache(_hashKey, _tableResult)
                DefaultCache.CommitChanged(_hashKey)
            End If
            If _tableResult IsNot Nothing Then
                _tableResult.DefaultView.RowFilter = _FilterString
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message)
        End Try
        Return _tableResult
    End Function
    Public Function LoadNoiTe() As DataRow
        ' Finds the row whose NOI_TE is 1, counting NULL as 0, with the same cache logic as
        ' LoadTable. If there is none it falls back to the first row of LoadTable(), the one with
        ' the lowest MA_TT. The chosen row is imported into this instance and returned; with no
        ' rows at all the instance is unchanged and Nothing is returned.
        Dim _stringSQL = "SELECT * FROM [bit1TienTe] WHERE IsNULL(NOI_TE,0) = 1"
        Dim _tableResult As DataTable = Nothing
        Try

            Dim _hashKey As String = _stringSQL.GetHashCode
            _tableResult = DefaultCache.GetCache(_hashKey)
            If _tableResult Is Nothing _
                OrElse (_tableResult IsNot Nothing _
                And Db.CompareChanged(_hashKey, TableName) < 0) Then
                _tableResult = Db.LoadTable(_stringSQL)
                If (App.LanguageMode <> LanguageMode.None AndAlso _tableResult.Columns.IndexOf(LocalizedName) < 0) Then
                    Dim dc As New DataColumn(LocalizedName, GetType(String))
                    _tableResult.Columns.Add(dc)
                    'localizeData here
                    LocalizedData(_tableResult, "ID_TT", $"Name:{LocalizedName}", App.LanguageMode)
                End If
                DefaultCache.SetCache(_hashKey, _tableResult)
                DefaultCache.CommitChanged(_hashKey)
            End If
            If _tableResult IsNot Nothing Then
                Dim retRow As DataRow = Nothing
                _tableResult.DefaultView.RowFilter = ""
                ' If several rows have NOI_TE = 1, only the first one in the table is used.
                If _tableResult.Rows.Count > 0 Then
                    retRow = _tableResult.Rows(0)
                Else
                    _tableResult = LoadTable()
                    If _tableResult.Rows.Count > 0 Then
                        retRow = _tableResult.Rows(0)
                    End If
                End If
                If retRow IsNot Nothing Then
                    ImportFromDR(retRow)
                End If
                Return retRow
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message)
        End Try
        Return Nothing
    End Function

    Public Function LoadTableTyGia() As DataTable
        ' Runs the stored procedure spTyGiaTienTe through Db.SelectTableSP, keyed by the hash code
        ' of its name. Unlike the other queries, a negative Db.CompareChanged reloads before the
        ' cache is read; otherwise the cached table is used and loaded only when missing. No
        ' localized column is added.
        Dim _stringSQL = "spTyGiaTienTe"
        Dim _tableResult As DataTable = Nothing
        Try
            Dim _hashKey As String = _stringSQL.GetHashCode
            If (Db.CompareChanged(_hashKey, TableName) < 0) Then
                _tableResult = Db.SelectTableSP(_stringSQL)
                DefaultCache.SetCache(_hashKey, _tableResult)
                DefaultCache.CommitChanged(_hashKey)
            Else
                _tableResult = DefaultCache.GetCache(_hashKey)
                If _tableResult Is Nothing Then
                    _tableResult = Db.SelectTableSP(_stringSQL)
                    DefaultCache.SetCache(_hashKey, _tableResult)
                    DefaultCache.CommitChanged(_hashKey)
                End If
            End If
            If _tableResult IsNot Nothing Then
                _tableResult.DefaultView.RowFilter = String.Empty
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message)
        End Try
        Return _tableResult
    End Function

    Public Sub EntryUpdate(ByVal DBTT As DataTable)
        Try
            ' This local name hides the TableName property, so the adapter update targets
            ' bit1TienTe even if TableName was changed. Db.UpdateAdapter is given ID_TT as the key
            ' column for the table's changes, and errors are shown without the App.Message_Error
            ' prefix.
            Dim TableName As String = "bit1TienTe"
            Db.UpdateAdapter(TableName, DBTT, "ID_TT")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks by code rather than by ID: True when any row has this MA_TT.
    ''' </summary>
    Public Function Exist(ByVal StrMATT As String) As Boolean
        Dim StrSQL As String = "Select * FROM [bit1TienTe] WHERE MA_TT=@MA_TT"
        Try
            ' A Nothing code is sent as an empty string. An error is logged and shown, then
            ' reported as True, so the code is not taken as free.
            Dim dtTemp As DataTable = Db.LoadTable(StrSQL, New DbParameter() {New DbParameter("@MA_TT", If(StrMATT, String.Empty))})
            If dtTemp.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message, 5)
            Return True
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Same code check but skipping the row whose ID is Index, so a row being edited does not count
    ''' its own code; for example Exist("VND", 4) is True only if a row other than ID 4 has code
    ''' VND. A failed query also returns True.
    ''' </summary>
    Public Function Exist(ByVal StrMATT As String, ByVal Index As Integer) As Boolean
        Dim StrSQL As String = "SELECT * FROM [bit1TienTe] WHERE MA_TT=@MA_TT AND ID_TT <>" & Index
        Try
            Dim dtTemp As DataTable = Db.LoadTable(StrSQL, New DbParameter() {New DbParameter("@MA_TT", If(StrMATT, String.Empty))})
            If dtTemp.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message, 5)
            Return True
        End Try
        Return False
    End Function
    Public Function LoadTableNgoaite() As DataTable

        ' Rows with NOI_TE = 0, ordered by MA_TT; in SQL a NULL NOI_TE does not satisfy "= 0", so
        ' such rows are left out here but are included by LoadTableNT(0).
        Dim _stringSQL = "SELECT * FROM [bit1TienTe] WHERE (NOI_TE=0) ORDER BY MA_TT"
        Dim _tableResult As DataTable = Nothing
        Try
            Dim _hashKey As String = _stringSQL.GetHashCode
            _tableResult = DefaultCache.GetCache(_hashKey)
            If _tableResult Is Nothing _
                OrElse (_tableResult IsNot Nothing _
                And Db.CompareChanged(_hashKey, TableName) < 0) Then
                _tableResult = Db.LoadTable(_stringSQL)
                If (App.LanguageMode <> LanguageMode.None AndAlso _tableResult.Columns.IndexOf(LocalizedName) < 0) Then
                    Dim dc As New DataColumn(LocalizedName, GetType(String))
                    _tableResult.Columns.Add(dc)
                    'localizeData here
                    LocalizedData(_tableResult, "ID_TT", $"Name:{LocalizedName}", App.LanguageMode)
                End If
                DefaultCache.SetCache(_hashKey, _tableResult)
                DefaultCache.CommitChanged(_hashKey)
            End If
            If _tableResult IsNot Nothing Then
                _tableResult.DefaultView.RowFilter = ""

            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message)
        End Try
        Return _tableResult
    End Function
    ''' <summary>
    ''' The integer is used as a condition: any non-zero value selects NOI_TE = 1 and 0 selects
    ''' NOI_TE 0 or NULL, so LoadTableNT(2) behaves like LoadTableNT(1). The same text serves as the
    ''' SQL filter and the view's RowFilter, and results are ordered by MA_TT.
    ''' </summary>
    Public Function LoadTableNT(NOI_TE As Integer) As DataTable
        Dim _FilterString As String = ""
        If NOI_TE Then
            _FilterString = "NOI_TE = 1"
        Else
            _FilterString = "IsNULL(NOI_TE,0) = 0"
        End If
        Dim _stringSQL = "SELECT * FROM [bit1TienTe]"
        If _FilterString <> "" Then
            _stringSQL = _stringSQL + " WHERE " + _FilterString
        End If
        _stringSQL += " ORDER BY MA_TT"
        Dim _tableResult As DataTable = Nothing
        Try
            Dim _hashKey As String = _stringSQL.GetHashCode
            _tableResult = DefaultCache.GetCache(_hashKey)
            If _tableResult Is Nothing _
                OrElse (_tableResult IsNot Nothing _
                And Db.CompareChanged(_hashKey, TableName) < 0) Then
                _tableResult = Db.LoadTable(_stringSQL)
                If (App.LanguageMode <> LanguageMode.None AndAlso _tableResult.Columns.IndexOf(LocalizedName) < 0) Then
                    Dim dc As New DataColumn(LocalizedName, GetType(String))
                    _tableResult.Columns.Add(dc)
                    'localizeData here
                    LocalizedData(_tableResult, "ID_TT", $"Name:{LocalizedName}", App.LanguageMode)
                End If
                DefaultCache.SetCache(_hashKey, _tableResult)
                DefaultCache.CommitChanged(_hashKey)
            End If
            If _tableResult IsNot Nothing Then
                _tableResult.DefaultView.RowFilter = _FilterString
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message)
        End Try
        Return _tableResult
    End Function
    ''' <summary>
    ''' Runs an uncached query by ID with no error handling, so exceptions reach the caller; the
    ''' default 0 matches only a row whose ID is 0.
    ''' </summary>
    Public Function LoadTIEN_TE(Optional ByVal ID_TT As Long = 0) As DataTable
        Dim StrSQL As String = "SELECT  * FROM bit1TienTe WHERE ID_TT = @ID_TT"
        Return Db.LoadTable(StrSQL, New DbParameter() {New DbParameter("@ID_TT", ID_TT)})
    End Function
    ''' <summary>
    ''' Acts only when App.LanguageMode is not None; the languageModeValue argument is passed on to
    ''' Db.MappingDataTable but is not used for that check. The single config names the table
    ''' "{TableName}_Localized" (bit1TienTe_Localized by default), the key "Id", the source column
    ''' and the mappings, such as "Name:TEN_TT_Localized".
    ''' </summary>
    Public Sub LocalizedData(sourceTable As DataTable, sourceColumn As String, transformMappings As String,
                             languageModeValue As Integer)
        If App.LanguageMode <> LanguageMode.None Then
            Dim configs As New List(Of MappingInfo) From
                {
                    Db.CreateLocalizationConfig($"{TableName}_Localized", "Id", sourceColumn, transformMappings)
                }
            Db.MappingDataTable(sourceTable, configs, languageModeValue)
        End If
    End Sub
End Class
