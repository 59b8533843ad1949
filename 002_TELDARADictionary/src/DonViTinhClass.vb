Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.LogManager

''' <summary>
''' Holds one row of bit1DonViTinh and runs its database operations. Every method catches its own
''' exceptions, logs them, shows an alert, and returns a default value instead of throwing.
''' </summary>
Public Class DonViTinhClass
    Private mID_DVT As Integer
    Private mMA_DVT As String
    Private mTEN_DVT As String
    Private mUSER_ID As Integer
    Private m_TableName As String = "bit1DonViTinh"
    Private m_DataSource As DataTable = Nothing
    Public Sub New()
        MyBase.New()
        mID_DVT = 0
        mMA_DVT = ""
        mTEN_DVT = ""
        mUSER_ID = 0
    End Sub

    Public Sub New(ByVal ID_DVT As Integer,
                   ByVal MA_DVT As String,
                   ByVal TEN_DVT As String,
                   ByVal USER_ID As Integer)
        mID_DVT = ID_DVT
        mMA_DVT = MA_DVT
        mTEN_DVT = TEN_DVT
        mUSER_ID = USER_ID

    End Sub

    Public Property ID_DVT() As Integer
        Get
            Return mID_DVT
        End Get
        Set(ByVal Value As Integer)
            mID_DVT = Value
        End Set
    End Property

    Public Property MA_DVT() As String
        Get
            Return mMA_DVT
        End Get
        Set(ByVal Value As String)
            mMA_DVT = Value
        End Set
    End Property

    Public Property TEN_DVT() As String
        Get
            Return mTEN_DVT
        End Get
        Set(ByVal Value As String)
            mTEN_DVT = Value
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


    Public Sub Load(ByVal ID_DVT As Long)
        Dim strSQL As String = "SELECT * FROM [bit1DonViTinh] WHERE (ID_DVT = @ID_DVT)"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_DVT", ID_DVT, False)
            Dim DRG As DataTable = Db.LoadTable(strSQL, arrParam, False)
            If DRG.Rows.Count > 0 Then
                ' When no row matches, the instance keeps its previous field values.
                GETfromDR(DRG.Rows(0))
            End If
        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.Load()", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Public Function Insert() As Integer
        Dim intResult As Integer = 0
        Dim strSQL As String = "INSERT INTO [bit1DonViTinh] " _
                            & "(MA_DVT, TEN_DVT, USER_ID) " _
                            & " VALUES (@MA_DVT, @TEN_DVT, @USER_ID)"
        Try

            Dim arrParam(2) As DbParameter
            arrParam(0) = New DbParameter("@MA_DVT", MA_DVT, False)
            arrParam(1) = New DbParameter("@TEN_DVT", TEN_DVT, False)
            arrParam(2) = New DbParameter("@USER_ID", USER_ID, False)
            intResult = Db.Execute(strSQL, arrParam, False)
            ' After the insert, ID_DVT is set to the largest ID in the table, or to 0 when the
            ' table is empty.
            Me.ID_DVT = CInt(Db.ExecuteScalar("SELECT isNULL(Max(ID_DVT),0) FROM bit1DonViTinh", False))
            Application.DoEvents()
            LogHelper.SaveToDB(LogFunction.Insert, "bit1DonViTinh.Insert(): Thêm mới bản ghi ID_DVT=" & Me.ID_DVT, "", "", "", "")
        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.Insert()", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' This returns the value from Db.Execute, or 0 when an exception was caught.
        Return intResult
    End Function
    Public Function Update() As Integer
        Dim intResult As Integer = 0
        Dim strSQL As String = "UPDATE [bit1DonViTinh] SET " _
                        & " MA_DVT = @MA_DVT, " _
                        & " TEN_DVT = @TEN_DVT, " _
                        & " USER_ID = @USER_ID " _
                        & " WHERE (ID_DVT = @ID_DVT)"
        Try
            Dim arrParam(3) As DbParameter
            arrParam(0) = New DbParameter("@ID_DVT", Me.ID_DVT, False)
            arrParam(1) = New DbParameter("@MA_DVT", MA_DVT, False)
            arrParam(2) = New DbParameter("@TEN_DVT", TEN_DVT, False)
            arrParam(3) = New DbParameter("@USER_ID", USER_ID, False)
            intResult = Db.Execute(strSQL, arrParam, False)
            LogHelper.SaveToDB(LogFunction.Update, "bit1DonViTinh.Update(): Sửa bản ghi ID_DVT=" & Me.ID_DVT, "", "", "", "")
        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.Update()", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return intResult
    End Function


    Public Function Delete() As Integer
        Dim intResult As Integer = 0
        Dim strSQL As String = "DELETE FROM [bit1DonViTinh] WHERE (ID_DVT = @ID_DVT)"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_DVT", Me.ID_DVT, False)

            intResult = Db.Execute(strSQL, arrParam, False)
            LogHelper.SaveToDB(LogFunction.Delete, "bit1DonViTinh.Delete(): Xóa bản ghi ID_DVT=" & Me.ID_DVT, "", "", "", "")
        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.Delete()", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return intResult
    End Function

    Public Function Exist() As Boolean
        Dim strSQL As String = "SELECT * FROM [bit1DonViTinh] WHERE (ID_DVT = @ID_DVT)"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_DVT", Me.ID_DVT, False)
            Dim DRG As DataTable = Db.LoadTable(strSQL, arrParam, False)
            If DRG.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.CheckExist()", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False

    End Function
    Public Sub GETfromDR(ByVal drlstDVT As DataRow)
        Try
            ' DBNull.ToString gives "", so a null ID_DVT or USER_ID leaves the current value in
            ' place instead of failing the conversion.
            If drlstDVT("ID_DVT").ToString <> "" Then Me.ID_DVT = CType(drlstDVT("ID_DVT").ToString, Integer)
            Me.MA_DVT = drlstDVT("MA_DVT").ToString
            Me.TEN_DVT = drlstDVT("TEN_DVT").ToString
            If drlstDVT("USER_ID").ToString <> "" Then Me.USER_ID = CType(drlstDVT("USER_ID").ToString, Integer)


        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.GETfromDR()", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property

    Public Property DataSource() As DataTable
        Get
            ' The getter always calls LoadTable, so a table assigned through the setter is never
            ' returned by this getter.
            m_DataSource = LoadTable()

            Return m_DataSource
        End Get
        Set(ByVal value As DataTable)
            m_DataSource = value
        End Set
    End Property

    Private m_LocalizedName As String
    Public Property LocalizedName As String
        Get
            If (String.IsNullOrEmpty(m_LocalizedName)) Then
                ' The default name is "TEN_DVT_Localized". It is used both as the added column's
                ' name and as the mapping target.
                m_LocalizedName = $"{NameOf(TEN_DVT)}_Localized"
            End If
            Return m_LocalizedName
        End Get
        Set(ByVal value As String)
            m_LocalizedName = value
        End Set
    End Property
    Public Function LoadTable() As DataTable
        Dim SqlQuery As String = "SELECT * FROM [bit1DonViTinh] ORDER BY MA_DVT"
        Dim result As DataTable = Nothing

        Try
            ' The cache key is the hash of the SQL text, so any change to the query text, even to
            ' the ORDER BY, uses a separate cache entry.
            Dim tableKey As String = CStr(SqlQuery.GetHashCode())

            result = CType(DefaultCache.GetCache(tableKey), DataTable)

            ' The cached table is reused unless it is missing or Db.CompareChanged for this key
            ' and TableName returns a negative value. In that case the table is reloaded,
            ' localized and cached again.
            If (result Is Nothing OrElse (result IsNot Nothing And Db.CompareChanged(tableKey, TableName) < 0)) Then
                result = Db.LoadTable(SqlQuery, False)

                ' The localized column is added only outside Vietnamese mode, and only if it is
                ' missing. This stops a second Columns.Add of the same name, which would throw.
                If (App.LanguageMode <> ELanguage.Vietnamese AndAlso result.Columns.IndexOf(LocalizedName) < 0) Then
                    Dim column = New DataColumn(LocalizedName, GetType(String))
                    result.Columns.Add(column)
                    ' With the default LocalizedName, the mapping string is
                    ' "Name:TEN_DVT_Localized", and rows are matched on ID_DVT.
                    LocalizedData(result, $"{NameOf(ID_DVT)}", $"Name:{LocalizedName}", App.LanguageMode)
                End If

                DefaultCache.SetCache(tableKey, result)
                DefaultCache.CommitChanged(tableKey)
            End If

            If (result IsNot Nothing) Then
                ' Clears any row filter left on the returned table's default view, so each caller
                ' starts with all rows visible.
                result.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogService.[Error](MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try

        Return result
    End Function

    Public Function Exist(ByVal StrMADVT As String) As Boolean
        Dim strSQL As String = "SELECT * FROM [bit1DonViTinh] WHERE (MA_DVT = @MA_DVT)"
        Try
            Dim arrParam(0) As DbParameter
            ' A null code is searched as an empty string.
            arrParam(0) = New DbParameter("@MA_DVT", If(StrMADVT, ""), False)
            Dim DRG As DataTable = Db.LoadTable(strSQL, arrParam, False)
            If DRG.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.CheckExist()", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' This counts rows with the same code but a different ID, so editing a record does not match
    ''' the record itself.
    ''' </summary>
    Public Function Exist(ByVal StrMADVT As String, ByVal IDDVT As Integer) As Boolean
        Dim strSQL As String = "SELECT * FROM [bit1DonViTinh] WHERE MA_DVT = @MA_DVT AND ID_DVT <> " & IDDVT
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@MA_DVT", If(StrMADVT, ""), False)
            Dim DRG As DataTable = Db.LoadTable(strSQL, arrParam, False)
            If DRG.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.CheckExist()", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False

    End Function

    Public Function LoadTableExID(ByVal sID_DVT As String) As DataTable
        Dim strSQL As String
        strSQL = "SELECT * FROM [bit1DonViTinh]"
        ' An empty string returns every unit. Otherwise the comma-separated entries that are not
        ' integers are skipped, and the remaining IDs are excluded.
        If sID_DVT <> "" Then
            Dim lstID As New List(Of String)
            For Each strID As String In sID_DVT.Split(","c)
                Dim intID As Integer
                If Integer.TryParse(strID.Trim(), intID) Then lstID.Add(intID.ToString())
            Next
            strSQL = strSQL & " WHERE ID_DVT NOT IN ( " + String.Join(",", lstID) & " ) "
        End If
        Dim tblDVT As DataTable = Nothing
        Try
            tblDVT = Db.LoadTable(strSQL, False)
        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.LoadTable()", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' This is Nothing when the query throws.
        Return tblDVT
    End Function

    ''' <summary>
    ''' This returns True when the unit is referenced by at least one row in bit1DonViTinhGroupSub.
    ''' </summary>
    Public Function ExistDVT_NHOM_CT(ByVal IDDVT As Integer) As Boolean
        Dim strSQL As String = "SELECT * FROM [bit1DonViTinhGroupSub] WHERE ID_DVT = " & IDDVT
        Try

            Dim DRG As DataTable = Db.LoadTable(strSQL, False)
            If DRG.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.CheckExist()", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Despite its name, this only reports whether a row with this ID exists. It does not copy any
    ''' fields into the instance.
    ''' </summary>
    Public Function LoadFromIDDVT(ByVal IDDVT As Integer) As Boolean
        Dim strSQL As String = "SELECT * FROM [bit1DonViTinh] WHERE ID_DVT = " & IDDVT
        Try
            Dim DRG As DataTable = Db.LoadTable(strSQL, False)
            If DRG.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As System.Exception
            Call LogHelper.SaveToFile(ex.Message, "Exception at bit1DonViTinh.Details", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    Public Sub SetStyleDonViTinh(ByRef _GridObject As Object, ByVal _GridColName As String, ByVal _DisplayFiled As String, Optional ByVal _DataSource As DataTable = Nothing)
        Try
            ' The grid is late-bound as Object. If it has no column with this name, the method
            ' returns without doing anything.
            If _GridObject.Cols.IndexOf(_GridColName) < 0 Then
                Return
            End If
            Dim _CellStyleDVT As C1.Win.C1FlexGrid.CellStyle = _
                CType(_GridObject.Styles("setStyleDonViTinh" & _GridColName), C1.Win.C1FlexGrid.CellStyle)
            ' A style is created only once per grid column, under the name "setStyleDonViTinh"
            ' plus the column name. Later calls reuse its DataMap, so a different _DataSource or
            ' _DisplayFiled passed later has no effect on that column.
            If _CellStyleDVT Is Nothing Then
                _CellStyleDVT = CType(_GridObject.Styles.Add("setStyleDonViTinh" & _GridColName), C1.Win.C1FlexGrid.CellStyle)
                If _DataSource Is Nothing Then _DataSource = New DonViTinhClass().LoadTable()
                Dim _ColNames As String() = New String() {"TEN_DVT", "MA_DVT"}

                ' This is the position of the display field in _ColNames. For example, "TEN_DVT"
                ' gives 0 and "MA_DVT" gives 1. A name not in the array gives -1.
                Dim _Indexfield As Integer = Array.IndexOf(_ColNames, _DisplayFiled)
                ' Cell values are keyed on ID_DVT, so the grid column must hold unit IDs, and the
                ' mapped name or code is shown in their place.
                _CellStyleDVT.DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(_DataSource, "ID_DVT", _ColNames, _Indexfield)
            End If
            _GridObject.Cols(_GridColName).Style = _CellStyleDVT
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    Public Sub LocalizedData(sourceTable As DataTable, sourceColumn As String, transformMappings As String, languageMode As Integer)
        ' The check uses App.LanguageMode, while languageMode is passed on to the mapping. Rows
        ' are matched from sourceColumn to "Id" in TableName & "_Localized", for example
        ' "bit1DonViTinh_Localized".
        If (App.LanguageMode <> ELanguage.Vietnamese) Then
            Dim listMappingInfo = New List(Of MappingInfo) From {
                Db.CreateLocalizationConfig($"{TableName}_Localized", "Id", sourceColumn, transformMappings)
                }

            Db.MappingDataTable(sourceTable, listMappingInfo, languageMode, False)
        End If
    End Sub

End Class
