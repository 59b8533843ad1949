' Holds one ID_QTKT row in fields exposed as properties, and moves it to and from the database
' through stored procedures called via Db with named DbParameter values. Load and GETfromDR fill
' the fields from the first returned row, Insert and Update send the fields back, and Insert
' stores the new key in ID_QTKT so that later argument-free calls to Update, Delete, Exist or Load
' act on that row. Methods with an optional key use it when it is above zero and otherwise fall
' back to the current field. Each database method catches its own exceptions, writes the message
' to a file log, shows an alert and returns its default value instead of throwing.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System
Imports System.Data

Public Class bit2QTrKhenThuong
    ''' <summary>
    ''' Key of the row; Insert fills it from the identity read, and it is the fallback key for Load,
    ''' Update, Delete and Exist.
    ''' </summary>
    Private _ID_QTKT As Integer
    Private _ID_DT As Integer
    Private _SO_QD, _NGUOI_KQD, _CQ_CAP, _LYDO_KHEN, _GHICHU As String
    Private _NGAY_KQD As Date

    ''' <summary>
    ''' The ids start at 0 and the strings start empty, but _NGAY_KQD is not assigned, so it keeps
    ''' the Date default.
    ''' </summary>
    Public Sub New()
        _ID_QTKT = 0
        _ID_DT = 0
        _SO_QD = ""
        _NGUOI_KQD = ""
        _CQ_CAP = ""
        _LYDO_KHEN = ""
        _GHICHU = ""
    End Sub

    ''' <summary>
    ''' Copies the arguments unchecked; giving an existing ID_QTKT lets Update or Delete act on that
    ''' row without calling Load first.
    ''' </summary>
    Public Sub New(ByVal ID_QTKT As Integer, ByVal ID_DT As Integer, ByVal SO_QD As String, ByVal NGUOI_KQD As String, ByVal NGAY_KQD As Date, ByVal CQ_CAP As String, ByVal LYDO_KHEN As String, ByVal GHICHU As String)
        _ID_QTKT = ID_QTKT
        _ID_DT = ID_DT
        _SO_QD = SO_QD
        _NGUOI_KQD = NGUOI_KQD
        _NGAY_KQD = NGAY_KQD
        _CQ_CAP = CQ_CAP
        _LYDO_KHEN = LYDO_KHEN
        _GHICHU = GHICHU
    End Sub

    Public Property ID_QTKT As Integer
        Get
            Return _ID_QTKT
        End Get
        Set(ByVal value As Integer)
            _ID_QTKT = value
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


    Public Property NGAY_KQD() As Date
        Get
            Return _NGAY_KQD
        End Get
        Set(ByVal Value As Date)
            _NGAY_KQD = Value
        End Set
    End Property

    Public Property CQ_CAP() As String
        Get
            Return _CQ_CAP
        End Get
        Set(ByVal Value As String)
            _CQ_CAP = Value
        End Set
    End Property

    Public Property LYDO_KHEN() As String
        Get
            Return _LYDO_KHEN
        End Get
        Set(ByVal Value As String)
            _LYDO_KHEN = Value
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
    ''' Queries by key and copies the first row into this object through GETfromDR, so a later
    ''' Update sends back the loaded values.
    ''' </summary>
    Public Sub [Load](Optional ByVal ID_QTKT As Long = 0)
        Dim dt As DataTable
        Dim str As String = ("ESS_MANAGE_MyPortal_DanhGia.DT_NV_QTKT_lst")

        Try
            Dim param(0) As DbParameter

            ' IIf picks the argument only when it is above zero: Load(12) queries 12, while Load()
            ' on an object whose ID_QTKT is 7 queries 7. IIf evaluates both branches before
            ' choosing.
            param(0) = New DbParameter("ID_QTKT", IIf(ID_QTKT > 0, ID_QTKT, Me.ID_QTKT), False)
            dt = Db.LoadTable(str, param, False)
            ' With no matching row, every field keeps its previous value and no error is raised.
            If dt.Rows.Count > 0 Then
                Me.GETfromDR(dt.Rows(0))
            End If

        Catch ex As Exception

            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)


        End Try

    End Sub

    ''' <summary>
    ''' Runs the list procedure without parameters and returns its table as given.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim str As String


        str = ("ESS_MANAGEPCO_Goal.DT_NV_QTKT_lst")

        ' This default is what the caller gets when Db.LoadTable throws, because the Catch block
        ' falls through without a Return.
        LoadTable = Nothing

        Try
            Return Db.LoadTable(str, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function


    ''' <summary>
    ''' Sends every field except ID_QTKT, which the database assigns, and returns whatever
    ''' Db.Execute reports.
    ''' </summary>
    Public Function Insert() As Integer
        Dim count As Integer = 0
        Dim sp As String = ("ESS_MANAGEPCO_Goal.DT_NV_QTKT_ins")

        Try
            Dim param(6) As DbParameter

            param(0) = New DbParameter(("ID_DT"), Me.ID_DT, False)
            param(1) = New DbParameter(("SO_QD"), Me.SO_QD, False)
            param(2) = New DbParameter(("NGUOI_KQD"), Me.NGUOI_KQD, False)
            param(3) = New DbParameter(("NGAY_KQD"), Me.NGAY_KQD, False)
            param(4) = New DbParameter(("CQ_CAP"), Me.CQ_CAP, False)
            param(5) = New DbParameter(("LYDO_KHEN"), Me.LYDO_KHEN, False)
            param(6) = New DbParameter(("GHICHU"), Me.GHICHU, False)

            count = Db.Execute(sp, param, False)
            ' The new key is read back as the identity this session's insert made, not returned
            ' by the procedure. The audit line below uses it, so it must stay after this read.
            Me.ID_QTKT = CInt(Db.ExecuteScalar(("SELECT @@IDENTITY"), False))
            ' Pumps pending window messages before the audit write.
            Application.DoEvents()

            LogHelper.SaveToDB(21, ("Thêm ID_QTKT : " & Me.ID_QTKT), "", "", "", "")

        Catch ex As Exception

            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try

        ' Stays 0 if Execute threw; if only the identity read failed, it keeps Execute's result
        ' while ID_QTKT is unchanged.
        Return count
    End Function

    ''' <summary>
    ''' Sends all eight fields, ID_QTKT included, so ID_QTKT must already hold the target row's key,
    ''' either from Load, from GETfromDR or from an earlier Insert.
    ''' </summary>
    Public Function Update() As Integer
        Dim count As Integer = 0
        Dim sp As String = ("ESS_MANAGEPCO_Goal.DT_NV_QTKT_upd")

        Try
            Dim param(7) As DbParameter

            param(0) = New DbParameter(("ID_QTKT"), Me.ID_QTKT, False)
            param(1) = New DbParameter(("ID_DT"), Me.ID_DT, False)
            param(2) = New DbParameter(("SO_QD"), Me.SO_QD, False)
            param(3) = New DbParameter(("NGUOI_KQD"), Me.NGUOI_KQD, False)
            param(4) = New DbParameter(("NGAY_KQD"), Me.NGAY_KQD, False)
            param(5) = New DbParameter(("CQ_CAP"), Me.CQ_CAP, False)
            param(6) = New DbParameter(("LYDO_KHEN"), Me.LYDO_KHEN, False)
            param(7) = New DbParameter(("GHICHU"), Me.GHICHU, False)

            count = Db.Execute(sp, param, False)
            ' The audit entry is written only after Execute returns without throwing.
            LogHelper.SaveToDB(31, ("Chinh sua thong tin ID_QTKT : " & Me.ID_QTKT), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return count
    End Function

    ''' <summary>
    ''' Removes one row, chosen by the argument when it is above zero and otherwise by the current
    ''' ID_QTKT.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_QTKT As Long = 0) As Integer
        Dim count As Integer = 0
        Dim sp As String = ("ESS_MANAGEPCO_Goal.DT_NV_QTKT_del")

        Try
            Dim param(0) As DbParameter

            param(0) = New DbParameter(("ID_QTKT"), IIf(ID_QTKT > 0, ID_QTKT, Me.ID_QTKT), False)


            count = Db.Execute(sp, param, False)
            ' The audit text repeats the same IIf choice, so it names the key that was actually
            ' sent.
            LogHelper.SaveToDB(40, ("Xoa ID_QTKT : " & IIf(ID_QTKT > 0, ID_QTKT, Me.ID_QTKT)), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return count
    End Function

    ''' <summary>
    ''' Runs the same query as Load but only counts rows, leaving the fields untouched.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_QTKT As Long = 0) As Boolean
        Dim dt As DataTable
        Dim str As String = ("ESS_MANAGE_MyPortal_DanhGia.DT_NV_QTKT_lst")

        Try
            Dim param(0) As DbParameter

            param(0) = New DbParameter(("ID_QTKT"), IIf(ID_QTKT > 0, ID_QTKT, Me.ID_QTKT), False)

            dt = Db.LoadTable(str, param, False)
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        ' Reached when no row matched and also after a caught exception, so False does not tell
        ' these two cases apart.
        Return False
    End Function

    ''' <summary>
    ''' Copies columns by name. Null ID_QTKT, ID_DT or NGAY_KQD values leave those fields as they
    ''' were, and a missing column or failed conversion stops the copy partway, with earlier fields
    ''' already overwritten.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstDT_QTKT As DataRow)
        Try
            If Not IsDBNull(drlstDT_QTKT(("ID_QTKT"))) Then
                ID_QTKT = CInt(drlstDT_QTKT("ID_QTKT"))
            End If

            If Not IsDBNull(drlstDT_QTKT(("ID_DT"))) Then
                ID_DT = CInt(drlstDT_QTKT("ID_DT"))
            End If

            ' ToString turns a DBNull string column into an empty string instead of failing.
            SO_QD = drlstDT_QTKT("SO_QD").ToString
            NGUOI_KQD = drlstDT_QTKT("NGUOI_KQD").ToString()

            If Not IsDBNull(drlstDT_QTKT(("NGAY_KQD"))) Then
                NGAY_KQD = CDate(drlstDT_QTKT("NGAY_KQD"))
            End If
            CQ_CAP = drlstDT_QTKT("CQ_CAP").ToString
            LYDO_KHEN = drlstDT_QTKT("LYDO_KHEN").ToString
            GHICHU = drlstDT_QTKT("GHICHU").ToString


        Catch ex As Exception
            ' The error is only logged and shown, so the caller cannot tell a partial copy from a
            ' full one.
            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the fields to their defaults. Unlike the other methods, its errors go to LogService
    ''' with the method name.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ' Nothing assigned to Integer gives 0 and to Date gives Date.MinValue, so the object
            ' matches one built with the parameterless constructor.
            Me.ID_QTKT = Nothing
            Me.ID_DT = Nothing
            Me.SO_QD = ""
            Me.NGUOI_KQD = ""
            Me.NGAY_KQD = Nothing
            Me.CQ_CAP = ""
            Me.LYDO_KHEN = ""
            Me.GHICHU = ""

        Catch ex As Exception
            LogService.Error(Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub


#Region "[ AFTER 2020]"

    ''' <summary>
    ''' Removes every row for an ID_DT, chosen by the argument when it is above zero and otherwise
    ''' by the current ID_DT.
    ''' </summary>
    Public Function Delete_All(Optional ByVal ID_DT As Long = 0) As Integer
        Dim count As Integer = 0
        Dim sp As String

        sp = ("ESS_MANAGEPCO_Goal.DT_NV_QTKT_del_all")
        Try
            Dim param(0) As DbParameter

            param(0) = New DbParameter(("ID_DT"), IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            count = Db.Execute(sp, param, False)
            ' The audit entry uses code 40, the same as Delete, and logs the ID_DT value under the
            ' ID_QTKT label.
            LogHelper.SaveToDB(40, ("Xoa ID_QTKT : " & IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return count
    End Function
    ''' <summary>
    ''' Builds the query text inline; ID_DT 5 gives "DT_NV_goal:5/1110". A zero argument is sent as
    ''' 0 and does not fall back to Me.ID_DT.
    ''' </summary>
    Public Function LoadID_DT(Optional ByVal ID_DT As Integer = 0) As DataTable
        Dim _dT As New DataTable
        Dim _sql As String
        _sql = ("DT_NV_goal") & ":" & (ID_DT) & ("/") & (1110)
        Try
            ' If this throws, the empty table created above is returned rather than Nothing.
            _dT = Db.LoadTable(_sql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return _dT
    End Function
    ''' <summary>
    ''' Zero selects the parameterless DT_BP_NV_HR procedure; any other value, for example 3, gives
    ''' "ESS_MANAGEPCO_Goal.DT_BP_TGD:3/1110".
    ''' </summary>
    Public Function LoadBP(Optional ByVal ID_BP_ME As Integer = 0) As DataTable
        Dim _sql As String
        Dim _dT As DataTable
        If ID_BP_ME = 0 Then
            _sql = ("ESS_MANAGEPCO_Goal.DT_BP_NV_HR")
        Else
            _sql = ("ESS_MANAGEPCO_Goal.DT_BP_TGD") & ":" & (ID_BP_ME) & ("/") & (1110)
        End If
        ' Creating the table before the Try means a failed load returns an empty table, not
        ' Nothing.
        _dT = New DataTable
        Try
            _dT = Db.LoadTable(_sql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return _dT
    End Function

    ''' <summary>
    ''' Calls the same procedure with the same parameter as Delete_All and differs from it only in
    ''' the audit text, which labels the value as ID_DT.
    ''' </summary>
    Public Function Delete_AllQTCT(Optional ByVal ID_DT As Long = 0) As Integer
        Dim count As Integer = 0
        Dim sp As String = ("ESS_MANAGEPCO_Goal.DT_NV_QTKT_del_all")

        Try
            Dim param(0) As DbParameter

            param(0) = New DbParameter(("ID_DT"), IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)


            count = Db.Execute(sp, param, False)
            LogHelper.SaveToDB(40, ("Xoa ID_DT : " & IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return count
    End Function
#End Region
End Class
