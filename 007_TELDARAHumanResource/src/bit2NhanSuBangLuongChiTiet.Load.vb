' Holds one payroll detail record as flag and decimal properties, filled from the stored procedure
' spHR2LoadBangLuongChiTiet. The constructor starts every value at False, 0 or an empty string.
' Load fetches a single record by ID and hands its first row to ImportFromDR, or calls ResetValue
' when no row comes back. LoadTable returns the procedure's whole result instead. Both methods log
' any exception and show it in a message box rather than rethrowing it.
Imports TELDARA.CoreLib

Partial Public Class bit2NhanSuBangLuongChiTiet

    Public Property CO_BHXH As Boolean
    Public Property PTR_BHXH As Decimal
    Public Property TIEN_BHXH As Decimal
    Public Property PTR_BHXH_DN As Decimal
    Public Property TIEN_BHXH_DN As Decimal
    Public Property CO_BHYT As Boolean
    Public Property PTR_BHYT As Decimal
    Public Property TIEN_BHYT As Decimal
    Public Property PTR_BHYT_DN As Decimal
    Public Property TIEN_BHYT_DN As Decimal
    Public Property CO_BHTN As Boolean
    Public Property PTR_BHTN As Decimal
    Public Property TIEN_BHTN As Decimal
    Public Property CO_KPCD As Boolean
    Public Property PTR_KPCD As Decimal
    Public Property TIEN_KPCD As Decimal
    Public Property CO_THUE_TN As Boolean
    Public Property PTR_THUE_TN As Decimal
    Public Property THUETN_TIEN_TINH_THUE As Decimal
    Public Property THUETN_GIAM_TRU_BAN_THAN As Decimal
    Public Property THUETN_SO_NGUOI_PHU_THUOC As Decimal
    Public Property THUETN_GIAM_TRU_PHU_THUOC As Decimal
    Public Property THUETN_TIEN_THUE As Decimal
    Public Property TIEN_THUC_LINH As Decimal
    Public Property M1 As Decimal
    Public Property M2 As Decimal
    Public Property M3 As Decimal
    Public Property M4 As Decimal
    Public Property M5 As Decimal
    Public Property M6 As Decimal
    Public Property M7 As Decimal
    Public Property M8 As Decimal
    Public Property M9 As Decimal
    Public Property GHI_CHU As String


    ''' <summary>
    ''' GHI_CHU starts as String.Empty rather than Nothing, so the remark is never Nothing on a
    ''' freshly built record.
    ''' </summary>
    Public Sub New()

        CO_BHXH = FALSE
        PTR_BHXH = 0
        TIEN_BHXH = 0
        PTR_BHXH_DN = 0
        TIEN_BHXH_DN = 0

        CO_BHYT = FALSE
        PTR_BHYT = 0
        TIEN_BHYT = 0
        PTR_BHYT_DN = 0
        TIEN_BHYT_DN = 0

        CO_BHTN = FALSE
        PTR_BHTN = 0
        TIEN_BHTN = 0

        CO_KPCD = False
        PTR_KPCD = 0
        TIEN_KPCD = 0

        CO_THUE_TN = False
        PTR_THUE_TN = 0
        THUETN_TIEN_TINH_THUE = 0
        THUETN_GIAM_TRU_BAN_THAN = 0
        THUETN_SO_NGUOI_PHU_THUOC = 0
        THUETN_GIAM_TRU_PHU_THUOC = 0
        THUETN_TIEN_THUE = 0
        TIEN_THUC_LINH = 0

        M1 = 0
        M2 = 0
        M3 = 0
        M4 = 0
        M5 = 0
        M6 = 0
        M7 = 0
        M8 = 0
        M9 = 0

        GHI_CHU = String.Empty
    End Sub


    Public Sub Load(Optional ByVal _ID As Integer = Nothing)
        Try
            ' An Integer parameter defaulting to Nothing is 0, so Load() or Load(0) queries with
            ' the instance's own ID, while Load(5) sends @ID = 5.
            Dim Params As New List(Of DbParameter) From {
                New DbParameter("@ID", IIf(_ID <> Nothing, _ID, ID), False)
            }

            Dim dt As DataTable = Db.LoadTable("spHR2LoadBangLuongChiTiet", Params, False)
            ' Only the first row is imported; any further rows are ignored.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If

        Catch ex As Exception
            ' The exception stops here, so the caller gets no signal beyond the message box.
            KPLogFile.Log(GetExceptionSource(), ex)
            MessageBox.Show(sLang.Access_Module_ErrorMessage & ex.ToString, sLang.Error_Text)
        End Try
    End Sub

    ''' <summary>
    ''' Passes no parameter list, so the whole result set comes back rather than one record.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Try
            Return Db.LoadTable("spHR2LoadBangLuongChiTiet", False)
        Catch ex As Exception
            KPLogFile.Log(GetExceptionSource(), ex)
            MessageBox.Show(sLang.Access_Module_ErrorMessage & ex.ToString, sLang.Error_Text)
            ' Callers must check for Nothing before using the table.
            Return Nothing
        End Try
    End Function

End Class
