' Maps one row of the bit1KhoanMuc table to an object with ten properties, and moves it between
' the database, DataRow objects and C1FlexGrid rows. Load, Load4MACP and the two import methods
' fill the properties. Insert, Update and Delete send them back as parameterised SQL through Db,
' while ExportToDR, ExportToC1R and ToArrayList copy them out. LoadTable, SelectListSource and
' LoadFullTable return whole-table DataTables held in DefaultCache, keyed on the hash of their SQL
' text and reloaded when Db.CompareChanged reports a change for TableName. Apart from
' LocalizedData, every method catches its own exceptions, logs them through LogService and shows a
' message, so callers get defaults, zero or Nothing instead of an exception.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid
Imports System
Imports System.Collections.Generic

Public Class KhoanMucClass

#Region "Private"
    ''' <summary>
    ''' Backing store for the ten public properties. Outside the constructors, only Insert writes
    ''' one of these fields directly (mID_CP). Every other method goes through the properties.
    ''' </summary>
    Private mID_CP As Integer
    Private mMA_CP As String
    Private mTEN_CP As String
    Private mBAC_CP As Byte
    Private mID_CP_ME As Integer
    Private mCHI_TIET As Boolean
    Private mMA_TK_MD As String
    Private mUSER_ID As Integer
    Private mID_BP As Integer
    Private mID_DV As Integer
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Sets the same defaults that ResetValue applies: zero for numbers, empty strings and False.
    ''' </summary>
    Sub New()
        mID_CP = 0
        mMA_CP = ""
        mTEN_CP = ""
        mBAC_CP = 0
        mID_CP_ME = 0
        mCHI_TIET = False
        mMA_TK_MD = ""
        mUSER_ID = 0
        mID_BP = 0
        mID_DV = 0
    End Sub

    ''' <summary>
    ''' Copies the arguments into the fields without any validation. The nine values after the ID
    ''' are the same nine columns that Insert and Update write.
    ''' </summary>
    Sub New(ByVal _ID_CP As Integer, _
            ByVal _MA_CP As String, _
            ByVal _TEN_CP As String, _
            ByVal _BAC_CP As Byte, _
            ByVal _ID_CP_ME As Integer, _
            ByVal _CHI_TIET As Boolean, _
            ByVal _MA_TK_MD As String, _
            ByVal _USER_ID As Integer, _
            ByVal _ID_BP As Integer, _
            ByVal _ID_DV As Integer)
        mID_CP = _ID_CP
        mMA_CP = _MA_CP
        mTEN_CP = _TEN_CP
        mBAC_CP = _BAC_CP
        mID_CP_ME = _ID_CP_ME
        mCHI_TIET = _CHI_TIET
        mMA_TK_MD = _MA_TK_MD
        mUSER_ID = _USER_ID
        mID_BP = _ID_BP
        mID_DV = _ID_DV
    End Sub
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Identifies the row for Update, and for Load and Delete when they are called without an
    ''' argument. Insert sets it to the identity value the database returns.
    ''' </summary>
    Public Property ID_KM() As Integer
        Get
            Return mID_CP
        End Get
        Set(value As Integer)
            mID_CP = value
        End Set
    End Property

    Public Property MA_KM() As String
        Get
            Return mMA_CP
        End Get
        Set(value As String)
            mMA_CP = value
        End Set
    End Property

    Public Property TEN_KM() As String
        Get
            Return mTEN_CP
        End Get
        Set(value As String)
            mTEN_CP = value
        End Set
    End Property

    ''' <summary>
    ''' Held as a Byte, so only 0 to 255 fit. A larger or negative value coming from a DataRow or
    ''' grid cell makes the conversion throw inside the import methods.
    ''' </summary>
    Public Property BAC_KM() As Byte
        Get
            Return mBAC_CP
        End Get
        Set(value As Byte)
            mBAC_CP = value
        End Set
    End Property

    ''' <summary>
    ''' Holds another row's ID_KM. LoadFullTable joins on it to show that row's MA_KM as MA_CP_ME.
    ''' </summary>
    Public Property ID_KM_ME() As Integer
        Get
            Return mID_CP_ME
        End Get
        Set(value As Integer)
            mID_CP_ME = value
        End Set
    End Property

    Public Property CHI_TIET() As Boolean
        Get
            Return mCHI_TIET
        End Get
        Set(value As Boolean)
            mCHI_TIET = value
        End Set
    End Property

    Public Property MA_TK_MD() As String
        Get
            Return mMA_TK_MD
        End Get
        Set(value As String)
            mMA_TK_MD = value
        End Set
    End Property

    Public Property USER_ID() As Integer
        Get
            Return mUSER_ID
        End Get
        Set(value As Integer)
            mUSER_ID = value
        End Set
    End Property

    Public Property ID_BP() As Integer
        Get
            Return mID_BP
        End Get
        Set(value As Integer)
            mID_BP = value
        End Set
    End Property

    Public Property ID_DV() As Integer
        Get
            Return mID_DV
        End Get
        Set(value As Integer)
            mID_DV = value
        End Set
    End Property

#End Region


#Region "Public Methods"

    ''' <summary>
    ''' Fills the properties from the row whose ID_KM matches. The argument is used when it is
    ''' positive; otherwise the current ID_KM is used.
    ''' </summary>
    Public Sub Load(Optional _ID_CP As Integer = 0)
        Dim SQLString As String = "" & _
            "SELECT * " & _
            "FROM [bit1KhoanMuc] " & _
            "WHERE (ID_KM = @ID_KM)"
        Try
            ' Example: with ID_KM = 3, Load(7) queries ID 7, while Load() or Load(-2) queries ID
            ' 3. IIf evaluates both branches, which is harmless here because both are plain
            ' integers.
            Dim prc As DbParameter() = {New DbParameter("@ID_KM", IIf(_ID_CP > 0, _ID_CP, ID_KM))}
            Dim tblbit1KhoanMuc As DataTable = Db.LoadTable(SQLString, prc)

            ' Only the first row is read. ID_KM is expected to be unique, so at most one row
            ' should match.
            If tblbit1KhoanMuc.Rows.Count > 0 Then
                ImportFromDR(tblbit1KhoanMuc.Rows(0))
            Else
                ' When nothing matches, every property is cleared, including ID_KM, which becomes
                ' 0. This differs from Load4MACP, which leaves the object untouched on no match.
                ResetValue()
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the nine non-key properties as a new row. Returns 1 on success and 0 on any
    ''' exception; the new key is left in ID_KM.
    ''' </summary>
    Public Function Insert() As Integer
        Dim ReturnValue As Integer = 0
        ' The batch ends with SELECT IsNULL(@@IDENTITY,0), so the new identity value comes back
        ' from the same ExecuteScalar call. IsNULL turns a missing identity into 0.
        Dim SQLString As String = "" & _
             "INSERT INTO [bit1KhoanMuc] " & _
             "(" & _
             "MA_KM, " & _
             "TEN_KM, " & _
             "BAC_KM, " & _
             "ID_KM_ME, " & _
             "CHI_TIET, " & _
             "MA_TK_MD, " & _
             "USER_ID, " & _
             "ID_BP, " & _
             "ID_DV" & _
             ")  " & _
             "VALUES (" & _
             "@MA_KM, " & _
             "@TEN_KM, " & _
             "@BAC_KM, " & _
             "@ID_KM_ME, " & _
             "@CHI_TIET, " & _
             "@MA_TK_MD, " & _
             "@USER_ID, " & _
             "@ID_BP, " & _
             "@ID_DV);SELECT IsNULL(@@IDENTITY,0)"
        Try
            Dim prc As DbParameter() = { _
                New DbParameter("@MA_KM", MA_KM), _
                New DbParameter("@TEN_KM", TEN_KM), _
                New DbParameter("@BAC_KM", BAC_KM), _
                New DbParameter("@ID_KM_ME", ID_KM_ME), _
                New DbParameter("@CHI_TIET", CHI_TIET), _
                New DbParameter("@MA_TK_MD", MA_TK_MD), _
                New DbParameter("@USER_ID", USER_ID), _
                New DbParameter("@ID_BP", ID_BP), _
                New DbParameter("@ID_DV", ID_DV)}
            ' ExecuteScalar returns an Object, and it is converted to Integer implicitly on
            ' assignment.
            ReturnValue = Db.ExecuteScalar(SQLString, prc)
            ' The identity is stored before ReturnValue is replaced by 1. Without this line the
            ' caller could not learn the new key, because the function's result is only a success
            ' flag.
            mID_CP = ReturnValue
            ReturnValue = 1
            LogHelper.SaveToDB(21, "Thêm mới bản ghi MA_KM=" & MA_KM.ToString)
        Catch ex As Exception
            ' If ExecuteScalar throws, mID_CP keeps its old value and the function returns 0.
            ' Besides logging, the error is shown twice: once through ThongBao and once through
            ' Alert.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
            Fx.Alert(ex.Message)
        End Try
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Overwrites all nine data columns of the row whose ID_KM equals the current property. ID_KM
    ''' must therefore already be set, by Load, an import method or a prior Insert. Returns whatever
    ''' Db.Execute returns, or 0 after an exception.
    ''' </summary>
    Public Function Update() As Integer
        Dim Returnvalue As Integer = 0
        Dim SQLstring As String = "" & _
            "UPDATE [bit1KhoanMuc] " & _
            "SET  " & _
            "MA_KM = @MA_KM, " & _
            " TEN_KM = @TEN_KM, " & _
            " BAC_KM = @BAC_KM, " & _
            " ID_KM_ME = @ID_KM_ME, " & _
            " CHI_TIET = @CHI_TIET, " & _
            " MA_TK_MD = @MA_TK_MD, " & _
            " USER_ID = @USER_ID, " & _
            " ID_BP = @ID_BP, " & _
            " ID_DV = @ID_DV " & _
            " WHERE (ID_KM = @ID_KM)"
        Try
            ' @ID_KM is listed first although it appears last in the SQL. The parameters are
            ' matched by name, so their order in the array does not matter.
            Dim prc As DbParameter() = { _
                New DbParameter("@ID_KM", ID_KM), _
                New DbParameter("@MA_KM", MA_KM), _
                New DbParameter("@TEN_KM", TEN_KM), _
                New DbParameter("@BAC_KM", BAC_KM), _
                New DbParameter("@ID_KM_ME", ID_KM_ME), _
                New DbParameter("@CHI_TIET", CHI_TIET), _
                New DbParameter("@MA_TK_MD", MA_TK_MD), _
                New DbParameter("@USER_ID", USER_ID), _
                New DbParameter("@ID_BP", ID_BP), _
                New DbParameter("@ID_DV", ID_DV)}
            Returnvalue = Db.Execute(SQLstring, prc)
            LogHelper.SaveToDB(31, "Sửa bản ghi MA_KM=" & MA_KM.ToString)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
            Fx.Alert(ex.Message)
        End Try
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Deletes by the same rule as Load: a positive argument wins, otherwise the current ID_KM is
    ''' used. Returns the Db.Execute result, or 0 after an exception. The properties of this object
    ''' are not cleared afterwards.
    ''' </summary>
    Public Function Delete(Optional _ID_CP As Integer = 0) As Integer
        Dim Returnvalue As Integer = 0
        Dim SqlString As String = "" & _
              "DELETE FROM [bit1KhoanMuc] " & _
              "WHERE (ID_KM = @ID_KM)"
        Try
            Dim Prc As DbParameter() = {New DbParameter("@ID_KM", IIf(_ID_CP > 0, _ID_CP, ID_KM))}
            Returnvalue = Db.Execute(SqlString, Prc)
            LogHelper.SaveToDB(40, "Xóa bản ghi MA_KM=" & MA_KM.ToString)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
            Fx.Alert(ex.Message)
        End Try
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Checks whether another row already uses a code. It counts rows with the given MA_KM whose
    ''' ID_KM differs from ExID_CP. Example: while editing row 5 with code "A", ExistExID(5) is True
    ''' only if some row other than 5 also has "A". With the default 0, every row whose ID_KM is not
    ''' 0 is compared.
    ''' </summary>
    Public Function ExistExID(Optional ExID_CP As Integer = 0, Optional MA_KM As String = "") As Boolean
        Dim SQLstring As String = "" & _
           "SELECT Count(*) " & _
           "FROM [bit1KhoanMuc] " & _
           "WHERE (ID_KM <> @ID_KM AND MA_KM = @MA_KM)"
        Try
            ' The parameter MA_KM hides the property of the same name, which is why Me.MA_KM is
            ' needed. An empty argument falls back to the object's current code.
            Dim prc As DbParameter() = {New DbParameter("@ID_KM", ExID_CP), _
                                      New DbParameter("@MA_KM", IIf(MA_KM <> "", MA_KM, Me.MA_KM))}
            If CInt(Db.ExecuteScalar(SQLstring, prc)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        ' Reached both when the count is zero and after a caught exception, so a failed query
        ' reads as "no duplicate".
        Return False
    End Function

    ''' <summary>
    ''' Copies ten named columns into the properties, replacing each DBNull with the default that
    ''' ResetValue uses. The row must contain all ten columns. If a column is missing or a value
    ''' cannot convert, the exception is caught part-way through: the earlier properties keep their
    ''' new values and the later ones keep their old ones.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1KhoanMuc As DataRow)
        Try
            If Not IsDBNull(drbit1KhoanMuc.Item("ID_KM")) Then
                ID_KM = drbit1KhoanMuc.Item("ID_KM")
            Else
                ID_KM = 0
            End If
            If Not IsDBNull(drbit1KhoanMuc.Item("MA_KM")) Then
                MA_KM = drbit1KhoanMuc.Item("MA_KM")
            Else
                MA_KM = ""
            End If
            If Not IsDBNull(drbit1KhoanMuc.Item("TEN_KM")) Then
                TEN_KM = drbit1KhoanMuc.Item("TEN_KM")
            Else
                TEN_KM = ""
            End If
            If Not IsDBNull(drbit1KhoanMuc.Item("BAC_KM")) Then
                BAC_KM = drbit1KhoanMuc.Item("BAC_KM")
            Else
                BAC_KM = 0
            End If
            If Not IsDBNull(drbit1KhoanMuc.Item("ID_KM_ME")) Then
                ID_KM_ME = drbit1KhoanMuc.Item("ID_KM_ME")
            Else
                ID_KM_ME = 0
            End If
            If Not IsDBNull(drbit1KhoanMuc.Item("CHI_TIET")) Then
                CHI_TIET = drbit1KhoanMuc.Item("CHI_TIET")
            Else
                CHI_TIET = False
            End If
            If Not IsDBNull(drbit1KhoanMuc.Item("MA_TK_MD")) Then
                MA_TK_MD = drbit1KhoanMuc.Item("MA_TK_MD")
            Else
                MA_TK_MD = ""
            End If
            If Not IsDBNull(drbit1KhoanMuc.Item("USER_ID")) Then
                USER_ID = drbit1KhoanMuc.Item("USER_ID")
            Else
                USER_ID = 0
            End If
            If Not IsDBNull(drbit1KhoanMuc.Item("ID_BP")) Then
                ID_BP = drbit1KhoanMuc.Item("ID_BP")
            Else
                ID_BP = 0
            End If
            If Not IsDBNull(drbit1KhoanMuc.Item("ID_DV")) Then
                ID_DV = drbit1KhoanMuc.Item("ID_DV")
            Else
                ID_DV = 0
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Same column-by-column mapping as ImportFromDR, but it reads cell values from the given grid
    ''' row by column name. The grid must define all ten column names, and the same partial-update
    ''' behaviour applies when a lookup or conversion fails.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, "ID_KM")) Then
                ID_KM = C1Grid(_row, "ID_KM")
            Else
                ID_KM = 0
            End If
            If Not IsDBNull(C1Grid(_row, "MA_KM")) Then
                MA_KM = C1Grid(_row, "MA_KM")
            Else
                MA_KM = ""
            End If
            If Not IsDBNull(C1Grid(_row, "TEN_KM")) Then
                TEN_KM = C1Grid(_row, "TEN_KM")
            Else
                TEN_KM = ""
            End If
            If Not IsDBNull(C1Grid(_row, "BAC_KM")) Then
                BAC_KM = C1Grid(_row, "BAC_KM")
            Else
                BAC_KM = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_KM_ME")) Then
                ID_KM_ME = C1Grid(_row, "ID_KM_ME")
            Else
                ID_KM_ME = 0
            End If
            If Not IsDBNull(C1Grid(_row, "CHI_TIET")) Then
                CHI_TIET = C1Grid(_row, "CHI_TIET")
            Else
                CHI_TIET = False
            End If
            If Not IsDBNull(C1Grid(_row, "MA_TK_MD")) Then
                MA_TK_MD = C1Grid(_row, "MA_TK_MD")
            Else
                MA_TK_MD = ""
            End If
            If Not IsDBNull(C1Grid(_row, "USER_ID")) Then
                USER_ID = C1Grid(_row, "USER_ID")
            Else
                USER_ID = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_BP")) Then
                ID_BP = C1Grid(_row, "ID_BP")
            Else
                ID_BP = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_DV")) Then
                ID_DV = C1Grid(_row, "ID_DV")
            Else
                ID_DV = 0
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Writes all ten properties, ID_KM included, into an existing DataRow. The row's table must
    ''' have every column, with types that accept these values. A failure stops the copy at that
    ''' column and is only logged.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As System.Data.DataRow)
        Try
            dr.Item("ID_KM") = ID_KM
            dr.Item("MA_KM") = MA_KM
            dr.Item("TEN_KM") = TEN_KM
            dr.Item("BAC_KM") = BAC_KM
            dr.Item("ID_KM_ME") = ID_KM_ME
            dr.Item("CHI_TIET") = CHI_TIET
            dr.Item("MA_TK_MD") = MA_TK_MD
            dr.Item("USER_ID") = USER_ID
            dr.Item("ID_BP") = ID_BP
            dr.Item("ID_DV") = ID_DV

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Writes the ten properties into the grid row by column name. It stops at the first missing
    ''' column or rejected value, leaving the earlier cells already changed.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            C1Grid(_row, "ID_KM") = ID_KM
            C1Grid(_row, "MA_KM") = MA_KM
            C1Grid(_row, "TEN_KM") = TEN_KM
            C1Grid(_row, "BAC_KM") = BAC_KM
            C1Grid(_row, "ID_KM_ME") = ID_KM_ME
            C1Grid(_row, "CHI_TIET") = CHI_TIET
            C1Grid(_row, "MA_TK_MD") = MA_TK_MD
            C1Grid(_row, "USER_ID") = USER_ID
            C1Grid(_row, "ID_BP") = ID_BP
            C1Grid(_row, "ID_DV") = ID_DV

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Values come in a fixed order: ID_KM, MA_KM, TEN_KM, BAC_KM, ID_KM_ME, CHI_TIET, MA_TK_MD,
    ''' USER_ID, ID_BP, ID_DV. Callers that read by index depend on this order. Nothing is returned
    ''' only after an exception.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Return New ArrayList _
            From {ID_KM, MA_KM, TEN_KM, BAC_KM, ID_KM_ME, CHI_TIET, _
                MA_TK_MD, USER_ID, ID_BP, ID_DV}
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Restores the parameterless constructor's defaults. Load calls it when no row matches.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_KM = 0
            MA_KM = ""
            TEN_KM = ""
            BAC_KM = 0
            ID_KM_ME = 0
            CHI_TIET = False
            MA_TK_MD = ""
            USER_ID = 0
            ID_BP = 0
            ID_DV = 0

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
    End Sub

#Region "Extended properties and method"

    ''' <summary>
    ''' Used as the table argument of Db.CompareChanged in all three cached loaders. LocalizedData
    ''' also uses it as the prefix of the localisation table name, giving bit1KhoanMuc_Localized by
    ''' default.
    ''' </summary>
    Private m_TableName As String = "bit1KhoanMuc"
    Public Property TableName As String
        Get
            Return m_TableName
        End Get
        Set(value As String)
            m_TableName = value
        End Set
    End Property

    ''' <summary>
    ''' Each read calls LoadTable and stores its result, so a table assigned through the setter is
    ''' replaced on the next read.
    ''' </summary>
    Dim m_DataSource As DataTable = Nothing
    Public Property DataSource() As DataTable
        Get
            m_DataSource = LoadTable()
            Return m_DataSource
        End Get
        Set(value As DataTable)
            m_DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Name of the extra column that the cached loaders add when LanguageMode is non-zero. It stays
    ''' empty until first read, and then becomes "TEN_KM_Localized" unless a caller has set another
    ''' name.
    ''' </summary>
    Dim m_LocalizedName As String
    Public Property LocalizedName As String
        Get
            If String.IsNullOrEmpty(m_LocalizedName) Then
                m_LocalizedName = String.Format("{0}_Localized", "TEN_KM")
            End If
            Return m_LocalizedName
        End Get
        Set(value As String)
            m_LocalizedName = value
        End Set
    End Property

    ''' <summary>Load full bit1KhoanMuc</summary>
    ''' <returns>Bang bit1KhoanMuc</returns>
    Public Function LoadTable() As DataTable
        ' Every row ordered by MA_KM, served from DefaultCache when possible, so repeated calls
        ' can return the same DataTable instance.
        Dim sSQL As String
        sSQL = "SELECT * FROM [bit1KhoanMuc] ORDER BY MA_KM"
        Dim dtbit1KhoanMuc As DataTable = Nothing
        Try
            ' String.GetHashCode returns an Integer, which is turned into a String here to serve
            ' as the cache key. Identical SQL text yields the same key within a running process.
            Dim hashCode As String = sSQL.GetHashCode
            dtbit1KhoanMuc = DefaultCache.GetCache(hashCode)
            ' Reloads when the cache has no entry or when CompareChanged for this key and
            ' TableName returns a negative value. Otherwise the cached table is reused without
            ' querying the database.
            If (dtbit1KhoanMuc Is Nothing) OrElse ((dtbit1KhoanMuc IsNot Nothing) And (Db.CompareChanged(hashCode, TableName) < 0)) Then
                dtbit1KhoanMuc = Db.LoadTable(sSQL)
                ' Columns.IndexOf returns -1 for an absent column, so the localised column is
                ' added and filled at most once per loaded table, and only when LanguageMode is
                ' non-zero.
                If (App.LanguageMode <> 0) AndAlso (dtbit1KhoanMuc.Columns.IndexOf(LocalizedName) < 0) Then
                    Dim newColumn As New DataColumn(LocalizedName, GetType(System.String))
                    dtbit1KhoanMuc.Columns.Add(newColumn)
                    ' Passes ID_KM as the source column and the mapping text "Name:" followed by
                    ' the localised column name, e.g. "Name:TEN_KM_Localized".
                    LocalizedData(dtbit1KhoanMuc, "ID_KM", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                End If
                ' The table is stored first, and CommitChanged is then called with the same key
                ' after every reload. This pairs the cached copy with the CompareChanged check
                ' above.
                DefaultCache.SetCache(hashCode, dtbit1KhoanMuc)
                DefaultCache.CommitChanged(hashCode)
            End If
            If dtbit1KhoanMuc IsNot Nothing Then
                ' The cached instance is shared by every caller of this query. Clearing the
                ' RowFilter removes any filter an earlier caller left on DefaultView.
                dtbit1KhoanMuc.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        Return dtbit1KhoanMuc
    End Function

    ''' <summary>Lấy danh sách tất cả các bit1KhoanMuc</summary>
    Public Function SelectListSource() As DataTable
        ' sWhere is empty, so this returns the same rows and order as LoadTable. Its SQL text has
        ' different spacing, though, so it gets its own cache key and its own DataTable. On error
        ' it shows ex.Message without App.Message_Error.
        Dim sSQL = ""
        Dim sWhere = ""
        sSQL = "SELECT *  FROM [bit1KhoanMuc]  "
        sSQL &= sWhere & " ORDER BY MA_KM"
        Dim dt As DataTable = Nothing
        Try
            Dim hashCode As String = sSQL.GetHashCode
            dt = DefaultCache.GetCache(hashCode)
            If (dt Is Nothing) OrElse ((dt IsNot Nothing) And (Db.CompareChanged(hashCode, TableName) < 0)) Then
                dt = Db.LoadTable(sSQL)
                If (App.LanguageMode <> 0) AndAlso (dt.Columns.IndexOf(LocalizedName) < 0) Then
                    Dim newColumn As New DataColumn(LocalizedName, GetType(System.String))
                    dt.Columns.Add(newColumn)
                    LocalizedData(dt, "ID_KM", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                End If
                DefaultCache.SetCache(hashCode, dt)
                DefaultCache.CommitChanged(hashCode)
            End If
            If dt IsNot Nothing Then
                dt.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message())
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Loads the first row whose MA_KM equals the argument. The argument hides the property of the
    ''' same name. When no row matches, the properties keep their previous values instead of being
    ''' reset. Errors are shown with MsgBox rather than Fx.ThongBao.
    ''' </summary>
    Public Sub Load4MACP(ByVal MA_KM As String)
        Dim SQLString As String = "" & _
            "SELECT * " & _
            "FROM [bit1KhoanMuc] " & _
            "WHERE (MA_KM = @MA_KM)"
        Try
            Dim prc As DbParameter() = {New DbParameter("@MA_KM", MA_KM)}

            Dim tblbit1KhoanMuc As DataTable = Db.LoadTable(SQLString, prc)

            If tblbit1KhoanMuc.Rows.Count > 0 Then
                ImportFromDR(tblbit1KhoanMuc.Rows(0))
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            MsgBox(App.Message_Error & ex.Message)
        End Try
    End Sub

    Public Function LoadFullTable() As DataTable
        Dim sSQL As String
        ' A self-join adds MA_CP_ME, the MA_KM of the row that ID_KM_ME points to. Because it is a
        ' LEFT JOIN, rows whose ID_KM_ME matches no ID_KM are still returned, with MA_CP_ME as
        ' NULL.
        sSQL = "SELECT kmm.MA_KM as MA_CP_ME,km.* FROM bit1Khoanmuc km LEFT JOIN bit1Khoanmuc kmm ON kmm.ID_KM=km.ID_KM_ME ORDER BY km.MA_KM"
        Dim dtbit1KhoanMuc As DataTable = Nothing
        Try
            Dim hashCode As String = sSQL.GetHashCode
            dtbit1KhoanMuc = DefaultCache.GetCache(hashCode)
            ' This table uses the same TableName in CompareChanged as LoadTable and
            ' SelectListSource. Only the cache key, built from this different SQL text, keeps the
            ' three cached tables apart.
            If (dtbit1KhoanMuc Is Nothing) OrElse ((dtbit1KhoanMuc IsNot Nothing) And (Db.CompareChanged(hashCode, TableName) < 0)) Then
                dtbit1KhoanMuc = Db.LoadTable(sSQL)
                If (App.LanguageMode <> 0) AndAlso (dtbit1KhoanMuc.Columns.IndexOf(LocalizedName) < 0) Then
                    Dim newColumn As New DataColumn(LocalizedName, GetType(System.String))
                    dtbit1KhoanMuc.Columns.Add(newColumn)
                    LocalizedData(dtbit1KhoanMuc, "ID_KM", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                End If
                DefaultCache.SetCache(hashCode, dtbit1KhoanMuc)
                DefaultCache.CommitChanged(hashCode)
            End If
            If dtbit1KhoanMuc IsNot Nothing Then
                dtbit1KhoanMuc.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message)
        End Try
        Return dtbit1KhoanMuc
    End Function

    ''' <summary>
    ''' Returns at once when App.LanguageMode is 0, whatever languageMode is passed. Otherwise it
    ''' builds one mapping from "&lt;TableName&gt;_Localized" (key column "Id") to sourceColumn with
    ''' the given transform text. Db.MappingDataTable then applies that mapping to sourceTable in
    ''' place, with False as its last argument.
    ''' </summary>
    Public Sub LocalizedData(sourceTable As DataTable, sourceColumn As String, transformMappings As String, languageMode As Integer)
        If App.LanguageMode = 0 Then Exit Sub
        Dim mappingConfig = New List(Of MappingInfo) From {Db.CreateLocalizationConfig(String.Format("{0}_Localized", TableName), "Id", sourceColumn, transformMappings)}
        Db.MappingDataTable(sourceTable, mappingConfig, languageMode, False)
    End Sub

#End Region

#End Region
End Class
