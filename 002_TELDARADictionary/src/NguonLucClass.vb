' Maps one row of bit1NguonLuc onto this object and gathers the queries, caching and unit
' conversions built around it. Single-record loaders read one row and pass it to ImportFromDR, or
' call ResetValue when nothing matches. Insert, Update and Delete then write the properties back
' with parameterized SQL. The list loaders key DefaultCache by the hash of their SQL text, reload
' when nothing is cached or Db.CompareChanged reports a change for TableName, and add a localized
' name column outside Vietnamese mode. The conversion region multiplies quantities into a record's
' base unit, or divides table quantities into a chosen conversion level.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.CoreLib.Compatible
Imports TELDARA.Extensions

Partial Public Class NguonLucClass
    ''' <summary>
    ''' Starts every field at the defaults ResetValue uses and also clears MA_NL_OLD. NGAY_SUA
    ''' starts at 1 January 1900 rather than at the minimum value of Date.
    ''' </summary>
    Sub New()
        m_ID_NL = 0
        m_GID_NL = System.Guid.Empty
        m_MA_NL = String.Empty
        m_MA_NL_OLD = String.Empty
        m_TEN_NL = String.Empty
        m_TEN_NL_E = String.Empty
        m_BIT_LOAI_NL = 0
        m_ID_DVT = 0
        m_ID_NHOM_DVT = 0
        m_ID_NHOM_NL = 0
        m_ID_QG = 0
        m_ID_DT = 0
        m_ID_YTP = 0
        m_ID_IMG = 0
        m_TSKT = String.Empty
        m_MAU_SX = String.Empty
        m_MA_SX = String.Empty
        m_NAM_SX = String.Empty
        m_HANG_SX = String.Empty
        m_MA_VACH = String.Empty
        m_TON_SAN = 0D
        m_TON_TRAN = 0D
        m_CONGDOAN_SX = 0
        m_GHI_CHU = String.Empty
        m_NGAY_SUA = DateSerial(1900, 1, 1)
    End Sub
    ''' <summary>
    ''' Key of the record. Insert sets it from SCOPE_IDENTITY. Load, Exist, Delete and updateImageID
    ''' fall back to it when their own ID argument is 0.
    ''' </summary>
    Property ID_NL As Integer
        Get
            Return m_ID_NL
        End Get
        Set(value As Integer)
            m_ID_NL = value
        End Set
    End Property
    Private m_ID_NL As Integer
    Property GID_NL As Guid
        Get
            Return m_GID_NL
        End Get
        Set(value As Guid)
            m_GID_NL = value
        End Set
    End Property
    Private m_GID_NL As Guid
    Property MA_NL As String
        Get
            Return m_MA_NL
        End Get
        Set(value As String)
            m_MA_NL = value
        End Set
    End Property
    Private m_MA_NL As String
    ''' <summary>
    ''' Insert, Update and ExportToDR never write this field. It is only filled from a row that has
    ''' a MA_NL_OLD column, such as the rows loadNguonLuc returns. Update puts it in its log text
    ''' next to the current MA_NL. ResetValue leaves it unchanged.
    ''' </summary>
    Property MA_NL_OLD As String
        Get
            Return m_MA_NL_OLD
        End Get
        Set(value As String)
            m_MA_NL_OLD = value
        End Set
    End Property
    Private m_MA_NL_OLD As String
    Property TEN_NL As String
        Get
            Return m_TEN_NL
        End Get
        Set(value As String)
            m_TEN_NL = value
        End Set
    End Property
    Private m_TEN_NL As String
    Property TEN_NL_E As String
        Get
            Return m_TEN_NL_E
        End Get
        Set(value As String)
            m_TEN_NL_E = value
        End Set
    End Property
    Private m_TEN_NL_E As String
    ''' <summary>
    ''' Bit mask of record types, as built by CalculateBIT_LOAI_NL or ConvertBIT_LOAI_NL. List
    ''' queries match it with a bitwise AND, so one record can carry several types at once.
    ''' </summary>
    Property BIT_LOAI_NL As Integer
        Get
            Return m_BIT_LOAI_NL
        End Get
        Set(value As Integer)
            m_BIT_LOAI_NL = value
        End Set
    End Property
    Private m_BIT_LOAI_NL As Integer
    ''' <summary>
    ''' Insert and Update write it as is. SelectListSource treats 0 or NULL here as "use the base
    ''' unit of the ID_NHOM_DVT group".
    ''' </summary>
    Property ID_DVT As Integer
        Get
            Return m_ID_DVT
        End Get
        Set(value As Integer)
            m_ID_DVT = value
        End Set
    End Property
    Private m_ID_DVT As Integer
    Property ID_NHOM_DVT As Integer
        Get
            Return m_ID_NHOM_DVT
        End Get
        Set(value As Integer)
            m_ID_NHOM_DVT = value
        End Set
    End Property
    Private m_ID_NHOM_DVT As Integer
    Property ID_NHOM_NL As Integer
        Get
            Return m_ID_NHOM_NL
        End Get
        Set(value As Integer)
            m_ID_NHOM_NL = value
        End Set
    End Property
    Private m_ID_NHOM_NL As Integer
    Property ID_QG As Integer
        Get
            Return m_ID_QG
        End Get
        Set(value As Integer)
            m_ID_QG = value
        End Set
    End Property
    Private m_ID_QG As Integer
    Property ID_DT As Integer
        Get
            Return m_ID_DT
        End Get
        Set(value As Integer)
            m_ID_DT = value
        End Set
    End Property
    Private m_ID_DT As Integer
    Property ID_YTP As Integer
        Get
            Return m_ID_YTP
        End Get
        Set(value As Integer)
            m_ID_YTP = value
        End Set
    End Property
    Private m_ID_YTP As Integer
    ''' <summary>
    ''' loadImage joins this to bit2Images.FileID. updateImageID changes it directly in the database
    ''' without touching this field.
    ''' </summary>
    Property ID_IMG As Integer
        Get
            Return m_ID_IMG
        End Get
        Set(value As Integer)
            m_ID_IMG = value
        End Set
    End Property
    Private m_ID_IMG As Integer
    Property TSKT As String
        Get
            Return m_TSKT
        End Get
        Set(value As String)
            m_TSKT = value
        End Set
    End Property
    Private m_TSKT As String
    Property MAU_SX As String
        Get
            Return m_MAU_SX
        End Get
        Set(value As String)
            m_MAU_SX = value
        End Set
    End Property
    Private m_MAU_SX As String
    Property MA_SX As String
        Get
            Return m_MA_SX
        End Get
        Set(value As String)
            m_MA_SX = value
        End Set
    End Property
    Private m_MA_SX As String
    Property NAM_SX As String
        Get
            Return m_NAM_SX
        End Get
        Set(value As String)
            m_NAM_SX = value
        End Set
    End Property
    Private m_NAM_SX As String
    Property HANG_SX As String
        Get
            Return m_HANG_SX
        End Get
        Set(value As String)
            m_HANG_SX = value
        End Set
    End Property
    Private m_HANG_SX As String
    ''' <summary>
    ''' Lookup key for Load1MAVACH.
    ''' </summary>
    Property MA_VACH As String
        Get
            Return m_MA_VACH
        End Get
        Set(value As String)
            m_MA_VACH = value
        End Set
    End Property
    Private m_MA_VACH As String
    Property TON_SAN As Decimal
        Get
            Return m_TON_SAN
        End Get
        Set(value As Decimal)
            m_TON_SAN = value
        End Set
    End Property
    Private m_TON_SAN As Decimal
    Property TON_TRAN As Decimal
        Get
            Return m_TON_TRAN
        End Get
        Set(value As Decimal)
            m_TON_TRAN = value
        End Set
    End Property
    Private m_TON_TRAN As Decimal
    Property CONGDOAN_SX As Integer
        Get
            Return m_CONGDOAN_SX
        End Get
        Set(value As Integer)
            m_CONGDOAN_SX = value
        End Set
    End Property
    Private m_CONGDOAN_SX As Integer
    Property GHI_CHU As String
        Get
            Return m_GHI_CHU
        End Get
        Set(value As String)
            m_GHI_CHU = value
        End Set
    End Property
    Private m_GHI_CHU As String
    ''' <summary>
    ''' Insert and Update save it exactly as given, and nothing in this class stamps it. A row
    ''' without this column leaves it at 1 January 1900 after import.
    ''' </summary>
    Property NGAY_SUA As Date
        Get
            Return m_NGAY_SUA
        End Get
        Set(value As Date)
            m_NGAY_SUA = value
        End Set
    End Property
    Private m_NGAY_SUA As Date
    ''' <summary>
    ''' Reads the row whose ID_NL equals the argument, or the current ID_NL when the argument is 0,
    ''' and copies it into this object. If no row matches, every field ResetValue touches is
    ''' cleared, so a failed lookup leaves ID_NL at 0. On an exception the object keeps its previous
    ''' values.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_NL As Integer = 0)
        Try
            ' IIf evaluates both branches and returns Object. The parameter gets the argument when
            ' it is non-zero and the current ID_NL otherwise, so Load(0) reloads the record
            ' already held.
            Dim args As New List(Of TELDARA.CoreLib.DbParameter)() From {
                New TELDARA.CoreLib.DbParameter("@ID_NL", IIf(_ID_NL <> 0, _ID_NL, m_ID_NL))
            }
            Dim sql As String
            ' vbTab only serves as whitespace between SELECT and the column list.
            sql = "SELECT" & vbTab & "*  FROM dbo.bit1NguonLuc WHERE ID_NL = @ID_NL"
            Dim tbl As DataTable
            tbl = TELDARA.CoreLib.Db.LoadTable(sql, args)

            If tbl.Rows.Count > 0 Then
                ' Only the first returned row is used.
                ImportFromDR(tbl.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when a row with the given ID_NL, or the current ID_NL when the argument is 0,
    ''' exists in bit1NguonLuc. On an exception the error is logged and shown and False is returned,
    ''' so the caller cannot tell that case apart from "not found".
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_NL As Integer = 0) As Boolean
        Try
            Dim args As New List(Of TELDARA.CoreLib.DbParameter)() From {
                New TELDARA.CoreLib.DbParameter("@ID_NL", IIf(_ID_NL <> 0, _ID_NL, m_ID_NL))
            }
            Dim sql As String
            ' IF EXISTS stops at the first matching row and makes the batch return exactly one
            ' BIT, 1 or 0, never an empty result. DataHelper.Parse therefore always has a value to
            ' convert.
            sql = "IF EXISTS ( SELECT" & vbTab & "*  FROM dbo.bit1NguonLuc  WHERE ID_NL = @ID_NL )     SELECT" & vbTab & "CAST(1 As BIT); ELSE     SELECT" & vbTab & "CAST(0 As BIT);"
            Dim Result As Boolean
            Result = DataHelper.Parse(Of Boolean)(Db.ExecuteScalar(sql, args))

            Return Result
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Inserts all persisted fields except ID_NL and MA_NL_OLD, then reads the new identity in the
    ''' same batch. The returned value is also stored in ID_NL, so a following Update or Delete
    ''' addresses the new row. A return of 0 means the insert failed and the error has already been
    ''' shown.
    ''' </summary>
    Public Function Insert() As Integer
        Try
            Dim args As New List(Of TELDARA.CoreLib.DbParameter)()
            args.Add(New TELDARA.CoreLib.DbParameter("@GID_NL", GID_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@MA_NL", MA_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@TEN_NL", TEN_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@TEN_NL_E", TEN_NL_E))
            args.Add(New TELDARA.CoreLib.DbParameter("@BIT_LOAI_NL", BIT_LOAI_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_DVT", ID_DVT))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_NHOM_NL", ID_NHOM_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_QG", ID_QG))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_DT", ID_DT))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_YTP", ID_YTP))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_IMG", ID_IMG))
            args.Add(New TELDARA.CoreLib.DbParameter("@TSKT", TSKT))
            args.Add(New TELDARA.CoreLib.DbParameter("@MAU_SX", MAU_SX))
            args.Add(New TELDARA.CoreLib.DbParameter("@MA_SX", MA_SX))
            args.Add(New TELDARA.CoreLib.DbParameter("@NAM_SX", NAM_SX))
            args.Add(New TELDARA.CoreLib.DbParameter("@HANG_SX", HANG_SX))
            args.Add(New TELDARA.CoreLib.DbParameter("@MA_VACH", MA_VACH))
            args.Add(New TELDARA.CoreLib.DbParameter("@TON_SAN", TON_SAN))
            args.Add(New TELDARA.CoreLib.DbParameter("@TON_TRAN", TON_TRAN))
            args.Add(New TELDARA.CoreLib.DbParameter("@CONGDOAN_SX", CONGDOAN_SX))
            args.Add(New TELDARA.CoreLib.DbParameter("@GHI_CHU", GHI_CHU))
            args.Add(New TELDARA.CoreLib.DbParameter("@NGAY_SUA", NGAY_SUA))
            Dim sql As String

            sql = "INSERT INTO dbo.bit1NguonLuc(GID_NL, MA_NL, TEN_NL, TEN_NL_E, " + "BIT_LOAI_NL, ID_DVT, ID_NHOM_DVT, ID_NHOM_NL, ID_QG, ID_DT, ID_YTP, ID_IMG, " + "TSKT, MAU_SX, MA_SX, NAM_SX, HANG_SX, MA_VACH, TON_SAN, TON_TRAN, " + "CONGDOAN_SX, GHI_CHU, NGAY_SUA) VALUES (@GID_NL, @MA_NL, @TEN_NL, @TEN_NL_E, " + "@BIT_LOAI_NL, @ID_DVT, @ID_NHOM_DVT, @ID_NHOM_NL, @ID_QG, @ID_DT, @ID_YTP, @ID_IMG, " + "@TSKT, @MAU_SX, @MA_SX, @NAM_SX, @HANG_SX, @MA_VACH, @TON_SAN, @TON_TRAN, " + "@CONGDOAN_SX, @GHI_CHU, @NGAY_SUA)"
            ' SCOPE_IDENTITY returns the identity created by the INSERT in this batch as a numeric
            ' value, which DataHelper.Parse turns into an Integer.
            sql += ";SELECT SCOPE_IDENTITY()"
            ID_NL = DataHelper.Parse(Of Integer)(Db.ExecuteScalar(sql, args))
            Return ID_NL
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Overwrites every persisted column of the row whose ID_NL equals the current ID_NL, including
    ''' GID_NL and NGAY_SUA as they stand. Returns ID_NL when at least one row changed, and 0 when
    ''' none matched or an exception occurred. The log entry is written only in the first case.
    ''' </summary>
    Public Function Update() As Integer
        Try
            Dim args As New List(Of TELDARA.CoreLib.DbParameter)()
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_NL", ID_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@GID_NL", GID_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@MA_NL", MA_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@TEN_NL", TEN_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@TEN_NL_E", TEN_NL_E))
            args.Add(New TELDARA.CoreLib.DbParameter("@BIT_LOAI_NL", BIT_LOAI_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_DVT", ID_DVT))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_NHOM_NL", ID_NHOM_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_QG", ID_QG))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_DT", ID_DT))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_YTP", ID_YTP))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_IMG", ID_IMG))
            args.Add(New TELDARA.CoreLib.DbParameter("@TSKT", TSKT))
            args.Add(New TELDARA.CoreLib.DbParameter("@MAU_SX", MAU_SX))
            args.Add(New TELDARA.CoreLib.DbParameter("@MA_SX", MA_SX))
            args.Add(New TELDARA.CoreLib.DbParameter("@NAM_SX", NAM_SX))
            args.Add(New TELDARA.CoreLib.DbParameter("@HANG_SX", HANG_SX))
            args.Add(New TELDARA.CoreLib.DbParameter("@MA_VACH", MA_VACH))
            args.Add(New TELDARA.CoreLib.DbParameter("@TON_SAN", TON_SAN))
            args.Add(New TELDARA.CoreLib.DbParameter("@TON_TRAN", TON_TRAN))
            args.Add(New TELDARA.CoreLib.DbParameter("@CONGDOAN_SX", CONGDOAN_SX))
            args.Add(New TELDARA.CoreLib.DbParameter("@GHI_CHU", GHI_CHU))
            args.Add(New TELDARA.CoreLib.DbParameter("@NGAY_SUA", NGAY_SUA))
            Dim sql As String

            sql = "UPDATE dbo.bit1NguonLuc SET GID_NL = @GID_NL, MA_NL = @MA_NL, " + "TEN_NL = @TEN_NL, TEN_NL_E = @TEN_NL_E, BIT_LOAI_NL = @BIT_LOAI_NL, " + "ID_DVT = @ID_DVT, ID_NHOM_DVT = @ID_NHOM_DVT, ID_NHOM_NL = @ID_NHOM_NL, " + "ID_QG = @ID_QG, ID_DT = @ID_DT, ID_YTP = @ID_YTP, ID_IMG = @ID_IMG, " + "TSKT = @TSKT, MAU_SX = @MAU_SX, MA_SX = @MA_SX, NAM_SX = @NAM_SX, " + "HANG_SX = @HANG_SX, MA_VACH = @MA_VACH, TON_SAN = @TON_SAN, " + "TON_TRAN = @TON_TRAN, CONGDOAN_SX = @CONGDOAN_SX, GHI_CHU = @GHI_CHU, " + "NGAY_SUA = @NGAY_SUA WHERE ID_NL = @ID_NL"
            ' The Execute result is read as the affected row count. With ID_NL 0, or an ID that no
            ' longer exists, it is 0 and nothing is logged.
            If Db.Execute(sql, args).Parse(Of Integer) <> 0 Then
                ' Log entry type 31 records the edit as "old code = new code". MA_NL_OLD carries a
                ' real old code only when the object was filled from a row that selected that
                ' column.
                LogHelper.SaveToDB(31, $"Sửa nguồn lực: {MA_NL_OLD.ToString()} = {MA_NL.ToString()}")
                Return ID_NL
            Else
                Return 0
            End If

        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Deletes the row for the given ID_NL, or for the current ID_NL when the argument is 0. True
    ''' means the statement ran, not that a row was removed, so an unknown ID also returns True. The
    ''' object's own fields are not cleared.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_NL As Integer = 0) As Boolean
        Try
            Dim args As New List(Of TELDARA.CoreLib.DbParameter)() From {
                New TELDARA.CoreLib.DbParameter("@ID_NL", IIf(_ID_NL <> 0, _ID_NL, m_ID_NL))
            }
            Dim sql As String
            sql = "DELETE dbo.bit1NguonLuc WHERE ID_NL = @ID_NL"
            Db.Execute(sql, args)
            Return True
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Copies one DataRow into the properties, looking each column up by name in the row's table.
    ''' Rows from partial queries such as SelectListSource or DanhsachNL can therefore be imported.
    ''' A column the table lacks sets its property to the ResetValue default; a present column goes
    ''' through DataHelper.Parse for the property's type. The row must belong to a table, because
    ''' Table.Columns is read for every field.
    ''' </summary>
    Public Sub ImportFromDR(ByVal _RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_NL") < 0 Then ID_NL = 0 Else ID_NL = DataHelper.Parse(Of Integer)(_RowInfo("ID_NL"))
        If _RowInfo.Table.Columns.IndexOf("GID_NL") < 0 Then GID_NL = System.Guid.Empty Else GID_NL = DataHelper.Parse(Of Guid)(_RowInfo("GID_NL"))
        If _RowInfo.Table.Columns.IndexOf("MA_NL") < 0 Then MA_NL = String.Empty Else MA_NL = DataHelper.Parse(Of String)(_RowInfo("MA_NL"))
        ' MA_NL_OLD is filled only from rows whose query selected it, such as the MA_NL_OLD =
        ' MA_NL alias in loadNguonLuc.
        If _RowInfo.Table.Columns.IndexOf("MA_NL_OLD") < 0 Then MA_NL_OLD = String.Empty Else MA_NL_OLD = DataHelper.Parse(Of String)(_RowInfo("MA_NL_OLD"))
        If _RowInfo.Table.Columns.IndexOf("TEN_NL") < 0 Then TEN_NL = String.Empty Else TEN_NL = DataHelper.Parse(Of String)(_RowInfo("TEN_NL"))
        If _RowInfo.Table.Columns.IndexOf("TEN_NL_E") < 0 Then TEN_NL_E = String.Empty Else TEN_NL_E = DataHelper.Parse(Of String)(_RowInfo("TEN_NL_E"))
        If _RowInfo.Table.Columns.IndexOf("BIT_LOAI_NL") < 0 Then BIT_LOAI_NL = 0 Else BIT_LOAI_NL = DataHelper.Parse(Of Integer)(_RowInfo("BIT_LOAI_NL"))
        If _RowInfo.Table.Columns.IndexOf("ID_DVT") < 0 Then ID_DVT = 0 Else ID_DVT = DataHelper.Parse(Of Integer)(_RowInfo("ID_DVT"))
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_DVT") < 0 Then ID_NHOM_DVT = 0 Else ID_NHOM_DVT = DataHelper.Parse(Of Integer)(_RowInfo("ID_NHOM_DVT"))
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_NL") < 0 Then ID_NHOM_NL = 0 Else ID_NHOM_NL = DataHelper.Parse(Of Integer)(_RowInfo("ID_NHOM_NL"))
        If _RowInfo.Table.Columns.IndexOf("ID_QG") < 0 Then ID_QG = 0 Else ID_QG = DataHelper.Parse(Of Integer)(_RowInfo("ID_QG"))
        If _RowInfo.Table.Columns.IndexOf("ID_DT") < 0 Then ID_DT = 0 Else ID_DT = DataHelper.Parse(Of Integer)(_RowInfo("ID_DT"))
        If _RowInfo.Table.Columns.IndexOf("ID_YTP") < 0 Then ID_YTP = 0 Else ID_YTP = DataHelper.Parse(Of Integer)(_RowInfo("ID_YTP"))
        If _RowInfo.Table.Columns.IndexOf("ID_IMG") < 0 Then ID_IMG = 0 Else ID_IMG = DataHelper.Parse(Of Integer)(_RowInfo("ID_IMG"))
        If _RowInfo.Table.Columns.IndexOf("TSKT") < 0 Then TSKT = String.Empty Else TSKT = DataHelper.Parse(Of String)(_RowInfo("TSKT"))
        If _RowInfo.Table.Columns.IndexOf("MAU_SX") < 0 Then MAU_SX = String.Empty Else MAU_SX = DataHelper.Parse(Of String)(_RowInfo("MAU_SX"))
        If _RowInfo.Table.Columns.IndexOf("MA_SX") < 0 Then MA_SX = String.Empty Else MA_SX = DataHelper.Parse(Of String)(_RowInfo("MA_SX"))
        If _RowInfo.Table.Columns.IndexOf("NAM_SX") < 0 Then NAM_SX = String.Empty Else NAM_SX = DataHelper.Parse(Of String)(_RowInfo("NAM_SX"))
        If _RowInfo.Table.Columns.IndexOf("HANG_SX") < 0 Then HANG_SX = String.Empty Else HANG_SX = DataHelper.Parse(Of String)(_RowInfo("HANG_SX"))
        If _RowInfo.Table.Columns.IndexOf("MA_VACH") < 0 Then MA_VACH = String.Empty Else MA_VACH = DataHelper.Parse(Of String)(_RowInfo("MA_VACH"))
        If _RowInfo.Table.Columns.IndexOf("TON_SAN") < 0 Then TON_SAN = 0D Else TON_SAN = DataHelper.Parse(Of Decimal)(_RowInfo("TON_SAN"))
        If _RowInfo.Table.Columns.IndexOf("TON_TRAN") < 0 Then TON_TRAN = 0D Else TON_TRAN = DataHelper.Parse(Of Decimal)(_RowInfo("TON_TRAN"))
        If _RowInfo.Table.Columns.IndexOf("CONGDOAN_SX") < 0 Then CONGDOAN_SX = 0 Else CONGDOAN_SX = DataHelper.Parse(Of Integer)(_RowInfo("CONGDOAN_SX"))
        If _RowInfo.Table.Columns.IndexOf("GHI_CHU") < 0 Then GHI_CHU = String.Empty Else GHI_CHU = DataHelper.Parse(Of String)(_RowInfo("GHI_CHU"))
        If _RowInfo.Table.Columns.IndexOf("NGAY_SUA") < 0 Then NGAY_SUA = DateSerial(1900, 1, 1) Else NGAY_SUA = DataHelper.Parse(Of Date)(_RowInfo("NGAY_SUA"))
    End Sub
    ''' <summary>
    ''' Writes the properties into the columns the row's table has and skips the rest, so the same
    ''' method serves full and partial tables. MA_NL_OLD is not written. A value that a column
    ''' cannot hold raises the DataRow's own exception, which this method does not catch.
    ''' </summary>
    Public Sub ExportToDR(ByRef _RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_NL") >= 0 Then _RowInfo("ID_NL") = ID_NL
        If _RowInfo.Table.Columns.IndexOf("GID_NL") >= 0 Then _RowInfo("GID_NL") = GID_NL
        If _RowInfo.Table.Columns.IndexOf("MA_NL") >= 0 Then _RowInfo("MA_NL") = MA_NL
        If _RowInfo.Table.Columns.IndexOf("TEN_NL") >= 0 Then _RowInfo("TEN_NL") = TEN_NL
        If _RowInfo.Table.Columns.IndexOf("TEN_NL_E") >= 0 Then _RowInfo("TEN_NL_E") = TEN_NL_E
        If _RowInfo.Table.Columns.IndexOf("BIT_LOAI_NL") >= 0 Then _RowInfo("BIT_LOAI_NL") = BIT_LOAI_NL
        If _RowInfo.Table.Columns.IndexOf("ID_DVT") >= 0 Then _RowInfo("ID_DVT") = ID_DVT
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_DVT") >= 0 Then _RowInfo("ID_NHOM_DVT") = ID_NHOM_DVT
        If _RowInfo.Table.Columns.IndexOf("ID_NHOM_NL") >= 0 Then _RowInfo("ID_NHOM_NL") = ID_NHOM_NL
        If _RowInfo.Table.Columns.IndexOf("ID_QG") >= 0 Then _RowInfo("ID_QG") = ID_QG
        If _RowInfo.Table.Columns.IndexOf("ID_DT") >= 0 Then _RowInfo("ID_DT") = ID_DT
        If _RowInfo.Table.Columns.IndexOf("ID_YTP") >= 0 Then _RowInfo("ID_YTP") = ID_YTP
        If _RowInfo.Table.Columns.IndexOf("ID_IMG") >= 0 Then _RowInfo("ID_IMG") = ID_IMG
        If _RowInfo.Table.Columns.IndexOf("TSKT") >= 0 Then _RowInfo("TSKT") = TSKT
        If _RowInfo.Table.Columns.IndexOf("MAU_SX") >= 0 Then _RowInfo("MAU_SX") = MAU_SX
        If _RowInfo.Table.Columns.IndexOf("MA_SX") >= 0 Then _RowInfo("MA_SX") = MA_SX
        If _RowInfo.Table.Columns.IndexOf("NAM_SX") >= 0 Then _RowInfo("NAM_SX") = NAM_SX
        If _RowInfo.Table.Columns.IndexOf("HANG_SX") >= 0 Then _RowInfo("HANG_SX") = HANG_SX
        If _RowInfo.Table.Columns.IndexOf("MA_VACH") >= 0 Then _RowInfo("MA_VACH") = MA_VACH
        If _RowInfo.Table.Columns.IndexOf("TON_SAN") >= 0 Then _RowInfo("TON_SAN") = TON_SAN
        If _RowInfo.Table.Columns.IndexOf("TON_TRAN") >= 0 Then _RowInfo("TON_TRAN") = TON_TRAN
        If _RowInfo.Table.Columns.IndexOf("CONGDOAN_SX") >= 0 Then _RowInfo("CONGDOAN_SX") = CONGDOAN_SX
        If _RowInfo.Table.Columns.IndexOf("GHI_CHU") >= 0 Then _RowInfo("GHI_CHU") = GHI_CHU
        If _RowInfo.Table.Columns.IndexOf("NGAY_SUA") >= 0 Then _RowInfo("NGAY_SUA") = NGAY_SUA
    End Sub
    ''' <summary>
    ''' Returns every persisted field to its constructor default. MA_NL_OLD is the one field left
    ''' untouched, so an old code can survive a reset.
    ''' </summary>
    Public Sub ResetValue()
        ID_NL = 0
        GID_NL = System.Guid.Empty
        MA_NL = String.Empty
        TEN_NL = String.Empty
        TEN_NL_E = String.Empty
        BIT_LOAI_NL = 0
        ID_DVT = 0
        ID_NHOM_DVT = 0
        ID_NHOM_NL = 0
        ID_QG = 0
        ID_DT = 0
        ID_YTP = 0
        ID_IMG = 0
        TSKT = String.Empty
        MAU_SX = String.Empty
        MA_SX = String.Empty
        NAM_SX = String.Empty
        HANG_SX = String.Empty
        MA_VACH = String.Empty
        TON_SAN = 0D
        TON_TRAN = 0D
        CONGDOAN_SX = 0
        GHI_CHU = String.Empty
        NGAY_SUA = DateSerial(1900, 1, 1)
    End Sub
    ''' <summary>
    ''' Table name passed to Db.CompareChanged by the cached loaders, and used as the prefix of the
    ''' localization table in LocalizedData. Changing it affects both.
    ''' </summary>
    Private m_TableName As String = "bit1NguonLuc"
    Public Property TableName As String
        Get
            Return m_TableName
        End Get
        Set(value As String)
            m_TableName = value
        End Set
    End Property

    Private m_DataSource As DataTable = Nothing
    ''' <summary>
    ''' Every read calls LoadTable and stores the result, so a value assigned through the setter is
    ''' replaced on the next read.
    ''' </summary>
    Public Property DataSource As DataTable
        Get
            m_DataSource = LoadTable()
            Return m_DataSource
        End Get
        Set(value As DataTable)
            m_DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Name of the extra column that holds the translated name. When it is unset or empty, the
    ''' first read turns it into TEN_NL_Localized.
    ''' </summary>
    Private m_LocalizedName As String
    Public Property LocalizedName As String
        Get
            If String.IsNullOrEmpty(m_LocalizedName) Then m_LocalizedName = String.Format("{0}_Localized", "TEN_NL")

            Return m_LocalizedName
        End Get
        Set(value As String)
            m_LocalizedName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns all rows of bit1NguonLuc ordered by MA_NL, from DefaultCache when possible. The key
    ''' is the hash code of the fixed SQL text, converted from Integer to String, so every call of
    ''' this method shares one cache entry.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String = "SELECT * FROM [bit1NguonLuc] ORDER BY MA_NL"
        Dim myTable As DataTable = Nothing
        Try
            Dim cacheKey As String = sSQL.GetHashCode()
            myTable = CoreLib.DefaultCache.GetCache(cacheKey)
            ' And binds tighter than OrElse, so the test reads: no cached table, or a cached table
            ' together with a negative CompareChanged result for this key and TableName. OrElse
            ' stops when nothing is cached, so CompareChanged runs only when a cached table
            ' exists.
            If myTable Is Nothing OrElse myTable IsNot Nothing And CoreLib.Db.CompareChanged(cacheKey, Me.TableName) < 0 Then
                myTable = CoreLib.Db.LoadTable(sSQL)

                ' Outside Vietnamese mode, a string column named LocalizedName is added once and
                ' filled by LocalizedData, which maps ID_NL to the translated name. In Vietnamese
                ' mode the table is cached without that column.
                If CoreLib.App.LanguageMode <> eLanguageMode.vi AndAlso Not myTable.Columns.IndexOf(Me.LocalizedName) >= 0 Then
                    Dim col As DataColumn = New DataColumn(Me.LocalizedName, GetType(String))
                    myTable.Columns.Add(col)
                    Me.LocalizedData(myTable, "ID_NL", String.Format("Name:{0}", Me.LocalizedName), TELDARA.CoreLib.App.LanguageMode)
                End If

                ' The fresh table is cached together with its localization column, so a later
                ' cache hit already carries the translated names.
                CoreLib.DefaultCache.SetCache(cacheKey, myTable)
                CoreLib.DefaultCache.CommitChanged(cacheKey)
            End If

            If myTable IsNot Nothing Then
                ' The default view's RowFilter is cleared on every return, cached or not, so the
                ' caller gets a view over all rows.
                myTable.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return myTable
    End Function
    ''' <summary>
    ''' Takes the older text form of the type list, such as "LA_HH;LA_SP", converts it with
    ''' ConvertBIT_LOAI_NL and delegates. "LA_HH;LA_SP" becomes 32 + 16 = 48.
    ''' </summary>
    <Obsolete("LoaiNguonLucStrings = LA_HH;LA_SP;LA_VT sẽ không sử dụng ở phiên bản tiếp theo, Sử dụng BIT_LOAI_NL để thay thế")>
    Public Function SelectListSource(LoaiNguonLucStrings As String) As DataTable
        Dim _BIT_LOAI_NL As Integer = ConvertBIT_LOAI_NL(LoaiNguonLucStrings)
        Return SelectListSource(_BIT_LOAI_NL)
    End Function
    ''' <summary>
    ''' Builds the selection list: each record with its group's CACH_TINH_GIA, every column of its
    ''' bit1NguonLucSub row, and two identical unit columns. When the record's own ID_DVT is 0 or
    ''' NULL, both ID_DVT and ID_DVTCB fall back to ID_DVTCB of the record's unit group, or to 0 if
    ''' that group is absent. Otherwise both equal the record's ID_DVT.
    ''' </summary>
    Public Function SelectListSource(BIT_LOAI_NL As Integer) As DataTable
        Try
            Dim sSQL As String = "SELECT nl.ID_NL, nl.MA_NL, nl.TEN_NL, nl.MA_VACH, nl.MAU_SX," _
                        & "nl.MA_SX, nl.HANG_SX, nl.NAM_SX, nl.ID_NHOM_DVT, nl.BIT_LOAI_NL, nl.ID_QG ," _
                        & "ID_DVT=Case When IsNULL(nl.ID_DVT,0)=0 Then IsNULL(ndvt.ID_DVTCB,0) Else nl.ID_DVT End ," _
                        & "ID_DVTCB=Case When IsNULL(nl.ID_DVT,0)=0 Then IsNULL(ndvt.ID_DVTCB,0) Else nl.ID_DVT End ," _
                        & "nnl.CACH_TINH_GIA, nls.*  FROM [bit1NguonLuc] nl " _
                        & " LEFT JOIN bit1NguonLucGroup nnl ON nl.ID_NHOM_NL=nnl.ID_NHOM_NL " _
                        & " LEFT JOIN bit1DonViTinhGroupMain ndvt ON nl.ID_NHOM_DVT=ndvt.ID_NHOM_DVT " _
                        & " LEFT JOIN bit1NguonLucSub nls ON nl.ID_NL=nls.ID_NL "
            Dim sWhere As String = ""
            ' A non-zero mask keeps records that share at least one type bit with it, using
            ' T-SQL's bitwise &, which binds tighter than <>. With mask 48 a type-16 record
            ' qualifies (16 & 48 = 16) and a type-1 record does not. A mask of 0 adds no condition
            ' and returns every record.
            If BIT_LOAI_NL <> 0 Then
                sWhere = "nl.BIT_LOAI_NL & " & BIT_LOAI_NL & " <> 0 "
            End If
            If sWhere <> "" Then sSQL = sSQL & " WHERE " & sWhere

            sSQL = sSQL & " ORDER BY nl.MA_NL,nl.TEN_NL"

            Dim myTable As DataTable

            ' The mask is written into the SQL text, and the key is the hash of that full text, so
            ' each distinct mask gets its own cache entry.
            Dim cacheKey As String = sSQL.GetHashCode()
            myTable = CoreLib.DefaultCache.GetCache(cacheKey)
            ' Same reload rule as LoadTable: reload when nothing is cached, or when CompareChanged
            ' returns a negative value for this key and TableName.
            If myTable Is Nothing OrElse myTable IsNot Nothing And CoreLib.Db.CompareChanged(cacheKey, Me.TableName) < 0 Then
                myTable = CoreLib.Db.LoadTable(sSQL)

                If CoreLib.App.LanguageMode <> eLanguageMode.vi AndAlso Not myTable.Columns.IndexOf(Me.LocalizedName) >= 0 Then
                    Dim col As DataColumn = New DataColumn(Me.LocalizedName, GetType(String))
                    myTable.Columns.Add(col)
                    Me.LocalizedData(myTable, "ID_NL", String.Format("Name:{0}", Me.LocalizedName), TELDARA.CoreLib.App.LanguageMode)
                End If

                CoreLib.DefaultCache.SetCache(cacheKey, myTable)
                CoreLib.DefaultCache.CommitChanged(cacheKey)
            End If

            If myTable IsNot Nothing Then
                myTable.DefaultView.RowFilter = ""
            End If

            Return myTable
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Delegates to the full overload with this instance's current BIT_LOAI_NL as the type mask and
    ''' empty filter and default-filter strings. The type held by the object therefore decides which
    ''' records are offered.
    ''' </summary>
    Public Function SelectList(ByVal _OwnerForm As Object, ByVal _ControlObject As Object, ByRef _DataSource As DataTable, ByVal _ResultColumns As String, ByVal _KeyColumn As String, Optional ByRef _KeyValue As Object = Nothing) As DataRow
        Return SelectList(_OwnerForm, _ControlObject, BIT_LOAI_NL, _DataSource, _ResultColumns, _KeyColumn, _KeyValue, "", "")
    End Function
    ''' <summary>
    ''' Older overload that takes the type list as text. It converts the text with
    ''' ConvertBIT_LOAI_NL, so an empty string or "ALL" becomes mask 0, and passes every other
    ''' argument on unchanged.
    ''' </summary>
    <Obsolete("LoaiNL = LA_HH;LA_SP;LA_VT sẽ không sử dụng ở phiên bản tiếp theo, Sử dụng BIT_LOAI_NL để thay thế")>
    Public Function SelectList(ByVal _OwnerForm As Object, ByVal _ControlObject As Object, ByRef _DataSource As DataTable, ByVal _ResultColumns As String, ByVal LoaiNguonLucStrings As String, ByVal _KeyColumn As String, Optional ByRef _KeyValue As Object = Nothing, Optional ByVal _FilterValue As String = "", Optional ByVal _DefaultFilter As String = "") As DataRow
        Dim _BIT_LOAI_NL As Integer = ConvertBIT_LOAI_NL(LoaiNguonLucStrings)
        Return SelectList(_OwnerForm, _ControlObject, _BIT_LOAI_NL, _DataSource, _ResultColumns, _KeyColumn, _KeyValue, _FilterValue, _DefaultFilter)
    End Function
    ''' <summary>
    ''' Returns the records of one group ordered by MA_NL, or every record when the group is 0. The
    ''' group ID is part of the SQL text, so each group has its own cache entry.
    ''' </summary>
    Public Function LoadTheoNhom(Optional ByVal ID_NHOM_NL As Integer = 0) As DataTable
        Dim _FilterString As String = ""
        If (ID_NHOM_NL <> 0) Then
            _FilterString = "ID_NHOM_NL = " & ID_NHOM_NL
        End If
        Dim sSQL As String = "SELECT nl.*  FROM [bit1NguonLuc] nl"
        If _FilterString <> "" Then
            sSQL = sSQL & " WHERE " & _FilterString
        End If
        sSQL = sSQL & " ORDER BY MA_NL"

        Dim tblReturn As DataTable = Nothing
        Try
            Dim cacheKey As String = sSQL.GetHashCode()
            tblReturn = CoreLib.DefaultCache.GetCache(cacheKey)
            If tblReturn Is Nothing OrElse tblReturn IsNot Nothing And CoreLib.Db.CompareChanged(cacheKey, Me.TableName) < 0 Then
                tblReturn = CoreLib.Db.LoadTable(sSQL)

                If CoreLib.App.LanguageMode <> eLanguageMode.vi AndAlso Not tblReturn.Columns.IndexOf(Me.LocalizedName) >= 0 Then
                    Dim col As DataColumn = New DataColumn(Me.LocalizedName, GetType(String))
                    tblReturn.Columns.Add(col)
                    Me.LocalizedData(tblReturn, "ID_NL", String.Format("Name:{0}", Me.LocalizedName), TELDARA.CoreLib.App.LanguageMode)
                End If

                CoreLib.DefaultCache.SetCache(cacheKey, tblReturn)
                CoreLib.DefaultCache.CommitChanged(cacheKey)
            End If

            If tblReturn IsNot Nothing Then
                ' Unlike the other loaders, this one sets the view filter to the same group
                ' condition used in the WHERE clause rather than clearing it. For group 0 the
                ' filter string is empty.
                tblReturn.DefaultView.RowFilter = _FilterString
            End If
            Return tblReturn
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return tblReturn
    End Function
    ''' <summary>
    ''' Works like LoadTheoNhom but filters on the type mask with a bitwise AND. A record qualifies
    ''' when it shares any bit with the requested eLoaiNguonLuc value, and 0 returns every record.
    ''' CInt writes the enum's numeric value into the SQL.
    ''' </summary>
    Public Function LoadTheoLoai(ByVal BIT_LOAI_NL As eLoaiNguonLuc) As DataTable
        Dim _FilterString As String = ""
        If BIT_LOAI_NL <> 0 Then
            _FilterString = "BIT_LOAI_NL & " & CInt(BIT_LOAI_NL) & " <> 0 "
        End If
        Dim sSQL As String = "SELECT nl.*  FROM [bit1NguonLuc] nl "
        If _FilterString <> "" Then
            sSQL = sSQL & " WHERE " & _FilterString
        End If
        sSQL = sSQL & " ORDER BY MA_NL"

        Dim tblReturn As DataTable = Nothing
        Try
            Dim cacheKey As String = sSQL.GetHashCode()
            tblReturn = CoreLib.DefaultCache.GetCache(cacheKey)
            If tblReturn Is Nothing OrElse tblReturn IsNot Nothing And CoreLib.Db.CompareChanged(cacheKey, Me.TableName) < 0 Then
                tblReturn = CoreLib.Db.LoadTable(sSQL)

                If CoreLib.App.LanguageMode <> eLanguageMode.vi AndAlso Not tblReturn.Columns.IndexOf(Me.LocalizedName) >= 0 Then
                    Dim col As DataColumn = New DataColumn(Me.LocalizedName, GetType(String))
                    tblReturn.Columns.Add(col)
                    Me.LocalizedData(tblReturn, "ID_NL", String.Format("Name:{0}", Me.LocalizedName), TELDARA.CoreLib.App.LanguageMode)
                End If

                CoreLib.DefaultCache.SetCache(cacheKey, tblReturn)
                CoreLib.DefaultCache.CommitChanged(cacheKey)
            End If

            If tblReturn IsNot Nothing Then
                tblReturn.DefaultView.RowFilter = ""
            End If

            Return tblReturn
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return tblReturn
    End Function
    ''' <summary>
    ''' Returns ID, code and name of the rows with CO_CP = 1. An optional filter is appended to the
    ''' WHERE clause with AND and is also set as the DefaultView RowFilter. It must therefore be
    ''' valid both as T-SQL and as a DataColumn expression; MA_NL LIKE 'A%' works in both. Errors
    ''' are logged and shown in a message box, and whatever was loaded so far, possibly Nothing, is
    ''' returned.
    ''' </summary>
    Public Function LoadSP(Optional ByVal _FilterString As String = "") As System.Data.DataTable
        Dim sSQL As String = "SELECT bit1NguonLuc.ID_NL, bit1NguonLuc.MA_NL, bit1NguonLuc.TEN_NL FROM [bit1NguonLuc] WHERE CO_CP=1"
        Dim myTable As System.Data.DataTable = Nothing
        Try
            If _FilterString <> "" Then
                sSQL = sSQL & " AND " & _FilterString
            End If
            sSQL = sSQL & " ORDER BY [bit1NguonLuc].MA_NL"
            Dim cacheKey As String = sSQL.GetHashCode()
            myTable = CoreLib.DefaultCache.GetCache(cacheKey)
            If myTable Is Nothing OrElse myTable IsNot Nothing And CoreLib.Db.CompareChanged(cacheKey, Me.TableName) < 0 Then
                myTable = CoreLib.Db.LoadTable(sSQL)

                If CoreLib.App.LanguageMode <> eLanguageMode.vi AndAlso Not myTable.Columns.IndexOf(Me.LocalizedName) >= 0 Then
                    Dim col As DataColumn = New DataColumn(Me.LocalizedName, GetType(String))
                    myTable.Columns.Add(col)
                    Me.LocalizedData(myTable, "ID_NL", String.Format("Name:{0}", Me.LocalizedName), TELDARA.CoreLib.App.LanguageMode)
                End If

                CoreLib.DefaultCache.SetCache(cacheKey, myTable)
                CoreLib.DefaultCache.CommitChanged(cacheKey)
            End If

            If Not myTable Is Nothing Then
                myTable.DefaultView.RowFilter = _FilterString
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)

            MsgBox(ex.Message)
        End Try
        Return myTable
    End Function
    ''' <summary>
    ''' Lists ID, code, name and type of records by group. With ChiTiet True, the group is matched
    ''' directly. With ChiTiet False, the records come from the groups whose ID_NHOM_ME is the given
    ''' group, so the given group's own records are left out.
    ''' </summary>
    Public Function DanhsachNL(ByVal iID_NHOM_NL As Integer, Optional ByVal ChiTiet As Boolean = True) As System.Data.DataTable
        Dim _Filter As String = ""
        If iID_NHOM_NL <> 0 Then
            _Filter = "ID_NHOM_NL = " & iID_NHOM_NL
        End If
        Dim sSQL As String = ""
        If ChiTiet = True Then
            sSQL = " SELECT ID_NL,MA_NL,TEN_NL,BIT_LOAI_NL " _
                    & " FROM  bit1NguonLuc nl" _
                    & " WHERE nl.ID_NHOM_NL=" & iID_NHOM_NL _
                    & " order by MA_NL"
        Else
            sSQL = " SELECT ID_NL,MA_NL,TEN_NL,BIT_LOAI_NL" _
                    & " FROM bit1NguonLuc nl " _
                    & " WHERE nl.ID_NHOM_NL IN (SELECT ID_NHOM_NL FROM  bit1NguonLucGroup WHERE ID_NHOM_ME=" & iID_NHOM_NL & ") order by MA_NL "
        End If
        Dim myTable As System.Data.DataTable = Nothing
        Try
            Dim cacheKey As String = sSQL.GetHashCode()
            myTable = CoreLib.DefaultCache.GetCache(cacheKey)
            If myTable Is Nothing OrElse myTable IsNot Nothing And CoreLib.Db.CompareChanged(cacheKey, Me.TableName) < 0 Then
                myTable = CoreLib.Db.LoadTable(sSQL)
                ' CHON is a Boolean column with default 0, added only when the table is freshly
                ' loaded. A cached table already carries it, so it is never added twice.
                Dim col As DataColumn = New DataColumn("CHON", GetType(Boolean))
                col.DefaultValue = 0
                myTable.Columns.Add(col)

                If CoreLib.App.LanguageMode <> eLanguageMode.vi AndAlso Not myTable.Columns.IndexOf(Me.LocalizedName) >= 0 Then
                    col = New DataColumn(Me.LocalizedName, GetType(String))
                    myTable.Columns.Add(col)
                    Me.LocalizedData(myTable, "ID_NL", String.Format("Name:{0}", Me.LocalizedName), TELDARA.CoreLib.App.LanguageMode)
                End If

                CoreLib.DefaultCache.SetCache(cacheKey, myTable)
                CoreLib.DefaultCache.CommitChanged(cacheKey)
            End If

            If Not (myTable Is Nothing) Then
                myTable.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return myTable
    End Function
    ''' <summary>
    ''' Takes a comma-separated ID list and returns ID, code and name for those records, without
    ''' caching. Each token is trimmed and parsed as an Integer, and only the parsed numbers reach
    ''' the IN list, so " 7, x ,12" becomes IN (7,12).
    ''' </summary>
    Public Function LoadDanhSachChuyenNhom(ByVal strID_NL As String) As DataTable
        Dim ids As New List(Of String)
        For Each s As String In If(strID_NL, "").Split(","c)
            Dim id As Integer
            If Integer.TryParse(s.Trim(), id) Then ids.Add(id.ToString())
        Next
        Dim sSQL As String = " SELECT ID_NL,MA_NL,TEN_NL FROM  bit1NguonLuc WHERE  ID_NL IN (" & String.Join(",", ids) & ")"
        Return CoreLib.Db.LoadTable(sSQL)
    End Function
    ''' <summary>
    ''' Returns full records plus a MA_NL_OLD column copied from MA_NL. A row passed to ImportFromDR
    ''' therefore remembers the code it was loaded with, and Update can log the old and new codes.
    ''' The type mask matches by bitwise AND. A group argument widens the result to that group and
    ''' the child groups that Db.GetChildInfo returns for it.
    ''' </summary>
    Public Function loadNguonLuc(Optional ByVal BIT_LOAI_NL As eLoaiNguonLuc = 0, Optional ByVal ID_NHOM_NL As Integer = 0) As DataTable
        Dim sSQL As String = " SELECT MA_NL_OLD = MA_NL,*  FROM  bit1NguonLuc nl "
        Dim sWhere As String = ""
        If BIT_LOAI_NL <> 0 Then
            sWhere = "BIT_LOAI_NL & " & CInt(BIT_LOAI_NL) & " <> 0 "
        End If
        If ID_NHOM_NL.IsEmpty() = False Then
            Dim strFilter As String = CoreLib.Db.GetChildInfo("bit1NguonLucGroup", "ID_NHOM_NL", "ID_NHOM_NL", "ID_NHOM_ME", ID_NHOM_NL)
            ' The requested group's own ID is added to the child list with a comma. The resulting
            ' IN condition is then joined to any type condition with AND, so both conditions must
            ' hold.
            TELDARA.CoreLib.Fx.AddString(strFilter, ID_NHOM_NL, ",")
            TELDARA.CoreLib.Fx.AddString(sWhere, "ID_NHOM_NL IN(" & strFilter & ")", " AND ")
        End If
        If sWhere <> "" Then sSQL = sSQL & " WHERE " & sWhere

        sSQL = sSQL & " ORDER BY MA_NL"

        Dim mytable As DataTable = Nothing
        Try
            Dim cacheKey As String = sSQL.GetHashCode()
            mytable = CoreLib.DefaultCache.GetCache(cacheKey)
            If mytable Is Nothing OrElse mytable IsNot Nothing And CoreLib.Db.CompareChanged(cacheKey, Me.TableName) < 0 Then
                mytable = CoreLib.Db.LoadTable(sSQL)
                ' Same CHON column as in DanhsachNL, added only on a fresh load.
                Dim col As DataColumn = New DataColumn("CHON", GetType(Boolean))
                col.DefaultValue = 0
                mytable.Columns.Add(col)

                If CoreLib.App.LanguageMode <> eLanguageMode.vi AndAlso Not mytable.Columns.IndexOf(Me.LocalizedName) >= 0 Then
                    col = New DataColumn(Me.LocalizedName, GetType(String))
                    mytable.Columns.Add(col)
                    Me.LocalizedData(mytable, "ID_NL", String.Format("Name:{0}", Me.LocalizedName), TELDARA.CoreLib.App.LanguageMode)
                End If
                CoreLib.DefaultCache.SetCache(cacheKey, mytable)
                CoreLib.DefaultCache.CommitChanged(cacheKey)
            End If
            If Not mytable Is Nothing Then
                mytable.DefaultView.RowFilter = ""
            End If
            Return mytable
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return mytable
    End Function
    ''' <summary>
    ''' Packs ten flags into the type mask, each flag one power of two from 1 (LA_VT) up to 512
    ''' (LA_HMCT). Because every flag has its own bit, the sum equals a bitwise OR. VT, SP and HH
    ''' checked give 1 + 16 + 32 = 49, and no flags give 0. The values match those
    ''' ConvertBIT_LOAI_NL uses for the same names.
    ''' </summary>
    Public Function CalculateBIT_LOAI_NL(ByVal chkLA_VT As Boolean, _
                                            ByVal chkLA_VTP As Boolean, _
                                            ByVal chkLA_BTP As Boolean, _
                                            ByVal chkLA_CTR As Boolean, _
                                            ByVal chkLA_SP As Boolean, _
                                            ByVal chkLA_HH As Boolean, _
                                            ByVal chkLA_DV As Boolean, _
                                            ByVal chkLA_TS As Boolean, _
                                            ByVal chkLA_CC As Boolean, _
                                            ByVal chkLA_HMCT As Boolean) As Integer
        Dim iReturn As Integer = 0
        If chkLA_VT = True Then iReturn += 1
        If chkLA_VTP = True Then iReturn += 2
        If chkLA_BTP = True Then iReturn += 4
        If chkLA_CTR = True Then iReturn += 8
        If chkLA_SP = True Then iReturn += 16
        If chkLA_HH = True Then iReturn += 32
        If chkLA_DV = True Then iReturn += 64
        If chkLA_TS = True Then iReturn += 128
        If chkLA_CC = True Then iReturn += 256
        If chkLA_HMCT = True Then iReturn += 512
        Return iReturn
    End Function
    ''' <summary>
    ''' Turns the text form of the type list into the same mask. Tokens may be separated by
    ''' semicolons, commas or colons and are trimmed. Unknown tokens add nothing. LA_NTS is an alias
    ''' of LA_BTP (4) and LA_TP of LA_SP (16). An empty string, or "ALL" in any letter case, returns
    ''' 0, which the list loaders read as "no type filter".
    ''' </summary>
    Public Function ConvertBIT_LOAI_NL(ByVal LoaiNguonLucStrings As String) As Integer
        ' On Error Resume Next sends any runtime error in this method on to the next statement
        ' instead of raising it.
        On Error Resume Next
        Dim iReturn As Integer = 0
        If LoaiNguonLucStrings = "" Or LoaiNguonLucStrings.ToUpper = "ALL" Then
            Return iReturn
        End If
        Dim arrNL() As String = LoaiNguonLucStrings.Split(";"c, ","c, ":"c)
        ' Values are added rather than ORed, so a repeated token counts twice. "LA_VT;LA_VT" gives
        ' 2, the LA_VTP bit, while "LA_HH,LA_SP" gives 48.
        For i As Integer = 0 To arrNL.Length - 1
            Select Case arrNL(i).Trim()
                Case "LA_VT"
                    iReturn += 1
                Case "LA_VTP"
                    iReturn += 2
                Case "LA_NTS", "LA_BTP"
                    iReturn += 4
                Case "LA_TP", "LA_SP"
                    iReturn += 16
                Case "LA_CTR"
                    iReturn += 8
                Case "LA_HH"
                    iReturn += 32
                Case "LA_DV"
                    iReturn += 64
                Case "LA_TS"
                    iReturn += 128
                Case "LA_CC"
                    iReturn += 256
                Case "LA_HMCT"
                    iReturn += 512
            End Select
        Next
        Return iReturn
    End Function
    ''' <summary>
    ''' Writes only the type mask of one record, chosen by ID, and logs it as event 30. The
    ''' instance's own BIT_LOAI_NL is not changed.
    ''' </summary>
    Public Sub UpdateBIT_LOAI_NL(ByVal _ID_NL As Integer, ByVal _BIT_LOAI_NL As Integer)
        Dim sSQL As String
        sSQL = "UPDATE [bit1NguonLuc] SET BIT_LOAI_NL=@BIT_LOAI_NL " & _
                "WHERE (ID_NL = @ID_NL)"
        Try
            Dim objParam(1) As CoreLib.DbParameter
            objParam(0) = New CoreLib.DbParameter("@BIT_LOAI_NL", _BIT_LOAI_NL)
            objParam(1) = New CoreLib.DbParameter("@ID_NL", _ID_NL)
            CoreLib.Db.Execute(sSQL, objParam)
            CoreLib.LogHelper.SaveToDB(30, "Update bản ghi ID_NL=" & _ID_NL.ToString())
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Runs spNguonLuc_Replace with the old and the new ID and logs the pair as a merge under event
    ''' 30. The log entry is written only when the procedure call does not raise.
    ''' </summary>
    Public Sub Replace(ByVal _ID_NL As Integer, ByVal _ID_NL_NEW As Integer)
        Dim sSP As String = "spNguonLuc_Replace"
        Try
            Dim args As New List(Of TELDARA.CoreLib.DbParameter)()
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_NL", _ID_NL))
            args.Add(New TELDARA.CoreLib.DbParameter("@ID_NL_NEW", _ID_NL_NEW))
            CoreLib.Db.ExecuteSP(sSP, args)
            CoreLib.LogHelper.SaveToDB(30, $"Gộp ID_NL: {_ID_NL} >>> {_ID_NL_NEW}")
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when some record other than ExID_NL already uses the code. Pass the record
    ''' being edited, so that it does not count against itself. For a record not yet inserted,
    ''' passing 0 compares the code against every row whose ID is not 0. An exception also yields
    ''' False.
    ''' </summary>
    Public Function ExistExID(ByVal _MA_NL As String, ByVal ExID_NL As Integer) As Boolean
        Dim sSQL As String = "SELECT Count(*) FROM [bit1NguonLuc] WHERE MA_NL=@MA_NL AND ID_NL <> @ID_NL"
        Try
            Dim objParam(1) As CoreLib.DbParameter
            objParam(0) = New CoreLib.DbParameter("@MA_NL", _MA_NL)
            objParam(1) = New CoreLib.DbParameter("@ID_NL", ExID_NL)
            ' The COUNT returned by ExecuteScalar is converted to Integer by implicit conversion.
            Dim i As Integer = CoreLib.Db.ExecuteScalar(sSQL, objParam)
            If i > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Counts rows with the given ID, falling back to the current ID_NL when the argument is 0 or
    ''' negative. Load and Exist fall back only on 0.
    ''' </summary>
    Public Function ExistID(ByVal ID_NL As Integer) As Boolean
        Dim sSQL As String = "SELECT Count(*) FROM [bit1NguonLuc] WHERE (ID_NL = @ID_NL)"
        Try
            Dim objParam(0) As CoreLib.DbParameter
            objParam(0) = New CoreLib.DbParameter("@ID_NL", IIf(ID_NL > 0, ID_NL, Me.ID_NL))
            Dim i As Integer = CoreLib.Db.ExecuteScalar(sSQL, objParam)
            If i > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Same test as ExistExID: another row with this code and a different ID. The parameters shadow
    ''' the MA_NL and ID_NL properties, so the values passed in are used and never the instance's
    ''' own.
    ''' </summary>
    Public Function Exist(ByVal MA_NL As String, ByVal ID_NL As Integer) As Boolean
        Dim sSQL As String
        sSQL = "SELECT IsNULL(Count(*),0) FROM [bit1NguonLuc] WHERE MA_NL = @MA_NL AND ID_NL <> @ID_NL"
        Dim objParam(1) As CoreLib.DbParameter
        objParam(0) = New CoreLib.DbParameter("@MA_NL", MA_NL)
        objParam(1) = New CoreLib.DbParameter("@ID_NL", ID_NL)
        Try
            Dim i As Integer = CoreLib.Db.ExecuteScalar(sSQL, objParam)
            If i > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Removes every bit1NguonLucKhachHang row linked to the ID and returns how many were deleted,
    ''' or 0 if none matched or on error. The log entry, event 40, is written only after the delete
    ''' succeeds.
    ''' </summary>
    Public Function DeleteNguonLucKhachHang(ByVal ID_NL As Integer) As Integer
        Dim RowEff As Integer = 0
        Dim sSQL As String = "DELETE FROM [bit1NguonLucKhachHang] WHERE ID_NL = @ID_NL"
        Try
            Dim objParam(0) As CoreLib.DbParameter
            objParam(0) = New CoreLib.DbParameter("@ID_NL", ID_NL)
            RowEff = CoreLib.Db.Execute(sSQL, objParam)
            CoreLib.LogHelper.SaveToDB(40, "lstNL_CLS.DeleteALL(): Xóa bản ghi ,ID_NL=" & ID_NL)
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return RowEff
    End Function
    ''' <summary>
    ''' Returns True when at least one row of bit2PSHangHoaSub1 refers to the ID. It returns False
    ''' both when no row refers to it and on an exception.
    ''' </summary>
    Public Function ExistPSNLCT(ByVal ID_NL As Integer) As Boolean
        Dim sSQL As String = "SELECT IsNULL(Count(*),0) FROM [bit2PSHangHoaSub1] WHERE (ID_NL = @ID_NL)"
        Try
            Dim objParam(0) As CoreLib.DbParameter
            objParam(0) = New CoreLib.DbParameter("@ID_NL", ID_NL)
            Dim i As Integer = CoreLib.Db.ExecuteScalar(sSQL, objParam)
            If i > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Loads the record with this exact code, or clears the object when no row has it. If several
    ''' rows share the code, the first one the database returns is used.
    ''' </summary>
    Public Sub Load1MANL(ByVal MA_NL As String)
        Dim sSQL As String = "SELECT * FROM [bit1NguonLuc] WHERE (MA_NL = @MA_NL)"
        Try
            Dim objParam(0) As CoreLib.DbParameter
            objParam(0) = New CoreLib.DbParameter("@MA_NL", MA_NL)
            Dim tblNL As DataTable = CoreLib.Db.LoadTable(sSQL, objParam)
            If tblNL.Rows.Count > 0 Then
                ImportFromDR(tblNL.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Same as Load1MANL, but matches the barcode MA_VACH. An empty barcode matches any row stored
    ''' with an empty MA_VACH.
    ''' </summary>
    Public Sub Load1MAVACH(ByVal MA_VACH As String)
        Dim sSQL As String = "SELECT * FROM [bit1NguonLuc] WHERE (MA_VACH = @MA_VACH)"
        Try
            Dim objParam(0) As CoreLib.DbParameter
            objParam(0) = New CoreLib.DbParameter("@MA_VACH", MA_VACH)
            Dim tblNL As DataTable = CoreLib.Db.LoadTable(sSQL, objParam)
            If tblNL.Rows.Count > 0 Then
                ImportFromDR(tblNL.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
    End Sub
#Region "DONVITINH QUY DOI"
    ''' <summary>
    ''' Returns one record's conversion units from spNguonLucDonViTinhQuyDoi. The result is cached
    ''' per record under the hash of the procedure name followed by the ID. Changes are checked
    ''' against bit1NguonLucDVTQD rather than against TableName.
    ''' </summary>
    Public Function LoadNguonLucDonViTinhQuyDoi(ByVal ID_NL As Integer) As DataTable
        Dim _CmdText As String = "spNguonLucDonViTinhQuyDoi"
        Dim _TableName As String = "bit1NguonLucDVTQD"
        Dim _CacheKey As String = (_CmdText & CStr(ID_NL)).GetHashCode()
        Dim _TableBind As DataTable = Nothing
        Dim _Args(0) As CoreLib.DbParameter
        _Args(0) = New CoreLib.DbParameter("@ID_NL", ID_NL)

        ' Any non-zero CompareChanged result reloads here, whereas the other loaders reload only
        ' on a negative one. Without a reported change the cached table is used.
        If CoreLib.Db.CompareChanged(_CacheKey, _TableName) <> 0 Then
            _TableBind = CoreLib.Db.SelectTableSP(_CmdText, _Args)
            CoreLib.DefaultCache.SetCache(_CacheKey, _TableBind)
            CoreLib.DefaultCache.CommitChanged(_CacheKey)
        Else
            _TableBind = CoreLib.DefaultCache.GetCache(_CacheKey)

            ' A cache miss without a reported change still loads and caches the table.
            If _TableBind Is Nothing Then
                _TableBind = CoreLib.Db.SelectTableSP(_CmdText, _Args)
                CoreLib.DefaultCache.SetCache(_CacheKey, _TableBind)
                CoreLib.DefaultCache.CommitChanged(_CacheKey)
            End If
        End If
        If _TableBind IsNot Nothing Then _TableBind.DefaultView.RowFilter = ""
        Return _TableBind
    End Function
    ''' <summary>
    ''' Wraps LoadNguonLucDonViTinhQuyDoi so that the base unit always appears. If ID_DVTCB has no
    ''' row, one is added with TY_LE 1. Unit code and name columns are added and filled when the
    ''' result lacks them. The view is sorted by TY_LE and then MA_DVT, so smaller ratios come
    ''' first.
    ''' </summary>
    Public Function LoadNguonLucDonViTinhQuyDoiEx(ByVal ID_NL As Integer, ByVal ID_DVTCB As Integer) As DataTable
        Dim tblReturn As DataTable = LoadNguonLucDonViTinhQuyDoi(ID_NL)
        Dim foundRows() As DataRow = tblReturn.Select(String.Format("ID_DVT={0}", ID_DVTCB))
        If foundRows.Length <= 0 Then
            Dim r As DataRow = tblReturn.NewRow()
            r("ID_DVT") = ID_DVTCB
            r("TY_LE") = 1D
            ' The added row sets only ID_DVT and TY_LE; its other columns keep their defaults.
            tblReturn.Rows.Add(r)
        End If

        'Bổ sung nếu chưa có
        Dim co_Update As Boolean = False
        Dim mName As String
        mName = "MA_DVT"
        If tblReturn.Columns.IndexOf(mName) < 0 Then
            Dim col As DataColumn = New DataColumn(mName, GetType(String))
            tblReturn.Columns.Add(col)
            co_Update = True
        End If
        mName = "TEN_DVT"
        If tblReturn.Columns.IndexOf(mName) < 0 Then
            Dim col As DataColumn = New DataColumn(mName, GetType(String))
            tblReturn.Columns.Add(col)
            co_Update = True
        End If

        ' Names are looked up only when a column had to be added. If both columns already come
        ' from the procedure, the added base-unit row keeps MA_DVT and TEN_DVT unset.
        If co_Update = True Then
            'Cập nhật dữ liệu mgươc đơn vị quy đổi
            Dim tblDonViTinh As DataTable = (New DonViTinhClass).LoadTable()
            For r As Integer = 0 To tblReturn.Rows.Count - 1
                ' Each row's ID_DVT is matched against the full unit list from
                ' DonViTinhClass.LoadTable. Rows without a match keep an empty code and name.
                foundRows = tblDonViTinh.Select(String.Format("ID_DVT={0}", tblReturn.Rows(r)("ID_DVT")))
                If foundRows.Length > 0 Then
                    tblReturn.Rows(r)("MA_DVT") = foundRows(0)("MA_DVT")
                    tblReturn.Rows(r)("TEN_DVT") = foundRows(0)("TEN_DVT")
                End If
            Next
        End If

        tblReturn.DefaultView.RowFilter = ""
        tblReturn.DefaultView.Sort = "TY_LE,MA_DVT"
        Return tblReturn
    End Function
    ''' <summary>
    ''' Gives one grid cell a drop-down of the record's conversion units that shows TEN_DVT and
    ''' TY_LE and stores ID_DVT. The style name combines row, column and record ID: row 3, column
    ''' ID_DVT_QD and record 15 give styleDVTQD3-ID_DVT_QD-15. The style is built once and reused,
    ''' so a later call for the same cell with another ID_DVTCB keeps the first list.
    ''' </summary>
    Public Sub SetStyleDVTQD(ByVal ID_NL As Integer, ByVal ID_DVTCB As Integer, ByVal _DataGrid As C1FlexGrid, ByVal _Row As Integer, ByVal _ColName As String)
        Dim sStyle As String = String.Format("styleDVTQD{0}-{1}-{2}", _Row, _ColName, ID_NL)
        Dim cs As CellStyle = _DataGrid.Styles(sStyle)
        If cs Is Nothing Then
            cs = _DataGrid.Styles.Add(sStyle)
            Dim tblNLDVTQD As DataTable = Me.LoadNguonLucDonViTinhQuyDoiEx(ID_NL, ID_DVTCB)
            Dim colDonViTinh() As String = {"TEN_DVT", "TY_LE"}
            ' The last argument, 0, picks the first listed column, TEN_DVT, as the text shown in
            ' the cell.
            cs.DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(tblNLDVTQD, "ID_DVT", colDonViTinh, 0)
            _DataGrid.SetCellStyle(_Row, _ColName, cs)
        End If
    End Sub
    ''' <summary>
    ''' Converts a grid row's quantity, entered in a conversion unit, into the base unit. The grid
    ''' is late bound, so it must expose Tag and a (row, column name) indexer. ID_NL, ID_DVT,
    ''' ID_DVT_QD and SO_LUONG_QD must be readable, and TY_LE_QD and SO_LUONG writable. Errors are
    ''' shown but not logged.
    ''' </summary>
    Public Sub QuyDoiDonViTinhCoBan(ByVal _GridObject As Object, ByVal rowIndex As Integer)
        Try
            Dim sTagName As String = DataHelper.GetValue(_GridObject.Tag, "")
            Dim ID_NL As Integer = DataHelper.GetValue(_GridObject(rowIndex, "ID_NL"), 0)
            Dim ID_DVT As Integer = DataHelper.GetValue(_GridObject(rowIndex, "ID_DVT"), 0)
            Dim ID_DVT_QD As Integer = DataHelper.GetValue(_GridObject(rowIndex, "ID_DVT_QD"), 0)
            ' Missing or empty grid values fall back to 0 through DataHelper.GetValue.
            Dim SO_LUONG_QD As Decimal = DataHelper.GetValue(_GridObject(rowIndex, "SO_LUONG_QD"), 0)
            'Xác định tỷ lệ
            Dim foundRows() As DataRow = Me.LoadNguonLucDonViTinhQuyDoiEx(ID_NL, ID_DVT).Select("ID_DVT=" & ID_DVT_QD)
            Dim Ty_LE As Decimal = 1D
            If foundRows.Length > 0 Then
                Ty_LE = DataHelper.Parse(Of Decimal)(foundRows(0)("TY_LE"))
                ' A zero or empty ratio counts as 1, as does a unit the record does not list; in
                ' both cases the quantity passes through unchanged.
                If Ty_LE.IsEmpty Then
                    Ty_LE = 1D
                End If
            Else
                Ty_LE = 1D
            End If

            Dim SO_LUONG As Decimal = 0D
            ' Base quantity = converted quantity × ratio. Three units with TY_LE 12 give SO_LUONG
            ' 36, and TY_LE_QD records the 12 used.
            SO_LUONG = CDec(SO_LUONG_QD * Ty_LE)
            _GridObject(rowIndex, "TY_LE_QD") = Ty_LE
            _GridObject(rowIndex, "SO_LUONG") = SO_LUONG
        Catch ex As Exception
            CoreLib.Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Converts a quantity in unit ID_DVT_QD of a record to the base unit by multiplying it by that
    ''' unit's TY_LE from LoadNguonLucDonViTinhQuyDoi, so 2 units with ratio 12 return 24. A unit
    ''' that is not listed, or has ratio 0, returns the quantity unchanged. On an exception a
    ''' message is shown and 0 is returned.
    ''' </summary>
    Public Function QuyDoiDonViTinh(ByVal ID_NL As Integer, ByVal SO_LUONG As Decimal, ByVal ID_DVT_QD As Integer) As Decimal
        Try
            ' The shortcut compares against this instance's own ID_DVT, not the unit of the
            ' ID_NL argument. It is taken only when the instance already holds that record.
            If ID_DVT_QD = Me.ID_DVT AndAlso ID_NL = Me.ID_NL Then Return SO_LUONG
            'Xác định tỷ lệ
            Dim foundRows() As DataRow = Me.LoadNguonLucDonViTinhQuyDoi(ID_NL).Select("ID_DVT=" & ID_DVT_QD)
            Dim Ty_LE As Decimal = 1D
            If foundRows.Length > 0 Then
                Ty_LE = DataHelper.Parse(Of Decimal)(foundRows(0)("TY_LE"))
                If Ty_LE.IsEmpty Then
                    Ty_LE = 1D
                End If
            Else
                Ty_LE = 1D
            End If

            Dim SO_LUONG_QD As Decimal = 0D
            ' The ratio multiplies here, while the two table overloads below divide a base
            ' quantity by it.
            SO_LUONG_QD = CDec(SO_LUONG * Ty_LE)
            Return SO_LUONG_QD
        Catch ex As Exception
            CoreLib.Fx.ThongBao(App.Message_Error + ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return 0D
    End Function
    ''' <summary>
    ''' Tính quy đổi đơn vị thứ 3
    ''' </summary>
    ''' <param name="NGUON_DULIEU_DataSource">NGUON_DULIEU_DataSource</param>
    ''' <param name="CAP_DVT_QD">Cấp quy đổi</param>
    ''' <param name="TEN_DVT_ColName">Tên đơn vị tính</param>
    ''' <param name="SO_LUONG_ColName">Số lượng</param>
    ''' <returns></returns>
    Public Function QuyDoiDonViTinh(ByVal NGUON_DULIEU_DataSource As DataTable, _
                                    ByVal CAP_DVT_QD As Integer, _
                                    ByVal TEN_DVT_ColName As String, _
                                    ByVal SO_LUONG_ColName As String) As DataTable
        ' Adds the SO_LUONG_ColName_QD and TEN_DVT_ColName_QD columns to the given table when
        ' missing. It then fills them row by row with the quantity expressed in conversion level
        ' CAP_DVT_QD of each record. Rows whose ID_NL is 0 or less keep the defaults: 0 and no
        ' name. The table is changed in place and returned, and Nothing in gives Nothing out.
        If NGUON_DULIEU_DataSource Is Nothing Then Return Nothing
        'Chuẩn hoá chổ dữ liệu nhận
        Dim colName = SO_LUONG_ColName & "_QD"
        If NGUON_DULIEU_DataSource.Columns.IndexOf(colName) < 0 Then
            Dim col As New DataColumn(colName, GetType(Decimal))
            col.DefaultValue = 0
            NGUON_DULIEU_DataSource.Columns.Add(col)
        End If

        colName = TEN_DVT_ColName & "_QD"
        If NGUON_DULIEU_DataSource.Columns.IndexOf(colName) < 0 Then
            Dim col As New DataColumn(colName, GetType(String))
            NGUON_DULIEU_DataSource.Columns.Add(col)
        End If

        Dim objClass As New NguonLucDVTQDClass
        ' The conversion rows of all records are loaded once, and each source row then selects its
        ' own record's rows by ID_NL.
        Dim tblDVTQD As DataTable = objClass.LoadDonViTinhQuyDoiList()
        tblDVTQD.DefaultView.Sort = "ID_NL,ID_DVT,TY_LE"
        For r As Integer = 0 To NGUON_DULIEU_DataSource.Rows.Count - 1
            If NGUON_DULIEU_DataSource.Rows(r)("ID_NL") > 0 Then
                Dim tblDVT As DataRow() = tblDVTQD.Select(String.Format("ID_NL = {0}", NGUON_DULIEU_DataSource.Rows(r)("ID_NL")))
                ' When a record has no conversion rows, or the level is 0 or less, the quantity
                ' and the unit name are copied across unchanged. The name is copied only when the
                ' source table has that column.
                If tblDVT.Length > 0 And CAP_DVT_QD > 0 Then
                    Dim _CAP_DVT_QD As Integer = CAP_DVT_QD
                    ' Level n picks the n-th matching row (index n - 1), capped at the last row.
                    ' Level 2 with four rows uses index 1, and level 3 with two rows also uses
                    ' index 1.
                    If tblDVT.Length <= CAP_DVT_QD Then
                        _CAP_DVT_QD = tblDVT.Length - 1
                    Else
                        _CAP_DVT_QD = CAP_DVT_QD - 1
                    End If
                    Dim TY_LE As Decimal = DataHelper.Parse(Of Decimal)(tblDVT(_CAP_DVT_QD)("TY_LE"))
                    ' A ratio of 0 becomes 1, so the division below never divides by zero.
                    If TY_LE = 0D Then TY_LE = 1D
                    ' The base quantity is divided by the ratio and rounded to
                    ' App.RoundingAdvancedDecimalDigits places, so 120 with TY_LE 12 gives 10.
                    Dim SO_LUONG_QD As Decimal = CoreLib.Fx.Round(DataHelper.Parse(Of Decimal)(NGUON_DULIEU_DataSource.Rows(r)(SO_LUONG_ColName)) / TY_LE, CoreLib.App.RoundingAdvancedDecimalDigits)
                    NGUON_DULIEU_DataSource.Rows(r)(SO_LUONG_ColName & "_QD") = SO_LUONG_QD
                    NGUON_DULIEU_DataSource.Rows(r)(TEN_DVT_ColName & "_QD") = tblDVT(_CAP_DVT_QD)("TEN_DVT").ToString()
                Else
                    NGUON_DULIEU_DataSource.Rows(r)(SO_LUONG_ColName & "_QD") = NGUON_DULIEU_DataSource.Rows(r)(SO_LUONG_ColName)
                    If NGUON_DULIEU_DataSource.Columns.IndexOf(TEN_DVT_ColName) >= 0 Then
                        NGUON_DULIEU_DataSource.Rows(r)(TEN_DVT_ColName & "_QD") = NGUON_DULIEU_DataSource.Rows(r)(TEN_DVT_ColName)
                    End If
                End If
            End If
        Next
        Return NGUON_DULIEU_DataSource
    End Function

    Public Function QuyDoiDonViTinh(ByVal NGUON_DULIEU_DataSource As DataTable, _
                                    ByVal CAP_DVT_QD As Integer, _
                                    ByVal TEN_DVT_ColName As String, _
                                    ByVal LUONG_DK_ColName As String, _
                                    ByVal LUONG_NHAP_ColName As String, _
                                    ByVal LUONG_XUAT_ColName As String, _
                                    ByVal LUONG_TON_ColName As String) As DataTable
        ' Applies the same level lookup to the DK, NHAP and XUAT quantity columns, each of which
        ' gains a _QD twin. A TON _QD column is added as an expression over the converted values.
        ' Being an expression column, TON is never assigned here and follows the other three on
        ' its own.
        If NGUON_DULIEU_DataSource Is Nothing Then Return Nothing
        'Chuẩn hoá chổ dữ liệu nhận
        Dim colName = LUONG_DK_ColName & "_QD"
        If NGUON_DULIEU_DataSource.Columns.IndexOf(colName) < 0 Then
            Dim col As New DataColumn(colName, GetType(Decimal))
            col.DefaultValue = 0
            NGUON_DULIEU_DataSource.Columns.Add(col)
        End If

        colName = LUONG_NHAP_ColName & "_QD"
        If NGUON_DULIEU_DataSource.Columns.IndexOf(colName) < 0 Then
            Dim col As New DataColumn(colName, GetType(Decimal))
            col.DefaultValue = 0
            NGUON_DULIEU_DataSource.Columns.Add(col)
        End If

        colName = LUONG_XUAT_ColName & "_QD"
        If NGUON_DULIEU_DataSource.Columns.IndexOf(colName) < 0 Then
            Dim col As New DataColumn(colName, GetType(Decimal))
            col.DefaultValue = 0
            NGUON_DULIEU_DataSource.Columns.Add(col)
        End If

        colName = LUONG_TON_ColName & "_QD"
        If NGUON_DULIEU_DataSource.Columns.IndexOf(colName) < 0 Then
            Dim col As New DataColumn(colName, GetType(Decimal))
            ' The expression counts missing values as 0. With DK 24, NHAP 36, XUAT 12 and TY_LE
            ' 12, the converted values 2, 3 and 1 give TON 2 + 3 - 1 = 4. If the TON _QD column
            ' already existed, its definition is kept.
            col.Expression = "IsNULL(" & LUONG_DK_ColName & "_QD,0) + " & _
                             "IsNULL(" & LUONG_NHAP_ColName & "_QD,0) - " & _
                             "IsNULL(" & LUONG_XUAT_ColName & "_QD,0)"
            NGUON_DULIEU_DataSource.Columns.Add(col)
        End If

        colName = TEN_DVT_ColName & "_QD"
        If NGUON_DULIEU_DataSource.Columns.IndexOf(colName) < 0 Then
            Dim col As New DataColumn(colName, GetType(String))
            NGUON_DULIEU_DataSource.Columns.Add(col)
        End If

        Dim objClass As New NguonLucDVTQDClass
        Dim tblDVTQD As DataTable = objClass.LoadDonViTinhQuyDoiList()
        tblDVTQD.DefaultView.Sort = "ID_NL,ID_DVT,TY_LE"
        For r As Integer = 0 To NGUON_DULIEU_DataSource.Rows.Count - 1
            If NGUON_DULIEU_DataSource.Rows(r)("ID_NL") > 0 Then
                ' Rows are matched by writing the numeric ID into a DataTable filter expression,
                ' as in the first overload.
                Dim tblDVT As DataRow() = tblDVTQD.Select(String.Format("ID_NL = {0}", NGUON_DULIEU_DataSource.Rows(r)("ID_NL")))
                If tblDVT.Length > 0 And CAP_DVT_QD > 0 Then
                    Dim _CAP_DVT_QD As Integer = CAP_DVT_QD
                    If tblDVT.Length <= CAP_DVT_QD Then
                        _CAP_DVT_QD = tblDVT.Length - 1
                    Else
                        _CAP_DVT_QD = CAP_DVT_QD - 1
                    End If
                    Dim TY_LE As Decimal = DataHelper.Parse(Of Decimal)(tblDVT(_CAP_DVT_QD)("TY_LE"))
                    If TY_LE = 0D Then TY_LE = 1D
                    NGUON_DULIEU_DataSource.Rows(r)(LUONG_DK_ColName & "_QD") = CoreLib.Db.Round(DataHelper.Parse(Of Decimal)(NGUON_DULIEU_DataSource.Rows(r)(LUONG_DK_ColName)) / TY_LE)
                    NGUON_DULIEU_DataSource.Rows(r)(LUONG_NHAP_ColName & "_QD") = CoreLib.Db.RoundAdvanced(DataHelper.Parse(Of Decimal)(NGUON_DULIEU_DataSource.Rows(r)(LUONG_NHAP_ColName)) / TY_LE)
                    NGUON_DULIEU_DataSource.Rows(r)(LUONG_XUAT_ColName & "_QD") = CoreLib.Db.RoundAdvanced(DataHelper.Parse(Of Decimal)(NGUON_DULIEU_DataSource.Rows(r)(LUONG_XUAT_ColName)) / TY_LE)
                    NGUON_DULIEU_DataSource.Rows(r)(TEN_DVT_ColName & "_QD") = tblDVT(_CAP_DVT_QD)("TEN_DVT").ToString()
                Else
                    ' Without a usable level the raw DK, NHAP and XUAT values are copied, so the
                    ' TON _QD expression yields the unconverted balance.
                    NGUON_DULIEU_DataSource.Rows(r)(LUONG_DK_ColName & "_QD") = NGUON_DULIEU_DataSource.Rows(r)(LUONG_DK_ColName)
                    NGUON_DULIEU_DataSource.Rows(r)(LUONG_NHAP_ColName & "_QD") = NGUON_DULIEU_DataSource.Rows(r)(LUONG_NHAP_ColName)
                    NGUON_DULIEU_DataSource.Rows(r)(LUONG_XUAT_ColName & "_QD") = NGUON_DULIEU_DataSource.Rows(r)(LUONG_XUAT_ColName)
                    If NGUON_DULIEU_DataSource.Columns.IndexOf(TEN_DVT_ColName) >= 0 Then
                        NGUON_DULIEU_DataSource.Rows(r)(TEN_DVT_ColName & "_QD") = NGUON_DULIEU_DataSource.Rows(r)(TEN_DVT_ColName)
                    End If
                End If
            End If
        Next
        Return NGUON_DULIEU_DataSource
    End Function
#End Region

    ''' <summary>
    ''' Returns True when ID_DVTCB is the base unit recorded for unit group ID_NHOM_DVT in
    ''' bit1DonViTinhGroupMain. Both Decimals are written into the SQL text. No exception is caught
    ''' here.
    ''' </summary>
    Public Function CheckDVTCB(ByVal ID_NHOM_DVT As Decimal, ByVal ID_DVTCB As Decimal) As Boolean ' Kiểm tra đơn vị tính cơ bản khi đổi đơn vị tính cơ bản

        If CoreLib.Db.ExecuteScalar("SELECT COUNT(*) FROM bit1DonViTinhGroupMain where ID_NHOM_DVT=" & ID_NHOM_DVT & " AND ID_DVTCB=" & ID_DVTCB & "") > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns the ID for a code, or 0 for an empty code, for no match, or on error. The result is
    ''' cached per code under the hash of the query text plus the code.
    ''' </summary>
    Public Function GetID(ByVal _MA_NL As String) As Integer
        Dim iReturn As Integer = 0
        Try
            If _MA_NL = "" Then Return iReturn
            Dim sCmd As String = "SELECT ID_NL FROM [bit1NguonLuc] WHERE (MA_NL = @MA_NL)"
            Dim args(0) As CoreLib.DbParameter
            args(0) = New CoreLib.DbParameter("@MA_NL", _MA_NL)

            Dim cacheKey As String = (sCmd & _MA_NL).GetHashCode()
            Dim iCheckValue As Integer = CoreLib.Db.CompareChanged(cacheKey, Me.TableName)
            ' A negative CompareChanged result reloads. Otherwise the cached value is read with 0
            ' as the default. A cached 0 is treated as absent and queried again, so codes that do
            ' not exist reach the database on every call.
            If iCheckValue < 0 Then
                iReturn = CoreLib.Db.ExecuteScalar(sCmd, args)
                CoreLib.DefaultCache.SetCache(cacheKey, iReturn)
                CoreLib.DefaultCache.CommitChanged(cacheKey)
            Else
                iReturn = CoreLib.DefaultCache.GetCache(Of Integer)(cacheKey, 0)
                If iReturn = 0 Then
                    iReturn = CoreLib.Db.ExecuteScalar(sCmd, args)
                    CoreLib.DefaultCache.SetCache(cacheKey, iReturn)
                    CoreLib.DefaultCache.CommitChanged(cacheKey)
                End If
            End If
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            iReturn = 0
            Fx.ThongBao(ex.Message, , , ContentAlignment.MiddleLeft)
        End Try

        Return iReturn
    End Function
    ''' <summary>
    ''' Returns a record's base unit from spNguonLucDonViTinhGet, using the same caching rule as
    ''' GetID. The key is built from the procedure name plus the ID and checked against TableName.
    ''' Unlike GetID, this method catches nothing, so database errors reach the caller.
    ''' </summary>
    Public Function GetDVTCB(ByVal _ID_NL As Integer) As Integer
        Dim sCmd As String = "spNguonLucDonViTinhGet"
        Dim args(0) As CoreLib.DbParameter
        args(0) = New CoreLib.DbParameter("@ID_NL", _ID_NL)

        Dim cacheKey As String = (sCmd & _ID_NL).GetHashCode()
        Dim iReturn As Integer = 0

        Dim iCheckValue As Integer = CoreLib.Db.CompareChanged(cacheKey, Me.TableName)
        If iCheckValue < 0 Then
            iReturn = CoreLib.Db.ExecuteScalarSP(sCmd, args)
            CoreLib.DefaultCache.SetCache(cacheKey, iReturn)
            CoreLib.DefaultCache.CommitChanged(cacheKey)
        Else
            iReturn = CoreLib.DefaultCache.GetCache(Of Integer)(cacheKey, 0)
            If iReturn = 0 Then
                iReturn = CoreLib.Db.ExecuteScalarSP(sCmd, args)
                CoreLib.DefaultCache.SetCache(cacheKey, iReturn)
                CoreLib.DefaultCache.CommitChanged(cacheKey)
            End If
        End If
        Return iReturn
    End Function
    ''' <summary>
    ''' Delegates to NhomNguonLucClass.GetDefaultGroup with the type mask.
    ''' </summary>
    Public Function GetDefaultGroup(ByVal _BIT_LOAI_NL As Integer) As Integer
        Return (New NhomNguonLucClass).GetDefaultGroup(_BIT_LOAI_NL)
    End Function
    ''' <summary>
    ''' Moves the listed records into group ID_NHOM_NL and returns the affected row count. The ID
    ''' list is parsed as in LoadDanhSachChuyenNhom, keeping only integer tokens. Errors are only
    ''' written to the file log; 0 is returned and no message is shown.
    ''' </summary>
    Public Function UpdateALL(ByVal ID_NHOM_NL As Decimal, ByVal strID_NL As String) As Integer
        Dim RowEff As Integer = 0
        Try
            Dim ids As New List(Of String)
            For Each s As String In If(strID_NL, "").Split(","c)
                Dim id As Integer
                If Integer.TryParse(s.Trim(), id) Then ids.Add(id.ToString())
            Next
            RowEff = CoreLib.Db.Execute("UPDATE [bit1NguonLuc] SET ID_NHOM_NL=" & ID_NHOM_NL & " WHERE ID_NL IN (" & String.Join(",", ids) & ") ")
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(CoreLib.App.Message_Error + ex.Message)
        End Try
        Return RowEff
    End Function
    ''' <summary>
    ''' Returns the record's image row from bit2Images, joined on ID_IMG = FileID, or an empty table
    ''' when no image matches. The default ID 0 is used as given, with no fallback to the current
    ''' ID_NL. Unlike the other cached loaders, no change check is made, so a cached result is
    ''' returned as long as the cache holds it.
    ''' </summary>
    Public Function loadImage(Optional ByVal ID_NL As Integer = 0) As DataTable
        Dim sSql As String = "SELECT nl.ID_NL,img.* FROM bit1NguonLuc nl INNER JOIN bit2Images img ON nl.ID_IMG =img.FileID WHERE ID_NL=" & ID_NL
        Dim tReturn As New DataTable
        Try
            Dim cacheKey As String = sSql.GetHashCode()
            tReturn = CoreLib.DefaultCache.GetCache(cacheKey)
            If tReturn Is Nothing Then
                tReturn = CoreLib.Db.LoadTable(sSql)
                CoreLib.DefaultCache.SetCache(cacheKey, tReturn)
                CoreLib.DefaultCache.CommitChanged(cacheKey)
            End If
            Return tReturn
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "Exception at LoadImage()")
            Fx.ThongBao(ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return tReturn
    End Function
    ''' <summary>
    ''' Points a record at another image ID; the record is the current ID_NL when the argument is 0.
    ''' The instance's ID_IMG is not updated.
    ''' </summary>
    Public Sub updateImageID(ByVal _ID_IMG As Integer, Optional ByVal _ID_NL As Integer = 0)
        Dim sSql As String = "UPDATE bit1NguonLuc SET ID_IMG =" & _ID_IMG & " WHERE ID_NL=" & IIf(_ID_NL <> 0, _ID_NL, ID_NL)
        CoreLib.Db.Execute(sSql)
    End Sub
    ''' <summary>
    ''' Reads the stored type mask for an ID directly from the database, without caching. It returns
    ''' 0 when the call fails.
    ''' </summary>
    Public Function LoadBIT_LOAI_NL(Optional ByVal ID_NL As Integer = 0) As Integer
        Dim sSql As String = "SELECT BIT_LOAI_NL FROM bit1NguonLuc WHERE ID_NL=" & ID_NL
        Dim iReturn As Integer = 0
        Try
            iReturn = CoreLib.Db.ExecuteScalar(sSql)
            Return iReturn
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "Exception at LoadImage()")
            Fx.ThongBao(ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
        Return iReturn
    End Function
    ''' <summary>
    ''' Outside Vietnamese mode, fills translated values into sourceTable. It builds one mapping
    ''' from the TableName_Localized table, keyed on its Id column and matched to sourceColumn, with
    ''' transformMappings such as "Name:TEN_NL_Localized", and passes it to Db.MappingDataTable. The
    ''' mode test reads App.LanguageMode; the languageMode argument is only passed on.
    ''' </summary>
    Public Sub LocalizedData(ByVal sourceTable As DataTable, ByVal sourceColumn As String, ByVal transformMappings As String, ByVal languageMode As Integer)

        If TELDARA.CoreLib.App.LanguageMode <> eLanguageMode.vi Then

            Dim list As List(Of TELDARA.CoreLib.MappingInfo) = New List(Of TELDARA.CoreLib.MappingInfo)() From {
            TELDARA.CoreLib.Db.CreateLocalizationConfig(String.Format("{0}_Localized", TableName), "Id", sourceColumn, transformMappings)
        }

            TELDARA.CoreLib.Db.MappingDataTable(sourceTable, list, languageMode)
        End If
    End Sub
    ''' <summary>
    ''' Same lookup by code as Load1MANL, but reports errors through Fx.Alert instead of
    ''' Fx.ThongBao.
    ''' </summary>
    Public Sub LoadBy(ByVal _MA_NL As String)
        Dim sSQL As String = "SELECT * FROM [bit1NguonLuc] WHERE (MA_NL = @MA_NL)"
        Try
            Dim objParam(0) As CoreLib.DbParameter
            objParam(0) = New CoreLib.DbParameter("@MA_NL", _MA_NL)
            Dim tblNL As DataTable = CoreLib.Db.LoadTable(sSQL, objParam)
            If tblNL.Rows.Count > 0 Then
                ImportFromDR(tblNL.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, , , ContentAlignment.MiddleLeft)
        End Try
    End Sub
End Class
