''' <summary>
''' Maps rows of the DT_QuaTrinh table to one in-memory record and back. The private fields hold one
''' row's values and the properties expose them, while the data methods read or write the table
''' through CoreLib.Db with named parameters. Load fetches a row by ID_QTDT and copies it into the
''' fields through GETfromDR. Insert and Update write the fields back, and Insert stores the
''' generated key so later Update or Delete calls target the new row. Keyed methods take an optional
''' key and fall back to the instance's own field when the argument is zero or less. Each method
''' that queries the database catches its own exceptions, logs the message to file and shows an
''' alert without rethrowing, so callers only see a zero status, False, Nothing or an empty table.
''' </summary>
Public Class bit2QTrDaoTao
    Dim m_ID_QTDT As Integer
    Dim m_ID_DT As Integer
    Dim m_NGAYBD_DT As DateTime
    Dim m_NGAYKT_DT As DateTime
    Dim m_ND_DT As String
    Dim m_NOI_DT As String
    Dim m_KQ_DT As String
    Dim m_KP_DT As String

    ''' <summary>
    ''' Zeros both keys and blanks the strings; the two date fields keep the Date default, which is
    ''' the same value ResetValue assigns through Nothing.
    ''' </summary>
    Public Sub New()
        m_ID_QTDT = 0
        m_ID_DT = 0
        m_ND_DT = ""
        m_NOI_DT = ""
        m_KQ_DT = ""
        m_KP_DT = ""
    End Sub
    ''' <summary>
    ''' Copies every value as given, with no check that the end date follows the start date.
    ''' </summary>
    Sub New(ByVal ID_QTDT As Integer, ByVal ID_DT As Integer, ByVal NGAYBD_DT As Date, ByVal NGAYKT_DT As Date, ByVal ND_DT As String, ByVal NOI_DT As String, ByVal KQ_DT As String, ByVal KP_DT As String)
        m_ID_QTDT = ID_QTDT
        m_ID_DT = ID_DT
        m_NGAYBD_DT = NGAYBD_DT
        m_NGAYKT_DT = NGAYKT_DT
        m_ND_DT = ND_DT
        m_NOI_DT = NOI_DT
        m_KQ_DT = KQ_DT
        m_KP_DT = KP_DT
    End Sub
#Region " Properties "
    Public Property ID_QTDT() As Integer
        Get
            Return m_ID_QTDT
        End Get

        Set(Value As Integer)
            m_ID_QTDT = value
        End Set
    End Property

    Public Property ID_DT() As Integer
        Get
            Return m_ID_DT
        End Get

        Set(Value As Integer)
            m_ID_DT = value
        End Set
    End Property

    Public Property NGAYBD_DT() As Date
        Get
            Return m_NGAYBD_DT
        End Get

        Set(Value As Date)
            m_NGAYBD_DT = value
        End Set
    End Property

    Public Property NGAYKT_DT() As Date
        Get
            Return m_NGAYKT_DT
        End Get

        Set(Value As Date)
            m_NGAYKT_DT = value
        End Set
    End Property

    Public Property ND_DT() As String
        Get
            Return m_ND_DT
        End Get
        Set(Value As String)
            m_ND_DT = value
        End Set
    End Property
    Public Property NOI_DT() As String
        Get
            Return m_NOI_DT
        End Get
        Set(Value As String)
            m_NOI_DT = value
        End Set
    End Property
    Public Property KQ_DT() As String
        Get
            Return m_KQ_DT
        End Get
        Set(Value As String)
            m_KQ_DT = Value
        End Set
    End Property
    Public Property KP_DT() As String
        Get
            Return m_KP_DT
        End Get
        Set(value As String)
            m_KP_DT = value
        End Set
    End Property
#End Region

    Public Sub Load(Optional ByVal ID_QTDT As Long = 0)
        Dim SQL As String = "Select * from DT_QuaTrinh where 1=1 AND ID_QTDT = @ID_QTDT"
        Try
            Dim [ParamArray](0) As CoreLib.DbParameter
            ' IIf picks the argument when it is above zero, else the current field. For example,
            ' Load(15) queries key 15 even if ID_QTDT is 7, while Load() with ID_QTDT 7 queries 7.
            [ParamArray](0) = New CoreLib.DbParameter("ID_QTDT", IIf(ID_QTDT > 0, ID_QTDT, Me.ID_QTDT))

            Dim Reader As DataTable = CoreLib.Db.LoadTable(SQL, [ParamArray])
            ' When no row matches, the fields keep their previous values, so call ResetValue first
            ' if stale data must not remain.
            If (Reader.Rows.Count > 0) Then
                GETfromDR(Reader.Rows(0))
            End If
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Public Function LoadTable() As DataTable
        Dim sqlTasklist As String

        sqlTasklist = "Select * from DT_QuaTrinh"

        Dim Reader As DataTable = Nothing
        Try
            ' On failure Reader is still Nothing, so the caller receives Nothing rather than an
            ' empty table.
            Reader = CoreLib.Db.LoadTable(sqlTasklist)
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return Reader
    End Function

    Public Function Insert() As Integer
        Dim Status As Integer
        Dim SQL As String

        Status = 0

        SQL = "Insert into DT_QuaTrinh(ID_DT,NGAYBD_DT,NGAYKT_DT,ND_DT,NOI_DT,KQ_DT,KP_DT) values(@ID_DT,@NGAYBD_DT,@NGAYKT_DT,@ND_DT,@NOI_DT,@KQ_DT,@KP_DT)"
        Try
            ' A bound of 6 gives seven slots, one per inserted column; ID_QTDT is left out because
            ' the table generates it.
            Dim [ParamArray](6) As CoreLib.DbParameter
            [ParamArray](0) = New CoreLib.DbParameter("ID_DT", Me.ID_DT)
            [ParamArray](1) = New CoreLib.DbParameter("NGAYBD_DT", Me.NGAYBD_DT)
            [ParamArray](2) = New CoreLib.DbParameter("NGAYKT_DT", Me.NGAYKT_DT)
            [ParamArray](3) = New CoreLib.DbParameter("ND_DT", Me.ND_DT)
            [ParamArray](4) = New CoreLib.DbParameter("NOI_DT", Me.NOI_DT)
            [ParamArray](5) = New CoreLib.DbParameter("KQ_DT", Me.KQ_DT)
            [ParamArray](6) = New CoreLib.DbParameter("KP_DT", Me.KP_DT)
            Status = CoreLib.Db.Execute(SQL, [ParamArray])
            ' Reads back the identity value produced by the insert and stores it in ID_QTDT, which
            ' Update, Delete and Exist then use by default.
            ID_QTDT = CoreLib.Db.ExecuteScalar("Select @@Identity")
            Application.DoEvents()
            ' The log entry carries code 21 and the new key; Update uses 31 and the delete methods
            ' use 40.
            CoreLib.LogHelper.SaveToDB(21, "ID_QTDT:= " & Me.ID_QTDT)
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        ' Status holds whatever Execute returned. It stays 0 only if the exception happens before
        ' Execute completes.
        Return Status
    End Function
    Public Function Update() As Integer
        Dim Status As Integer
        Dim SQL As String

        Status = 0

        SQL = "Update DT_QuaTrinh set ID_DT=@ID_DT,NGAYBD_DT=@NGAYBD_DT,NGAYKT_DT=@NGAYKT_DT,ND_DT=@ND_DT,NOI_DT=@NOI_DT,KQ_DT=@KQ_DT,KP_DT=@KP_DT where ID_QTDT=@ID_QTDT"
        Try
            ' A bound of 7 gives eight parameters; ID_QTDT is used only in the WHERE clause, so
            ' the key itself is never changed.
            Dim [ParamArray](7) As CoreLib.DbParameter
            [ParamArray](0) = New CoreLib.DbParameter("ID_QTDT", Me.ID_QTDT)
            [ParamArray](1) = New CoreLib.DbParameter("ID_DT", Me.ID_DT)
            [ParamArray](2) = New CoreLib.DbParameter("NGAYBD_DT", Me.NGAYBD_DT)
            [ParamArray](3) = New CoreLib.DbParameter("NGAYKT_DT", Me.NGAYKT_DT)
            [ParamArray](4) = New CoreLib.DbParameter("ND_DT", Me.ND_DT)
            [ParamArray](5) = New CoreLib.DbParameter("NOI_DT", Me.NOI_DT)
            [ParamArray](6) = New CoreLib.DbParameter("KQ_DT", Me.KQ_DT)
            [ParamArray](7) = New CoreLib.DbParameter("KP_DT", Me.KP_DT)
            ' An ID_QTDT with no matching row updates nothing, and Status reports what Execute
            ' returned for that.
            Status = CoreLib.Db.Execute(SQL, [ParamArray])
            CoreLib.LogHelper.SaveToDB(31, "ID_QTDT:= " & Me.ID_QTDT)
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return Status
    End Function
    Public Function Delete(Optional ByVal ID_QTDT As Long = 0) As Integer
        Dim Status As Integer
        Dim SQL As String

        Status = 0

        SQL = "Delete DT_QuaTrinh where 1=1 AND ID_QTDT = @ID_QTDT"
        Try
            Dim [ParamArray](0) As CoreLib.DbParameter
            ' The same fallback applies as in Load, so calling Delete() with ID_QTDT still 0 sends
            ' 0 as the key.
            [ParamArray](0) = New CoreLib.DbParameter("ID_QTDT", IIf(ID_QTDT > 0, ID_QTDT, Me.ID_QTDT))
            Status = CoreLib.Db.Execute(SQL, [ParamArray])
            ' The log repeats the fallback expression so it records the key actually used in the
            ' delete.
            CoreLib.LogHelper.SaveToDB(40, "ID_QTDT:= " & IIf(ID_QTDT > 0, ID_QTDT, Me.ID_QTDT))
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return Status
    End Function
    Public Function Exist(Optional ByVal ID_QTDT As Long = 0) As Boolean
        Dim SQL As String = "Select * from DT_QuaTrinh where 1=1 AND ID_QTDT = @ID_QTDT"
        Try
            Dim [ParamArray](0) As CoreLib.DbParameter
            [ParamArray](0) = New CoreLib.DbParameter("ID_QTDT", IIf(ID_QTDT > 0, ID_QTDT, Me.ID_QTDT))

            ' A row with that key counts as a match.
            If (CoreLib.Db.LoadTable(SQL, [ParamArray]).Rows.Count > 0) Then
                Exist = True
                Exit Function
            End If
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        ' Reached both when no row matched and after a caught exception, so False cannot
        ' distinguish "absent" from "query failed".
        Exist = False
    End Function

    Public Sub GETfromDR(ByVal drlstDT_QTDT As DataRow)
        Try
            ' The key, ID_DT and date columns are copied only when not DBNull. For example, a null
            ' NGAYKT_DT keeps whatever end date the object already held.
            If (Not IsDBNull(drlstDT_QTDT("ID_QTDT"))) Then
                ID_QTDT = drlstDT_QTDT("ID_QTDT")
            End If
            If (Not IsDBNull(drlstDT_QTDT("ID_DT"))) Then
                ID_DT = drlstDT_QTDT("ID_DT")
            End If
            If (Not IsDBNull(drlstDT_QTDT("NGAYBD_DT"))) Then
                NGAYBD_DT = drlstDT_QTDT("NGAYBD_DT")
            End If
            If (Not IsDBNull(drlstDT_QTDT("NGAYKT_DT"))) Then
                NGAYKT_DT = drlstDT_QTDT("NGAYKT_DT")
            End If

            ' These text columns go through ToString instead, so a DBNull becomes an empty string
            ' rather than leaving the old value.
            ND_DT = drlstDT_QTDT("ND_DT").ToString
            NOI_DT = drlstDT_QTDT("NOI_DT").ToString
            KQ_DT = drlstDT_QTDT("KQ_DT").ToString
            KP_DT = drlstDT_QTDT("KP_DT").ToString
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Public Sub ResetValue()
        Try
            ' Restores the same state as the parameterless constructor, so a reused object does
            ' not carry values into the next Load or Insert.
            ID_QTDT = 0
            ID_DT = 0
            NGAYBD_DT = Nothing
            NGAYKT_DT = Nothing
            ND_DT = ""
            NOI_DT = ""
            KQ_DT = ""
            KP_DT = ""
        Catch ex As Exception
            ' Unlike the other methods, this one logs through LogManager with the method name and
            ' prefixes the alert with CoreLib.App.Message_Error.
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same statement, with the same fallback, as Delete_All. The two differ only in the
    ''' text written to the log.
    ''' </summary>
    Public Function Delete_AllQTCT(Optional ByVal ID_DT As Long = 0) As Integer
        Dim Status As Integer
        Dim SQL As String

        Status = 0

        SQL = "Delete DT_QuaTrinh where 1=1 AND ID_DT = @ID_DT"

        Try
            Dim [ParamArray](0) As CoreLib.DbParameter
            ' Removes every row for the resolved ID_DT. If both the argument and the field are 0,
            ' rows whose ID_DT is 0 are targeted.
            [ParamArray](0) = New CoreLib.DbParameter("ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            Status = CoreLib.Db.Execute(SQL, [ParamArray])

            CoreLib.LogHelper.SaveToDB(40, "ID_DT=" & IIf(ID_DT > 0, ID_DT, Me.ID_DT))
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return Status
    End Function
    Public Function Delete_All(Optional ByVal ID_DT As Long = 0) As Integer
        Dim Status As Integer
        Dim SQL As String

        Status = 0

        SQL = "Delete DT_QuaTrinh where 1=1 AND ID_DT = @ID_DT"

        Try
            Dim [ParamArray](0) As CoreLib.DbParameter
            ' Uses the same key fallback as Delete_AllQTCT; the returned Status comes from
            ' Execute.
            [ParamArray](0) = New CoreLib.DbParameter("ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            Status = CoreLib.Db.Execute(SQL, [ParamArray])

            CoreLib.LogHelper.SaveToDB(40, "ID_DT:= " & IIf(ID_DT > 0, ID_DT, Me.ID_DT))
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return Status
    End Function
    Public Function LoadID_DT(Optional ByVal ID_DT As Integer = 0) As DataTable
        Dim SQL As String

        ' The integer is placed directly into the text with no fallback to the field, so
        ' LoadID_DT() queries ID_DT=0. Rows come back oldest start date first.
        SQL = "Select * from DT_QuaTrinh where ID_DT=" & ID_DT & " order by NGAYBD_DT asc"
        Dim dt As New DataTable

        Try
            ' On failure dt remains the new empty table, unlike LoadTable, which returns Nothing.
            dt = CoreLib.Db.LoadTable(SQL)
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    Public Function LoadBP(Optional ByVal ID_BP_ME As Integer = 0) As DataTable
        Dim SQL As String

        ' A zero argument, the default, selects every row of DT_QuaTrinh.
        If ID_BP_ME = 0 Then
            SQL = "Select * from DT_QuaTrinh where 1=1"
        Else
            SQL = "" & ID_BP_ME & ""
        End If
        Dim dt As New DataTable

        Try
            dt = CoreLib.Db.LoadTable(SQL)
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    Function LoadID_DT_Print(Optional ByVal m_ID_DT As Integer = 0) As String
        Dim SQL As String
        ' Only builds and returns the query text without running it. It sorts newest start date
        ' first, the reverse of LoadID_DT. The parameter m_ID_DT hides the field of the same name,
        ' so the field is not read.
        SQL = "Select * from DT_QuaTrinh where ID_DT=" & m_ID_DT & " order by NGAYBD_DT desc"
        Return SQL
    End Function

End Class
