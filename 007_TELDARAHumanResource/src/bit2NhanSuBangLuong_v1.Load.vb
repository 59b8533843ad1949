' Fetches one record for a given ID_DT, NAM and THANG through a stored procedure, and fetches a
' full table through a second procedure. Load builds its keys from its arguments or from the
' instance's own properties, runs the query with metExecuteTable, and then fills the instance from
' the first row or resets it. Both methods log any exception with HandleError and show it in a
' message box instead of rethrowing it.
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.CoreFunction
Imports TELDARA.CoreLib.DataStore
Imports TELDARA.LogManager.ErrorHandleModule
Imports TELDARA.Report.Common
Partial Public Class bit2NhanSuBangLuong_v1
    Public Property HSTLTG_D As Decimal
    Public Property TONG_SP_DV As Decimal
    Public Property TIEN_SP_DV As Decimal
    Public Property QUY_QLy As Decimal
    Public Property HS_LUONGDV As Decimal
    Public Property PTR_LC As Decimal
    Public Property PTR_LM As Decimal
    Public Property TIEN_CD As Decimal
    Public Property TRUYTHU As Decimal
    Public Property TRUYLINH As Decimal
    Public Property DIEN_GIAI As String

    Public Property HTC_01 As Decimal
    Public Property HTC_02 As Decimal
    Public Property HTC_03 As Decimal
    Public Property HTC_04 As Decimal
    Public Property HTC_05 As Decimal
    Public Property HTC_06 As Decimal
    Public Property HTC_07 As Decimal
    Public Property HTC_08 As Decimal
    Public Property HTC_09 As Decimal
    Public Property HTC_10 As Decimal
    Public Property HTC_11 As Decimal
    Public Property HTC_12 As Decimal
    Public Property HTC_13 As Decimal
    Public Property HTC_14 As Decimal
    Public Property HTC_15 As Decimal
    Public Property HTC_16 As Decimal
    Public Property HTC_17 As Decimal
    Public Property HTC_18 As Decimal
    Public Property HTC_19 As Decimal
    Public Property HTC_20 As Decimal

    Public Property CLE As Integer
    Public Property Nhap_Kho_T As Decimal
    Public Property Xuat_Kho_T As Decimal
    Public Property Nhap_Kho_TP_T As Decimal
    Public Property TIEN_NGHI_LE As Decimal
    Public Property TL_Khac As Decimal
    Public Property LuongNgoaiDG As Decimal
    Public Property CONG_GT_VP As Decimal
    Public Property CONG_GT_DOI As Decimal
    Public Property CONG_CongNhan As Decimal
    Public Property CONG_CongNhanPV As Decimal
    Public Overloads Sub Load(
            Optional ID_DT As Integer = 0,
            Optional NAM As Integer = 0,
            Optional THANG As Integer = 0)
        ' Any argument of zero or less counts as omitted and is replaced by the matching property,
        ' so Load(7, 0, 0) sends 7, Me.NAM and Me.THANG.
        Dim _dt As DataTable
        Const sp_Name As String = "hr_NhanSuBangLuong_v1_Select"
        Try
            Dim _params(2) As DbParameter
            _params(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            _params(1) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM), False)
            _params(2) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG), False)
            _dt = metExecuteTable(sp_Name, _params, False)
            ' Only the first returned row is imported and any others are ignored; an empty result
            ' calls ResetValue instead.
            If _dt.Rows.Count > 0 Then
                ImportFromDR(_dt.Rows(0))

            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' The exception is logged, shown and then swallowed, so the caller goes on after a
            ' failure.
            HandleError(New ErrorClass(ex), ex)
            Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Function LoadTable() As DataTable

        Const sp_Name As String = "hr_NhanSuBangLuong_v1_Select_LoadTable"
        ' This starts as Nothing, so a failed query returns Nothing rather than an empty table.
        Dim _dt As DataTable = Nothing
        Try
            ' This overload takes no parameter array, so the procedure receives no keys.
            _dt = metExecuteTable(sp_Name, False)
        Catch ex As Exception
            HandleError(New ErrorClass(ex), ex)
            Windows.Forms.MessageBox.Show(ex.Message)
        End Try
        Return _dt
    End Function
End Class
