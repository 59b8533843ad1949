' Holds one record from the pr_HRM_bf_HRM_DanhSach_NghiViec stored-procedure family, keyed by the
' pair ID_BP and ID_DT. It moves that record between the database, DataRows, C1FlexGrid rows and
' an ArrayList. Load, Exist and the delete methods take optional keys and fall back to the
' instance's own ID_BP and ID_DT when an argument is 0 or less, so a caller can either pass keys
' or set the properties first. Insert and Update always send all seven properties, so the record
' is normally filled by Load or an Import method before saving. Each method in the Methods region
' catches its own exceptions, logs them and shows an alert. Insert, Update and the three delete
' methods then rethrow; the rest do not.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Reflection

Partial Public Class bit2NhanSuNghiViec

    ''' <summary>
    ''' Starts every field at the same "empty" values that ResetValue uses: 0 for ids, "" for text
    ''' and Date.MinValue for dates. A fresh instance and a reset instance are therefore
    ''' indistinguishable.
    ''' </summary>
    Public Sub New()
        Me._ID_BP = 0
        Me._ID_DT = 0
        Me._SO_QD = ""
        Me._NGAY_QD = Date.MinValue
        Me._NGAY_ThoiViec = Date.MinValue
        Me._ID_LyDoThoiViec = 0
        Me._GHI_CHU = ""
    End Sub

    ''' <summary>
    ''' Copies the seven values in the same order that ToArrayList later emits them. No validation
    ''' is done, so a 0 key or Date.MinValue is stored as given.
    ''' </summary>
    Public Sub New(ByVal ID_BP As Integer, ByVal ID_DT As Integer, ByVal SO_QD As String, ByVal NGAY_QD As Date, ByVal NGAY_ThoiViec As Date, ByVal ID_LyDoThoiViec As Integer, ByVal GHI_CHU As String)
        Me._ID_BP = ID_BP
        Me._ID_DT = ID_DT
        Me._SO_QD = SO_QD
        Me._NGAY_QD = NGAY_QD
        Me._NGAY_ThoiViec = NGAY_ThoiViec
        Me._ID_LyDoThoiViec = ID_LyDoThoiViec
        Me._GHI_CHU = GHI_CHU
    End Sub
#Region " Properties "
    ''' <summary>
    ''' ID_BP and ID_DT together form the record key; 0 marks an unset key, and Load, Exist and
    ''' Delete treat any argument of 0 or less as "use this field instead".
    ''' </summary>
    Private _ID_BP As Integer
    Public Property ID_BP() As Integer
        Get
            Return Me._ID_BP
        End Get
        Set(ByVal Value As Integer)
            Me._ID_BP = Value
        End Set
    End Property

    Private _ID_DT As Integer
    Public Property ID_DT() As Integer
        Get
            Return Me._ID_DT
        End Get
        Set(ByVal Value As Integer)
            Me._ID_DT = Value
        End Set
    End Property

    Private _SO_QD As String
    Public Property SO_QD() As String
        Get
            Return Me._SO_QD
        End Get
        Set(ByVal Value As String)
            Me._SO_QD = Value
        End Set
    End Property

    ''' <summary>
    ''' Date cannot be Nothing, so Date.MinValue stands in for "no date" here and in NGAY_ThoiViec,
    ''' both when reading DBNull and when resetting.
    ''' </summary>
    Private _NGAY_QD As Date
    Public Property NGAY_QD() As Date
        Get
            Return Me._NGAY_QD
        End Get
        Set(ByVal Value As Date)
            Me._NGAY_QD = Value
        End Set
    End Property

    Private _NGAY_ThoiViec As Date
    Public Property NGAY_ThoiViec() As Date
        Get
            Return Me._NGAY_ThoiViec
        End Get
        Set(ByVal Value As Date)
            Me._NGAY_ThoiViec = Value
        End Set
    End Property

    Private _ID_LyDoThoiViec As Integer
    Public Property ID_LyDoThoiViec() As Integer
        Get
            Return Me._ID_LyDoThoiViec
        End Get
        Set(ByVal Value As Integer)
            Me._ID_LyDoThoiViec = Value
        End Set
    End Property

    Private _GHI_CHU As String
    Public Property GHI_CHU() As String
        Get
            Return Me._GHI_CHU
        End Get
        Set(ByVal Value As String)
            Me._GHI_CHU = Value
        End Set
    End Property
#End Region

#Region " Methods "

    ''' <summary>
    ''' Fills this instance from the first row returned for the key. If no row comes back, every
    ''' field is reset, so the instance never keeps stale data from an earlier record.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_BP As Integer = 0, Optional ByVal ID_DT As Integer = 0)
        Dim _sSQL As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_GetItem"
        Try
            Dim _params(1) As DbParameter

            ' Example: with Me.ID_BP = 3, calling Load(0, 15) sends ID_BP = 3 and ID_DT = 15; a
            ' negative argument also falls back to the field.
            _params(0) = New DbParameter(Me.INPUT_ID_BP, IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            _params(1) = New DbParameter(Me.INPUT_ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)

            Dim _dt As DataTable = db.LoadTable(_sSQL, _params, False)
            ' Only row 0 is used; any further rows for the same key are ignored.
            If _dt.Rows.Count > 0 Then
                ImportFromDR(_dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row from the GetAllItems procedure without touching this instance's fields.
    ''' After a caught exception the function ends without a Return, so the caller receives Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim _sCA As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_GetAllItems"
        Try
            Return db.LoadTable(_sCA, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function

    ''' <summary>
    ''' Sends all seven properties to the Insert procedure and returns whatever db.Execute yields.
    ''' The log entry is written only after the execute succeeds.
    ''' </summary>
    Public Function Insert() As Integer
        Dim _ID_NS As Integer = 0
        Dim _sSQL As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_Insert"
        Try
            Dim _params(6) As DbParameter
            _params(0) = New DbParameter(Me.INPUT_ID_BP, Me.ID_BP, False)
            _params(1) = New DbParameter(Me.INPUT_ID_DT, Me.ID_DT, False)
            _params(2) = New DbParameter(Me.INPUT_SO_QD, Me.SO_QD, False)
            _params(3) = New DbParameter(Me.INPUT_NGAY_QD, Me.NGAY_QD, False)
            _params(4) = New DbParameter(Me.INPUT_NGAY_ThoiViec, Me.NGAY_ThoiViec, False)
            _params(5) = New DbParameter(Me.INPUT_ID_LyDoThoiViec, Me.ID_LyDoThoiViec, False)
            _params(6) = New DbParameter(Me.INPUT_GHI_CHU, Me.GHI_CHU, False)
            _ID_NS = db.Execute(_sSQL, _params, False)
            LogHelper.SaveToDB(21, "Thêm dòng dữ liệu có ID_DT: " & CStr(Me.ID_DT), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' The caller sees a new Exception carrying only the message, after the user has
            ' already been alerted, so callers should not show the same error again.
            Throw New Exception(ex.Message)
        End Try
        Return _ID_NS
    End Function

    ''' <summary>
    ''' Mirrors Insert parameter for parameter, but calls the Update procedure and logs with code 31
    ''' instead of 21. The key fields select the row and are sent unchanged.
    ''' </summary>
    Public Function Update() As Integer
        Dim _ID_NS As Integer = 0
        Dim _sSQL As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_Update"
        Try
            Dim _params(6) As DbParameter
            _params(0) = New DbParameter(Me.INPUT_ID_BP, Me.ID_BP, False)
            _params(1) = New DbParameter(Me.INPUT_ID_DT, Me.ID_DT, False)
            _params(2) = New DbParameter(Me.INPUT_SO_QD, Me.SO_QD, False)
            _params(3) = New DbParameter(Me.INPUT_NGAY_QD, Me.NGAY_QD, False)
            _params(4) = New DbParameter(Me.INPUT_NGAY_ThoiViec, Me.NGAY_ThoiViec, False)
            _params(5) = New DbParameter(Me.INPUT_ID_LyDoThoiViec, Me.ID_LyDoThoiViec, False)
            _params(6) = New DbParameter(Me.INPUT_GHI_CHU, Me.GHI_CHU, False)
            _ID_NS = db.Execute(_sSQL, _params, False)
            LogHelper.SaveToDB(31, "Cập nhật dòng dữ liệu có ID_DT: " & CStr(Me.ID_DT), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _ID_NS
    End Function

    ''' <summary>
    ''' Deletes by key using the same argument-or-field fallback as Load. The log message repeats
    ''' that fallback so it records the ID_DT that was actually sent.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_BP As Integer = 0, Optional ByVal ID_DT As Integer = 0) As Integer
        Dim _ID_NS As Integer = 0
        Dim _sSQL As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_Delete"
        Try
            Dim _params(1) As DbParameter

            _params(0) = New DbParameter(Me.INPUT_ID_BP, IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            _params(1) = New DbParameter(Me.INPUT_ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)

            _ID_NS = db.Execute(_sSQL, _params, False)
            LogHelper.SaveToDB(40, "Xóa dòng dữ liệu có ID_DT: " & CStr(IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _ID_NS
    End Function

    ''' <summary>
    ''' Returns True only when the Exist procedure's scalar converts to a number above 0. A DBNull
    ''' scalar makes CInt throw, which is caught and reported as an alert before the method returns
    ''' False.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_BP As Integer = 0, Optional ByVal ID_DT As Integer = 0) As Boolean
        Dim _sSQL As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_Exist"
        Try
            Dim _params(1) As DbParameter

            _params(0) = New DbParameter(Me.INPUT_ID_BP, IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            _params(1) = New DbParameter(Me.INPUT_ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)

            If CInt(db.ExecuteScalar(_sSQL, _params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies each column into its property, replacing DBNull with the same defaults as ResetValue.
    ''' The assignments rely on implicit conversion from Object to each property type.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_DanhSach_NghiViec As DataRow)
        Try
            ' Columns are read in a fixed order, so if one column is missing or will not convert,
            ' the fields before it keep their new values and the later ones keep their old ones.
            If Not IsDBNull(drHRM_DanhSach_NghiViec(Me.OUTPUT_ID_BP)) Then
                ID_BP = drHRM_DanhSach_NghiViec(Me.OUTPUT_ID_BP)
            Else
                ID_BP = 0
            End If
            If Not IsDBNull(drHRM_DanhSach_NghiViec(Me.OUTPUT_ID_DT)) Then
                ID_DT = drHRM_DanhSach_NghiViec(Me.OUTPUT_ID_DT)
            Else
                ID_DT = 0
            End If
            If Not IsDBNull(drHRM_DanhSach_NghiViec(Me.OUTPUT_SO_QD)) Then
                SO_QD = drHRM_DanhSach_NghiViec(Me.OUTPUT_SO_QD)
            Else
                SO_QD = ""
            End If
            If Not IsDBNull(drHRM_DanhSach_NghiViec(Me.OUTPUT_NGAY_QD)) Then
                NGAY_QD = drHRM_DanhSach_NghiViec(Me.OUTPUT_NGAY_QD)
            Else
                NGAY_QD = Date.MinValue
            End If
            If Not IsDBNull(drHRM_DanhSach_NghiViec(Me.OUTPUT_NGAY_ThoiViec)) Then
                NGAY_ThoiViec = drHRM_DanhSach_NghiViec(Me.OUTPUT_NGAY_ThoiViec)
            Else
                NGAY_ThoiViec = Date.MinValue
            End If
            If Not IsDBNull(drHRM_DanhSach_NghiViec(Me.OUTPUT_ID_LyDoThoiViec)) Then
                ID_LyDoThoiViec = drHRM_DanhSach_NghiViec(Me.OUTPUT_ID_LyDoThoiViec)
            Else
                ID_LyDoThoiViec = 0
            End If
            If Not IsDBNull(drHRM_DanhSach_NghiViec(Me.OUTPUT_GHI_CHU)) Then
                GHI_CHU = drHRM_DanhSach_NghiViec(Me.OUTPUT_GHI_CHU)
            Else
                GHI_CHU = ""
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping as ImportFromDR, but it reads grid cells addressed by row index and the OUTPUT_
    ''' column keys.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            ' A cell holding Nothing passes this DBNull check and converts to its type's default:
            ' 0, Date.MinValue, or Nothing for the two strings rather than "".
            If Not IsDBNull(C1Grid(_row, Me.OUTPUT_ID_BP)) Then
                ID_BP = C1Grid(_row, Me.OUTPUT_ID_BP)
            Else
                ID_BP = 0
            End If
            If Not IsDBNull(C1Grid(_row, Me.OUTPUT_ID_DT)) Then
                ID_DT = C1Grid(_row, Me.OUTPUT_ID_DT)
            Else
                ID_DT = 0
            End If
            If Not IsDBNull(C1Grid(_row, Me.OUTPUT_SO_QD)) Then
                SO_QD = C1Grid(_row, Me.OUTPUT_SO_QD)
            Else
                SO_QD = ""
            End If
            If Not IsDBNull(C1Grid(_row, Me.OUTPUT_NGAY_QD)) Then
                NGAY_QD = C1Grid(_row, Me.OUTPUT_NGAY_QD)
            Else
                NGAY_QD = Date.MinValue
            End If
            If Not IsDBNull(C1Grid(_row, Me.OUTPUT_NGAY_ThoiViec)) Then
                NGAY_ThoiViec = C1Grid(_row, Me.OUTPUT_NGAY_ThoiViec)
            Else
                NGAY_ThoiViec = Date.MinValue
            End If
            If Not IsDBNull(C1Grid(_row, Me.OUTPUT_ID_LyDoThoiViec)) Then
                ID_LyDoThoiViec = C1Grid(_row, Me.OUTPUT_ID_LyDoThoiViec)
            Else
                ID_LyDoThoiViec = 0
            End If
            If Not IsDBNull(C1Grid(_row, Me.OUTPUT_GHI_CHU)) Then
                GHI_CHU = C1Grid(_row, Me.OUTPUT_GHI_CHU)
            Else
                GHI_CHU = ""
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the fields into an existing row under the OUTPUT_ column names. Date.MinValue is
    ''' written as a real date, not as DBNull, so an empty date round-trips as MinValue.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr(Me.OUTPUT_ID_BP) = Me.ID_BP
            dr(Me.OUTPUT_ID_DT) = Me.ID_DT
            dr(Me.OUTPUT_SO_QD) = Me.SO_QD
            dr(Me.OUTPUT_NGAY_QD) = Me.NGAY_QD
            dr(Me.OUTPUT_NGAY_ThoiViec) = Me.NGAY_ThoiViec
            dr(Me.OUTPUT_ID_LyDoThoiViec) = Me.ID_LyDoThoiViec
            dr(Me.OUTPUT_GHI_CHU) = Me.GHI_CHU
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' C1Grid is typed as Object, so the indexed writes are late-bound; any object exposing a (row,
    ''' key) indexer works, and a wrong type fails only at run time inside the Try.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, Me.OUTPUT_ID_BP) = Me.ID_BP
            C1Grid(_row, Me.OUTPUT_ID_DT) = Me.ID_DT
            C1Grid(_row, Me.OUTPUT_SO_QD) = Me.SO_QD
            C1Grid(_row, Me.OUTPUT_NGAY_QD) = Me.NGAY_QD
            C1Grid(_row, Me.OUTPUT_NGAY_ThoiViec) = Me.NGAY_ThoiViec
            C1Grid(_row, Me.OUTPUT_ID_LyDoThoiViec) = Me.ID_LyDoThoiViec
            C1Grid(_row, Me.OUTPUT_GHI_CHU) = Me.GHI_CHU
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Emits the fields in constructor parameter order, so positional consumers can rely on index 0
    ''' being ID_BP and index 6 being GHI_CHU. The function returns Nothing only after a caught
    ''' exception.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim al As New ArrayList()
            al.Add(Me.ID_BP)
            al.Add(Me.ID_DT)
            al.Add(Me.SO_QD)
            al.Add(Me.NGAY_QD)
            al.Add(Me.NGAY_ThoiViec)
            al.Add(Me.ID_LyDoThoiViec)
            al.Add(Me.GHI_CHU)
            Return al
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Load calls this when the key matches no row, keeping the instance's empty state identical to
    ''' a new instance.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_BP = 0
            Me.ID_DT = 0
            Me.SO_QD = ""
            Me.NGAY_QD = Date.MinValue
            Me.NGAY_ThoiViec = Date.MinValue
            Me.ID_LyDoThoiViec = 0
            Me.GHI_CHU = ""
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a command string instead of a parameter list. Example: ID_BP = 7 gives the procedure
    ''' name followed by " ", INPUT_ID_BP, " = 7". Errors go to LogHelper.SaveToFile, the alert
    ''' omits App.Message_Error, and the function then returns Nothing.
    ''' </summary>
    Public Function LoadDS_NghiViec(ByVal ID_BP As Integer) As DataTable
        Dim _sSQL As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_LoadDS_NghiViec"
        Try
            _sSQL = String.Concat(_sSQL, " " & INPUT_ID_BP & " = ", CStr(ID_BP))
            Return db.LoadTable(_sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, MethodBase.GetCurrentMethod.Name, "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function

    ''' <summary>
    ''' Chooses among three command shapes based on which inputs are present. Example: ID_BP = 4
    ''' with ID_DTs = "x'y" sends INPUT_ID_BP = 4 plus INPUT_ID_DTs = 'x''y'.
    ''' </summary>
    Public Function AddDS_NghiViec(ByVal ID_BP As Integer, Optional ByVal ID_DTs As String = "") As DataTable
        Dim _sSQL As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_AddDS_NghiViec"
        Try
            If ID_BP <> 0 AndAlso Trim(ID_DTs) <> "" Then
                ' Each single quote in ID_DTs is doubled so the value stays inside the quoted
                ' literal.
                _sSQL = String.Concat(New String() {_sSQL, " " & INPUT_ID_BP & " = ", CStr(ID_BP), ", " & INPUT_ID_DTs & " = '", Replace(ID_DTs, "'", "''"), "'"})
            ElseIf ID_BP <> 0 AndAlso Trim(ID_DTs) = "" Then
                _sSQL = String.Concat(_sSQL, " " & INPUT_ID_BP & " = ", CStr(ID_BP))
            Else
                _sSQL = String.Concat(_sSQL, " " & INPUT_ID_DTs & " = '", Replace(ID_DTs, "'", "''"), "'")
            End If
            Return db.LoadTable(_sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, MethodBase.GetCurrentMethod.Name, "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Function

    ''' <summary>
    ''' Deletes every row for one ID_BP through a single parameter, falling back to Me.ID_BP for
    ''' arguments of 0 or less. It uses the same log code 40 as the single-row deletes.
    ''' </summary>
    Public Function DeleteALL(ByVal ID_BP As Integer) As Integer
        Dim _ID_HH As Integer = 0
        Dim _sSQL As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_Delete_All"
        Try
            Dim _params(0) As DbParameter

            _params(0) = New DbParameter(Me.INPUT_ID_BP, IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)

            _ID_HH = db.Execute(_sSQL, _params, False)
            LogHelper.SaveToDB(40, "Xóa dữ liệu có ID_BP: " & CStr(IIf(ID_BP > 0, ID_BP, Me.ID_BP)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _ID_HH
    End Function

    ''' <summary>
    ''' Checks by ID_DT alone, so it answers whether the ID_DT appears under any ID_BP, unlike
    ''' Exist, which needs both keys.
    ''' </summary>
    Public Function ExistDT_NghiViec(ByVal ID_DT As Integer) As Boolean
        Dim _sSQL As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_Exist_DT"
        Try
            Dim _params(0) As DbParameter

            _params(0) = New DbParameter(Me.INPUT_ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)

            If CInt(db.ExecuteScalar(_sSQL, _params, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Deletes by ID_DT alone, across every ID_BP, with the same fallback and rethrow behaviour as
    ''' Delete.
    ''' </summary>
    Public Function DeleteDT(ByVal ID_DT As Integer) As Integer
        Dim _ID_DT As Integer = 0
        Dim _sSQL As String = "pr_HRM_bf_HRM_DanhSach_NghiViec_Delete_DT"
        Try
            Dim _params(0) As DbParameter

            _params(0) = New DbParameter(Me.INPUT_ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)

            _ID_DT = db.Execute(_sSQL, _params, False)
            LogHelper.SaveToDB(40, "Xóa dòng dữ liệu có ID_DT: " & CStr(IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _ID_DT
    End Function

#End Region

End Class
