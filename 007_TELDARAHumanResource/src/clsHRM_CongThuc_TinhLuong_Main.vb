' Loads, saves and deletes a record made of an integer ID, a name string and a date, and copies it
' between this object, a DataRow and a C1FlexGrid row. All SQL text comes from Languages.Resource
' keys and runs through Db. Most calls pass values as DbParameter, but the query builders near the
' end concatenate text. Every method logs failures through LogService and shows Fx.Alert. Reads
' and existence checks then return Nothing or False, while Insert, Update and Delete also rethrow.
' Optional ID arguments of 0 or less fall back to this object's ID_CT_Main, so a caller can act on
' the current record by passing nothing.
#Region "Imports"
Imports System.Data
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Report.Common.CommonFunctions
#End Region

''' <summary>
''' The parameterless constructor starts the date at Date.MinValue, while ResetValue uses Today, so
''' a new object and a reset one differ only in NGAY_LAP.
''' </summary>
Public Class clsHRM_CongThuc_TinhLuong_Main

#Region "Properties"
    ''' <summary>
    ''' Zero means no stored row; it is also what a DBNull or Nothing ID becomes when imported.
    ''' </summary>
    Private m_ID_CT_Main As Integer
    Public Property ID_CT_Main() As Integer
        Get
            Return m_ID_CT_Main
        End Get
        Set(ByVal Value As Integer)
            m_ID_CT_Main = Value
        End Set
    End Property

    Private m_TEN_CT As String
    Public Property TEN_CT() As String
        Get
            Return m_TEN_CT
        End Get
        Set(ByVal Value As String)
            m_TEN_CT = Value
        End Set
    End Property

    Private m_NGAY_LAP As Date
    Public Property NGAY_LAP() As Date
        Get
            Return m_NGAY_LAP
        End Get
        Set(ByVal Value As Date)
            m_NGAY_LAP = Value
        End Set
    End Property

#End Region

#Region "Construtor"

    Public Sub New()
        m_ID_CT_Main = 0
        m_TEN_CT = ""
        m_NGAY_LAP = Date.MinValue
    End Sub

    Public Sub New(ByVal ID_CT_Main As Integer, ByVal TEN_CT As String, ByVal NGAY_LAP As Date)
        m_ID_CT_Main = ID_CT_Main
        m_TEN_CT = TEN_CT
        m_NGAY_LAP = NGAY_LAP
    End Sub

#End Region

#Region "Methods"
    ''' <summary>
    ''' Fetches one row by ID and copies it into this object through ImportFromDR. When no row
    ''' matches, ResetValue clears the fields so no stale values remain. For example, with
    ''' ID_CT_Main = 7, Load() queries 7 and Load(3) queries 3; after a hit the ID becomes the one
    ''' stored in the row. On an exception the fields are left as they were and nothing is rethrown.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_CT_Main As Integer = 0)
        Try
            Dim _dt As DataTable
            Dim _sSql As String = Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_GetByID")
            Dim _dbParameter(0) As TELDARA.CoreLib.DbParameter
            _dbParameter(0) = New CoreLib.DbParameter("ID_CT_Main", IIf(ID_CT_Main > 0, ID_CT_Main, Me.ID_CT_Main), False)
            _dt = Db.LoadTable(_sSql, _dbParameter, False)
            If _dt.Rows.Count > 0 Then
                Call ImportFromDR(_dt.Rows(0))
            Else
                Call ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row, or Nothing if the query fails, so callers must check for Nothing before
    ''' using the table.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim _sSql As String
        Dim _dt As DataTable
        _sSql = Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_GetAll")
        _dt = Nothing

        Try
            _dt = Db.LoadTable(_sSql, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _dt
    End Function

    ''' <summary>
    ''' Inserts the name and date, then reads back the new ID so that a later Update or Delete on
    ''' this object targets the inserted row. The returned value is whatever Db.Execute returns.
    ''' </summary>
    Public Function Insert() As Integer
        Dim _sSql As String
        Dim _return As Integer

        _return = 0
        _sSql = Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_Insert")

        Try
            Dim _dbParameter(1) As TELDARA.CoreLib.DbParameter
            _dbParameter(0) = New CoreLib.DbParameter("TEN_CT", Me.TEN_CT, False)
            _dbParameter(1) = New CoreLib.DbParameter("NGAY_LAP", Me.NGAY_LAP, False)
            _return = Db.Execute(_sSql, _dbParameter, False)
            ' This must run after the insert. If the scalar comes back as DBNull, CInt throws and
            ' the error path below runs even though the row was already written.
            Me.ID_CT_Main = CInt(Db.ExecuteScalar(Languages.Resource("cmdGetNewID_HRM_CongThuc_TinhLuong_Main"), False))
            ' The log text includes the ID just read back, which is why it follows the ID query.
            Call TELDARA.CoreLib.LogHelper.SaveToDB(21, Languages.Resource("insert_Table") & " ID_CT_Main = " & ID_CT_Main, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Callers get a plain Exception carrying only the original message, and the alert has
            ' already been shown by then.
            Throw New Exception(ex.Message)
        End Try
        Return _return
    End Function

    ''' <summary>
    ''' Uses the current ID_CT_Main with no fallback, so an object that was never loaded or inserted
    ''' sends ID 0.
    ''' </summary>
    Public Function Update() As Integer
        Dim _sSql As String
        Dim _return As Integer

        _return = 0
        _sSql = Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_Update")

        Try
            Dim _dbParameter(2) As TELDARA.CoreLib.DbParameter
            _dbParameter(0) = New CoreLib.DbParameter("ID_CT_Main", Me.ID_CT_Main, False)
            _dbParameter(1) = New CoreLib.DbParameter("TEN_CT", Me.TEN_CT, False)
            _dbParameter(2) = New CoreLib.DbParameter("NGAY_LAP", Me.NGAY_LAP, False)
            _return = Db.Execute(_sSql, _dbParameter, False)
            Call TELDARA.CoreLib.LogHelper.SaveToDB(31, Languages.Resource("update_Table") & " ID_CT_Main = " & ID_CT_Main, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _return
    End Function

    Public Function Delete(Optional ByVal ID_CT_Main As Integer = 0) As Integer
        Dim _sSql As String
        Dim _return As Integer

        _return = 0
        _sSql = Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_Delete")

        Try
            Dim _dbParameter(0) As TELDARA.CoreLib.DbParameter
            _dbParameter(0) = New CoreLib.DbParameter("ID_CT_Main", IIf(ID_CT_Main > 0, ID_CT_Main, Me.ID_CT_Main), False)
            _return = Db.Execute(_sSql, _dbParameter, False)
            ' The log entry uses the ID that was deleted, which is this object's own ID only when
            ' none is passed in.
            Call TELDARA.CoreLib.LogHelper.SaveToDB(40, Languages.Resource("delete_Table") & " ID_CT_Main = " & CStr(IIf(ID_CT_Main > 0, ID_CT_Main, Me.ID_CT_Main)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _return
    End Function

    ''' <summary>
    ''' True only when the scalar count is above zero. A query error also returns False, so callers
    ''' cannot tell "not found" from "failed". A DBNull scalar makes CInt throw and likewise ends in
    ''' False.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_CT_Main As Integer = 0) As Boolean
        Dim _sSql As String
        Dim _return As Integer

        _sSql = Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_Exist")

        Try
            Dim _dbParameter(0) As TELDARA.CoreLib.DbParameter
            _dbParameter(0) = New CoreLib.DbParameter("ID_CT_Main", IIf(ID_CT_Main > 0, ID_CT_Main, Me.ID_CT_Main), False)
            _return = CInt(Db.ExecuteScalar(_sSql, _dbParameter, False))
            If _return > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each argument falls back to ID_CT_Main on its own. For example, with ID_CT_Main = 9,
    ''' ExistExID(5) sends ID 5 and ExID 9, and ExistExID() sends 9 for both.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ID_CT_Main As Integer = 0, Optional ByVal ExID_CT_Main As Integer = 0) As Boolean
        Dim _sSql As String
        Dim _return As Integer

        _sSql = Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_ExistExID")

        Try
            Dim _dbParameter(1) As TELDARA.CoreLib.DbParameter
            _dbParameter(0) = New CoreLib.DbParameter("ID_CT_Main", IIf(ID_CT_Main > 0, ID_CT_Main, Me.ID_CT_Main), False)
            _dbParameter(1) = New CoreLib.DbParameter("ExID_CT_Main", IIf(ExID_CT_Main > 0, ExID_CT_Main, Me.ID_CT_Main), False)
            _return = CInt(Db.ExecuteScalar(_sSql, _dbParameter, False))
            If _return > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Column names are looked up through resource keys, so the table's column names must match
    ''' those resources. DBNull gives 0 for the ID, an empty name, and Date.MinValue for the date
    ''' (VB Nothing). If a column is missing, the fields copied before it keep their new values and
    ''' the rest keep their old ones.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_CongThuc_TinhLuong_Main As DataRow)
        Try
            If Not IsDBNull(drHRM_CongThuc_TinhLuong_Main(Languages.Resource("hrm_CongThuc_TinhLuong_Main_ID_CT_Main"))) Then
                Me.ID_CT_Main = CInt(drHRM_CongThuc_TinhLuong_Main(Languages.Resource("hrm_CongThuc_TinhLuong_Main_ID_CT_Main")))
            Else
                Me.ID_CT_Main = Nothing
            End If
            If Not IsDBNull(drHRM_CongThuc_TinhLuong_Main(Languages.Resource("hrm_CongThuc_TinhLuong_Main_TEN_CT"))) Then
                Me.TEN_CT = CType(drHRM_CongThuc_TinhLuong_Main(Languages.Resource("hrm_CongThuc_TinhLuong_Main_TEN_CT")), String)
            Else
                Me.TEN_CT = ""
            End If
            If Not IsDBNull(drHRM_CongThuc_TinhLuong_Main(Languages.Resource("hrm_CongThuc_TinhLuong_Main_NGAY_LAP"))) Then
                Me.NGAY_LAP = CType(drHRM_CongThuc_TinhLuong_Main(Languages.Resource("hrm_CongThuc_TinhLuong_Main_NGAY_LAP")), Date)
            Else
                Me.NGAY_LAP = Nothing
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same null rules, reading the cell at the given row and the named column. An
    ''' empty cell holding Nothing is not DBNull, so it passes the check. CType then yields 0 for
    ''' the ID, Nothing for the name and Date.MinValue for the date.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, Languages.Resource("hrm_CongThuc_TinhLuong_Main_ID_CT_Main"))) Then
                Me.ID_CT_Main = CType(C1Grid(_row, Languages.Resource("hrm_CongThuc_TinhLuong_Main_ID_CT_Main")), Integer)
            Else
                Me.ID_CT_Main = Nothing
            End If
            If Not IsDBNull(C1Grid(_row, Languages.Resource("hrm_CongThuc_TinhLuong_Main_TEN_CT"))) Then
                Me.TEN_CT = CType(C1Grid(_row, Languages.Resource("hrm_CongThuc_TinhLuong_Main_TEN_CT")), String)
            Else
                Me.TEN_CT = ""
            End If
            If Not IsDBNull(C1Grid(_row, Languages.Resource("hrm_CongThuc_TinhLuong_Main_NGAY_LAP"))) Then
                Me.NGAY_LAP = CType(C1Grid(_row, Languages.Resource("hrm_CongThuc_TinhLuong_Main_NGAY_LAP")), Date)
            Else
                Me.NGAY_LAP = Nothing
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the values as they are, so a 0 ID or Date.MinValue is stored as a real value, not as
    ''' DBNull.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr(Languages.Resource("hrm_CongThuc_TinhLuong_Main_ID_CT_Main")) = Me.ID_CT_Main
            dr(Languages.Resource("hrm_CongThuc_TinhLuong_Main_TEN_CT")) = Me.TEN_CT
            dr(Languages.Resource("hrm_CongThuc_TinhLuong_Main_NGAY_LAP")) = Me.NGAY_LAP
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' C1Grid is typed Object, so the indexing is late bound. Any object whose default indexer
    ''' takes a row and a column name will work, and a mismatch only surfaces at run time inside the
    ''' Catch.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByVal C1Grid As Object)
        Try
            C1Grid(_row, Languages.Resource("hrm_CongThuc_TinhLuong_Main_ID_CT_Main")) = Me.ID_CT_Main
            C1Grid(_row, Languages.Resource("hrm_CongThuc_TinhLuong_Main_TEN_CT")) = Me.TEN_CT
            C1Grid(_row, Languages.Resource("hrm_CongThuc_TinhLuong_Main_NGAY_LAP")) = Me.NGAY_LAP
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Sets NGAY_LAP to Today rather than the MinValue used by the constructor, which gives new
    ''' entry forms a current date.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_CT_Main = Nothing
            Me.TEN_CT = ""
            Me.NGAY_LAP = Today
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region

#Region "cong thuc tinh luong"

    ''' <summary>
    ''' Builds the SQL as base text, then an optional filter fragment followed by the ID, then a
    ''' suffix. The filter is added for any non-zero ID, including negatives, unlike the
    ''' greater-than-zero test used elsewhere. For example, with ID 4 the text becomes base &amp;
    ''' filter &amp; "4" &amp; suffix. Because the ID is an Integer, only digits and a possible
    ''' minus sign are appended.
    ''' </summary>
    Public Function LoadTable_Date(Optional ByVal ID_CT_Main As Integer = 0) As DataTable
        Dim _sSql As String
        Dim _dt As DataTable
        _sSql = Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_Date")

        If ID_CT_Main <> 0 Then
            ' The fragment must end where a number can follow directly, since the ID is joined
            ' with no separator.
            _sSql += Languages.Resource("hrm_CongThuc_TinhLuong_Main_ID_CT_Main_Where") & ID_CT_Main
        End If
        _sSql += Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_Date_Suffix")
        _dt = Nothing
        Try
            _dt = Db.LoadTable(_sSql, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _dt
    End Function

    ''' <summary>
    ''' Follows the same build order as LoadTable_Date but uses a different set of resource keys. An
    ''' ID of 0 gives the unfiltered query followed by the suffix.
    ''' </summary>
    Public Function LoadTable_Main_Sub(Optional ByVal ID_CT_Main As Integer = 0) As DataTable
        Dim _sSql As String
        Dim _dt As DataTable
        _sSql = Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_Sub_All")

        If ID_CT_Main <> 0 Then
            _sSql += Languages.Resource("hrm_CongThuc_TinhLuong_Main_Sub_ID_CT_Main_Where") & ID_CT_Main
        End If
        _sSql += Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_Sub_All_Suffix")
        _dt = Nothing
        Try
            _dt = Db.LoadTable(_sSql, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _dt
    End Function

    ''' <summary>
    ''' Embeds the name in the SQL text as a quoted literal and doubles each single quote so the
    ''' name cannot end the literal early; for example, O'Ha becomes O''Ha. An ID filter is always
    ''' appended. It uses the argument if greater than zero, otherwise ID_CT_Main, so 0 is appended
    ''' for an object that was never loaded.
    ''' </summary>
    Public Function Exist_TENCT(Optional ByVal TEN_CT As String = "", Optional ByVal ID_CT_MAIN As Integer = 0) As Boolean
        Dim _sSql As String
        Dim _return As Integer

        _sSql = Languages.Resource("cmdHRL_CongThuc_Luong_TENCT_EXIST_CT") & Languages.Resource("constEqual") & Replace(TEN_CT, "'", "''") & Languages.Resource("constSingleQuota")
        Try
            If ID_CT_MAIN > 0 Then
                _sSql += Languages.Resource("hrm_CongThuc_TinhLuong_Main_ID_CT_Main_Where") & ID_CT_MAIN
            Else
                _sSql += Languages.Resource("hrm_CongThuc_TinhLuong_Main_ID_CT_Main_Where") & Me.ID_CT_Main
            End If
            ' This uses a count-style scalar; only a value above zero counts as a match.
            _return = CInt(Db.ExecuteScalar(_sSql, False))
            If _return > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Runs the same resource query as LoadTable, so both return the same rows, and both return
    ''' Nothing on failure.
    ''' </summary>
    Public Function Load_CongThucDiKem() As DataTable
        Dim _sSql As String
        Dim _dt As DataTable
        _sSql = Languages.Resource("cmdHRM_CongThuc_TinhLuong_Main_GetAll")
        _dt = Nothing
        Try
            _dt = Db.LoadTable(_sSql, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Call Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _dt
    End Function

#End Region

End Class
