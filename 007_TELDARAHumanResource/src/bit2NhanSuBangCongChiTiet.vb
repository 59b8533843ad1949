' Holds one row of the bit2_NHAN_SU_BANG_CONG_CHI_TIET table in memory and moves it to and from
' the database through CoreLib.Db. Each database call uses a command name made by appending a
' suffix such as _Load or _Insert to the table name. Load and ImportFromDR fill the properties
' from a DataRow, turning DBNull into 0 or an empty string, while Insert and Update send the
' properties as named parameters. ID is the shared key: Insert writes the new key into it, and
' Load, Delete and Exist read it when they get no positive argument. Every database method logs a
' failure and shows an alert; Insert, Update and Delete then rethrow, while Load, LoadTable, Exist
' and ExistExID continue with a default result or unchanged state.
Imports TELDARA.CoreLib

''' <summary>
''' Instances keep no connection or transaction between calls; each method makes its own call
''' through CoreLib.Db. Whatever key sits in ID is the row the next Update or argument-less Delete
''' acts on.
''' </summary>
Public Class bit2NhanSuBangCongChiTiet
#Region "Property"

    ''' <summary>
    ''' Key of the row. Zero means unsaved or not found: both constructors and ResetValue set 0,
    ''' Insert replaces it with the value the insert command returns, and Load puts it back to 0
    ''' when no row matches.
    ''' </summary>
    Public Property ID As Integer
    ''' <summary>
    ''' ID_DT and ID_BANG_CONG are integer columns sent by Insert and Update and read back by
    ''' ImportFromDR. A database null comes back as 0, so after a load a null and a real 0 look the
    ''' same.
    ''' </summary>
    Public Property ID_DT As Integer
    Public Property ID_BANG_CONG As Integer
    ''' <summary>
    ''' The thirteen Decimal properties from here through CONG_PHAT are passed through unchanged.
    ''' This class does no arithmetic on them and checks no relation between them, and a database
    ''' null reads back as 0.
    ''' </summary>
    Public Property CONG_CHUAN As Decimal
    Public Property CONG_LAM_THEM As Decimal
    Public Property CONG_LAM_THEM1 As Decimal
    Public Property CONG_LAM_THEM2 As Decimal
    Public Property CONG_LAM_THEM3 As Decimal
    Public Property CONG_KHONG_LUONG As Decimal
    Public Property CONG_TRU_LUONG As Decimal
    Public Property CONG_TINH_LUONG As Decimal
    Public Property CONG_NGAY_NGHI As Decimal
    Public Property CONG_NGAY_LE As Decimal
    Public Property CONG_NGOAI_GIO As Decimal
    Public Property CONG_THUONG As Decimal
    Public Property CONG_PHAT As Decimal
    ''' <summary>
    ''' Text column. A database null becomes an empty string on load, and that empty string is what
    ''' a later Insert or Update sends, so a null does not survive a load followed by a save.
    ''' </summary>
    Public Property GHI_CHU As String
    ''' <summary>
    ''' NGAY1 through NGAY31 are 31 parallel string columns kept as plain text. Nothing here parses
    ''' them or checks how many apply to a given period. All 31 are always loaded, sent, reset and
    ''' constructed together.
    ''' </summary>
    Public Property NGAY1 As String
    Public Property NGAY2 As String
    Public Property NGAY3 As String
    Public Property NGAY4 As String
    Public Property NGAY5 As String
    Public Property NGAY6 As String
    Public Property NGAY7 As String
    Public Property NGAY8 As String
    Public Property NGAY9 As String
    Public Property NGAY10 As String
    Public Property NGAY11 As String
    Public Property NGAY12 As String
    Public Property NGAY13 As String
    Public Property NGAY14 As String
    Public Property NGAY15 As String
    Public Property NGAY16 As String
    Public Property NGAY17 As String
    Public Property NGAY18 As String
    Public Property NGAY19 As String
    Public Property NGAY20 As String
    Public Property NGAY21 As String
    Public Property NGAY22 As String
    Public Property NGAY23 As String
    Public Property NGAY24 As String
    Public Property NGAY25 As String
    Public Property NGAY26 As String
    Public Property NGAY27 As String
    Public Property NGAY28 As String
    Public Property NGAY29 As String
    Public Property NGAY30 As String
    Public Property NGAY31 As String

#End Region

    ''' <summary>
    ''' Base for every command name. Each method appends its own suffix, so Load calls
    ''' bit2_NHAN_SU_BANG_CONG_CHI_TIET_Load. Changing this constant renames all seven commands at
    ''' once: _Load, _LoadTable, _Insert, _Update, _Delete, _Exist and _ExistExID.
    ''' </summary>
    Private Const _TableName As String = "bit2_NHAN_SU_BANG_CONG_CHI_TIET"


    ''' <summary>
    ''' Sets the same defaults as ResetValue: integers and decimals 0, strings empty. A new object
    ''' therefore starts with no Nothing in its string properties, and its ID of 0 marks it as
    ''' unsaved.
    ''' </summary>
    Public Sub New()
        Me.ID = 0
        Me.ID_DT = 0
        Me.ID_BANG_CONG = 0
        Me.CONG_CHUAN = 0
        Me.CONG_LAM_THEM = 0
        Me.CONG_LAM_THEM1 = 0
        Me.CONG_LAM_THEM2 = 0
        Me.CONG_LAM_THEM3 = 0
        Me.CONG_KHONG_LUONG = 0
        Me.CONG_TRU_LUONG = 0
        Me.CONG_TINH_LUONG = 0
        Me.CONG_NGAY_NGHI = 0
        Me.CONG_NGAY_LE = 0
        Me.CONG_NGOAI_GIO = 0
        Me.CONG_THUONG = 0
        Me.CONG_PHAT = 0
        Me.GHI_CHU = ""
        Me.NGAY1 = ""
        Me.NGAY2 = ""
        Me.NGAY3 = ""
        Me.NGAY4 = ""
        Me.NGAY5 = ""
        Me.NGAY6 = ""
        Me.NGAY7 = ""
        Me.NGAY8 = ""
        Me.NGAY9 = ""
        Me.NGAY10 = ""
        Me.NGAY11 = ""
        Me.NGAY12 = ""
        Me.NGAY13 = ""
        Me.NGAY14 = ""
        Me.NGAY15 = ""
        Me.NGAY16 = ""
        Me.NGAY17 = ""
        Me.NGAY18 = ""
        Me.NGAY19 = ""
        Me.NGAY20 = ""
        Me.NGAY21 = ""
        Me.NGAY22 = ""
        Me.NGAY23 = ""
        Me.NGAY24 = ""
        Me.NGAY25 = ""
        Me.NGAY26 = ""
        Me.NGAY27 = ""
        Me.NGAY28 = ""
        Me.NGAY29 = ""
        Me.NGAY30 = ""
        Me.NGAY31 = ""
    End Sub


    ''' <summary>
    ''' Copies each of the 48 arguments into the property of the same name, in declaration order, so
    ''' positional callers must follow that order. Nothing is validated. A Nothing string argument
    ''' stays Nothing, unlike with the parameterless constructor.
    ''' </summary>
    Public Sub New(_ID As Integer,
                    _ID_DT As Integer,
                    _ID_BANG_CONG As Integer,
                    _CONG_CHUAN As Decimal,
                    _CONG_LAM_THEM As Decimal,
                    _CONG_LAM_THEM1 As Decimal,
                    _CONG_LAM_THEM2 As Decimal,
                    _CONG_LAM_THEM3 As Decimal,
                    _CONG_KHONG_LUONG As Decimal,
                    _CONG_TRU_LUONG As Decimal,
                    _CONG_TINH_LUONG As Decimal,
                    _CONG_NGAY_NGHI As Decimal,
                    _CONG_NGAY_LE As Decimal,
                    _CONG_NGOAI_GIO As Decimal,
                    _CONG_THUONG As Decimal,
                    _CONG_PHAT As Decimal,
                    _GHI_CHU As String,
                    _NGAY1 As String,
                    _NGAY2 As String,
                    _NGAY3 As String,
                    _NGAY4 As String,
                    _NGAY5 As String,
                    _NGAY6 As String,
                    _NGAY7 As String,
                    _NGAY8 As String,
                    _NGAY9 As String,
                    _NGAY10 As String,
                    _NGAY11 As String,
                    _NGAY12 As String,
                    _NGAY13 As String,
                    _NGAY14 As String,
                    _NGAY15 As String,
                    _NGAY16 As String,
                    _NGAY17 As String,
                    _NGAY18 As String,
                    _NGAY19 As String,
                    _NGAY20 As String,
                    _NGAY21 As String,
                    _NGAY22 As String,
                    _NGAY23 As String,
                    _NGAY24 As String,
                    _NGAY25 As String,
                    _NGAY26 As String,
                    _NGAY27 As String,
                    _NGAY28 As String,
                    _NGAY29 As String,
                    _NGAY30 As String,
                    _NGAY31 As String)

        Me.ID = _ID
        Me.ID_DT = _ID_DT
        Me.ID_BANG_CONG = _ID_BANG_CONG
        Me.CONG_CHUAN = _CONG_CHUAN
        Me.CONG_LAM_THEM = _CONG_LAM_THEM
        Me.CONG_LAM_THEM1 = _CONG_LAM_THEM1
        Me.CONG_LAM_THEM2 = _CONG_LAM_THEM2
        Me.CONG_LAM_THEM3 = _CONG_LAM_THEM3
        Me.CONG_KHONG_LUONG = _CONG_KHONG_LUONG
        Me.CONG_TRU_LUONG = _CONG_TRU_LUONG
        Me.CONG_TINH_LUONG = _CONG_TINH_LUONG
        Me.CONG_NGAY_NGHI = _CONG_NGAY_NGHI
        Me.CONG_NGAY_LE = _CONG_NGAY_LE
        Me.CONG_NGOAI_GIO = _CONG_NGOAI_GIO
        Me.CONG_THUONG = _CONG_THUONG
        Me.CONG_PHAT = _CONG_PHAT
        Me.GHI_CHU = _GHI_CHU
        Me.NGAY1 = _NGAY1
        Me.NGAY2 = _NGAY2
        Me.NGAY3 = _NGAY3
        Me.NGAY4 = _NGAY4
        Me.NGAY5 = _NGAY5
        Me.NGAY6 = _NGAY6
        Me.NGAY7 = _NGAY7
        Me.NGAY8 = _NGAY8
        Me.NGAY9 = _NGAY9
        Me.NGAY10 = _NGAY10
        Me.NGAY11 = _NGAY11
        Me.NGAY12 = _NGAY12
        Me.NGAY13 = _NGAY13
        Me.NGAY14 = _NGAY14
        Me.NGAY15 = _NGAY15
        Me.NGAY16 = _NGAY16
        Me.NGAY17 = _NGAY17
        Me.NGAY18 = _NGAY18
        Me.NGAY19 = _NGAY19
        Me.NGAY20 = _NGAY20
        Me.NGAY21 = _NGAY21
        Me.NGAY22 = _NGAY22
        Me.NGAY23 = _NGAY23
        Me.NGAY24 = _NGAY24
        Me.NGAY25 = _NGAY25
        Me.NGAY26 = _NGAY26
        Me.NGAY27 = _NGAY27
        Me.NGAY28 = _NGAY28
        Me.NGAY29 = _NGAY29
        Me.NGAY30 = _NGAY30
        Me.NGAY31 = _NGAY31
    End Sub

    ''' <summary>
    ''' Fetches one row by key and copies it into this object. An omitted argument is Nothing, which
    ''' for Integer is 0, so the _ID &gt; 0 test falls back to Me.ID. For example, Load() on an
    ''' object whose ID is 15 reads row 15, while Load(7) reads row 7 whatever ID holds.
    ''' </summary>
    Public Sub Load(Optional _ID As Integer = Nothing)
        Dim dt As DataTable

        ' Resolves to bit2_NHAN_SU_BANG_CONG_CHI_TIET_Load.
        Dim Command As String = _TableName + "_Load"
        Try
            Dim _Params As New List(Of CoreLib.DbParameter)
            ' IIf evaluates both branches and returns Object, so the parameter receives a boxed
            ' Integer. A zero or negative argument also falls back to Me.ID, and if both are 0
            ' then 0 is sent.
            _Params.Add(New CoreLib.DbParameter("ID", IIf(_ID > 0, _ID, Me.ID), False))
            dt = CoreLib.Db.LoadTable(Command, _Params, False)
            ' Only the first returned row is imported; any further rows are ignored.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ' No match clears every property, including ID. After a miss the object looks new:
                ' a following Update sends key 0, and an Insert creates a fresh row.
                Me.ResetValue()
            End If
        Catch ex As Exception
            ' The failure is logged under the method name and shown to the user but not rethrown.
            ' The caller gets no signal, and the properties keep whatever values they had before
            ' the call.
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
    End Sub

    ''' <summary>
    ''' Returns the whole result of the _LoadTable command, which takes no parameters. It does not
    ''' touch this object's properties.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim Command As String = _TableName + "_LoadTable"
        Dim dt As DataTable = Nothing

        Try
            dt = CoreLib.Db.LoadTable(Command, False)
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
        ' On failure dt is still Nothing when it reaches here, because the catch only reports the
        ' error. Callers must check for Nothing before reading rows.
        Return dt
    End Function

    ''' <summary>
    ''' Creates a new row from the current properties. ID is not sent; the scalar the command
    ''' returns is taken as the new key and stored in Me.ID. The method then returns 1 rather than
    ''' the key. For example, if the command returns 42, ID becomes 42 and the caller gets 1.
    ''' </summary>
    Public Function Insert() As Integer
        ' The initial 0 is never returned: success overwrites it with 1, and failure rethrows
        ' before the Return.
        Dim iReturn As Integer = 0
        Dim Command As String = _TableName + "_Insert"

        Try
            Dim _Params As New List(Of CoreLib.DbParameter)

            ' Parameter names must match the names the command expects. The order here is that of
            ' Update without the leading ID.
            _Params.Add(New CoreLib.DbParameter("ID_DT", Me.ID_DT, False))
            _Params.Add(New CoreLib.DbParameter("ID_BANG_CONG", Me.ID_BANG_CONG, False))
            _Params.Add(New CoreLib.DbParameter("CONG_CHUAN", Me.CONG_CHUAN, False))
            _Params.Add(New CoreLib.DbParameter("CONG_LAM_THEM", Me.CONG_LAM_THEM, False))
            _Params.Add(New CoreLib.DbParameter("CONG_LAM_THEM1", Me.CONG_LAM_THEM1, False))
            _Params.Add(New CoreLib.DbParameter("CONG_LAM_THEM2", Me.CONG_LAM_THEM2, False))
            _Params.Add(New CoreLib.DbParameter("CONG_LAM_THEM3", Me.CONG_LAM_THEM3, False))
            _Params.Add(New CoreLib.DbParameter("CONG_KHONG_LUONG", Me.CONG_KHONG_LUONG, False))
            _Params.Add(New CoreLib.DbParameter("CONG_TRU_LUONG", Me.CONG_TRU_LUONG, False))
            _Params.Add(New CoreLib.DbParameter("CONG_TINH_LUONG", Me.CONG_TINH_LUONG, False))
            _Params.Add(New CoreLib.DbParameter("CONG_NGAY_NGHI", Me.CONG_NGAY_NGHI, False))
            _Params.Add(New CoreLib.DbParameter("CONG_NGAY_LE", Me.CONG_NGAY_LE, False))
            _Params.Add(New CoreLib.DbParameter("CONG_NGOAI_GIO", Me.CONG_NGOAI_GIO, False))
            _Params.Add(New CoreLib.DbParameter("CONG_THUONG", Me.CONG_THUONG, False))
            _Params.Add(New CoreLib.DbParameter("CONG_PHAT", Me.CONG_PHAT, False))
            _Params.Add(New CoreLib.DbParameter("GHI_CHU", Me.GHI_CHU, False))
            _Params.Add(New CoreLib.DbParameter("NGAY1", Me.NGAY1, False))
            _Params.Add(New CoreLib.DbParameter("NGAY2", Me.NGAY2, False))
            _Params.Add(New CoreLib.DbParameter("NGAY3", Me.NGAY3, False))
            _Params.Add(New CoreLib.DbParameter("NGAY4", Me.NGAY4, False))
            _Params.Add(New CoreLib.DbParameter("NGAY5", Me.NGAY5, False))
            _Params.Add(New CoreLib.DbParameter("NGAY6", Me.NGAY6, False))
            _Params.Add(New CoreLib.DbParameter("NGAY7", Me.NGAY7, False))
            _Params.Add(New CoreLib.DbParameter("NGAY8", Me.NGAY8, False))
            _Params.Add(New CoreLib.DbParameter("NGAY9", Me.NGAY9, False))
            _Params.Add(New CoreLib.DbParameter("NGAY10", Me.NGAY10, False))
            _Params.Add(New CoreLib.DbParameter("NGAY11", Me.NGAY11, False))
            _Params.Add(New CoreLib.DbParameter("NGAY12", Me.NGAY12, False))
            _Params.Add(New CoreLib.DbParameter("NGAY13", Me.NGAY13, False))
            _Params.Add(New CoreLib.DbParameter("NGAY14", Me.NGAY14, False))
            _Params.Add(New CoreLib.DbParameter("NGAY15", Me.NGAY15, False))
            _Params.Add(New CoreLib.DbParameter("NGAY16", Me.NGAY16, False))
            _Params.Add(New CoreLib.DbParameter("NGAY17", Me.NGAY17, False))
            _Params.Add(New CoreLib.DbParameter("NGAY18", Me.NGAY18, False))
            _Params.Add(New CoreLib.DbParameter("NGAY19", Me.NGAY19, False))
            _Params.Add(New CoreLib.DbParameter("NGAY20", Me.NGAY20, False))
            _Params.Add(New CoreLib.DbParameter("NGAY21", Me.NGAY21, False))
            _Params.Add(New CoreLib.DbParameter("NGAY22", Me.NGAY22, False))
            _Params.Add(New CoreLib.DbParameter("NGAY23", Me.NGAY23, False))
            _Params.Add(New CoreLib.DbParameter("NGAY24", Me.NGAY24, False))
            _Params.Add(New CoreLib.DbParameter("NGAY25", Me.NGAY25, False))
            _Params.Add(New CoreLib.DbParameter("NGAY26", Me.NGAY26, False))
            _Params.Add(New CoreLib.DbParameter("NGAY27", Me.NGAY27, False))
            _Params.Add(New CoreLib.DbParameter("NGAY28", Me.NGAY28, False))
            _Params.Add(New CoreLib.DbParameter("NGAY29", Me.NGAY29, False))
            _Params.Add(New CoreLib.DbParameter("NGAY30", Me.NGAY30, False))
            _Params.Add(New CoreLib.DbParameter("NGAY31", Me.NGAY31, False))
            ' The scalar result is converted implicitly to Integer. The method relies on the
            ' command returning the new key as that first value.
            iReturn = CoreLib.Db.ExecuteScalar(Command, _Params, False)
            Me.ID = iReturn
            ' Callers must read the new key from ID, not from the return value.
            iReturn = 1
            ' Writes an audit entry with code 21 only after the insert has succeeded. If this
            ' logging throws, the catch below still alerts and rethrows, even though the row
            ' already exists and ID already holds its key.
            LogHelper.SaveToDB(21, "Thêm bit2NhanSuBangCongChiTiet ID =" + Me.ID.ToString, "", "", "", "")
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' Throws a new Exception that carries only the message, so the original exception type
            ' and stack trace do not reach the caller. The user sees the alert, and the caller
            ' still receives an exception.
            Throw New Exception(ex.Message)
        End Try
        Return iReturn
    End Function

    ''' <summary>
    ''' Writes every property to the row whose key is Me.ID. Unlike Load and Delete, it takes no key
    ''' argument, so ID must already be set, for instance by Insert or Load. It returns whatever
    ''' CoreLib.Db.Execute yields, unchanged.
    ''' </summary>
    Public Function Update() As Integer
        Dim iReturn As Integer = 0
        Dim Command As String = _TableName + "_Update"

        Try
            Dim _Params As New List(Of CoreLib.DbParameter)

            ' ID comes first and is the only parameter Insert leaves out. The other 47 follow in
            ' the same order as in Insert.
            _Params.Add(New CoreLib.DbParameter("ID", Me.ID, False))
            _Params.Add(New CoreLib.DbParameter("ID_DT", Me.ID_DT, False))
            _Params.Add(New CoreLib.DbParameter("ID_BANG_CONG", Me.ID_BANG_CONG, False))
            _Params.Add(New CoreLib.DbParameter("CONG_CHUAN", Me.CONG_CHUAN, False))
            _Params.Add(New CoreLib.DbParameter("CONG_LAM_THEM", Me.CONG_LAM_THEM, False))
            _Params.Add(New CoreLib.DbParameter("CONG_LAM_THEM1", Me.CONG_LAM_THEM1, False))
            _Params.Add(New CoreLib.DbParameter("CONG_LAM_THEM2", Me.CONG_LAM_THEM2, False))
            _Params.Add(New CoreLib.DbParameter("CONG_LAM_THEM3", Me.CONG_LAM_THEM3, False))
            _Params.Add(New CoreLib.DbParameter("CONG_KHONG_LUONG", Me.CONG_KHONG_LUONG, False))
            _Params.Add(New CoreLib.DbParameter("CONG_TRU_LUONG", Me.CONG_TRU_LUONG, False))
            _Params.Add(New CoreLib.DbParameter("CONG_TINH_LUONG", Me.CONG_TINH_LUONG, False))
            _Params.Add(New CoreLib.DbParameter("CONG_NGAY_NGHI", Me.CONG_NGAY_NGHI, False))
            _Params.Add(New CoreLib.DbParameter("CONG_NGAY_LE", Me.CONG_NGAY_LE, False))
            _Params.Add(New CoreLib.DbParameter("CONG_NGOAI_GIO", Me.CONG_NGOAI_GIO, False))
            _Params.Add(New CoreLib.DbParameter("CONG_THUONG", Me.CONG_THUONG, False))
            _Params.Add(New CoreLib.DbParameter("CONG_PHAT", Me.CONG_PHAT, False))
            _Params.Add(New CoreLib.DbParameter("GHI_CHU", Me.GHI_CHU, False))
            _Params.Add(New CoreLib.DbParameter("NGAY1", Me.NGAY1, False))
            _Params.Add(New CoreLib.DbParameter("NGAY2", Me.NGAY2, False))
            _Params.Add(New CoreLib.DbParameter("NGAY3", Me.NGAY3, False))
            _Params.Add(New CoreLib.DbParameter("NGAY4", Me.NGAY4, False))
            _Params.Add(New CoreLib.DbParameter("NGAY5", Me.NGAY5, False))
            _Params.Add(New CoreLib.DbParameter("NGAY6", Me.NGAY6, False))
            _Params.Add(New CoreLib.DbParameter("NGAY7", Me.NGAY7, False))
            _Params.Add(New CoreLib.DbParameter("NGAY8", Me.NGAY8, False))
            _Params.Add(New CoreLib.DbParameter("NGAY9", Me.NGAY9, False))
            _Params.Add(New CoreLib.DbParameter("NGAY10", Me.NGAY10, False))
            _Params.Add(New CoreLib.DbParameter("NGAY11", Me.NGAY11, False))
            _Params.Add(New CoreLib.DbParameter("NGAY12", Me.NGAY12, False))
            _Params.Add(New CoreLib.DbParameter("NGAY13", Me.NGAY13, False))
            _Params.Add(New CoreLib.DbParameter("NGAY14", Me.NGAY14, False))
            _Params.Add(New CoreLib.DbParameter("NGAY15", Me.NGAY15, False))
            _Params.Add(New CoreLib.DbParameter("NGAY16", Me.NGAY16, False))
            _Params.Add(New CoreLib.DbParameter("NGAY17", Me.NGAY17, False))
            _Params.Add(New CoreLib.DbParameter("NGAY18", Me.NGAY18, False))
            _Params.Add(New CoreLib.DbParameter("NGAY19", Me.NGAY19, False))
            _Params.Add(New CoreLib.DbParameter("NGAY20", Me.NGAY20, False))
            _Params.Add(New CoreLib.DbParameter("NGAY21", Me.NGAY21, False))
            _Params.Add(New CoreLib.DbParameter("NGAY22", Me.NGAY22, False))
            _Params.Add(New CoreLib.DbParameter("NGAY23", Me.NGAY23, False))
            _Params.Add(New CoreLib.DbParameter("NGAY24", Me.NGAY24, False))
            _Params.Add(New CoreLib.DbParameter("NGAY25", Me.NGAY25, False))
            _Params.Add(New CoreLib.DbParameter("NGAY26", Me.NGAY26, False))
            _Params.Add(New CoreLib.DbParameter("NGAY27", Me.NGAY27, False))
            _Params.Add(New CoreLib.DbParameter("NGAY28", Me.NGAY28, False))
            _Params.Add(New CoreLib.DbParameter("NGAY29", Me.NGAY29, False))
            _Params.Add(New CoreLib.DbParameter("NGAY30", Me.NGAY30, False))
            _Params.Add(New CoreLib.DbParameter("NGAY31", Me.NGAY31, False))
            ' The result of Execute is returned as is; this method does not check it, so an update
            ' that matches no row is not treated as an error here.
            iReturn = CoreLib.Db.Execute(Command, _Params, False)

            ' Writes an audit entry with code 31, reached only when Execute did not throw.
            LogHelper.SaveToDB(31, "Sửa bit2NhanSuBangCongChiTiet ID =" + Me.ID.ToString, "", "", "", "")
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' Rethrows the message only, as Insert does, after logging and alerting.
            Throw New Exception(ex.Message)
        End Try
        Return iReturn
    End Function


    ''' <summary>
    ''' Removes one row by key, with the same fallback as Load: Delete() uses Me.ID and Delete(9)
    ''' uses 9. The properties, including ID, are left as they were, so the instance still describes
    ''' the removed row afterwards.
    ''' </summary>
    Public Function Delete(Optional _ID As Integer = Nothing) As Integer
        Dim iReturn As Integer = 0
        Dim Command As String = _TableName + "_Delete"

        Try
            Dim _Params As New List(Of CoreLib.DbParameter)
            _Params.Add(New CoreLib.DbParameter("ID", IIf(_ID > 0, _ID, Me.ID), False))
            ' Returns whatever Execute yields, as Update does.
            iReturn = CoreLib.Db.Execute(Command, _Params, False)
            ' The key expression is evaluated again to build the audit text with code 40. It
            ' yields the same value as the parameter, because neither _ID nor Me.ID changes in
            ' between.
            LogHelper.SaveToDB(40, "Xóa bit2NhanSuBangCongChiTiet ID =" + IIf(_ID > 0, _ID, Me.ID).ToString, "", "", "", "")
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' Rethrows with the message only, after the alert, as Insert and Update do.
            Throw New Exception(ex.Message)
        End Try

        Return iReturn
    End Function


    ''' <summary>
    ''' Asks the _Exist command for a scalar and returns True only when it is above 0. A result of
    ''' 0, a negative result or any failure gives False, so a database error reads the same as a
    ''' missing row. The key falls back to Me.ID as in Load.
    ''' </summary>
    Public Function Exist(Optional _ID As Integer = Nothing) As Boolean
        Dim iReturn As Integer = 0
        Dim Command As String = _TableName + "_Exist"

        Try
            Dim _Params As New List(Of CoreLib.DbParameter)
            _Params.Add(New CoreLib.DbParameter("ID", IIf(_ID > 0, _ID, Me.ID), False))
            ' The scalar is converted implicitly to Integer before the comparison. A value that
            ' cannot be converted throws and ends up in the catch, which returns False.
            iReturn = CoreLib.Db.ExecuteScalar(Command, _Params, False)
            If iReturn > 0 Then
                Return True
            End If
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try

        ' Reached on both a result of 0 or less and a caught exception.
        Return False

    End Function


    ''' <summary>
    ''' Unlike Exist, the argument is passed as given with no fallback to Me.ID, so ExistExID()
    ''' sends 0. It is still bound to the parameter named ID. What the _ExistExID command matches on
    ''' is defined by that command; here only a result above 0 yields True.
    ''' </summary>
    Public Function ExistExID(Optional ExID As Integer = Nothing) As Boolean
        Dim iReturn As Integer = 0
        Dim Command As String = _TableName + "_ExistExID"

        Try
            Dim _Params As New List(Of CoreLib.DbParameter)
            _Params.Add(New CoreLib.DbParameter("ID", ExID, False))
            iReturn = CoreLib.Db.ExecuteScalar(Command, _Params, False)
            If iReturn > 0 Then
                Return True
            End If
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        ' As in Exist, a failure and a result of 0 or less both end here with False.
        Return False
    End Function


    ''' <summary>
    ''' Copies one DataRow into the properties, column by column, in declaration order. Each DBNull
    ''' becomes 0 for the numeric properties and an empty string for the text ones. The row must
    ''' carry all 48 columns under these exact names.
    ''' </summary>
    Public Sub ImportFromDR(drbit2NhanSuBangCongChiTiet As DataRow)
        Try
            ' Accessing a column by name throws if the column is missing, and a value that cannot
            ' convert to the property's type throws too. Either way the catch below stops the
            ' import: properties before that column are already overwritten, and later ones keep
            ' their old values.
            If IsDBNull(drbit2NhanSuBangCongChiTiet("ID")) Then
                Me.ID = 0
            Else
                ' Assigning the row's Object value straight to an Integer property relies on
                ' implicit narrowing conversion, which compiles only with Option Strict Off.
                Me.ID = drbit2NhanSuBangCongChiTiet("ID")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("ID_DT")) Then
                Me.ID_DT = 0
            Else
                Me.ID_DT = drbit2NhanSuBangCongChiTiet("ID_DT")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("ID_BANG_CONG")) Then
                Me.ID_BANG_CONG = 0
            Else
                Me.ID_BANG_CONG = drbit2NhanSuBangCongChiTiet("ID_BANG_CONG")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_CHUAN")) Then
                Me.CONG_CHUAN = 0
            Else
                ' Decimal columns follow the same null-to-0 rule. A stored value converts to
                ' Decimal without rounding only if it fits Decimal's range and precision.
                Me.CONG_CHUAN = drbit2NhanSuBangCongChiTiet("CONG_CHUAN")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_LAM_THEM")) Then
                Me.CONG_LAM_THEM = 0
            Else
                Me.CONG_LAM_THEM = drbit2NhanSuBangCongChiTiet("CONG_LAM_THEM")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_LAM_THEM1")) Then
                Me.CONG_LAM_THEM1 = 0
            Else
                Me.CONG_LAM_THEM1 = drbit2NhanSuBangCongChiTiet("CONG_LAM_THEM1")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_LAM_THEM2")) Then
                Me.CONG_LAM_THEM2 = 0
            Else
                Me.CONG_LAM_THEM2 = drbit2NhanSuBangCongChiTiet("CONG_LAM_THEM2")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_LAM_THEM3")) Then
                Me.CONG_LAM_THEM3 = 0
            Else
                Me.CONG_LAM_THEM3 = drbit2NhanSuBangCongChiTiet("CONG_LAM_THEM3")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_KHONG_LUONG")) Then
                Me.CONG_KHONG_LUONG = 0
            Else
                Me.CONG_KHONG_LUONG = drbit2NhanSuBangCongChiTiet("CONG_KHONG_LUONG")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_TRU_LUONG")) Then
                Me.CONG_TRU_LUONG = 0
            Else
                Me.CONG_TRU_LUONG = drbit2NhanSuBangCongChiTiet("CONG_TRU_LUONG")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_TINH_LUONG")) Then
                Me.CONG_TINH_LUONG = 0
            Else
                Me.CONG_TINH_LUONG = drbit2NhanSuBangCongChiTiet("CONG_TINH_LUONG")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_NGAY_NGHI")) Then
                Me.CONG_NGAY_NGHI = 0
            Else
                Me.CONG_NGAY_NGHI = drbit2NhanSuBangCongChiTiet("CONG_NGAY_NGHI")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_NGAY_LE")) Then
                Me.CONG_NGAY_LE = 0
            Else
                Me.CONG_NGAY_LE = drbit2NhanSuBangCongChiTiet("CONG_NGAY_LE")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_NGOAI_GIO")) Then
                Me.CONG_NGOAI_GIO = 0
            Else
                Me.CONG_NGOAI_GIO = drbit2NhanSuBangCongChiTiet("CONG_NGOAI_GIO")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_THUONG")) Then
                Me.CONG_THUONG = 0
            Else
                Me.CONG_THUONG = drbit2NhanSuBangCongChiTiet("CONG_THUONG")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("CONG_PHAT")) Then
                Me.CONG_PHAT = 0
            Else
                Me.CONG_PHAT = drbit2NhanSuBangCongChiTiet("CONG_PHAT")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("GHI_CHU")) Then
                Me.GHI_CHU = ""
            Else
                ' From GHI_CHU onward the pattern is the same, but with an empty string in place
                ' of 0. A non-string column value is converted to its string form.
                Me.GHI_CHU = drbit2NhanSuBangCongChiTiet("GHI_CHU")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY1")) Then
                Me.NGAY1 = ""
            Else
                Me.NGAY1 = drbit2NhanSuBangCongChiTiet("NGAY1")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY2")) Then
                Me.NGAY2 = ""
            Else
                Me.NGAY2 = drbit2NhanSuBangCongChiTiet("NGAY2")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY3")) Then
                Me.NGAY3 = ""
            Else
                Me.NGAY3 = drbit2NhanSuBangCongChiTiet("NGAY3")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY4")) Then
                Me.NGAY4 = ""
            Else
                Me.NGAY4 = drbit2NhanSuBangCongChiTiet("NGAY4")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY5")) Then
                Me.NGAY5 = ""
            Else
                Me.NGAY5 = drbit2NhanSuBangCongChiTiet("NGAY5")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY6")) Then
                Me.NGAY6 = ""
            Else
                Me.NGAY6 = drbit2NhanSuBangCongChiTiet("NGAY6")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY7")) Then
                Me.NGAY7 = ""
            Else
                Me.NGAY7 = drbit2NhanSuBangCongChiTiet("NGAY7")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY8")) Then
                Me.NGAY8 = ""
            Else
                Me.NGAY8 = drbit2NhanSuBangCongChiTiet("NGAY8")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY9")) Then
                Me.NGAY9 = ""
            Else
                Me.NGAY9 = drbit2NhanSuBangCongChiTiet("NGAY9")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY10")) Then
                Me.NGAY10 = ""
            Else
                Me.NGAY10 = drbit2NhanSuBangCongChiTiet("NGAY10")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY11")) Then
                Me.NGAY11 = ""
            Else
                Me.NGAY11 = drbit2NhanSuBangCongChiTiet("NGAY11")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY12")) Then
                Me.NGAY12 = ""
            Else
                Me.NGAY12 = drbit2NhanSuBangCongChiTiet("NGAY12")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY13")) Then
                Me.NGAY13 = ""
            Else
                Me.NGAY13 = drbit2NhanSuBangCongChiTiet("NGAY13")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY14")) Then
                Me.NGAY14 = ""
            Else
                Me.NGAY14 = drbit2NhanSuBangCongChiTiet("NGAY14")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY15")) Then
                Me.NGAY15 = ""
            Else
                Me.NGAY15 = drbit2NhanSuBangCongChiTiet("NGAY15")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY16")) Then
                Me.NGAY16 = ""
            Else
                Me.NGAY16 = drbit2NhanSuBangCongChiTiet("NGAY16")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY17")) Then
                Me.NGAY17 = ""
            Else
                Me.NGAY17 = drbit2NhanSuBangCongChiTiet("NGAY17")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY18")) Then
                Me.NGAY18 = ""
            Else
                Me.NGAY18 = drbit2NhanSuBangCongChiTiet("NGAY18")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY19")) Then
                Me.NGAY19 = ""
            Else
                Me.NGAY19 = drbit2NhanSuBangCongChiTiet("NGAY19")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY20")) Then
                Me.NGAY20 = ""
            Else
                Me.NGAY20 = drbit2NhanSuBangCongChiTiet("NGAY20")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY21")) Then
                Me.NGAY21 = ""
            Else
                Me.NGAY21 = drbit2NhanSuBangCongChiTiet("NGAY21")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY22")) Then
                Me.NGAY22 = ""
            Else
                Me.NGAY22 = drbit2NhanSuBangCongChiTiet("NGAY22")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY23")) Then
                Me.NGAY23 = ""
            Else
                Me.NGAY23 = drbit2NhanSuBangCongChiTiet("NGAY23")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY24")) Then
                Me.NGAY24 = ""
            Else
                Me.NGAY24 = drbit2NhanSuBangCongChiTiet("NGAY24")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY25")) Then
                Me.NGAY25 = ""
            Else
                Me.NGAY25 = drbit2NhanSuBangCongChiTiet("NGAY25")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY26")) Then
                Me.NGAY26 = ""
            Else
                Me.NGAY26 = drbit2NhanSuBangCongChiTiet("NGAY26")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY27")) Then
                Me.NGAY27 = ""
            Else
                Me.NGAY27 = drbit2NhanSuBangCongChiTiet("NGAY27")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY28")) Then
                Me.NGAY28 = ""
            Else
                Me.NGAY28 = drbit2NhanSuBangCongChiTiet("NGAY28")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY29")) Then
                Me.NGAY29 = ""
            Else
                Me.NGAY29 = drbit2NhanSuBangCongChiTiet("NGAY29")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY30")) Then
                Me.NGAY30 = ""
            Else
                Me.NGAY30 = drbit2NhanSuBangCongChiTiet("NGAY30")
            End If
            If IsDBNull(drbit2NhanSuBangCongChiTiet("NGAY31")) Then
                Me.NGAY31 = ""
            Else
                Me.NGAY31 = drbit2NhanSuBangCongChiTiet("NGAY31")
            End If
        Catch ex As Exception
            ' The error is reported but not rethrown, so Load carries on as if the import
            ' succeeded, and the object keeps a mix of new and old values.
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
    End Sub


    ''' <summary>
    ''' Puts every property back to the constructor defaults; Load calls it when no row matches.
    ''' Afterwards ID is 0, so Load, Delete and Exist called with no argument send 0 as the key, and
    ''' Update targets key 0.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID = 0
            Me.ID_DT = 0
            Me.ID_BANG_CONG = 0
            Me.CONG_CHUAN = 0
            Me.CONG_LAM_THEM = 0
            Me.CONG_LAM_THEM1 = 0
            Me.CONG_LAM_THEM2 = 0
            Me.CONG_LAM_THEM3 = 0
            Me.CONG_KHONG_LUONG = 0
            Me.CONG_TRU_LUONG = 0
            Me.CONG_TINH_LUONG = 0
            Me.CONG_NGAY_NGHI = 0
            Me.CONG_NGAY_LE = 0
            Me.CONG_NGOAI_GIO = 0
            Me.CONG_THUONG = 0
            Me.CONG_PHAT = 0
            Me.GHI_CHU = ""
            Me.NGAY1 = ""
            Me.NGAY2 = ""
            Me.NGAY3 = ""
            Me.NGAY4 = ""
            Me.NGAY5 = ""
            Me.NGAY6 = ""
            Me.NGAY7 = ""
            Me.NGAY8 = ""
            Me.NGAY9 = ""
            Me.NGAY10 = ""
            Me.NGAY11 = ""
            Me.NGAY12 = ""
            Me.NGAY13 = ""
            Me.NGAY14 = ""
            Me.NGAY15 = ""
            Me.NGAY16 = ""
            Me.NGAY17 = ""
            Me.NGAY18 = ""
            Me.NGAY19 = ""
            Me.NGAY20 = ""
            Me.NGAY21 = ""
            Me.NGAY22 = ""
            Me.NGAY23 = ""
            Me.NGAY24 = ""
            Me.NGAY25 = ""
            Me.NGAY26 = ""
            Me.NGAY27 = ""
            Me.NGAY28 = ""
            Me.NGAY29 = ""
            Me.NGAY30 = ""
            Me.NGAY31 = ""
        Catch ex As Exception
            ' The assignments here are plain property sets, but the same log-and-alert handling as
            ' the other methods is kept for consistency.
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
    End Sub

End Class
