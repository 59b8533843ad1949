Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit1ThanhPhanBanThan

    ''' <summary>
    ''' Identifies the row for Update and its log text. It is filled by Load, GETfromDR or
    ''' GetFromList, but never by Insert.
    ''' </summary>
    Public Property ID_TPBT As Integer
    Public Property MA_TPBT As String
    Public Property TEN_TPBT As String

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ID_TPBT As Integer, MA_TPBT As String, TEN_TPBT As String)
        Me.ID_TPBT = ID_TPBT
        Me.MA_TPBT = MA_TPBT
        Me.TEN_TPBT = TEN_TPBT
    End Sub

    ''' <summary>
    ''' Copies only the first matching row into the properties, and only if there is one. With no
    ''' match, or with an exception that has been logged and alerted, the properties keep their
    ''' previous values, so the caller cannot tell either case from success.
    ''' </summary>
    Public Sub Load(ID_TPBT As Integer)
        Dim qry As String = SQL_SELECT_INFO
        Try
            Dim mParams(0) As DbParameter
            If True Then
                mParams(0) = New DbParameter(PARAM_ID_TPBT, ID_TPBT)
            End If
            Dim dt As DataTable = Db.LoadTable(qry, mParams)
            If dt.Rows.Count > 0 Then
                Call GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, LogHelper.Types.SAVE, "")
            Fx.Alert(ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the query throws, because Exit Function leaves dt at its initial
    ''' Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable

        Dim qry As String = ""
        Dim dt As DataTable = Nothing

        If True Then
            qry = SQL_SELECT_LIST
        Else
        End If

        Try
            dt = Db.LoadTable(qry)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, LogHelper.Types.SAVE, "")
            Fx.Alert(ex.Message)
            Exit Function
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Sends only the code and the name, so ID_TPBT is not part of the insert. The result stays 0
    ''' only if Db.Execute itself throws. If a later step fails, the value already taken from
    ''' Db.Execute is returned.
    ''' </summary>
    Public Function Insert() As Integer
        Insert = 0
        Dim qry As String
        If True Then
            qry = SQL_INSERT
        Else
        End If

        Try
            Dim mParams(1) As DbParameter
            mParams(0) = New DbParameter(PARAM_MA_TPBT, MA_TPBT)
            mParams(1) = New DbParameter(PARAM_TEN_TPBT, TEN_TPBT)
            Insert = Db.Execute(qry, mParams)

            ' Replaces TEN_TPBT with the result of SQL_SELECT_NAME_TPBT run through
            ' Db.ExecuteScalar. After an insert, the name property therefore holds what that query
            ' returns, not necessarily the text just inserted.
            TEN_TPBT = (Db.ExecuteScalar(SQL_SELECT_NAME_TPBT, False))
            Application.DoEvents()

            ' The log text is SQL_SELECT_NAME_TPBT with ID_TPBT appended. Insert never sets
            ' ID_TPBT, so the appended number is whatever the object held before the call.
            LogHelper.SaveToDB(21, SQL_SELECT_NAME_TPBT + ID_TPBT.ToString, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, LogHelper.Types.SAVE, "")
            Fx.Alert(ex.Message)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Uses the current ID_TPBT to pick the row and the current code and name as its new values, so
    ''' the object should be loaded before it is changed and saved.
    ''' </summary>
    Public Function Update() As Integer
        Update = 0

        Dim qry As String
        If True Then
            qry = SQL_UPDATE
        Else
        End If

        Try
            Dim mParams(2) As DbParameter
            mParams(0) = New DbParameter(PARAM_ID_TPBT, ID_TPBT)
            mParams(1) = New DbParameter(PARAM_MA_TPBT, MA_TPBT)
            mParams(2) = New DbParameter(PARAM_TEN_TPBT, TEN_TPBT)
            Update = Db.Execute(qry, mParams)
            LogHelper.SaveToDB(31, SQL_SELECT_NAME_TPBT + ID_TPBT.ToString, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, LogHelper.Types.SAVE, "")
            Fx.Alert(ex.Message)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Works from the ID argument, not the property, so the object's own ID_TPBT is left untouched.
    ''' </summary>
    Public Function Delete(ID_TPBT As Integer) As Integer
        Delete = 0
        Dim qry As String
        If True Then
            qry = SQL_DELETE
        Else
        End If

        Try
            Dim mParams(0) As DbParameter
            If True Then
                mParams(0) = New DbParameter(PARAM_ID_TPBT, ID_TPBT)
            Else
            End If
            Delete = Db.Execute(qry, mParams)
            LogHelper.SaveToDB(40, SQL_SELECT_NAME_TPBT + ID_TPBT.ToString(), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, LogHelper.Types.SAVE, "")
            Fx.Alert(ex.Message)
            Exit Function
        End Try
    End Function

#Region "Commond DB"
    Public Sub GETfromDR(ByVal drlstTPBT As DataRow)
        Try
            ' An empty ID cell keeps the previous ID_TPBT. Non-numeric text makes CInt throw
            ' before the code and name are read, so those keep their old values too.
            If (drlstTPBT(DLFields.ai1ID_TPBT).ToString() <> "") Then
                ID_TPBT = CInt(drlstTPBT(DLFields.ai1ID_TPBT).ToString())
            End If
            MA_TPBT = drlstTPBT(DLFields.aw32MA_TPBT).ToString()
            TEN_TPBT = drlstTPBT(DLFields.aw32TEN_TPBT).ToString()
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, LogHelper.Types.SAVE, "")
            Fx.Alert(ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Expects the code in the item text, the name in sub-item 1 and the ID in sub-item 2. It has
    ''' no Try, so a bad index or non-numeric ID text throws to the caller.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
        MA_TPBT = fListView.Items(Index).Text().ToString()
        TEN_TPBT = fListView.Items(Index).SubItems(1).Text().ToString()
        ID_TPBT = CInt(fListView.Items(Index).SubItems(2).Text().ToString())
    End Sub

    Public Function Exist(MA_TPBT As String) As Boolean
        ' Nothing becomes an empty string, and each single quote is doubled before the code is
        ' joined into the SQL text, so O'Hara becomes O''Hara.
        Dim qry As String = SQL_SELECT_INFO_BY_CODE + If(MA_TPBT, "").Replace("'", "''") + PARAM_END_QUERY
        Try
            If Db.LoadTable(qry).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, LogHelper.Types.SAVE, "")
            Fx.Alert(ex.Message)
            ' A failed lookup is reported as existing, so callers treat errors as duplicates.
            Return True
        End Try
        Return False
    End Function

    Public Function Exist(MA_TPBT As String, ID_TPBT As Integer) As Boolean
        Dim qry As String = SQL_SELECT_INFO_BY_CODE + If(MA_TPBT, "").Replace("'", "''") + PARAM_CHECK_ID + CStr(ID_TPBT)
        Try
            '''Check Exist old value
            If Db.LoadTable(qry).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            ' Unlike the single-argument overload, this one rethrows the failure, keeping only the
            ' message.
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function
#End Region

End Class
