' Maps one row of table HRM_TR_THOC to an object holding an ID, a code and a name, and reads and
' writes that table. Load, GETfromDR and GetFromList fill the three properties. Insert, Update and
' Delete send the current values to stored procedures and write an entry to the database action
' log. Exist checks whether a code is already taken; the two-argument overload is for edits. Most
' methods catch errors, write them to a log file and show an alert instead of throwing, so callers
' get Nothing, False or 0 rather than an exception.
Imports System.Data
Imports TELDARA.CoreLib

Public Class bit1TrDoTinHoc


    ''' <summary>
    ''' Backing fields for the three public properties; the parameterized constructor sets them
    ''' through the properties.
    ''' </summary>
    Dim _ID_THOC As Integer
    Dim _MA_THOC As String
    Dim _TEN_THOC As String

    Public Sub New()

    End Sub

    Public Sub New(ByVal ID_THOC As Integer, _
                   ByVal MA_THOC As String, _
                   ByVal TEN_THOC As String)

        Me.ID_THOC = ID_THOC
        Me.MA_THOC = MA_THOC
        Me.TEN_THOC = TEN_THOC

    End Sub

    Public Property ID_THOC() As Integer
        Get
            Return _ID_THOC
        End Get
        Set(ByVal Value As Integer)
            _ID_THOC = Value
        End Set
    End Property

    Public Property MA_THOC() As String
        Get
            Return _MA_THOC
        End Get
        Set(ByVal Value As String)
            _MA_THOC = Value
        End Set
    End Property

    Public Property TEN_THOC() As String
        Get
            Return _TEN_THOC
        End Get
        Set(ByVal Value As String)
            _TEN_THOC = Value
        End Set
    End Property

    ''' <summary>
    ''' Lay thong tin qua tri HT
    ''' </summary>
    ''' <param name="ID_THOC"></param>
    ''' <remarks></remarks>
    Public Sub Load(ByVal ID_THOC As Integer)
        Dim sSQL As String
        Dim drlstTHOC As DataTable
        ' Inside this method the parameter ID_THOC hides the property of the same name, so the
        ' query uses the argument passed in.
        sSQL = "SELECT * FROM HRM_TR_THOC WHERE ID_THOC = @ID_THOC"
        Try
            Dim arrParam(0) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@ID_THOC", ID_THOC, False)
            drlstTHOC = Db.LoadTable(sSQL, arrParam, False)
            ' If no row matches, the properties keep whatever values they already had; no error is
            ' raised.
            If drlstTHOC.Rows.Count > 0 Then
                GETfromDR(drlstTHOC.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Qua tri HT: HRM_TR_THOC/load", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' Load tat ca thong tin trinh do Tin hoc
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadTable() As DataTable
        Dim dtbToanThon As DataTable
        Dim sSQL As String
        sSQL = "SELECT * FROM HRM_TR_THOC"

        Try
            ' On failure the catch block returns Nothing, so callers must check for it before
            ' using the table.
            dtbToanThon = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Qua tri HT: HRM_TR_THOC/LoadTable", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Return Nothing

        End Try

        Return dtbToanThon
    End Function

    ''' <summary>
    ''' Them trinh do Tin hoc
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Insert() As Integer
        Dim sSQL As String
        sSQL = "HRM_TR_THOC_InsertUpdate"

        Try
            ' Only code and name are passed here. Update calls the same procedure with @ID_THOC
            ' added.
            Dim arrParam(1) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@MA_THOC", MA_THOC, False)
            arrParam(1) = New CoreLib.DbParameter("@TEN_THOC", TEN_THOC, False)

            ' If Db.Execute throws, Insert stays at the Integer default 0. If a later step throws,
            ' it keeps the value Execute returned.
            Insert = Db.Execute(sSQL, arrParam, False)
            ' The new ID is taken as the highest ID among rows with this code, so rows added by
            ' others with a different code do not affect it.
            Dim arrKey(0) As CoreLib.DbParameter
            arrKey(0) = New CoreLib.DbParameter("@MA_THOC", MA_THOC, False)
            ' Sets ID_THOC on this object so that the log entry and any later Update or Delete
            ' call use the new row's ID.
            ID_THOC = CInt(Db.LoadTable("SELECT Max(ID_THOC) FROM HRM_TR_THOC WHERE MA_THOC = @MA_THOC", arrKey, False).Rows(0)(0))
            Application.DoEvents()
            LogHelper.SaveToDB(CoreSystem.tActionCode.tAdd, "Them TRINH DO tin hoc:" & ID_THOC, "", "", "", "")

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Qua tri HT: HRM_TR_THOC/insert", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function

    ''' <summary>
    ''' Cap nhat 
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Update() As Integer
        Dim sSQL As String
        sSQL = "HRM_TR_THOC_InsertUpdate"
        Try
            ' The parameters are the current property values, so load or fill the object first.
            ' Otherwise the procedure receives an ID of 0 and empty strings.
            Dim arrParam(2) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@ID_THOC", ID_THOC, False)
            arrParam(1) = New CoreLib.DbParameter("@MA_THOC", MA_THOC, False)
            arrParam(2) = New CoreLib.DbParameter("@TEN_THOC", TEN_THOC, False)

            ' As in Insert, a failure leaves the return value at 0.
            Update = Db.Execute(sSQL, arrParam, False)
            LogHelper.SaveToDB(CoreSystem.tActionCode.tUpdate, "Sua TRINH DO tin hoc:" & ID_THOC, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Qua tri HT: HRM_TR_THOC/insert", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function

    ''' <summary>
    ''' Xoa trinh do Tin hoc
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Delete(ByVal ID_THOC As Integer) As Integer
        Dim sSQL As String
        sSQL = "HRM_TR_THOC_Delete"

        Try
            Dim arrParam(0) As CoreLib.DbParameter
            ' The parameter hides the property here as well. The row removed and the ID written to
            ' the log come from the argument, and this object's own ID_THOC is left unchanged.
            arrParam(0) = New CoreLib.DbParameter("@ID_THOC", ID_THOC, False)

            Delete = Db.Execute(sSQL, arrParam, False)
            LogHelper.SaveToDB(CoreSystem.tActionCode.tDelete, "Xoa TRINH DO tin hoc:" & ID_THOC, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Qua tri HT: HRM_TR_THOC/delete", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

    End Function

#Region "Utils"

    ''' <summary>
    ''' Lay thong tin tu DATAROW
    ''' </summary>
    ''' <param name="drlstTHOC"></param>
    ''' <remarks></remarks>
    Public Sub GETfromDR(ByVal drlstTHOC As DataRow)
        Try
            ' A DBNull ID gives an empty string from ToString, so the ID is skipped and the
            ' previous value is kept. Code and name are always overwritten, with empty strings
            ' when null.
            If drlstTHOC("ID_THOC").ToString <> String.Empty Then
                ID_THOC = CInt(drlstTHOC("ID_THOC").ToString)
            End If
            MA_THOC = drlstTHOC("MA_THOC").ToString
            TEN_THOC = drlstTHOC("TEN_THOC").ToString

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Qua tri HT: HRM_TR_THOC/getfromdr", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Expects the item text to hold the code, sub-item 1 the name and sub-item 2 the numeric ID.
    ''' There is no catch here, so a bad index or a non-numeric ID throws to the caller.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
        MA_THOC = fListView.Items(Index).Text.ToString
        TEN_THOC = fListView.Items(Index).SubItems(1).Text.ToString
        ID_THOC = CInt(fListView.Items(Index).SubItems(2).Text.ToString)
    End Sub

    ''' <summary>
    ''' Kiem tra ten trinh do tin hoc da ton tai chua
    ''' </summary>
    ''' <param name="MA_THOC"></param>
    ''' <remarks></remarks>
    Public Function Exist(ByVal MA_THOC As String) As Boolean
        Dim sSQL As String
        sSQL = "SELECT ID_THOC FROM HRM_TR_THOC WHERE MA_THOC = @MA_THOC"
        Try
            Dim arrParam(0) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@MA_THOC", MA_THOC, False)
            ' Any matching row means the code is taken. An error is logged and falls through to
            ' False.
            If Db.LoadTable(sSQL, arrParam, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Qua tri HT: HRM_TR_THOC/exist", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Kiem tra ten trinh do tin hoc da ton tai chua
    ''' Dung khi sua
    ''' </summary>
    ''' <param name="MA_THOC"></param>
    ''' <param name="ID_THOC"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Exist(ByVal MA_THOC As String, ByVal ID_THOC As Integer) As Boolean
        Dim sSQL As String
        sSQL = "SELECT ID_THOC FROM HRM_TR_THOC WHERE MA_THOC = @MA_THOC AND ID_THOC != @ID_THOC"
        Try
            Dim arrParam(1) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@MA_THOC", MA_THOC, False)
            arrParam(1) = New CoreLib.DbParameter("@ID_THOC", ID_THOC, False)
            If Db.LoadTable(sSQL, arrParam, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            ' Unlike the one-argument overload, this one passes the error back to the caller. It
            ' keeps only the message and drops the original exception type and stack trace.
            Throw New Exception(ex.Message)
        End Try
        Return False

    End Function

#End Region

End Class
