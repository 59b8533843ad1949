' Holds one record's three values (an integer ID, a code and a name) and moves them between the
' database, a DataRow or a ListView row, and its own properties. Load fetches a record by ID
' through a stored procedure and passes the first row to GETfromDR, which fills the properties.
' Insert and Update read those properties as parameters, so the properties must be set first. The
' database methods catch their own exceptions, log the message to a file, show an alert and return
' a default value, except the two-argument Exist, which rethrows.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Imports TELDARA.CoreLib

Public Class bit1TrDoChuyenMon
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets the backing fields directly, while the parameterless constructor leaves the ID at 0 and
    ''' both strings at Nothing.
    ''' </summary>
    Public Sub New(
            ByVal ID_CMON As Integer,
            ByVal MA_CMON As String,
            ByVal TEN_CMON As String)

        _ID_CMON = ID_CMON
        _MA_CMON = MA_CMON
        _TEN_CMON = TEN_CMON
    End Sub

#Region " Properties "

    Private _ID_CMON As Integer
    Public Property ID_CMON() As Integer
        Get
            Return _ID_CMON
        End Get
        Set(Value As Integer)
            _ID_CMON = Value
        End Set
    End Property

    Private _MA_CMON As String
    Public Property MA_CMON() As String
        Get
            Return _MA_CMON
        End Get
        Set(Value As String)
            _MA_CMON = Value
        End Set
    End Property

    Private _TEN_CMON As String
    Public Property TEN_CMON() As String
        Get
            Return _TEN_CMON
        End Get
        Set(Value As String)
            _TEN_CMON = Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' If the procedure returns no rows, the properties keep their earlier values. If it returns
    ''' several rows, only the first one is used.
    ''' </summary>
    Public Sub Load(ByVal ID_CMON As Integer)
        Dim sPro As String = "spd_trdchuyenmon_Get"
        Try
            Dim arrPara(0) As DbParameter
            Dim dt As DataTable
            arrPara(0) = New DbParameter("ID_CMON", ID_CMON, False)
            dt = Db.LoadTable(sPro, arrPara, False)
            If dt.Rows.Count > 0 Then
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "daoDMChuyenMon.Load", "")
            Fx.Alert(ex.Message, Fx.enuGroupMessage.HeThong, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Public Function LoadTable() As DataTable
        Dim sSQL As String
        sSQL = "SELECT * FROM dmronhomquyen"

        Dim dtb As DataTable = Nothing
        Try
            dtb = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "daoDMChuyenMon.LoadTable", "")
            Fx.Alert(ex.Message, Fx.enuGroupMessage.HeThong, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dtb
    End Function

    ''' <summary>
    ''' Returns the row count from Db.Execute. The count is assigned before the follow-up query and
    ''' the logging, so a later failure still returns it after the alert.
    ''' </summary>
    Public Overloads Function Insert() As Integer
        Dim nRet As Integer = 0
        Dim sSQL As String
        sSQL = "INSERT INTO dmcapdoduongpddh (MA_CMON, TEN_CMON) VALUES (@MA_CMON, @TEN_CMON)"
        Try
            Dim arrPara(1) As DbParameter
            arrPara(0) = New DbParameter("MA_CMON", MA_CMON, False)
            arrPara(1) = New DbParameter("TEN_CMON", TEN_CMON, False)
            nRet = Db.Execute(sSQL, arrPara, False)
            ' Overwrites TEN_CMON with the name from the row that has the highest ID_CMON. ID_CMON
            ' itself is not refreshed, so the log text below uses the ID the object already held.
            TEN_CMON = CStr(Db.ExecuteScalar("SELECT TOP 1 TEN_CMON FROM dmcapdoduongpddh ORDER BY ID_CMON DESC", False))
            Application.DoEvents()
            LogHelper.SaveToDB(LogHelper.ActionType.Insert, "Thêm mới chuyên môn đào tạo" & ID_CMON, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "daoDMChuyenMon.Insert", "")
            Fx.Alert(ex.Message, Fx.enuGroupMessage.HeThong, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return nRet
    End Function

    ''' <summary>
    ''' Matches rows on the current ID_CMON property, so the ID must first be filled, for example by
    ''' Load, GETfromDR or GetFromList. Returns the affected-row count, or 0 on failure.
    ''' </summary>
    Public Function Update() As Integer
        Dim nRet As Integer = 0
        Dim sSQL As String
        sSQL = "UPDATE dmcapdoduongpddh SET MA_CMON = @MA_CMON, TEN_CMON = @TEN_CMON WHERE ID_CMON = @ID_CMON"
        Try
            Dim arrPara(2) As DbParameter
            arrPara(0) = New DbParameter("ID_CMON", ID_CMON, False)
            arrPara(1) = New DbParameter("MA_CMON", MA_CMON, False)
            arrPara(2) = New DbParameter("TEN_CMON", TEN_CMON, False)
            nRet = Db.Execute(sSQL, arrPara, False)
            LogHelper.SaveToDB(LogHelper.ActionType.Update, "Cập nhật chuyên môn đào tạo" & ID_CMON, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "daoDMChuyenMon.Insert", "")
            Fx.Alert(ex.Message, Fx.enuGroupMessage.HeThong, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return nRet
    End Function

    ''' <summary>
    ''' Uses the ID argument rather than the property. Returns 0 when no row matched or the call
    ''' failed.
    ''' </summary>
    Public Function Delete(ByVal ID_CMON As Integer) As Integer
        Dim nRet As Integer = 0
        Dim sSQL As String
        sSQL = "DELETE FROM dmcapdoduongpddh WHERE ID_CMON = @ID_CMON"
        Try
            Dim arrPara(0) As DbParameter
            arrPara(0) = New DbParameter("ID_CMON", ID_CMON, False)
            nRet = Db.Execute(sSQL, arrPara, False)
            LogHelper.SaveToDB(LogHelper.ActionType.Delete, "Thêm mới chuyên môn đào tạo" & ID_CMON, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "daoDMChuyenMon.Delete", "")
            Fx.Alert(ex.Message, Fx.enuGroupMessage.HeThong, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return nRet
    End Function

    Public Sub GETfromDR(ByVal drlstCMON As DataRow)
        Try
            ' An empty ID cell (DBNull converts to "") leaves the ID unchanged instead of failing
            ' in CInt. A non-numeric value throws and ends in the catch.
            If drlstCMON("ID_CMON").ToString() <> "" Then
                ID_CMON = CInt(drlstCMON("ID_CMON").ToString())
            End If
            MA_CMON = drlstCMON("MA_CMON").ToString()
            TEN_CMON = drlstCMON("TEN_CMON").ToString()
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "daoDMChuyenMon.GetFromDR", "")
            Fx.Alert(ex.Message, Fx.enuGroupMessage.HeThong, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Expects the columns in the order code, name, ID. Nothing is caught here, so an out-of-range
    ''' Index or a non-numeric third column throws to the caller.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
        MA_CMON = fListView.Items(Index).Text.ToString()
        TEN_CMON = fListView.Items(Index).SubItems(1).Text.ToString()
        ID_CMON = CInt(fListView.Items(Index).SubItems(2).Text.ToString())
    End Sub

    Public Function Exist(ByVal MA_CMON As String) As Boolean

        ' Single quotes are doubled, so O'K becomes 'O''K' inside the literal. A failed query
        ' returns False, the same result as no match.
        Dim sSQL As String = "SELECT * FROM dmcapdoduongpddh WHERE MA_CMON='" & Replace(MA_CMON, "'", "''") & "'"
        Try
            If Db.LoadTable(sSQL, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "daoDMChuyenMon.Exist", "")
            Fx.Alert(ex.Message, Fx.enuGroupMessage.HeThong, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Leaves out the record's own ID, so keeping its code during an update is not counted as a
    ''' duplicate. For example, code A01 on ID 5 is reported only if another ID also uses A01.
    ''' </summary>
    Public Function Exist(ByVal MA_CMON As String, ByVal ID_CMON As Integer) As Boolean
        Dim sSQL As String = "SELECT * FROM dmcapdoduongpddh WHERE MA_CMON='" & Replace(MA_CMON, "'", "''") & "' AND ID_CMON <>" & ID_CMON
        Try
            If Db.LoadTable(sSQL, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function

#End Region

End Class
