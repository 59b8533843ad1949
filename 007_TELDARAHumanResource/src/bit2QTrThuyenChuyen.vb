' Maps one row of DT_QTTHUYENCHUYEN onto instance properties and runs the row's database
' operations. Load and GETfromDR fill the properties from a row. Insert and Update send them as
' parameters, and Delete and Exist work by key. The other functions return whole tables, or a
' single value looked up in DM_BO_PHAN. Methods that take an optional key fall back to the
' instance's own property when the argument is 0. Each method catches its own exceptions and
' passes the message to LogHelper and Fx.Alert, then returns a default value (0, False, Nothing or
' an empty table), so callers cannot tell a failure from an empty result.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Partial Public Class bit2QTrThuyenChuyen

#Region "Variable"
    ''' <summary>
    ''' Backing fields for the properties below; every method reads and writes through the
    ''' properties, never these fields directly.
    ''' </summary>
    Private _ID_QTTCHUYEN As Integer
    Private _ID_DT As Integer
    Private _ID_BP_CU As Integer
    Private _ID_BP_MOI As Integer
    Private _TO_NHOM_CU As String
    Private _TO_NHOM_MOI As String
    Private _NGAY_CHUYEN As DateTime
    Private _SO_QD As String
    Private _NGAY_KQD As DateTime
    Private _NGUOI_KQD As String
    Private _LYDO_CHUYEN As String
    Private _GHICHU As String
#End Region
#Region "Contructor"
    ''' <summary>
    ''' Sets the same defaults as ResetValue. Nothing on a DateTime gives DateTime.MinValue, so an
    ''' unset date falls below the "01/01/1900" check in Insert and Update, and the empty strings
    ''' pass their = "" tests.
    ''' </summary>
    Public Sub New()
        ID_QTTCHUYEN = 0
        ID_DT = 0
        ID_BP_CU = 0
        ID_BP_MOI = 0
        TO_NHOM_CU = ""
        TO_NHOM_MOI = ""
        NGAY_CHUYEN = Nothing
        SO_QD = ""
        NGAY_KQD = Nothing
        NGUOI_KQD = ""
        LYDO_CHUYEN = ""
        GHICHU = ""
    End Sub
    ''' <summary>
    ''' Copies each argument into its property. The ID_QTTCHUYEN given here is used by Load, Update,
    ''' Delete and Exist, but Insert never sends it and overwrites it with the key read after the
    ''' insert.
    ''' </summary>
    Public Sub New(ID_QTTCHUYEN As Integer, ID_DT As Integer, ID_BP_CU As Integer, ID_BP_MOI As Integer, _
                    TO_NHOM_CU As String, TO_NHOM_MOI As String, NGAY_CHUYEN As DateTime, SO_QD As String, NGAY_KQD As DateTime, _
                    NGUOI_KQD As String, LYDO_CHUYEN As String, GHICHU As String)
        Me.ID_QTTCHUYEN = ID_QTTCHUYEN
        Me.ID_DT = ID_DT
        Me.ID_BP_CU = ID_BP_CU
        Me.ID_BP_MOI = ID_BP_MOI
        Me.TO_NHOM_CU = TO_NHOM_CU
        Me.TO_NHOM_MOI = TO_NHOM_MOI
        Me.NGAY_CHUYEN = NGAY_CHUYEN
        Me.SO_QD = SO_QD
        Me.NGAY_KQD = NGAY_KQD
        Me.NGUOI_KQD = NGUOI_KQD
        Me.LYDO_CHUYEN = LYDO_CHUYEN
        Me.GHICHU = GHICHU
    End Sub
#End Region
#Region "Properties"
    Public Property ID_QTTCHUYEN As Integer
        Get
            Return _ID_QTTCHUYEN
        End Get
        Set(value As Integer)
            _ID_QTTCHUYEN = value
        End Set
    End Property
    Public Property ID_DT As Integer
        Get
            Return _ID_DT
        End Get
        Set(value As Integer)
            _ID_DT = value
        End Set
    End Property
    Public Property ID_BP_CU As Integer
        Get
            Return _ID_BP_CU
        End Get
        Set(value As Integer)
            _ID_BP_CU = value
        End Set
    End Property
    Public Property ID_BP_MOI As Integer
        Get
            Return _ID_BP_MOI
        End Get
        Set(value As Integer)
            _ID_BP_MOI = value
        End Set
    End Property
    Public Property TO_NHOM_CU As String
        Get
            Return _TO_NHOM_CU
        End Get
        Set(value As String)
            _TO_NHOM_CU = value
        End Set
    End Property
    Public Property TO_NHOM_MOI As String
        Get
            Return _TO_NHOM_MOI
        End Get
        Set(value As String)
            _TO_NHOM_MOI = value
        End Set
    End Property
    Public Property NGAY_CHUYEN As DateTime
        Get
            Return _NGAY_CHUYEN
        End Get
        Set(value As DateTime)
            _NGAY_CHUYEN = value
        End Set
    End Property
    Public Property SO_QD As String
        Get
            Return _SO_QD
        End Get
        Set(value As String)
            _SO_QD = value
        End Set
    End Property
    Public Property NGAY_KQD As DateTime
        Get
            Return _NGAY_KQD
        End Get
        Set(value As DateTime)
            _NGAY_KQD = value
        End Set
    End Property
    Public Property NGUOI_KQD As String
        Get
            Return _NGUOI_KQD
        End Get
        Set(value As String)
            _NGUOI_KQD = value
        End Set
    End Property
    Public Property LYDO_CHUYEN As String
        Get
            Return _LYDO_CHUYEN
        End Get
        Set(value As String)
            _LYDO_CHUYEN = value
        End Set
    End Property
    Public Property GHICHU As String
        Get
            Return _GHICHU
        End Get
        Set(value As String)
            _GHICHU = value
        End Set
    End Property
#End Region
#Region "Implements Method"
    ''' <summary>
    ''' Only the first returned row is applied; with zero rows the properties keep their current
    ''' values. Load(0) with ID_QTTCHUYEN = 15 sends 15, while Load(7) sends 7, and ID_QTTCHUYEN
    ''' only becomes 7 if GETfromDR reads that column from the row.
    ''' </summary>
    Public Sub Load(Optional ID_QTTCHUYEN As Long = 0)

        Dim sSQL As String = "spd_Select_QTTHUYENCHUYEN"
        Try
            ' IIf evaluates both branches and returns Object, so the value sent is either the Long
            ' argument or the Integer property.
            Dim _params As DbParameter() = {New DbParameter("ID_QTTCHUYEN", IIf(ID_QTTCHUYEN > 0, ID_QTTCHUYEN, Me.ID_QTTCHUYEN), False)}
            Dim _dataTable As DataTable = Db.LoadTable(sSQL, _params, False)
            If _dataTable.Rows.Count > 0 Then
                GETfromDR(_dataTable.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.Load", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Calls the same procedure name as Load but with no parameters. dTable starts as Nothing, so
    ''' Nothing is returned when the call throws.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        Dim dTable As DataTable
        sSQL = "spd_Select_QTTHUYENCHUYEN"
        dTable = Nothing
        Try
            dTable = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.LoadTable", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dTable
    End Function

    ''' <summary>
    ''' ID_QTTCHUYEN is not among the parameters; after the insert, the key is read back into the
    ''' property so the log line and later Update or Delete calls use it. If the execute succeeds
    ''' but a later step throws, the execute's result is still returned; if the execute itself
    ''' throws, 0 is returned.
    ''' </summary>
    Public Function Insert() As Integer
        Dim iReturn As Integer
        Dim sSQL As String
        sSQL = "spd_Insert_QTTHUYENCHUYEN"
        Try
            ' A VB array bound of 10 gives 11 slots, indexes 0 to 10, one per column sent.
            Dim _params As DbParameter() = New DbParameter(10) {}
            _params(0) = New DbParameter("ID_DT", ID_DT, False)
            _params(1) = New DbParameter("ID_BP_CU", ID_BP_CU, False)
            _params(2) = New DbParameter("ID_BP_MOI", ID_BP_MOI, False)
            ' The third argument is True exactly when the string is empty, e.g. TO_NHOM_CU = ""
            ' gives True and "A1" gives False; the same pattern repeats for each string column.
            _params(3) = New DbParameter("TO_NHOM_CU", TO_NHOM_CU, If(TO_NHOM_CU = "", True, False))
            _params(4) = New DbParameter("TO_NHOM_MOI", TO_NHOM_MOI, If(TO_NHOM_MOI = "", True, False))
            ' NGAY_CHUYEN is always sent with False, even when it still holds DateTime.MinValue
            ' from the constructor.
            _params(5) = New DbParameter("NGAY_CHUYEN", NGAY_CHUYEN, False)
            _params(6) = New DbParameter("SO_QD", SO_QD, If(SO_QD = "", True, False))
            ' The string literal is converted to a Date for this comparison. An unset NGAY_KQD
            ' (MinValue) is earlier, so it gets True, and 1 Jan 1900 itself also gets True because
            ' the test is <=.
            _params(7) = New DbParameter("NGAY_KQD", NGAY_KQD, If(NGAY_KQD <= "01/01/1900", True, False))
            _params(8) = New DbParameter("NGUOI_KQD", NGUOI_KQD, If(NGUOI_KQD = "", True, False))
            _params(9) = New DbParameter("LYDO_CHUYEN", LYDO_CHUYEN, If(LYDO_CHUYEN = "", True, False))
            _params(10) = New DbParameter("GHICHU", GHICHU, If(GHICHU = "", True, False))
            iReturn = Db.Execute(sSQL, _params, False)
            ' Must follow the execute so the key belongs to the row just written; CInt throws if
            ' the scalar is DBNull or not numeric, which lands in the Catch after the insert has
            ' already run.
            Me.ID_QTTCHUYEN = CInt(Db.ExecuteScalar("spd_Key_QTTHUYENCHUYEN", False))
            ' Processes pending window messages before the log entry is written.
            Application.DoEvents()
            ' "" & ID_QTTCHUYEN turns the key into text, e.g. 42 becomes "42", whereas Update and
            ' Delete prefix it with "ID_QTTCHUYEN: ".
            LogHelper.SaveToDB(LogHelper.ActionID.Insert, "" & ID_QTTCHUYEN, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.Insert", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return iReturn
    End Function

    ''' <summary>
    ''' Unlike Delete and Exist, there is no key argument: the row updated is the one named by the
    ''' current ID_QTTCHUYEN, so Load, Insert or a property set must come first.
    ''' </summary>
    Public Function Update() As Integer
        Dim iReturn As Integer
        Dim sSQL As String
        sSQL = "spd_Update_QTTHUYENCHUYEN"
        Try
            ' Bound 11 gives 12 slots: the key at index 0, then the same 11 columns in the same
            ' order as Insert, each shifted by one.
            Dim _params As DbParameter() = New DbParameter(11) {}
            _params(0) = New DbParameter("ID_QTTCHUYEN", ID_QTTCHUYEN, False)
            _params(1) = New DbParameter("ID_DT", ID_DT, False)
            _params(2) = New DbParameter("ID_BP_CU", ID_BP_CU, False)
            _params(3) = New DbParameter("ID_BP_MOI", ID_BP_MOI, False)
            _params(4) = New DbParameter("TO_NHOM_CU", TO_NHOM_CU, If(TO_NHOM_CU = "", True, False))
            _params(5) = New DbParameter("TO_NHOM_MOI", TO_NHOM_MOI, If(TO_NHOM_MOI = "", True, False))
            _params(6) = New DbParameter("NGAY_CHUYEN", NGAY_CHUYEN, False)
            _params(7) = New DbParameter("SO_QD", SO_QD, If(SO_QD = "", True, False))
            _params(8) = New DbParameter("NGAY_KQD", NGAY_KQD, If(NGAY_KQD <= "01/01/1900", True, False))
            _params(9) = New DbParameter("NGUOI_KQD", NGUOI_KQD, If(NGUOI_KQD = "", True, False))
            _params(10) = New DbParameter("LYDO_CHUYEN", LYDO_CHUYEN, If(LYDO_CHUYEN = "", True, False))
            _params(11) = New DbParameter("GHICHU", GHICHU, If(GHICHU = "", True, False))
            iReturn = Db.Execute(sSQL, _params, False)
            LogHelper.SaveToDB(LogHelper.ActionID.Edit, "ID_QTTCHUYEN: " & ID_QTTCHUYEN, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.Update", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return iReturn
    End Function

    Public Function Delete(Optional ID_QTTCHUYEN As Long = 0) As Integer
        Dim iReturn As Integer
        Dim sSQL As String
        ' Plain SQL text rather than a procedure; the key is still passed as the @ID_QTTCHUYEN
        ' parameter, not concatenated. The properties are left unchanged after a delete.
        sSQL = "DELETE FROM DT_QTTHUYENCHUYEN WHERE ID_QTTCHUYEN = @ID_QTTCHUYEN"
        Try
            Dim _params As DbParameter() = New DbParameter(0) {}
            _params(0) = New DbParameter("ID_QTTCHUYEN", IIf(ID_QTTCHUYEN > 0, ID_QTTCHUYEN, Me.ID_QTTCHUYEN), False)
            iReturn = Db.Execute(sSQL, _params, False)
            ' The log records the same ID that was sent.
            LogHelper.SaveToDB(LogHelper.ActionID.Delete, "ID_QTTCHUYEN: " & IIf(ID_QTTCHUYEN > 0, ID_QTTCHUYEN, Me.ID_QTTCHUYEN), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.Delete", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return iReturn
    End Function

    ''' <summary>
    ''' Runs the same select as Load and returns True when at least one row comes back. Zero rows
    ''' and a caught exception both return False.
    ''' </summary>
    Public Function Exist(Optional ID_QTTCHUYEN As Long = 0) As Boolean
        Dim sSQL As String
        sSQL = "spd_Select_QTTHUYENCHUYEN"
        Try
            Dim _params As DbParameter() = New DbParameter(0) {}
            _params(0) = New DbParameter("ID_QTTCHUYEN", IIf(ID_QTTCHUYEN > 0, ID_QTTCHUYEN, Me.ID_QTTCHUYEN), False)
            If Db.LoadTable(sSQL, _params, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.Exist", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Nullable integer and date columns are skipped on DBNull and keep their previous values, so
    ''' reusing an instance without ResetValue can carry stale IDs or dates. String columns use
    ''' ToString, which turns DBNull into "". An exception partway leaves the earlier properties
    ''' already assigned.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstDT_QTTCHUYEN As DataRow)
        Try
            If Not IsDBNull(drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.ID)) Then
                Me.ID_QTTCHUYEN = CInt(drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.ID))
            End If
            ' ID_DT is read from the column named by Me.Table.DIEU_TIET.ID, not from a
            ' QTTHUYENCHUYEN member.
            If Not IsDBNull(drlstDT_QTTCHUYEN.Item(Me.Table.DIEU_TIET.ID)) Then
                Me.ID_DT = CInt(drlstDT_QTTCHUYEN.Item(Me.Table.DIEU_TIET.ID))
            End If
            If Not IsDBNull(drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.BP_CU)) Then
                Me.ID_BP_CU = CInt(drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.BP_CU))
            End If
            If Not IsDBNull(drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.BP_MOI)) Then
                Me.ID_BP_MOI = CInt(drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.BP_MOI))
            End If
            Me.TO_NHOM_CU = drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.TO_NHOM_CU).ToString()
            Me.TO_NHOM_MOI = drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.TO_NHOM_MOI).ToString()
            If Not IsDBNull(drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.NGAY_CHUYEN)) Then
                Me.NGAY_CHUYEN = CDate(drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.NGAY_CHUYEN))
            End If
            Me.SO_QD = drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.SO_QD).ToString()
            If Not IsDBNull(drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.NGAY_KQD)) Then
                Me.NGAY_KQD = CDate(drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.NGAY_KQD))
            End If
            Me.NGUOI_KQD = drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.NGUOI_KQD).ToString()
            Me.LYDO_CHUYEN = drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.LYDO_CHUYEN).ToString()
            Me.GHICHU = drlstDT_QTTCHUYEN.Item(Me.Table.QTTHUYENCHUYEN.GHICHU).ToString()
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.GETfromDR", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the same defaults as the parameterless constructor. Its Catch reports through
    ''' LogService.Error with the method name and prefixes App.Message_Error, unlike the other
    ''' methods.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_QTTCHUYEN = 0
            Me.ID_DT = 0
            Me.ID_BP_CU = 0
            Me.ID_BP_MOI = 0
            Me.TO_NHOM_CU = ""
            Me.TO_NHOM_MOI = ""
            Me.NGAY_CHUYEN = Nothing
            Me.SO_QD = ""
            Me.NGAY_KQD = Nothing
            Me.NGUOI_KQD = ""
            Me.LYDO_CHUYEN = ""
            Me.GHICHU = ""
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Removes every row for one ID_DT; an ID_DT with ten rows loses all ten in one statement. The
    ''' value returned is whatever Db.Execute returns, or 0 on failure.
    ''' </summary>
    Public Function Delete_All(Optional ID_DT As Long = 0) As Integer
        Dim iReturn As Integer
        Dim sSQL As String
        sSQL = "DELETE FROM DT_QTTHUYENCHUYEN WHERE ID_DT = @ID_DT"
        Try
            Dim _params As DbParameter() = New DbParameter(0) {}
            ' An argument of 0 or less uses Me.ID_DT, and the log line records the ID_DT sent.
            _params(0) = New DbParameter("ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            iReturn = Db.Execute(sSQL, _params, False)
            LogHelper.SaveToDB(LogHelper.ActionID.Delete, "ID_DT: " & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")
        Catch ex As Exception
            ' The label passed to the file log is the same one Delete uses.
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.Delete", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return iReturn
    End Function
    Public Function LoadID_DT(Optional ID_DT As Integer = 0) As DataTable
        Dim sSQL As String = ""
        sSQL = "spd_Load_QTTHUYENCHUYEN @ID_DT= " & ID_DT
        Dim dTable As New DataTable()
        Try
            dTable = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.LoadTable", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dTable
    End Function

    ''' <summary>
    ''' With 0 the query is unfiltered; any other value filters by ID_BP_ME, e.g. 5 gives "where
    ''' ID_BP_ME = '5'". The number is quoted and left to the database to compare.
    ''' </summary>
    Public Function LoadBP(Optional ID_BP_ME As Integer = 0) As DataTable
        Dim sSQL As String = ""
        sSQL = "Select ID_BP ,TEN_BP from DM_BO_PHAN "
        If ID_BP_ME <> 0 Then
            sSQL = "Select ID_BP ,TEN_BP from DM_BO_PHAN where ID_BP_ME = '" & ID_BP_ME & "'"
        End If
        Dim dTable As New DataTable()
        Try
            dTable = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.LoadTable", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dTable
    End Function
    ''' <summary>
    ''' Sends the same unfiltered query text as LoadBP(0), with Nothing returned only if
    ''' Db.LoadTable itself returns it.
    ''' </summary>
    Public Function LoadBPHAN() As DataTable
        Dim sSQL As String
        Dim dTable As DataTable
        sSQL = "Select ID_BP,TEN_BP from DM_BO_PHAN"
        dTable = New DataTable
        Try
            dTable = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.LoadTable", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dTable
    End Function
    ''' <summary>
    ''' Single quotes in ID_BP are doubled before quoting, e.g. A'B becomes 'A''B'. ID_BP_ME is
    ''' taken from the first matching row, and 0 is returned when no row matches.
    ''' </summary>
    Public Function Return_PB_Me(ID_BP As String) As Integer
        Dim ID_BP_ME As Integer
        Dim sSQL As String = "Select * From Dm_Bo_Phan WHERE ID_BP='" & Replace(ID_BP, "'", "''") & "' "
        Dim dTable As New DataTable
        Try
            dTable = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2QTrThuyenChuyen.LoadTable", "")
            Fx.Alert(ex.Message, Fx.Location.Bottom_Right, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        If dTable.Rows.Count <> 0 Then
            ' This CInt is outside the Try, so anything it throws goes to the caller instead of
            ' the log.
            ID_BP_ME = CInt(dTable.Rows(0).Item("ID_BP_ME"))
        Else
            ID_BP_ME = 0
        End If
        Return ID_BP_ME
    End Function
#End Region

End Class
