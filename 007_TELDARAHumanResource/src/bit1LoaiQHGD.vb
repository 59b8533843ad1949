' Reads and writes rows of the dcQHGD table, each holding an id, a code and a name, and mirrors
' one row in the three properties. Load and GETfromDR fill the properties from the database, and
' GetFromList fills them from a ListView row. Insert and Update send the current property values
' to stored procedures, so the properties must be set before either is called. Exist checks
' whether a code is already taken. Most members catch errors, log them to a file, show an alert
' and return a default value instead of raising.
Imports TELDARA.CoreLib

Public Class bit1LoaiQHGD
    Public Sub New()

    End Sub
    Public Sub New(ByVal ID_QHE As Integer, ByVal MA_QHE As String, ByVal TEN_QHE As String)
        Me.ID_QHE = ID_QHE
        Me.MA_QHE = MA_QHE
        Me.TEN_QHE = TEN_QHE
    End Sub
    Public Property ID_QHE As Integer
    Public Property MA_QHE As String
    Public Property TEN_QHE As String
    ''' <summary>
    ''' If no row matches, the properties keep their previous values. If several rows match, only
    ''' the first is copied.
    ''' </summary>
    Public Sub Load(ByVal ID_QHE As Integer)
        Dim sql As String = "select * from dcQHGD where ID_QHE = @ID_QHE"
        Try
            Dim paramArr(0) As DbParameter
            Dim dt As DataTable
            paramArr(0) = New DbParameter("@ID_QHE", ID_QHE, False)
            dt = Db.LoadTable(sql, paramArr, False)
            If dt.Rows.Count > 0 Then
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Bit1QCchi.Load", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing when the query fails, so callers should check for Nothing before binding the
    ''' result.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sql As String
        sql = "select * from dcQHGD "
        LoadTable = Nothing
        Try
            LoadTable = Db.LoadTable(sql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1LoaiQHGD.LoadTable", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' ID_QHE is not sent to the procedure because the database assigns it. Returns 0 if an error
    ''' is caught, otherwise whatever Db.Execute returns.
    ''' </summary>
    Public Function Insert() As Integer
        Dim sql As String
        Insert = 0
        sql = "dcQHGD_insert"
        Try
            Dim ParamArr(1) As DbParameter
            ParamArr(0) = New DbParameter("@MA_QHE", MA_QHE, False)
            ParamArr(1) = New DbParameter("@TEN_QHE", TEN_QHE, False)
            Insert = Db.Execute(sql, ParamArr, False)
            ' ID_QHE is refilled from the identity this session's insert made, right after the
            ' insert, so the audit entry and the caller see the new id.
            ID_QHE = CInt(Db.ExecuteScalar("SELECT @@IDENTITY", False))
            Application.DoEvents()
            LogHelper.SaveToDB(21, "Thêm mới bản ghi bảng lịch sử quan hệ gia đình: ID mới của bản ghi " & ID_QHE, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1LoaiQHGD.Insert", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' ID_QHE must already hold the target row's id, for example from Load or GetFromList. Returns
    ''' 0 if an error is caught.
    ''' </summary>
    Public Function Update() As Integer
        Dim sql As String
        Update = 0
        sql = "dcQHGD_update"
        Try
            Dim ParamArr(2) As DbParameter
            ParamArr(0) = New DbParameter("@ID_QHE", ID_QHE, False)
            ParamArr(1) = New DbParameter("@MA_QHE", MA_QHE, False)
            ParamArr(2) = New DbParameter("@TEN_QHE", TEN_QHE, False)
            Update = Db.Execute(sql, ParamArr, False)
            LogHelper.SaveToDB(31, "Thay đổi bất kỳ thông tin nào trong bảng lịch sử quan hệ gia đình: ID bản ghi bị cập nhật " & ID_QHE, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1LoaiQHGD.Insert", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' Works from the argument rather than the property, so a row can be removed without loading it
    ''' first. The object's own ID_QHE is left unchanged.
    ''' </summary>
    Public Function Delete(ByVal ID_QHE As Integer) As Integer
        Dim sql As String
        Delete = 0
        sql = "dcQHGD_delete"
        Try

            Dim ParamArr(0) As DbParameter
            ParamArr(0) = New DbParameter("@ID_QHE", ID_QHE, False)
            Delete = Db.Execute(sql, ParamArr, False)
            LogHelper.SaveToDB(40, "Xóa bản ghi chuyển công tác: ID bản ghi bị xóa " & ID_QHE, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1LoaiQHGD.Delete", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function
    Public Sub GETfromDR(ByVal drlstQHE As DataRow)
        Try
            ' A null column gives an empty string from ToString. In that case the assignment is
            ' skipped, so CInt never sees "" and the property keeps its old value.
            If drlstQHE.Item("ID_QHE").ToString <> "" Then
                Me.ID_QHE = CInt(drlstQHE.Item("ID_QHE").ToString)
            End If
            Me.MA_QHE = drlstQHE.Item("MA_QHE").ToString


            Me.TEN_QHE = drlstQHE.Item("TEN_QHE").ToString
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1LoaiQHGD.GETfromDR", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Expects the columns in the order code, name, id: the item text, then sub-items 1 and 2.
    ''' There is no handler here, so a bad index or non-numeric id text raises to the caller.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As System.Windows.Forms.ListView, ByVal Index As Integer)
        MA_QHE = fListView.Items(Index).Text.ToString
        TEN_QHE = fListView.Items(Index).SubItems(1).Text.ToString
        ID_QHE = CInt(fListView.Items(Index).SubItems(2).Text.ToString)

    End Sub

    ''' <summary>
    ''' Returns False both when the code is absent and when the query fails, because the catch block
    ''' falls through to the final assignment.
    ''' </summary>
    Public Function Exist(ByVal MA_QHE As String) As Boolean
        Dim sql = "Select * from dcQHGD where MA_QHE = @MA_QHE"
        Try
            Dim ParamArr(0) As DbParameter
            ParamArr(0) = New DbParameter("@MA_QHE", MA_QHE, False)
            If Db.LoadTable(sql, ParamArr, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Bit1QCchi.Exist", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Exist = False
    End Function
    ''' <summary>
    ''' Ignores the row being edited, so saving a record with its own unchanged code is not reported
    ''' as a duplicate. For example, if code "A" belongs only to id 5, Exist("A", 5) is False and
    ''' Exist("A", 7) is True. Unlike the other overload, errors are raised again, carrying only the
    ''' message.
    ''' </summary>
    Public Function Exist(ByVal MA_QHE As String, ByVal ID_QHE As Integer) As Boolean
        Dim sql = "Select * from dcQHGD where MA_QHE = @MA_QHE and ID_QHE <> @ID_QHE"
        Try
            Dim ParamArr(1) As DbParameter
            ParamArr(0) = New DbParameter("@MA_QHE", MA_QHE, False)
            ParamArr(1) = New DbParameter("@ID_QHE", ID_QHE, False)
            If Db.LoadTable(sql, ParamArr, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Throw New System.Exception(ex.Message)
        End Try
        Exist = False
    End Function
End Class
