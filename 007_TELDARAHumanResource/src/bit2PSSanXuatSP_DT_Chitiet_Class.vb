' Maps one row of the bit2PSSanXuatSP_DT_Chitiet table to an object with thirteen fields and moves
' those values between the database, DataRow objects and C1FlexGrid rows. Load, Update, Delete and
' Exist are keyed on ID_PS_SUB3 and call stored procedures through Db. LoadTable(Integer) and
' ExistExID run inline parameterised SQL instead. Insert has to run before Update or Delete on a
' new object, because the key the insert procedure returns is what fills ID_PS_SUB3. Each method
' after the constructors catches its own exceptions, logs them through LogService and shows an
' Fx.Alert; Insert, Update and Delete then rethrow, while the others return a default or leave the
' fields as they were.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit2PSSanXuatSP_DT_Chitiet_Class

#Region " Members "

    ''' <summary>
    ''' Row key. Load, Update, Delete and Exist send it, but it is left out of the Insert parameters
    ''' and is set afterwards from the scalar the insert procedure returns.
    ''' </summary>
    Private _ID_PS_SUB3 As Integer
    ''' <summary>
    ''' Parent key; LoadTable(Integer) selects every detail row whose ID_PS equals the value passed
    ''' in.
    ''' </summary>
    Private _ID_PS As Integer
    Private _ID_PS_SUB1 As Integer
    Private _ID_CD As Integer
    Private _ID_NL As Integer
    Private _SO_LUONG As Double
    Private _DON_GIA As Double
    ''' <summary>
    ''' Stored exactly as set; nothing in this class derives it from SO_LUONG or DON_GIA, so any
    ''' total has to be assigned before Insert or Update sends it.
    ''' </summary>
    Private _THANH_TIEN As Double
    Private _IS_SUA As Boolean
    Private _GHI_CHU As String
    Private _PHU_CAP As Double
    ''' <summary>
    ''' Stored exactly as set; no method here computes it from PHU_CAP or any other field.
    ''' </summary>
    Private _TIEN_PC As Double
    Private _TSKT As String
#End Region

#Region " Properties "

    Public Property ID_PS_SUB3() As Integer
        Get
            Return _ID_PS_SUB3
        End Get
        Set(ByVal _Value As Integer)
            _ID_PS_SUB3 = _Value
        End Set
    End Property

    Public Property ID_PS() As Integer
        Get
            Return _ID_PS
        End Get
        Set(ByVal _Value As Integer)
            _ID_PS = _Value
        End Set
    End Property

    Public Property ID_PS_SUB1() As Integer
        Get
            Return _ID_PS_SUB1
        End Get
        Set(ByVal _Value As Integer)
            _ID_PS_SUB1 = _Value
        End Set
    End Property

    Public Property ID_CD() As Integer
        Get
            Return _ID_CD
        End Get
        Set(ByVal _Value As Integer)
            _ID_CD = _Value
        End Set
    End Property

    Public Property ID_NL() As Integer
        Get
            Return _ID_NL
        End Get
        Set(ByVal _Value As Integer)
            _ID_NL = _Value
        End Set
    End Property

    Public Property SO_LUONG() As Double
        Get
            Return _SO_LUONG
        End Get
        Set(ByVal _Value As Double)
            _SO_LUONG = _Value
        End Set
    End Property

    Public Property DON_GIA() As Double
        Get
            Return _DON_GIA
        End Get
        Set(ByVal _Value As Double)
            _DON_GIA = _Value
        End Set
    End Property

    Public Property THANH_TIEN() As Double
        Get
            Return _THANH_TIEN
        End Get
        Set(ByVal _Value As Double)
            _THANH_TIEN = _Value
        End Set
    End Property

    Public Property IS_SUA() As Boolean
        Get
            Return _IS_SUA
        End Get
        Set(ByVal _Value As Boolean)
            _IS_SUA = _Value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return _GHI_CHU
        End Get
        Set(ByVal _Value As String)
            _GHI_CHU = _Value
        End Set
    End Property

    Public Property PHU_CAP() As Double
        Get
            Return _PHU_CAP
        End Get
        Set(ByVal _Value As Double)
            _PHU_CAP = _Value
        End Set
    End Property

    Public Property TIEN_PC() As Double
        Get
            Return _TIEN_PC
        End Get
        Set(ByVal _Value As Double)
            _TIEN_PC = _Value
        End Set
    End Property

    Public Property TSKT() As String
        Get
            Return _TSKT
        End Get
        Set(ByVal _Value As String)
            _TSKT = _Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Starts every field at 0, False or an empty string, so a freshly built object exports and
    ''' saves empty strings rather than Nothing for GHI_CHU and TSKT.
    ''' </summary>
    Public Sub New()
        Me.ID_PS_SUB3 = 0
        Me.ID_PS = 0
        Me.ID_PS_SUB1 = 0
        Me.ID_CD = 0
        Me.ID_NL = 0
        Me.SO_LUONG = 0
        Me.DON_GIA = 0
        Me.THANH_TIEN = 0
        Me.IS_SUA = False
        Me.GHI_CHU = ""
        Me.PHU_CAP = 0
        Me.TIEN_PC = 0
        Me.TSKT = ""
    End Sub
    ''' <summary>
    ''' Parameters follow the same order that ToArrayList emits values in; each is copied through
    ''' its property with no validation or derived totals.
    ''' </summary>
    Public Sub New(ByVal _ID_PS_SUB3 As Integer, ByVal _ID_PS As Integer, ByVal _ID_PS_SUB1 As Integer, ByVal _ID_CD As Integer, ByVal _ID_NL As Integer, ByVal _SO_LUONG As Double, ByVal _DON_GIA As Double, ByVal _THANH_TIEN As Double, ByVal _IS_SUA As Boolean, ByVal _GHI_CHU As String, ByVal _PHU_CAP As Double, ByVal _TIEN_PC As Double, ByVal _TSKT As String)
        Me.ID_PS_SUB3 = _ID_PS_SUB3
        Me.ID_PS = _ID_PS
        Me.ID_PS_SUB1 = _ID_PS_SUB1
        Me.ID_CD = _ID_CD
        Me.ID_NL = _ID_NL
        Me.SO_LUONG = _SO_LUONG
        Me.DON_GIA = _DON_GIA
        Me.THANH_TIEN = _THANH_TIEN
        Me.IS_SUA = _IS_SUA
        Me.GHI_CHU = _GHI_CHU
        Me.PHU_CAP = _PHU_CAP
        Me.TIEN_PC = _TIEN_PC
        Me.TSKT = _TSKT
    End Sub
    ''' <summary>
    ''' Passing 0 or a negative number falls back to the object's own ID_PS_SUB3. For example,
    ''' Load() with ID_PS_SUB3 = 12 queries key 12, while Load(7) queries 7 whatever the field
    ''' holds.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_PS_SUB3 As Integer = 0)
        Dim sSQL As String = "sp_bit2PSSanXuatSP_DT_Chitiet_Load"
        Try
            Dim arrParam(0) As DbParameter
            ' IIf evaluates both branches before choosing, which is harmless here because both are
            ' plain integer reads.
            arrParam(0) = New DbParameter("@ID_PS_SUB3", IIf(_ID_PS_SUB3 > 0, _ID_PS_SUB3, Me.ID_PS_SUB3), False)
            Dim dt As DataTable = Db.LoadTable(sSQL, arrParam, False)
            ' Only the first returned row is imported. When no row comes back, ResetValue clears
            ' every field, including ID_PS_SUB3, so a key of 0 afterwards is how a caller can tell
            ' the row was not found.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else : ResetValue()
            End If
        Catch ex As Exception
            ' On failure the fields keep whatever values they had before the call, and the caller
            ' gets no exception, only the alert.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
    Public Function LoadTable() As DataTable
        Dim sSQL As String = "sp_bit2PSSanXuatSP_DT_Chitiet_Load"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Sends the twelve non-key fields, in the order the procedure expects, and on success stores
    ''' the returned key in ID_PS_SUB3. The return value is 1 on success, not the key.
    ''' </summary>
    Public Function Insert() As Integer
        Dim Result As Integer = 0
        Dim sSQL As String = "sp_bit2PSSanXuatSP_DT_Chitiet_Insert"
        Try
            Dim arrParam(11) As DbParameter
            arrParam(0) = New DbParameter("@ID_PS", Me.ID_PS, False)
            arrParam(1) = New DbParameter("@ID_PS_SUB1", Me.ID_PS_SUB1, False)
            arrParam(2) = New DbParameter("@ID_CD", Me.ID_CD, False)
            arrParam(3) = New DbParameter("@ID_NL", Me.ID_NL, False)

            arrParam(4) = New DbParameter("@SO_LUONG", Me.SO_LUONG, False)
            arrParam(5) = New DbParameter("@DON_GIA", Me.DON_GIA, False)
            arrParam(6) = New DbParameter("@THANH_TIEN", Me.THANH_TIEN, False)
            arrParam(7) = New DbParameter("@IS_SUA", Me.IS_SUA, False)
            arrParam(8) = New DbParameter("@GHI_CHU", Me.GHI_CHU, False)

            arrParam(9) = New DbParameter("@PHU_CAP", Me.PHU_CAP, False)
            arrParam(10) = New DbParameter("@TIEN_PC", Me.TIEN_PC, False)
            arrParam(11) = New DbParameter("@TSKT", Me.TSKT, False)

            ' The scalar from the insert procedure is taken as the new key; a DBNull or
            ' non-numeric scalar makes CInt throw, which lands in the Catch block before the key
            ' is stored.
            Result = CInt(Db.ExecuteScalar(sSQL, arrParam, False))
            Me._ID_PS_SUB3 = Result
            ' Result is overwritten with 1 here, so callers that need the new key must read
            ' ID_PS_SUB3 after the call returns.
            Result = 1

            ' Logged after the key is stored, so the message carries the new ID_PS_SUB3. An
            ' exception thrown while writing this log still reaches the Catch block and is
            ' rethrown, even though the insert itself has already run.
            LogHelper.SaveToDB(21, "Thêm mới bit2PSSanXuatSP_DT_Chitiet danh mục với " & "[ID_PS_SUB3]" & "=" & Me.ID_PS_SUB3.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Rethrows a new Exception that carries only the original message, after the alert is
            ' shown, so the caller also learns of the failure and can stop its own save sequence.
            Throw New System.Exception(ex.Message)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Sends all thirteen fields, the key included, so the object should hold a key from Load,
    ''' Insert or an import first. Returns whatever Db.Execute reports.
    ''' </summary>
    Public Function Update() As Integer
        Dim Result As Integer = 0
        Dim sSQL As String = "sp_bit2PSSanXuatSP_DT_Chitiet_Update"
        Try
            Dim arrParam(12) As DbParameter
            arrParam(0) = New DbParameter("@ID_PS_SUB3", Me.ID_PS_SUB3, False)
            arrParam(1) = New DbParameter("@ID_PS", Me.ID_PS, False)
            arrParam(2) = New DbParameter("@ID_PS_SUB1", Me.ID_PS_SUB1, False)
            arrParam(3) = New DbParameter("@ID_CD", Me.ID_CD, False)
            arrParam(4) = New DbParameter("@ID_NL", Me.ID_NL, False)
            arrParam(5) = New DbParameter("@SO_LUONG", Me.SO_LUONG, False)
            arrParam(6) = New DbParameter("@DON_GIA", Me.DON_GIA, False)
            arrParam(7) = New DbParameter("@THANH_TIEN", Me.THANH_TIEN, False)
            arrParam(8) = New DbParameter("@IS_SUA", Me.IS_SUA, False)
            arrParam(9) = New DbParameter("@GHI_CHU", Me.GHI_CHU, False)
            arrParam(10) = New DbParameter("@PHU_CAP", Me.PHU_CAP, False)
            arrParam(11) = New DbParameter("@TIEN_PC", Me.TIEN_PC, False)
            arrParam(12) = New DbParameter("@TSKT", Me.TSKT, False)

            Result = Db.Execute(sSQL, arrParam, False)

            ' Written only when Db.Execute returns without throwing, whatever count it reports.
            LogHelper.SaveToDB(31, "Cập nhật bit2PSSanXuatSP_DT_Chitiet với " & "[ID_PS_SUB3]" & "=" & Me.ID_PS_SUB3.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Same rethrow pattern as Insert: alert first, then a new Exception built from the
            ' message only.
            Throw New System.Exception(ex.Message)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Uses the same key rule as Load. For example, with ID_PS_SUB3 = 3, Delete(7) removes key 7,
    ''' while Delete() or Delete(-1) removes key 3. The object's fields are not reset afterwards.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_PS_SUB3 As Integer = 0) As Integer
        Dim Result As Integer = 0
        Dim sSQL As String = "sp_bit2PSSanXuatSP_DT_Chitiet_Delete"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_PS_SUB3", IIf(_ID_PS_SUB3 > 0, _ID_PS_SUB3, Me.ID_PS_SUB3), False)
            Result = Db.Execute(sSQL, arrParam, False)

            ' Repeats the IIf choice so the log names the key that was actually sent to the
            ' procedure.
            LogHelper.SaveToDB(40, "Xóa bit2PSSanXuatSP_DT_Chitiet danh mục với " & "[ID_PS_SUB3]" & "=" & IIf(_ID_PS_SUB3 > 0, _ID_PS_SUB3, Me.ID_PS_SUB3).ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New System.Exception(ex.Message)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' True only when the procedure's scalar converts to a number greater than 0. A zero count and
    ''' any exception, such as a DBNull scalar failing CInt, both give False.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_PS_SUB3 As Integer = 0) As Boolean
        Dim sSQL As String = "sp_bit2PSSanXuatSP_DT_Chitiet_Exist"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_PS_SUB3", IIf(_ID_PS_SUB3 > 0, _ID_PS_SUB3, Me.ID_PS_SUB3), False)
            ' A True result returns from inside the Try; every other path falls through to the
            ' final Return False.
            If CInt(Db.ExecuteScalar(sSQL, arrParam, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Counts rows whose ID_PS_SUB3 differs from the argument, across the whole table and not
    ''' filtered by ID_PS. With a table holding only key 5, ExistExID(5) gives False, while
    ''' ExistExID(0) gives True.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_PS_SUB3 As Integer = 0) As Boolean
        ' The argument goes in as @ID_PS_SUB3, so ID_PS_SUB3<>@ID_PS_SUB3 compares against the
        ' value passed in, not the object's own field.
        Dim sSQL As String = "select Count(ID_PS_SUB3) from bit2PSSanXuatSP_DT_Chitiet where ID_PS_SUB3<>@ID_PS_SUB3"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_PS_SUB3", ExID_PS_SUB3, False)
            If CInt(Db.ExecuteScalar(sSQL, arrParam, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' The row must contain all thirteen column names. A missing column throws inside the Try,
    ''' leaving the fields before it updated and the later ones unchanged. Each non-null value is
    ''' assigned to its typed property through an implicit conversion from Object.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2PSSanXuatSP_DT_Chitiet As DataRow)
        Try
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("ID_PS_SUB3")) Then Me.ID_PS_SUB3 = 0 Else Me.ID_PS_SUB3 = drbit2PSSanXuatSP_DT_Chitiet("ID_PS_SUB3")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("ID_PS")) Then Me.ID_PS = 0 Else Me.ID_PS = drbit2PSSanXuatSP_DT_Chitiet("ID_PS")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("ID_PS_SUB1")) Then Me.ID_PS_SUB1 = 0 Else Me.ID_PS_SUB1 = drbit2PSSanXuatSP_DT_Chitiet("ID_PS_SUB1")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("ID_CD")) Then Me.ID_CD = 0 Else Me.ID_CD = drbit2PSSanXuatSP_DT_Chitiet("ID_CD")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("ID_NL")) Then Me.ID_NL = 0 Else Me.ID_NL = drbit2PSSanXuatSP_DT_Chitiet("ID_NL")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("SO_LUONG")) Then Me.SO_LUONG = 0 Else Me.SO_LUONG = drbit2PSSanXuatSP_DT_Chitiet("SO_LUONG")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("DON_GIA")) Then Me.DON_GIA = 0 Else Me.DON_GIA = drbit2PSSanXuatSP_DT_Chitiet("DON_GIA")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("THANH_TIEN")) Then Me.THANH_TIEN = 0 Else Me.THANH_TIEN = drbit2PSSanXuatSP_DT_Chitiet("THANH_TIEN")
            ' A DBNull flag becomes False; any other value must convert to Boolean, or the
            ' conversion exception ends the import at this column.
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("IS_SUA")) Then Me.IS_SUA = False Else Me.IS_SUA = drbit2PSSanXuatSP_DT_Chitiet("IS_SUA")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("GHI_CHU")) Then Me.GHI_CHU = "" Else Me.GHI_CHU = drbit2PSSanXuatSP_DT_Chitiet("GHI_CHU")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("PHU_CAP")) Then Me.PHU_CAP = 0 Else Me.PHU_CAP = drbit2PSSanXuatSP_DT_Chitiet("PHU_CAP")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("TIEN_PC")) Then Me.TIEN_PC = 0 Else Me.TIEN_PC = drbit2PSSanXuatSP_DT_Chitiet("TIEN_PC")
            If IsDBNull(drbit2PSSanXuatSP_DT_Chitiet("TSKT")) Then Me.TSKT = "" Else Me.TSKT = drbit2PSSanXuatSP_DT_Chitiet("TSKT")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Reads the same thirteen columns from one grid row by column name, with the same DBNull
    ''' defaults as ImportFromDR. The grid must define every one of these columns, and a failed
    ''' lookup or conversion stops the import partway through.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If IsDBNull(C1Grid(_row, "ID_PS_SUB3")) Then Me.ID_PS_SUB3 = 0 Else Me.ID_PS_SUB3 = C1Grid(_row, "ID_PS_SUB3")
            If IsDBNull(C1Grid(_row, "ID_PS")) Then Me.ID_PS = 0 Else Me.ID_PS = C1Grid(_row, "ID_PS")
            If IsDBNull(C1Grid(_row, "ID_PS_SUB1")) Then Me.ID_PS_SUB1 = 0 Else Me.ID_PS_SUB1 = C1Grid(_row, "ID_PS_SUB1")
            If IsDBNull(C1Grid(_row, "ID_CD")) Then Me.ID_CD = 0 Else Me.ID_CD = C1Grid(_row, "ID_CD")
            If IsDBNull(C1Grid(_row, "ID_NL")) Then Me.ID_NL = 0 Else Me.ID_NL = C1Grid(_row, "ID_NL")
            If IsDBNull(C1Grid(_row, "SO_LUONG")) Then Me.SO_LUONG = 0 Else Me.SO_LUONG = C1Grid(_row, "SO_LUONG")
            If IsDBNull(C1Grid(_row, "DON_GIA")) Then Me.DON_GIA = 0 Else Me.DON_GIA = C1Grid(_row, "DON_GIA")
            If IsDBNull(C1Grid(_row, "THANH_TIEN")) Then Me.THANH_TIEN = 0 Else Me.THANH_TIEN = C1Grid(_row, "THANH_TIEN")
            If IsDBNull(C1Grid(_row, "IS_SUA")) Then Me.IS_SUA = False Else Me.IS_SUA = C1Grid(_row, "IS_SUA")
            If IsDBNull(C1Grid(_row, "GHI_CHU")) Then Me.GHI_CHU = "" Else Me.GHI_CHU = C1Grid(_row, "GHI_CHU")
            If IsDBNull(C1Grid(_row, "PHU_CAP")) Then Me.PHU_CAP = 0 Else Me.PHU_CAP = C1Grid(_row, "PHU_CAP")
            If IsDBNull(C1Grid(_row, "TIEN_PC")) Then Me.TIEN_PC = 0 Else Me.TIEN_PC = C1Grid(_row, "TIEN_PC")
            If IsDBNull(C1Grid(_row, "TSKT")) Then Me.TSKT = "" Else Me.TSKT = C1Grid(_row, "TSKT")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Writes all thirteen values into an existing row whose table must have these columns. A
    ''' DataRow is a reference object, so the changes land on the caller's row. A failure partway
    ''' leaves the earlier columns written.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_PS_SUB3") = Me.ID_PS_SUB3
            dr("ID_PS") = Me.ID_PS
            dr("ID_PS_SUB1") = Me.ID_PS_SUB1
            dr("ID_CD") = Me.ID_CD
            dr("ID_NL") = Me.ID_NL
            dr("SO_LUONG") = Me.SO_LUONG
            dr("DON_GIA") = Me.DON_GIA
            dr("THANH_TIEN") = Me.THANH_TIEN
            dr("IS_SUA") = Me.IS_SUA
            dr("GHI_CHU") = Me.GHI_CHU
            dr("PHU_CAP") = Me.PHU_CAP
            dr("TIEN_PC") = Me.TIEN_PC
            dr("TSKT") = Me.TSKT
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors ExportToDR for one grid row. The row index must already exist in the grid, because
    ''' this method sets cells and does not add rows.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            C1Grid(_row, "ID_PS_SUB3") = Me.ID_PS_SUB3
            C1Grid(_row, "ID_PS") = Me.ID_PS
            C1Grid(_row, "ID_PS_SUB1") = Me.ID_PS_SUB1
            C1Grid(_row, "ID_CD") = Me.ID_CD
            C1Grid(_row, "ID_NL") = Me.ID_NL
            C1Grid(_row, "SO_LUONG") = Me.SO_LUONG
            C1Grid(_row, "DON_GIA") = Me.DON_GIA
            C1Grid(_row, "THANH_TIEN") = Me.THANH_TIEN
            C1Grid(_row, "IS_SUA") = Me.IS_SUA
            C1Grid(_row, "GHI_CHU") = Me.GHI_CHU
            C1Grid(_row, "PHU_CAP") = Me.PHU_CAP
            C1Grid(_row, "TIEN_PC") = Me.TIEN_PC
            C1Grid(_row, "TSKT") = Me.TSKT
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Values are added in the constructor's parameter order, from ID_PS_SUB3 through TSKT, so
    ''' index 0 is always the key and index 12 is TSKT. Returns Nothing only if an add throws.
    ''' </summary>
    Public Function ToArrayList() As System.Collections.ArrayList
        Try
            Dim arr As New System.Collections.ArrayList
            arr.Add(Me.ID_PS_SUB3)
            arr.Add(Me.ID_PS)
            arr.Add(Me.ID_PS_SUB1)
            arr.Add(Me.ID_CD)
            arr.Add(Me.ID_NL)
            arr.Add(Me.SO_LUONG)
            arr.Add(Me.DON_GIA)
            arr.Add(Me.THANH_TIEN)
            arr.Add(Me.IS_SUA)
            arr.Add(Me.GHI_CHU)
            arr.Add(Me.PHU_CAP)
            arr.Add(Me.TIEN_PC)
            arr.Add(Me.TSKT)
            Return arr
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Restores the same defaults as the parameterless constructor; Load calls it when its query
    ''' returns no rows.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_PS_SUB3 = 0
            Me.ID_PS = 0
            Me.ID_PS_SUB1 = 0
            Me.ID_CD = 0
            Me.ID_NL = 0
            Me.SO_LUONG = 0
            Me.DON_GIA = 0
            Me.THANH_TIEN = 0
            ' The integer 0 is converted to False when it is assigned to the Boolean property.
            Me.IS_SUA = 0
            Me.GHI_CHU = ""
            Me.PHU_CAP = 0
            Me.TIEN_PC = 0
            Me.TSKT = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Overload that returns every detail row for one parent ID_PS, using inline SQL with a bound
    ''' parameter instead of the load procedure. Returns Nothing when the query throws, so callers
    ''' should test for Nothing before reading Rows.
    ''' </summary>
    Public Function LoadTable(ByVal _ID_PS As Integer) As DataTable
        Dim sSQL As String = "select * from bit2PSSanXuatSP_DT_Chitiet WHERE ID_PS=@ID_PS"
        Dim dt As DataTable = Nothing
        Try
            Dim arrParam(0) As DbParameter
            ' The value is passed as a parameter and never concatenated into the SQL text.
            arrParam(0) = New DbParameter("@ID_PS", _ID_PS, False)
            dt = Db.LoadTable(sSQL, arrParam, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
#End Region

End Class
