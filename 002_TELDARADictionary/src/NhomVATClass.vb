Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager

''' <summary>
''' Holds one row of bit1NhomVAT (VAT groups). Every database method catches its own exceptions, logs them
''' and shows a message, so callers only see 0, False or Nothing on failure (True from a
''' duplicate-code check, so the code is not taken as free).
''' </summary>
Public Class NhomVATClass

#Region "Private"
    Private m_ID_NHOM_VAT As Integer = 0
    Private m_MA_NHOM_VAT As String = ""
    Private m_TEN_NHOM_VAT As String = ""
    Private m_TY_LE As Decimal = 0
    Private m_IsBANRA As Boolean = False
#End Region

#Region "Public Properties"
    Public Property ID_NHOM_VAT() As Integer
        Get
            Return m_ID_NHOM_VAT
        End Get
        Set(ByVal value As Integer)
            m_ID_NHOM_VAT = value
        End Set
    End Property

    Public Property MA_NHOM_VAT() As String
        Get
            Return m_MA_NHOM_VAT
        End Get
        Set(ByVal value As String)
            m_MA_NHOM_VAT = value
        End Set
    End Property

    Public Property TEN_NHOM_VAT() As String
        Get
            Return m_TEN_NHOM_VAT
        End Get
        Set(ByVal value As String)
            m_TEN_NHOM_VAT = value
        End Set
    End Property

    Public Property TY_LE() As Decimal
        Get
            Return m_TY_LE
        End Get
        Set(ByVal value As Decimal)
            m_TY_LE = value
        End Set
    End Property

    Public Property IsBANRA() As Boolean
        Get
            Return m_IsBANRA
        End Get
        Set(ByVal value As Boolean)
            m_IsBANRA = value
        End Set
    End Property

#End Region

#Region "Public Methods"

    Public Sub Load(Optional ByVal _ID_NHOM_VAT As Integer = 0)
        Dim SQLString As String = "SELECT * FROM [bit1NhomVAT] WHERE (ID_NHOM_VAT = @ID_NHOM_VAT)"
        Try
            Dim prc As DbParameter() = {New DbParameter("@ID_NHOM_VAT", IIf(_ID_NHOM_VAT > 0, _ID_NHOM_VAT, ID_NHOM_VAT))}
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

    ''' <summary>Returns 1 and sets ID_NHOM_VAT to the new key, or 0 after an error.</summary>
    Public Function Insert() As Integer
        Dim ReturnValue As Integer = 0
        Dim SQLString As String = "INSERT INTO [bit1NhomVAT] (MA_NHOM_VAT, TEN_NHOM_VAT, TY_LE, IsBANRA) VALUES (@MA_NHOM_VAT, @TEN_NHOM_VAT, @TY_LE, @IsBANRA);SELECT IsNULL(@@IDENTITY,0)"
        Try
            Dim prc As DbParameter() = { New DbParameter("@MA_NHOM_VAT", MA_NHOM_VAT), New DbParameter("@TEN_NHOM_VAT", TEN_NHOM_VAT), New DbParameter("@TY_LE", TY_LE), New DbParameter("@IsBANRA", IsBANRA) }
            ID_NHOM_VAT = DataHelper.Parse(Of Integer)(Db.ExecuteScalar(SQLString, prc))
            ReturnValue = 1
            LogHelper.SaveToDB(21, "Thêm mới bản ghi MA_NHOM_VAT=" & MA_NHOM_VAT)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        Return ReturnValue
    End Function

    Public Function Update() As Integer
        Dim ReturnValue As Integer = 0
        Dim SQLString As String = "UPDATE [bit1NhomVAT] SET MA_NHOM_VAT = @MA_NHOM_VAT, TEN_NHOM_VAT = @TEN_NHOM_VAT, TY_LE = @TY_LE, IsBANRA = @IsBANRA WHERE (ID_NHOM_VAT = @ID_NHOM_VAT)"
        Try
            Dim prc As DbParameter() = {New DbParameter("@ID_NHOM_VAT", ID_NHOM_VAT), New DbParameter("@MA_NHOM_VAT", MA_NHOM_VAT), New DbParameter("@TEN_NHOM_VAT", TEN_NHOM_VAT), New DbParameter("@TY_LE", TY_LE), New DbParameter("@IsBANRA", IsBANRA) }
            ReturnValue = Db.Execute(SQLString, prc)
            LogHelper.SaveToDB(31, "Sửa bản ghi MA_NHOM_VAT=" & MA_NHOM_VAT)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        Return ReturnValue
    End Function

    ''' <summary>An argument of 0 deletes the row whose key is the current ID_NHOM_VAT.</summary>
    Public Function Delete(Optional ByVal _ID_NHOM_VAT As Integer = 0) As Integer
        Dim ReturnValue As Integer = 0
        Dim SQLString As String = "DELETE FROM [bit1NhomVAT] WHERE (ID_NHOM_VAT = @ID_NHOM_VAT)"
        Try
            Dim prc As DbParameter() = {New DbParameter("@ID_NHOM_VAT", IIf(_ID_NHOM_VAT > 0, _ID_NHOM_VAT, ID_NHOM_VAT))}
            ReturnValue = Db.Execute(SQLString, prc)
            LogHelper.SaveToDB(40, "Xóa bản ghi MA_NHOM_VAT=" & MA_NHOM_VAT)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
        Return ReturnValue
    End Function

    ''' <summary>True when a row already uses the code.</summary>
    Public Function Exist(ByVal _MA_NHOM_VAT As String) As Boolean
        Return ExistExID(_MA_NHOM_VAT, 0)
    End Function

    ''' <summary>True when a row other than ExID uses the code, so a record being edited is not its own duplicate.</summary>
    Public Function Exist(ByVal _MA_NHOM_VAT As String, ByVal ExID As Integer) As Boolean
        Return ExistExID(_MA_NHOM_VAT, ExID)
    End Function

    Public Function ExistExID(ByVal _MA_NHOM_VAT As String, ByVal ExID As Integer) As Boolean
        Dim SQLString As String = "SELECT Count(*) FROM [bit1NhomVAT] WHERE (MA_NHOM_VAT = @MA_NHOM_VAT) AND (ID_NHOM_VAT <> @ID_NHOM_VAT)"
        Try
            Dim prc As DbParameter() = {New DbParameter("@MA_NHOM_VAT", If(_MA_NHOM_VAT, "")), New DbParameter("@ID_NHOM_VAT", ExID)}
            Return DataHelper.Parse(Of Integer)(Db.ExecuteScalar(SQLString, prc)) > 0
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
            Return True
        End Try
        Return False
    End Function

    ''' <summary>DBNull columns become the same defaults as ResetValue.</summary>
    Public Sub ImportFromDR(ByVal _RowInfo As DataRow)
        Try
            ID_NHOM_VAT = If(IsDBNull(_RowInfo("ID_NHOM_VAT")), 0, DataHelper.Parse(Of Integer)(_RowInfo("ID_NHOM_VAT")))
            MA_NHOM_VAT = If(IsDBNull(_RowInfo("MA_NHOM_VAT")), "", DataHelper.Parse(Of String)(_RowInfo("MA_NHOM_VAT")))
            TEN_NHOM_VAT = If(IsDBNull(_RowInfo("TEN_NHOM_VAT")), "", DataHelper.Parse(Of String)(_RowInfo("TEN_NHOM_VAT")))
            TY_LE = If(IsDBNull(_RowInfo("TY_LE")), 0, DataHelper.Parse(Of Decimal)(_RowInfo("TY_LE")))
            IsBANRA = If(IsDBNull(_RowInfo("IsBANRA")), False, DataHelper.Parse(Of Boolean)(_RowInfo("IsBANRA")))
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message())
        End Try
    End Sub

    Public Sub ResetValue()
        ID_NHOM_VAT = 0
        MA_NHOM_VAT = ""
        TEN_NHOM_VAT = ""
        TY_LE = 0
        IsBANRA = False
    End Sub

    Public Property TableName As String = "bit1NhomVAT"

    ''' <summary>The whole table ordered by code, cached until the table changes.</summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String = "SELECT * FROM [bit1NhomVAT] ORDER BY MA_NHOM_VAT"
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

    ''' <summary>
    ''' The SelectList rule of the dictionaries (SelectListForm.SelectRow). LoaiPhieu is the voucher
    ''' type the caller is on; the list offers every group for it.
    ''' </summary>
    Public Function SelectList(ByVal OwnerForm As Object, ByVal ControlObject As Object, ByRef DataSource As DataTable, ByVal ResultColumns As String, ByVal KeyColumn As String, Optional ByRef KeyValue As Object = Nothing, Optional ByVal LoaiPhieu As Integer = 0) As DataRow
        If DataSource Is Nothing Then DataSource = LoadTable()
        Return SelectListForm.SelectRow(OwnerForm, ControlObject, DataSource, ResultColumns, KeyColumn, KeyValue)
    End Function

#End Region
End Class
