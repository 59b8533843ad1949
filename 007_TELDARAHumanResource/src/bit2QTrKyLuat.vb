' Holds one disciplinary record for a staff member and moves it to and from the database through
' stored procedures called via Db. A caller fills the properties, either directly or through
' GETfromDR after Load, and then calls Insert, Update or Delete. Insert stores the new key back
' into ID_QTKL, so later Update, Delete and Exist calls made without an ID act on that row.
' Methods with an optional ID use the argument when it is positive and otherwise fall back to the
' matching property. Every database method catches its own exceptions, writes the message to a log
' file and shows an alert, so callers get a default return value instead of an exception.
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Imports System.Reflection

Public Class bit2QTrKyLuat
    ''' <summary>
    ''' Key of the disciplinary row. It is 0 after New() or ResetValue, and it is the fallback key
    ''' for Load, Delete and Exist when they get no positive argument.
    ''' </summary>
    Private _ID_QTKL As Integer
    ''' <summary>
    ''' Key of the staff member the record belongs to. Delete_All and Delete_AllQTCT fall back to
    ''' it.
    ''' </summary>
    Private _ID_DT As Integer
    Private _SO_QD As String
    Private _NGUOI_KQD As String
    Private _NGAY_KQD As DateTime
    Private _LYDO_KL As String
    Private _HTHUC_KL As String
    Private _GHICHU As String
    ''' <summary>
    ''' Strings start empty rather than Nothing. NGAY_KQD is left at DateTime.MinValue, which the
    ''' 1753 test in Insert and Update catches.
    ''' </summary>
    Public Sub New()
        _SO_QD = ""
        _NGUOI_KQD = ""
        _HTHUC_KL = ""
        _ID_DT = 0
        _LYDO_KL = ""
        _GHICHU = ""
        _ID_QTKL = 0
    End Sub
    ''' <summary>
    ''' Copies each argument straight into its field without any checks.
    ''' </summary>
    Sub New(ByVal ID_QTKL As Integer, ByVal ID_DT As Integer, ByVal SO_QD As String, ByVal NGUOI_KQD As String, ByVal NGAY_KQD As DateTime, ByVal LYDO_KL As String, ByVal HTHUC_KL As String, ByVal GHICHU As String)
        Me._ID_QTKL = ID_QTKL
        Me._ID_DT = ID_DT
        Me._SO_QD = SO_QD
        Me._NGUOI_KQD = NGUOI_KQD
        Me._NGAY_KQD = NGAY_KQD
        Me._LYDO_KL = LYDO_KL
        Me._HTHUC_KL = HTHUC_KL
        Me._GHICHU = GHICHU
    End Sub
    Public Property ID_QTKL() As Integer
        Get
            Return _ID_QTKL
        End Get
        Set(ByVal Value As Integer)
            _ID_QTKL = Value
        End Set
    End Property
    Public Property ID_DT() As Integer
        Get
            Return _ID_DT
        End Get
        Set(ByVal Value As Integer)
            _ID_DT = Value
        End Set
    End Property
    Public Property SO_QD() As String
        Get
            Return _SO_QD
        End Get
        Set(ByVal Value As String)
            _SO_QD = Value
        End Set
    End Property
    Public Property NGUOI_KQD() As String
        Get
            Return _NGUOI_KQD
        End Get
        Set(ByVal Value As String)
            _NGUOI_KQD = Value
        End Set
    End Property
    Public Property NGAY_KQD() As DateTime
        Get
            Return _NGAY_KQD
        End Get
        Set(ByVal Value As DateTime)
            _NGAY_KQD = Value
        End Set
    End Property
    Public Property LYDO_KL() As String
        Get
            Return _LYDO_KL
        End Get
        Set(ByVal Value As String)
            _LYDO_KL = Value
        End Set
    End Property
    Public Property HTHUC_KL() As String
        Get
            Return _HTHUC_KL
        End Get
        Set(ByVal Value As String)
            _HTHUC_KL = Value
        End Set
    End Property
    Public Property GHICHU() As String
        Get
            Return _GHICHU
        End Get
        Set(ByVal Value As String)
            _GHICHU = Value
        End Set
    End Property
    ''' <summary>
    ''' Fetches the row by key and copies it in through GETfromDR. Load(0) reloads the current
    ''' ID_QTKL. If no row comes back, every property keeps its previous value.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_QTKL As Long = 0) '  Load single object
        Dim sSQL As String = "GET_DT_QTKHENTHUONGKYLUAT"
        Try
            Dim arrDbParamater(0) As CoreLib.DbParameter
            arrDbParamater(0) = New CoreLib.DbParameter("@ID_QTKL", IIf(ID_QTKL > 0, ID_QTKL, Me.ID_QTKL), False)

            Dim dt As DataTable = Db.LoadTable(sSQL, arrDbParamater, False)

            If dt.Rows.Count > 0 Then
                Me.GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.Load()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the table from Get_QTKYLUAT_ALL, or Nothing if the call throws, so callers must
    ''' check before binding it.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        sSQL = "Get_QTKYLUAT_ALL"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.LoadTable()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    Public Function Insert() As Integer
        Dim sSQL As String
        sSQL = "INSERT_NHANVIEN_KYLUAT"
        Try
            Dim arrDbParamater(6) As CoreLib.DbParameter

            arrDbParamater(1) = New CoreLib.DbParameter("@SO_QD", Me.SO_QD, False)
            arrDbParamater(2) = New CoreLib.DbParameter("@NGUOI_KQD", Me.NGUOI_KQD, False)
            ' The third argument is True for dates on or before 1 January 1753, the earliest SQL
            ' Server datetime. An unset date (DateTime.MinValue, year 1) passes this test. The
            ' literal parses to the same day in either day-month or month-day culture.
            arrDbParamater(3) = New CoreLib.DbParameter("@NGAY_KQD", Me.NGAY_KQD, IIf(Me.NGAY_KQD <= CDate("01/01/1753"), True, False))
            arrDbParamater(0) = New CoreLib.DbParameter("@ID_DT", Me.ID_DT, False)
            arrDbParamater(4) = New CoreLib.DbParameter("@LYDO_KL", Me.LYDO_KL, False)
            arrDbParamater(5) = New CoreLib.DbParameter("@HTHUC_KL", Me.HTHUC_KL, False)
            arrDbParamater(6) = New CoreLib.DbParameter("@GHICHU", Me.GHICHU, False)
            Insert = Db.Execute(sSQL, arrDbParamater, False)


            ' ID_QTKL becomes the key this session's insert made, so the log line below and
            ' later Update or Delete calls use it.
            Me.ID_QTKL = Db.ExecuteScalar("SELECT @@IDENTITY", False)

            ' Pumps pending window messages before the database log write.
            Application.DoEvents()
            ' Logs with code 21 and the ID_QTKL value just read back.
            LogHelper.SaveToDB(21, " Nhân viên Id =" & CStr(ID_QTKL), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.Insert()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' Writes every field to the row keyed by ID_QTKL in slot 0, so ID_QTKL must already have been
    ''' set by Load, GETfromDR or Insert. The date uses the same 1753 test as Insert. Returns
    ''' Db.Execute's result, or 0 after a caught error.
    ''' </summary>
    Public Function Update() As Integer
        Dim sSQL As String
        sSQL = "UPDATE_DT_QTKYLUAT"
        Try
            Dim arrDbParamater(7) As CoreLib.DbParameter
            arrDbParamater(4) = New CoreLib.DbParameter("@NGAY_KQD", Me.NGAY_KQD, IIf(Me.NGAY_KQD <= CDate("01/01/1753"), True, False))
            arrDbParamater(1) = New CoreLib.DbParameter("@ID_DT", Me.ID_DT, False)
            arrDbParamater(3) = New CoreLib.DbParameter("@NGUOI_KQD", Me.NGUOI_KQD, False)
            arrDbParamater(5) = New CoreLib.DbParameter("@LYDO_KL", Me.LYDO_KL, False)
            arrDbParamater(7) = New CoreLib.DbParameter("@GHICHU", Me.GHICHU, False)
            arrDbParamater(2) = New CoreLib.DbParameter("@SO_QD", Me.SO_QD, False)
            arrDbParamater(6) = New CoreLib.DbParameter("@HTHUC_KL", Me.HTHUC_KL, False)
            arrDbParamater(0) = New CoreLib.DbParameter("@ID_QTKL", Me.ID_QTKL, False)
            Update = Db.Execute(sSQL, arrDbParamater, False)
            LogHelper.SaveToDB(31, " ID_QTKL = " & CStr(Me.ID_QTKL), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.Update()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' Removes one row by key. For example, with ID_QTKL = 3, Delete(7) removes row 7 and Delete()
    ''' removes row 3. The properties are not cleared, so call ResetValue before reusing the object.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_QTKL As Long = 0) As Integer
        Dim sSQL As String
        sSQL = "DELETE_DT_QTKYLUAT"
        Try
            Dim arrDbParamater(0) As CoreLib.DbParameter
            arrDbParamater(0) = New CoreLib.DbParameter("@ID_QTKL", IIf(ID_QTKL > 0, ID_QTKL, Me.ID_QTKL), False)
            Delete = Db.Execute(sSQL, arrDbParamater, False)
            ' Repeats the same IIf choice so the log names the key that was actually deleted.
            LogHelper.SaveToDB(40, " ID_QTKL=" & CStr(IIf(ID_QTKL > 0, ID_QTKL, Me.ID_QTKL)), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.Delete()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' Uses the same procedure and key choice as Load but only counts the rows. Returns False both
    ''' for no row and after a caught error, so False alone does not prove the row is absent.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_QTKL As Long = 0) As Boolean
        Dim sSQL As String
        sSQL = "GET_DT_QTKHENTHUONGKYLUAT"
        Try
            Dim arrDbParamater(0) As CoreLib.DbParameter
            arrDbParamater(0) = New CoreLib.DbParameter("@ID_QTKL", IIf(ID_QTKL > 0, ID_QTKL, Me.ID_QTKL), False)
            If (Db.LoadTable(sSQL, arrDbParamater, False).Rows.Count > 0) Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.Exist()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Maps a row whose column names match the properties. Integer and date columns are copied only
    ''' when they are not DBNull, so a null keeps the previous value. String columns go through
    ''' ToString, which turns DBNull into an empty string. A missing column throws and is logged,
    ''' and any properties assigned before it stay changed.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstDT_QTKL As DataRow)
        Try
            If Not IsDBNull(drlstDT_QTKL("ID_QTKL")) Then
                ID_QTKL = drlstDT_QTKL("ID_QTKL")
            End If
            If Not IsDBNull(drlstDT_QTKL("ID_DT")) Then
                ID_DT = drlstDT_QTKL("ID_DT")
            End If
            SO_QD = drlstDT_QTKL("SO_QD").ToString
            NGUOI_KQD = drlstDT_QTKL("NGUOI_KQD").ToString
            If Not IsDBNull(drlstDT_QTKL("NGAY_KQD")) Then
                NGAY_KQD = drlstDT_QTKL("NGAY_KQD")
            End If
            LYDO_KL = drlstDT_QTKL("LYDO_KL").ToString
            HTHUC_KL = drlstDT_QTKL("HTHUC_KL").ToString
            GHICHU = drlstDT_QTKL("GHICHU").ToString
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.GETfromDR()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the object to the state New() gives it, with NGAY_KQD back at DateTime.MinValue
    ''' because Nothing is the DateTime default.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_QTKL = 0
            SO_QD = ""
            NGUOI_KQD = ""
            NGAY_KQD = Nothing
            ID_DT = 0
            LYDO_KL = ""
            HTHUC_KL = ""
            GHICHU = ""
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by staff member through ID_DT, using the same positive-argument-else-property choice
    ''' as Delete. It leaves ID_QTKL untouched.
    ''' </summary>
    Public Function Delete_All(Optional ByVal ID_DT As Long = 0) As Integer
        Dim sSQL As String
        sSQL = "[DELETE_DT_QTKHENTHUONGKYLUATFROMDT]"
        Try
            Dim arrDbParamater(0) As CoreLib.DbParameter
            arrDbParamater(0) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            Delete_All = Db.Execute(sSQL, arrDbParamater, False)
            LogHelper.SaveToDB(40, " ID_DT = " & CStr(IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.Delete()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function
    ''' <summary>
    ''' Builds the call as one command text, with ID_DT written in as a number and an empty sort
    ''' field, instead of using DbParameter objects. Unlike the other methods, an ID_DT of 0 is sent
    ''' as 0 rather than falling back to the property. Because dt is created before the Try, a
    ''' failed call returns an empty table, not Nothing.
    ''' </summary>
    Public Function LoadID_DT(Optional ByVal ID_DT As Integer = 0) As DataTable
        Dim sSQL As String
        Dim dt As DataTable
        sSQL = "[Get_QTKYLUAT_FROM]" & vbCrLf & "@ID_DT = " & CStr(ID_DT) & vbCrLf & ",@FIELDSORT = ''"
        dt = New DataTable
        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.LoadTable()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' With 0 it reads BANG_CAP_TRINH_DO directly. With any other value, including a negative one,
    ''' it calls GetListChild with that ID, building the text the same way LoadID_DT does. A failed
    ''' call returns an empty table.
    ''' </summary>
    Public Function LoadBP(Optional ByVal ID_BP_ME As Integer = 0) As DataTable
        Dim sSQL As String
        Dim dt As DataTable
        If ID_BP_ME = 0 Then
            sSQL = "select * from BANG_CAP_TRINH_DO"
        Else
            sSQL = "GetListChild" & vbCrLf & "@ID_BP_ME = " & CStr(ID_BP_ME) & vbCrLf & ",@FIELDSORT = ''"
        End If
        dt = New DataTable
        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.LoadID_DT()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    Public Function Delete_AllQTCT(Optional ByVal ID_DT As Long = 0) As Integer
        Dim sSQL As String
        sSQL = "[DELETE_DT_QTKHENTHUONGKYLUATFROMDT]"
        Try
            Dim arrDbParamater(0) As CoreLib.DbParameter

            arrDbParamater(0) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            Delete_AllQTCT = Db.Execute(sSQL, arrDbParamater, False)
            LogHelper.SaveToDB(40, "Xóa khen thưởng theo Id_DT =" & CStr(IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2qtrKyLuat.Delete()", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function
End Class
