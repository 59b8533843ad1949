' Maps one row of the LST_HRM_TyGiaTT table, identified by its THANG and NAM columns, onto four
' properties. Data reaches those properties from the database, a DataRow or a C1FlexGrid row, and
' leaves through the same three routes. Load, Exist and Delete accept optional key values and fall
' back to the instance's own THANG and NAM, while Insert and Update always write the current
' property values. Each method logs and alerts its own exceptions, but only Insert, Update and
' Delete rethrow them, so the others report failure through their return value or unchanged state.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Public Class bit1TyGia
    ''' <summary>
    ''' Auto-properties. The constructors assign their backing fields such as _THANG directly. THANG
    ''' and NAM together form the key in every WHERE clause below.
    ''' </summary>
    Public Property THANG As Integer
    Public Property NAM As Integer
    Public Property TY_GIA As Double
    Public Property NGAY_Q_DOI As Date

    ''' <summary>
    ''' These defaults (zeros and Date.MinValue) match ResetValue, so a new instance and a reset one
    ''' are indistinguishable.
    ''' </summary>
    Public Sub New()
        _THANG = 0
        _NAM = 0
        _TY_GIA = 0.0
        _NGAY_Q_DOI = Date.MinValue
    End Sub

    Public Sub New(ByVal THANG As Integer, ByVal NAM As Integer, ByVal TY_GIA As Double, ByVal NGAY_Q_DOI As Date)
        _THANG = THANG
        _NAM = NAM
        _TY_GIA = TY_GIA
        _NGAY_Q_DOI = NGAY_Q_DOI
    End Sub

    ''' <summary>
    ''' Only the first returned row is used. If no row matches, ResetValue clears every field,
    ''' including THANG and NAM, so a later Update or Delete without arguments would target THANG=0,
    ''' NAM=0. If the query throws, the fields keep their previous values.
    ''' </summary>
    Public Sub Load(Optional ByVal THANG As Integer = 0, Optional ByVal NAM As Integer = 0)
        Dim dt As Data.DataTable
        Dim LenhSQL As String = "SELECT * FROM LST_HRM_TyGiaTT WHERE THANG=@THANG AND NAM=@NAM"
        Try
            Dim T(1) As DbParameter
            ' Any argument that is not positive falls back to the instance field. For example,
            ' Load(3) with Me.NAM = 7 queries THANG=3, NAM=7, while Load(-1) uses Me.THANG.
            T(0) = New DbParameter("THANG", IIf(THANG > 0, THANG, Me.THANG), False)
            T(1) = New DbParameter("NAM", IIf(NAM > 0, NAM, Me.NAM), False)
            dt = Db.LoadTable(LenhSQL, T, False)
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns every row in the table, or Nothing if the query fails, so callers must check for
    ''' Nothing before use.
    ''' </summary>
    Public Function LoadTable() As Data.DataTable
        Dim LenhSQL As String = "SELECT * FROM LST_HRM_TyGiaTT"
        Dim dt As Data.DataTable = Nothing
        Try
            dt = Db.LoadTable(LenhSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Writes the current property values with no fallback, so the key must be set first, for
    ''' example through ImportFromC1R or the four-argument constructor. Returns whatever Db.Execute
    ''' returns, and 0 is never reached on failure because the exception is rethrown.
    ''' </summary>
    Public Function Insert() As Integer
        Dim k As Integer = 0
        Dim LenhSQL As String = "INSERT INTO LST_HRM_TyGiaTT(NAM,THANG,TY_GIA,NGAY_Q_DOI) VALUES(@NAM,@THANG,@TY_GIA,@NGAY_Q_DOI)"
        Try
            Dim T(3) As DbParameter
            T(0) = New DbParameter("THANG", Me.THANG, False)
            T(1) = New DbParameter("NAM", Me.NAM, False)
            T(2) = New DbParameter("TY_GIA", Me.TY_GIA, False)
            T(3) = New DbParameter("NGAY_Q_DOI", Me.NGAY_Q_DOI, False)
            ' The audit entry (code 21) is written only after Execute returns without throwing.
            ' The rethrow below hands callers a plain Exception that carries just the original
            ' message.
            k = Db.Execute(LenhSQL, T, False)
            'Ghi log
            LogHelper.SaveToDB(21, "Tạo bảng tỷ giá tương tác năm " & CStr(NAM), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw (New Exception(ex.Message))
        End Try
        Return k
    End Function
    ''' <summary>
    ''' Only TY_GIA and NGAY_Q_DOI change. THANG and NAM serve solely to find the row, so moving a
    ''' rate to another key takes a Delete followed by an Insert.
    ''' </summary>
    Public Function Update() As Integer
        Dim k As Integer = 0
        Dim LenhSQL As String = "UPDATE LST_HRM_TyGiaTT SET TY_GIA=@TY_GIA,NGAY_Q_DOI=@NGAY_Q_DOI " & _
                                 "WHERE NAM=@NAM AND THANG=@THANG"
        Try
            Dim T(3) As DbParameter
            T(0) = New DbParameter("THANG", Me.THANG, False)
            T(1) = New DbParameter("NAM", Me.NAM, False)
            T(2) = New DbParameter("TY_GIA", Me.TY_GIA, False)
            T(3) = New DbParameter("NGAY_Q_DOI", Me.NGAY_Q_DOI, False)
            k = Db.Execute(LenhSQL, T, False)
            'Ghi log
            LogHelper.SaveToDB(31, "Cập nhật tỷ giá tương tác năm " & CStr(Me.NAM), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw (New Exception(ex.Message))
        End Try
        Return k
    End Function
    ''' <summary>
    ''' Uses the same positive-or-fallback key rule as Load. The audit text applies the identical
    ''' IIf, so the logged NAM matches the row that was targeted.
    ''' </summary>
    Public Function Delete(Optional ByVal THANG As Integer = 0, Optional ByVal NAM As Integer = 0) As Integer
        Dim k As Integer = 0
        Dim LenhSQL As String = "DELETE LST_HRM_TyGiaTT WHERE NAM=@NAM AND THANG=@THANG"
        Try
            Dim T(1) As DbParameter
            T(0) = New DbParameter("THANG", IIf(THANG > 0, THANG, Me.THANG), False)
            T(1) = New DbParameter("NAM", IIf(NAM > 0, NAM, Me.NAM), False)
            k = Db.Execute(LenhSQL, T, False)

            'Ghi log

            LogHelper.SaveToDB(40, "Xóa bảng tỷ giá tương tác năm " & CStr(IIf(NAM > 0, NAM, Me.NAM)), "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw (New Exception(ex.Message))
        End Try
        Return k
    End Function
    ''' <summary>
    ''' Returns True only when the count is above zero. A query error is alerted and yields False,
    ''' which callers cannot tell apart from an absent row.
    ''' </summary>
    Public Function Exist(Optional ByVal THANG As Integer = 0, Optional ByVal NAM As Integer = 0) As Boolean
        Dim lenhSQL As String = "SELECT COUNT(*)  FROM LST_HRM_TyGiaTT WHERE THANG=@THANG AND NAM=@NAM"
        Try
            Dim T(1) As DbParameter
            T(0) = New DbParameter("THANG", IIf(THANG > 0, THANG, Me.THANG), False)
            T(1) = New DbParameter("NAM", IIf(NAM > 0, NAM, Me.NAM), False)
            If CInt(Db.ExecuteScalar(lenhSQL, T, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' A DBNull column becomes the same default that ResetValue uses. The fields are assigned in
    ''' order, so if a later column is missing or fails conversion, the earlier fields already hold
    ''' the row's values when the error is caught.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drLST_HRM_TyGiaTT As DataRow)
        Try
            If IsDBNull(drLST_HRM_TyGiaTT("THANG")) = False Then
                Me.THANG = CInt(drLST_HRM_TyGiaTT("THANG"))
            Else
                Me.THANG = 0
            End If

            If IsDBNull(drLST_HRM_TyGiaTT("NAM")) = False Then
                Me.NAM = CInt(drLST_HRM_TyGiaTT("NAM"))
            Else
                Me.NAM = 0
            End If

            If IsDBNull(drLST_HRM_TyGiaTT("TY_GIA")) = False Then
                Me.TY_GIA = CDbl(drLST_HRM_TyGiaTT("TY_GIA"))
            Else
                Me.TY_GIA = 0.0
            End If

            If IsDBNull(drLST_HRM_TyGiaTT("NGAY_Q_DOI")) = False Then
                Me.NGAY_Q_DOI = CDate(drLST_HRM_TyGiaTT("NGAY_Q_DOI"))
            Else
                Me.NGAY_Q_DOI = Date.MinValue
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors ImportFromDR, reading cells of row _row by column name. The grid must therefore have
    ''' columns named THANG, NAM, TY_GIA and NGAY_Q_DOI.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1FlexGrid)
        Try
            If IsDBNull(C1Grid(_row, "THANG")) = False Then
                Me.THANG = CInt(C1Grid(_row, "THANG"))
            Else
                Me.THANG = 0
            End If

            If IsDBNull(C1Grid(_row, "NAM")) = False Then
                Me.NAM = CInt(C1Grid(_row, "NAM"))
            Else
                Me.NAM = 0
            End If

            If IsDBNull(C1Grid(_row, "TY_GIA")) = False Then
                Me.TY_GIA = CDbl(C1Grid(_row, "TY_GIA"))
            Else
                Me.TY_GIA = 0.0
            End If

            If IsDBNull(C1Grid(_row, "NGAY_Q_DOI")) = False Then
                Me.NGAY_Q_DOI = CDate(C1Grid(_row, "NGAY_Q_DOI"))
            Else
                Me.NGAY_Q_DOI = Date.MinValue
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the values unchanged. A NGAY_Q_DOI left at Date.MinValue is stored as that date, not
    ''' as DBNull.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("THANG") = Me.THANG
            dr("NAM") = Me.NAM
            dr("TY_GIA") = Me.TY_GIA
            dr("NGAY_Q_DOI") = Me.NGAY_Q_DOI
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' C1Grid is typed Object, so the indexing is late-bound, and any object with a (row, name)
    ''' indexer works. A failure partway through leaves the earlier cells already written.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "THANG") = Me.THANG
            C1Grid(_row, "NAM") = Me.NAM
            C1Grid(_row, "TY_GIA") = Me.TY_GIA
            C1Grid(_row, "NGAY_Q_DOI") = Me.NGAY_Q_DOI
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Called by Load when no row matches. It leaves the instance in the same state as the
    ''' parameterless constructor.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.THANG = 0
            Me.NAM = 0
            Me.TY_GIA = 0.0
            Me.NGAY_Q_DOI = Date.MinValue

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    ''' <summary>
    ''' Unlike Load, a zero argument is not replaced by the instance fields. It is concatenated
    ''' as-is into the procedure call, so (5, 7) produces "USP_HRM_Get_TyGiaTuongTacLuongKeHoach
    ''' 5,7,''", with a quoted empty third argument.
    ''' </summary>
    Public Function LoadTable_TGLuongHienTai(Optional gThang As Integer = 0, Optional gNam As Integer = 0) As Data.DataTable
        Dim LenhSQL As String
        LenhSQL = _
             "USP_HRM_Get_TyGiaTuongTacLuongKeHoach " & CStr(gThang) & "," & CStr(gNam) & ",''"
        Dim dt As Data.DataTable = Nothing
        Try
            dt = Db.LoadTable(LenhSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        ' Nothing is returned when the call fails, as in LoadTable.
        Return dt
    End Function
End Class
