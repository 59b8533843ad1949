' Holds one bit1LoaiHinhDaoTao record (numeric ID, code and name) and moves it between the
' database, DataRow objects and a ListView row. Load passes the first returned row to GETfromDR.
' Insert, Update and Delete call stored procedures through Db and then write an audit entry with
' LogHelper.SaveToDB. Most methods catch their own exceptions, write the message to a log file and
' show it with Fx.Alert, so callers get default results (Nothing, 0 or False) on failure. The two
' Exist overloads check whether a code is already used, with inline SQL.
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager

Public Class bit1LoaiHinhDaoTao
    ''' <summary>
    ''' Assigned by the database on insert and read back by Insert; Update and the audit text use
    ''' it.
    ''' </summary>
    Private _ID_LHDT As Integer
    Private _MA_LHDT As String
    Private _TEN_LHDT As String
    Sub New()

    End Sub
    ''' <summary>
    ''' Fills all three fields in memory only; nothing is read from or written to the database.
    ''' </summary>
    Sub New(ByVal ID_LHDT As Integer, ByVal MA_LHDT As String, ByVal TEN_LHDT As String)
        Me._ID_LHDT = ID_LHDT
        Me._MA_LHDT = MA_LHDT
        Me._TEN_LHDT = TEN_LHDT
    End Sub
#Region " -- Properties Define -- "
    Public Property ID_LHDT() As Integer
        Get
            Return Me._ID_LHDT
        End Get
        Set(ByVal value As Integer)
            Me._ID_LHDT = value
        End Set
    End Property
    Public Property MA_LHDT() As String
        Get
            Return Me._MA_LHDT
        End Get
        Set(ByVal value As String)
            Me._MA_LHDT = value
        End Set
    End Property
    Public Property TEN_LHDT() As String
        Get
            Return Me._TEN_LHDT
        End Get
        Set(ByVal value As String)
            Me._TEN_LHDT = value
        End Set
    End Property
#End Region

#Region " -- Method Load data -- "

    ''' <summary>
    ''' Passes the ID to the load procedure and copies only the first returned row; when no row
    ''' matches, every field keeps its previous value.
    ''' </summary>
    Sub Load(ByVal ID_LHDT As Integer)
        Dim dt As DataTable
        Dim strQuery As String = "up1LoaiHinhDaoTao_Load"
        Try
            Dim p(0) As DbParameter
            p(0) = New DbParameter("@ID_LHDT", ID_LHDT, False)
            dt = Db.LoadTable(strQuery, p, False)
            If dt.Rows.Count > 0 Then
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "up0XacNhanDang_Load", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Calls the same procedure with no parameters and returns the whole table, or Nothing if the
    ''' call fails.
    ''' </summary>
    Function LoadTable() As DataTable
        Dim strQuery As String = ""
        Dim dt As DataTable = Nothing
        strQuery = "up1LoaiHinhDaoTao_Load"
        Try
            dt = Db.LoadTable(strQuery, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "up1LoaiHinhDaoTao_Load", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

#End Region

#Region " -- Method Insert, Update data -- "
    ''' <summary>
    ''' Sends only the code and name, because the ID comes from the database. Returns whatever
    ''' Db.Execute reports, and 0 when an exception is raised before that call finishes.
    ''' </summary>
    Function Insert() As Integer
        Dim strQuery As String = ""
        Dim results As Integer
        results = 0
        strQuery = "up1LoaiHinhDaoTao_Ins"

        Try
            Dim p(1) As DbParameter
            p(0) = New DbParameter("@MA_LHDT", MA_LHDT, False)
            p(1) = New DbParameter("@TEN_LHDT", TEN_LHDT, False)

            results = Db.Execute(strQuery, p, False)
            ' After the insert, ID_LHDT is read back by the entered code, so the log text below
            ' carries the new ID.
            Me.ID_LHDT = CInt(Db.ExecuteScalar("SELECT MAX(ID_LHDT) FROM bit1LoaiHinhDaoTao WHERE MA_LHDT = @MA_LHDT", p, False))
            ' Processes pending window messages on the UI thread before the audit entry is
            ' written.
            Application.DoEvents()

            LogHelper.SaveToDB(LogManager.LogType.Insert, "Thêm mã loại hình đào tạo ID: " & ID_LHDT, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "up1LoaiHinhDaoTao_Ins", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return results
    End Function
    ''' <summary>
    ''' Needs ID_LHDT already set through Load, GETfromDR, GetFromList or the constructor; with the
    ''' default 0, the procedure receives ID 0.
    ''' </summary>
    Function Update() As Integer
        Dim strQuery As String = ""
        Dim results As Integer
        results = 0

        strQuery = "up1LoaiHinhDaoTao_Upd"

        Try
            Dim p(2) As DbParameter
            p(0) = New DbParameter("@ID_LHDT", ID_LHDT, False)
            p(1) = New DbParameter("@MA_LHDT", MA_LHDT, False)
            p(2) = New DbParameter("@TEN_LHDT", TEN_LHDT, False)
            results = Db.Execute(strQuery, p, False)

            LogHelper.SaveToDB(LogManager.LogType.Update, "Cập nhật mã loại hình đào tạo - ID: " & ID_LHDT, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "up1LoaiHinhDaoTao_Ins", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return results
    End Function
#End Region

#Region " -- Method Delete data -- "
    ''' <summary>
    ''' Works on the ID argument, not on the instance's ID_LHDT, and leaves the instance fields
    ''' unchanged.
    ''' </summary>
    Function Delete(ByVal ID_LHDT As Integer) As Integer
        Dim strQuery As String = ""
        Dim results As Integer
        results = 0
        strQuery = "up1LoaiHinhDaoTao_Del"

        Try
            Dim p(0) As DbParameter
            p(0) = New DbParameter("@ID_LHDT", ID_LHDT, False)

            results = Db.Execute(strQuery, p, False)
            LogHelper.SaveToDB(LogManager.LogType.Delete, "Xóa mã loại hình đào tạo - ID: " & ID_LHDT, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "up1LoaiHinhDaoTao_Del", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return results
    End Function
#End Region

#Region " -- Method get data from DataRow -- "
    Sub GETfromDR(ByVal drlstLHDT As DataRow)
        Try
            ' An empty ID (DBNull gives "") keeps the current value. Any other text is converted
            ' to Integer on assignment, so non-numeric text falls into the Catch.
            If drlstLHDT("ID_LHDT").ToString <> "" Then
                Me.ID_LHDT = drlstLHDT("ID_LHDT").ToString
            End If
            ' ToString turns a DBNull code or name into an empty string rather than failing.
            Me.MA_LHDT = drlstLHDT("MA_LHDT").ToString
            Me.TEN_LHDT = drlstLHDT("TEN_LHDT").ToString
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "up1LoaiHinhDaoTao_GETfromDR", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region

#Region " -- Method GetFromList -- "
    ''' <summary>
    ''' Expects the code in the item text, the name in subitem 1 and the ID in subitem 2. There is
    ''' no Catch here, so a bad index or non-numeric ID text raises to the caller.
    ''' </summary>
    Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
        MA_LHDT = fListView.Items(Index).Text.ToString
        TEN_LHDT = fListView.Items(Index).SubItems(1).Text.ToString
        ID_LHDT = fListView.Items(Index).SubItems(2).Text.ToString
    End Sub
#End Region

#Region " --  Method Exist Value  --  "
    Public Function Exist(ByVal MA_LHDT As String) As Boolean
        Dim strwhere As String
        Dim strQuery As String = ""
        ' Single quotes are doubled and the literal gets the N prefix for Unicode, so the code A'B
        ' becomes N'A''B'.
        strwhere = " WHERE MA_LHDT = " & "N'" & Replace(MA_LHDT, "'", "''") & "'"
        strQuery = "SELECT * FROM bit1LoaiHinhDaoTao" & strwhere

        Try
            ' Any matching row counts. On a query error the method alerts and falls through to
            ' False.
            If Db.LoadTable(strQuery, False).Rows.Count > 0 Then
                Return True
            Else : Return False
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "up1LoaiHinhDaoTao_Exist", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return False
    End Function
    ''' <summary>
    ''' Excludes the row with the given ID, so a record being edited does not match its own code.
    ''' Unlike the first overload, errors are rethrown as a new Exception carrying only the message.
    ''' </summary>
    Public Function Exist(ByVal MA_LHDT As String, ByVal ID_LHDT As Integer) As Boolean
        Dim strWhere As String
        Dim strQuery As String = ""
        strWhere = " WHERE MA_LHDT =" & "N'" & Replace(MA_LHDT, "'", "''") & "'" & " AND ID_LHDT <> " & ID_LHDT
        strQuery = "SELECT * FROM bit1LoaiHinhDaoTao" & strWhere

        Try
            If Db.LoadTable(strQuery, False).Rows.Count > 0 Then
                Return True
            Else : Return False
            End If
        Catch ex As Exception
            Throw (New Exception(ex.Message))
        End Try

        Return False
    End Function

#End Region
End Class
