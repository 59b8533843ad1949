''' <summary>
''' Maps one row of table BIT1_TO_CBAC (ID_CBAC, MA_CBAC, TEN_CBAC) onto an object, and reads,
''' writes and deletes those rows through CoreLib.Db using named parameters. Load and GETfromDR fill
''' the three properties from the database, and GetFromList fills them from a ListView row; Insert
''' and Update then send the current property values back. Insert does not send ID_CBAC, so the key
''' is left to the database, while Update and Delete match rows on it. The two Exist overloads check
''' whether a MA_CBAC value is already used, and the second skips the row with a given ID so an
''' edited record does not clash with itself. Most methods catch errors, log them to a file and show
''' an alert instead of throwing.
''' </summary>
Public Class bit1CapBac
#Region "Properties"
    Public Property ID_CBAC As Integer
    Public Property MA_CBAC As String
    Public Property TEN_CBAC As String
#End Region
#Region "Constructor"
    Public Sub New()
        ' Do nothing
    End Sub
    Public Sub New(ByVal ID_CBAC As Integer, ByVal MA_CBAC As String, ByVal TEN_CBAC As String)
        Me.ID_CBAC = ID_CBAC
        Me.MA_CBAC = MA_CBAC
        Me.TEN_CBAC = TEN_CBAC
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' Fills this object through GETfromDR from the first matching row. The parameter shadows the
    ''' property, so the property is only set from the row data.
    ''' </summary>
    Public Sub Load(ByVal ID_CBAC As Integer)
        Dim sSQL As String = "SELECT * FROM BIT1_TO_CBAC WHERE ID_CBAC = @ID_CBAC"
        Try
            Dim arrParam(0) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@ID_CBAC", ID_CBAC, False)
            Dim tblCBAC As DataTable = CoreLib.Db.LoadTable(sSQL, arrParam, False)
            ' With no matching row nothing is assigned, so the properties keep whatever values
            ' they held before the call.
            If tblCBAC.Rows.Count > 0 Then
                GETfromDR(tblCBAC.Rows(0))
            End If
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "bit1CapBac.Load", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' dtbData is only assigned on success, so a failed query returns Nothing and callers must
    ''' check for it.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        Dim dtbData As DataTable = Nothing
        sSQL = "SELECT * FROM BIT1_TO_CBAC"
        Try
            dtbData = CoreLib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "bit1CapBac.LoadTable", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dtbData
    End Function

    ''' <summary>
    ''' Insert new record to database table BIT1_TO_CBAC
    ''' </summary>
    ''' <returns>Integer. 1 if post successfull, 0 if has an error occured</returns>
    Public Function Insert() As Integer
        ' iReturn starts at 0, so an error caught below returns 0. On success the method returns
        ' whatever Execute returns.
        Dim iReturn As Integer
        Dim sSQL As String
        sSQL = "INSERT INTO BIT1_TO_CBAC(MA_CBAC,TEN_CBAC) VALUES (@MA_CBAC,@TEN_CBAC)"
        Try
            Dim arrParam(1) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@MA_CBAC", MA_CBAC, False)
            arrParam(1) = New CoreLib.DbParameter("@TEN_CBAC", TEN_CBAC, False)
            iReturn = CoreLib.Db.Execute(sSQL, arrParam, False)

            ' This runs after Execute, so it changes only the object's own value: an empty
            ' TEN_CBAC is stored as sent, and afterwards the property reads Nothing.
            TEN_CBAC = If(TEN_CBAC = "", Nothing, TEN_CBAC)

            Application.DoEvents()
            ' Nothing in this method refreshes ID_CBAC from the insert, so the logged ID is
            ' whatever the property held before, for example 0 on a new object.
            CoreLib.LogHelper.SaveToDB(21, "Insert: " + CStr(Me.ID_CBAC), "", "", "", "")
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "bit1CapBac.Insert", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iReturn
    End Function

    ''' <summary>
    ''' Update new record to database table BIT1_TO_CBAC
    ''' </summary>
    ''' <returns>Integer. 1 if post successfull, 0 if has an error occured</returns>
    Public Function Update() As Integer
        Dim iReturn As Integer
        Dim sSQL As String
        sSQL = "UPDATE BIT1_TO_CBAC SET MA_CBAC=@MA_CBAC,TEN_CBAC=@TEN_CBAC WHERE ID_CBAC=@ID_CBAC"
        Try
            Dim arrParam(2) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@ID_CBAC", ID_CBAC, False)
            arrParam(1) = New CoreLib.DbParameter("@MA_CBAC", MA_CBAC, False)
            arrParam(2) = New CoreLib.DbParameter("@TEN_CBAC", TEN_CBAC, False)
            iReturn = CoreLib.Db.Execute(sSQL, arrParam, False)
            CoreLib.LogHelper.SaveToDB(31, "Update: " + CStr(Me.ID_CBAC), "", "", "", "")
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "bit1CapBac.Insert", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iReturn
    End Function

    ''' <summary>
    ''' Delete record from database table BIT1_TO_CBAC
    ''' </summary>
    ''' <param name="ID_CBAC">ID_CBAC: primary key</param>
    ''' <returns>Integer. 1 if post successfull, 0 if has an error occured</returns>
    Public Function Delete(ByVal ID_CBAC As Integer) As Integer
        ' The row is chosen by the parameter, not the ID_CBAC property, so the object's own fields
        ' are neither read nor cleared.
        Dim iReturn As Integer
        Dim sSQL As String
        sSQL = "DELETE FROM BIT1_TO_CBAC WHERE ID_CBAC=@ID_CBAC"
        Try
            Dim arrParam(0) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@ID_CBAC", ID_CBAC, False)
            iReturn = CoreLib.Db.Execute(sSQL, arrParam, False)
            CoreLib.LogHelper.SaveToDB(40, "Delete: " + CStr(ID_CBAC), "", "", "", "")
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "bit1CapBac.Delete", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iReturn
    End Function

    Public Sub GETfromDR(ByVal drlstCBAC As DataRow)
        Try
            ' A DBNull ID gives an empty string here, which leaves ID_CBAC unchanged; DBNull code
            ' or name columns become "" rather than Nothing.
            If drlstCBAC.Item("ID_CBAC").ToString <> "" Then
                ID_CBAC = CInt(drlstCBAC.Item("ID_CBAC").ToString)
            End If
            MA_CBAC = drlstCBAC.Item("MA_CBAC").ToString
            TEN_CBAC = drlstCBAC.Item("TEN_CBAC").ToString
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "bit1CapBac.GETfromDR", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Expects the item text to hold the code, subitem 1 the name and subitem 2 the ID. There is no
    ''' Try, so a bad index or a non-numeric ID throws to the caller.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
        MA_CBAC = fListView.Items(Index).Text.ToString
        TEN_CBAC = fListView.Items(Index).SubItems(1).Text.ToString
        ID_CBAC = CInt(fListView.Items(Index).SubItems(2).Text.ToString)
    End Sub

    ''' <summary>
    ''' Returns True if any row already uses this code. Errors are logged and alerted, and the
    ''' method then returns False.
    ''' </summary>
    Public Function Exist(ByVal MA_CBAC As String) As Boolean
        Dim Sql As String = "SELECT 1 FROM BIT1_TO_CBAC WHERE MA_CBAC=@MA_CBAC"
        Try
            Dim arrParam(0) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@MA_CBAC", MA_CBAC, False)
            If CoreLib.Db.LoadTable(Sql, arrParam, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "bit1CapBac.Exist", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Excludes the row with the given ID. For example, if only row 5 holds code "A", Exist("A", 5)
    ''' is False and Exist("A", 6) is True. Unlike the other overload, errors are rethrown as a new
    ''' Exception that carries only the message.
    ''' </summary>
    Public Function Exist(ByVal MA_CBAC As String, ByVal ID_CBAC As Integer) As Boolean
        Dim Sql As String = "SELECT 1 FROM BIT1_TO_CBAC WHERE MA_CBAC=@MA_CBAC AND ID_CBAC<>@ID_CBAC"
        Try
            Dim arrParam(1) As CoreLib.DbParameter
            arrParam(0) = New CoreLib.DbParameter("@MA_CBAC", MA_CBAC, False)
            arrParam(1) = New CoreLib.DbParameter("@ID_CBAC", ID_CBAC, False)
            If CoreLib.Db.LoadTable(Sql, arrParam, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function

#End Region

End Class
