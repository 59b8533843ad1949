' Holds one record made of an integer ID, a code (MA_TGIAO) and a name (TEN_TGIAO), and moves it
' between stored procedures, DataRows and ListView rows. Load and GETfromDR fill the fields from a
' row, Insert and Update send the current fields, and Delete works on the ID it is given. Insert
' reads the new ID back, so a later Update on the same object targets the inserted row. Most
' methods log errors to a file and show an alert instead of throwing, so callers get defaults (0,
' Nothing, False), while the two-argument Exist rethrows. The Exist overloads check for duplicate
' codes before a save.
Partial Public Class bit1TonGiao

#Region "Declare variables"
    Private mvarID_TGIAO As Integer
    Private mvarMA_TGIAO As String
    Private mvarTEN_TGIAO As String
#End Region

#Region "Construction, Destructor and Proc Handle Error"
    Sub New()
        Me.Clear()
    End Sub
    Sub New(ByVal ID_TGIAO As Integer, ByVal MA_TGIAO As String, ByVal TEN_TGIAO As String)

        ' Clear runs first, so the three arguments overwrite whatever Clear sets for these fields.
        Me.Clear()
        mvarID_TGIAO = ID_TGIAO
        mvarMA_TGIAO = MA_TGIAO
        mvarTEN_TGIAO = TEN_TGIAO
    End Sub
#End Region

#Region "Property data"
    Property ID_TGIAO() As Integer
        Get
            ID_TGIAO = mvarID_TGIAO
        End Get
        Set(ByVal Value As Integer)
            mvarID_TGIAO = Value
        End Set
    End Property
    Property MA_TGIAO() As String
        Get
            MA_TGIAO = mvarMA_TGIAO
        End Get
        Set(ByVal Value As String)
            mvarMA_TGIAO = Value
        End Set
    End Property
    Property TEN_TGIAO() As String
        Get
            TEN_TGIAO = mvarTEN_TGIAO
        End Get
        Set(ByVal Value As String)
            mvarTEN_TGIAO = Value
        End Set
    End Property

#End Region

#Region "Methods Database"

    ''' <summary>
    ''' Copies only the first returned row; when nothing matches, the fields keep their earlier
    ''' values, so the object alone cannot show a miss.
    ''' </summary>
    Sub Load(ByVal ID_TGIAO As Integer)

        Dim dt As DataTable
        Dim sql As String = "PMS_TONGIAO_GETBYLOAD"
        Try

            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_TGIAO", ID_TGIAO, False)
            dt = TELDARA.CoreLib.Db.LoadTable(sql, args, False)
            If dt.Rows.Count > 0 Then
                Me.GETfromDR(dt.Rows(0))
            End If

        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Module : kehoach , function : Load", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

    End Sub
    Function LoadTable() As DataTable

        Dim dt As DataTable
        Dim sql As String

        sql = "PMS_TONGIAO_GETDATA"

        Try
            ' On failure dt is never assigned, and Nothing is returned after the alert.
            dt = TELDARA.CoreLib.Db.LoadTable(sql, False)
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Module : kehoach , function : LoadTable", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return dt

    End Function
    ''' <summary>
    ''' The ID is not sent, since the database supplies it; the return value is whatever Db.Execute
    ''' reports.
    ''' </summary>
    Function Insert() As Integer

        Dim result As Integer

        Dim sql As String = "PMS_TONGIAO_INSERT"
        Try

            Dim args(1) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@MA_TGIAO", MA_TGIAO, False)
            args(1) = New TELDARA.CoreLib.DbParameter("@TEN_TGIAO", TEN_TGIAO, False)

            result = TELDARA.CoreLib.Db.Execute(sql, args, False)

            ' Reads the latest identity value so ID_TGIAO matches the new row before the log entry
            ' records it.
            ID_TGIAO = CInt(TELDARA.CoreLib.Db.ExecuteScalar("SELECT @@IDENTITY", False))
            Application.DoEvents()
            TELDARA.CoreLib.LogHelper.SaveToDB(21, "Thêm mới Tôn giáo : " + CStr(Me.ID_TGIAO), "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Module : kehoach , function : Insert", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return result

    End Function
    ''' <summary>
    ''' The ID selects the row while code and name carry the new values, so the ID must be set, e.g.
    ''' by Load or Insert, beforehand.
    ''' </summary>
    Function Update() As Integer

        Dim result As Integer
        Dim sql As String = "PMS_TONGIAO_UPDATE"
        Try

            Dim args(2) As TELDARA.CoreLib.DbParameter

            args(0) = New TELDARA.CoreLib.DbParameter("@ID_TGIAO", ID_TGIAO, False)
            args(1) = New TELDARA.CoreLib.DbParameter("@MA_TGIAO", MA_TGIAO, False)
            args(2) = New TELDARA.CoreLib.DbParameter("@TEN_TGIAO", TEN_TGIAO, False)

            result = TELDARA.CoreLib.Db.Execute(sql, args, False)
            TELDARA.CoreLib.LogHelper.SaveToDB(31, "Cập nhập Tôn giáo : " + CStr(Me.ID_TGIAO), "", "", "", "")

        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Module : kehoach , function : Insert", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return result

    End Function
    ''' <summary>
    ''' Uses the argument, which shadows the property, so the object's own ID_TGIAO is left
    ''' unchanged.
    ''' </summary>
    Function Delete(ByVal ID_TGIAO As Integer) As Integer

        Dim result As Integer
        Dim sql As String = "PMS_TONGIAO_DELETE"

        Try

            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_TGIAO", ID_TGIAO, False)
            result = TELDARA.CoreLib.Db.Execute(sql, args, False)
            TELDARA.CoreLib.LogHelper.SaveToDB(40, "Xóa Tôn giáo : " + CStr(ID_TGIAO), "", "", "", "")

        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Module : kehoach , function : Delete", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return result

    End Function

#End Region

#Region "Object Properties"

    Public Sub GETfromDR(ByVal drlstTGIAO As DataRow)
        Try

            ' The ID is set only when its column text is non-empty, so a DBNull ID keeps the
            ' previous value; DBNull code or name become empty strings.
            If drlstTGIAO.Item("ID_TGIAO").ToString <> "" Then ID_TGIAO = CInt(drlstTGIAO.Item("ID_TGIAO").ToString)
            MA_TGIAO = drlstTGIAO.Item("MA_TGIAO").ToString
            TEN_TGIAO = drlstTGIAO.Item("TEN_TGIAO").ToString

        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Module : tonkhau , function : GetFromDR", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Expects the item text to be the code, subitem 1 the name and subitem 2 the ID; with no Try,
    ''' a bad index or non-numeric ID throws to the caller.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As System.Windows.Forms.ListView, ByVal Index As Integer)
        Dim pThang As Integer = 0
        With fListView
            MA_TGIAO = CStr(.Items(Index).Text.ToString())
            TEN_TGIAO = CStr(.Items(Index).SubItems(1).Text.ToString())
            ID_TGIAO = CInt(.Items(Index).SubItems(2).Text.ToString())
        End With

    End Sub

    Public Function Exist(ByVal MA_TGIAO As String) As Boolean
        Dim sql As String

        ' Doubling single quotes keeps the value inside the literal, e.g. O'B becomes 'O''B'.
        sql = "SELECT ID_TGIAO FROM tongiao WHERE MA_TGIAO = '" + Replace(MA_TGIAO, "'", "''") + "'"

        Try
            ' Any matching row means the code is taken; an error falls through to False after the
            ' alert.
            If TELDARA.CoreLib.Db.LoadTable(sql, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Module : tonkhau , function : Exist", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    Public Function Exist(ByVal MA_TGIAO As String, ByVal ID_TGIAO As Integer) As Boolean
        Dim sql As String

        ' Excluding the given ID means a record's own code does not count during an update: for
        ' record 5 with code A, Exist("A", 5) is True only if another row also has A.
        sql = "SELECT ID_TGIAO FROM tongiao WHERE MA_TGIAO = '" + Replace(MA_TGIAO, "'", "''") + "' AND ID_TGIAO <> " + CStr(ID_TGIAO)

        Try
            If TELDARA.CoreLib.Db.LoadTable(sql, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            ' Unlike the other methods, this rethrows, keeping the message, so the caller must
            ' handle the failure.
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function

#End Region

End Class
