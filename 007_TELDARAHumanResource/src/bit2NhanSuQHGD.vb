' Maps one row of table LST_HRM_QHGD onto eight properties and reads, writes, counts and deletes
' rows of that table, with lookups into Sys_LST_QHE joined on ID_QHE. Load and Load_ID_DT_QH fetch
' a row by ID_DT_QH and hand it to ImportFromDR, which fills the properties and maps database
' nulls to 0 or an empty string; ResetValue clears them when Load finds nothing. Most methods take
' an optional ID and fall back to the matching property when the argument is 0 or negative, so the
' instance's current state acts as the default key. Errors are logged and shown in an alert.
' Insert, Update and Delete then rethrow a new exception, while the other methods carry on and
' return the value they already held.
Imports System.Reflection
Imports TELDARA.LogManager

Public Class bit2NhanSuQHGD

#Region "Properties"
    ''' <summary>
    ''' Key of the row. Load, Delete, Exist and Load_ID_DT_QH use it when their argument is not
    ''' positive, and Insert overwrites it with the identity value of the new row.
    ''' </summary>
    Private _ID_DT_QH As Integer = 0
    ''' <summary>
    ''' ID của đối tượng quan hệ
    ''' </summary>
    ''' <value>0</value>
    ''' <returns>Integer</returns>
    Public Property ID_DT_QH() As Integer
        Get
            Return _ID_DT_QH
        End Get
        Set(value As Integer)
            _ID_DT_QH = value
        End Set
    End Property

    ''' <summary>
    ''' Used in place of an ID_DT argument of 0 or less by Exist, ExistExID, Exists_ID_DT and
    ''' Delete_QHGD_ID_DT, and written as text into the audit entries of Insert, Update and Delete.
    ''' </summary>
    Private _ID_DT As Integer = 0
    ''' <summary>
    ''' ID của đối tượng
    ''' </summary>
    ''' <value>0</value>
    ''' <returns>Integer</returns>
    Public Property ID_DT() As Integer
        Get
            Return _ID_DT
        End Get
        Set(value As Integer)
            _ID_DT = value
        End Set
    End Property

    ''' <summary>
    ''' Matched against Sys_LST_QHE.ID_QHE in LoadQHGD and Get_QHGD. Return_ID_QHE looks it up from
    ''' a MA code.
    ''' </summary>
    Private _ID_QHE As Integer = 0
    ''' <summary>
    ''' ID quan hệ
    ''' </summary>
    ''' <value>0</value>
    ''' <returns>Integer</returns>
    Public Property ID_QHE() As Integer
        Get
            Return _ID_QHE
        End Get
        Set(value As Integer)
            _ID_QHE = value
        End Set
    End Property

    Private _HO_TEN As String = ""
    ''' <summary>
    ''' Họ tên
    ''' </summary>
    ''' <value>""</value>
    ''' <returns>String</returns>
    Public Property HO_TEN() As String
        Get
            Return _HO_TEN
        End Get
        Set(value As String)
            _HO_TEN = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a String, so whatever text CStr produces from the column is stored unchanged. No
    ''' date parsing or validation is done here.
    ''' </summary>
    Private _NAM_SINH As String = ""
    ''' <summary>
    ''' Năm sinh(Ngày tháng năm)
    ''' </summary>
    ''' <value>""</value>
    ''' <returns>String</returns>
    Public Property NAM_SINH() As String
        Get
            Return _NAM_SINH
        End Get
        Set(value As String)
            _NAM_SINH = value
        End Set
    End Property

    Private _NGHE_NGHIEP As String = ""
    ''' <summary>
    ''' Nghề nghiệp
    ''' </summary>
    ''' <value>""</value>
    ''' <returns>String</returns>
    Public Property NGHE_NGHIEP() As String
        Get
            Return _NGHE_NGHIEP
        End Get
        Set(value As String)
            _NGHE_NGHIEP = value
        End Set
    End Property

    Private _NAM_MAT As String = ""
    ''' <summary>
    ''' Năm mất
    ''' </summary>
    ''' <value>""</value>
    ''' <returns>String</returns>
    Public Property NAM_MAT() As String
        Get
            Return _NAM_MAT
        End Get
        Set(value As String)
            _NAM_MAT = value
        End Set
    End Property

    Private _GHI_CHU_DC As String = ""
    ''' <summary>
    ''' Ghi chú đối chiếu
    ''' </summary>
    ''' <value>""</value>
    ''' <returns>String</returns>
    Public Property GHI_CHU_DC() As String
        Get
            Return _GHI_CHU_DC
        End Get
        Set(value As String)
            _GHI_CHU_DC = value
        End Set
    End Property


#End Region

#Region "Contructor"
    ''' <summary>
    ''' Contructor
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Contructor
    ''' </summary>
    Public Sub New(ID_DT_QH As Integer, ID_DT As Integer, ID_QHE As Integer, HO_TEN As String, NAM_SINH As String, NGHE_NGHIEP As String, NAM_MAT As String, GHI_CHU_DC As String)
        ' The parameters have the same names as the properties, so Me. is required. Without it,
        ' each line would assign a parameter to itself and leave the object unchanged.
        Me.ID_DT_QH = ID_DT_QH
        Me.ID_DT = ID_DT
        Me.ID_QHE = ID_QHE
        Me.HO_TEN = HO_TEN
        Me.NAM_SINH = NAM_SINH
        Me.NGHE_NGHIEP = NGHE_NGHIEP
        Me.NAM_MAT = NAM_MAT
        Me.GHI_CHU_DC = GHI_CHU_DC
    End Sub

#End Region

#Region "Methods"
    ''' <summary>
    ''' Load
    ''' </summary>
    Public Sub Load(Optional ByVal ID_DT_QH As Integer = 0)
        ' WITH (NOLOCK) is a SQL Server hint that reads without shared locks, so the row may
        ' reflect uncommitted changes.
        Dim sSQL As String = "SELECT * FROM LST_HRM_QHGD WITH (NOLOCK) WHERE ID_DT_QH=@ID_DT_QH"
        Try
            Dim arrDbParam(0) As CoreLib.DbParameter
            ' A value of 0 or less falls back to the instance key. For example, with Me.ID_DT_QH =
            ' 12, both Load() and Load(-3) query for 12.
            arrDbParam(0) = New CoreLib.DbParameter("@ID_DT_QH", IIf(ID_DT_QH > 0, ID_DT_QH, Me.ID_DT_QH))
            Dim dt As DataTable = CoreLib.Db.LoadTable(sSQL, arrDbParam)
            ' Only the first row is imported. When no row matches, ResetValue sets ID_DT_QH to 0
            ' as well, so a later Load() without an argument queries for key 0.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' The exception is not rethrown, so the caller cannot tell a failed load from a
            ' successful one. The properties keep whatever values they had before the call.
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' LoadTable
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String = ""
        Dim dt As DataTable = Nothing
        Try
            dt = CoreLib.Db.LoadTable(sSQL)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information)
        End Try
        ' dt is still Nothing if LoadTable threw. In that case callers get Nothing, unlike
        ' LoadQHGD and Get_QHGD, which start from a new empty DataTable.
        Return dt
    End Function

    ''' <summary>
    ''' Insert
    ''' </summary>
    Public Function Insert() As Integer
        Dim iResult As Integer = 0
        Dim sSQL As String = ""
        Try
            ' Seven parameters, indices 0 to 6. ID_DT_QH is left out because the key is read back
            ' from @@IDENTITY after the insert.
            Dim arrDbParam(6) As CoreLib.DbParameter
            arrDbParam(0) = New CoreLib.DbParameter("@ID_DT", ID_DT)
            arrDbParam(1) = New CoreLib.DbParameter("@ID_QHE", ID_QHE)
            arrDbParam(2) = New CoreLib.DbParameter("@HO_TEN", HO_TEN)
            arrDbParam(3) = New CoreLib.DbParameter("@NAM_SINH", NAM_SINH)
            arrDbParam(4) = New CoreLib.DbParameter("@NGHE_NGHIEP", NGHE_NGHIEP)
            arrDbParam(5) = New CoreLib.DbParameter("@NAM_MAT", NAM_MAT)
            arrDbParam(6) = New CoreLib.DbParameter("@GHI_CHU_DC", GHI_CHU_DC)
            iResult = CoreLib.Db.Execute(sSQL, arrDbParam)
            ' @@IDENTITY is the last identity value generated in the session. Storing it in
            ' ID_DT_QH lets a following Update or argument-less Delete target the row just
            ' inserted.
            ID_DT_QH = CInt(CoreLib.Db.ExecuteScalar("SELECT @@IDENTITY"))
            ' Audit entry with code 21. The subject text is Me.ID_DT converted to a string by
            ' concatenating it with "". Update uses code 31 and Delete uses code 40.
            CoreLib.LogHelper.SaveToDB(21, _
                "" & Me.ID_DT, _
                "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information)
            ' A new plain Exception carrying only the message replaces the original, so its type
            ' and stack trace are lost. The user has already seen the alert by the time the caller
            ' catches this.
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function
    ''' <summary>
    ''' Update
    ''' </summary>
    Public Function Update() As Integer
        Dim iResult As Integer = 0
        Dim sSQL As String = ""
        Try
            ' Eight parameters, including the key. Unlike Load and Delete, the key comes only from
            ' the property, so ID_DT_QH must be set first, for example by Load or Insert.
            Dim arrDbParam(7) As CoreLib.DbParameter
            arrDbParam(0) = New CoreLib.DbParameter("@ID_DT_QH", ID_DT_QH)
            arrDbParam(1) = New CoreLib.DbParameter("@ID_DT", ID_DT)
            arrDbParam(2) = New CoreLib.DbParameter("@ID_QHE", ID_QHE)
            arrDbParam(3) = New CoreLib.DbParameter("@HO_TEN", HO_TEN)
            arrDbParam(4) = New CoreLib.DbParameter("@NAM_SINH", NAM_SINH)
            arrDbParam(5) = New CoreLib.DbParameter("@NGHE_NGHIEP", NGHE_NGHIEP)
            arrDbParam(6) = New CoreLib.DbParameter("@NAM_MAT", NAM_MAT)
            arrDbParam(7) = New CoreLib.DbParameter("@GHI_CHU_DC", GHI_CHU_DC)
            iResult = CoreLib.Db.Execute(sSQL, arrDbParam)
            CoreLib.LogHelper.SaveToDB(31, _
                "" & Me.ID_DT, _
                "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information)
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Delete
    ''' </summary>
    Public Function Delete(Optional ByVal ID_DT_QH As Integer = 0) As Integer
        Dim iResult As Integer = 0
        Dim sSQL As String = ""
        Try
            Dim arrDbParam(0) As CoreLib.DbParameter
            ' The audit text below always uses Me.ID_DT, whatever ID_DT_QH argument is passed.
            arrDbParam(0) = New CoreLib.DbParameter("@ID_DT_QH", IIf(ID_DT_QH > 0, ID_DT_QH, Me.ID_DT_QH))
            iResult = CoreLib.Db.Execute(sSQL, arrDbParam)
            CoreLib.LogHelper.SaveToDB(40, _
                "" & Me.ID_DT, _
                "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information)
            ' As in Insert, the caller receives a plain Exception after the alert has been shown.
            Throw New Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Exist
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Function Exist(Optional ByVal ID_DT_QH As Integer = 0, Optional ByVal ID_DT As Integer = 0) As Boolean
        Dim sSQL As String = ""
        Try
            Dim arrDbParam(1) As CoreLib.DbParameter
            ' Each ID falls back independently to its property. The result is True only for a
            ' positive count, and an error also returns False, the same as "not found".
            arrDbParam(0) = New CoreLib.DbParameter("@ID_DT_QH", IIf(ID_DT_QH > 0, ID_DT_QH, Me.ID_DT_QH))
            arrDbParam(1) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            If CInt(CoreLib.Db.ExecuteScalar(sSQL, arrDbParam)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Counts rows that match both IDs while leaving out one ID_DT_QH. With no ID_DT_QH or
    ''' ExID_DT_QH argument, both parameters become Me.ID_DT_QH, so "ID_DT_QH = x AND ID_DT_QH
    ''' &lt;&gt; x" matches nothing and the result is False. For example, ExistExID(5, 9, 7) is True
    ''' when a row with ID_DT 9 and ID_DT_QH 5 exists, because 5 differs from 7.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ID_DT_QH As Integer = 0, Optional ByVal ID_DT As Integer = 0, Optional ByVal ExID_DT_QH As Integer = 0) As Boolean
        Dim sSQL As String = "SELECT Count(*) FROM LST_HRM_QHGD WITH (NOLOCK) WHERE (ID_DT= @ID_DT) AND (ID_DT_QH=@ID_DT_QH) AND (ID_DT_QH<>@ExID_DT_QH)"
        Try
            Dim arrDbParam(2) As CoreLib.DbParameter
            arrDbParam(0) = New CoreLib.DbParameter("@ID_DT_QH", IIf(ID_DT_QH > 0, ID_DT_QH, Me.ID_DT_QH))
            arrDbParam(1) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            ' An ExID_DT_QH of 0 falls back to Me.ID_DT_QH. The count covers rows of employee
            ' @ID_DT with @ID_DT_QH, leaving out the row @ExID_DT_QH.
            arrDbParam(2) = New CoreLib.DbParameter("@ExID_DT_QH", IIf(ExID_DT_QH > 0, ExID_DT_QH, Me.ID_DT_QH))

            ' Any positive count gives True. An exception skips to the alert and returns False.
            If CInt(CoreLib.Db.ExecuteScalar(sSQL, arrDbParam)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' ImportFromDR
    ''' </summary>
    Public Sub ImportFromDR(ByVal drLST_HRM_QHGD As DataRow)
        Try

            ' Columns are read by name in order. If a column is missing or a cast fails, the
            ' exception is caught and the properties already assigned keep their new values while
            ' the rest keep their old ones.
            If IsDBNull(drLST_HRM_QHGD("ID_DT_QH")) Then
                ID_DT_QH = 0
            Else
                ID_DT_QH = CInt(drLST_HRM_QHGD("ID_DT_QH"))
            End If

            If IsDBNull(drLST_HRM_QHGD("ID_DT")) Then
                ID_DT = 0
            Else
                ID_DT = CInt(drLST_HRM_QHGD("ID_DT"))
            End If

            If IsDBNull(drLST_HRM_QHGD("ID_QHE")) Then
                ID_QHE = 0
            Else
                ID_QHE = CInt(drLST_HRM_QHGD("ID_QHE"))
            End If
            If IsDBNull(drLST_HRM_QHGD("HO_TEN")) Then
                HO_TEN = ""
            Else
                HO_TEN = CStr(drLST_HRM_QHGD("HO_TEN"))
            End If

            If IsDBNull(drLST_HRM_QHGD("NAM_SINH")) Then
                NAM_SINH = ""
            Else
                ' CStr converts non-string column values as well. A date column, for example,
                ' becomes text in the current culture's format.
                NAM_SINH = CStr(drLST_HRM_QHGD("NAM_SINH"))
            End If

            If IsDBNull(drLST_HRM_QHGD("NGHE_NGHIEP")) Then
                NGHE_NGHIEP = ""
            Else
                NGHE_NGHIEP = CStr(drLST_HRM_QHGD("NGHE_NGHIEP"))
            End If

            If IsDBNull(drLST_HRM_QHGD("NAM_MAT")) Then
                NAM_MAT = ""
            Else
                NAM_MAT = CStr(drLST_HRM_QHGD("NAM_MAT"))
            End If

            If IsDBNull(drLST_HRM_QHGD("GHI_CHU_DC")) Then
                GHI_CHU_DC = ""
            Else
                GHI_CHU_DC = CStr(drLST_HRM_QHGD("GHI_CHU_DC"))
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' ResetValue
    ''' </summary>
    Public Sub ResetValue()
        Try

            ' These values match the field initializers, so after a reset the object is equal to a
            ' newly constructed one.
            ID_DT_QH = 0
            ID_DT = 0
            ID_QHE = 0
            HO_TEN = ""
            NAM_SINH = ""
            NGHE_NGHIEP = ""
            NAM_MAT = ""
            GHI_CHU_DC = ""

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            CoreLib.Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information)
        End Try

    End Sub
#End Region

    Public Function LoadQHGD(ByVal ID_DT As Integer) As DataTable
        Dim dt As DataTable
        ' SELECT * together with the listed columns returns some columns twice, and HO_TEN is also
        ' aliased as HO_TEN_DT. The inner join drops rows whose ID_QHE has no match in
        ' Sys_LST_QHE. ID_DT is an Integer, so only digits are concatenated into the text.
        Dim sSQL As String = "SELECT *, dbo.LST_HRM_QHGD.ID_DT_QH,dbo.LST_HRM_QHGD.ID_DT,dbo.LST_HRM_QHGD.ID_QHE, dbo.LST_HRM_QHGD.HO_TEN as HO_TEN_DT, dbo.Sys_LST_QHE.MA, dbo.Sys_LST_QHE.TEN, dbo.LST_HRM_QHGD.NAM_SINH, dbo.LST_HRM_QHGD.NGHE_NGHIEP, dbo.LST_HRM_QHGD.NAM_MAT" & _
            " FROM dbo.LST_HRM_QHGD WITH (NOLOCK) INNER JOIN dbo.Sys_LST_QHE WITH (NOLOCK) ON dbo.LST_HRM_QHGD.ID_QHE=dbo.Sys_LST_QHE.ID_QHE" & _
            " WHERE (dbo.LST_HRM_QHGD.ID_DT=" & ID_DT & ")"
        ' Starting from an empty table means a failed load returns zero rows instead of Nothing.
        dt = New DataTable
        Try
            dt = CoreLib.Db.LoadTable(sSQL)
        Catch ex As Exception
            ' The methods from here on log to a file through LogHelper instead of LogService, and
            ' alert with the bare message without the Message_Error prefix.
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information)
        End Try
        Return dt

    End Function


    Public Function Get_QHGD(ByVal ID_DT As Integer, state As Boolean) As DataTable
        Dim dt As DataTable
        Dim sSQL As String = ""
            dt = New DataTable
            sSQL = "SELECT * from LST_HRM_QHGD" +
                   " WHERE ID_DT=" & ID_DT & "" & " order by LST_HRM_QHGD.ID_DT_QH desc"
            ' Both branches join the two tables through a WHERE condition, which acts as an inner
            ' join. When state is True the order is not specified; otherwise the rows come with
            ' the highest ID_DT_QH first.
            If state Then
                sSQL = "SELECT * from LST_HRM_QHGD,Sys_LST_QHE" +
                       " WHERE LST_HRM_QHGD.ID_QHE=Sys_LST_QHE.ID_QHE and LST_HRM_QHGD.ID_DT=" & ID_DT & ""
            Else
                sSQL = "SELECT * from LST_HRM_QHGD,Sys_LST_QHE" +
                       " WHERE LST_HRM_QHGD.ID_QHE=Sys_LST_QHE.ID_QHE and LST_HRM_QHGD.ID_DT=" & ID_DT & " order by LST_HRM_QHGD.ID_DT_QH desc"
            End If

        Try
            dt = CoreLib.Db.LoadTable(sSQL)
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information)
        End Try
        Return dt
    End Function

    Public Function Get_Qhe() As DataTable
        ' Returns ID_QHE, MA and TEN for every row of Sys_LST_QHE, ordered by THU_TU.
        Dim sSQl As String = "SELECT ID_QHE, MA, TEN FROM dbo.Sys_LST_QHE WITH (NOLOCK)" & _
            " ORDER BY THU_TU"
        Dim dt As New DataTable
        Try
            dt = CoreLib.Db.LoadTable(sSQl)
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information)
        End Try
        Return dt
    End Function

    Public Function Load_ID_DT_QH(ByVal ID_DT_QH As Integer) As DataTable
        Dim sSQL As String = "SELECT * FROM LST_HRM_QHGD WITH (NOLOCK) WHERE ID_DT_QH=@ID_DT_QH"
        Dim dt As DataTable = Nothing
        Try
            Dim arrDbParam(0) As CoreLib.DbParameter
            ' Same key fallback as Load. The table is also returned, so the caller can check its
            ' Rows.Count, but it is Nothing if the load threw.
            arrDbParam(0) = New CoreLib.DbParameter("@ID_DT_QH", IIf(ID_DT_QH > 0, ID_DT_QH, Me.ID_DT_QH))
            dt = CoreLib.Db.LoadTable(sSQL, arrDbParam)
            ' Unlike Load, zero rows leave the properties unchanged because there is no ResetValue
            ' call.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information)
        End Try
        Return dt
    End Function

    Public Function Return_ID_QHE(ByVal MA As String) As Integer
        Dim sSQL As String = "SELECT * FROM Sys_LST_QHE WHERE MA=@MA"
        Dim dt As New DataTable
        Try
            Dim arrDbParam(0) As CoreLib.DbParameter
            arrDbParam(0) = New CoreLib.DbParameter("@MA", MA)
            dt = CoreLib.Db.LoadTable(sSQL, arrDbParam)
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information)
        End Try
        ' After an error dt is still the empty table created above, so the result is 0, the same
        ' value as an unknown MA. If several rows share a MA, the first row's ID_QHE is returned.
        If dt.Rows.Count <> 0 Then
            Return CInt(dt.Rows(0)("ID_QHE"))
        Else
            Return 0
        End If
    End Function

    Public Function Exists_ID_DT(Optional ByVal ID_DT As Integer = 0) As Boolean
        ' Unlike the other count queries, this one has no NOLOCK hint, so it takes normal shared
        ' locks.
        Dim sSQL As String = "SELECT Count(*) FROM LST_HRM_QHGD WHERE ID_DT=@ID_DT"
        Try
            Dim arrDbParam(0) As CoreLib.DbParameter
            arrDbParam(0) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
            If CInt(CoreLib.Db.ExecuteScalar(sSQL, arrDbParam)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information)
        End Try
        Return False
    End Function

    Public Function Delete_QHGD_ID_DT(ByVal ID_DT As Integer, Optional ByVal ID_QHE As Integer = 0) As Integer
        Dim iResult As Integer = 0
        Dim sSQL As String
        Dim sSQL_QHE As String
        ' A non-zero ID_QHE deletes only that ID_QHE for the given ID_DT, while 0 deletes every
        ' row of ID_DT. A negative ID_QHE passes this test and is then replaced by Me.ID_QHE. For
        ' example, with ID_QHE = -1 and Me.ID_QHE = 3, the rows with ID_QHE 3 are deleted.
        If ID_QHE <> 0 Then
            sSQL_QHE = "DELETE FROM LST_HRM_QHGD WHERE ID_DT=@ID_DT and ID_QHE=@ID_QHE"
            Try
                Dim arrDbPara(1) As CoreLib.DbParameter
                ' If both the argument and Me.ID_DT are 0, the delete targets rows whose ID_DT is
                ' 0.
                arrDbPara(0) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
                arrDbPara(1) = New CoreLib.DbParameter("@ID_QHE", IIf(ID_QHE > 0, ID_QHE, Me.ID_QHE))
                iResult = CoreLib.Db.Execute(sSQL_QHE, arrDbPara)
                ' The audit text repeats the same fallbacks, for example "ID_DT: 15 ID_QHE: 3".
                ' IIf returns Object, and & converts it to text.
                CoreLib.LogHelper.SaveToDB(40, "ID_DT: " & IIf(ID_DT > 0, ID_DT, Me.ID_DT) & " ID_QHE: " & IIf(ID_QHE > 0, ID_QHE, Me.ID_QHE), "", "", "", "")
            Catch ex As Exception
                ' The error is not rethrown, so iResult stays 0.
                CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
                CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information)
            End Try
        Else
            sSQL = "DELETE FROM LST_HRM_QHGD WHERE ID_DT=@ID_DT"
            Try
                Dim arrDbPara(0) As CoreLib.DbParameter
                arrDbPara(0) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT))
                iResult = CoreLib.Db.Execute(sSQL, arrDbPara)
                CoreLib.LogHelper.SaveToDB(40, "ID_DT: " & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")
            Catch ex As Exception
                CoreLib.LogHelper.SaveToFile(ex.Message, "", "")
                CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Information)
            End Try
        End If
        ' Returns the value from CoreLib.Db.Execute, or 0 when that call failed or was never
        ' reached.
        Return iResult
    End Function

End Class
