' Holds one leave-type record (ID, code, name, note) and moves it between the
' PKG_LST_HRM_LOAINGHIPHEP procedures, DataRows and C1FlexGrid rows. Load reads a row by key and
' fills the fields through ImportFromDR, or clears them through ResetValue when nothing is found.
' Insert, Update and Delete send the current fields as procedure parameters. The Exist-style
' checks count rows with a given code using inline SQL, optionally ignoring one ID, so callers can
' catch duplicate codes before saving. Every method in the methods region logs and alerts on
' error; only Insert, Update and Delete also rethrow.
Imports System.Reflection
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Public Class bit1LoaiNghiPhep
#Region "1. Declare variables"
    ''' <summary>
    ''' Zero is the unsaved or empty state: both the default constructor and ResetValue set it, and
    ''' Insert replaces it with the key the database assigns.
    ''' </summary>
    Private _ID_LOAI_NP As Integer
    Private _MA_LOAI_NP As String
    Private _TEN_LOAI_NP As String
    Private _GHI_CHU As String
#End Region
#Region "2. Constructor & Destructor"
    ''' <summary>
    ''' Starts in the same state ResetValue leaves, so the methods that fall back to the fields see
    ''' ID 0 and empty strings.
    ''' </summary>
    Public Sub New()
        Me._ID_LOAI_NP = 0
        Me._MA_LOAI_NP = ""
        Me._TEN_LOAI_NP = ""
        Me._GHI_CHU = ""
    End Sub
    Public Sub New(ByVal ID_LOAI_NP As Integer, ByVal MA_LOAI_NP As String, ByVal TEN_LOAI_NP As String, ByVal GHI_CHU As String)
        Me._ID_LOAI_NP = ID_LOAI_NP
        Me._MA_LOAI_NP = MA_LOAI_NP
        Me._TEN_LOAI_NP = TEN_LOAI_NP
        Me._GHI_CHU = GHI_CHU
    End Sub
#End Region

#Region "3. Properties"
    Public Property ID_LOAI_NP() As Integer
        Get
            Return Me._ID_LOAI_NP
        End Get
        Set(ByVal Value As Integer)
            Me._ID_LOAI_NP = Value
        End Set
    End Property
    Public Property MA_LOAI_NP() As String
        Get
            Return Me._MA_LOAI_NP
        End Get
        Set(ByVal Value As String)
            Me._MA_LOAI_NP = Value
        End Set
    End Property
    Public Property TEN_LOAI_NP() As String
        Get
            Return Me._TEN_LOAI_NP
        End Get
        Set(ByVal Value As String)
            Me._TEN_LOAI_NP = Value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return Me._GHI_CHU
        End Get
        Set(ByVal Value As String)
            Me._GHI_CHU = Value
        End Set
    End Property
#End Region

#Region "4. Methods"
    ''' <summary>
    ''' A positive argument overrides the field and a zero or negative one falls back to it: Load(5)
    ''' queries ID 5, while Load() on an object holding 7 queries 7. Only the first returned row is
    ''' used. With no rows every field is reset, so ID_LOAI_NP becomes 0; on an exception the fields
    ''' keep their previous values.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_LOAI_NP As Integer = 0)
        Const _sFth As String = "PKG_LST_HRM_LOAINGHIPHEP.LoadByPK"
        Dim _dt As DataTable
        Try
            Dim _params(0) As CoreLib.DbParameter
            _params(0) = New CoreLib.DbParameter("p_ID_LOAI_NP", IIf(ID_LOAI_NP > 0, ID_LOAI_NP, Me.ID_LOAI_NP), False)
            _dt = CoreLib.Db.LoadTable(_sFth, _params, False)
            If _dt.Rows.Count > 0 Then
                Me.ImportFromDR(_dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing if the call fails, so callers must check before using the table.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Const _sFth As String = "PKG_LST_HRM_LOAINGHIPHEP.LoadTable"
        Dim _dt As DataTable
        _dt = Nothing
        Try
            _dt = TELDARA.CoreLib.Db.LoadTable(_sFth, False)
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return _dt
    End Function
    ''' <summary>
    ''' The ID is not sent; the database assigns it. The return value is whatever Db.Execute
    ''' reports. On failure the alert is shown first, then the caller receives a new plain Exception
    ''' that carries only the original message.
    ''' </summary>
    Public Function Insert() As Integer
        Dim _iNum As Integer = 0
        Const _sFth As String = "PKG_LST_HRM_LOAINGHIPHEP.Insert"
        Try
            Dim _params(2) As CoreLib.DbParameter
            _params(0) = New CoreLib.DbParameter("p_MA_LOAI_NP", Me.MA_LOAI_NP, False)
            _params(1) = New CoreLib.DbParameter("p_TEN_LOAI_NP", Me.TEN_LOAI_NP, False)
            _params(2) = New CoreLib.DbParameter("p_GHI_CHU", Me.GHI_CHU, False)
            _iNum = CoreLib.Db.Execute(_sFth, _params, False)
            ' Reading the new key into ID_LOAI_NP is what lets a later Update or Delete on this
            ' same object target the inserted row.
            Me.ID_LOAI_NP = CInt(TELDARA.CoreLib.Db.ExecuteScalar("SELECT @@IDENTITY", False))
            ' Runs only after both database calls succeed, because an exception jumps straight to
            ' the handler.
            LogHelper.SaveToDB(21, "Thêm mới loại nghỉ phép [" & Me.MA_LOAI_NP & "]", "", "", "", "")
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New System.Exception(ex.Message)
        End Try
        Return _iNum
    End Function
    ''' <summary>
    ''' All four fields are sent and keyed by ID_LOAI_NP. The ID must already be set by Load,
    ''' ImportFromDR, ImportFromC1R or Insert; an object still at ID 0 sends 0 as the key.
    ''' </summary>
    Public Function Update() As Integer
        Dim _iNum As Integer = 0
        Const _sFth As String = "PKG_LST_HRM_LOAINGHIPHEP.Update"
        Try
            Dim _params(3) As CoreLib.DbParameter
            _params(0) = New CoreLib.DbParameter("p_ID_LOAI_NP", Me.ID_LOAI_NP, False)
            _params(1) = New CoreLib.DbParameter("p_MA_LOAI_NP", Me.MA_LOAI_NP, False)
            _params(2) = New CoreLib.DbParameter("p_TEN_LOAI_NP", Me.TEN_LOAI_NP, False)
            _params(3) = New CoreLib.DbParameter("p_GHI_CHU", Me.GHI_CHU, False)
            _iNum = CoreLib.Db.Execute(_sFth, _params, False)
            LogHelper.SaveToDB(31, "Cập nhật thông tin ngày nghỉ phép [" & Me.MA_LOAI_NP & "] ", "", "", "", "")
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New System.Exception(ex.Message)
        End Try
        Return _iNum
    End Function
    ''' <summary>
    ''' The argument overrides the field in the same way as in Load. The log text always uses the
    ''' code held in the object, so a delete by argument logs whatever code the object currently
    ''' has.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_LOAI_NP As Integer = 0) As Integer
        Dim _iNum As Integer = 0
        Const _sFth As String = "PKG_LST_HRM_LOAINGHIPHEP.Delete"
        Try
            Dim _params(0) As CoreLib.DbParameter
            _params(0) = New CoreLib.DbParameter("p_ID_LOAI_NP", IIf(ID_LOAI_NP > 0, ID_LOAI_NP, Me.ID_LOAI_NP), False)
            _iNum = CoreLib.Db.Execute(_sFth, _params, False)
            LogHelper.SaveToDB(40, "Xóa loại nghỉ phép [" & Me.MA_LOAI_NP & "]", "", "", "", "")
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New System.Exception(ex.Message)
        End Try
        Return _iNum
    End Function
    ''' <summary>
    ''' An empty argument falls back to the field: with MA_LOAI_NP = "NP01", Exist() counts "NP01"
    ''' and Exist("NP02") counts "NP02". A database error also yields False after the alert.
    ''' </summary>
    Public Function Exist(Optional ByVal MA_LOAI_NP As String = "") As Boolean
        ' The code is passed as the parameter @p_MA_LOAI_NP and is not concatenated into the SQL
        ' text.
        Const _sFth As String = "Select COUNT(*) from LST_HRM_LOAINGHIPHEP  WHere MA_LOAI_NP=@p_MA_LOAI_NP"
        Try
            Dim _params(0) As CoreLib.DbParameter
            _params(0) = New CoreLib.DbParameter("p_MA_LOAI_NP", IIf(MA_LOAI_NP <> "", MA_LOAI_NP, Me.MA_LOAI_NP), False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(_sFth, _params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Used when editing, so the record's own row does not count as a duplicate. With rows (1,"A")
    ''' and (2,"A"), ExistExID("A", 1) counts row 2 and returns True. With only row 1 it returns
    ''' False. An ExID of 0 falls back to the field, so an unsaved object with ID 0 excludes only a
    ''' row whose ID is 0.
    ''' </summary>
    Public Function ExistExID(Optional ByVal MA_LOAI_NP As String = "", Optional ByVal ExID_LOAI_NP As Integer = 0) As Boolean
        Const _sFth As String = "Select COUNT(*) from LST_HRM_LOAINGHIPHEP  Where MA_LOAI_NP=@p_MA_LOAI_NP and ID_LOAI_NP<>@p_ID_LOAI_NP"
        Try
            Dim _params(1) As CoreLib.DbParameter
            _params(0) = New CoreLib.DbParameter("p_MA_LOAI_NP", IIf(MA_LOAI_NP <> "", MA_LOAI_NP, Me.MA_LOAI_NP), False)
            _params(1) = New CoreLib.DbParameter("p_ID_LOAI_NP", IIf(ExID_LOAI_NP > 0, ExID_LOAI_NP, Me.ID_LOAI_NP), False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(_sFth, _params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' The row must contain all four columns. A missing column throws partway through, and the
    ''' handler then leaves the fields assigned before it changed. DBNull becomes 0 for the ID and
    ''' "" for the texts.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drLST_HRM_LoaiNP As DataRow)
        Try
            If IsDBNull(drLST_HRM_LoaiNP("ID_LOAI_NP")) Then
                Me.ID_LOAI_NP = 0
            Else
                Me.ID_LOAI_NP = CInt(drLST_HRM_LoaiNP("ID_LOAI_NP"))
            End If
            If Not IsDBNull(drLST_HRM_LoaiNP("MA_LOAI_NP")) Then
                Me.MA_LOAI_NP = CStr(drLST_HRM_LoaiNP("MA_LOAI_NP"))
            Else
                Me.MA_LOAI_NP = ""
            End If
            If Not IsDBNull(drLST_HRM_LoaiNP("TEN_LOAI_NP")) Then
                Me.TEN_LOAI_NP = CStr(drLST_HRM_LoaiNP("TEN_LOAI_NP"))
            Else
                Me.TEN_LOAI_NP = ""
            End If
            If Not IsDBNull(drLST_HRM_LoaiNP("GHI_CHU")) Then
                Me.GHI_CHU = CStr(drLST_HRM_LoaiNP("GHI_CHU"))
            Else
                Me.GHI_CHU = ""
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the grid cell at the given row by column name, with the same DBNull defaults as
    ''' ImportFromDR. A missing column stops the import partway through in the same way.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1FlexGrid)
        Try
            If IsDBNull(C1Grid(_row, "ID_LOAI_NP")) Then
                Me.ID_LOAI_NP = 0
            Else
                Me.ID_LOAI_NP = CInt(C1Grid(_row, "ID_LOAI_NP"))
            End If
            If Not IsDBNull(C1Grid(_row, "MA_LOAI_NP")) Then
                Me.MA_LOAI_NP = CStr(C1Grid(_row, "MA_LOAI_NP"))
            Else
                Me.MA_LOAI_NP = ""
            End If
            If Not IsDBNull(C1Grid(_row, "TEN_LOAI_NP")) Then
                Me.TEN_LOAI_NP = CStr(C1Grid(_row, "TEN_LOAI_NP"))
            Else
                Me.TEN_LOAI_NP = ""
            End If
            If Not IsDBNull(C1Grid(_row, "GHI_CHU")) Then
                Me.GHI_CHU = CStr(C1Grid(_row, "GHI_CHU"))
            Else
                Me.GHI_CHU = ""
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Writes all four fields, including ID, so the target row's columns must accept these types. A
    ''' failure after the first assignment leaves the row partly updated.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_LOAI_NP") = Me.ID_LOAI_NP
            dr("MA_LOAI_NP") = Me.MA_LOAI_NP
            dr("TEN_LOAI_NP") = Me.TEN_LOAI_NP
            dr("GHI_CHU") = Me.GHI_CHU
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Because the grid is typed Object, the (row, name) indexer is resolved at run time, so any
    ''' object with such a default indexer works here.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_LOAI_NP") = Me.ID_LOAI_NP
            C1Grid(_row, "MA_LOAI_NP") = Me.MA_LOAI_NP
            C1Grid(_row, "TEN_LOAI_NP") = Me.TEN_LOAI_NP
            C1Grid(_row, "GHI_CHU") = Me.GHI_CHU
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the constructor defaults. Load calls this when its key finds no row.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_LOAI_NP = 0
            Me.MA_LOAI_NP = ""
            Me.TEN_LOAI_NP = ""
            Me.GHI_CHU = ""
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Calls a separate procedure from LoadTable and has the same contract: it returns Nothing when
    ''' the call fails.
    ''' </summary>
    Public Function LoadTable_NP() As DataTable
        Const _sFth As String = "PKG_LST_HRM_LOAINGHIPHEP.LoadTable_NP"
        Dim _dt As DataTable
        _dt = Nothing
        Try
            _dt = TELDARA.CoreLib.Db.LoadTable(_sFth, False)
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return _dt
    End Function
    ''' <summary>
    ''' Runs the same query as ExistExID, but the excluded ID arrives as a string and an empty
    ''' string falls back to the integer field.
    ''' </summary>
    Public Function Exist_LoaiNP(Optional ByVal MA_LOAI_NP As String = "", Optional ByVal ID_LOAI_NP As String = "") As Boolean
        Dim _sSQL As String = "SELECT COUNT(*) FROM LST_HRM_LOAINGHIPHEP WHERE MA_LOAI_NP=@p_MA_LOAI_NP AND ID_LOAI_NP<>@p_ID_LOAI_NP"

        Try
            Dim _params(1) As CoreLib.DbParameter
            _params(0) = New CoreLib.DbParameter("p_MA_LOAI_NP", IIf(MA_LOAI_NP <> "", MA_LOAI_NP, Me.MA_LOAI_NP), False)
            ' IIf returns Object, so this parameter holds a String when an argument is given and
            ' an Integer when the field is used.
            _params(1) = New CoreLib.DbParameter("p_ID_LOAI_NP", IIf(ID_LOAI_NP <> "", ID_LOAI_NP, Me.ID_LOAI_NP), False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(_sSQL, _params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogManager.LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
#End Region

End Class
