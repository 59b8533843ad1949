' Holds one record of the HRM_QuyLuong table in private fields and moves it between the database,
' a DataRow and a C1FlexGrid row. Load fetches by ID and fills the fields through ImportFromDR, or
' clears them through ResetValue when nothing comes back. Insert, Update and Delete send the
' current property values as named parameters, and Insert then reads back the new ID into ID_QL.
' Methods with an optional ID or department argument fall back to the object's own ID_QL or ID_BP
' when the argument is zero or negative. Failures are always logged and shown to the user, but
' only some methods rethrow them.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid

Public Class bit2QuyLuong
    ''' <summary>
    ''' Key of the loaded record. Insert sets it from the database. Load, Delete, Exist and
    ''' ExistExID use it whenever their own ID argument is not positive.
    ''' </summary>
    Private _ID_QL As Integer
    'lưu vào bảng HRM_QuyLuong
    Private _THANG As Date
    Private _TONG_DT As Double
    Private _HESO_QL As Double
    Private _QUY_LUONG As Double
    Private _HESO_DP As Double
    Private _QUY_DP As Double
    Private _QUY_TT As Double
    Private _QUY_HT As Double
    Private _GHI_CHU As String
    Private _ID_BP As Integer

    ''' <summary>
    ''' Gives the same defaults that ResetValue writes, so a new object and a reset object look the
    ''' same to callers.
    ''' </summary>
    Public Sub New()
        _ID_QL = 0
        _THANG = Nothing
        _TONG_DT = 0
        _HESO_QL = 0
        _QUY_LUONG = 0
        _HESO_DP = 0
        _QUY_DP = 0
        _QUY_TT = 0
        _QUY_HT = 0
        _GHI_CHU = ""
        _ID_BP = 0
    End Sub

    ''' <summary>
    ''' Copies every argument into its field as given, with no checks.
    ''' </summary>
    Public Sub New(ByVal ID_QL As Integer, ByVal THANG As Date, ByVal TONG_DT As Double, ByVal HESO_QL As Double, ByVal QUY_LUONG As Double,
                   ByVal HESO_DP As Double, ByVal QUY_DP As Double, ByVal QUY_TT As Double, ByVal QUY_HT As Double, ByVal GHI_CHU As String, ByVal ID_BP As Integer)
        _ID_QL = ID_QL
        _THANG = THANG
        _TONG_DT = TONG_DT
        _HESO_QL = HESO_QL
        _QUY_LUONG = QUY_LUONG
        _HESO_DP = HESO_DP
        _QUY_DP = QUY_DP
        _QUY_TT = QUY_TT
        _QUY_HT = QUY_HT
        _GHI_CHU = GHI_CHU
        _ID_BP = ID_BP
    End Sub

#Region " Properties "
    Public Property ID_QL() As Integer
        Get
            Return _ID_QL
        End Get
        Set(value As Integer)
            _ID_QL = value
        End Set
    End Property

    Public Property THANG() As Date
        Get
            Return _THANG
        End Get
        Set(value As Date)
            _THANG = value
        End Set
    End Property

    Public Property TONG_DT() As Double
        Get
            Return _TONG_DT
        End Get
        Set(value As Double)
            _TONG_DT = value
        End Set
    End Property

    Public Property HESO_QL() As Double
        Get
            Return _HESO_QL
        End Get
        Set(value As Double)
            _HESO_QL = value
        End Set
    End Property

    Public Property QUY_LUONG() As Double
        Get
            Return _QUY_LUONG
        End Get
        Set(value As Double)
            _QUY_LUONG = value
        End Set
    End Property
    Public Property HESO_DP() As Double
        Get
            Return _HESO_DP
        End Get
        Set(value As Double)
            _HESO_DP = value
        End Set
    End Property

    Public Property QUY_DP() As Double
        Get
            Return _QUY_DP
        End Get
        Set(value As Double)
            _QUY_DP = value
        End Set
    End Property

    Public Property QUY_TT() As Double
        Get
            Return _QUY_TT
        End Get
        Set(value As Double)
            _QUY_TT = value
        End Set
    End Property

    Public Property QUY_HT() As Double
        Get
            Return _QUY_HT
        End Get
        Set(value As Double)
            _QUY_HT = value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return _GHI_CHU
        End Get
        Set(value As String)
            _GHI_CHU = value
        End Set
    End Property

    Public Property ID_BP() As Integer
        Get
            Return _ID_BP
        End Get
        Set(value As Integer)
            _ID_BP = value
        End Set
    End Property

#End Region

#Region " Method "
#Region " Method Default "
    ''' <summary>
    ''' Example: Load() on an object whose ID_QL is 7 queries ID 7, while Load(3) queries ID 3
    ''' whatever ID_QL holds. If no row comes back, every field is cleared so no values from an
    ''' earlier record remain.
    ''' </summary>
    Public Sub Load(Optional ID_QL As Integer = 0)
        Dim _dt As DataTable
        Dim _query As String = "`TELDARA.HRM_QuyLuong.Load"

        Try
            Dim _prm(0) As CoreLib.DbParameter

            _prm(0) = New CoreLib.DbParameter("ID_QL", If(ID_QL > 0, ID_QL, Me.ID_QL), False)

            _dt = CoreLib.Db.LoadTable(_query, _prm, False)
            ' Only the first returned row is read, even if the query gives back several.
            If _dt.Rows.Count() > 0 Then
                ImportFromDR(_dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' The error is not rethrown, so a caller cannot tell a failed load from a successful
            ' one. The fields keep whatever values they had before the call.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same query text as Load but with no parameter. On failure it returns Nothing, not
    ''' an empty table.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim _query As String
        Dim _dt As DataTable

        _query = "`TELDARA.HRM_QuyLuong.Load"
        _dt = Nothing

        Try
            _dt = CoreLib.Db.LoadTable(_query, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _dt
    End Function

    ''' <summary>
    ''' The parameter list leaves out ID_QL, because the new key is read back after the row is
    ''' written.
    ''' </summary>
    Public Function Insert() As Integer
        Dim _rs As Integer
        Dim _query As String

        _rs = 0

        _query = "`TELDARA.HRM_QuyLuong.Insert"

        Try
            ' An upper bound of 9 gives ten slots, one for each field except ID_QL.
            Dim _prm(9) As CoreLib.DbParameter

            _prm(0) = New CoreLib.DbParameter("THANG", Me.THANG, False)
            _prm(1) = New CoreLib.DbParameter("TONG_DT", Me.TONG_DT, False)
            _prm(2) = New CoreLib.DbParameter("HESO_QL", Me.HESO_QL, False)
            _prm(3) = New CoreLib.DbParameter("QUY_LUONG", Me.QUY_LUONG, False)
            _prm(4) = New CoreLib.DbParameter("HESO_DP", Me.HESO_DP, False)
            _prm(5) = New CoreLib.DbParameter("QUY_DP", Me.QUY_DP, False)
            _prm(6) = New CoreLib.DbParameter("QUY_TT", Me.QUY_TT, False)
            _prm(7) = New CoreLib.DbParameter("QUY_HT", Me.QUY_HT, False)
            _prm(8) = New CoreLib.DbParameter("GHI_CHU", Me.GHI_CHU, False)
            _prm(9) = New CoreLib.DbParameter("ID_BP", Me.ID_BP, False)


            _rs = CoreLib.Db.Execute(_query, _prm, False)
            ' A second, separate call fetches the ID and stores it in ID_QL. It must run before
            ' the log line so the log text names the new ID. Because CType is used, a scalar that
            ' cannot convert to Integer raises an error and sends control to the catch block.
            Me.ID_QL = CType(CoreLib.Db.ExecuteScalar("HRM_QuyLuong_GetID_QL", False), Integer)
            LogHelper.SaveToDB(LogHelper.LogType.Add, "Thêm mới " & CStr(Me.ID_QL), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The rethrown exception is a plain Exception that carries only the original message.
            ' Callers therefore see a generic type after the alert has already been shown.
            Throw New Exception(ex.Message)
        End Try
        Return _rs
    End Function

    ''' <summary>
    ''' Sends all eleven fields, with ID_QL first, to identify the row. Set ID_QL before calling,
    ''' for example through Load or Insert.
    ''' </summary>
    Public Function Update() As Integer
        Dim _rs As Integer
        Dim _query As String

        _rs = 0

        _query = "`TELDARA.HRM_QuyLuong.Update"

        Try
            Dim _prm(10) As CoreLib.DbParameter

            _prm(0) = New CoreLib.DbParameter("ID_QL", Me.ID_QL, False)
            _prm(1) = New CoreLib.DbParameter("THANG", Me.THANG, False)
            _prm(2) = New CoreLib.DbParameter("TONG_DT", Me.TONG_DT, False)
            _prm(3) = New CoreLib.DbParameter("HESO_QL", Me.HESO_QL, False)
            _prm(4) = New CoreLib.DbParameter("QUY_LUONG", Me.QUY_LUONG, False)
            _prm(5) = New CoreLib.DbParameter("HESO_DP", Me.HESO_DP, False)
            _prm(6) = New CoreLib.DbParameter("QUY_DP", Me.QUY_DP, False)
            _prm(7) = New CoreLib.DbParameter("QUY_TT", Me.QUY_TT, False)
            _prm(8) = New CoreLib.DbParameter("QUY_HT", Me.QUY_HT, False)
            _prm(9) = New CoreLib.DbParameter("GHI_CHU", Me.GHI_CHU, False)
            _prm(10) = New CoreLib.DbParameter("ID_BP", Me.ID_BP, False)


            _rs = CoreLib.Db.Execute(_query, _prm, False)
            LogHelper.SaveToDB(LogHelper.LogType.Edit, "Cập nhật " & CStr(Me.ID_QL), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return _rs
    End Function

    ''' <summary>
    ''' Uses the same rule as Load for choosing the ID. Delete(0) or Delete(-5) removes the row for
    ''' Me.ID_QL, and Delete(9) removes row 9 without changing ID_QL.
    ''' </summary>
    Public Function Delete(Optional ID_QL As Integer = 0) As Integer
        Dim _rs As Integer
        Dim _query As String

        _rs = 0

        _query = "`TELDARA.HRM_QuyLuong.Delete"

        Try
            Dim _prm(0) As CoreLib.DbParameter

            ' A non-positive argument falls back to the loaded ID. With both at their default of
            ' zero, the value sent is 0.
            _prm(0) = New CoreLib.DbParameter("ID_QL", If(ID_QL > 0, ID_QL, Me.ID_QL), False)


            _rs = CoreLib.Db.Execute(_query, _prm, False)
            ' The log text uses the same ID that was sent to the database.
            LogHelper.SaveToDB(LogHelper.LogType.Remove, "Xoá" & CStr(If(ID_QL > 0, ID_QL, Me.ID_QL)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _rs
    End Function

    ''' <summary>
    ''' Returns True only for a scalar above zero. Zero or a negative count falls through to False.
    ''' </summary>
    Public Function Exist(Optional ID_QL As Integer = 0) As Boolean
        Dim _query As String = "`TELDARA.HRM_QuyLuong.Exist"

        Try
            Dim rowAffected As Integer = 0
            Dim _prms(0) As CoreLib.DbParameter

            _prms(0) = New CoreLib.DbParameter("ID_QL", If(ID_QL > 0, ID_QL, Me.ID_QL), False)

            ' A count above zero means the record exists. On an exception the error is rethrown
            ' after alerting the user.
            rowAffected = CInt(CoreLib.Db.ExecuteScalar(_query, _prms, False))

            ' If the scalar comes back as Nothing, CInt turns it into 0 and the method returns
            ' False. A DBNull or non-numeric value instead raises an error, which is rethrown.
            If rowAffected > 0 Then
                Return True
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each argument falls back to Me.ID_QL on its own. Calling it with no arguments therefore
    ''' sends the same ID in both parameters.
    ''' </summary>
    Public Function ExistExID(Optional ID_QL As Integer = 0, Optional ExID_QL As Integer = 0) As Boolean
        Dim _query As String = "`TELDARA.HRM_QuyLuong.ExistExID"

        Try
            Dim rowAffected As Integer = 0
            Dim _prms(1) As CoreLib.DbParameter

            _prms(0) = New CoreLib.DbParameter("ID_QL", If(ID_QL > 0, ID_QL, Me.ID_QL), False)
            _prms(1) = New CoreLib.DbParameter("ExID_QL", If(ExID_QL > 0, ExID_QL, Me.ID_QL), False)

            rowAffected = CInt(CoreLib.Db.ExecuteScalar(_query, _prms, False))

            If rowAffected > 0 Then
                Return True
            End If

        Catch ex As Exception
            ' Unlike Exist, this method does not rethrow, so a failure shows up to the caller as
            ' False.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each IIf replaces DBNull with a default: 0 for numbers, an empty string for GHI_CHU and
    ''' Nothing for THANG. IIf evaluates both branches, so the column is read even when it is null.
    ''' Its Object result is converted implicitly, so a column with the wrong type or a missing
    ''' column raises an error. In that case the properties already set keep their new values and
    ''' the rest keep their old ones.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_QuyLuong As DataRow)
        Try

            Me.ID_QL = IIf((IsDBNull(drHRM_QuyLuong("ID_QL"))), 0, drHRM_QuyLuong("ID_QL"))

            ' Assigning Nothing to a Date gives Date.MinValue, not an empty date. Code reading
            ' THANG after a null has to compare against that value.
            Me.THANG = IIf((IsDBNull(drHRM_QuyLuong("THANG"))), Nothing, drHRM_QuyLuong("THANG"))

            Me.TONG_DT = IIf((IsDBNull(drHRM_QuyLuong("TONG_DT"))), 0, drHRM_QuyLuong("TONG_DT"))

            Me.HESO_QL = IIf((IsDBNull(drHRM_QuyLuong("HESO_QL"))), 0, drHRM_QuyLuong("HESO_QL"))

            Me.QUY_LUONG = IIf((IsDBNull(drHRM_QuyLuong("QUY_LUONG"))), 0, drHRM_QuyLuong("QUY_LUONG"))

            Me.HESO_DP = IIf((IsDBNull(drHRM_QuyLuong("HESO_DP"))), 0, drHRM_QuyLuong("HESO_DP"))

            Me.QUY_DP = IIf((IsDBNull(drHRM_QuyLuong("QUY_DP"))), 0, drHRM_QuyLuong("QUY_DP"))

            Me.QUY_TT = IIf((IsDBNull(drHRM_QuyLuong("QUY_TT"))), 0, drHRM_QuyLuong("QUY_TT"))

            Me.QUY_HT = IIf((IsDBNull(drHRM_QuyLuong("QUY_HT"))), 0, drHRM_QuyLuong("QUY_HT"))

            Me.GHI_CHU = IIf((IsDBNull(drHRM_QuyLuong("GHI_CHU"))), "", drHRM_QuyLuong("GHI_CHU"))

            Me.ID_BP = IIf((IsDBNull(drHRM_QuyLuong("ID_BP"))), 0, drHRM_QuyLuong("ID_BP"))


        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors ImportFromDR but reads cell values from the given grid row by column name. A bad row
    ''' index or a missing column name stops the copy partway, and the error is logged.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1FlexGrid)
        Try

            Me.ID_QL = IIf((IsDBNull(C1Grid(_row, "ID_QL"))), 0, C1Grid(_row, "ID_QL"))

            Me.THANG = IIf((IsDBNull(C1Grid(_row, "THANG"))), Nothing, C1Grid(_row, "THANG"))

            Me.TONG_DT = IIf((IsDBNull(C1Grid(_row, "TONG_DT"))), 0, C1Grid(_row, "TONG_DT"))

            Me.HESO_QL = IIf((IsDBNull(C1Grid(_row, "HESO_QL"))), 0, C1Grid(_row, "HESO_QL"))

            Me.QUY_LUONG = IIf((IsDBNull(C1Grid(_row, "QUY_LUONG"))), 0, C1Grid(_row, "QUY_LUONG"))

            Me.HESO_DP = IIf((IsDBNull(C1Grid(_row, "HESO_DP"))), 0, C1Grid(_row, "HESO_DP"))

            Me.QUY_DP = IIf((IsDBNull(C1Grid(_row, "QUY_DP"))), 0, C1Grid(_row, "QUY_DP"))

            Me.QUY_TT = IIf((IsDBNull(C1Grid(_row, "QUY_TT"))), 0, C1Grid(_row, "QUY_TT"))

            Me.QUY_HT = IIf((IsDBNull(C1Grid(_row, "QUY_HT"))), 0, C1Grid(_row, "QUY_HT"))

            Me.GHI_CHU = IIf((IsDBNull(C1Grid(_row, "GHI_CHU"))), "", C1Grid(_row, "GHI_CHU"))

            Me.ID_BP = IIf((IsDBNull(C1Grid(_row, "ID_BP"))), 0, C1Grid(_row, "ID_BP"))


        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property into the row's columns of the same name. The row must already have all
    ''' eleven columns, and a failure leaves the earlier columns written.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try

            dr("ID_QL") = Me.ID_QL
            dr("THANG") = Me.THANG
            dr("TONG_DT") = Me.TONG_DT
            dr("HESO_QL") = Me.HESO_QL
            dr("QUY_LUONG") = Me.QUY_LUONG
            dr("HESO_DP") = Me.HESO_DP
            dr("QUY_DP") = Me.QUY_DP
            dr("QUY_TT") = Me.QUY_TT
            dr("QUY_HT") = Me.QUY_HT
            dr("GHI_CHU") = Me.GHI_CHU
            dr("ID_BP") = Me.ID_BP
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The grid is typed as Object, so the indexer is resolved at run time. Any object with a (row,
    ''' column name) indexer works, and a wrong type only fails when the code runs.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try

            C1Grid(_row, "ID_QL") = Me.ID_QL
            C1Grid(_row, "THANG") = Me.THANG
            C1Grid(_row, "TONG_DT") = Me.TONG_DT
            C1Grid(_row, "HESO_QL") = Me.HESO_QL
            C1Grid(_row, "QUY_LUONG") = Me.QUY_LUONG
            C1Grid(_row, "HESO_DP") = Me.HESO_DP
            C1Grid(_row, "QUY_DP") = Me.QUY_DP
            C1Grid(_row, "QUY_TT") = Me.QUY_TT
            C1Grid(_row, "QUY_HT") = Me.QUY_HT
            C1Grid(_row, "GHI_CHU") = Me.GHI_CHU
            C1Grid(_row, "ID_BP") = Me.ID_BP
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Called by Load when no row matches. It restores the same defaults as the parameterless
    ''' constructor.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_QL = 0
            Me.THANG = Nothing
            Me.TONG_DT = 0
            Me.HESO_QL = 0
            Me.QUY_LUONG = 0
            Me.HESO_DP = 0
            Me.QUY_DP = 0
            Me.QUY_TT = 0
            Me.QUY_HT = 0
            Me.GHI_CHU = ""
            Me.ID_BP = 0
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

#End Region
#Region "Method tự thêm"
#Region " Load ID_QuyLuong "
    ''' <summary>
    ''' The department number is joined straight into the query text. For example, ID_BP = 12 puts
    ''' "12" between the two literal parts.
    ''' </summary>
    Public Function LoadID_QuyLuong(Optional ByVal ID_BP As Integer = 0) As DataTable

        Dim _dt As DataTable
        Dim _query As String
        _query = "HRM_QuyLuong_GetID_QL" & ID_BP & "ID_BP"

        ' Starts with an empty table, so if the load fails the caller gets an empty table rather
        ' than Nothing.
        _dt = New DataTable()

        Try
            _dt = CoreLib.Db.LoadTable(_query, False)
        Catch ex As Exception
            ' This method logs to a file instead of through LogService and does not rethrow.
            LogHelper.SaveToFile(ex.Message, "_HRM_QuyLuong_SetNull", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _dt

    End Function

#End Region
#Region " Load QuyLuong Thang "
    ''' <summary>
    ''' Builds the query text in this order: NGAY, THANG and NAM separated by backticks, then
    ''' "ID_BP=" and the department number. Each argument defaults to 0 and is written into the text
    ''' as 0 when left out.
    ''' </summary>
    Public Function Load_QuyLuong_Thang(Optional ByVal ID_BP As Integer = 0, Optional ByVal NGAY As Integer = 0,
                                       Optional ByVal THANG As Integer = 0, Optional ByVal NAM As Integer = 0) As DataTable

        Dim _dt As DataTable
        Dim _query As String
        _query = "HRM_QuyLuong_Load_Thang" & NGAY & "`" & THANG & "`" & NAM & "ID_BP=" & ID_BP
        _dt = New DataTable()

        Try
            _dt = CoreLib.Db.LoadTable(_query, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "_HRM_QuyLuong_SetNull", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _dt

    End Function

#End Region
#Region " Delete All "
    ''' <summary>
    ''' Chooses the department the same way Delete chooses the ID: a positive argument wins,
    ''' otherwise Me.ID_BP is used.
    ''' </summary>
    Public Function Delete_All(Optional ByVal ID_BP As Integer = 0) As Integer

        Dim _ret As Integer
        Dim _query As String
        _ret = 0
        _query = "HRM_QuyLuong_Delete_All"

        Try
            Dim _prm(0) As CoreLib.DbParameter

            _prm(0) = New CoreLib.DbParameter("ID_BP", If(ID_BP > 0, ID_BP, Me.ID_BP), False)

            _ret = CoreLib.Db.Execute(_query, _prm, False)
            ' The log text uses the same department ID that was sent to the database.
            LogHelper.SaveToDB(LogHelper.LogType.Remove, "Xoá ID_BP = " & CStr(If(ID_BP > 0, ID_BP, Me.ID_BP)), "", "", "", "")
        Catch ex As Exception
            ' Errors are written to a file and shown but not rethrown, so a failure returns 0 just
            ' as a delete of no rows would.
            LogHelper.SaveToFile(ex.Message, "_HRM_QuyLuong_Delete_All", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _ret
    End Function
#End Region
#Region " Update QuyHT Theo Luong "
    ''' <summary>
    ''' The total, month and year are joined directly into the command text and nothing is sent as a
    ''' parameter. The log line records month and year separated by a backtick.
    ''' </summary>
    Public Function Update_QuyHTr(ByVal Tong_QuyHTr As Long, ByVal THANG As Integer, ByVal NAM As Integer) As Integer
        Dim _query As String = "HRM_QuyLuong_Update_QuyHtr" & Tong_QuyHTr & "QuyHtr=" & THANG & "@" & NAM

        Dim _ret As Integer

        Try
            _ret = CoreLib.Db.Execute(_query, False)
            LogHelper.SaveToDB(LogHelper.LogType.Edit, "Cập nhật Quỹ Thêm của tháng " & THANG & "`" & NAM, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Rethrows after alerting, like Insert and Update, so the caller must handle the
            ' failure as well.
            Throw New Exception(ex.Message)
        End Try
        Return _ret

    End Function

#End Region
#Region " Exist THANG NAM "
    ''' <summary>
    ''' Decides existence from the number that Execute returns, unlike Exist, which reads a scalar.
    ''' Any value above zero counts as found.
    ''' </summary>
    Public Function Exist_THANG(ByVal THANG As Integer, ByVal NAM As Integer) As Boolean
        Dim _query As String
        _query = "HRM_QuyLuong_Exist_Thang" & THANG & "`" & NAM

        Try
            Dim rowAffected As Integer = 0

            rowAffected = CoreLib.Db.Execute(_query, False)

            If rowAffected > 0 Then
                Return True

            End If


        Catch ex As Exception
            ' The error is logged and shown but not rethrown, so a failure returns False, the same
            ' as finding nothing.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

#End Region
#End Region

#End Region
End Class
