' Maps one row of the bit2NhanSuThueThuNhap table onto an object with two decimal amounts, keyed
' by the pair ID_DT and THANG_NAM. Queries go through Db with DbParameter arrays. Load fills the
' fields through ImportFromDR, or clears them through ResetValue when no row matches. Insert and
' Update write the current field values back, so the key fields must be set first. Errors are
' logged and shown with Fx.Alert; the write methods then rethrow, while the read methods return
' Nothing or False. Three further methods run named procedures filtered by THANG_NAM and ID_BP and
' return their tables as they come back.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms

Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.LogManager

Public Class bit2NhanSuThueThuNhap_Class


    ''' <summary>
    ''' Zero serves as the "no key" value; Load, Delete and Exist fall back to this field when their
    ''' ID_DT argument is not above zero.
    ''' </summary>
    Private _ID_DT As Integer
    ''' <summary>
    ''' DateTime.MinValue serves as the "no date" value and triggers the same fallback for the date
    ''' half of the key.
    ''' </summary>
    Private _THANG_NAM As DateTime
    Private _THUETN_TIEN_TINH_THUE As Decimal
    Private _THUETN_TIEN As Decimal

#Region " Constructors "

    ''' <summary>
    ''' Starts from the same empty values that ResetValue and ImportFromDR use for missing data, so
    ''' a new object and a cleared one look alike.
    ''' </summary>
    Public Sub New()
        _ID_DT = 0
        _THANG_NAM = DateTime.MinValue
        _THUETN_TIEN_TINH_THUE = decimal.Zero
        _THUETN_TIEN = decimal.Zero
    End Sub
    Public Sub New(ByVal ID_DT As Integer, ByVal THANG_NAM As DateTime, ByVal THUETN_TIEN_TINH_THUE As Decimal, ByVal THUETN_TIEN As Decimal)
        _ID_DT = ID_DT
        _THANG_NAM = THANG_NAM
        _THUETN_TIEN_TINH_THUE = THUETN_TIEN_TINH_THUE
        _THUETN_TIEN = THUETN_TIEN
    End Sub

#End Region

#Region " Public Properties "

    Public Property ID_DT() As Integer
        Get
            Return _ID_DT
        End Get
        Set(ByVal value As Integer)
            _ID_DT = value
        End Set
    End Property

    Public Property THANG_NAM() As DateTime
        Get
            Return _THANG_NAM
        End Get
        Set(ByVal value As DateTime)
            _THANG_NAM = value
        End Set
    End Property

    Public Property THUETN_TIEN_TINH_THUE() As Decimal
        Get
            Return _THUETN_TIEN_TINH_THUE
        End Get
        Set(ByVal value As Decimal)
            _THUETN_TIEN_TINH_THUE = value
        End Set
    End Property

    Public Property THUETN_TIEN() As Decimal
        Get
            Return _THUETN_TIEN
        End Get
        Set(ByVal value As Decimal)
            _THUETN_TIEN = value
        End Set
    End Property


#End Region

#Region " Methods "

    ''' <summary>
    ''' Either argument can be left empty to reuse the object's own key, e.g. Load(0, d) looks up
    ''' Me.ID_DT with date d; a negative ID also falls back because the test is strictly greater
    ''' than zero.
    ''' </summary>
    Public Sub Load(ByVal ID_DT As Integer, ByVal THANG_NAM As DateTime)
        Const sSql As String = "SELECT * FROM bit2NhanSuThueThuNhap WHERE ID_DT = @ID_DT AND THANG_NAM = @THANG_NAM"
        Try
            Dim p(1) As DbParameter
            p(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            p(1) = New DbParameter("@THANG_NAM", IIf(THANG_NAM > DateTime.MinValue, THANG_NAM, Me.THANG_NAM), False)

            Dim dt As DataTable = Db.LoadTable(sSql, p, False)

            ' Only the first matching row is imported; with no match the object is reset, so ID_DT
            ' = 0 afterwards is the caller's sign that nothing was found.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If

        Catch ex As Exception
            ' Failures are not rethrown here, so the fields keep whatever values they held before
            ' the call.
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row of the table unfiltered, or Nothing if the query failed.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Const sSql As String = "SELECT * FROM bit2NhanSuThueThuNhap"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(sSql, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Writes all four fields as a new row using the current property values; the returned value is
    ''' whatever Db.Execute reports.
    ''' </summary>
    Public Function Insert() As Integer
        Dim reVal As Integer = 0
        Const sSql As String = "INSERT INTO bit2NhanSuThueThuNhap" & vbCrLf & _
                        "(" & vbCrLf & _
                        "    [ID_DT], [THANG_NAM], [THUETN_TIEN_TINH_THUE], [THUETN_TIEN]" & vbCrLf & _
                        ")" & vbCrLf & _
                        "VALUES" & vbCrLf & _
                        "(" & vbCrLf & _
                        "    @ID_DT, @THANG_NAM, @THUETN_TIEN_TINH_THUE, @THUETN_TIEN" & vbCrLf & _
                        ")"

        Try
            Dim p(3) As DbParameter

            p(0) = New DbParameter("@ID_DT", ID_DT, False)
            p(1) = New DbParameter("@THANG_NAM", THANG_NAM, False)
            p(2) = New DbParameter("@THUETN_TIEN_TINH_THUE", THUETN_TIEN_TINH_THUE, False)
            p(3) = New DbParameter("@THUETN_TIEN", THUETN_TIEN, False)

            reVal = Db.Execute(sSql, p, False)
            ' The log entry with code 21 is written only after the insert has run; if this call
            ' throws, the Catch still rethrows even though the row already exists.
            LogHelper.SaveToDB(21, "THANG_NAM: " & THANG_NAM.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

            ' The caller receives a plain Exception carrying only the message, after the user has
            ' already been shown the alert.
            Throw New Exception(ex.Message)
        End Try

        Return reVal
    End Function

    ''' <summary>
    ''' Only the two amounts change; ID_DT and THANG_NAM are used purely to find the row, so editing
    ''' them on the object retargets the update to another row rather than renaming this one.
    ''' </summary>
    Public Function Update() As Integer
        Dim reVal As Integer = 0
        Const sSql As String = "UPDATE bit2NhanSuThueThuNhap SET" & vbCrLf & _
                        "    THUETN_TIEN_TINH_THUE = @THUETN_TIEN_TINH_THUE," & vbCrLf & _
                        "    THUETN_TIEN = @THUETN_TIEN" & vbCrLf & _
                        "WHERE" & vbCrLf & _
                        "    ID_DT = @ID_DT" & vbCrLf & _
                        "AND THANG_NAM = @THANG_NAM"
        Try
            Dim p(3) As DbParameter

            p(0) = New DbParameter("@ID_DT", ID_DT, False)
            p(1) = New DbParameter("@THANG_NAM", THANG_NAM, False)
            p(2) = New DbParameter("@THUETN_TIEN_TINH_THUE", THUETN_TIEN_TINH_THUE, False)
            p(3) = New DbParameter("@THUETN_TIEN", THUETN_TIEN, False)

            reVal = Db.Execute(sSql, p, False)
            ' Logged with code 31, again only after the execute has succeeded.
            LogHelper.SaveToDB(31, "THANG_NAM: " & THANG_NAM.ToString(), "", "", "", "")

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

            Throw New Exception(ex.Message)
        End Try

        Return reVal
    End Function

    ''' <summary>
    ''' The key falls back to the object's fields the same way Load does, e.g. Delete(5,
    ''' DateTime.MinValue) removes the row for ID 5 and Me.THANG_NAM.
    ''' </summary>
    Public Function Delete(ByVal ID_DT As Integer, ByVal THANG_NAM As DateTime) As Integer

        Dim reVal As Integer = 0
        Const sSql As String = "DELETE FROM bit2NhanSuThueThuNhap WHERE ID_DT = @ID_DT AND THANG_NAM = @THANG_NAM"
        Try
            Dim p(1) As DbParameter
            p(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            p(1) = New DbParameter("@THANG_NAM", IIf(THANG_NAM > DateTime.MinValue, THANG_NAM, Me.THANG_NAM), False)

            reVal = Db.Execute(sSql, p, False)

            ' The date is read back from the parameter so that the log (code 40) records the date
            ' actually used, including a fallback value.
            LogHelper.SaveToDB(40, "THANG_NAM: " & CType(p(1).Value, DateTime).ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

            Throw New Exception(ex.Message)
        End Try

        Return reVal
    End Function

    ''' <summary>
    ''' Uses the same key fallback as Load and Delete.
    ''' </summary>
    Public Function Exist(ByVal ID_DT As Integer, ByVal THANG_NAM As DateTime) As Boolean
        Const sSql As String = "SELECT 1 FROM bit2NhanSuThueThuNhap WHERE ID_DT = @ID_DT AND THANG_NAM = @THANG_NAM"
        Try
            Dim p(1) As DbParameter
            p(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            p(1) = New DbParameter("@THANG_NAM", IIf(THANG_NAM > DateTime.MinValue, THANG_NAM, Me.THANG_NAM), False)

            ' The query yields 1 when a row matches; if the scalar comes back as Nothing, CInt
            ' turns it into 0 and the method falls through to False.
            If CInt(Db.ExecuteScalar(sSql, p, False)) > 0 Then
                Return True
            End If

        Catch ex As Exception
            ' A failed query also ends in False, so False means either "absent" or "could not
            ' check".
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' The row must carry all four columns by these names; a missing column throws partway through,
    ''' leaving earlier fields updated and later ones unchanged. DBNull in any column maps to the
    ''' same empty value ResetValue uses.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2NhanSuThueThuNhap As DataRow)
        Try
            If Not IsDBNull(drbit2NhanSuThueThuNhap.Item("ID_DT")) Then
                ID_DT = CType(drbit2NhanSuThueThuNhap.Item("ID_DT"), Integer)
            Else
                ID_DT = 0
            End If

            If Not IsDBNull(drbit2NhanSuThueThuNhap.Item("THANG_NAM")) Then
                THANG_NAM = CType(drbit2NhanSuThueThuNhap.Item("THANG_NAM"), DateTime)
            Else
                THANG_NAM = DateTime.MinValue
            End If

            If Not IsDBNull(drbit2NhanSuThueThuNhap.Item("THUETN_TIEN_TINH_THUE")) Then
                THUETN_TIEN_TINH_THUE = CType(drbit2NhanSuThueThuNhap.Item("THUETN_TIEN_TINH_THUE"), Decimal)
            Else
                THUETN_TIEN_TINH_THUE = decimal.Zero
            End If

            If Not IsDBNull(drbit2NhanSuThueThuNhap.Item("THUETN_TIEN")) Then
                THUETN_TIEN = CType(drbit2NhanSuThueThuNhap.Item("THUETN_TIEN"), Decimal)
            Else
                THUETN_TIEN = decimal.Zero
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the object to the constructor's empty state, which the key fallbacks in Load, Delete
    ''' and Exist treat as "no key".
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_DT = 0
            THANG_NAM = DateTime.MinValue
            THUETN_TIEN_TINH_THUE = decimal.Zero
            THUETN_TIEN = decimal.Zero
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub


#End Region

#Region " Added "

    ''' <summary>
    ''' The command text is a procedure name rather than a SELECT; the columns of the returned table
    ''' depend entirely on that procedure.
    ''' </summary>
    Public Function LoadTienChiuThue(ByVal THANG_NAM As DateTime, ByVal ID_BP As Integer) As DataTable
        Const sSql As String = "bit2spLoadTienChiuThue"
        Dim dt As DataTable = Nothing
        Try

            Dim p(1) As DbParameter
            p(0) = New DbParameter("@THANG_NAM", THANG_NAM, False)
            p(1) = New DbParameter("@ID_BP", ID_BP, False)

            dt = Db.LoadTable(sSql, p, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            ' Unlike the table methods above, the alert shows the raw exception message without
            ' the App.Message_Error prefix; Nothing is returned on failure.
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function


    ''' <summary>
    ''' Same parameters and error handling as LoadTienChiuThue, but runs the summary report
    ''' procedure instead.
    ''' </summary>
    Public Function TongHopTienChiuThue(ByVal THANG_NAM As DateTime, ByVal ID_BP As Integer) As DataTable
        Const sSql As String = "bit2spbit2Report_TongiHopThueThuNhapCaNhan"
        Dim dt As DataTable = Nothing
        Try

            Dim p(1) As DbParameter
            p(0) = New DbParameter("@THANG_NAM", THANG_NAM, False)
            p(1) = New DbParameter("@ID_BP", ID_BP, False)

            dt = Db.LoadTable(sSql, p, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Arguments come in the order ID_BP then THANG_NAM, the reverse of the two methods above, so
    ''' callers must not swap them by habit.
    ''' </summary>
    Public Function loadBangThueThuNhap(ByVal ID_BP As Integer, ByVal THANG_NAM As DateTime) As DataTable
        Dim dt As DataTable = Nothing
        Const sSql As String = "bit2spLoadBangThueThuNhap"

        Try
            Dim p(1) As DbParameter

            p(0) = New DbParameter("@ID_BP", ID_BP, False)
            p(1) = New DbParameter("@THANG_NAM", THANG_NAM, False)

            dt = Db.LoadTable(sSql, p, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)

            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

#End Region

End Class
