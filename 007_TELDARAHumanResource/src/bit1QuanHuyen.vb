' Maps one row of the DMQUANHUYEN table onto four fields and reads, inserts, updates, deletes and
' checks rows through the Db helper. Load and GETfromDR copy a fetched row into the fields, while
' Insert, Update and Delete read those fields back as parameters, so callers set the properties or
' load a row before writing. Each data method except the two-argument Exist catches its own
' exceptions, writes the message to a file log, shows an alert and returns a default. Insert,
' Update and Delete also record an entry through LogHelper.SaveToDB.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class bit1QuanHuyen
    ''' <summary>
    ''' Row key; 0 means no row is identified, and the optional-ID methods then fall back to it.
    ''' </summary>
    Private _ID_HUYEN As Integer
    Private _MA_HUYEN As String
    Private _TEN_HUYEN As String
    Private _ID_TINH As Integer

    ''' <summary>
    ''' Starts with zero IDs and empty strings, so the string properties are never Nothing before a
    ''' load.
    ''' </summary>
    Public Sub New()
        Me._ID_HUYEN = 0
        Me._MA_HUYEN = ""
        Me._TEN_HUYEN = ""
        Me._ID_TINH = 0
    End Sub
    Public Sub New(ByVal ID_HUYEN As Integer, ByVal MA_HUYEN As String, ByVal TEN_HUYEN As String, ByVal ID_TINH As Integer)
        Me._ID_HUYEN = ID_HUYEN
        Me._MA_HUYEN = MA_HUYEN
        Me._TEN_HUYEN = TEN_HUYEN
        Me._ID_TINH = ID_TINH
    End Sub
    Public Property ID_HUYEN() As Integer
        Get
            Return Me._ID_HUYEN
        End Get
        Set(ByVal Value As Integer)
            Me._ID_HUYEN = Value
        End Set
    End Property
    Public Property MA_HUYEN() As String
        Get
            Return Me._MA_HUYEN
        End Get
        Set(ByVal Value As String)
            Me._MA_HUYEN = Value
        End Set
    End Property
    Public Property TEN_HUYEN() As String
        Get
            Return Me._TEN_HUYEN
        End Get
        Set(ByVal Value As String)
            Me._TEN_HUYEN = Value
        End Set
    End Property
    Public Property ID_TINH() As Integer
        Get
            Return Me._ID_TINH
        End Get
        Set(ByVal Value As Integer)
            Me._ID_TINH = Value
        End Set
    End Property

    ''' <summary>
    ''' An argument of 0 or less makes the query use Me.ID_HUYEN instead; for example, Load() with
    ''' ID_HUYEN 7 reads row 7, while Load(3) reads row 3. If no row matches, the fields keep their
    ''' old values.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_HUYEN As Long = 0)
        Try
            Dim strSQL As String = "SELECT * FROM dmquanhuyen WHERE ID_HUYEN=?"
            Dim prm(0) As DbParameter

            prm(0) = New DbParameter("@ID_HUYEN", IIf(ID_HUYEN > 0, ID_HUYEN, Me.ID_HUYEN), False)

            Dim dt As DataTable = Db.LoadTable(strSQL, prm, False)

            ' Only the first row is copied; the key makes more than one unlikely.
            If dt.Rows.Count > 0 Then
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error in bit1QuanHuyen.vb, Load() ...", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing when the query fails, so callers must check before using the table.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim dt As DataTable
        Dim strSQL As String
        strSQL = "SELECT * FROM dmquanhuyen"
        dt = Nothing
        Try
            dt = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error in bit1QuanHuyen.vb, LoadTable() ...", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' ID_HUYEN is not sent because the database assigns it; the method returns whatever Db.Execute
    ''' returns, or 0 if an exception occurs.
    ''' </summary>
    Public Function Insert() As Integer
        Dim rt As Integer
        Dim strSQL As String
        strSQL = "INSERT INTO DMQUANHUYEN(MA_HUYEN,TEN_HUYEN,ID_TINH) " & _
        "VALUES(?,?,?)"
        Try
            Dim prm(2) As DbParameter

            prm(0) = New DbParameter("@MA_HUYEN", Me.MA_HUYEN, False)
            prm(1) = New DbParameter("@TEN_HUYEN", Me.TEN_HUYEN, False)
            prm(2) = New DbParameter("@ID_TINH", Me.ID_TINH, False)
            rt = Db.Execute(strSQL, prm, False)
            ' Must run right after the insert, because @@IDENTITY reports the last identity value
            ' generated; storing it lets a later Update or Delete target the new row.
            Me.ID_HUYEN = Db.ExecuteScalar("SELECT @@IDENTITY", False)
            Application.DoEvents()
            LogHelper.SaveToDB(21, "DMQUANHUYEN.MA_HUYEN: " & Me.MA_HUYEN, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error in bit1QuanHuyen.vb, Insert() ...", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return rt
    End Function

    Public Function Update() As Integer
        Dim rt As Integer
        Dim strSQL As String
        strSQL = "UPDATE DMQUANHUYEN SET MA_HUYEN=?,TEN_HUYEN=?,ID_TINH=? WHERE ID_HUYEN=?"
        Try
            ' The ? placeholders are positional, so array order must follow the SQL: the key is
            ' filled first in code but sits in slot 3 to match the WHERE clause.
            Dim prm(3) As DbParameter

            prm(3) = New DbParameter("@ID_HUYEN", Me.ID_HUYEN, False)
            prm(0) = New DbParameter("@MA_HUYEN", Me.MA_HUYEN, False)

            prm(1) = New DbParameter("@TEN_HUYEN", Me.TEN_HUYEN, False)
            prm(2) = New DbParameter("@ID_TINH", Me.ID_TINH, False)

            rt = Db.Execute(strSQL, prm, False)
            LogHelper.SaveToDB(31, "MA_HUYEN: " & Me.MA_HUYEN, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error in bit1QuanHuyen.vb, Update() ...", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return rt
    End Function
    ''' <summary>
    ''' Uses the same fallback as Load: an argument of 0 or less deletes the row whose key is in
    ''' Me.ID_HUYEN.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_HUYEN As Long = 0) As Integer
        Dim rt As Integer
        Dim strSQL As String
        rt = 0
        strSQL = "DELETE FROM DMQUANHUYEN WHERE ID_HUYEN=?"
        Try
            Dim prm(0) As DbParameter

            prm(0) = New DbParameter("@ID_HUYEN", IIf(ID_HUYEN > 0, ID_HUYEN, Me.ID_HUYEN), False)

            rt = Db.Execute(strSQL, prm, False)
            LogHelper.SaveToDB(40, "DMQUANHUYEN.MA_HUYEN: " & Me.MA_HUYEN, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error in bit1QuanHuyen.vb, Delete() ...", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return rt
    End Function
    ''' <summary>
    ''' Reports whether a row with the given key, or Me.ID_HUYEN when the argument is 0 or less,
    ''' exists; any failure yields False.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_HUYEN As Long = 0) As Boolean
        Dim strSQL As String
        strSQL = "SELECT * FROM DMQUANHUYEN WHERE ID_HUYEN=?"
        Try
            Dim prm(0) As DbParameter

            prm(0) = New DbParameter("@ID_HUYEN", IIf(ID_HUYEN > 0, ID_HUYEN, Me.ID_HUYEN), False)

            Dim dt As DataTable = Db.LoadTable(strSQL, prm, False)

            If dt.Rows.Count > 0 Then
                Exist = True
            Else
                Exist = False
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error in bit1QuanHuyen.vb, Exist() ...", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exist = False
        End Try
    End Function
    ''' <summary>
    ''' DBNull in the ID columns leaves the current values unchanged, while DBNull text columns
    ''' become empty strings through ToString. If a column is missing, the fields set before the
    ''' error keep their new values.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstHuyen As DataRow)
        Try
            If Not IsDBNull(drlstHuyen("ID_HUYEN")) Then
                Me.ID_HUYEN = drlstHuyen("ID_HUYEN")
            End If
            Me.MA_HUYEN = drlstHuyen("MA_HUYEN").ToString
            Me.TEN_HUYEN = drlstHuyen("TEN_HUYEN").ToString
            If Not IsDBNull(drlstHuyen("ID_TINH")) Then
                Me.ID_TINH = drlstHuyen("ID_TINH")
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error in bit1QuanHuyen.vb, GETfromDR(...) ...", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' A positive province ID adds a filter, so LoadHuyen(5) runs "SELECT * FROM DMQUANHUYEN WHERE
    ''' ID_TINH=5", while 0 returns every row.
    ''' </summary>
    Public Function LoadHuyen(Optional ByVal ID_TINH As Integer = 0) As DataTable
        Dim dt As DataTable
        Dim strSQL As String = "SELECT * FROM DMQUANHUYEN"
        dt = Nothing
        If ID_TINH > 0 Then
            strSQL &= " WHERE ID_TINH=" & ID_TINH
        End If
        strSQL &= ""
        Try
            dt = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error in bit1QuanHuyen.vb, LoadHuyen(...) ...", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Single quotes are doubled before the code is embedded, so O'Ha becomes O''Ha in the SQL.
    ''' With no match, the function keeps its default return of False.
    ''' </summary>
    Public Function Exist(ByVal MA_HUYEN As String) As Boolean
        Dim strSQL As String
        strSQL = "SELECT * FROM DMQUANHUYEN WHERE MA_HUYEN+''" & "='" & Replace(MA_HUYEN, "'", "''") & "'"
        Try
            If Db.LoadTable(strSQL, False).Rows.Count > 0 Then
                Exist = True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error in bit1QuanHuyen.vb, Exist(...) ...", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exist = False
        End Try
    End Function
    ''' <summary>
    ''' Checks whether another row already uses the code: when editing row 7, a row with the same
    ''' code and ID 7 does not count.
    ''' </summary>
    Public Function Exist(ByVal MA_HUYEN As String, ByVal ID_HUYEN As Integer) As Boolean
        Dim strSQL As String
        strSQL = "SELECT * FROM DMQUANHUYEN WHERE MA_HUYEN+''" & "='" & Replace(MA_HUYEN, "'", "''") & "' and ID_HUYEN+''" & "<>" & ID_HUYEN
        Try
            If Db.LoadTable(strSQL, False).Rows.Count > 0 Then
                Exist = True
            End If
        Catch ex As Exception
            ' Unlike the other methods, the error is rethrown with only its message, so callers
            ' must catch it themselves.
            Throw New Exception(ex.Message)
        End Try
    End Function


End Class
