' Keeps one HR_BANG_LUONG record in public properties and moves it between stored procedures,
' DataRows and callers. Load and ImportFromDR fill the properties, ExportToDR copies them into a
' row, Insert and Update send them back, and ResetValue restores the same defaults the property
' initializers set. Every procedure name and parameter name is built by putting Db.Prefix in front
' of a fixed text. Most methods catch their own exceptions, log them through LogService, show the
' message through Fx and then return a default such as False, zero or Nothing; Delete alone
' rethrows. A lazily loaded ThamSoTinhLuong dictionary and several table queries keyed by
' arguments sit beside the record.
Imports TELDARA.Dictionary
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.LogManager


''' <summary>
''' Each instance holds at most one record; the query methods that take arguments use those
''' arguments and never read or change the instance's properties.
''' </summary>
Public Class bit2NhanSuBangLuong

#Region " Class Properties "
    ''' <summary>
    ''' Key of the record; 0 means no record. Load, Exist and Delete fall back to it when called
    ''' without an argument, and Insert overwrites it with the key the insert procedure returns.
    ''' </summary>
    Public Property ID_BANG_LUONG As Integer = Nothing
    Public Property MA_BANG_LUONG As String = String.Empty
    Public Property TEN_BANG_LUONG As String = String.Empty
    Public Property NAM As Integer = Nothing
    Public Property THANG As Integer = Nothing
    ''' <summary>
    ''' 1900-01-01 is the date that the initializers, ResetValue and ImportFromDR all fall back to,
    ''' so callers can test for it to see an unset date.
    ''' </summary>
    Public Property TU_NGAY As Date = DateSerial(1900, 1, 1)
    Public Property DEN_NGAY As Date = DateSerial(1900, 1, 1)
    Public Property ID_LOAI_BANG_LUONG As Integer = Nothing
    Public Property STT As Integer = Nothing
    Public Property ID_DV As Integer = Nothing
    Public Property ID_BP As Integer = Nothing
    Public Property ID_SP As Integer = Nothing
    Public Property ID_KM As Integer = Nothing
    Public Property ID_VV As Integer = Nothing
    Public Property ID_YTP As Integer = Nothing
    Public Property ID_TT As Integer = Nothing
    ''' <summary>
    ''' Decimal initialized with Nothing becomes 0D, just as the Integer properties become 0.
    ''' </summary>
    Public Property TY_GIA As Decimal = Nothing
    Public Property ID_BANG_CONG As Integer = Nothing
    Public Property CONG_CHUAN As Decimal = Nothing
    Public Property DIEN_GIAI As String = String.Empty
    ''' <summary>
    ''' NGAY_TAO and NGAY_SUA are only ever filled from rows; neither Insert nor Update sends them,
    ''' so changing them here has no effect on the database.
    ''' </summary>
    Public Property NGAY_TAO As Date = DateSerial(1900, 1, 1)
    Public Property NGAY_SUA As Date = DateSerial(1900, 1, 1)
    Public Property NGUOI_SUA As String = String.Empty
#End Region

#Region " Constructors "
    Public Sub New()
    End Sub
#End Region

#Region " Class Methods "
    ''' <summary>
    ''' An argument of 0 means use the current ID_BANG_LUONG. Only the first returned row is read;
    ''' with no rows every property is reset, so Load(5) for a missing key leaves ID_BANG_LUONG at
    ''' 0. If ImportFromDR throws midway, the properties already copied keep their new values.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_BANG_LUONG As Integer = 0)
        Try
            ' Any nonzero argument wins, including a negative one, whereas Delete only takes an
            ' argument above 0.
            Dim _Parameters As New List(Of DbParameter) From {
                New DbParameter(Db.Prefix & "ID_BANG_LUONG", IIf(_ID_BANG_LUONG <> 0, _ID_BANG_LUONG, ID_BANG_LUONG))
            }
            Dim tbl As DataTable = Db.LoadTable(Db.Prefix & "HR_BANG_LUONG_LOAD", _Parameters)
            If tbl.Rows.Count > 0 Then
                ImportFromDR(tbl.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing after an error, so callers must check the result before using it.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Try
            Return Db.LoadTable(Db.Prefix & "HR_BANG_LUONG_SELECT")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' False comes back both when the procedure says no and when the call fails, so the result
    ''' alone cannot tell the two apart.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_BANG_LUONG As Integer = 0) As Boolean
        Try
            Dim _Parameters As New List(Of DbParameter) From {
                New DbParameter(Db.Prefix & "ID_BANG_LUONG", IIf(_ID_BANG_LUONG <> 0, _ID_BANG_LUONG, ID_BANG_LUONG))
            }
            Return DataHelper.Parse(Of Boolean)(Db.ExecuteScalar(Db.Prefix & "HR_BANG_LUONG_EXIST", _Parameters))
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Sends every property except ID_BANG_LUONG, NGAY_TAO and NGAY_SUA. The scalar the procedure
    ''' returns becomes the new ID_BANG_LUONG, so a following Update or Delete targets the new row.
    ''' On failure it returns 0 and leaves ID_BANG_LUONG unchanged.
    ''' </summary>
    Public Function Insert() As Integer
        Dim Sql As String
        Try
            Dim _Parameters As New List(Of DbParameter)
            _Parameters.Add(New DbParameter(Db.Prefix & "MA_BANG_LUONG", MA_BANG_LUONG))
            _Parameters.Add(New DbParameter(Db.Prefix & "TEN_BANG_LUONG", TEN_BANG_LUONG))
            _Parameters.Add(New DbParameter(Db.Prefix & "NAM", NAM))
            _Parameters.Add(New DbParameter(Db.Prefix & "THANG", THANG))
            _Parameters.Add(New DbParameter(Db.Prefix & "TU_NGAY", TU_NGAY))
            _Parameters.Add(New DbParameter(Db.Prefix & "DEN_NGAY", DEN_NGAY))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_LOAI_BANG_LUONG", ID_LOAI_BANG_LUONG))
            _Parameters.Add(New DbParameter(Db.Prefix & "STT", STT))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_DV", ID_DV))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_BP", ID_BP))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_SP", ID_SP))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_KM", ID_KM))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_VV", ID_VV))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_YTP", ID_YTP))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_TT", ID_TT))
            _Parameters.Add(New DbParameter(Db.Prefix & "TY_GIA", TY_GIA))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_BANG_CONG", ID_BANG_CONG))
            _Parameters.Add(New DbParameter(Db.Prefix & "CONG_CHUAN", CONG_CHUAN))
            _Parameters.Add(New DbParameter(Db.Prefix & "DIEN_GIAI", DIEN_GIAI))
            _Parameters.Add(New DbParameter(Db.Prefix & "NGUOI_SUA", NGUOI_SUA))
            ' The two assignments together give Db.Prefix followed by HR_BANG_LUONG_INSERT.
            Sql = Db.Prefix & "HR_BANG_LUONG"
            Sql = Sql & "_INSERT"
            ID_BANG_LUONG = DataHelper.Parse(Of Integer)(Db.ExecuteScalar(Sql, _Parameters))
            Return ID_BANG_LUONG
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Sends the same parameters as Insert, with ID_BANG_LUONG added first. When the result of
    ''' Db.Execute parses to 0 it returns 0; otherwise it returns the current key, for example 12.
    ''' An exception also yields 0, so 0 covers both outcomes.
    ''' </summary>
    Public Function Update() As Integer
        Try
            Dim _Parameters As New List(Of DbParameter)
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_BANG_LUONG", ID_BANG_LUONG))
            _Parameters.Add(New DbParameter(Db.Prefix & "MA_BANG_LUONG", MA_BANG_LUONG))
            _Parameters.Add(New DbParameter(Db.Prefix & "TEN_BANG_LUONG", TEN_BANG_LUONG))
            _Parameters.Add(New DbParameter(Db.Prefix & "NAM", NAM))
            _Parameters.Add(New DbParameter(Db.Prefix & "THANG", THANG))
            _Parameters.Add(New DbParameter(Db.Prefix & "TU_NGAY", TU_NGAY))
            _Parameters.Add(New DbParameter(Db.Prefix & "DEN_NGAY", DEN_NGAY))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_LOAI_BANG_LUONG", ID_LOAI_BANG_LUONG))
            _Parameters.Add(New DbParameter(Db.Prefix & "STT", STT))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_DV", ID_DV))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_BP", ID_BP))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_SP", ID_SP))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_KM", ID_KM))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_VV", ID_VV))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_YTP", ID_YTP))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_TT", ID_TT))
            _Parameters.Add(New DbParameter(Db.Prefix & "TY_GIA", TY_GIA))
            _Parameters.Add(New DbParameter(Db.Prefix & "ID_BANG_CONG", ID_BANG_CONG))
            _Parameters.Add(New DbParameter(Db.Prefix & "CONG_CHUAN", CONG_CHUAN))
            _Parameters.Add(New DbParameter(Db.Prefix & "DIEN_GIAI", DIEN_GIAI))
            _Parameters.Add(New DbParameter(Db.Prefix & "NGUOI_SUA", NGUOI_SUA))
            If DataHelper.Parse(Of Integer)(Db.Execute(Db.Prefix & "HR_BANG_LUONG_UPDATE", _Parameters)) = 0 Then
                Return 0
            Else
                Return ID_BANG_LUONG
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Every column is optional: a missing column sets its property to the default instead of
    ''' keeping the old value, so a row holding only MA_BANG_LUONG leaves ID_BANG_LUONG at 0. There
    ''' is no Try here, so conversion errors reach the caller, which in Load is caught there.
    ''' </summary>
    Public Sub ImportFromDR(ByVal _RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_BANG_LUONG") >= 0 Then ID_BANG_LUONG = DataHelper.Parse(Of Integer)(_RowInfo("ID_BANG_LUONG")) Else ID_BANG_LUONG = 0
        If _RowInfo.Table.Columns.IndexOf("MA_BANG_LUONG") >= 0 Then MA_BANG_LUONG = DataHelper.Parse(Of String)(_RowInfo("MA_BANG_LUONG")) Else MA_BANG_LUONG = String.Empty
        If _RowInfo.Table.Columns.IndexOf("TEN_BANG_LUONG") >= 0 Then TEN_BANG_LUONG = DataHelper.Parse(Of String)(_RowInfo("TEN_BANG_LUONG")) Else TEN_BANG_LUONG = String.Empty
        If _RowInfo.Table.Columns.IndexOf("NAM") >= 0 Then NAM = DataHelper.Parse(Of Integer)(_RowInfo("NAM")) Else NAM = 0
        If _RowInfo.Table.Columns.IndexOf("THANG") >= 0 Then THANG = DataHelper.Parse(Of Integer)(_RowInfo("THANG")) Else THANG = 0
        If _RowInfo.Table.Columns.IndexOf("TU_NGAY") >= 0 Then TU_NGAY = DataHelper.Parse(Of Date)(_RowInfo("TU_NGAY")) Else TU_NGAY = DateSerial(1900, 1, 1)
        If _RowInfo.Table.Columns.IndexOf("DEN_NGAY") >= 0 Then DEN_NGAY = DataHelper.Parse(Of Date)(_RowInfo("DEN_NGAY")) Else DEN_NGAY = DateSerial(1900, 1, 1)
        If _RowInfo.Table.Columns.IndexOf("ID_LOAI_BANG_LUONG") >= 0 Then ID_LOAI_BANG_LUONG = DataHelper.Parse(Of Integer)(_RowInfo("ID_LOAI_BANG_LUONG")) Else ID_LOAI_BANG_LUONG = 0
        If _RowInfo.Table.Columns.IndexOf("STT") >= 0 Then STT = DataHelper.Parse(Of Integer)(_RowInfo("STT")) Else STT = 0
        If _RowInfo.Table.Columns.IndexOf("ID_DV") >= 0 Then ID_DV = DataHelper.Parse(Of Integer)(_RowInfo("ID_DV")) Else ID_DV = 0
        If _RowInfo.Table.Columns.IndexOf("ID_BP") >= 0 Then ID_BP = DataHelper.Parse(Of Integer)(_RowInfo("ID_BP")) Else ID_BP = 0
        If _RowInfo.Table.Columns.IndexOf("ID_SP") >= 0 Then ID_SP = DataHelper.Parse(Of Integer)(_RowInfo("ID_SP")) Else ID_SP = 0
        If _RowInfo.Table.Columns.IndexOf("ID_KM") >= 0 Then ID_KM = DataHelper.Parse(Of Integer)(_RowInfo("ID_KM")) Else ID_KM = 0
        If _RowInfo.Table.Columns.IndexOf("ID_VV") >= 0 Then ID_VV = DataHelper.Parse(Of Integer)(_RowInfo("ID_VV")) Else ID_VV = 0
        If _RowInfo.Table.Columns.IndexOf("ID_YTP") >= 0 Then ID_YTP = DataHelper.Parse(Of Integer)(_RowInfo("ID_YTP")) Else ID_YTP = 0
        If _RowInfo.Table.Columns.IndexOf("ID_TT") >= 0 Then ID_TT = DataHelper.Parse(Of Integer)(_RowInfo("ID_TT")) Else ID_TT = 0
        If _RowInfo.Table.Columns.IndexOf("TY_GIA") >= 0 Then TY_GIA = DataHelper.Parse(Of Decimal)(_RowInfo("TY_GIA")) Else TY_GIA = 0
        If _RowInfo.Table.Columns.IndexOf("ID_BANG_CONG") >= 0 Then ID_BANG_CONG = DataHelper.Parse(Of Integer)(_RowInfo("ID_BANG_CONG")) Else ID_BANG_CONG = 0
        If _RowInfo.Table.Columns.IndexOf("CONG_CHUAN") >= 0 Then CONG_CHUAN = DataHelper.Parse(Of Decimal)(_RowInfo("CONG_CHUAN")) Else CONG_CHUAN = 0
        If _RowInfo.Table.Columns.IndexOf("DIEN_GIAI") >= 0 Then DIEN_GIAI = DataHelper.Parse(Of String)(_RowInfo("DIEN_GIAI")) Else DIEN_GIAI = String.Empty
        If _RowInfo.Table.Columns.IndexOf("NGAY_TAO") >= 0 Then NGAY_TAO = DataHelper.Parse(Of Date)(_RowInfo("NGAY_TAO")) Else NGAY_TAO = DateSerial(1900, 1, 1)
        If _RowInfo.Table.Columns.IndexOf("NGAY_SUA") >= 0 Then NGAY_SUA = DataHelper.Parse(Of Date)(_RowInfo("NGAY_SUA")) Else NGAY_SUA = DateSerial(1900, 1, 1)
        If _RowInfo.Table.Columns.IndexOf("NGUOI_SUA") >= 0 Then NGUOI_SUA = DataHelper.Parse(Of String)(_RowInfo("NGUOI_SUA")) Else NGUOI_SUA = String.Empty
    End Sub

    ''' <summary>
    ''' Columns the row's table lacks are skipped and their cells stay untouched. Present columns
    ''' get the raw property values, including 0 keys and the 1900-01-01 dates.
    ''' </summary>
    Public Sub ExportToDR(ByRef _RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_BANG_LUONG") >= 0 Then _RowInfo("ID_BANG_LUONG") = ID_BANG_LUONG
        If _RowInfo.Table.Columns.IndexOf("MA_BANG_LUONG") >= 0 Then _RowInfo("MA_BANG_LUONG") = MA_BANG_LUONG
        If _RowInfo.Table.Columns.IndexOf("TEN_BANG_LUONG") >= 0 Then _RowInfo("TEN_BANG_LUONG") = TEN_BANG_LUONG
        If _RowInfo.Table.Columns.IndexOf("NAM") >= 0 Then _RowInfo("NAM") = NAM
        If _RowInfo.Table.Columns.IndexOf("THANG") >= 0 Then _RowInfo("THANG") = THANG
        If _RowInfo.Table.Columns.IndexOf("TU_NGAY") >= 0 Then _RowInfo("TU_NGAY") = TU_NGAY
        If _RowInfo.Table.Columns.IndexOf("DEN_NGAY") >= 0 Then _RowInfo("DEN_NGAY") = DEN_NGAY
        If _RowInfo.Table.Columns.IndexOf("ID_LOAI_BANG_LUONG") >= 0 Then _RowInfo("ID_LOAI_BANG_LUONG") = ID_LOAI_BANG_LUONG
        If _RowInfo.Table.Columns.IndexOf("STT") >= 0 Then _RowInfo("STT") = STT
        If _RowInfo.Table.Columns.IndexOf("ID_DV") >= 0 Then _RowInfo("ID_DV") = ID_DV
        If _RowInfo.Table.Columns.IndexOf("ID_BP") >= 0 Then _RowInfo("ID_BP") = ID_BP
        If _RowInfo.Table.Columns.IndexOf("ID_SP") >= 0 Then _RowInfo("ID_SP") = ID_SP
        If _RowInfo.Table.Columns.IndexOf("ID_KM") >= 0 Then _RowInfo("ID_KM") = ID_KM
        If _RowInfo.Table.Columns.IndexOf("ID_VV") >= 0 Then _RowInfo("ID_VV") = ID_VV
        If _RowInfo.Table.Columns.IndexOf("ID_YTP") >= 0 Then _RowInfo("ID_YTP") = ID_YTP
        If _RowInfo.Table.Columns.IndexOf("ID_TT") >= 0 Then _RowInfo("ID_TT") = ID_TT
        If _RowInfo.Table.Columns.IndexOf("TY_GIA") >= 0 Then _RowInfo("TY_GIA") = TY_GIA
        If _RowInfo.Table.Columns.IndexOf("ID_BANG_CONG") >= 0 Then _RowInfo("ID_BANG_CONG") = ID_BANG_CONG
        If _RowInfo.Table.Columns.IndexOf("CONG_CHUAN") >= 0 Then _RowInfo("CONG_CHUAN") = CONG_CHUAN
        If _RowInfo.Table.Columns.IndexOf("DIEN_GIAI") >= 0 Then _RowInfo("DIEN_GIAI") = DIEN_GIAI
        If _RowInfo.Table.Columns.IndexOf("NGAY_TAO") >= 0 Then _RowInfo("NGAY_TAO") = NGAY_TAO
        If _RowInfo.Table.Columns.IndexOf("NGAY_SUA") >= 0 Then _RowInfo("NGAY_SUA") = NGAY_SUA
        If _RowInfo.Table.Columns.IndexOf("NGUOI_SUA") >= 0 Then _RowInfo("NGUOI_SUA") = NGUOI_SUA
    End Sub

    ''' <summary>
    ''' Sets the same values the property initializers give, so a reset instance matches a newly
    ''' constructed one.
    ''' </summary>
    Public Sub ResetValue()
        ID_BANG_LUONG = Nothing
        MA_BANG_LUONG = String.Empty
        TEN_BANG_LUONG = String.Empty
        NAM = Nothing
        THANG = Nothing
        TU_NGAY = DateSerial(1900, 1, 1)
        DEN_NGAY = DateSerial(1900, 1, 1)
        ID_LOAI_BANG_LUONG = Nothing
        STT = Nothing
        ID_DV = Nothing
        ID_BP = Nothing
        ID_SP = Nothing
        ID_KM = Nothing
        ID_VV = Nothing
        ID_YTP = Nothing
        ID_TT = Nothing
        TY_GIA = Nothing
        ID_BANG_CONG = Nothing
        CONG_CHUAN = Nothing
        DIEN_GIAI = String.Empty
        NGAY_TAO = DateSerial(1900, 1, 1)
        NGAY_SUA = DateSerial(1900, 1, 1)
        NGUOI_SUA = String.Empty
    End Sub

    ''' <summary>
    ''' Cache behind ThamSoTinhLuong; it stays Nothing until the first Get or an explicit Set.
    ''' </summary>
    Private _ThamSoTinhLuong As Dictionary(Of String, Object)
    ''' <summary>
    ''' The first Get runs LoadThamSoTinhLuong and turns the table into a dictionary built from the
    ''' GIA_TRI and MA_THAM_SO columns. Later reads reuse that dictionary, and assigning Nothing
    ''' makes the next Get load it again.
    ''' </summary>
    Public Property ThamSoTinhLuong As Dictionary(Of String, Object)
        Get
            If _ThamSoTinhLuong Is Nothing Then
                Dim Tbl = LoadThamSoTinhLuong()
                _ThamSoTinhLuong = Tbl.ToDictionary("GIA_TRI", "MA_THAM_SO")
            End If
            Return _ThamSoTinhLuong
        End Get
        Set(value As Dictionary(Of String, Object))
            _ThamSoTinhLuong = value
        End Set
    End Property

    ''' <summary>
    ''' Adds the key if absent, otherwise overwrites it. Because it goes through the property,
    ''' calling it before any read first loads the stored values and then replaces only this one
    ''' entry. The value is stored as a boxed Decimal.
    ''' </summary>
    Public Sub SetThamSoTinhLuong(key As String, value As Decimal)
        If Not ThamSoTinhLuong.ContainsKey(key) Then
            ThamSoTinhLuong.Add(key, value)
        Else
            ThamSoTinhLuong(key) = value
        End If
    End Sub

    ''' <summary>
    ''' The parameters hide the properties of the same names, so the procedure receives the
    ''' arguments and never the instance's values. After an error it returns Nothing, and the alert
    ''' omits the App.Message_Error prefix that the other methods add.
    ''' </summary>
    Public Function LoadBangLuong(ByVal ID_BANG_LUONG As Integer, ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Dim Sql As String
        Sql = Db.Prefix & "HR_BANG_LUONG_LOAD_BY_ID_DV"
        Try
            Dim Parameters As New List(Of DbParameter)
            Parameters.Add(New DbParameter(Db.Prefix & "ID_BANG_LUONG", ID_BANG_LUONG))
            Parameters.Add(New DbParameter(Db.Prefix & "ID_DV", ID_DV))
            Parameters.Add(New DbParameter(Db.Prefix & "ID_BP", ID_BP))
            Return Db.SelectTableSP(Sql, Parameters)

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Passes both bounds unchanged to the procedure; after an error it returns Nothing.
    ''' </summary>
    Public Function LoadTableByDate(ByVal _TU_NGAY As Date, ByVal _DEN_NGAY As Date) As DataTable
        Dim Sql As String
        Sql = Db.Prefix & "HR_BANG_LUONG_LOAD_BY_DATE"
        Try
            Dim Parameters As New List(Of DbParameter) From {
                           New DbParameter(Db.Prefix & "TU_NGAY", _TU_NGAY),
                           New DbParameter(Db.Prefix & "DEN_NGAY", _DEN_NGAY)}
            Return Db.SelectTableSP(Sql, Parameters)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' A positive argument is used, anything else falls back to ID_BANG_LUONG, so both Delete(0)
    ''' and Delete(-3) act on the current key.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_BANG_LUONG As Integer = 0) As Integer
        Dim Result As Integer = 0
        Try

            Dim _Parameters As New List(Of DbParameter) From {
                    New DbParameter(Db.Prefix & "ID_BANG_LUONG", IIf(_ID_BANG_LUONG > 0, _ID_BANG_LUONG, ID_BANG_LUONG))}

            ' If the resolved key is 0 it returns 0 at once and no procedure runs.
            If Db.GetValue(Of Integer)(_Parameters(0).Value, 0) = 0 Then
                Return 0
            End If
            ' The two procedures run one after another with the same parameter list; Result keeps
            ' only the value from the second one.
            Result = Db.Execute(Db.Prefix & "HR_BANG_LUONG_DELETE_DANHSACHTHUONG", _Parameters)
            Result = Db.Execute(Db.Prefix & "HR_BANG_LUONG_DELETE", _Parameters)
            ' Writes a log entry with code 40 and text that includes the deleted key.
            LogHelper.SaveToDB(40, "Xóa bảng lương" & "id= " & Db.GetValue(Of Integer)(_Parameters(0).Value, 0).ToString)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message)
            ' Unlike the other methods it rethrows, so the caller sees both the alert and a new
            ' Exception that carries only the message and not the original stack trace.
            Throw New Exception(ex.Message)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Takes no parameters; its table feeds the ThamSoTinhLuong cache. After an error it returns
    ''' Nothing and shows the message through Fx.ThongBao.
    ''' </summary>
    Public Function LoadThamSoTinhLuong() As DataTable
        Dim Sql As String
        Sql = Db.Prefix & "HR_THAM_SO_TINH_LUONG_SELECT"
        Try
            Return Db.SelectTableSP(Sql)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The arguments hide the same-named properties; DEN_NGAY, ID_DV and ID_BP go to the procedure
    ''' in that order, and an error returns Nothing.
    ''' </summary>
    Public Function TongHopThamSoTinhLuongTheoDoiTuong(ByVal ID_DV As Integer, ByVal ID_BP As Integer, ByVal DEN_NGAY As Date) As DataTable
        Dim Sql As String
        Sql = Db.Prefix & "HR_RPT_GET_THAM_SO_TINH_LUONG_BY_DOI_TUONG"
        Try
            Dim Parameters As New List(Of DbParameter)
            Parameters.Add(New DbParameter(Db.Prefix & "DEN_NGAY", DEN_NGAY))
            Parameters.Add(New DbParameter(Db.Prefix & "ID_DV", ID_DV))
            Parameters.Add(New DbParameter(Db.Prefix & "ID_BP", ID_BP))
            Return Db.SelectTableSP(Sql, Parameters)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Uses the ID_BANG_CONG argument, not the property, and returns Nothing after an error.
    ''' </summary>
    Public Function TongHopChamCong(ByVal ID_BANG_CONG As Integer) As DataTable
        Dim Sql As String
        Sql = Db.Prefix & "HR_BANG_CONG_ID_BANG_CONG"
        Try
            Dim Parameters As New List(Of DbParameter)
            Parameters.Add(New DbParameter(Db.Prefix & "ID_BANG_CONG", ID_BANG_CONG))
            Return Db.SelectTableSP(Sql, Parameters)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message)
        End Try
    End Function

#End Region

End Class
