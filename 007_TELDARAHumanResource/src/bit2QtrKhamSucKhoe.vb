' Holds one record of the DT_QTTTSK table in memory and moves it to and from the database through
' the Db helper, using named parameters for every statement except LoadID_DT. Load and GETfromDR
' fill the fields from View_DT_QTTTSK. Insert, Update and the delete methods write the current
' fields or a given key back. Several methods take an optional key and fall back to the matching
' field when it is zero or omitted. Every database method catches its own exceptions, writes the
' message to a log file, shows an alert and returns 0, False or an empty or missing table instead
' of throwing.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit2QtrKhamSucKhoe
    'Local variable(s) to hold property value(s)
    Private mvarID_QTTTSK As Integer 'local copy
    Private mvarID_DT As Integer 'local copy
    Private mvarNGAY_KHAM As Date 'local copy
    Private mvarTTSK As String 'local copy
    Private mvarGHICHU As String 'local copy

    ''' <summary>
    ''' NGAY_KHAM is not set here, so it keeps the default Date (01/01/0001), which Insert and
    ''' Update flag as on or before 1900.
    ''' </summary>
    Public Sub New()
        mvarID_QTTTSK = 0
        mvarID_DT = 0
        mvarTTSK = ""
        mvarGHICHU = ""
    End Sub

    Public Sub New(ByVal ID_QTTTSK As Integer, ByVal ID_DT As Integer, ByVal NGAY_KHAM As Date, ByVal TTSK As String, ByVal GHICHU As String)
        mvarID_QTTTSK = ID_QTTTSK
        mvarID_DT = ID_DT
        mvarNGAY_KHAM = NGAY_KHAM
        mvarTTSK = TTSK
        mvarGHICHU = GHICHU
    End Sub

    Public Property ID_QTTTSK() As Integer
        Get
            ID_QTTTSK = mvarID_QTTTSK
        End Get
        Set(ByVal Value As Integer)
            mvarID_QTTTSK = Value
        End Set
    End Property
    Public Property ID_DT() As Integer
        Get
            ID_DT = mvarID_DT
        End Get
        Set(ByVal Value As Integer)
            mvarID_DT = Value
        End Set
    End Property

    Public Property NGAY_KHAM() As Date
        Get
            NGAY_KHAM = mvarNGAY_KHAM
        End Get
        Set(ByVal Value As Date)
            mvarNGAY_KHAM = Value
        End Set
    End Property
    Public Property TTSK() As String
        Get
            TTSK = mvarTTSK
        End Get
        Set(ByVal Value As String)
            mvarTTSK = Value
        End Set
    End Property
    Public Property GHICHU() As String
        Get
            GHICHU = mvarGHICHU
        End Get
        Set(ByVal Value As String)
            mvarGHICHU = Value
        End Set
    End Property
    ''' <summary>
    ''' An omitted Long argument is 0, so Load() or Load(0) queries Me.ID_QTTTSK; e.g. with the
    ''' field at 15, Load() reads row 15 and Load(7) reads row 7. When no row matches, the fields
    ''' keep their previous values.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_QTTTSK As Long = Nothing)
        Dim dtb As DataTable
        Dim cSql As String = "select TOP 1 * from View_DT_QTTTSK where ID_QTTTSK=@ID_QTTTSK"
        Try
            Dim prs() As DbParameter
            ReDim prs(0)
            prs(0) = New DbParameter("ID_QTTTSK", IIf(ID_QTTTSK > 0, ID_QTTTSK, Me.ID_QTTTSK), False)

            dtb = Db.LoadTable(cSql, prs, False)
            If dtb.Rows.Count > 0 Then

                Me.GETfromDR(dtb.Rows(0))
            End If
        Catch ex As Exception
            Call LogHelper.SaveToFile(ex.Message, "bit2QtrKhamSucKhoe.Load", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing, not an empty table, when the call fails, so callers must check before
    ''' reading Rows.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim cSql As String
        Dim dtb As DataTable

        cSql = "exec truycapdulieu_syn8 'view_dt_qtttsk',''"
        dtb = Nothing

        Try
            dtb = Db.LoadTable(cSql, False)
        Catch ex As Exception
            Call LogHelper.SaveToFile(ex.Message, "bit2QtrKhamSucKhoe.LoadTable", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dtb
    End Function
    Public Function Insert() As Integer
        Insert = 0
        Dim cSql As String

        cSql = "INSERT INTO [dbo].DT_QTTTSK ([ID_DT],[NGAY_KHAM],TTSK,[GHICHU]) VALUES (@ID_DT,@NGAY_KHAM,@TTSK,@GHICHU); select SCOPE_IDENTITY()"
        Try


            ' Four parameters in the order of the VALUES list; the key is not sent because the
            ' database generates it.
            Dim prs(4 - 1) As DbParameter
            prs(0) = New DbParameter("ID_DT", Me.ID_DT, False)

            ' The flag is True for any date on or before 01/01/1900, which includes the default
            ' Date left by the parameterless constructor and by ResetValue.
            prs(1) = New DbParameter("NGAY_KHAM", Me.NGAY_KHAM, IIf(Me.NGAY_KHAM <= "01/01/1900", True, False))
            prs(2) = New DbParameter("TTSK", Me.TTSK, False)
            prs(3) = New DbParameter("GHICHU", Me.GHICHU, False)
            ' The key is read in the insert's own batch, so this instance holds the new row's key,
            ' and a later Update or Delete on it targets that row.
            Me.ID_QTTTSK = Db.ExecuteScalar(cSql, prs, False)
            ' 1 means the row was written and the key read back; on any exception the function
            ' keeps the 0 set at the start.
            Insert = 1
            ' Lets pending UI messages run before the database log call.
            Call Application.DoEvents()
            LogHelper.SaveToDB(21, "Insert ID_QTTTSK: " + CStr(Me.ID_QTTTSK), "", "", "", "")
        Catch ex As Exception
            Call LogHelper.SaveToFile(ex.Message, "bit2QtrKhamSucKhoe.Insert", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

    End Function
    ''' <summary>
    ''' The key always comes from Me.ID_QTTTSK, so the instance must have been loaded or inserted
    ''' first. The result is whatever Db.Execute returns, or 0 after an exception.
    ''' </summary>
    Public Function Update() As Integer
        Update = 0
        Dim cSql As String

        cSql = "UPDATE DT_QTTTSK set [ID_DT]=@ID_DT,[NGAY_KHAM]=@NGAY_KHAM,[TTSK]=@TTSK,[GHICHU]=@GHICHU where ID_QTTTSK=@ID_QTTTSK"
        Try

            Dim prs(5 - 1) As DbParameter
            prs(0) = New DbParameter("ID_QTTTSK", Me.ID_QTTTSK, False)
            prs(1) = New DbParameter("ID_DT", Me.ID_DT, False)
            prs(2) = New DbParameter("NGAY_KHAM", Me.NGAY_KHAM, IIf(Me.NGAY_KHAM <= "01/01/1900", True, False))
            prs(3) = New DbParameter("TTSK", Me.TTSK, False)
            prs(4) = New DbParameter("GHICHU", Me.GHICHU, False)

            Update = Db.Execute(cSql, prs, False)
            LogHelper.SaveToDB(31, "Update ID_QTTTSK: " + CStr(Me.ID_QTTTSK), "", "", "", "")

        Catch ex As Exception
            Call LogHelper.SaveToFile(ex.Message, "bit2QtrKhamSucKhoe.Update", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' Uses the same key fallback as Load, and the log line uses the same choice, so it names the
    ''' key that was actually sent.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_QTTTSK As Long = Nothing) As Integer
        Delete = 0
        Dim cSql As String

        cSql = "DELETE FROM DT_QTTTSK  where ID_QTTTSK=@ID_QTTTSK"
        Try

            Dim prs(1 - 1) As DbParameter
            prs(0) = New DbParameter("ID_QTTTSK", IIf(ID_QTTTSK > 0, ID_QTTTSK, Me.ID_QTTTSK), False)


            Delete = Db.Execute(cSql, prs, False)
            LogHelper.SaveToDB(40, "Delete ID_QTTTSK: " + CStr(IIf(ID_QTTTSK > 0, ID_QTTTSK, Me.ID_QTTTSK)), "", "", "", "")
        Catch ex As Exception
            Call LogHelper.SaveToFile(ex.Message, "bit2QtrKhamSucKhoe.Delete", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' Returns False both when no row matches and when the query throws, so a database error looks
    ''' the same as a missing record.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_QTTTSK As Long = Nothing) As Boolean
        Dim csql As String
        csql = "select TOP 1 * from View_DT_QTTTSK where ID_QTTTSK=@ID_QTTTSK"


        Try
            Dim prs(1 - 1) As DbParameter
            prs(0) = New DbParameter("ID_QTTTSK", IIf(ID_QTTTSK > 0, ID_QTTTSK, Me.ID_QTTTSK), False)

            If Db.LoadTable(csql, prs, False).Rows.Count > 0 Then
                Return True
            End If

        Catch ex As Exception
            Call LogHelper.SaveToFile(ex.Message, "bit2QtrKhamSucKhoe.Exist", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' ID and date columns that hold DBNull leave the current values in place, while DBNull text
    ''' columns become "" through ToString. If the row lacks a column, the fields assigned before it
    ''' stay changed.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstDT_QTTTSK As DataRow)
        Try
            If Not IsDBNull(drlstDT_QTTTSK("ID_QTTTSK")) Then
                ID_QTTTSK = drlstDT_QTTTSK("ID_QTTTSK")
            End If
            If Not IsDBNull(drlstDT_QTTTSK("ID_DT")) Then
                ID_DT = drlstDT_QTTTSK("ID_DT")
            End If
            If Not IsDBNull(drlstDT_QTTTSK("NGAY_KHAM")) Then
                NGAY_KHAM = drlstDT_QTTTSK("NGAY_KHAM")
            End If
            TTSK = drlstDT_QTTTSK("TTSK").ToString
            GHICHU = drlstDT_QTTTSK("GHICHU").ToString
        Catch ex As Exception
            Call LogHelper.SaveToFile(ex.Message, "bit2QtrKhamSucKhoe.GETfromDR", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the same state as the parameterless constructor, so a later Insert sends the date with
    ''' its flag set.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_QTTTSK = 0
            ID_DT = 0
            NGAY_KHAM = Nothing
            TTSK = ""
            GHICHU = ""
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same statement as Delete_All and removes every record with that ID_DT; the two
    ''' methods differ only in the text they log.
    ''' </summary>
    Public Function Delete_AllQTCT(Optional ByVal ID_DT As Long = Nothing) As Integer
        Delete_AllQTCT = 0
        Dim cSql As String

        cSql = "DELETE FROM DT_QTTTSK  where ID_DT=@ID_DT"
        Try

            Dim prs(1 - 1) As DbParameter
            ' With no argument the current ID_DT is used; if that is also 0, the statement runs
            ' with ID_DT 0.
            prs(0) = New DbParameter("ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)


            Delete_AllQTCT = Db.Execute(cSql, prs, False)
            LogHelper.SaveToDB(40, "Delete_AllQTCT ID_DT: " + CStr(IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            Call LogHelper.SaveToFile(ex.Message, "bit2QtrKhamSucKhoe.Delete_AllQTCT", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function
    Public Function Delete_All(Optional ByVal ID_DT As Long = Nothing) As Integer
        Delete_All = 0
        Dim cSql As String

        cSql = "DELETE FROM DT_QTTTSK  where ID_DT=@ID_DT"
        Try

            Dim prs(1 - 1) As DbParameter
            prs(0) = New DbParameter("ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)


            Delete_All = Db.Execute(cSql, prs, False)
            LogHelper.SaveToDB(40, "Delete ID_DT: " + CStr(IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            ' The file log labels this method's errors with the Delete source name, so they appear
            ' there mixed with single-row deletes.
            Call LogHelper.SaveToFile(ex.Message, "bit2QtrKhamSucKhoe.Delete", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' The number is joined into the SQL text instead of being passed as a parameter, and an
    ''' omitted argument gives "exec truycapdulieu_syn8 0,''". Unlike LoadTable, this returns an
    ''' empty DataTable on failure, and its errors are logged under the LoadTable name.
    ''' </summary>
    Public Function LoadID_DT(Optional ByVal ID_DT As Integer = Nothing) As DataTable
        Dim cSql As String
        Dim dtb As DataTable

        cSql = "exec truycapdulieu_syn8 " + CStr(ID_DT) & ",''"
        dtb = New DataTable
        Try
            dtb = Db.LoadTable(cSql, False)

        Catch ex As Exception
            Call LogHelper.SaveToFile(ex.Message, "bit2QtrKhamSucKhoe.LoadTable", "")
            Call Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dtb
    End Function

End Class
