' Maps rows of the bit1TyGia table to this object and runs load, insert, update, delete and
' existence checks through Db with named DbParameter arguments. Load and GETfromDR copy a row's
' non-null columns into the fields, while Insert, Update and Delete write the current field values
' and return the affected row count. LoadTable keeps the whole table in DefaultCache and reloads
' it when Db.CompareChanged reports a change; DataSource and the first ExistDate overload read
' through it. Each database method catches its own exceptions, logs them and shows a message
' instead of rethrowing. On failure the ExistDate overloads return True and the others return
' False or a count.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Windows.Forms
Imports TELDARA.CoreSystem
Public Class TyGiaClass
    Private mID_TG As Int32
    Private mID_TT As Int32
    Private mTY_GIA As Decimal
    Private mNGAY_AD As Date
    Private mUSER_ID As Integer
    '------------------------------------------------------------------------------
    Public Sub New()
        mID_TG = 0
        mID_TT = 0
        mTY_GIA = 0
        mUSER_ID = 0
    End Sub

    Public Sub New(ByVal ID_TG As Int32, ByVal ID_TT As Int32, ByVal TY_GIA As Decimal, ByVal NGAY_AD As Date, ByVal USER_ID As Integer)
        mID_TG = ID_TG
        mID_TT = ID_TT
        mTY_GIA = TY_GIA
        mNGAY_AD = NGAY_AD
        mUSER_ID = USER_ID
    End Sub

    Public Property ID_TG() As Int32
        Get
            Return mID_TG
        End Get
        Set(ByVal Value As Int32)
            mID_TG = Value
        End Set
    End Property

    Public Property ID_TT() As Int32
        Get
            Return mID_TT
        End Get
        Set(ByVal Value As Int32)
            mID_TT = Value
        End Set
    End Property

    Public Property TY_GIA() As Decimal
        Get
            Return mTY_GIA
        End Get
        Set(ByVal Value As Decimal)
            mTY_GIA = Value
        End Set
    End Property

    Public Property NGAY_AD() As Date
        Get
            Return mNGAY_AD
        End Get
        Set(ByVal Value As Date)
            mNGAY_AD = Value
        End Set
    End Property

    Public Property USER_ID() As Integer
        Get
            Return mUSER_ID
        End Get
        Set(ByVal Value As Integer)
            mUSER_ID = Value
        End Set
    End Property

    Public Sub Load(ByVal ID_TG As Long)
        Dim SQL As String = "SELECT * FROM [bit1TyGia] WHERE (ID_TG = @ID_TG)"
        Try
            Dim args(0) As DbParameter
            args(0) = New DbParameter("@ID_TG", ID_TG)
            Dim dt As DataTable = Db.LoadTable(SQL, args)
            ' When no row matches, the fields keep whatever values they held before the call.
            If dt.Rows.Count > 0 Then
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exception at lstTT_TG_CLS.Load()")
            Fx.Alert(ex.Message)
        End Try
    End Sub


    Public Function Insert() As Int32
        Dim SQL As String
        Dim n As Int32
        Insert = 0
        SQL = "INSERT INTO [bit1TyGia] (ID_TT, TY_GIA, NGAY_AD, USER_ID) " & _
            " VALUES (@ID_TT, @TY_GIA, @NGAY_AD, @USER_ID)"
        Try
            Dim args(3) As DbParameter
            args(0) = New DbParameter("@ID_TT", ID_TT)
            args(1) = New DbParameter("@TY_GIA", TY_GIA)
            args(2) = New DbParameter("@NGAY_AD", NGAY_AD)
            args(3) = New DbParameter("@USER_ID", USER_ID)

            ' N is the row count of the insert (1 on success), and NEW_ID is the identity value
            ' created in this scope.
            Dim dtIns As DataTable = Db.LoadTable(SQL & "; SELECT @@ROWCOUNT AS N, CAST(SCOPE_IDENTITY() AS INT) AS NEW_ID", args)
            n = dtIns.Rows(0)("N")
            ID_TG = dtIns.Rows(0)("NEW_ID")
            ' Reads the key made by this insert in the same batch, so the object gets its own
            ' new key. The function still returns the affected row count, not this key.
            Application.DoEvents()
            ' Logging is reached only if the statement and the reads above did not throw, because
            ' an exception jumps to the Catch.
            LogHelper.SaveToDB(21, "lstTT_TG_CLS.Insert(): Thêm mới bản ghi ,NGAY_AD=" & NGAY_AD)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exception at lstTT_TG_CLS.Insert()")
            Fx.Alert(ex.Message)
        End Try
        Return n
    End Function

    ''' <summary>
    ''' Every column is overwritten from the current fields, so load or fill them all first; an
    ''' ID_TG that matches no row gives 0.
    ''' </summary>
    Public Function Update() As Int32
        Dim SQL As String
        Dim n As Int32
        Update = 0
        SQL = "UPDATE [bit1TyGia] SET " & _
            " ID_TT = @ID_TT, " & _
            " TY_GIA = @TY_GIA, " & _
            " NGAY_AD = @NGAY_AD, " & _
            " USER_ID = @USER_ID " & _
            " WHERE (ID_TG = @ID_TG)"

        Try
            Dim args(4) As DbParameter
            args(0) = New DbParameter("@ID_TG", ID_TG)
            args(1) = New DbParameter("@ID_TT", ID_TT)
            args(2) = New DbParameter("@TY_GIA", TY_GIA)
            args(3) = New DbParameter("@NGAY_AD", NGAY_AD)
            args(4) = New DbParameter("@USER_ID", USER_ID)

            n = Db.Execute(SQL, args)
            LogHelper.SaveToDB(31, "lstTT_TG_CLS.Update(): Sửa bản ghi ,NGAY_AD=" & NGAY_AD)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exception at lstTT_TG_CLS.Update()")
            Fx.Alert(ex.Message)
        End Try
        Return n
    End Function

    ''' <summary>
    ''' Deletes by ID_TG only. The object keeps its field values afterwards, which is why the log
    ''' line can still print NGAY_AD.
    ''' </summary>
    Public Function Delete() As Int32
        Dim SQL As String
        Dim n As Int32
        Delete = 0
        SQL = "DELETE FROM [bit1TyGia] WHERE (ID_TG = @ID_TG)"
        Try
            Dim args(0) As DbParameter
            args(0) = New DbParameter("@ID_TG", ID_TG)
            n = Db.Execute(SQL, args)
            LogHelper.SaveToDB(40, "lstTT_TG_CLS.Delete(): Xóa bản ghi ,NGAY_AD=" & NGAY_AD)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exception at lstTT_TG_CLS.Delete()")
            Fx.Alert(ex.Message)
        End Try
        Return n
    End Function

    ''' <summary>
    ''' Checks the key currently held in ID_TG, not a parameter.
    ''' </summary>
    Public Function Exist() As Boolean
        Dim SQL As String
        SQL = "SELECT * FROM [bit1TyGia] WHERE (ID_TG = @ID_TG)"
        Try
            Dim args(0) As DbParameter
            args(0) = New DbParameter("@ID_TG", ID_TG)
            Dim dt As DataTable = Db.LoadTable(SQL, args)
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exception at lstTT_TG_CLS.CheckExist()")
            Fx.Alert(ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' A DBNull column leaves that field unchanged. For example, a row with ID_TG 5 and a null
    ''' TY_GIA sets ID_TG to 5 and keeps the previous rate. If a column is missing, the indexer
    ''' throws, and fields copied before it stay set.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstTT_TG As DataRow)
        Try
            If Not IsDBNull(drlstTT_TG("ID_TG")) Then ID_TG = drlstTT_TG("ID_TG")
            If Not IsDBNull(drlstTT_TG("ID_TT")) Then ID_TT = drlstTT_TG("ID_TT")
            ' Read and stored as Decimal.
            If Not IsDBNull(drlstTT_TG("TY_GIA")) Then TY_GIA = CDec(drlstTT_TG("TY_GIA"))
            If Not IsDBNull(drlstTT_TG("NGAY_AD")) Then NGAY_AD = drlstTT_TG("NGAY_AD")
            If Not IsDBNull(drlstTT_TG("USER_ID")) Then USER_ID = drlstTT_TG("USER_ID")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exception at lstTT_TG_CLS.GETfromDR()")
            Fx.Alert(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Passed to Db.CompareChanged as the change-tracking name. It does not alter the query text in
    ''' LoadTable.
    ''' </summary>
    Dim m_TableName As String = "bit1TyGia"
    Dim m_DataSource As DataTable = Nothing
    Public Property TableName As String
        Get
            Return m_TableName
        End Get
        Set(value As String)
            m_TableName = value
        End Set
    End Property
    Public Property DataSource As DataTable
        Get
            ' Each read reloads through LoadTable, so a value assigned through Set is replaced on
            ' the next Get.
            m_DataSource = LoadTable()
            Return m_DataSource
        End Get
        Set(value As DataTable)
            m_DataSource = value
        End Set
    End Property
    Public Function LoadTable() As DataTable
        Dim SQL As String = "SELECT * FROM dbo.bit1TyGia"
        Dim dt As DataTable = Nothing
        Try
            ' The key comes from the query text's hash, so every instance that runs this same
            ' query uses the same cache entry.
            Dim Key As String = SQL.GetHashCode
            dt = DefaultCache.GetCache(Key)
            ' Reloads when nothing is cached or when CompareChanged returns a negative value.
            ' CommitChanged then marks the entry as current so the next call can reuse it.
            If dt Is Nothing OrElse (Not dt Is Nothing And Db.CompareChanged(Key, TableName) < 0) Then
                dt = Db.LoadTable(SQL)
                DefaultCache.SetCache(Key, dt)
                DefaultCache.CommitChanged(Key)
            End If
            If Not dt Is Nothing Then
                ' Clears any RowFilter left on the table's default view by earlier use, so
                ' DefaultView shows all rows.
                dt.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(Message_Error & ex.Message)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' The inner join drops rate rows whose ID_TT has no bit1TienTe row. Results are sorted by
    ''' currency code and bypass the cache.
    ''' </summary>
    Public Function LoadTableRelation() As DataTable
        Dim strSQL As String = "SELECT bit1TyGia.*,bit1TienTe.MA_TT,bit1TienTe.TEN_TT " + _
                               "FROM [bit1TyGia] INNER JOIN [bit1TienTe] ON bit1TyGia.ID_TT =bit1TienTe.ID_TT " + _
                               "ORDER BY bit1TienTe.MA_TT"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(strSQL)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' True if any rate row exists for the currency, whatever its date or key.
    ''' </summary>
    Public Function Exist(ByVal IDTT As String) As Boolean
        ' Kiểm tra đã tồn tại chưa
        Dim SQL As String = "SELECT * FROM [bit1TyGia] WHERE ID_TT=@ID_TT"
        Try
            Dim args(0) As DbParameter
            args(0) = New DbParameter("@ID_TT", IDTT)
            Dim dt As DataTable = Db.LoadTable(SQL, args)
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
        End Try
        Return False
    End Function
    Public Function ExistDate(ByVal DateTG As Date, inID_TT As Int32) As Boolean
        Dim dt As DataTable = Nothing
        Try
            dt = LoadTable()
            Dim i As Int32
            For i = 0 To dt.Rows.Count - 1
                Dim DateHT As Date = dt.Rows(i)("NGAY_AD")
                ' Comparing a Date with ToShortDateString makes VB convert the string back to a
                ' Date in the current culture, which drops the time. A stored value at 14:30
                ' therefore becomes midnight of its day, and it matches DateTG only if DateTG is
                ' also at midnight that day. The And operator evaluates both sides.
                If DateTG = DateHT.ToShortDateString And dt.Rows(i)("ID_TT") = inID_TT Then
                    Return True
                End If
            Next
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
            ' Errors, including a DBNull NGAY_AD that fails the Date assignment, report True, so
            ' callers treat the date as already taken.
            Return True
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Looks for another row of the same currency by excluding the given key, as needed when
    ''' editing an existing row.
    ''' </summary>
    Public Function Exist(ByVal MATGTT As String, ByVal IDTGTT As String) As Boolean
        ' Kiểm tra đã tồn tại chưa
        Dim SQL As String = "SELECT * FROM [bit1TyGia] WHERE ID_TT=@ID_TT AND ID_TG <>@ID_TG"
        Try
            Dim args(1) As DbParameter
            args(0) = New DbParameter("@ID_TT", MATGTT)
            args(1) = New DbParameter("@ID_TG", IDTGTT)
            Dim dt As DataTable = Db.LoadTable(SQL, args)
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
        End Try
        Return False
    End Function

    Public Function ExistDate(ByVal IDTG As Int32, ByVal DateTG As Date, inID_TT As Int32) As Boolean
        ' Reads directly from the database instead of the cache and skips the row with key IDTG,
        ' so an edited row does not match its own date.
        Dim SQL As String = "SELECT * FROM [bit1TyGia] WHERE  ID_TG <>" & IDTG
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(SQL)
            Dim i As Int32

            For i = 0 To dt.Rows.Count - 1
                Dim DateHT As Date = dt.Rows(i)("NGAY_AD")
                ' Same date-only matching as the other overload: the stored date loses its time
                ' before it is compared with DateTG.
                If DateTG = DateHT.ToShortDateString And inID_TT = dt.Rows(i)("ID_TT") Then
                    Return True
                End If
            Next
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
            ' A failure counts as a duplicate here as well.
            Return True
        End Try
        Return False
    End Function
End Class
