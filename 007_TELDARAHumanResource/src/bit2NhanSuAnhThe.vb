' Keeps one card photo record, made of a numeric ID_DT key, the image bytes and a file name, and
' moves it to and from the database through stored procedures. Load and GETfromDR fill the fields
' from a row, while Insert and Update send the current field values, so those fields must be set
' before calling either. Load, Delete and Exist take an optional ID and fall back to the
' instance's own ID_DT when the argument is zero or negative. Every database call catches its own
' exceptions, logs them to a file, shows an alert and returns a default result instead of
' throwing.
Imports TELDARA.CoreLib
Imports TELDARA.ExcelHelper
Imports TELDARA.Controls
Imports TELDARA.Controls.UserControl
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Public Class bit2NhanSuAnhThe

#Region " Fields "

    Private m_iID_DT As Integer
    ''' <summary>
    ''' Stays Nothing after the parameterless constructor and whenever the source row's image column
    ''' is null.
    ''' </summary>
    Private m_ANH As Byte()
    Private m_FILENAME As String
#End Region

#Region " Properties "

    Public Property ID_DT() As Integer
        Get
            Return m_iID_DT
        End Get
        Set(ByVal Value As Integer)
            m_iID_DT = Value
        End Set
    End Property

    Public Property ANH() As Byte()
        Get
            Return m_ANH
        End Get
        Set(ByVal Value As Byte())
            m_ANH = Value
        End Set
    End Property
    Public Property FILENAME() As String
        Get
            Return m_FILENAME
        End Get
        Set(ByVal Value As String)
            m_FILENAME = Value
        End Set
    End Property
#End Region

#Region " Methods "

    ''' <summary>
    ''' Leaves ANH as Nothing, so a new empty instance carries no image until one is assigned or
    ''' loaded.
    ''' </summary>
    Public Sub New()
        ID_DT = 0
        FILENAME = ""
    End Sub
    Public Sub New(ByVal ID_DT As Integer, ANH As Byte(), ByVal FILENAME As String)
        Me.ID_DT = ID_DT
        Me.ANH = ANH
        Me.FILENAME = FILENAME
    End Sub

    Public Sub Load(Optional ByVal ID_DT As Integer = 0)
        Dim strSQL As String = "spPYTinhLuong_CARDSERVICE_Select_DIEM_DANH_ANH_THE"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            Dim dt As DataTable = Db.LoadTable(strSQL, arrParam, False)
            If dt.Rows.Count > 0 Then
                ' Only the first row is read, so any further rows the procedure returns are
                ' dropped.
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, " Load error", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same select procedure with no parameters and returns Nothing if the call fails, so
    ''' callers must check for Nothing before using the result.
    ''' </summary>
    Function LoadTable() As DataTable
        Dim strSQL As String
        strSQL = "spPYTinhLuong_CARDSERVICE_Select_DIEM_DANH_ANH_THE"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, " LoadTable error", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns whatever Db.Execute reports, or 0 when an exception is caught, so a 0 can mean
    ''' either no affected rows or a failure.
    ''' </summary>
    Function Insert() As Integer
        Dim strSQL As String
        Insert = 0
        strSQL = "spPYTinhLuong_CARDSERVICE_Insert_DIEM_DANH_ANH_THE"
        Try

            Dim arrParam(2) As DbParameter

            arrParam(0) = New DbParameter("@ID_DT", Me.ID_DT, False)
            arrParam(1) = New DbParameter("@ANH", Me.ANH, False)
            arrParam(2) = New DbParameter("@FILENAME", Me.FILENAME, False)

            Insert = Db.Execute(strSQL, arrParam, False)
            ' The database log entry is written only after Execute returns without throwing.
            LogHelper.SaveToDB(21, "spPYTinhLuong_CARDSERVICE_Insert_DIEM_DANH_ANH_THE" & " " & Me.ID_DT, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, " Insert error", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

    End Function

    Function Update() As Integer
        Dim strSQL As String
        Update = 0
        strSQL = "spPYTinhLuong_CARDSERVICE_Update_DIEM_DANH_ANH_THE"

        Try
            Dim arrParam(2) As DbParameter
            arrParam(0) = New DbParameter("@ID_DT", Me.ID_DT, False)
            arrParam(1) = New DbParameter("@ANH", Me.ANH, False)
            arrParam(2) = New DbParameter("@FILENAME", Me.FILENAME, False)

            ' Sends the same three parameters as Insert, so the row to change is found by the
            ' current ID_DT.
            Update = Db.Execute(strSQL, arrParam, False)
            LogHelper.SaveToDB(31, "spPYTinhLuong_CARDSERVICE_Update_DIEM_DANH_ANH_THE" & " " & Me.ID_DT, "", "", "", "")

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, " Update error", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same ID fallback as Load, and the logged text repeats that choice so the entry
    ''' names the ID actually deleted.
    ''' </summary>
    Function Delete(Optional ByVal ID_DT As Integer = 0) As Integer
        Dim strSQL As String
        Delete = 0
        strSQL = "spPYTinhLuong_CARDSERVICE_Delete_DIEM_DANH_ANH_THE"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            Delete = Db.Execute(strSQL, arrParam, False)
            LogHelper.SaveToDB(40, "spPYTinhLuong_CARDSERVICE_Delete_DIEM_DANH_ANH_THE" & " " & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, " Delete error", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function

    ''' <summary>
    ''' A failed query is reported through the alert and then treated as "not found", returning
    ''' False.
    ''' </summary>
    Function Exist(Optional ByVal ID_DT As Integer = 0) As Boolean
        Dim strSQL As String
        strSQL = "spPYTinhLuong_CARDSERVICE_Select_DIEM_DANH_ANH_THE"
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            If Db.LoadTable(strSQL, arrParam, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
           LogHelper.SaveToFile(ex.Message, " Exist error", "")
           Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return False
    End Function

    Public Sub GETfromDR(ByVal drlstDT_ANH As DataRow)
        Try
            If Not IsDBNull(drlstDT_ANH("ID_DT")) Then
                ' A null ID column leaves the current ID_DT unchanged rather than resetting it to
                ' 0.
                Me.ID_DT() = drlstDT_ANH("ID_DT")
            End If
            ' A null ANH column clears the current image, so reusing an instance does not
            ' carry an earlier photo onto a later record.
            If Not IsDBNull(drlstDT_ANH("ANH")) Then
                Me.ANH() = drlstDT_ANH("ANH")
            Else
                Me.ANH() = Nothing
            End If
            ' A null file name becomes an empty string, because calling ToString on DBNull returns
            ' one.
            Me.FILENAME() = drlstDT_ANH("FILENAME").ToString

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, " GETfromDR error", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the ID to the procedure name as command text instead of passing a parameter, so the
    ''' default 0 sends 0 rather than falling back to Me.ID_DT. An empty table is returned on
    ''' failure, not Nothing.
    ''' </summary>
    Function LoadID_DT(Optional ByVal ID_DT As Integer = 0) As DataTable
        Dim strSQL As String
        strSQL = "spPYTinhLuong_CARDSERVICE_Select_DIEM_DANH_ANH_THE " & ID_DT & ""
        Dim dt As New DataTable
        Try
            dt = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, " LoadID_DT error", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
#End Region

End Class
