' Maps one language entry (numeric ID, code and name) between database rows, a ListView row and
' this object, and writes changes through insert, update and delete stored procedures. Load,
' GETfromDR and GetFromList fill the three properties, and Insert and Update read them, so the
' properties must be set before those calls. Most methods catch exceptions, log them to a file and
' show an alert rather than rethrowing, so callers see a default result such as 0, Nothing or
' False. Insert, Update and Delete also write an audit entry to the database after the statement
' runs.
Imports TELDARA.CoreLib

Public Class bit1TrDoNgoaiNgu
    Public Property ID_NNGU As Integer
    Public Property MA_NNGU As String
    Public Property TEN_NNGU As String

    ''' <summary>
    ''' Instantiation.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Instantiation.
    ''' </summary>
    Public Sub New(ByVal ID_NNGU As Integer, ByVal MA_NNGU As String, ByVal TEN_NNGU As String)
        Me.ID_NNGU = ID_NNGU
        Me.MA_NNGU = MA_NNGU
        Me.TEN_NNGU = TEN_NNGU
    End Sub

    ''' <summary>
    ''' Load bit1TrDoNgoaiNgu.
    ''' </summary>
    Public Sub Load(ByVal ID_NNGU As Integer)
        Dim sql As String = "spd_HR_ChungChi_NgoaiNgu_Load"
        Try
            Dim dbParams(0) As TELDARA.CoreLib.DbParameter
            dbParams(0) = New TELDARA.CoreLib.DbParameter("@ID_NNGU", ID_NNGU, False)
            Dim dt As DataTable = Db.LoadTable(sql, dbParams, False)
            ' When the procedure returns no row, the properties keep whatever values they held
            ' before the call.
            If dt.Rows.Count > 0 Then
                '-- Set data --
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoNgoaiNgu", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Gets all bit1TrDoNgoaiNgu.
    ''' </summary>
    Public Function LoadTable() As DataTable
        ' Reads the table with plain SQL rather than a stored procedure. On failure, Exit Function
        ' returns Nothing, so callers should check the result before binding it.
        Dim sql As String = "SELECT * FROM DM_NGOAINGU"
        Try
            Return Db.LoadTable(sql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoNgoaiNgu", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Insert bit1TrDoNgoaiNgu.
    ''' </summary>
    Public Function Insert() As Integer
        ' Only the code and name are sent. The ID comes from the database after the insert.
        Dim sql As String = "spd_HR_ChungChi_NgoaiNgu_Insert"
        Try
            Dim dbParams(1) As TELDARA.CoreLib.DbParameter
            dbParams(0) = New TELDARA.CoreLib.DbParameter("@MA_NNGU", Me.MA_NNGU, False)
            dbParams(1) = New TELDARA.CoreLib.DbParameter("@TEN_NNGU", Me.TEN_NNGU, False)
            ' Keeps the count that Db.Execute returns as the method's result. If any later step
            ' throws, the catch block makes the method return 0.
            Dim result As Integer = Db.Execute(sql, dbParams, False)
            ' Me.ID_NNGU is set to the ID_NNGU this session's insert made, so the log line below
            ' records that value.
            Me.ID_NNGU = CInt(Db.ExecuteScalar("SELECT @@IDENTITY", False))
            ' Lets the UI process pending messages before the audit log write.
            Application.DoEvents()
            'Save Log.
            LogHelper.SaveToDB(21, "Insert bit1TrDoNgoaiNgu. ID_NNGU =" & Me.ID_NNGU, "", "", "", "")
            Return result
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoNgoaiNgu", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Update bit1TrDoNgoaiNgu.
    ''' </summary>
    Public Function Update() As Integer
        Dim sql As String = "spd_HR_ChungChi_NgoaiNgu_Update"
        Try
            Dim dbParams(2) As TELDARA.CoreLib.DbParameter
            ' Update relies on ID_NNGU being set first by Load, GETfromDR, GetFromList or Insert.
            ' With the default 0, it targets whatever row the procedure matches for that ID.
            dbParams(0) = New TELDARA.CoreLib.DbParameter("@ID_NNGU", Me.ID_NNGU, False)
            dbParams(1) = New TELDARA.CoreLib.DbParameter("@MA_NNGU", Me.MA_NNGU, False)
            dbParams(2) = New TELDARA.CoreLib.DbParameter("@TEN_NNGU", Me.TEN_NNGU, False)
            Dim result As Integer = Db.Execute(sql, dbParams, False)
            'Save Log.
            LogHelper.SaveToDB(31, "Update bit1TrDoNgoaiNgu. ID_NNGU =" & Me.ID_NNGU, "", "", "", "")
            Return result
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoNgoaiNgu", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Delete bit1TrDoNgoaiNgu.
    ''' </summary>
    Public Function Delete(ByVal ID_NNGU As Integer) As Integer
        Dim sql As String = "spd_HR_ChungChi_NgoaiNgu_Delete"
        Try
            Dim dbParams(0) As TELDARA.CoreLib.DbParameter
            ' Uses the argument, not Me.ID_NNGU, so Delete works without loading the object first.
            dbParams(0) = New TELDARA.CoreLib.DbParameter("@ID_NNGU", ID_NNGU, False)
            Dim result As Integer = Db.Execute(sql, dbParams, False)
            'Save Log.
            LogHelper.SaveToDB(40, "Delete bit1TrDoNgoaiNgu. ID_NNGU =" & ID_NNGU, "", "", "", "")
            Return result
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoNgoaiNgu", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Set data to obj.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstNNGU As DataRow)
        Try
            ' A DBNull ID turns into an empty string, which leaves ID_NNGU unchanged. For code and
            ' name, DBNull becomes an empty string.
            If drlstNNGU.Item("ID_NNGU").ToString <> "" Then Me.ID_NNGU = CInt(drlstNNGU.Item("ID_NNGU").ToString)
            Me.MA_NNGU = drlstNNGU.Item("MA_NNGU").ToString
            Me.TEN_NNGU = drlstNNGU.Item("TEN_NNGU").ToString
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoNgoaiNgu", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Set data from ListView.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
        ' Assumes the column order code, name, ID. There is no Try here, so a bad index or a
        ' non-numeric ID throws to the caller.
        With fListView
            Me.MA_NNGU = .Items(Index).Text.ToString
            Me.TEN_NNGU = .Items(Index).SubItems(1).Text.ToString
            Me.ID_NNGU = CInt(.Items(Index).SubItems(2).Text.ToString)
        End With
    End Sub

    ''' <summary>
    ''' Checks the existence of a language code.
    ''' </summary>
    Public Function Exist(ByVal MA_NNGU As String) As Boolean
        ' Single quotes are doubled so the value stays one SQL literal; for example O'K becomes
        ' 'O''K'.
        Dim sql As String = "SELECT lngp.MA_NNGU FROM TR_ChungChi_NNgu lngp WHERE lngp.MA_NNGU = '" & Replace(MA_NNGU, "'", "''") & "'"

        Try
            If Db.LoadTable(sql, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1TrDoNgoaiNgu", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Any database error makes this report the code as not existing.
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Checks the existence of a language code.
    ''' </summary>
    Public Function Exist(ByVal MA_NNGU As String, ByVal ID_NNGU As Integer) As Boolean
        ' Skips the row with the given ID, so editing a record does not match its own code. For
        ' example, if ID 5 holds code EN, Exist("EN", 5) is True only if another row also uses EN.
        Dim sql As String = "SELECT lngp.MA_NNGU FROM TR_ChungChi_NNgu lngp WHERE lngp.MA_NNGU = '" & Replace(MA_NNGU, "'", "''") & "' AND lngp.ID_NNGU <> " & ID_NNGU

        Try
            If Db.LoadTable(sql, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            ' Unlike the other methods, this one rethrows as a new Exception carrying only the
            ' message. The caller must handle it, and the original stack trace is not kept.
            Throw New Exception(ex.Message)
        End Try

        Return False
    End Function

End Class
