' Maps one row of bit1DinhWelsanoThanhPhanChiTiet to eleven fields and moves it between memory and
' the database. Load and ImportFromDR fill the fields, and ResetValue clears them when no row
' matches. Insert stores the generated key back into ID_TPCT, so a later Load, Update, Delete or
' Exist with no argument acts on the new row. ListBy and ListAll return the detail rows joined to
' bit1NguonLuc for the resource code, name and unit. Every method catches its own errors, logs
' them and shows an alert before returning or rethrowing.
Option Explicit On
Imports System
Imports System.Data
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

''' <summary>
''' Holds one detail line of a component definition and reads and writes it in
''' bit1DinhWelsanoThanhPhanChiTiet. ID_TPCT is the row key and ID_DNTP links the line to its
''' definition. Insert, Update and Delete each write an audit entry after the statement runs,
''' and they rethrow on failure. The read methods only log and show the error.
''' </summary>
Public Class DinhWelsanoThanhPhanChiTietClass

#Region "Member Variables"

    ''' <summary>
    ''' Row key; it stays 0 until Load, ImportFromDR or Insert sets it, and Load, Delete and Exist
    ''' fall back to it when called without a positive argument.
    ''' </summary>
    Private mID_TPCT As Integer = 0
    Private mID_DNTP As Integer = 0
    Private mSTT As Integer = 0
    Private mID_NL As Integer = 0
    Private mID_KHO As Integer = 0
    Private mSO_LUONG As Decimal = 0.0
    Private mSO_LUONG_DU_TOAN As Decimal = 0.0
    Private mGIA As Decimal = 0.0
    Private mTIEN As Decimal = 0.0
    Private mTIEN_DU_TOAN As Decimal = 0.0
    Private mDIEN_GIAI As String = ""

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Leaves every field at its initializer value, which is the same state ResetValue produces.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Only copies the values into the fields and does not touch the database; Insert ignores
    ''' _ID_TPCT and overwrites it with the generated key.
    ''' </summary>
    Public Sub New(
        ByVal _ID_TPCT As Integer,
        ByVal _ID_DNTP As Integer,
        ByVal _STT As Integer,
        ByVal _ID_NL As Integer,
        ByVal _ID_KHO As Integer,
        ByVal _SO_LUONG As Decimal,
        ByVal _SO_LUONG_DU_TOAN As Decimal,
        ByVal _GIA As Decimal,
        ByVal _TIEN As Decimal,
        ByVal _TIEN_DU_TOAN As Decimal,
        ByVal _DIEN_GIAI As String
    )

        mID_TPCT = _ID_TPCT
        mID_DNTP = _ID_DNTP
        mSTT = _STT
        mID_NL = _ID_NL
        mID_KHO = _ID_KHO
        mSO_LUONG = _SO_LUONG
        mSO_LUONG_DU_TOAN = _SO_LUONG_DU_TOAN
        mGIA = _GIA
        mTIEN = _TIEN
        mTIEN_DU_TOAN = _TIEN_DU_TOAN
        mDIEN_GIAI = _DIEN_GIAI

    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Update takes its WHERE key from this property, so setting it changes which row the next
    ''' Update writes to.
    ''' </summary>
    Public Property ID_TPCT() As Integer
        Get
            Return mID_TPCT
        End Get
        Set(ByVal Value As Integer)
            mID_TPCT = Value
        End Set
    End Property

    ''' <summary>
    ''' ListBy filters on this column, and the list queries also return it as LinkId.
    ''' </summary>
    Public Property ID_DNTP() As Integer
        Get
            Return mID_DNTP
        End Get
        Set(ByVal Value As Integer)
            mID_DNTP = Value
        End Set
    End Property

    ''' <summary>
    ''' ListBy and ListAll order rows by this value first, then by the resource code.
    ''' </summary>
    Public Property STT() As Integer
        Get
            Return mSTT
        End Get
        Set(ByVal Value As Integer)
            mSTT = Value
        End Set
    End Property

    ''' <summary>
    ''' Joined to bit1NguonLuc.ID_NL in the list queries to add the resource code, name and unit.
    ''' </summary>
    Public Property ID_NL() As Integer
        Get
            Return mID_NL
        End Get
        Set(ByVal Value As Integer)
            mID_NL = Value
        End Set
    End Property

    Public Property ID_KHO() As Integer
        Get
            Return mID_KHO
        End Get
        Set(ByVal Value As Integer)
            mID_KHO = Value
        End Set
    End Property

    Public Property SO_LUONG() As Decimal
        Get
            Return mSO_LUONG
        End Get
        Set(ByVal Value As Decimal)
            mSO_LUONG = Value
        End Set
    End Property

    Public Property SO_LUONG_DU_TOAN() As Decimal
        Get
            Return mSO_LUONG_DU_TOAN
        End Get
        Set(ByVal Value As Decimal)
            mSO_LUONG_DU_TOAN = Value
        End Set
    End Property

    Public Property GIA() As Decimal
        Get
            Return mGIA
        End Get
        Set(ByVal Value As Decimal)
            mGIA = Value
        End Set
    End Property

    Public Property TIEN() As Decimal
        Get
            Return mTIEN
        End Get
        Set(ByVal Value As Decimal)
            mTIEN = Value
        End Set
    End Property

    Public Property TIEN_DU_TOAN() As Decimal
        Get
            Return mTIEN_DU_TOAN
        End Get
        Set(ByVal Value As Decimal)
            mTIEN_DU_TOAN = Value
        End Set
    End Property

    Public Property DIEN_GIAI() As String
        Get
            Return mDIEN_GIAI
        End Get
        Set(ByVal Value As String)
            mDIEN_GIAI = Value
        End Set
    End Property


#End Region

#Region "Public methods"

    ''' <summary>
    ''' An Integer default of Nothing is 0, so Load() reads the row for the current ID_TPCT, while
    ''' Load(7) reads row 7 whatever ID_TPCT holds.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_TPCT As Integer = Nothing)

        Const sSQL As String = "SELECT * FROM [bit1DinhWelsanoThanhPhanChiTiet] " _
                        & "WHERE (ID_TPCT = @ID_TPCT)"

        Try
            Dim _listPara As New List(Of TELDARA.CoreLib.DbParameter)
            ' IIf picks the argument only when it is positive; with ID_TPCT = 3, Load(0) and
            ' Load(-1) both query key 3.
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_TPCT", IIf(_ID_TPCT > 0, _ID_TPCT, ID_TPCT), False))

            Dim _dtbit1DinhWelsanoThanhPhanChiTiet As DataTable = Db.LoadTable(sSQL, _listPara, False)

            ' Only the first row is imported. If no row matches, every field is cleared, ID_TPCT
            ' included, so a following Update uses key 0.
            If _dtbit1DinhWelsanoThanhPhanChiTiet.Rows.Count > 0 Then
                Me.ImportFromDR(_dtbit1DinhWelsanoThanhPhanChiTiet.Rows(0))
            Else

                Me.ResetValue()
            End If

        Catch ex As Exception
            ' On failure the fields keep whatever they held before the call, or whatever
            ' ImportFromDR had set before it failed.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row of the table with no join or ordering; on failure the result is Nothing,
    ''' so callers must check it before use.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim dtbit1DinhWelsanoThanhPhanChiTiet As DataTable = Nothing
        Const sSQL As String = "SELECT * FROM [bit1DinhWelsanoThanhPhanChiTiet]"

        Try
            dtbit1DinhWelsanoThanhPhanChiTiet = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dtbit1DinhWelsanoThanhPhanChiTiet
    End Function

    ''' <summary>
    ''' ID_TPCT is not in the column list, so the database generates the key. The return value is 1
    ''' on success, not the key; read the new key from ID_TPCT afterwards.
    ''' </summary>
    Public Function Insert() As Integer
        Dim Result As Integer = 0
        ' IsNULL turns a missing identity into 0, so the scalar always converts to an Integer.
        Const sSQL As String = "INSERT INTO [bit1DinhWelsanoThanhPhanChiTiet] " _
                        & "(ID_DNTP, STT, ID_NL, ID_KHO, SO_LUONG, SO_LUONG_DU_TOAN, " _
                        & "GIA, TIEN, TIEN_DU_TOAN, DIEN_GIAI) " _
                        & " VALUES (@ID_DNTP, @STT, @ID_NL, @ID_KHO, @SO_LUONG, @SO_LUONG_DU_TOAN, " _
                        & "@GIA, @TIEN, @TIEN_DU_TOAN, @DIEN_GIAI);" _
                        & "SELECT IsNULL(@@IDENTITY,0)"
        Try
            Dim _listPara As New List(Of TELDARA.CoreLib.DbParameter)
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_DNTP", Me.ID_DNTP, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@STT", Me.STT, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_NL", Me.ID_NL, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_KHO", Me.ID_KHO, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@SO_LUONG", Me.SO_LUONG, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@SO_LUONG_DU_TOAN", Me.SO_LUONG_DU_TOAN, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@GIA", Me.GIA, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@TIEN", Me.TIEN, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@TIEN_DU_TOAN", Me.TIEN_DU_TOAN, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@DIEN_GIAI", Me.DIEN_GIAI, False))

            Result = CType(Db.ExecuteScalar(sSQL, _listPara, False), Integer)
            ' The key is stored before the audit entry so the log text carries the new ID_TPCT;
            ' later calls without an argument then target this row.
            mID_TPCT = Result
            Result = 1 'Insert thanh cong
            ' The audit call is inside the same Try, so an exception it raises is also alerted and
            ' rethrown even though the row is already stored.
            LogHelper.SaveToDB(21, "Thêm mới bản ghi ID_TPCT=" & Me.ID_TPCT.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The rethrown exception carries only the message, so the original exception type and
            ' stack trace do not reach the caller; the alert has already been shown at this point.
            Throw New Exception(ex.Message)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Writes all ten non-key fields from memory over the row whose key equals ID_TPCT, so a field
    ''' left at its default overwrites the stored value. Unlike Delete, it has no key argument.
    ''' </summary>
    Public Function Update() As Integer
        Dim Result As Integer = 0
        Const sSQL As String = "UPDATE [bit1DinhWelsanoThanhPhanChiTiet] SET " _
                        & " ID_DNTP = @ID_DNTP, " _
                        & " STT = @STT, " _
                        & " ID_NL = @ID_NL, " _
                        & " ID_KHO = @ID_KHO, " _
                        & " SO_LUONG = @SO_LUONG, " _
                        & " SO_LUONG_DU_TOAN = @SO_LUONG_DU_TOAN, " _
                        & " GIA = @GIA, " _
                        & " TIEN = @TIEN, " _
                        & " TIEN_DU_TOAN = @TIEN_DU_TOAN, " _
                        & " DIEN_GIAI = @DIEN_GIAI " _
                        & " WHERE (ID_TPCT = @ID_TPCT)"
        Try
            Dim _listPara As New List(Of TELDARA.CoreLib.DbParameter)
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_TPCT", Me.ID_TPCT, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_DNTP", Me.ID_DNTP, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@STT", Me.STT, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_NL", Me.ID_NL, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_KHO", Me.ID_KHO, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@SO_LUONG", Me.SO_LUONG, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@SO_LUONG_DU_TOAN", Me.SO_LUONG_DU_TOAN, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@GIA", Me.GIA, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@TIEN", Me.TIEN, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@TIEN_DU_TOAN", Me.TIEN_DU_TOAN, False))
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@DIEN_GIAI", Me.DIEN_GIAI, False))

            ' Result is whatever Db.Execute returns for the statement, passed back unchanged.
            Result = Db.Execute(sSQL, _listPara, False)
            LogHelper.SaveToDB(31, "Sửa bản ghi ID_TPCT=" & Me.ID_TPCT.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Delete(0) with ID_TPCT = 12 removes row 12, while Delete(5) removes row 5 and leaves ID_TPCT
    ''' unchanged. The fields are not cleared afterwards, so the object still holds the removed
    ''' row's values.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_TPCT As Integer = 0) As Integer
        Dim Result As Integer = 0

        Const sSQL As String = "DELETE FROM [bit1DinhWelsanoThanhPhanChiTiet] " _
                        & "WHERE (ID_TPCT = @ID_TPCT)"
        Try
            Dim _listPara As New List(Of TELDARA.CoreLib.DbParameter)
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_TPCT", IIf(_ID_TPCT > 0, _ID_TPCT, ID_TPCT), False))

            Result = Db.Execute(sSQL, _listPara, False)
            ' The audit text names the ID_TPCT that was passed to the delete statement.
            LogHelper.SaveToDB(40, "Xóa bản ghi ID_TPCT=" & IIf(_ID_TPCT > 0, _ID_TPCT, ID_TPCT).ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Uses the same key fallback as Load and Delete. On a query failure it logs, alerts and
    ''' returns False, so False can mean either no such row or an error.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_TPCT As Integer = 0) As Boolean
        Const sSQL As String = "SELECT Count(*) FROM [bit1DinhWelsanoThanhPhanChiTiet] " _
            & "WHERE (ID_TPCT = @ID_TPCT)"

        Try
            Dim _listPara As New List(Of TELDARA.CoreLib.DbParameter)
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_TPCT", IIf(_ID_TPCT > 0, _ID_TPCT, ID_TPCT), False))

            Dim nCount As Integer = CType(Db.ExecuteScalar(sSQL, _listPara, False), Integer)
            If nCount > 0 Then
                ' Assigning to the function name sets the return value, and Exit Function skips
                ' the final assignment of False.
                Exist = True
                Exit Function
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Exist = False
    End Function

    ''' <summary>
    ''' Counts all rows whose key differs from the argument, with no other filter; this method has
    ''' no fallback to ID_TPCT. If the table holds only row 5, ExistExID(5) is False and
    ''' ExistExID(0) is True.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_TPCT As Integer = 0) As Boolean
        Const sSQL As String = "SELECT Count(*) FROM [bit1DinhWelsanoThanhPhanChiTiet] " _
            & "WHERE (ID_TPCT <> @ID_TPCT)"

        Try
            Dim _listPara As New List(Of TELDARA.CoreLib.DbParameter)
            _listPara.Add(New TELDARA.CoreLib.DbParameter("@ID_TPCT", ExID_TPCT, False))

            Dim nCount As Integer = CType(Db.ExecuteScalar(sSQL, _listPara, False), Integer)
            If nCount > 0 Then
                ExistExID = True
                Exit Function
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        ExistExID = False
    End Function

    ''' <summary>
    ''' The row must contain all eleven column names, or the indexer throws. Columns found earlier
    ''' keep their new values, later fields keep their old ones, and the error is only logged and
    ''' alerted. Rows from Load, LoadTable, ListBy and ListAll all carry these columns, and extra
    ''' columns such as LinkId or MA_NL are ignored.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1DinhWelsanoThanhPhanChiTiet As DataRow)

        Try
            ' Each DBNull maps to the same default as the field initializer: 0 for numbers and an
            ' empty string for DIEN_GIAI.
            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("ID_TPCT")) Then
                mID_TPCT = CType(drbit1DinhWelsanoThanhPhanChiTiet("ID_TPCT"), Integer)
            Else
                mID_TPCT = 0
            End If

            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("ID_DNTP")) Then
                mID_DNTP = CType(drbit1DinhWelsanoThanhPhanChiTiet("ID_DNTP"), Integer)
            Else
                mID_DNTP = 0
            End If

            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("STT")) Then
                mSTT = CType(drbit1DinhWelsanoThanhPhanChiTiet("STT"), Integer)
            Else
                mSTT = 0
            End If

            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("ID_NL")) Then
                mID_NL = CType(drbit1DinhWelsanoThanhPhanChiTiet("ID_NL"), Integer)
            Else
                mID_NL = 0
            End If

            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("ID_KHO")) Then
                mID_KHO = CType(drbit1DinhWelsanoThanhPhanChiTiet("ID_KHO"), Integer)
            Else
                mID_KHO = 0
            End If

            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("SO_LUONG")) Then
                mSO_LUONG = CType(drbit1DinhWelsanoThanhPhanChiTiet("SO_LUONG"), Decimal)
            Else
                mSO_LUONG = 0.0
            End If

            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("SO_LUONG_DU_TOAN")) Then
                mSO_LUONG_DU_TOAN = CType(drbit1DinhWelsanoThanhPhanChiTiet("SO_LUONG_DU_TOAN"), Decimal)
            Else
                mSO_LUONG_DU_TOAN = 0.0
            End If

            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("GIA")) Then
                mGIA = CType(drbit1DinhWelsanoThanhPhanChiTiet("GIA"), Decimal)
            Else
                mGIA = 0.0
            End If

            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("TIEN")) Then
                mTIEN = CType(drbit1DinhWelsanoThanhPhanChiTiet("TIEN"), Decimal)
            Else
                mTIEN = 0.0
            End If

            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("TIEN_DU_TOAN")) Then
                mTIEN_DU_TOAN = CType(drbit1DinhWelsanoThanhPhanChiTiet("TIEN_DU_TOAN"), Decimal)
            Else
                mTIEN_DU_TOAN = 0.0
            End If

            If Not IsDBNull(drbit1DinhWelsanoThanhPhanChiTiet("DIEN_GIAI")) Then
                mDIEN_GIAI = CType(drbit1DinhWelsanoThanhPhanChiTiet("DIEN_GIAI"), String)
            Else
                mDIEN_GIAI = ""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the same result as a fresh instance; Load calls this when the key has no row.
    ''' </summary>
    Public Sub ResetValue()

        Try
            mID_TPCT = 0
            mID_DNTP = 0
            mSTT = 0
            mID_NL = 0
            mID_KHO = 0
            mSO_LUONG = 0.0
            mSO_LUONG_DU_TOAN = 0.0
            mGIA = 0.0
            mTIEN = 0.0
            mTIEN_DU_TOAN = 0.0
            mDIEN_GIAI = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' The parameter shadows the ID_DNTP property, so the filter uses the argument, not the loaded
    ''' field. On failure the result is Nothing.
    ''' </summary>
    Public Function ListBy(ByVal ID_DNTP As Integer) As DataTable
        Dim dt As DataTable = Nothing
        ' The integer is joined into the SQL text rather than passed as a parameter, so ID_DNTP =
        ' 4 gives WHERE ct.ID_DNTP=4. The LEFT JOIN keeps detail lines with no matching resource,
        ' and their MA_NL, TEN_NL and ID_DVT come back as DBNull.
        Dim sSQL As String = "SELECT ct.ID_DNTP as LinkId,ct.*" _
        & "      ,nl.MA_NL,nl.TEN_NL,nl.ID_DVT " _
        & " FROM [bit1DinhWelsanoThanhPhanChiTiet] ct " _
        & " LEFT JOIN bit1NguonLuc nl ON ct.ID_NL=nl.ID_NL " _
        & " WHERE ct.ID_DNTP=" & ID_DNTP & " ORDER BY ct.STT,nl.MA_NL"
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Uses the same columns as ListBy but covers every definition. Because ordering is only by STT
    ''' and MA_NL, lines of different definitions are interleaved; use LinkId to group them.
    ''' </summary>
    Public Function ListAll() As DataTable
        Dim dt As DataTable = Nothing
        Dim sSQL As String = "SELECT ct.ID_DNTP as LinkId,ct.*" _
        & "      ,nl.MA_NL,nl.TEN_NL,nl.ID_DVT " _
        & " FROM [bit1DinhWelsanoThanhPhanChiTiet] ct " _
        & " LEFT JOIN bit1NguonLuc nl ON ct.ID_NL=nl.ID_NL " _
        & " ORDER BY ct.STT,nl.MA_NL"
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
        Return dt
    End Function
End Class
