''' <summary>
''' Holds one catalogue row of HR.tblCATTPGiaDinh (ID, code and name) and moves it between the
''' database, a DataRow and a ListView item. Load and GETfromDR fill the three fields from a query
''' result, and GetFromList fills them from a list row. Insert, Update and Delete send the fields to
''' stored procedures in the HR schema, and each writes an audit entry with SaveToDB once Execute
''' returns. Insert is the step that sets ID_TPGD on a new object, so it must run before Update can
''' target that row. Most methods log database errors to a file and show an alert instead of
''' throwing, so callers only see default return values.
''' </summary>
Public Class bit1ThanhPhanGiaDinh
#Region " Property "
    ''' <summary>
    ''' Stays 0 until the setter, Load, GETfromDR, GetFromList or Insert assigns it.
    ''' </summary>
    Dim _ID_TPGD As Integer
    Property ID_TPGD() As Integer
        Get
            Return _ID_TPGD
        End Get
        Set(ByVal Value As Integer)
            _ID_TPGD = Value
        End Set
    End Property
    Dim _MA_TPGD As String
    Property MA_TPGD() As String
        Get
            Return _MA_TPGD
        End Get
        Set(ByVal Value As String)
            _MA_TPGD = Value
        End Set
    End Property
    Dim _TEN_TPGD As String
    Property TEN_TPGD() As String
        Get
            Return _TEN_TPGD
        End Get
        Set(ByVal Value As String)
            _TEN_TPGD = Value
        End Set
    End Property
#End Region
#Region " Contructor "
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Only assigns the properties and does no database work; with a known ID the object is ready
    ''' for Update.
    ''' </summary>
    Public Sub New(ByVal ID_TPGD As Integer, ByVal MA_TPGD As String, ByVal TEN_TPGD As String)
        MyBase.New()
        Me.ID_TPGD = ID_TPGD
        Me.MA_TPGD = MA_TPGD
        Me.TEN_TPGD = TEN_TPGD
    End Sub
#End Region
#Region " Function / Sub "
    Public Sub Load(ByVal ID_TPGD As Integer)
        Dim dtData As DataTable
        Dim strSql As String = "HR.wsp_GetTPGiaDinh"
        Try
            Dim arrParam(0) As TELDARA.CoreLib.DbParameter
            arrParam(0) = New TELDARA.CoreLib.DbParameter("@ID_TPGD", ID_TPGD, False)
            dtData = TELDARA.CoreLib.Db.LoadTable(strSql, arrParam, False)
            ' When no row matches, the fields keep their earlier values and no error is raised.
            If dtData.Rows.Count > 0 Then
                Me.GETfromDR(dtData.Rows(0))
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, Reflection.MethodInfo.GetCurrentMethod.Name, "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Calls the same procedure with no parameters and returns the whole table, or Nothing if the
    ''' call fails, because the exception is only logged and alerted.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strsql As String
        strsql = "HR.wsp_GetTPGiaDinh"
        Dim dt As DataTable = Nothing
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(strsql, False)
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, Reflection.MethodInfo.GetCurrentMethod.Name, "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function
    ''' <summary>
    ''' Returns the value from Db.Execute, or 0 if anything throws before that assignment.
    ''' </summary>
    Public Function Insert() As Integer
        Dim iResult As Integer
        Dim strSQL As String
        strSQL = "HR.wsp_InsTPGiaDinh"
        Try
            Dim arrParam(1) As TELDARA.CoreLib.DbParameter
            arrParam(0) = New TELDARA.CoreLib.DbParameter("@MA_TPGD", MA_TPGD, False)
            arrParam(1) = New TELDARA.CoreLib.DbParameter("@TEN_TPGD", TEN_TPGD, False)
            iResult = TELDARA.CoreLib.Db.Execute(strSQL, arrParam, False)
            ' The new ID is read back as the highest ID with this code. For example, rows with IDs
            ' 3 and 7 sharing the code give 7. This must follow Execute and come before the audit
            ' entry so the message carries the new ID.
            ID_TPGD = CInt(CoreLib.Db.ExecuteScalar("SELECT MAX(ID_TPGD) FROM HR.tblCATTPGiaDinh WHERE MA_TPGD = @MA_TPGD", arrParam, False))
            ' Lets the UI process pending messages before the audit write.
            System.Windows.Forms.Application.DoEvents()
            TELDARA.CoreLib.LogHelper.SaveToDB(21, "Thêm mới thành phần gia đình có ID: " & CStr(ID_TPGD), "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, Reflection.MethodInfo.GetCurrentMethod.Name, "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return iResult
    End Function
    ''' <summary>
    ''' ID_TPGD must already hold the target row's key, since it is sent together with the new code
    ''' and name.
    ''' </summary>
    Public Function Update() As Integer
        Dim iResult As Integer
        Dim strSQL As String
        strSQL = "HR.wsp_UpdTPGiaDinh"
        Try
            Dim arrParam(2) As TELDARA.CoreLib.DbParameter
            arrParam(0) = New TELDARA.CoreLib.DbParameter("@ID_TPGD", ID_TPGD, False)
            arrParam(1) = New TELDARA.CoreLib.DbParameter("@MA_TPGD", MA_TPGD, False)
            arrParam(2) = New TELDARA.CoreLib.DbParameter("@TEN_TPGD", TEN_TPGD, False)
            iResult = TELDARA.CoreLib.Db.Execute(strSQL, arrParam, False)

            TELDARA.CoreLib.LogHelper.SaveToDB(31, "Cập nhật thành phần gia đình có ID : " & CStr(ID_TPGD), "", "", "", "")

        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, Reflection.MethodInfo.GetCurrentMethod.Name, "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return iResult
    End Function
    ''' <summary>
    ''' Deletes by the argument rather than the object's own ID, so the object's fields stay
    ''' unchanged.
    ''' </summary>
    Public Function Delete(ByVal ID_TPGD As Integer) As Integer
        Dim iResult As Integer
        Dim strSQL As String
        strSQL = "HR.wsp_DelTPGiaDinh"
        Try
            Dim arrParam(0) As TELDARA.CoreLib.DbParameter
            arrParam(0) = New TELDARA.CoreLib.DbParameter("@ID_TPGD", ID_TPGD, False)
            iResult = TELDARA.CoreLib.Db.Execute(strSQL, arrParam, False)

            TELDARA.CoreLib.LogHelper.SaveToDB(40, "Xóa thành phần gia đình có ID : " & CStr(ID_TPGD), "", "", "", "")

        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, Reflection.MethodInfo.GetCurrentMethod.Name, "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return iResult
    End Function
#End Region
#Region "Get properties" ' Lấy ID Data 
    Public Sub GETfromDR(ByVal drlstTPGD As DataRow) 'Lay du lieu tu datarow
        Try
            ' A DBNull or empty ID turns into "" through ToString, so the current ID is kept
            ' instead of CInt failing, while code and name become "".
            If drlstTPGD("ID_TPGD").ToString() <> ("") Then
                _ID_TPGD = CInt(drlstTPGD("ID_TPGD").ToString())
            End If
            _MA_TPGD = drlstTPGD("MA_TPGD").ToString()
            _TEN_TPGD = drlstTPGD("TEN_TPGD").ToString()
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, Reflection.MethodInfo.GetCurrentMethod.Name, "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Expects the item text to be the code, subitem 1 the name and subitem 2 the ID. With no Try
    ''' block, a bad index or a non-numeric ID throws to the caller.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
        _MA_TPGD = fListView.Items.Item(Index).Text.ToString
        _TEN_TPGD = fListView.Items(Index).SubItems(1).Text.ToString
        _ID_TPGD = CInt(fListView.Items(Index).SubItems(2).Text.ToString)
    End Sub
    ''' <summary>
    ''' Returns True when any row has this code. On a database error it logs, alerts and returns
    ''' False.
    ''' </summary>
    Public Function Exist(ByVal MA_TPGD As String) As Boolean
        Dim sSQL As String
        ' Single quotes are doubled so the code stays one literal, for example A'1 becomes 'A''1'.
        sSQL = "SELECT ID_TPGD FROM HR.tblCATTPGiaDinh WHERE ([MA_TPGD]='" & Replace(MA_TPGD, "'", "''") & "')"
        Dim dt As DataTable
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(sSQL, False)
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, Reflection.MethodInfo.GetCurrentMethod.Name, "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Leaves out the row with the given ID. For example, editing ID 5 with code X returns True
    ''' only if another row also has X. Unlike the one-argument overload, errors are rethrown as a
    ''' new Exception carrying only the message.
    ''' </summary>
    Public Function Exist(ByVal MA_TPGD As String, ByVal ID_TPGD As Integer) As Boolean
        Dim sSQL As String
        sSQL = "SELECT ID_TPGD FROM HR.tblCATTPGiaDinh WHERE ([MA_TPGD]='" & Replace(MA_TPGD, "'", "''") & "' AND [ID_TPGD]<>" & CStr(ID_TPGD) & ")"
        Dim dt As DataTable
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(sSQL, False)
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function
#End Region
End Class
