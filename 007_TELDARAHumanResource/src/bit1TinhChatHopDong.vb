''' <summary>
''' Keeps one record (an ID, a code and a name) in memory and moves it to and from the database
''' through stored procedures. Load and GETfromDR copy the first returned row into the fields, while
''' Insert, Update and Delete send the fields and then write an audit entry. Load, Exist, Delete and
''' Exist_ID_TC_HD use a positive argument if given and fall back to the current ID otherwise. Each
''' method catches its own exceptions, logs them to a file and shows an alert, then returns 0,
''' Nothing or False.
''' </summary>
Public Class bit1TinhChatHopDong
    Private mID_TCHAT_HD As Integer
    Private mMA_TCHAT_HD As String
    Private mTEN_TCHAT_HD As String

    ''' <summary>
    ''' The defaults mean that calling Load, Exist or Delete with no argument on a fresh object
    ''' sends ID 0.
    ''' </summary>
    Public Sub New()
        mID_TCHAT_HD = 0
        mMA_TCHAT_HD = ""
        mTEN_TCHAT_HD = ""
    End Sub
    Public Sub New(ByVal ID_TCHAT_HD As Integer, ByVal MA_TCHAT_HD As String, ByVal TEN_TCHAT_HD As String)
        mID_TCHAT_HD = ID_TCHAT_HD
        mMA_TCHAT_HD = MA_TCHAT_HD
        mTEN_TCHAT_HD = TEN_TCHAT_HD
    End Sub
    Public Property ID_TCHAT_HD() As Integer
        Get
            Return mID_TCHAT_HD
        End Get
        Set(ByVal Value As Integer)
            mID_TCHAT_HD = Value
        End Set
    End Property

    Public Property MA_TCHAT_HD() As String
        Get
            Return mMA_TCHAT_HD
        End Get
        Set(ByVal Value As String)
            mMA_TCHAT_HD = Value
        End Set
    End Property

    Public Property TEN_TCHAT_HD() As String
        Get
            Return mTEN_TCHAT_HD
        End Get
        Set(ByVal Value As String)
            mTEN_TCHAT_HD = Value
        End Set
    End Property

    ''' <summary>
    ''' A positive argument wins over the current ID: Load(5) queries ID 5 even when ID_TCHAT_HD is
    ''' 9. If no row comes back, the fields keep their old values.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_TCHAT_HD As Long = 0)
        Dim dt As DataTable
        Dim strSql As String = "spHru_TinhChatHopDong_Load"
        Try
            Dim p(0) As CoreLib.DbParameter
            ' IIf evaluates both branches and returns Object, so the value sent is either the Long
            ' argument or the Integer property.
            p(0) = New CoreLib.DbParameter("@ID_TCHAT_HD", IIf(ID_TCHAT_HD > 0, ID_TCHAT_HD, Me.ID_TCHAT_HD), False)
            dt = TELDARA.CoreLib.Db.LoadTable(strSql, p, False)
            If dt.Rows.Count > 0 Then
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Load", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing when the query throws, so callers must check for that before reading rows.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSql As String
        Dim dt As DataTable

        strSql = "spHru_TinhChatHopDong_LoadTable"
        dt = Nothing
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(strSql, False)
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Fill_Grid_Table", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Only the code and the name are sent, because the database assigns the ID. The result is
    ''' whatever Db.Execute returns, or 0 if that call throws.
    ''' </summary>
    Public Function Insert() As Integer
        Dim ret As Integer
        Dim strSql As String
        ret = 0
        strSql = "spHru_TinhChatHopDong_Insert"
        Try
            Dim p(1) As CoreLib.DbParameter
            p(0) = New CoreLib.DbParameter("@MA_TCHAT_HD", MA_TCHAT_HD, False)
            p(1) = New CoreLib.DbParameter("@TEN_TCHAT_HD", TEN_TCHAT_HD, False)
            ret = TELDARA.CoreLib.Db.Execute(strSql, p, False)
            ' The new row's ID is read back as the identity this session's insert made, once the
            ' insert has run. If this query fails after the insert, ret is already nonzero but no
            ' audit entry is written.
            ID_TCHAT_HD = CInt(TELDARA.CoreLib.Db.ExecuteScalar("SELECT @@IDENTITY", False))
            Application.DoEvents()
            TELDARA.CoreLib.LogHelper.SaveToDB(21, "ID_TCHAT_HD = " & ID_TCHAT_HD, "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Insert", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Sends all three fields keyed by the current ID, so Load the record or set ID_TCHAT_HD first.
    ''' Otherwise the constructor's 0 is sent.
    ''' </summary>
    Public Function Update() As Integer
        Dim ret As Integer
        Dim strSql As String
        ret = 0
        strSql = "spHru_TinhChatHopDong_Update"

        Try
            Dim p(2) As CoreLib.DbParameter
            p(0) = New CoreLib.DbParameter("@ID_TCHAT_HD", ID_TCHAT_HD, False)
            p(1) = New CoreLib.DbParameter("@MA_TCHAT_HD", MA_TCHAT_HD, False)
            p(2) = New CoreLib.DbParameter("@TEN_TCHAT_HD", TEN_TCHAT_HD, False)
            ret = TELDARA.CoreLib.Db.Execute(strSql, p, False)
            ' The audit entry is written whenever Execute returns without throwing, whatever value
            ' it returned.
            TELDARA.CoreLib.LogHelper.SaveToDB(31, "ID_TCHAT_HD = " & ID_TCHAT_HD, "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Update", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' The ID rule is the same as in Load. The in-memory fields are not cleared after the delete.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_TCHAT_HD As Long = 0) As Integer
        Dim ret As Integer
        Dim strSql As String
        ret = 0

        strSql = "spHru_TinhChatHopDong_Delete"
        Try
            Dim p(0) As CoreLib.DbParameter
            p(0) = New CoreLib.DbParameter("@ID_TCHAT_HD", IIf(ID_TCHAT_HD > 0, ID_TCHAT_HD, Me.ID_TCHAT_HD), False)
            ret = TELDARA.CoreLib.Db.Execute(strSql, p, False)
            ' Repeats the same IIf choice, so the logged ID matches the one sent to the procedure.
            TELDARA.CoreLib.LogHelper.SaveToDB(40, "ID_TCHAT_HD = " & CStr(IIf(ID_TCHAT_HD > 0, ID_TCHAT_HD, Me.ID_TCHAT_HD)), "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Delete", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return ret
    End Function
    ''' <summary>
    ''' Runs the same procedure as Load but copies nothing. It returns False both when no row
    ''' matches and when the query fails, so callers cannot tell these two cases apart.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_TCHAT_HD As Long = 0) As Boolean
        Dim dt As DataTable
        Dim strSql As String = "spHru_TinhChatHopDong_Load"
        Try
            Dim p(0) As CoreLib.DbParameter
            p(0) = New CoreLib.DbParameter("@ID_TCHAT_HD", IIf(ID_TCHAT_HD > 0, ID_TCHAT_HD, Me.ID_TCHAT_HD), False)
            dt = TELDARA.CoreLib.Db.LoadTable(strSql, p, False)
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Exist", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' A DBNull ID leaves the current ID unchanged, while DBNull code or name values become empty
    ''' strings through ToString. If a column is missing, the exception is caught after any earlier
    ''' fields have already been set.
    ''' </summary>
    Sub GETfromDR(ByVal drlstTCHAT_HD As DataRow)
        Try
            If IsDBNull(drlstTCHAT_HD("ID_TCHAT_HD")) Then
            Else
                ID_TCHAT_HD = CInt(drlstTCHAT_HD("ID_TCHAT_HD"))
            End If
            MA_TCHAT_HD = drlstTCHAT_HD("MA_TCHAT_HD").ToString()
            TEN_TCHAT_HD = drlstTCHAT_HD("TEN_TCHAT_HD").ToString()
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Get_TCHATDH_DR", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Each positive argument replaces the matching field. With (0, 7), ID 7 is sent along with the
    ''' current code string. Both the ID and the code are passed to the same load procedure.
    ''' </summary>
    Public Function Exist_ID_TC_HD(Optional ByVal MA_TCHAT_DH As Integer = 0, Optional ByVal ID_TCHAT_DH As Integer = 0) As Boolean
        Dim strSql As String
        Dim dt As DataTable
        strSql = "spHru_TinhChatHopDong_Load"
        Try
            Dim p(1) As CoreLib.DbParameter
            p(0) = New CoreLib.DbParameter("@ID_TCHAT_HD", IIf(ID_TCHAT_DH > 0, ID_TCHAT_DH, ID_TCHAT_HD), False)
            p(1) = New CoreLib.DbParameter("@MA_TCHAT_HD", IIf(MA_TCHAT_DH > 0, MA_TCHAT_DH, MA_TCHAT_HD), False)
            dt = TELDARA.CoreLib.Db.LoadTable(strSql, p, False)
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "Exist_ID_TC_HD", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
End Class
