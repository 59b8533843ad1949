' Maps rows of the HR_TRUONGDAOTAO table to an object holding an integer id, a code and a name,
' and reads, inserts, updates and deletes those rows through parameterized SQL passed to Db. Load
' and GETfromDR fill the three properties from a database row, and GetFromList fills them from a
' ListView row. Insert and Update write the current property values back, so a caller sets or
' loads the properties first. Apart from GetFromList and the two-argument Exist, every method
' catches its own exceptions, logs the message to file and passes it to Fx.Alert instead of
' rethrowing.
Imports TELDARA.CoreLib

Public Class bit1TruongDaoTao

#Region "Properties"
  Private iID_TDTAO As Integer
  Private strMA_TDTAO As String
  Private strTEN_TDTAO As String

  Public Property ID_TDTAO() As Integer
    Get
      Return iID_TDTAO
    End Get
    Set(ByVal Value As Integer)
      iID_TDTAO = Value
    End Set
  End Property

  Public Property MA_TDTAO() As String
    Get
      Return strMA_TDTAO
    End Get
    Set(ByVal Value As String)
      strMA_TDTAO = Value
    End Set
  End Property

  Public Property TEN_TDTAO() As String
    Get
      Return strTEN_TDTAO
    End Get
    Set(ByVal Value As String)
      strTEN_TDTAO = Value
    End Set
  End Property

#End Region

#Region "Methods"

  Public Sub New()

  End Sub
  ''' <summary>
  ''' Initialize
  ''' </summary>
  Public Sub New(ByVal ID_TDTAO As Integer, ByVal MA_TDTAO As String, ByVal TEN_TDTAO As String)
    ' Assigns through the properties, which only store the values; nothing reaches the database
    ' until a method such as Insert or Update is called.
    Me.ID_TDTAO = ID_TDTAO
    Me.MA_TDTAO = MA_TDTAO
    Me.TEN_TDTAO = TEN_TDTAO
  End Sub

  ''' <summary>
  ''' Load
  ''' </summary>
  Public Sub Load(ByVal ID_TDTAO As Integer)
    Dim tbl As DataTable
    Dim strSQL As String = "SELECT * FROM HR_TRUONGDAOTAO WHERE ID_TDTAO = @id"

    Try
      Dim plstParams(0) As CoreLib.DbParameter
      plstParams(0) = New CoreLib.DbParameter("@id", ID_TDTAO, False)
      tbl = Db.LoadTable(strSQL, plstParams, False)
      ' When no row matches, the properties keep whatever values they had, so a caller cannot tell
      ' a missing id from a loaded one.
      If tbl.Rows.Count > 0 Then
        GETfromDR(tbl.Rows(0))
      End If
    Catch ex As Exception
      LogHelper.SaveToFile(ex.Message, "bit1TruongDaoTao.Load", "")
      Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Try
  End Sub

  ''' <summary>
  ''' Load Table
  ''' </summary>
  Public Function LoadTable() As DataTable
    Dim tbl As DataTable
    Dim strSQL As String
    strSQL = "SELECT * FROM HR_TRUONGDAOTAO ORDER BY MA_TDTAO"

    Try
      tbl = Db.LoadTable(strSQL, False)
      ' If LoadTable throws, the return variable is never assigned and the caller receives
      ' Nothing, so check for it before binding.
      LoadTable = tbl
    Catch ex As Exception
      LogHelper.SaveToFile(ex.Message, "bit1TruongDaoTao.LoadTable", "")
      Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Try
  End Function

  ''' <summary>
  ''' Insert
  ''' </summary>
  Public Function Insert() As Integer
    ' line stays 0 when an exception is caught before Execute returns, so a 0 result means nothing
    ' was written or the call failed.
    Dim line As Integer
    Dim strSQL As String
    strSQL = "INSERT INTO HR_TRUONGDAOTAO(MA_TDTAO,TEN_TDTAO) VALUES(@MA_TDTAO,@TEN_TDTAO)"
    Try
      Dim plstParams(1) As CoreLib.DbParameter
      plstParams(0) = New CoreLib.DbParameter("@MA_TDTAO", MA_TDTAO, False)
      plstParams(1) = New CoreLib.DbParameter("@TEN_TDTAO", TEN_TDTAO, False)
      line = Db.Execute(strSQL, plstParams, False)
      ' Reads the identity with a second query after the insert and stores it in ID_TDTAO, so the
      ' same object can go straight to Update or Delete; if only this query fails, line still
      ' holds the Execute count.
      ID_TDTAO = CInt(Db.ExecuteScalar("SELECT @@IDENTITY", False))
      Application.DoEvents()
      LogHelper.SaveToDB(21, "Insert TruongDaoTao; id=" & ID_TDTAO, "", "", "", "")
    Catch ex As Exception
      LogHelper.SaveToFile(ex.Message, "bit1TruongDaoTao.Insert", "")
      Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Try
    Return line
  End Function

  ''' <summary>
  ''' Update
  ''' </summary>
  Public Function Update() As Integer
    Dim line As Integer
    Dim strSQL As String
    ' The WHERE uses the ID_TDTAO property, so it must already be set by Load, GETfromDR,
    ' GetFromList or Insert; an id with no matching row changes nothing and returns 0.
    strSQL = "UPDATE HR_TRUONGDAOTAO SET MA_TDTAO = @MA_TDTAO,TEN_TDTAO = @TEN_TDTAO WHERE ID_TDTAO = @id"
    Try
      Dim plstParams(2) As CoreLib.DbParameter
      plstParams(0) = New CoreLib.DbParameter("@id", ID_TDTAO, False)
      plstParams(1) = New CoreLib.DbParameter("@MA_TDTAO", MA_TDTAO, False)
      plstParams(2) = New CoreLib.DbParameter("@TEN_TDTAO", TEN_TDTAO, False)
      line = Db.Execute(strSQL, plstParams, False)
      LogHelper.SaveToDB(31, "Update TruongDaoTao; id=" & ID_TDTAO, "", "", "", "")
    Catch ex As Exception
      LogHelper.SaveToFile(ex.Message, "bit1TruongDaoTao.Insert", "")
      Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Try
    Return line
  End Function

  ''' <summary>
  ''' Delete
  ''' </summary>
  Public Function Delete(ByVal ID_TDTAO As Integer) As Integer
    Dim line As Integer
    Dim strSQL As String
    ' Deletes by the argument, not by the object's own ID_TDTAO, and leaves the object's fields
    ' unchanged.
    strSQL = "DELETE FROM HR_TRUONGDAOTAO WHERE ID_TDTAO = @id"
    Try
      Dim plstParams(0) As CoreLib.DbParameter
      plstParams(0) = New CoreLib.DbParameter("@id", ID_TDTAO, False)
      line = Db.Execute(strSQL, plstParams, False)
      LogHelper.SaveToDB(40, "Delete TruongDaoTao; id=" & ID_TDTAO, "", "", "", "")
    Catch ex As Exception
      LogHelper.SaveToFile(ex.Message, "bit1TruongDaoTao.Delete", "")
      Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Try
    Return line
  End Function


  ''' <summary>
  ''' Get From DataRow
  ''' </summary>
  Public Sub GETfromDR(ByVal drlstTDTAO As DataRow)
    Try
      ' A DBNull id converts to an empty string, so the id is skipped and keeps its previous
      ' value, while a DBNull code or name becomes an empty string.
      If drlstTDTAO.Item("ID_TDTAO").ToString() <> "" Then
        Me.ID_TDTAO = CInt(drlstTDTAO.Item("ID_TDTAO").ToString())
      End If
      Me.MA_TDTAO = drlstTDTAO.Item("MA_TDTAO").ToString()
      Me.TEN_TDTAO = drlstTDTAO.Item("TEN_TDTAO").ToString()
    Catch ex As Exception
      LogHelper.SaveToFile(ex.Message, "bit1TruongDaoTao.GETfromDR", "")
      Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Try
  End Sub
  ''' <summary>
  ''' Get From ListView
  ''' </summary>
  Public Sub GetFromList(fListView As ListView, Index As Integer)
    ' Expects the code in column 0, the name in subitem 1 and the id in subitem 2; a bad Index or
    ' non-numeric id text throws, and with no handler here the exception reaches the caller.
    MA_TDTAO = fListView.Items(Index).Text.ToString()
    TEN_TDTAO = fListView.Items(Index).SubItems(1).Text.ToString()
    ID_TDTAO = CInt(fListView.Items(Index).SubItems(2).Text.ToString())
  End Sub

  ''' <summary>
  ''' Check exist
  ''' </summary>
  Public Function Exist(MA_TDTAO As String) As Boolean
    Dim strSQL As String
    strSQL = "SELECT * FROM HR_TRUONGDAOTAO WHERE MA_TDTAO = @MA_TDTAO"

    Try
      Dim plstParams(0) As CoreLib.DbParameter
      plstParams(0) = New CoreLib.DbParameter("@MA_TDTAO", MA_TDTAO, False)
      ' Any matching row returns True; on an error the handler logs and falls through to False, so
      ' a failed query reads the same as an unused code.
      If Db.LoadTable(strSQL, plstParams, False).Rows.Count > 0 Then
        Return True
      End If
    Catch ex As Exception
      LogHelper.SaveToFile(ex.Message, "bit1TruongDaoTao.Exist(Di,Ci)", "")
      Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Check exist
  ''' </summary>
  Public Function Exist(ByVal MA_TDTAO As String, ByVal ID_TDTAO As Integer) As Boolean
    Dim strSQL As String
    ' True when another row already has this code.
    strSQL = "SELECT * FROM HR_TRUONGDAOTAO WHERE MA_TDTAO = @MA_TDTAO AND ID_TDTAO <> " & ID_TDTAO

    ' The id is appended as an integer literal while the code stays a parameter; for code A01 and
    ' id 7, every A01 row except row 7 counts, which lets a record keep its own code when checked
    ' before Update.
    Try
      Dim plstParams(0) As CoreLib.DbParameter
      plstParams(0) = New CoreLib.DbParameter("@MA_TDTAO", MA_TDTAO, False)
      If Db.LoadTable(strSQL, plstParams, False).Rows.Count > 0 Then
        Return True
      End If
    Catch ex As Exception
      ' Errors are rethrown as a new Exception carrying only the message, so the caller must
      ' handle them and the original type and stack trace are lost.
      Throw New Exception(ex.Message)
    End Try
    Return False
  End Function

#End Region
End Class
