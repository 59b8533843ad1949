' Maps one record, keyed by ID_DT, between stored procedures named spd_HRM_0_DanhSach_TuyenDung_*,
' a DataRow or a C1FlexGrid row, and four private fields. Load fetches a row and fills the fields
' through ImportFromDR, or clears them through ResetValue when nothing comes back. Insert, Update
' and Delete send the fields as parameters and then write an audit entry through
' LogHelper.SaveToDB. Several methods take an optional ID_DT and use it only when it is above 0,
' otherwise the value held by the object, so a caller can Load or Import first and then act on
' that same record. The list methods return DataTables and keep no state.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit2NhanSuTuyenDung

#Region "Variables"
    Private _ID_DT As Integer
    ''' <summary>
    ''' Status value; 0 stands in for a database NULL after an import or reset.
    ''' </summary>
    Private _ID_TRANGTHAI_TD As Integer
    Private _GHI_CHU As String
    ''' <summary>
    ''' Never holds a NULL: assigning Nothing gives DateTime.MinValue, which is what a NULL column
    ''' or a reset leaves here.
    ''' </summary>
    Private _NGAY_TD As DateTime
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Assigning Nothing to the Integer and DateTime fields gives 0 and DateTime.MinValue, so a new
    ''' object matches the state ResetValue produces.
    ''' </summary>
    Public Sub New()
        _ID_DT = Nothing
        _ID_TRANGTHAI_TD = Nothing
        _GHI_CHU = ""
        _NGAY_TD = Nothing
    End Sub

    ''' <summary>
    ''' Copies the four values as given, with no checks; a Nothing GHI_CHU is stored as is, unlike
    ''' the imports, which turn NULL into "".
    ''' </summary>
    Public Sub New(ByVal ID_DT As Integer, ByVal ID_TRANGTHAI_TD As Integer, ByVal GHI_CHU As String, ByVal NGAY_TD As DateTime)
        _ID_DT = ID_DT
        _ID_TRANGTHAI_TD = ID_TRANGTHAI_TD
        _GHI_CHU = GHI_CHU
        _NGAY_TD = NGAY_TD
    End Sub
#End Region

#Region "Properties"
    Public Property ID_DT() As Integer
        Get
            Return _ID_DT
        End Get
        Set(ByVal Value As Integer)
            _ID_DT = Value
        End Set
    End Property

    Public Property ID_TRANGTHAI_TD() As Integer
        Get
            Return _ID_TRANGTHAI_TD
        End Get
        Set(ByVal Value As Integer)
            _ID_TRANGTHAI_TD = Value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return _GHI_CHU
        End Get
        Set(ByVal Value As String)
            _GHI_CHU = Value
        End Set
    End Property

    Public Property NGAY_TD() As DateTime
        Get
            Return _NGAY_TD
        End Get
        Set(ByVal Value As DateTime)
            _NGAY_TD = Value
        End Set
    End Property
#End Region

#Region "Methods"
    Public Sub Load(Optional ByVal ID_DT As Integer = 0)
        Dim _dt As DataTable
        Dim strSQL As String = "spd_HRM_0_DanhSach_TuyenDung_Sel"
        Try
            Dim ars(0) As TELDARA.CoreLib.DbParameter
            ' IIf returns Object and evaluates both branches; the argument wins only when it is
            ' above 0.
            ars(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            _dt = Db.LoadTable(strSQL, ars, False)
            If _dt.Rows.Count > 0 Then
                ' Fields are filled by name from the row, so the procedure's column names must
                ' match those read in ImportFromDR.
                Me.ImportFromDR(_dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns the full table from the _Ini procedure with no parameters; on error the function
    ''' exits without assigning a result, so the caller receives Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim _dt As DataTable
        Dim strSQL As String = "spd_HRM_0_DanhSach_TuyenDung_Ini"
        Try
            _dt = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return _dt
    End Function

    ''' <summary>
    ''' Sends all four fields, so they must be set first through the constructor, the properties or
    ''' an import. Returns what Db.Execute reports, or 0 when it reports nothing.
    ''' </summary>
    Public Function Insert() As Integer
        Dim _i As Integer = Nothing
        Dim strSQL As String = "spd_HRM_0_DanhSach_TuyenDung_Ins"
        Try
            Dim ars(3) As TELDARA.CoreLib.DbParameter
            ars(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", Me.ID_DT, False)
            ars(1) = New TELDARA.CoreLib.DbParameter("@ID_TRANGTHAI_TD", Me.ID_TRANGTHAI_TD, False)
            ars(2) = New TELDARA.CoreLib.DbParameter("@GHI_CHU", Me.GHI_CHU, False)
            ars(3) = New TELDARA.CoreLib.DbParameter("@NGAY_TD", Me.NGAY_TD, False)
            _i = Db.Execute(strSQL, ars, False)
            ' The audit entry is written only after Db.Execute returns without throwing, under
            ' action code 21 with the object's ID_DT in the text.
            TELDARA.CoreLib.LogHelper.SaveToDB(21, "Mã nhân sự = " & Me.ID_DT, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' The caller gets a new Exception that carries only the message, after the error has
            ' already been logged and shown to the user.
            Throw New Exception(ex.Message)
        End Try
        Return _i
    End Function

    ''' <summary>
    ''' Same parameters as Insert, but runs the _Upd procedure and audits under action code 31.
    ''' </summary>
    Public Function Update() As Integer
        Dim _i As Integer
        Dim strSQL As String = "spd_HRM_0_DanhSach_TuyenDung_Upd"
        Try
            Dim ars(3) As TELDARA.CoreLib.DbParameter
            ars(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", Me.ID_DT, False)
            ars(1) = New TELDARA.CoreLib.DbParameter("@ID_TRANGTHAI_TD", Me.ID_TRANGTHAI_TD, False)
            ars(2) = New TELDARA.CoreLib.DbParameter("@GHI_CHU", Me.GHI_CHU, False)
            ars(3) = New TELDARA.CoreLib.DbParameter("@NGAY_TD", Me.NGAY_TD, False)
            _i = Db.Execute(strSQL, ars, False)
            TELDARA.CoreLib.LogHelper.SaveToDB(31, "ID_DT = " & ID_DT, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _i
    End Function

    ''' <summary>
    ''' The key is chosen exactly as in Load; this object's fields are left untouched after the row
    ''' is deleted.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_DT As Integer = 0) As Integer
        Dim _i As Integer = Nothing
        Dim strSQL As String = "spd_HRM_0_DanhSach_TuyenDung_Del"
        Try
            Dim ars(0) As TELDARA.CoreLib.DbParameter
            ars(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            _i = Db.Execute(strSQL, ars, False)
            ' Delete logs action code 40 with the ID_DT of the row deleted.
            TELDARA.CoreLib.LogHelper.SaveToDB(40, "Mã nhân sự = " & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _i
    End Function

    ''' <summary>
    ''' True only when the scalar from the _IsExi procedure converts to an integer above 0. On any
    ''' error, including a scalar that CInt cannot convert, the function exits early and returns
    ''' False, so a failure reads the same as "not found".
    ''' </summary>
    Public Function Exist(Optional ByVal ID_DT As Integer = 0) As Boolean
        Dim blnExist As Boolean = False
        Dim strSQL As String = "spd_HRM_0_DanhSach_TuyenDung_IsExi"
        Try
            Dim ars(0) As TELDARA.CoreLib.DbParameter
            ars(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            If CInt(Db.ExecuteScalar(strSQL, ars, False)) > 0 Then
                blnExist = True
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return blnExist
    End Function

    ''' <summary>
    ''' Copies the four named columns into the fields. A NULL becomes 0, "" or DateTime.MinValue. If
    ''' a cast fails part way through, the fields already assigned keep their new values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_DanhSach_TuyenDung As DataRow)
        Try
            If Not (IsDBNull(drHRM_DanhSach_TuyenDung("ID_DT"))) Then
                ' Implicit conversion from Object; a value that does not fit an Integer raises an
                ' error that the Catch below handles.
                Me.ID_DT = drHRM_DanhSach_TuyenDung("ID_DT")
            Else
                Me.ID_DT = 0
            End If
            If Not (IsDBNull(drHRM_DanhSach_TuyenDung("ID_TRANGTHAI_TD"))) Then
                Me.ID_TRANGTHAI_TD = drHRM_DanhSach_TuyenDung("ID_TRANGTHAI_TD")
            Else
                Me.ID_TRANGTHAI_TD = 0
            End If
            If Not (IsDBNull(drHRM_DanhSach_TuyenDung("GHI_CHU"))) Then
                Me.GHI_CHU = CStr(drHRM_DanhSach_TuyenDung("GHI_CHU"))
            Else
                Me.GHI_CHU = ""
            End If
            If Not (IsDBNull(drHRM_DanhSach_TuyenDung("NGAY_TD"))) Then
                Me.NGAY_TD = drHRM_DanhSach_TuyenDung("NGAY_TD")
            Else
                Me.NGAY_TD = Nothing
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping as ImportFromDR, but reads the grid cell at row _row by column name, so those
    ''' column names must exist in the grid.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not (IsDBNull(C1Grid(_row, "ID_DT"))) Then
                Me.ID_DT = C1Grid(_row, "ID_DT")
            Else
                Me.ID_DT = 0
            End If
            If Not (IsDBNull(C1Grid(_row, "ID_TRANGTHAI_TD"))) Then
                Me.ID_TRANGTHAI_TD = C1Grid(_row, "ID_TRANGTHAI_TD")
            Else
                Me.ID_TRANGTHAI_TD = 0
            End If
            If Not (IsDBNull(C1Grid(_row, "GHI_CHU"))) Then
                Me.GHI_CHU = CStr(C1Grid(_row, "GHI_CHU"))
            Else
                Me.GHI_CHU = ""
            End If
            If Not (IsDBNull(C1Grid(_row, "NGAY_TD"))) Then
                Me.NGAY_TD = C1Grid(_row, "NGAY_TD")
            Else
                Me.NGAY_TD = Nothing
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' dr is changed in place. NGAY_TD is always written as a DateTime, so a reset object writes
    ''' DateTime.MinValue into the row and never DBNull.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_DT") = Me.ID_DT
            dr("ID_TRANGTHAI_TD") = Me.ID_TRANGTHAI_TD
            dr("GHI_CHU") = Me.GHI_CHU
            dr("NGAY_TD") = Me.NGAY_TD
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' C1Grid is typed Object, so the indexer call is late-bound and works with any object that has
    ''' a (row, column name) indexer.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_DT") = Me.ID_DT
            C1Grid(_row, "ID_TRANGTHAI_TD") = Me.ID_TRANGTHAI_TD
            C1Grid(_row, "GHI_CHU") = Me.GHI_CHU
            C1Grid(_row, "NGAY_TD") = Me.NGAY_TD
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Puts the fields back into the same state a new object starts in; Load calls this when the
    ''' lookup returns no row.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_DT = 0
            Me.ID_TRANGTHAI_TD = 0
            Me.GHI_CHU = ""
            Me.NGAY_TD = Nothing
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' strID_BP goes to the _Grid procedure as text. Errors here go to LogHelper.SaveToFile under
    ''' the procedure name instead of LogService, and the alert shows the raw message without
    ''' App.Message_Error. On error the caller receives Nothing.
    ''' </summary>
    Public Function LoadDS_TrangThai(ByVal strID_BP As String) As DataTable
        Dim _dt As DataTable
        Dim strSQL As String = "spd_HRM_0_DanhSach_TuyenDung_Grid"
        Try
            Dim ars(0) As TELDARA.CoreLib.DbParameter
            ars(0) = New TELDARA.CoreLib.DbParameter("@ID_BP", strID_BP, False)
            _dt = Db.LoadTable(strSQL, ars, False)
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "spd_HRM_0_DanhSach_TuyenDung_Grid", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return _dt
    End Function

    Public Function AddDS_TrangThai(ByVal strID_BP As String, Optional ByVal ID_DTs As String = "") As DataTable
        Dim _dt As DataTable
        Dim strSQL As String = "spd_HRM_0_DanhSach_TuyenDung_Grid_Add"
        Try
            ' ars stays Nothing unless a branch below fills it, and that choice decides which
            ' LoadTable overload runs.
            Dim ars() As TELDARA.CoreLib.DbParameter = Nothing
            ' The department is tested as text for blank and then compared numerically with 0.
            ' With both values set, both parameters are passed. With department "0" or blank and no
            ' exclusion list, the procedure runs with no parameters. With any other department
            ' and no list, only @ID_BP is passed.
            If strID_BP = "" OrElse Trim(ID_DTs) = "" Then
                ' The case left out above: a blank department with a non-blank list passes only
                ' @KHONG_LAY_TRU. Department "0" with a list never gets here, because the outer
                ' test fails and both parameters are sent.
                If strID_BP = "" OrElse strID_BP = 0 OrElse Trim(ID_DTs) <> "" Then
                    If Trim(ID_DTs) <> "" Then
                        ReDim ars(0)
                        ars(0) = New TELDARA.CoreLib.DbParameter("@KHONG_LAY_TRU", ID_DTs, False)
                    End If
                Else
                    ReDim ars(0)
                    ars(0) = New TELDARA.CoreLib.DbParameter("@ID_BP", strID_BP, False)
                End If
            Else
                ReDim ars(1)
                ars(0) = New TELDARA.CoreLib.DbParameter("@ID_BP", strID_BP, False)
                ars(1) = New TELDARA.CoreLib.DbParameter("@KHONG_LAY_TRU", ID_DTs, False)
            End If
            If ars Is Nothing Then
                _dt = Db.LoadTable(strSQL, False)
            Else
                _dt = Db.LoadTable(strSQL, ars, False)
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "spd_HRM_0_DanhSach_TuyenDung_Grid_Add", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return _dt
    End Function

    ''' <summary>
    ''' Runs the _Grid_kBP procedure with no parameters; on error it logs to file, shows the alert
    ''' and returns Nothing.
    ''' </summary>
    Public Function LoadDS_TrangThai_kBP() As DataTable
        Dim _dt As DataTable
        Dim strSQL As String = "spd_HRM_0_DanhSach_TuyenDung_Grid_kBP"
        Try
            _dt = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "spd_HRM_0_DanhSach_TuyenDung_Grid_kBP", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return _dt
    End Function

    Public Function AddDS_TrangThai_koBP(ByVal ID_DTs As String) As DataTable
        Dim _dt As DataTable
        Dim strSQL As String = "spd_HRM_0_DanhSach_TuyenDung_Grid_Add_Not_In_BP"
        Try
            If Trim(ID_DTs) <> "" Then
                Dim ars(0) As TELDARA.CoreLib.DbParameter
                ars(0) = New TELDARA.CoreLib.DbParameter("@ID_DTs", ID_DTs, False)
                _dt = Db.LoadTable(strSQL, ars, False)
            Else
                _dt = Db.LoadTable(strSQL, False)
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(ex.Message, "spd_HRM_0_DanhSach_TuyenDung_Grid_Add", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return _dt
    End Function
#End Region

End Class
