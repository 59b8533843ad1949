' Holds one record keyed by ID_DT, with two numeric and two text values, and moves it to and from
' the database through stored procedures called via Db. Load and Exist run the same select
' procedure: Load copies the first returned row into the properties through GETfromDR, while Exist
' only counts rows. Insert and Update send all five properties. Load, Delete and Exist use the
' ID_DT property when their optional argument is zero or negative. Every method catches its own
' exceptions, logs the message to a file, shows an alert and returns a default value instead of
' rethrowing.
Imports TELDARA.CoreLib
Public Class bit2NhanSuSucKhoe

    Private _ID_DT As Integer
    Private _CHIEUCAO As Double
    Private _CANNANG As Double
    Private _NHOMMAU As String
    Private _GHICHU As String

    ''' <summary>
    ''' Starts with zeros and empty strings, which are exactly the values that Insert and Update
    ''' flag through the third DbParameter argument.
    ''' </summary>
    Public Sub New()

        _ID_DT = 0

        _CHIEUCAO = 0

        _CANNANG = 0

        _NHOMMAU = ""

        _GHICHU = ""

    End Sub

    ''' <summary>
    ''' Assigns the arguments as given, with no range or empty checks.
    ''' </summary>
    Public Sub New(ByVal ID_DT As Integer, ByVal CHIEUCAO As Double, ByVal CANNANG As Double, ByVal NHOMMAU As String, ByVal GHICHU As String)

        _ID_DT = ID_DT

        _CHIEUCAO = CHIEUCAO

        _CANNANG = CANNANG

        _NHOMMAU = NHOMMAU

        _GHICHU = GHICHU

    End Sub

    Public Property ID_DT() As Integer
        Get
            Return _ID_DT
        End Get
        Set(ByVal Value As Integer)
            _ID_DT = Value
        End Set
    End Property

    Public Property CHIEUCAO() As Double
        Get
            Return _CHIEUCAO
        End Get
        Set(ByVal Value As Double)
            _CHIEUCAO = Value
        End Set
    End Property

    Public Property CANNANG() As Double
        Get
            Return _CANNANG
        End Get
        Set(ByVal Value As Double)
            _CANNANG = Value
        End Set
    End Property

    Public Property NHOMMAU() As String
        Get
            Return _NHOMMAU
        End Get
        Set(ByVal Value As String)
            _NHOMMAU = Value
        End Set
    End Property

    Public Property GHICHU() As String
        Get
            Return _GHICHU
        End Get
        Set(ByVal Value As String)
            _GHICHU = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads into this instance. For example, Load(0) with ID_DT = 7 queries id 7, and Load(3)
    ''' queries id 3. If no row comes back, every property keeps its previous value.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_DT As Integer = 0)
        Dim clsTable As DataTable
        Dim sSQL As String = "USP_SUC_KHOE_Select"
        Try
            Dim parameters(0) As DbParameter
            ' Any argument of zero or below, including negatives, falls back to the property.
            parameters(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            clsTable = Db.LoadTable(sSQL, parameters, False)
            If clsTable.Rows.Count > 0 Then
                GETfromDR(clsTable.Rows(0))

            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuSucKhoe.Load", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing when the call throws, so callers must check the result before using it.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        Dim clsTable As DataTable = Nothing

        sSQL = "USP_SUC_KHOE_Select_ALL"

        Try
            clsTable = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuSucKhoe.LoadTable", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return clsTable
    End Function

    ''' <summary>
    ''' Returns what Db.Execute returns, or 0 if an exception occurs. The audit entry follows
    ''' Execute inside the Try, so it is written only when Execute does not throw.
    ''' </summary>
    Public Function Insert() As Integer
        Dim Result As Integer
        Dim sSQL As String
        Result = 0
        sSQL = "USP_SUC_KHOE_Insert"
        Try
            Dim parameters(4) As DbParameter

            parameters(0) = New DbParameter("@ID_DT", ID_DT, False)
            ' The flag is True for zero or negative values, so 0 or -1.5 gives True and 170.5
            ' gives False.
            parameters(1) = New DbParameter("@CHIEUCAO", CHIEUCAO, CBool(IIf(CHIEUCAO > 0, False, True)))
            parameters(2) = New DbParameter("@CANNANG", CANNANG, CBool(IIf(CANNANG > 0, False, True)))
            ' The flag is True only for an empty string or Nothing, since VB compares Nothing
            ' equal to "". A string of spaces gives False.
            parameters(3) = New DbParameter("@NHOMMAU", NHOMMAU, CBool(IIf(NHOMMAU = "", True, False)))
            parameters(4) = New DbParameter("@GHICHU", GHICHU, CBool(IIf(GHICHU = "", True, False)))
            Result = Db.Execute(sSQL, parameters, False)
            LogHelper.SaveToDB(21, "Thêm thông tin sức khỏe của nhân sự: " & ID_DT, "", "", "", "")

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuSucKhoe.Insert", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Takes no id argument, so the row to change is always chosen by the ID_DT property. Set that
    ''' property first, for example through Load.
    ''' </summary>
    Public Function Update() As Integer
        Dim Result As Integer
        Dim sSQL As String
        Result = 0
        sSQL = "USP_SUC_KHOE_Update"
        Try
            Dim parameters(4) As DbParameter

            parameters(0) = New DbParameter("@ID_DT", ID_DT, False)
            parameters(1) = New DbParameter("@CHIEUCAO", CHIEUCAO, CBool(IIf(CHIEUCAO > 0, False, True)))
            parameters(2) = New DbParameter("@CANNANG", CANNANG, CBool(IIf(CANNANG > 0, False, True)))
            parameters(3) = New DbParameter("@NHOMMAU", NHOMMAU, CBool(IIf(NHOMMAU = "", True, False)))
            parameters(4) = New DbParameter("@GHICHU", GHICHU, CBool(IIf(GHICHU = "", True, False)))

            Result = Db.Execute(sSQL, parameters, False)
            LogHelper.SaveToDB(31, "Sửa thông tin sức khỏe của nhân sự: " & ID_DT, "", "", "", "")

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuSucKhoe.Update", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' The same fallback is computed again for the log text, so the id that is logged matches the
    ''' id that was sent.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_DT As Integer = 0) As Integer
        Dim Result As Integer
        Dim sSQL As String
        Result = 0
        sSQL = "USP_SUC_KHOE_Delete"
        Try
            Dim parameters(0) As DbParameter

            parameters(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)

            Result = Db.Execute(sSQL, parameters, False)
            LogHelper.SaveToDB(40, "Xóa thông tin sức khỏe của nhân sự: " & CStr(IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuSucKhoe.Delete", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Returns False both when no row matches and when the query throws, so a caller cannot tell
    ''' the two cases apart from the result.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_DT As Integer = 0) As Boolean
        Dim clsTable As DataTable
        Dim sSQL As String = "USP_SUC_KHOE_Select"
        Try
            Dim parameters(0) As DbParameter

            parameters(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)

            clsTable = Db.LoadTable(sSQL, parameters, False)

            If clsTable.Rows.Count > 0 Then
                Return True
            End If

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuSucKhoe.Exist", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' The numeric columns are copied only when not DBNull, so a null leaves the earlier value in
    ''' place. The text columns go through ToString, which turns DBNull into an empty string.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstSUC_KHOE As DataRow)
        Try

            If Not IsDBNull(drlstSUC_KHOE("ID_DT")) Then
                ID_DT = CInt(drlstSUC_KHOE("ID_DT"))
            End If

            If Not IsDBNull(drlstSUC_KHOE("CHIEUCAO")) Then
                CHIEUCAO = CDbl(drlstSUC_KHOE("CHIEUCAO"))
            End If

            If Not IsDBNull(drlstSUC_KHOE("CANNANG")) Then
                CANNANG = CDbl(drlstSUC_KHOE("CANNANG"))
            End If

            ' If a column is missing, the exception stops the copy partway through, and fields
            ' assigned before it keep their new values.
            NHOMMAU = drlstSUC_KHOE("NHOMMAU").ToString()

            GHICHU = drlstSUC_KHOE("GHICHU").ToString()

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuSucKhoe.GETfromDR", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub

End Class
