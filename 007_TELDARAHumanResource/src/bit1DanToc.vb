' Holds one record with an integer key, a code and a name, and moves it between the database, a
' DataRow and a ListView row. Load fetches a row by key and copies it in through GETfromDR, while
' Insert and Update send whatever the properties hold at the time of the call. Delete works on a
' key passed by the caller. Exist counts rows with a given code. Most methods catch their own
' errors, write them to a file log and show an alert, so callers see 0, Nothing or False instead
' of an exception.
Imports TELDARA.CoreLib
Public Class bit1DanToc
#Region "Members"
    Private _ID_DTOC As Integer
    Private _MA_DTOC As String
    Private _TEN_DTOC As String
#End Region


#Region "Contructors, destructor And initialization code"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Goes through the properties rather than the fields, so all three values are set in one step.
    ''' </summary>
    Public Sub New(ByVal ID_DTOC As Integer, ByVal MA_DTOC As String, ByVal TEN_DTOC As String)
        Me.ID_DTOC = ID_DTOC
        Me.MA_DTOC = MA_DTOC
        Me.TEN_DTOC = TEN_DTOC
    End Sub
#End Region

#Region "Access properties"
    Public Property ID_DTOC() As Integer
        Get
            Return _ID_DTOC
        End Get
        Set(ByVal value As Integer)
            _ID_DTOC = value
        End Set
    End Property
    Public Property MA_DTOC() As String
        Get
            Return _MA_DTOC
        End Get
        Set(ByVal value As String)
            _MA_DTOC = value
        End Set
    End Property
    Public Property TEN_DTOC() As String
        Get
            Return _TEN_DTOC
        End Get
        Set(ByVal value As String)
            _TEN_DTOC = value
        End Set
    End Property
#End Region

#Region "Public methods that do work for us"
    ''' <summary>
    ''' If the procedure returns no rows, or the call fails, the object's current values stay as
    ''' they were.
    ''' </summary>
    Public Sub Load(ByVal ID_DTOC As Integer)
        Dim SQLString As String = ("sp_All_DTOC_Sel")

        Try
            Dim myParams(0) As DbParameter
            If True Then
                myParams(0) = New DbParameter("@ID_DTOC", ID_DTOC)
            End If
            Dim dt As DataTable = Db.LoadTable(SQLString, myParams)

            If dt.Rows.Count > 0 Then
                GETfromDR(dt.Rows(0))
            End If

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error occured", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same selection procedure with no parameters. If it throws, the Catch has no Return,
    ''' so the function yields Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim SQLString As String
        If True Then
            SQLString = ("sp_All_DTOC_Sel")
        Else
            Return Nothing
        End If

        Try
            Return Db.LoadTable(SQLString)

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error occured", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' Only the code and name are sent, not ID_DTOC. The result is whatever Db.Execute returns, or
    ''' 0 if any step in the Try throws.
    ''' </summary>
    Public Function Insert() As Integer
        Dim nResult As Integer = 0
        Dim SQLString As String = ("sp_All_DTOC_Ins")

        Try
            Dim myParams(1) As DbParameter
            myParams(0) = New DbParameter("@MA_DTOC", MA_DTOC)
            myParams(1) = New DbParameter("@TEN_DTOC", TEN_DTOC)

            nResult = Db.Execute(SQLString, myParams)
            TEN_DTOC = CStr(Db.ExecuteScalar("DTOC_SCALAR_QUERY"))
            System.Windows.Forms.Application.DoEvents()
            LogHelper.SaveToDB(21, "DTOC_Ins " & ID_DTOC, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error occured", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return nResult
    End Function
    ''' <summary>
    ''' The row to change is chosen by the ID_DTOC property, so it must be set, for example by Load
    ''' or GetFromList, before the call.
    ''' </summary>
    Public Function Update() As Integer
        Dim nResult As Integer = 0
        Dim SQLString As String = ("sp_All_DTOC_Upd")
        Try
            Dim myParams(2) As DbParameter
            'here we simply add parameters to the call we want to make
            If True Then
                myParams(0) = New DbParameter("@ID_DTOC", ID_DTOC)
            End If
            myParams(1) = New DbParameter("@MA_DTOC", MA_DTOC)
            myParams(2) = New DbParameter("@TEN_DTOC", TEN_DTOC)
            nResult = Db.Execute(SQLString, myParams)
            LogHelper.SaveToDB(31, "DTOC_Upd " & ID_DTOC, "", "", "", "")


        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error occured", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return nResult
    End Function
    ''' <summary>
    ''' Uses the key passed in, not the property, so it can remove a record other than the one this
    ''' object holds.
    ''' </summary>
    Public Function Delete(ByVal ID_DTOC As Integer) As Integer
        Dim nResult As Integer = 0
        Dim SQLString As String = ("sp_All_DTOC_Del")
        Try
            Dim myParams(0) As DbParameter
            If True Then
                myParams(0) = New DbParameter("@ID_DTOC", ID_DTOC)
            End If
            nResult = Db.Execute(SQLString, myParams)
            LogHelper.SaveToDB(40, "DTOC_Del " & ID_DTOC, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error occured", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return nResult
    End Function
    ''' <summary>
    ''' A null ID column gives "" from ToString, which leaves ID_DTOC at its prior value, while a
    ''' null code or name becomes "". A non-numeric ID makes CInt throw before the code and name are
    ''' assigned, so neither is updated.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstDTOC As DataRow)
        Try
            If drlstDTOC.Item("ID_DTOC").ToString <> "" Then
                ID_DTOC = CInt(drlstDTOC.Item("ID_DTOC").ToString)
            End If

            MA_DTOC = drlstDTOC.Item("MA_DTOC").ToString
            TEN_DTOC = drlstDTOC.Item("TEN_DTOC").ToString

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error occured", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region

#Region "GetFromListView"
    ''' <summary>
    ''' Expects the ListView column order to be code in Text, name in SubItem 1 and ID in SubItem 2.
    ''' There is no Try, so a bad index or a non-numeric ID throws to the caller, and in the second
    ''' case the code and name have already been overwritten.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As System.Windows.Forms.ListView, ByVal Index As Integer)
        MA_DTOC = fListView.Items(Index).Text.ToString
        TEN_DTOC = fListView.Items(Index).SubItems(1).Text.ToString
        ID_DTOC = CInt(fListView.Items(Index).SubItems(2).Text.ToString)
    End Sub
#End Region

#Region "Check if exist"
    Public Function Exist(ByVal MA_DTOC As String) As Boolean
        ' Single quotes in the code are doubled so the value stays one SQL literal, e.g. A'B
        ' becomes 'A''B'. On error this overload alerts and returns False, the same as "not
        ' found".
        Dim SQLString As String = "Select COUNT(*) FROM DTOC WHERE MA_DTOC ='" & Replace(MA_DTOC, "'", "''") & "'"
        Try
            If CInt(Db.LoadTable(SQLString).Rows(0)(0)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Error occured", "")
            Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Leaves out the row with the given key, so an edited record is not counted as a duplicate of
    ''' itself. Unlike the other overload, errors are rethrown carrying only the message, so the
    ''' caller must catch them.
    ''' </summary>
    Public Function Exist(ByVal MA_DTOC As String, ByVal ID_DTOC As Integer) As Boolean
        Dim SQLString As String = "SELECT COUNT(*) FROM DTOC WHERE MA_DTOC = '" & Replace(MA_DTOC, "'", "''") & "' AND ID_DTOC <> " & ID_DTOC
        Try
            If CInt(Db.LoadTable(SQLString).Rows(0)(0)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function
#End Region

End Class
