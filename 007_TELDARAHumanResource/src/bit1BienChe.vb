' Represents one row of the tblDMBIENCHE table (an ID, a code and a name) and moves it between the
' database, DataRows and a ListView. Load and GETfromDR fill the fields from a row, and Insert,
' Update and Delete write them back through TELDARA.CoreLib.Db using named parameters, then write
' an audit entry. Most methods catch exceptions, log the message to a file, show an alert and
' return a default value (0, Nothing or False) instead of throwing. A new record must go through
' Insert first, because Insert is what fills ID_BCHE with the key the database generated.
Imports System.Data
Imports System.Data.OleDb
Imports TELDARA.CoreLib

Public Class bit1BienChe
    'KHAI BAO CAC BIEN CUC BO
    Private _ID_BCHE As Integer
    Private _MA_BCHE As String
    Private _TEN_BCHE As String

#Region " CAC THUOC TINH DOI TUONG "
  
    Public Property ID_BCHE() As Integer
        Get
            Return _ID_BCHE
        End Get
        Set(Value As Integer)
            _ID_BCHE = Value
        End Set
    End Property

    Public Property MA_BCHE() As String
        Get
            Return _MA_BCHE
        End Get
        Set(Value As String)
            _MA_BCHE = Value
        End Set
    End Property
    Public Property TEN_BCHE() As String
        Get
            Return _TEN_BCHE
        End Get
        Set(Value As String)
            _TEN_BCHE = Value
        End Set
    End Property


#End Region 'CAC THUOC TINH DOI TUONG    

    ''' <summary>
    ''' Starts with ID 0 and empty strings, so Insert can be called after setting only MA_BCHE and
    ''' TEN_BCHE.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.ID_BCHE = 0
        Me.MA_BCHE = ""
        Me.TEN_BCHE = ""

    End Sub

    Public Sub New(ByVal ID_BCHE As Integer, ByVal MA_BCHE As String, ByVal TEN_BCHE As String)
        MyBase.New()
        Me.ID_BCHE = ID_BCHE
        Me.MA_BCHE = MA_BCHE
        Me.TEN_BCHE = TEN_BCHE
    End Sub

#Region "- Load -"
    ''' <summary>
    ''' Only the first matching row is used; if no row matches, the fields keep their previous
    ''' values and nothing signals the miss.
    ''' </summary>
    Public Sub Load(ID_BCHE As Integer)
        Dim dt As DataTable
        Dim Query As String = "SELECT * FROM tblDMBIENCHE WHERE ID_BCHE=@ID_BCHE"
        Try
            Dim Params(0) As TELDARA.CoreLib.DbParameter
            Params(0) = New TELDARA.CoreLib.DbParameter("@ID_BCHE", ID_BCHE, False)
            dt = TELDARA.CoreLib.Db.LoadTable(Query, Params, False)
            If dt.Rows.Count > 0 Then
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "bit1BienChe", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Rows come back sorted by code; on failure the alert is shown and Nothing is returned, so
    ''' callers must check before binding.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim Query As String
        Dim dt As DataTable = Nothing
        Query = "SELECT * FROM  tblDMBIENCHE ORDER BY MA_BCHE"
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(Query, False)
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "bit1BienChe", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

#Region "- Insert -"
    ''' <summary>
    ''' Returns the affected-row count from Db.Execute, or 0 if anything failed; ID_BCHE is not part
    ''' of the INSERT because the database assigns it.
    ''' </summary>
    Public Function Insert() As Integer
        Dim kq As Integer
        Dim Query As String
        kq = 0
        Query = "INSERT INTO tblDMBIENCHE (MA_BCHE, TEN_BCHE) VALUES (@MA_BCHE, @TEN_BCHE)"

        Try
            Dim Params(1) As TELDARA.CoreLib.DbParameter
            Params(0) = New TELDARA.CoreLib.DbParameter("@MA_BCHE", Me.MA_BCHE, False)
            Params(1) = New TELDARA.CoreLib.DbParameter("@TEN_BCHE", Me.TEN_BCHE, False)
            kq = TELDARA.CoreLib.Db.Execute(Query, Params, False)
            ' Copies the generated identity into ID_BCHE, so the audit text below and any later
            ' Update on this object use the new key.
            ID_BCHE = CInt(TELDARA.CoreLib.Db.ExecuteScalar("SELECT @@IDENTITY", False))
            ' Lets the UI process pending messages before the audit entry is written.
            System.Windows.Forms.Application.DoEvents()

            TELDARA.CoreLib.LogHelper.SaveToDB(21, "Thêm mới Biên chế: " & CStr(Me.ID_BCHE), "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "bit1BienChe", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try

        Return kq
    End Function
#End Region

#Region "- Update -"
    ''' <summary>
    ''' Matches on Me.ID_BCHE, so the object must hold a saved key; with ID 0 or an unknown key no
    ''' row changes, but the audit entry is still written.
    ''' </summary>
    Public Function Update() As Integer
        Dim kq As Integer
        Dim Query As String
        kq = 0
        Query = "UPDATE tblDMBIENCHE SET MA_BCHE=@MA_BCHE, TEN_BCHE=@TEN_BCHE WHERE ID_BCHE=@ID_BCHE"

        Try
            Dim Params(2) As TELDARA.CoreLib.DbParameter
            Params(0) = New TELDARA.CoreLib.DbParameter("@ID_BCHE", Me.ID_BCHE, False)
            Params(1) = New TELDARA.CoreLib.DbParameter("@MA_BCHE", Me.MA_BCHE, False)
            Params(2) = New TELDARA.CoreLib.DbParameter("@TEN_BCHE", Me.TEN_BCHE, False)
            kq = TELDARA.CoreLib.Db.Execute(Query, Params, False)
            TELDARA.CoreLib.LogHelper.SaveToDB(31, "Cập nhật Biên chế: " & CStr(Me.ID_BCHE), "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "bit1BienChe", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return kq
    End Function
#End Region

#Region "- Delete -"
    ''' <summary>
    ''' Uses the ID argument rather than Me.ID_BCHE, so this object's fields are left unchanged
    ''' after the row is deleted.
    ''' </summary>
    Public Function Delete(ID_BCHE As Integer) As Integer
        Dim kq As Integer
        Dim Query As String
        kq = 0
        Query = "DELETE FROM tblDMBIENCHE WHERE ID_BCHE=@ID_BCHE"

        Try
            Dim Params(0) As TELDARA.CoreLib.DbParameter
            Params(0) = New TELDARA.CoreLib.DbParameter("@ID_BCHE", ID_BCHE, False)
            kq = TELDARA.CoreLib.Db.Execute(Query, Params, False)
            TELDARA.CoreLib.LogHelper.SaveToDB(40, "Xóa Biên chế: " & CStr(ID_BCHE), "", "", "", "")
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "bit1BienChe", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return kq
    End Function
#End Region

    ''' <summary>
    ''' A DBNull ID turns into an empty string through ToString, so the current ID is kept rather
    ''' than overwritten; a missing column throws, and any fields set before that point stay
    ''' changed.
    ''' </summary>
    Public Sub GETfromDR(drlstBCHE As DataRow)
        Try
            If drlstBCHE("ID_BCHE").ToString() <> "" Then
                ID_BCHE = CInt(drlstBCHE("ID_BCHE").ToString())
            End If
            MA_BCHE = drlstBCHE("MA_BCHE").ToString()
            TEN_BCHE = drlstBCHE("TEN_BCHE").ToString()
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "bit1BienChe", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Expects the item text to hold the code, sub-item 1 the name and sub-item 2 the ID; there is
    ''' no Try, so a bad index or a non-numeric ID throws to the caller.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As System.Windows.Forms.ListView, ByVal Index As Integer)
        MA_BCHE = fListView.Items(Index).Text.ToString
        TEN_BCHE = fListView.Items(Index).SubItems(1).Text.ToString
        ID_BCHE = CInt(fListView.Items(Index).SubItems(2).Text.ToString)
    End Sub
    ''' <summary>
    ''' Code check for a new record; because errors also end at Return False, a failed query looks
    ''' the same as "code not used".
    ''' </summary>
    Public Function Exist(ByVal MA_BCHE As String) As Boolean
        Dim sqlString As String
        sqlString = "SELECT * FROM tblDMBIENCHE WHERE MA_BCHE=@MA_BCHE"
        Dim Params(0) As TELDARA.CoreLib.DbParameter
        Params(0) = New TELDARA.CoreLib.DbParameter("@MA_BCHE", MA_BCHE, False)
        Try
            If TELDARA.CoreLib.Db.LoadTable(sqlString, Params, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "bit1BienChe", "")
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Check for an edit that skips the record's own row; for example, editing ID 5 with code "A"
    ''' returns True only if another row already has "A".
    ''' </summary>
    Public Function Exist(ByVal MA_BCHE As String, ByVal ID_BCHE As Integer) As Boolean
        Dim sqlString As String
        sqlString = "SELECT * FROM tblDMBIENCHE WHERE MA_BCHE=@MA_BCHE AND ID_BCHE<>@ID_BCHE"
        Dim Params(1) As TELDARA.CoreLib.DbParameter
        Params(0) = New TELDARA.CoreLib.DbParameter("@MA_BCHE", MA_BCHE, False)
        Params(1) = New TELDARA.CoreLib.DbParameter("@ID_BCHE", ID_BCHE, False)
        Try
            If TELDARA.CoreLib.Db.LoadTable(sqlString, Params, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            ' Rethrows with the message only, so the caller gets neither the original exception
            ' type nor its stack trace.
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function
End Class
