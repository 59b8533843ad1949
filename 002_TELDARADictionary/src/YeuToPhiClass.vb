Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager

''' <summary>
''' Holds one row of bit1YeuToPhi (cost factors). Every database method catches its own exceptions, logs them
''' and shows a message, so callers only see 0, False or Nothing on failure.
''' </summary>
Public Class YeuToPhiClass

#Region "Private"
    Private m_ID_YTP As Integer = 0
    Private m_MA_YTP As String = ""
    Private m_TEN_YTP As String = ""
    Private m_GHI_CHU As String = ""
#End Region

#Region "Public Properties"
    Public Property ID_YTP() As Integer
        Get
            Return m_ID_YTP
        End Get
        Set(ByVal value As Integer)
            m_ID_YTP = value
        End Set
    End Property

    Public Property MA_YTP() As String
        Get
            Return m_MA_YTP
        End Get
        Set(ByVal value As String)
            m_MA_YTP = value
        End Set
    End Property

    Public Property TEN_YTP() As String
        Get
            Return m_TEN_YTP
        End Get
        Set(ByVal value As String)
            m_TEN_YTP = value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return m_GHI_CHU
        End Get
        Set(ByVal value As String)
            m_GHI_CHU = value
        End Set
    End Property

#End Region

#Region "Public Methods"

    Public Sub Load(Optional ByVal _ID_YTP As Integer = 0)
        Dim SQLString As String = "SELECT * FROM [bit1YeuToPhi] WHERE (ID_YTP = @ID_YTP)"
        Try
            Dim prc As DbParameter() = {New DbParameter("@ID_YTP", IIf(_ID_YTP > 0, _ID_YTP, ID_YTP))}
            Dim tbl As DataTable = Db.LoadTable(SQLString, prc)
            If tbl.Rows.Count > 0 Then
                ImportFromDR(tbl.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
    End Sub

    ''' <summary>Returns 1 and sets ID_YTP to the new key, or 0 after an error.</summary>
    Public Function Insert() As Integer
        Dim ReturnValue As Integer = 0
        Dim SQLString As String = "INSERT INTO [bit1YeuToPhi] (MA_YTP, TEN_YTP, GHI_CHU) VALUES (@MA_YTP, @TEN_YTP, @GHI_CHU);SELECT IsNULL(@@IDENTITY,0)"
        Try
            Dim prc As DbParameter() = { New DbParameter("@MA_YTP", MA_YTP), New DbParameter("@TEN_YTP", TEN_YTP), New DbParameter("@GHI_CHU", GHI_CHU) }
            ID_YTP = DataHelper.Parse(Of Integer)(Db.ExecuteScalar(SQLString, prc))
            ReturnValue = 1
            LogHelper.SaveToDB(21, "Thêm mới bản ghi MA_YTP=" & MA_YTP)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        Return ReturnValue
    End Function

    Public Function Update() As Integer
        Dim ReturnValue As Integer = 0
        Dim SQLString As String = "UPDATE [bit1YeuToPhi] SET MA_YTP = @MA_YTP, TEN_YTP = @TEN_YTP, GHI_CHU = @GHI_CHU WHERE (ID_YTP = @ID_YTP)"
        Try
            Dim prc As DbParameter() = {New DbParameter("@ID_YTP", ID_YTP), New DbParameter("@MA_YTP", MA_YTP), New DbParameter("@TEN_YTP", TEN_YTP), New DbParameter("@GHI_CHU", GHI_CHU) }
            ReturnValue = Db.Execute(SQLString, prc)
            LogHelper.SaveToDB(31, "Sửa bản ghi MA_YTP=" & MA_YTP)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        Return ReturnValue
    End Function

    ''' <summary>An argument of 0 deletes the row whose key is the current ID_YTP.</summary>
    Public Function Delete(Optional ByVal _ID_YTP As Integer = 0) As Integer
        Dim ReturnValue As Integer = 0
        Dim SQLString As String = "DELETE FROM [bit1YeuToPhi] WHERE (ID_YTP = @ID_YTP)"
        Try
            Dim prc As DbParameter() = {New DbParameter("@ID_YTP", IIf(_ID_YTP > 0, _ID_YTP, ID_YTP))}
            ReturnValue = Db.Execute(SQLString, prc)
            LogHelper.SaveToDB(40, "Xóa bản ghi MA_YTP=" & MA_YTP)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        Return ReturnValue
    End Function

    ''' <summary>True when a row already uses the code.</summary>
    Public Function Exist(ByVal _MA_YTP As String) As Boolean
        Return ExistExID(_MA_YTP, 0)
    End Function

    ''' <summary>True when a row other than ExID uses the code, so a record being edited is not its own duplicate.</summary>
    Public Function Exist(ByVal _MA_YTP As String, ByVal ExID As Integer) As Boolean
        Return ExistExID(_MA_YTP, ExID)
    End Function

    Public Function ExistExID(ByVal _MA_YTP As String, ByVal ExID As Integer) As Boolean
        Dim SQLString As String = "SELECT Count(*) FROM [bit1YeuToPhi] WHERE (MA_YTP = @MA_YTP) AND (ID_YTP <> @ID_YTP)"
        Try
            Dim prc As DbParameter() = {New DbParameter("@MA_YTP", If(_MA_YTP, "")), New DbParameter("@ID_YTP", ExID)}
            Return DataHelper.Parse(Of Integer)(Db.ExecuteScalar(SQLString, prc)) > 0
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        Return False
    End Function

    ''' <summary>DBNull columns become the same defaults as ResetValue.</summary>
    Public Sub ImportFromDR(ByVal _RowInfo As DataRow)
        Try
            ID_YTP = If(IsDBNull(_RowInfo("ID_YTP")), 0, DataHelper.Parse(Of Integer)(_RowInfo("ID_YTP")))
            MA_YTP = If(IsDBNull(_RowInfo("MA_YTP")), "", DataHelper.Parse(Of String)(_RowInfo("MA_YTP")))
            TEN_YTP = If(IsDBNull(_RowInfo("TEN_YTP")), "", DataHelper.Parse(Of String)(_RowInfo("TEN_YTP")))
            GHI_CHU = If(IsDBNull(_RowInfo("GHI_CHU")), "", DataHelper.Parse(Of String)(_RowInfo("GHI_CHU")))
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
    End Sub

    Public Sub ResetValue()
        ID_YTP = 0
        MA_YTP = ""
        TEN_YTP = ""
        GHI_CHU = ""
    End Sub

    Public Property TableName As String = "bit1YeuToPhi"

    ''' <summary>The whole table ordered by code, cached until the table changes.</summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String = "SELECT * FROM [bit1YeuToPhi] ORDER BY MA_YTP"
        Dim dt As DataTable = Nothing
        Try
            Dim hashCode As String = sSQL.GetHashCode
            dt = DefaultCache.GetCache(hashCode)
            If (dt Is Nothing) OrElse (Db.CompareChanged(hashCode, TableName) < 0) Then
                dt = Db.LoadTable(sSQL)
                DefaultCache.SetCache(hashCode, dt)
                DefaultCache.CommitChanged(hashCode)
            End If
            If dt IsNot Nothing Then dt.DefaultView.RowFilter = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        Return dt
    End Function

    ''' <summary>The SelectList rule of the dictionaries (SelectListForm.SelectRow).</summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function

#End Region
End Class
