' Holds one bit1_DinhMucThueThuNhap record in memory and moves it to and from the database through
' stored procedures. The fields are filled either by Load, which reads a row and hands it to
' ImportFromDR, or by ResetValue when no row comes back. Insert, Update and Delete send the
' current field values and then write an audit entry through LogHelper.SaveToDB. ID_DM is the
' shared key: Insert sets it, and Load, Delete and Exist use it whenever their own argument is
' zero. Read and check failures are logged and shown but swallowed, while write failures are shown
' and then rethrown.
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Public Class bit1DinhMucThueThuNhap
#Region " Local Variable "
    ''' <summary>
    ''' Record key. Insert fills it from the database, and Load, Delete and Exist fall back to it
    ''' when called with no positive ID.
    ''' </summary>
    Private m_ID_DM As Integer
    Private m_MA_DM As String
    Private m_TEN_DM As String
    Private m_STT_DM As Integer
    Private m_TIEN_MIN As Decimal
    Private m_TIEN_MAX As Decimal
    Private m_PTR_TTN As Decimal
    Private m_TIEN_TTN As Decimal
    Private m_TIEN_DA_KHAU_TRU As Decimal
    Private m_DIEN_GIAI As String
#End Region

#Region " Constructors "
    Public Sub New()
        ' Assigning Nothing to a value type gives its default, so numeric fields start at 0 and
        ' string fields at "". This is the same state ResetValue produces.
        Me.m_ID_DM = Nothing
        Me.m_MA_DM = ""
        Me.m_TEN_DM = ""
        Me.m_STT_DM = Nothing
        Me.m_TIEN_MIN = Nothing
        Me.m_TIEN_MAX = Nothing
        Me.m_PTR_TTN = Nothing
        Me.m_TIEN_TTN = Nothing
        Me.m_TIEN_DA_KHAU_TRU = Nothing
        Me.m_DIEN_GIAI = ""
    End Sub

    Public Sub New(ByVal _ID_DM As Integer, ByVal _MA_DM As String, ByVal _TEN_DM As String, ByVal _STT_DM As Integer, ByVal _TIEN_MIN As Decimal, ByVal _TIEN_MAX As Decimal, ByVal _PTR_TTN As Decimal, ByVal _TIEN_TTN As Decimal, ByVal _TIEN_DA_KHAU_TRU As Decimal, ByVal _DIEN_GIAI As String)
        Me.m_ID_DM = _ID_DM
        Me.m_MA_DM = _MA_DM
        Me.m_TEN_DM = _TEN_DM
        Me.m_STT_DM = _STT_DM
        Me.m_TIEN_MIN = _TIEN_MIN
        Me.m_TIEN_MAX = _TIEN_MAX
        Me.m_PTR_TTN = _PTR_TTN
        Me.m_TIEN_TTN = _TIEN_TTN
        Me.m_TIEN_DA_KHAU_TRU = _TIEN_DA_KHAU_TRU
        Me.m_DIEN_GIAI = _DIEN_GIAI
    End Sub
#End Region

#Region " Public Properties "
    '------------------- Public properties ------------------
    Public Property ID_DM() As Integer
        Get
            Return Me.m_ID_DM
        End Get

        Set(ByVal _Value As Integer)
            Me.m_ID_DM = _Value
        End Set
    End Property

    Public Property MA_DM() As String
        Get
            Return Me.m_MA_DM
        End Get

        Set(ByVal _Value As String)
            Me.m_MA_DM = _Value
        End Set
    End Property

    Public Property TEN_DM() As String
        Get
            Return Me.m_TEN_DM
        End Get

        Set(ByVal _Value As String)
            Me.m_TEN_DM = _Value
        End Set
    End Property

    Public Property STT_DM() As Integer
        Get
            Return Me.m_STT_DM
        End Get

        Set(ByVal _Value As Integer)
            Me.m_STT_DM = _Value
        End Set
    End Property

    Public Property TIEN_MIN() As Decimal
        Get
            Return Me.m_TIEN_MIN
        End Get

        Set(ByVal _Value As Decimal)
            Me.m_TIEN_MIN = _Value
        End Set
    End Property

    Public Property TIEN_MAX() As Decimal
        Get
            Return Me.m_TIEN_MAX
        End Get

        Set(ByVal _Value As Decimal)
            Me.m_TIEN_MAX = _Value
        End Set
    End Property

    Public Property PTR_TTN() As Decimal
        Get
            Return Me.m_PTR_TTN
        End Get

        Set(ByVal _Value As Decimal)
            Me.m_PTR_TTN = _Value
        End Set
    End Property

    Public Property TIEN_TTN() As Decimal
        Get
            Return Me.m_TIEN_TTN
        End Get

        Set(ByVal _Value As Decimal)
            Me.m_TIEN_TTN = _Value
        End Set
    End Property

    Public Property TIEN_DA_KHAU_TRU() As Decimal
        Get
            Return Me.m_TIEN_DA_KHAU_TRU
        End Get

        Set(ByVal _Value As Decimal)
            Me.m_TIEN_DA_KHAU_TRU = _Value
        End Set
    End Property

    Public Property DIEN_GIAI() As String
        Get
            Return Me.m_DIEN_GIAI
        End Get

        Set(ByVal _Value As String)
            Me.m_DIEN_GIAI = _Value
        End Set
    End Property


#End Region

#Region " Public Load Functions "

    ''' <summary>
    ''' The optional parameter defaults to 0, so Load() with no argument reloads the record whose ID
    ''' is already in ID_DM.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_DM As Integer = Nothing)
        Dim dtbData As DataTable
        Dim sSQL As String = "usp_HR_bit1_DinhMucThueThuNhap_Get"
        Try
            Dim arrDbParam As New List(Of DbParameter)
            ' IIf uses the argument only when it is positive; for 0 or a negative value it sends
            ' Me.ID_DM. For example, Load(5) queries ID 5, while Load() on an object with ID_DM =
            ' 9 queries ID 9. IIf evaluates both branches and returns an Object.
            arrDbParam.Add(New DbParameter("@ID_DM", IIf(_ID_DM > 0, _ID_DM, Me.ID_DM), False))
            dtbData = Db.LoadTable(sSQL, arrDbParam, False)
            ' Only the first returned row is used. An empty result clears every field through
            ' ResetValue, so a missing ID leaves the object at ID 0 rather than with stale values.
            If dtbData.Rows.Count > 0 Then
                Me.ImportFromDR(dtbData.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Public Function LoadTable() As DataTable
        Dim sSQL As String = "usp_HR_bit1_DinhMucThueThuNhap_Get"
        Dim dtbData As DataTable = Nothing
        Try
            ' Calls the same Get procedure as Load but passes no parameters, and returns the raw
            ' table without touching this object's fields.
            dtbData = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' Returns Nothing if the call threw, so callers must check for it before using Rows.
        Return dtbData
    End Function

#End Region

#Region " Public Insert,Update,Delete,... Functions "
    'Quan trọng nhóm cập nhật
    'Nhóm các hàm cập nhật và LOG của ứng dụng
    ''' <summary>
    ''' Thêm mới 
    ''' </summary>
    ''' <returns><para>Trả về 1 khi thêm mới thành công; mã vừa được thêm mới nằm trong ID_DM</para></returns>
    Public Function Insert() As Integer
        Dim intID As Integer = 0
        Dim sSQL As String = "usp_HR_bit1_DinhMucThueThuNhap_Add"
        Try
            Dim arrDbParam As New List(Of DbParameter)
            ' ID_DM is not passed; the procedure's scalar result is taken as the new key.
            arrDbParam.Add(New DbParameter("@MA_DM", Me.MA_DM, False))
            arrDbParam.Add(New DbParameter("@TEN_DM", Me.TEN_DM, False))
            arrDbParam.Add(New DbParameter("@STT_DM", Me.STT_DM, False))
            arrDbParam.Add(New DbParameter("@TIEN_MIN", Me.TIEN_MIN, False))
            arrDbParam.Add(New DbParameter("@TIEN_MAX", Me.TIEN_MAX, False))
            arrDbParam.Add(New DbParameter("@PTR_TTN", Me.PTR_TTN, False))
            arrDbParam.Add(New DbParameter("@TIEN_TTN", Me.TIEN_TTN, False))
            arrDbParam.Add(New DbParameter("@TIEN_DA_KHAU_TRU", Me.TIEN_DA_KHAU_TRU, False))
            arrDbParam.Add(New DbParameter("@DIEN_GIAI", Me.DIEN_GIAI, False))
            ' The scalar result is converted implicitly to Integer and stored in the field before
            ' intID is overwritten. After this line intID no longer holds the key, which must be
            ' read from ID_DM.
            intID = Db.ExecuteScalar(sSQL, arrDbParam, False)
            Me.m_ID_DM = intID
            ' A successful insert always returns 1, whatever the new ID is. On failure the method
            ' throws instead of returning 0.
            intID = 1

            'Ghi log vào database
            LogHelper.SaveToDB(21, "bit1_DinhMucThueThuNhap" & Me.ID_DM.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The exception is rethrown as a new Exception carrying only the message, so the
            ' caller sees the failure after the alert has already been shown. The log entry is not
            ' written when the database call fails, because it comes after that call.
            Throw New Exception(ex.Message)
        End Try
        Return intID
    End Function

    ''' <summary>
    ''' Cập nhật dữ liệu
    ''' </summary>
    ''' <returns><para>Trả về số bản ghi bị ảnh hưởng (thường là 1)</para></returns>
    Public Function Update() As Integer
        Dim intRowAffected As Integer = 0
        Dim sSQL As String = "usp_HR_bit1_DinhMucThueThuNhap_Update"
        Try
            Dim arrDbParam As New List(Of DbParameter)
            ' Every field is sent, including the key, so the object must be loaded or fully
            ' populated first. Otherwise defaults such as "" and 0 overwrite the stored values.
            arrDbParam.Add(New DbParameter("@ID_DM", Me.ID_DM, False))
            arrDbParam.Add(New DbParameter("@MA_DM", Me.MA_DM, False))
            arrDbParam.Add(New DbParameter("@TEN_DM", Me.TEN_DM, False))
            arrDbParam.Add(New DbParameter("@STT_DM", Me.STT_DM, False))
            arrDbParam.Add(New DbParameter("@TIEN_MIN", Me.TIEN_MIN, False))
            arrDbParam.Add(New DbParameter("@TIEN_MAX", Me.TIEN_MAX, False))
            arrDbParam.Add(New DbParameter("@PTR_TTN", Me.PTR_TTN, False))
            arrDbParam.Add(New DbParameter("@TIEN_TTN", Me.TIEN_TTN, False))
            arrDbParam.Add(New DbParameter("@TIEN_DA_KHAU_TRU", Me.TIEN_DA_KHAU_TRU, False))
            arrDbParam.Add(New DbParameter("@DIEN_GIAI", Me.DIEN_GIAI, False))
            ' The return value is whatever Db.Execute reports as affected rows. A key that matches
            ' nothing can give 0 without raising an error.
            intRowAffected = Db.Execute(sSQL, arrDbParam, False)

            'Ghi log vào database
            LogHelper.SaveToDB(31, "bit1_DinhMucThueThuNhap" & Me.ID_DM.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return intRowAffected
    End Function

    ''' <summary>
    ''' Xóa bản ghi
    ''' </summary>
    ''' <param name="_ID_DM">ID_DM của bản ghi</param>
    ''' <returns><para>Trả về số bản ghi bị ảnh hưởng (thường là 1)</para></returns>
    Public Function Delete(Optional ByVal _ID_DM As Integer = Nothing) As Integer
        Dim intRowAffected As Integer = 0
        Dim sSQL As String = "usp_HR_bit1_DinhMucThueThuNhap_Delete"
        Try
            Dim arrDbParam As New List(Of DbParameter)
            ' Uses the same key choice as Load: a positive argument wins, otherwise Me.ID_DM.
            ' Delete() with ID_DM = 0 sends 0.
            arrDbParam.Add(New DbParameter("@ID_DM", IIf(_ID_DM > 0, _ID_DM, Me.ID_DM), False))
            intRowAffected = Db.Execute(sSQL, arrDbParam, False)

            'Ghi log vào database
            LogHelper.SaveToDB(40, "bit1_DinhMucThueThuNhap" & IIf(_ID_DM > 0, _ID_DM, Me.ID_DM).ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return intRowAffected
    End Function

    ''' <summary>
    ''' Kiểm tra xem bản ghi có tồn tại không
    ''' </summary>
    ''' <param name="_ID_DM">ID_DM của bản ghi</param>
    ''' <returns><para>Trả về true nếu tồn tại, ngược lại trả về false</para></returns>
    Public Function Exist(Optional ByVal _ID_DM As Integer = Nothing) As Boolean
        Dim sSQL As String = "usp_HR_bit1_DinhMucThueThuNhap_Exist"
        Try
            Dim arrDbParam As New List(Of DbParameter)
            arrDbParam.Add(New DbParameter("@ID_DM", IIf(_ID_DM > 0, _ID_DM, Me.ID_DM), False))
            ' Any scalar above zero counts as existing. CInt throws if the procedure returns
            ' nothing convertible, and that exception lands in the Catch block.
            If CInt(Db.ExecuteScalar(sSQL, arrDbParam, False)) > 0 Then
                Return True
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    Public Function ExistExID(Optional ByVal ExID_DM As Integer = Nothing) As Boolean
        Dim sSQL As String = "usp_xxxx_ExistExID"
        Try
            Dim arrDbParam As New List(Of DbParameter)
            ' Unlike Exist, there is no fallback to Me.ID_DM. Calling it with no argument sends 0.
            arrDbParam.Add(New DbParameter("@ID_DM", ExID_DM, False))
            If CInt(Db.ExecuteScalar(sSQL, arrDbParam, False)) > 0 Then
                Return True
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Nạp dữ liệu từ dòng dữ liệu của DataTable
    ''' </summary>
    ''' <param name="drbit1DinhMucThueThuNhap">Dòng dữ liệu đầu vào</param>
    Public Sub ImportFromDR(ByVal drbit1DinhMucThueThuNhap As DataRow)
        Try
            ' Each column gets the same treatment: DBNull becomes 0 for numbers or "" for strings,
            ' and any other value is converted implicitly to the property's type. These defaults
            ' match ResetValue.
            If IsDBNull(drbit1DinhMucThueThuNhap("ID_DM")) Then
                Me.ID_DM = Nothing
            Else
                Me.ID_DM = drbit1DinhMucThueThuNhap("ID_DM")
            End If
            If IsDBNull(drbit1DinhMucThueThuNhap("MA_DM")) Then
                Me.MA_DM = ""
            Else
                Me.MA_DM = drbit1DinhMucThueThuNhap("MA_DM")
            End If
            If IsDBNull(drbit1DinhMucThueThuNhap("TEN_DM")) Then
                Me.TEN_DM = ""
            Else
                Me.TEN_DM = drbit1DinhMucThueThuNhap("TEN_DM")
            End If
            If IsDBNull(drbit1DinhMucThueThuNhap("STT_DM")) Then
                Me.STT_DM = Nothing
            Else
                Me.STT_DM = drbit1DinhMucThueThuNhap("STT_DM")
            End If
            If IsDBNull(drbit1DinhMucThueThuNhap("TIEN_MIN")) Then
                Me.TIEN_MIN = Decimal.Zero
            Else
                Me.TIEN_MIN = drbit1DinhMucThueThuNhap("TIEN_MIN")
            End If
            If IsDBNull(drbit1DinhMucThueThuNhap("TIEN_MAX")) Then
                Me.TIEN_MAX = Decimal.Zero
            Else
                Me.TIEN_MAX = drbit1DinhMucThueThuNhap("TIEN_MAX")
            End If
            If IsDBNull(drbit1DinhMucThueThuNhap("PTR_TTN")) Then
                Me.PTR_TTN = Decimal.Zero
            Else
                Me.PTR_TTN = drbit1DinhMucThueThuNhap("PTR_TTN")
            End If
            If IsDBNull(drbit1DinhMucThueThuNhap("TIEN_TTN")) Then
                Me.TIEN_TTN = Decimal.Zero
            Else
                Me.TIEN_TTN = drbit1DinhMucThueThuNhap("TIEN_TTN")
            End If
            If IsDBNull(drbit1DinhMucThueThuNhap("TIEN_DA_KHAU_TRU")) Then
                Me.TIEN_DA_KHAU_TRU = Decimal.Zero
            Else
                Me.TIEN_DA_KHAU_TRU = drbit1DinhMucThueThuNhap("TIEN_DA_KHAU_TRU")
            End If
            If IsDBNull(drbit1DinhMucThueThuNhap("DIEN_GIAI")) Then
                Me.DIEN_GIAI = ""
            Else
                Me.DIEN_GIAI = drbit1DinhMucThueThuNhap("DIEN_GIAI")
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    ''' <summary>
    ''' Đặt giá trị mặc định (của Me)
    ''' </summary>
    Public Sub ResetValue()
        Try
            ' Gives the same defaults as the parameterless constructor. Load also relies on this
            ' method to clear the object when no row is found.
            Me.ID_DM = Nothing
            Me.MA_DM = ""
            Me.TEN_DM = ""
            Me.STT_DM = Nothing
            Me.TIEN_MIN = Decimal.Zero
            Me.TIEN_MAX = Decimal.Zero
            Me.PTR_TTN = Decimal.Zero
            Me.TIEN_TTN = Decimal.Zero
            Me.TIEN_DA_KHAU_TRU = Decimal.Zero
            Me.DIEN_GIAI = ""

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    '''<summary>
    ''' Xóa tất cả
    ''' </summary>
    ''' <returns><para>Trả về số bản ghi bị ảnh hưởng</para></returns>
    Public Function DeleteAll() As Integer
        Dim intRowAffected As Integer = 0
        Dim sSQL As String = "usp_HR_bit1_DinhMucThueThuNhap_DeleteAll"
        Try
            ' Runs without parameters and does not touch this object's fields, so the in-memory
            ' values survive after the rows are deleted.
            intRowAffected = Db.Execute(sSQL, False)
            'Ghi log vào database
            LogHelper.SaveToDB(40, "bit1_DinhMucThueThuNhap - DeleteAll", "", "", "", "")

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit1DinhMucThueThuNhap.DeleteAll", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return intRowAffected
    End Function
#End Region



End Class
