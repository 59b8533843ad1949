Imports System
Imports System.Data
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.LogManager


''' <summary>
''' One province or city row of bit1TinhThanhPho, with load, save and duplicate-code checks plus a
''' cached full list.
''' </summary>
Public Class TinhThanhPhoClass

   Private mID_TINH As Int32
   Private mMA_TINH As String
   Private mTEN_TINH As String
   Private mUSER_ID As Int32

   Public Sub New()
      mID_TINH = 0
      mMA_TINH = ""
      mTEN_TINH = ""
      mUSER_ID = 0
   End Sub

   Public Sub New(ByVal ID_TINH As Int32, ByVal MA_TINH As String, ByVal TEN_TINH As String, ByVal USER_ID As Int32)
      mID_TINH = ID_TINH
      mMA_TINH = MA_TINH
      mTEN_TINH = TEN_TINH
      mUSER_ID = USER_ID
   End Sub

   Public Property ID_TINH() As Int32
      Get
         Return mID_TINH
      End Get
      Set(ByVal Value As Int32)
         mID_TINH = Value
      End Set
   End Property

   Public Property MA_TINH() As String
      Get
         Return mMA_TINH
      End Get
      Set(ByVal Value As String)
         mMA_TINH = Value
      End Set
   End Property

   Public Property TEN_TINH() As String
      Get
         Return mTEN_TINH
      End Get
      Set(ByVal Value As String)
         mTEN_TINH = Value
      End Set
   End Property

   Public Property USER_ID() As Int32
      Get
         Return mUSER_ID
      End Get
      Set(ByVal Value As Int32)
         mUSER_ID = Value
      End Set
   End Property

   Public Sub Load(Optional ByVal ID_TINH As Int32 = 0)
      Dim SQLString As String = "SELECT * FROM [bit1TinhThanhPho] WHERE (ID_TINH = @ID_TINH)"
      Try
         Dim prms(0) As DbParameter
         ' An ID_TINH of 0 or less means load this instance's own ID_TINH.
         prms(0) = New DbParameter("@ID_TINH", IIf(ID_TINH > 0, ID_TINH, Me.ID_TINH))
         Dim dt As DataTable = Db.LoadTable(SQLString, prms)
         If dt.Rows.Count > 0 Then
            ImportFromDR(dt.Rows(0))
         Else
            ' With no matching row, all fields go back to defaults so values from an earlier
            ' record do not stay.
            ResetValue()
         End If
      Catch ex As Exception
         LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
         Fx.ThongBao(App.Message_Error + ex.Message)
      End Try
   End Sub

   Public Function Insert() As Int32
      Dim _result As Int32 = 0
      Dim SQLString As String
      SQLString = "INSERT INTO [bit1TinhThanhPho] (MA_TINH, TEN_TINH, USER_ID) " & _
         " VALUES (@MA_TINH, @TEN_TINH, @USER_ID)"
      Try
         Dim prms(2) As DbParameter
         prms(0) = New DbParameter("@MA_TINH", MA_TINH)
         prms(1) = New DbParameter("@TEN_TINH", TEN_TINH)
         prms(2) = New DbParameter("@USER_ID", USER_ID)
         ' Returns the number of rows affected, or 0 if the insert throws.
         _result = Db.Execute(SQLString, prms)
         ' Reads back the highest ID_TINH in the table as this record's id, not an id returned by
         ' the insert itself. IsNULL gives 0 when the table is empty.
         ID_TINH = CInt(Db.ExecuteScalar("SELECT IsNULL(Max(ID_TINH),0) FROM bit1TinhThanhPho"))
         LogHelper.SaveToDB(21, "Thêm mới bản ghi MA_TINH=" & MA_TINH)
      Catch ex As Exception
         LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
         Fx.ThongBao(App.Message_Error & ex.Message)
         Fx.Alert(ex.Message)
      End Try
      Return _result
   End Function ' Insert Function
   
   Public Function Update() As Int32
      Dim _result As Int32 = 0
      Dim SQLString As String
      SQLString = "UPDATE [bit1TinhThanhPho] SET " & _
         " MA_TINH = @MA_TINH," & _
         " TEN_TINH = @TEN_TINH," & _
         " USER_ID = @USER_ID" & _
         " WHERE (ID_TINH = @ID_TINH)"
      Try
         Dim prms(3) As DbParameter
         prms(0) = New DbParameter("@ID_TINH", ID_TINH)
         prms(1) = New DbParameter("@MA_TINH", MA_TINH)
         prms(2) = New DbParameter("@TEN_TINH", TEN_TINH)
         prms(3) = New DbParameter("@USER_ID", USER_ID)
         _result = Db.Execute(SQLString, prms)
         LogHelper.SaveToDB(31, "Sửa bản ghi MA_TINH=" & MA_TINH)
      Catch ex As Exception
         LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
         Fx.ThongBao(App.Message_Error & ex.Message)
         Fx.Alert(ex.Message)
      End Try
      Return _result
   End Function ' Update Function

   Public Function Delete(Optional ByVal ID_TINH As Int32 = 0) As Int32
      Dim _result As Int32 = 0
      Dim SQLString As String
      SQLString = "DELETE FROM [bit1TinhThanhPho] WHERE (ID_TINH = @ID_TINH)"
      Try
         Dim prms(0) As DbParameter
         ' An ID_TINH of 0 or less deletes this instance's own record.
         prms(0) = New DbParameter("@ID_TINH", IIf(ID_TINH > 0, ID_TINH, Me.ID_TINH))
         _result = Db.Execute(SQLString, prms)
         ' The log text uses this instance's MA_TINH, whichever id was deleted.
         LogHelper.SaveToDB(40, "Xóa bản ghi MA_TINH=" & MA_TINH)
      Catch ex As Exception
         LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
         Fx.ThongBao(App.Message_Error & ex.Message)
         Fx.Alert(ex.Message)
      End Try
      Return _result
   End Function ' Delete Function
   
   Public Function Exist(Optional ByVal MA_TINH As String = "") As Boolean
      Dim SQLString As String = "SELECT Count(*) FROM [bit1TinhThanhPho] WHERE (MA_TINH = @MA_TINH)"
      Try
         Dim prms(0) As DbParameter
         ' An empty MA_TINH checks this instance's code instead.
         prms(0) = New DbParameter("@MA_TINH", IIf(MA_TINH <> "", MA_TINH, Me.MA_TINH))
         ' Also returns False when the query fails, because the error is only logged and shown.
         If CInt(Db.ExecuteScalar(SQLString, prms)) > 0 Then
            Exist = True
            Exit Function
         End If
      Catch ex As Exception
         LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
         Fx.ThongBao(App.Message_Error & ex.Message)
      End Try
      Exist = False
   End Function
   
   Public Function ExistExID(Optional ByVal MA_TINH As String = "", Optional ByVal ExID_TINH As Int32 = 0) As Boolean
      Dim SQLString As String = "SELECT Count(*) FROM [bit1TinhThanhPho] WHERE (MA_TINH = @MA_TINH) AND (ID_TINH <> @ID_TINH)"
      Try
         Dim prms(1) As DbParameter
         prms(0) = New DbParameter("@MA_TINH", IIf(MA_TINH <> "", MA_TINH, Me.MA_TINH))
         ' An ExID_TINH of 0 or less falls back to this instance's ID_TINH. That excludes the
         ' record being edited from the duplicate check.
         prms(1) = New DbParameter("@ID_TINH", IIf(ExID_TINH > 0, ExID_TINH, ID_TINH))
         If CInt(Db.ExecuteScalar(SQLString, prms)) > 0 Then
            ExistExID = True
            Exit Function
         End If
      Catch ex As Exception
         LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
         Fx.ThongBao(App.Message_Error & ex.Message)
      End Try
      ExistExID = False
   End Function

   Public Sub ImportFromDR(ByVal drbit1TinhThanhPho As DataRow)
      Try
         ' DBNull columns become 0 or an empty string, so a partial row still leaves every field
         ' set.
         If Not IsDBNull(drbit1TinhThanhPho("ID_TINH")) Then
            ID_TINH = CInt(drbit1TinhThanhPho("ID_TINH"))
         Else
            ID_TINH = 0
         End If
         If Not IsDBNull(drbit1TinhThanhPho("MA_TINH")) Then
            MA_TINH = CStr(drbit1TinhThanhPho("MA_TINH"))
         Else
            MA_TINH = ""
         End If
         If Not IsDBNull(drbit1TinhThanhPho("TEN_TINH")) Then
            TEN_TINH = CStr(drbit1TinhThanhPho("TEN_TINH"))
         Else
            TEN_TINH = ""
         End If
         If Not IsDBNull(drbit1TinhThanhPho("USER_ID")) Then
            USER_ID = CInt(drbit1TinhThanhPho("USER_ID"))
         Else
            USER_ID = 0
         End If
      Catch ex As Exception
         LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
         Fx.ThongBao(App.Message_Error & ex.Message)
      End Try
   End Sub

   Public Sub ResetValue()
      Try
         ID_TINH = 0
         MA_TINH = ""
         TEN_TINH = ""
         USER_ID = 0
      Catch ex As Exception
         LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
         Fx.ThongBao(App.Message_Error & ex.Message)
      End Try
   End Sub

   #Region " Public Properties and Function for MasterDetail Control "

   Private m_TableName As String = "bit1TinhThanhPho"
   Public Property TableName() As String
      Get
         Return m_TableName
      End Get
      Set(ByVal value As String)
         m_TableName = value
      End Set
   End Property

   Private m_DataSource As DataTable = Nothing
   Public Property DataSource() As DataTable
      Get
         ' Every read reloads through LoadTable, so a value assigned with the setter is replaced
         ' on the next read.
         m_DataSource = LoadTable()
         Return m_DataSource
      End Get
      Set(ByVal value As DataTable)
         m_DataSource = value
      End Set
   End Property

   Private m_LocalizedName As String
   Public Property LocalizedName() As String
      Get
         If String.IsNullOrEmpty(m_LocalizedName) Then
            ' Defaults to "TEN_TINH_Localized" when nothing has been set.
            m_LocalizedName = String.Format("{0}_Localized", "TEN_TINH")
         End If
         Return m_LocalizedName
      End Get
      Set(ByVal value As String)
         m_LocalizedName = value
      End Set
   End Property

   Public Function LoadTable() As DataTable
      Dim sql As String = "SELECT * FROM [bit1TinhThanhPho] ORDER BY MA_TINH"
      Dim _result As DataTable = Nothing
      Try
         ' The key is the hash of the fixed query text, so every instance shares one cache entry.
         Dim CacheItemName As String = CStr(sql.GetHashCode())
         _result = CType(DefaultCache.GetCache(CacheItemName), DataTable)
         ' Reloads when nothing is cached or when CompareChanged returns a negative value for this
         ' key and TableName. Otherwise the cached table is reused.
         If _result Is Nothing OrElse (_result IsNot Nothing And Db.CompareChanged(CacheItemName, TableName) < 0) Then
            _result = Db.LoadTable(sql)
            ' The localized column is added only in a non-zero language mode and only once. It is
            ' then filled through LocalizedData, matched on ID_TINH.
            If App.LanguageMode <> 0 AndAlso _result.Columns.IndexOf(LocalizedName) < 0 Then
               Dim LocalizedCol As DataColumn = New DataColumn(LocalizedName, GetType(System.String))
               _result.Columns.Add(LocalizedCol)
               LocalizedData(_result, "ID_TINH", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
            End If
            DefaultCache.SetCache(CacheItemName, _result)
            DefaultCache.CommitChanged(CacheItemName)
         End If
         If _result IsNot Nothing Then
            ' The cached table is shared, so a row filter left by an earlier caller would hide
            ' rows from this one.
            _result.DefaultView.RowFilter = ""
         End If

      Catch ex As Exception
         LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
         Fx.ThongBao(App.Message_Error & ex.Message)
      End Try
      Return _result
   End Function

   Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
       ' Expects the code in the item text, the name in SubItems(1) and the id in SubItems(2). A
       ' bad index or non-numeric id throws here, since nothing is caught.
       mMA_TINH = fListView.Items.Item(Index).Text.ToString
       mTEN_TINH = fListView.Items.Item(Index).SubItems(1).Text.ToString
       mID_TINH = CInt(fListView.Items.Item(Index).SubItems(2).Text.ToString)
   End Sub

   ''' <summary>
   ''' Unlike the optional-argument overloads, this one uses exactly the arguments given and never
   ''' falls back to instance values.
   ''' </summary>
   Public Function Exist(ByVal MA_TINH As String, ByVal ID_TINH As Integer) As Boolean
       Dim myQuery As String = "SELECT * FROM [bit1TinhThanhPho] WHERE MA_TINH = @MA_TINH AND ID_TINH <> @ID_TINH"
       Try
           Dim prms(1) As DbParameter
           prms(0) = New DbParameter("@MA_TINH", MA_TINH)
           prms(1) = New DbParameter("@ID_TINH", ID_TINH)
           If Db.LoadTable(myQuery, prms).Rows.Count > 0 Then
               Return True
           End If
       Catch ex As Exception
           LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
           Fx.Alert(ex.Message)
       End Try
       Return False
   End Function

   Public Sub LocalizedData(ByVal sourceTable As DataTable, ByVal sourceColumn As String, ByVal transformMappings As String, ByVal languageMode As Integer)
      ' Checks App.LanguageMode, not the languageMode argument; the argument is only passed on to
      ' the mapping.
      If App.LanguageMode = 0 Then
         Return
      End If
      Dim MapList As List(Of MappingInfo) = New List(Of MappingInfo)
      ' The localization source is named TableName plus "_Localized" and keyed on its "Id" column.
      Dim LocalizedConfig As MappingInfo = Db.CreateLocalizationConfig(String.Format("{0}_Localized", TableName),
                                               "Id",
                                               sourceColumn,
                                               transformMappings)
      MapList.Add(LocalizedConfig)

      Db.MappingDataTable(sourceTable, MapList, languageMode)
   End Sub

   #End Region

      
 End Class ' TinhThanhPhoClass Class
 
