Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Collections.Generic
Imports TELDARA.Extensions
''' <summary>
''' Holds one bit1BoPhan row as mutable fields and moves it between the database, DataRows,
''' C1FlexGrid rows and an ArrayList. Load, Insert, Update, Delete and the Exist checks run
''' parameterized SQL through Db. Where they take an optional id, they fall back to the instance's
''' own ID_BP when that argument is not positive. Insert and Update also clear CHI_TIET on the row
''' named by ID_BP_ME, and UpdateGenerationState recomputes that flag for the whole table. The list
''' loaders share one pattern: read a DefaultCache entry keyed by the query, reload it when it is
''' missing or Db.CompareChanged reports a change, add localized names when a language mode is set,
''' store and commit the entry, then set the view's filter or sort. Most methods catch their errors,
''' log them and show a message instead of rethrowing, so callers only see default results.
''' </summary>
Public Class BoPhanClass
#Region " CONSTRUCTORS "
    ''' <summary>
    ''' Gives the same state as ResetValue: ids 0, strings empty, CHI_TIET False. These are also the
    ''' values ImportFromDR uses for database nulls.
    ''' </summary>
    Public Sub New()
        mID_DV = 0
        mID_BP = 0
        mID_BP_ME = 0
        mMA_BP = ""
        mTEN_BP = ""
        mTEL = ""
        mGHI_CHU = ""
        mCHI_TIET = False
    End Sub
    ''' <summary>
    ''' Copies each argument into its field unchecked. The ID_BP passed here only lives in memory,
    ''' since Insert leaves it out of the INSERT and replaces it with the identity the database
    ''' returns.
    ''' </summary>
    Public Sub New(ByVal ID_DV As Int32, ByVal ID_BP As Int32, ByVal ID_BP_ME As Int32, ByVal MA_BP As String, ByVal TEN_BP As String, ByVal TEL As String, ByVal GHI_CHU As String, ByVal CHI_TIET As Boolean)
        mID_DV = ID_DV
        mID_BP = ID_BP
        mID_BP_ME = ID_BP_ME
        mMA_BP = MA_BP
        mTEN_BP = TEN_BP
        mTEL = TEL
        mGHI_CHU = GHI_CHU
        mCHI_TIET = CHI_TIET
    End Sub
#End Region
#Region " PROPERTIES "
    Private mID_DV As Int32
    Public Property ID_DV() As Int32
        Get
            Return mID_DV
        End Get
        Set
            mID_DV = Value
        End Set
    End Property
    ''' <summary>
    ''' Key used by Load, Update, Delete and the Exist checks whenever they receive no positive id.
    ''' Insert overwrites it with the new identity.
    ''' </summary>
    Private mID_BP As Int32
    Public Property ID_BP() As Int32
        Get
            Return mID_BP
        End Get
        Set
            mID_BP = Value
        End Set
    End Property
    ''' <summary>
    ''' Id of the row this one points to. Insert skips the update of that row only when this is 0.
    ''' </summary>
    Private mID_BP_ME As Int32
    Public Property ID_BP_ME() As Int32
        Get
            Return mID_BP_ME
        End Get
        Set
            mID_BP_ME = Value
        End Set
    End Property
    Private mMA_BP As String
    Public Property MA_BP() As String
        Get
            Return mMA_BP
        End Get
        Set
            mMA_BP = Value
        End Set
    End Property
    Private mTEN_BP As String
    Public Property TEN_BP() As String
        Get
            Return mTEN_BP
        End Get
        Set
            mTEN_BP = Value
        End Set
    End Property
    Private mTEL As String
    Public Property TEL() As String
        Get
            Return mTEL
        End Get
        Set
            mTEL = Value
        End Set
    End Property
    Private mGHI_CHU As String
    Public Property GHI_CHU() As String
        Get
            Return mGHI_CHU
        End Get
        Set
            mGHI_CHU = Value
        End Set
    End Property
    ''' <summary>
    ''' Insert and Update set this flag to 0 on the row named by ID_BP_ME. UpdateGenerationState
    ''' rebuilds it for every row from whether any row points to it.
    ''' </summary>
    Private mCHI_TIET As Boolean
    Public Property CHI_TIET() As Boolean
        Get
            Return mCHI_TIET
        End Get
        Set
            mCHI_TIET = Value
        End Set
    End Property
#End Region
#Region " LOAD & UPDATE "
    ''' <summary>
    ''' An argument of 0 or less falls back to the current ID_BP, so Load() re-reads this instance
    ''' and Load(5) reads row 5 into it. When no row matches, every field is reset, ID_BP included,
    ''' so the instance then holds id 0.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_BP As Int32 = 0)
        Dim sSQL As String = "SELECT * FROM [bit1BoPhan] WHERE (ID_BP = @ID_BP)"
        Try
            Dim params(0) As DbParameter
            ' IIf picks the value to bind. For example, Load(-1) on an instance whose ID_BP is 7
            ' binds 7.
            params(0) = New DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            Dim dt As DataTable = Db.LoadTable(sSQL, params)
            If dt.Rows.Count > 0 Then
                ' Only the first returned row is imported.
                Me.ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' On a database failure the fields keep what they held before the call. The caller
            ' gets no signal besides the message.
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts every field except ID_BP, which the database assigns. Returns 1 when a positive
    ''' identity comes back and 0 otherwise.
    ''' </summary>
    Public Function Insert() As Integer
        Dim numRowAffected As Integer = 0
        Dim sSQL As String = "INSERT INTO [bit1BoPhan] (ID_DV, ID_BP_ME, MA_BP, TEN_BP, TEL, GHI_CHU, CHI_TIET) " & _
             " VALUES (@ID_DV, @ID_BP_ME, @MA_BP, @TEN_BP, @TEL, @GHI_CHU, @CHI_TIET)"
        Try
            Dim params(6) As DbParameter
            params(0) = New DbParameter("@ID_DV", ID_DV, False)
            params(1) = New DbParameter("@ID_BP_ME", ID_BP_ME, False)
            params(2) = New DbParameter("@MA_BP", MA_BP, False)
            params(3) = New DbParameter("@TEN_BP", TEN_BP, False)
            params(4) = New DbParameter("@TEL", TEL, False)
            params(5) = New DbParameter("@GHI_CHU", GHI_CHU, False)
            params(6) = New DbParameter("@CHI_TIET", CHI_TIET, False)
            ' The INSERT and the SCOPE_IDENTITY select run as one batch, so the identity read
            ' belongs to this insert. IsNULL turns a missing identity into 0, which the next line
            ' reports as 0 rows.
            Me.ID_BP = Db.ExecuteScalar(sSQL & "; SELECT IsNULL(CAST(SCOPE_IDENTITY() AS INT),0)", params)
            numRowAffected = IIf(Me.ID_BP > 0, 1, 0)
            ' A new row pointing at ID_BP_ME means that row now has a child, so its CHI_TIET is
            ' cleared. The statement is skipped when ID_BP_ME is 0.
            If ID_BP_ME <> 0 Then Db.Execute("UPDATE bit1BoPhan SET CHI_TIET = 0 WHERE ID_BP = @ID_BP_ME", New DbParameter() {New DbParameter("@ID_BP_ME", ID_BP_ME, False)})
            LogHelper.SaveToDB(21, "Thêm mới bản ghi ID_BP=" & ID_BP)
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            ' Failures are shown through both Fx.ThongBao and Fx.Alert. The return value is
            ' whatever count had been set before the exception.
            Fx.Alert(ex.Message)
        End Try
        Return numRowAffected

    End Function
    ''' <summary>
    ''' Writes every field back to the row keyed by ID_BP and returns Db.Execute's count, so 0 means
    ''' no row had that id.
    ''' </summary>
    Public Function Update() As Integer
        Dim numRowAffected As Integer = 0
        Dim sSQL As String = "UPDATE [bit1BoPhan] SET " & _
            " ID_DV = @ID_DV, " & _
            " ID_BP_ME = @ID_BP_ME, " & _
            " MA_BP = @MA_BP, " & _
            " TEN_BP = @TEN_BP, " & _
            " TEL = @TEL, " & _
            " GHI_CHU = @GHI_CHU, " & _
            " CHI_TIET = @CHI_TIET " & _
            " WHERE (ID_BP = @ID_BP)"
        Try
            Dim params(7) As DbParameter
            params(0) = New DbParameter("@ID_DV", ID_DV, False)
            params(1) = New DbParameter("@ID_BP", ID_BP, False)
            params(2) = New DbParameter("@ID_BP_ME", ID_BP_ME, False)
            params(3) = New DbParameter("@MA_BP", MA_BP, False)
            params(4) = New DbParameter("@TEN_BP", TEN_BP, False)
            params(5) = New DbParameter("@TEL", TEL, False)
            params(6) = New DbParameter("@GHI_CHU", GHI_CHU, False)
            params(7) = New DbParameter("@CHI_TIET", CHI_TIET, False)
            numRowAffected = Db.Execute(sSQL, params)
            ' Runs after the main UPDATE and clears CHI_TIET on the row named by ID_BP_ME,
            ' unconditionally. It does not restore the flag on any row this one pointed to
            ' earlier; UpdateGenerationState is what recomputes the flag for every row.
            Db.Execute("UPDATE bit1BoPhan SET CHI_TIET = 0 WHERE ID_BP = @ID_BP_ME", New DbParameter() {New DbParameter("@ID_BP_ME", ID_BP_ME, False)})
            LogHelper.SaveToDB(31, "Sửa bản ghi ID_BP=" & ID_BP)
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        Return numRowAffected
    End Function

#End Region
#Region " DELETE "
    ''' <summary>
    ''' Deletes the row given by the argument, or by the current ID_BP when the argument is 0 or
    ''' less, and returns the affected count. The instance's fields are left as they were.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_BP As Int32 = 0) As Integer
        Dim numRowAffected As Integer = 0
        Dim sSQL As String = "DELETE FROM [bit1BoPhan] WHERE (ID_BP = @ID_BP)"
        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            numRowAffected = Db.Execute(sSQL, params)
            ' The log text repeats the same fallback, so it names the id that was actually used in
            ' the DELETE.
            LogHelper.SaveToDB(40, "Xóa bản ghi ID_BP=" & IIf(ID_BP > 0, ID_BP, Me.ID_BP))
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        Return numRowAffected
    End Function
#End Region
#Region " EXIST "
    ''' <summary>
    ''' True only when the count for the chosen id is positive. A missing row and a failed query
    ''' both return False.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_BP As Int32 = 0) As Boolean
        Dim sSQL As String = "SELECT Count(*) FROM [bit1BoPhan] WHERE (ID_BP = @ID_BP)"
        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            If (Db.ExecuteScalar(sSQL, params) > 0) Then Return True
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Each of the two ids falls back to Me.ID_BP on its own. For example, ExistExID(5, 9) counts
    ''' rows with ID_BP 5 that are not 9, which is True if row 5 exists. ExistExID(5, 5) is always
    ''' False, since no row can both equal and differ from 5.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ID_BP As Int32 = 0, Optional ByVal ExID_BP As Int32 = 0) As Boolean
        Dim sSQL As String = "SELECT Count(*) FROM [bit1BoPhan] WHERE (ID_BP = @ID_BP) AND (ID_BP <> @ExID_BP)"
        Try
            Dim params(1) As DbParameter
            params(0) = New DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            params(1) = New DbParameter("@ExID_BP", IIf(ExID_BP > 0, ExID_BP, Me.ID_BP), False)
            If (Db.ExecuteScalar(sSQL, params) > 0) Then Return True
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function
#End Region
#Region " IMPORT & EXPORT "
    ''' <summary>
    ''' Reads the eight columns by name and turns DBNull into 0, "" or False. A missing column or a
    ''' value that does not convert throws inside the Try, leaving the fields already assigned
    ''' changed and the later ones untouched.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1BoPhan As DataRow)
        Try
            If Not IsDBNull(drbit1BoPhan("ID_DV")) Then
                ID_DV = drbit1BoPhan("ID_DV")
            Else
                ID_DV = 0
            End If
            If Not IsDBNull(drbit1BoPhan("ID_BP")) Then
                ID_BP = drbit1BoPhan("ID_BP")
            Else
                ID_BP = 0
            End If
            If Not IsDBNull(drbit1BoPhan("ID_BP_ME")) Then
                ID_BP_ME = drbit1BoPhan("ID_BP_ME")
            Else
                ID_BP_ME = 0
            End If
            If Not IsDBNull(drbit1BoPhan("MA_BP")) Then
                MA_BP = drbit1BoPhan("MA_BP")
            Else
                MA_BP = ""
            End If
            If Not IsDBNull(drbit1BoPhan("TEN_BP")) Then
                TEN_BP = drbit1BoPhan("TEN_BP")
            Else
                TEN_BP = ""
            End If
            If Not IsDBNull(drbit1BoPhan("TEL")) Then
                TEL = drbit1BoPhan("TEL")
            Else
                TEL = ""
            End If
            If Not IsDBNull(drbit1BoPhan("GHI_CHU")) Then
                GHI_CHU = drbit1BoPhan("GHI_CHU")
            Else
                GHI_CHU = ""
            End If
            If Not IsDBNull(drbit1BoPhan("CHI_TIET")) Then
                CHI_TIET = drbit1BoPhan("CHI_TIET")
            Else
                CHI_TIET = False
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same mapping as ImportFromDR, but reads the cells of one grid row by column name. A cell
    ''' holding Nothing rather than DBNull passes the check; VB then converts it to 0 or False, or
    ''' leaves a Nothing string instead of "".
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Int32, ByVal C1Grid As C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, "ID_DV")) Then
                ID_DV = C1Grid(_row, "ID_DV")
            Else
                ID_DV = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_BP")) Then
                ID_BP = C1Grid(_row, "ID_BP")
            Else
                ID_BP = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_BP_ME")) Then
                ID_BP_ME = C1Grid(_row, "ID_BP_ME")
            Else
                ID_BP_ME = 0
            End If
            If Not IsDBNull(C1Grid(_row, "MA_BP")) Then
                MA_BP = C1Grid(_row, "MA_BP")
            Else
                MA_BP = ""
            End If
            If Not IsDBNull(C1Grid(_row, "TEN_BP")) Then
                TEN_BP = C1Grid(_row, "TEN_BP")
            Else
                TEN_BP = ""
            End If
            If Not IsDBNull(C1Grid(_row, "TEL")) Then
                TEL = C1Grid(_row, "TEL")
            Else
                TEL = ""
            End If
            If Not IsDBNull(C1Grid(_row, "GHI_CHU")) Then
                GHI_CHU = C1Grid(_row, "GHI_CHU")
            Else
                GHI_CHU = ""
            End If
            If Not IsDBNull(C1Grid(_row, "CHI_TIET")) Then
                CHI_TIET = C1Grid(_row, "CHI_TIET")
            Else
                CHI_TIET = False
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes all eight fields, ID_BP included, into the given row, which must already have columns
    ''' of these names. If a write fails part way, the earlier columns stay written.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_DV") = ID_DV
            dr("ID_BP") = ID_BP
            dr("ID_BP_ME") = ID_BP_ME
            dr("MA_BP") = MA_BP
            dr("TEN_BP") = TEN_BP
            dr("TEL") = TEL
            dr("GHI_CHU") = GHI_CHU
            dr("CHI_TIET") = CHI_TIET
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Grid counterpart of ExportToDR. The row index must be valid, and the grid needs columns
    ''' named like the fields.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Int32, ByRef C1Grid As C1FlexGrid)
        Try
            C1Grid(_row, "ID_DV") = ID_DV
            C1Grid(_row, "ID_BP") = ID_BP
            C1Grid(_row, "ID_BP_ME") = ID_BP_ME
            C1Grid(_row, "MA_BP") = MA_BP
            C1Grid(_row, "TEN_BP") = TEN_BP
            C1Grid(_row, "TEL") = TEL
            C1Grid(_row, "GHI_CHU") = GHI_CHU
            C1Grid(_row, "CHI_TIET") = CHI_TIET
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The list follows the constructor's parameter order, with index 0 holding ID_DV and index 7
    ''' holding CHI_TIET. Returns Nothing if an error is caught.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Return New ArrayList(New Object() {ID_DV, ID_BP, ID_BP_ME, MA_BP, TEN_BP, TEL, GHI_CHU, CHI_TIET})
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Load calls this when its query finds no row.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_DV = 0
            ID_BP = 0
            ID_BP_ME = 0
            MA_BP = ""
            TEN_BP = ""
            TEL = ""
            GHI_CHU = ""
            CHI_TIET = False
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub
#End Region
#Region "CACHE"
    ''' <summary>
    ''' Passed to Db.CompareChanged in every cache check and used by LocalizedData to build the
    ''' config name. Changing it through TableName affects both, while the SQL strings keep naming
    ''' bit1BoPhan.
    ''' </summary>
    Private m_TableName As String = "bit1BoPhan"
    ''' <summary>
    ''' The DataSource getter replaces this with LoadTable's result on every read, so a table set
    ''' through the setter lasts only until the next get.
    ''' </summary>
    Private m_DataSource As DataTable = Nothing
    Private m_LocalizedName As String
    Public Property TableName As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property
    ''' <summary>
    ''' Each read runs LoadTable, so it costs a cache check and possibly a database reload.
    ''' </summary>
    Public Property DataSource As DataTable
        Get
            m_DataSource = LoadTable()
            Return m_DataSource
        End Get
        Set(ByVal value As DataTable)
            m_DataSource = value
        End Set
    End Property
    Public Property LocalizedName() As String
        Get
            If String.IsNullOrEmpty(m_LocalizedName) Then
                ' The default name is "TEN_BP_Localized". An empty or null value assigned later
                ' falls back to it on the next read.
                m_LocalizedName = String.Format("{0}_Localized", "TEN_BP")
            End If
            Return m_LocalizedName
        End Get
        Set(ByVal value As String)
            m_LocalizedName = value
        End Set
    End Property
    ''' <summary>
    ''' Returns all rows ordered by MA_BP, served from DefaultCache while the cached copy is judged
    ''' current.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String = "SELECT * FROM [bit1BoPhan] ORDER BY MA_BP"
        Dim result As DataTable = Nothing
        Try
            ' The hash of the SQL text, converted to a string, serves as the cache key, so
            ' identical query text shares one entry.
            Dim cacheName As String = sSQL.GetHashCode()
            result = DefaultCache.GetCache(cacheName)
            ' Reloads when nothing is cached or when Db.CompareChanged returns a negative value.
            ' Because OrElse stops at a missing result, CompareChanged is only called for a cached
            ' table.
            If result Is Nothing OrElse (Not result Is Nothing And Db.CompareChanged(cacheName, TableName) < 0) Then
                result = Db.LoadTable(sSQL)
                ' Localization happens only when App.LanguageMode is set. The column is added and
                ' filled only if the freshly loaded table lacks it.
                If Not App.LanguageMode = Nothing Then
                    If Not result.Columns.IndexOf(LocalizedName) > -1 Then
                        Dim col As DataColumn = New DataColumn(LocalizedName, GetType(String))
                        result.Columns.Add(col)
                        LocalizedData(result, "ID_BP", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                    End If
                End If
                ' The table is stored and then CommitChanged is called for the same key; later
                ' CompareChanged calls on that key decide whether the table is reloaded.
                DefaultCache.SetCache(cacheName, result)
                DefaultCache.CommitChanged(cacheName)
            End If
            If Not result Is Nothing Then
                ' The table may come from the cache, so a row filter set on its view earlier would
                ' otherwise still apply. It is cleared before the table is returned.
                result.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Reads dbo.fnUserRightBoPhanFull for a user and ID_DV, with each 0 argument replaced by
    ''' SessionHelper's value. For example, UserID 0 and ID_DV 3 with session user 12 gives
    ''' "fnUserRightBoPhanFull(12,3)". Each pair therefore has its own SQL text and cache key.
    ''' </summary>
    Public Function LoadTableUserRight(ByVal UserID As Integer, ByVal ID_DV As Integer) As DataTable
        Dim sSQL As String = ""
        sSQL = " SELECT * FROM dbo.fnUserRightBoPhanFull(" & IIf(UserID <> 0, UserID, SessionHelper.UserID) & "," & IIf(ID_DV <> 0, ID_DV, SessionHelper.ID_DV) & ")"
        sSQL += " ORDER BY MA_BP"
        Dim result As DataTable = Nothing
        Try
            Dim cacheName As String = sSQL.GetHashCode()
            result = DefaultCache.GetCache(cacheName)
            If result Is Nothing OrElse (Not result Is Nothing And Db.CompareChanged(cacheName, TableName) < 0) Then
                result = Db.LoadTable(sSQL)

                If Not App.LanguageMode = Nothing Then
                    If Not result.Columns.IndexOf(LocalizedName) > -1 Then
                        Dim col As DataColumn = New DataColumn(LocalizedName, GetType(String))
                        result.Columns.Add(col)
                    End If
                    ' Unlike the other loaders, this one runs LocalizedData on every reload,
                    ' whether or not the column was just added.
                    LocalizedData(result, "ID_BP", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                End If
                DefaultCache.SetCache(cacheName, result)
                DefaultCache.CommitChanged(cacheName)
            End If
            If Not result Is Nothing Then
                result.DefaultView.RowFilter = ""
            End If

        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ' Shows the bare exception message, without the App.Message_Error prefix used
            ' elsewhere.
            Fx.ThongBao(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Without ShowAll it keeps rows whose ID_DV is null, 0 or the session's ID_DV; with ShowAll it
    ''' keeps every row. For example, session ID_DV 4 gives "WHERE IsNULL(ID_DV,0) = 0 OR ID_DV = 4
    ''' ORDER BY MA_BP".
    ''' </summary>
    Public Function SelectListSource(Optional ByVal ShowAll As Boolean = False) As DataTable
        Dim strCondition As String = IIf(ShowAll, "", "IsNULL(ID_DV,0) = 0 OR ID_DV = " & SessionHelper.ID_DV)
        Dim sSQL As String = ""
        sSQL = "SELECT *  FROM [bit1BoPhan] " & IIf(strCondition <> "", " WHERE " & strCondition, "") & " ORDER BY MA_BP"

        Dim result As DataTable = Nothing
        Try
            Dim cacheName As String = sSQL.GetHashCode()
            result = DefaultCache.GetCache(cacheName)
            If result Is Nothing OrElse (Not result Is Nothing And Db.CompareChanged(cacheName, TableName) < 0) Then
                result = Db.LoadTable(sSQL, False)
                If Not App.LanguageMode = Nothing Then
                    If Not result.Columns.IndexOf(LocalizedName) > -1 Then
                        Dim col As DataColumn = New DataColumn(LocalizedName, GetType(String))
                        result.Columns.Add(col)
                        LocalizedData(result, "ID_BP", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                    End If
                End If
                DefaultCache.SetCache(cacheName, result)
                DefaultCache.CommitChanged(cacheName)
            End If
            If Not result Is Nothing Then
                ' The same condition becomes the view's RowFilter, so DefaultView shows the subset
                ' the query chose. With ShowAll the filter is emptied.
                result.DefaultView.RowFilter = strCondition
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' The caller's text becomes the WHERE clause on alias bp and is also applied as the view's
    ''' RowFilter. Passing "" gives the same SQL text as LoadTableFill, so both share one cache
    ''' entry.
    ''' </summary>
    Public Function LoadTable(ByVal _FilterString As String) As DataTable
        Dim sSQL As String = "SELECT bp.* FROM [bit1BoPhan] bp "
        If _FilterString <> "" Then
            sSQL += " WHERE " + _FilterString
        End If
        sSQL += " ORDER BY bp.MA_BP"
        Dim result As DataTable = Nothing
        Try
            Dim cacheName As String = sSQL.GetHashCode()
            result = DefaultCache.GetCache(cacheName)
            If result Is Nothing OrElse (Not result Is Nothing And Db.CompareChanged(cacheName, TableName) < 0) Then
                result = Db.LoadTable(sSQL)
                If Not App.LanguageMode = Nothing Then
                    If Not result.Columns.IndexOf(LocalizedName) > -1 Then
                        Dim col As DataColumn = New DataColumn(LocalizedName, GetType(String))
                        result.Columns.Add(col)
                        LocalizedData(result, "ID_BP", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                    End If
                End If
                DefaultCache.SetCache(cacheName, result)
                DefaultCache.CommitChanged(cacheName)
            End If
            If Not result Is Nothing Then
                result.DefaultView.RowFilter = _FilterString
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Its SQL text equals that of LoadTable("") character for character, so both calls read and
    ''' refresh the same cache entry.
    ''' </summary>
    Public Function LoadTableFill() As DataTable
        Dim sSQL As String = "SELECT bp.* FROM [bit1BoPhan] bp "

        sSQL += " ORDER BY bp.MA_BP"
        Dim result As DataTable = Nothing
        Try
            Dim cacheName As String = sSQL.GetHashCode()
            result = DefaultCache.GetCache(cacheName)
            If result Is Nothing OrElse (Not result Is Nothing And Db.CompareChanged(cacheName, TableName) < 0) Then
                result = Db.LoadTable(sSQL)
                If Not App.LanguageMode = Nothing Then
                    If Not result.Columns.IndexOf(LocalizedName) > -1 Then
                        Dim col As DataColumn = New DataColumn(LocalizedName, GetType(String))
                        result.Columns.Add(col)
                        LocalizedData(result, "ID_BP", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                    End If
                End If
                DefaultCache.SetCache(cacheName, result)
                DefaultCache.CommitChanged(cacheName)
            End If
            If Not result Is Nothing Then
                result.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return result
    End Function
    Public Function LoadTableByDonVi(ByVal ID_DV As Int32) As DataTable
        Dim cs As String = "spBoPhanListByDonVi"
        Dim result As DataTable = Nothing
        Try
            Dim cacheName As String = String.Format("{0}{1}", cs, ID_DV)
            result = DefaultCache.GetCache(cacheName)
            If result Is Nothing OrElse (Not result Is Nothing And Db.CompareChanged(cacheName, TableName) < 0) Then
                Dim args As List(Of DbParameter) = New List(Of DbParameter)
                args.Add(New DbParameter("@ID_DV", ID_DV))
                result = Db.SelectTableSP(cs, args, False)
                If Not App.LanguageMode = Nothing Then
                    If Not result.Columns.IndexOf(LocalizedName) > -1 Then
                        Dim col As DataColumn = New DataColumn(LocalizedName, GetType(String))
                        result.Columns.Add(col)
                        LocalizedData(result, "ID_BP", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                    End If
                End If
                DefaultCache.SetCache(cacheName, result)
                DefaultCache.CommitChanged(cacheName)
            End If
            If Not result Is Nothing Then
                ' Ordering is set on the view, not in the call. The view's RowFilter is left as it
                ' was.
                result.DefaultView.Sort = "MA_BP"
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return result
    End Function
#End Region
#Region "Repair"
    ''' <summary>
    ''' Moves every row whose ID_DV has no match in bit1DonVi to the given ID_DV, or to the
    ''' session's when 0 is passed. Rows whose own ID_DV is NULL are not matched, because NULL NOT
    ''' IN (...) is never true in SQL.
    ''' </summary>
    Public Sub RepairDonVi(Optional ByVal ID_DV As Integer = 0)
        If ID_DV = 0 Then ID_DV = SessionHelper.ID_DV
        Dim cs As String = ""
        cs = "UPDATE bit1BoPhan SET ID_DV=@ID_DV WHERE ID_DV NOT IN(SELECT ID_DV FROM bit1DonVi)"
        Try
            Db.Execute(cs, New DbParameter() {New DbParameter("@ID_DV", ID_DV, False)})
        Catch ex As Exception
            LogHelper.SaveException(ex, "Exception at bit1KHO_CLS.LoadTable()")
            Fx.Alert(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs two statements in one batch. The first sets CHI_TIET to 0 on every row that some row
    ''' names as its non-zero ID_BP_ME; the second sets 1 on all other rows. For example, row 1 with
    ''' ID_BP_ME 0 and row 2 with ID_BP_ME 1 end up as row 1 = 0 and row 2 = 1.
    ''' </summary>
    Public Sub UpdateGenerationState()
        Dim cs As String = "UPDATE bit1BoPhan SET CHI_TIET=0 WHERE ID_BP IN(SELECT a.ID_BP FROM bit1BoPhan a,bit1BoPhan b WHERE a.ID_BP IN " _
                            & "(SELECT ID_BP_ME FROM bit1BoPhan WHERE ID_BP_ME<>0) AND a.ID_BP=b.ID_BP)"
        cs += ";UPDATE bit1BoPhan SET CHI_TIET=1 WHERE ID_BP NOT IN(SELECT a.ID_BP FROM bit1BoPhan a,bit1BoPhan b WHERE a.ID_BP IN " _
                & "(SELECT ID_BP_ME FROM bit1BoPhan WHERE ID_BP_ME<>0) AND a.ID_BP=b.ID_BP)"
        Try
            Db.Execute(cs)
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub
#End Region 'Repair
#Region "Localized"
    ''' <summary>
    ''' Builds one mapping from TableName plus "_Localized", the key "Id", the source column and
    ''' text such as "Name:TEN_BP_Localized", then hands the table and the language to
    ''' Db.MappingDataTable. It checks App.LanguageMode, not its own languageMode argument, to
    ''' decide whether to run.
    ''' </summary>
    Public Sub LocalizedData(ByVal sourceTable As DataTable, ByVal sourceColumn As String, ByVal transformMappings As String, ByVal languageMode As Integer)
        If Not App.LanguageMode = Nothing Then
            Dim mappingInfos As List(Of MappingInfo) = New List(Of MappingInfo)() From { _
                Db.CreateLocalizationConfig(String.Format("{0}_Localized", TableName), "Id", sourceColumn, transformMappings) _
         }
            Db.MappingDataTable(sourceTable, mappingInfos, languageMode)
        End If
    End Sub
#End Region 'Localized
End Class
