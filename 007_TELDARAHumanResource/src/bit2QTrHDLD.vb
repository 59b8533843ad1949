' Holds one bit2_QT_HDLD record in private fields behind plain read/write properties, and moves it
' to and from the database through named stored procedures and a few SQL strings built in code.
' Load and Load_HDLD fetch a row and copy it in through ImportFromDR, or clear the object with
' ResetValue when nothing comes back. Insert, Update and Delete send the current property values
' out and write an audit entry through LogHelper.SaveToDB. The lookup helpers return DataTables,
' Booleans or Dates for the caller to use. Most methods log an exception, pass its text to
' Fx.Alert and return a default; only Insert, Update and Delete throw again.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

''' <summary>
''' One instance is meant to be reused. Load, Load_HDLD, ImportFromDR and ResetValue overwrite every
''' field, and Insert replaces the key. The key and ID_DT fields then act as defaults for later
''' calls that pass no id.
''' </summary>
Public Class bit2QTrHDLD
#Region "Khai bao bien noi bo"
    ''' <summary>
    ''' Record key. Load, Update, Delete, Exist and Delete_All use it whenever they are called with
    ''' no positive id. Insert sets it from the value the insert procedure returns, and ResetValue
    ''' sets it back to 0.
    ''' </summary>
    Private m_ID_QTHDLD As Integer
    ''' <summary>
    ''' Fallback id for Load_HDLD, Exist_HDLD, Delete_AllQTCT and ExistHD when they get an argument
    ''' of 0 or less. Load_HDLD can clear it to 0 through ResetValue.
    ''' </summary>
    Private m_ID_DT As Integer
    Private m_SO_QD As String
    ''' <summary>
    ''' Every Date field uses DateTime.MinValue as its empty value, here, in ResetValue and in
    ''' ImportFromDR for DBNull. Insert and Update send that value to the procedures unchanged.
    ''' </summary>
    Private m_NGAY_KQD As Date
    Private m_NGUOI_KQD As String
    Private m_SO_HDLD As String
    Private m_NGAY_KY_HDLD As Date
    Private m_NGUOI_KY_HDLD As String
    Private m_NGAY_BDTV As Date
    Private m_NGAY_KTTV As Date
    Private m_NGAY_BDHD As Date
    Private m_NGAY_KTHD As Date
    Private m_NGAY_HIEU_LUC As Date
    Private m_ID_HDONG As Integer
    Private m_ID_HTTL As Integer
    Private m_QUYEN_LOI As String
    Private m_WELSANO_VU As String
    Private m_THOA_THUAN As String
    Private m_QUYEN_HAN As String
    Private m_CHE_DO_LAM_VIEC As String
    Private m_CHE_DO_NGHI_NGOI As String
    Private m_CHE_DO_DAO_TAO As String
    Private m_PHUONG_TIEN_LAM_VIEC As String
    Private m_PHUONG_TIEN_DI_LAI As String
    Private m_PHUONG_TIEN_BAO_HO As String
    Private m_GHI_CHU As String
#End Region

#Region "Khoi tao"
    ''' <summary>
    ''' Sets the same defaults as ResetValue, field for field. If a field is added, both places must
    ''' change together, or a fresh object and a reset one will differ.
    ''' </summary>
    Public Sub New()
        Me.m_ID_QTHDLD = 0
        Me.m_ID_DT = 0
        Me.m_SO_QD = ""
        Me.m_NGAY_KQD = System.DateTime.MinValue
        Me.m_NGUOI_KQD = ""
        Me.m_SO_HDLD = ""
        Me.m_NGAY_KY_HDLD = System.DateTime.MinValue
        Me.m_NGUOI_KY_HDLD = ""
        Me.m_NGAY_BDTV = System.DateTime.MinValue
        Me.m_NGAY_KTTV = System.DateTime.MinValue
        Me.m_NGAY_BDHD = System.DateTime.MinValue
        Me.m_NGAY_KTHD = System.DateTime.MinValue
        Me.m_NGAY_HIEU_LUC = System.DateTime.MinValue
        Me.m_ID_HDONG = 0
        Me.m_ID_HTTL = 0
        Me.m_QUYEN_LOI = ""
        Me.m_WELSANO_VU = ""
        Me.m_THOA_THUAN = ""
        Me.m_QUYEN_HAN = ""
        Me.m_CHE_DO_LAM_VIEC = ""
        Me.m_CHE_DO_NGHI_NGOI = ""
        Me.m_CHE_DO_DAO_TAO = ""
        Me.m_PHUONG_TIEN_LAM_VIEC = ""
        Me.m_PHUONG_TIEN_DI_LAI = ""
        Me.m_PHUONG_TIEN_BAO_HO = ""
        Me.m_GHI_CHU = ""
    End Sub

    ''' <summary>
    ''' Stores each argument as given, with no checks. A Nothing string or an unordered pair of
    ''' dates is kept, and Insert or Update send it on later.
    ''' </summary>
    Public Sub New(_ID_QTHDLD As Integer, _ID_DT As Integer, _SO_QD As String, _NGAY_KQD As Date, _NGUOI_KQD As String, _SO_HDLD As String, _NGAY_KY_HDLD As Date, _NGUOI_KY_HDLD As String, _NGAY_BDTV As Date, _NGAY_KTTV As Date, _NGAY_BDHD As Date, _NGAY_KTHD As Date, _NGAY_HIEU_LUC As Date, _ID_HDONG As Integer, _ID_HTTL As Integer, _QUYEN_LOI As String, _WELSANO_VU As String, _THOA_THUAN As String, _QUYEN_HAN As String, _CHE_DO_LAM_VIEC As String, _CHE_DO_NGHI_NGOI As String, _CHE_DO_DAO_TAO As String, _PHUONG_TIEN_LAM_VIEC As String, _PHUONG_TIEN_DI_LAI As String, _PHUONG_TIEN_BAO_HO As String, _GHI_CHU As String)
        Me.m_ID_QTHDLD = _ID_QTHDLD
        Me.m_ID_DT = _ID_DT
        Me.m_SO_QD = _SO_QD
        Me.m_NGAY_KQD = _NGAY_KQD
        Me.m_NGUOI_KQD = _NGUOI_KQD
        Me.m_SO_HDLD = _SO_HDLD
        Me.m_NGAY_KY_HDLD = _NGAY_KY_HDLD
        Me.m_NGUOI_KY_HDLD = _NGUOI_KY_HDLD
        Me.m_NGAY_BDTV = _NGAY_BDTV
        Me.m_NGAY_KTTV = _NGAY_KTTV
        Me.m_NGAY_BDHD = _NGAY_BDHD
        Me.m_NGAY_KTHD = _NGAY_KTHD
        Me.m_NGAY_HIEU_LUC = _NGAY_HIEU_LUC
        Me.m_ID_HDONG = _ID_HDONG
        Me.m_ID_HTTL = _ID_HTTL
        Me.m_QUYEN_LOI = _QUYEN_LOI
        Me.m_WELSANO_VU = _WELSANO_VU
        Me.m_THOA_THUAN = _THOA_THUAN
        Me.m_QUYEN_HAN = _QUYEN_HAN
        Me.m_CHE_DO_LAM_VIEC = _CHE_DO_LAM_VIEC
        Me.m_CHE_DO_NGHI_NGOI = _CHE_DO_NGHI_NGOI
        Me.m_CHE_DO_DAO_TAO = _CHE_DO_DAO_TAO
        Me.m_PHUONG_TIEN_LAM_VIEC = _PHUONG_TIEN_LAM_VIEC
        Me.m_PHUONG_TIEN_DI_LAI = _PHUONG_TIEN_DI_LAI
        Me.m_PHUONG_TIEN_BAO_HO = _PHUONG_TIEN_BAO_HO
        Me.m_GHI_CHU = _GHI_CHU
    End Sub

#End Region

#Region "Khai bao thuoc tinh"

    ''' <summary>Ma</summary>
    Public Property ID_QTHDLD() As Integer
        Get
            Return Me.m_ID_QTHDLD
        End Get
        Set(ByVal Value As Integer)
            ' Setting the key by hand is how Update, Delete and Exist are pointed at an existing
            ' record without loading it first.
            Me.m_ID_QTHDLD = Value
        End Set
    End Property

    ''' <summary>ID_DT</summary>
    Public Property ID_DT() As Integer
        Get
            Return Me.m_ID_DT
        End Get
        Set(ByVal Value As Integer)
            Me.m_ID_DT = Value
        End Set
    End Property

    ''' <summary>SO_QD</summary>
    Public Property SO_QD() As String
        Get
            Return Me.m_SO_QD
        End Get
        Set(ByVal Value As String)
            Me.m_SO_QD = Value
        End Set
    End Property

    ''' <summary>NGAY_KQD</summary>
    Public Property NGAY_KQD() As Date
        Get
            Return Me.m_NGAY_KQD
        End Get
        Set(ByVal Value As Date)
            Me.m_NGAY_KQD = Value
        End Set
    End Property

    ''' <summary>NGUOI_KQD</summary>
    Public Property NGUOI_KQD() As String
        Get
            Return Me.m_NGUOI_KQD
        End Get
        Set(ByVal Value As String)
            Me.m_NGUOI_KQD = Value
        End Set
    End Property

    ''' <summary>SO_HDLD</summary>
    Public Property SO_HDLD() As String
        Get
            Return Me.m_SO_HDLD
        End Get
        Set(ByVal Value As String)
            Me.m_SO_HDLD = Value
        End Set
    End Property

    ''' <summary>NGAY_KY_HDLD</summary>
    Public Property NGAY_KY_HDLD() As Date
        Get
            Return Me.m_NGAY_KY_HDLD
        End Get
        Set(ByVal Value As Date)
            Me.m_NGAY_KY_HDLD = Value
        End Set
    End Property

    ''' <summary>NGUOI_KY_HDLD</summary>
    Public Property NGUOI_KY_HDLD() As String
        Get
            Return Me.m_NGUOI_KY_HDLD
        End Get
        Set(ByVal Value As String)
            Me.m_NGUOI_KY_HDLD = Value
        End Set
    End Property

    ''' <summary>NGAY_BDTV</summary>
    Public Property NGAY_BDTV() As Date
        Get
            Return Me.m_NGAY_BDTV
        End Get
        Set(ByVal Value As Date)
            Me.m_NGAY_BDTV = Value
        End Set
    End Property

    ''' <summary>NGAY_KTTV</summary>
    Public Property NGAY_KTTV() As Date
        Get
            Return Me.m_NGAY_KTTV
        End Get
        Set(ByVal Value As Date)
            Me.m_NGAY_KTTV = Value
        End Set
    End Property

    ''' <summary>NGAY_BDHD</summary>
    Public Property NGAY_BDHD() As Date
        Get
            Return Me.m_NGAY_BDHD
        End Get
        Set(ByVal Value As Date)
            Me.m_NGAY_BDHD = Value
        End Set
    End Property

    ''' <summary>NGAY_KTHD</summary>
    Public Property NGAY_KTHD() As Date
        Get
            Return Me.m_NGAY_KTHD
        End Get
        Set(ByVal Value As Date)
            Me.m_NGAY_KTHD = Value
        End Set
    End Property

    ''' <summary>NGAY_HIEU_LUC</summary>
    Public Property NGAY_HIEU_LUC() As Date
        Get
            Return Me.m_NGAY_HIEU_LUC
        End Get
        Set(ByVal Value As Date)
            Me.m_NGAY_HIEU_LUC = Value
        End Set
    End Property

    ''' <summary>ID_HDONG</summary>
    Public Property ID_HDONG() As Integer
        Get
            Return Me.m_ID_HDONG
        End Get
        Set(ByVal Value As Integer)
            Me.m_ID_HDONG = Value
        End Set
    End Property

    ''' <summary>ID_HTTL</summary>
    Public Property ID_HTTL() As Integer
        Get
            Return Me.m_ID_HTTL
        End Get
        Set(ByVal Value As Integer)
            Me.m_ID_HTTL = Value
        End Set
    End Property

    ''' <summary>QUYEN_LOI</summary>
    Public Property QUYEN_LOI() As String
        Get
            Return Me.m_QUYEN_LOI
        End Get
        Set(ByVal Value As String)
            Me.m_QUYEN_LOI = Value
        End Set
    End Property

    ''' <summary>WELSANO_VU</summary>
    Public Property WELSANO_VU() As String
        Get
            Return Me.m_WELSANO_VU
        End Get
        Set(ByVal Value As String)
            Me.m_WELSANO_VU = Value
        End Set
    End Property

    ''' <summary>THOA_THUAN</summary>
    Public Property THOA_THUAN() As String
        Get
            Return Me.m_THOA_THUAN
        End Get
        Set(ByVal Value As String)
            Me.m_THOA_THUAN = Value
        End Set
    End Property

    ''' <summary>QUYEN_HAN</summary>
    Public Property QUYEN_HAN() As String
        Get
            Return Me.m_QUYEN_HAN
        End Get
        Set(ByVal Value As String)
            Me.m_QUYEN_HAN = Value
        End Set
    End Property

    ''' <summary>CHE_DO_LAM_VIEC</summary>
    Public Property CHE_DO_LAM_VIEC() As String
        Get
            Return Me.m_CHE_DO_LAM_VIEC
        End Get
        Set(ByVal Value As String)
            Me.m_CHE_DO_LAM_VIEC = Value
        End Set
    End Property

    ''' <summary>CHE_DO_NGHI_NGOI</summary>
    Public Property CHE_DO_NGHI_NGOI() As String
        Get
            Return Me.m_CHE_DO_NGHI_NGOI
        End Get
        Set(ByVal Value As String)
            Me.m_CHE_DO_NGHI_NGOI = Value
        End Set
    End Property

    ''' <summary>CHE_DO_DAO_TAO</summary>
    Public Property CHE_DO_DAO_TAO() As String
        Get
            Return Me.m_CHE_DO_DAO_TAO
        End Get
        Set(ByVal Value As String)
            Me.m_CHE_DO_DAO_TAO = Value
        End Set
    End Property

    ''' <summary>PHUONG_TIEN_LAM_VIEC</summary>
    Public Property PHUONG_TIEN_LAM_VIEC() As String
        Get
            Return Me.m_PHUONG_TIEN_LAM_VIEC
        End Get
        Set(ByVal Value As String)
            Me.m_PHUONG_TIEN_LAM_VIEC = Value
        End Set
    End Property

    ''' <summary>PHUONG_TIEN_DI_LAI</summary>
    Public Property PHUONG_TIEN_DI_LAI() As String
        Get
            Return Me.m_PHUONG_TIEN_DI_LAI
        End Get
        Set(ByVal Value As String)
            Me.m_PHUONG_TIEN_DI_LAI = Value
        End Set
    End Property

    ''' <summary>PHUONG_TIEN_BAO_HO</summary>
    Public Property PHUONG_TIEN_BAO_HO() As String
        Get
            Return Me.m_PHUONG_TIEN_BAO_HO
        End Get
        Set(ByVal Value As String)
            Me.m_PHUONG_TIEN_BAO_HO = Value
        End Set
    End Property

    ''' <summary>GHI_CHU</summary>
    Public Property GHI_CHU() As String
        Get
            Return Me.m_GHI_CHU
        End Get
        Set(ByVal Value As String)
            Me.m_GHI_CHU = Value
        End Set
    End Property

#End Region

#Region "Cac ham noi bo"

    ''' <summary>Nap thong tin len cac thuoc tinh ma doi tuong quan ly</summary>
    Public Sub Load(Optional ByVal _ID_QTHDLD As Integer = 0)
        ' Fetches the record through spt_bit2_QT_HDLD_s and fills every field from its first row.
        ' If a call throws, the fields keep their previous values.
        Dim dt As DataTable
        Dim sql$ = "spt_bit2_QT_HDLD_s"
        Try
            Dim args As New List(Of DbParameter)
            ' A positive argument wins; 0 or a negative value falls back to the stored key. For
            ' example, with ID_QTHDLD = 7, Load() sends 7 and Load(12) sends 12. The stored key
            ' only changes when ImportFromDR copies the row's own ID_QTHDLD. IIf evaluates both
            ' branches and returns Object.
            args.Add(New DbParameter("@ID_QTHDLD", IIf(_ID_QTHDLD > 0, _ID_QTHDLD, Me.ID_QTHDLD), False))
            dt = Db.LoadTable(sql, args, False)
            ' Only the first row is used, so extra rows are ignored. With no rows, ResetValue sets
            ' the key to 0, and a later Update or Delete with no argument then sends 0.
            If dt.Rows.Count > 0 Then
                Me.ImportFromDR(dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            ' The exception is logged under the method name and passed to Fx.Alert, then dropped,
            ' so the caller cannot tell a failed load from a successful one.
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Calls the same select procedure as Load, but with no parameter list, and returns whatever
    ''' table Db.LoadTable gives.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sql$ = "spt_bit2_QT_HDLD_s"
        ' Starts as Nothing and stays Nothing if the call throws, so callers must check before
        ' reading rows.
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(sql, False)
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Sends 25 parameters, every field except the key, in the same order Update uses after its
    ''' key. The key comes back as the procedure's scalar result.
    ''' </summary>
    Public Function Insert() As Integer
        Dim Id As Integer = 0
        Dim sql$ = "spt_bit2_QT_HDLD_i"
        Try
            Dim args As New List(Of DbParameter)
            args.Add(New DbParameter("@ID_DT", Me.ID_DT, False))
            args.Add(New DbParameter("@SO_QD", Me.SO_QD, False))
            args.Add(New DbParameter("@NGAY_KQD", Me.NGAY_KQD, False))
            args.Add(New DbParameter("@NGUOI_KQD", Me.NGUOI_KQD, False))
            args.Add(New DbParameter("@SO_HDLD", Me.SO_HDLD, False))
            args.Add(New DbParameter("@NGAY_KY_HDLD", Me.NGAY_KY_HDLD, False))
            args.Add(New DbParameter("@NGUOI_KY_HDLD", Me.NGUOI_KY_HDLD, False))
            args.Add(New DbParameter("@NGAY_BDTV", Me.NGAY_BDTV, False))
            args.Add(New DbParameter("@NGAY_KTTV", Me.NGAY_KTTV, False))
            args.Add(New DbParameter("@NGAY_BDHD", Me.NGAY_BDHD, False))
            args.Add(New DbParameter("@NGAY_KTHD", Me.NGAY_KTHD, False))
            args.Add(New DbParameter("@NGAY_HIEU_LUC", Me.NGAY_HIEU_LUC, False))
            args.Add(New DbParameter("@ID_HDONG", Me.ID_HDONG, False))
            args.Add(New DbParameter("@ID_HTTL", Me.ID_HTTL, False))
            args.Add(New DbParameter("@QUYEN_LOI", Me.QUYEN_LOI, False))
            args.Add(New DbParameter("@WELSANO_VU", Me.WELSANO_VU, False))
            args.Add(New DbParameter("@THOA_THUAN", Me.THOA_THUAN, False))
            args.Add(New DbParameter("@QUYEN_HAN", Me.QUYEN_HAN, False))
            args.Add(New DbParameter("@CHE_DO_LAM_VIEC", Me.CHE_DO_LAM_VIEC, False))
            args.Add(New DbParameter("@CHE_DO_NGHI_NGOI", Me.CHE_DO_NGHI_NGOI, False))
            args.Add(New DbParameter("@CHE_DO_DAO_TAO", Me.CHE_DO_DAO_TAO, False))
            args.Add(New DbParameter("@PHUONG_TIEN_LAM_VIEC", Me.PHUONG_TIEN_LAM_VIEC, False))
            args.Add(New DbParameter("@PHUONG_TIEN_DI_LAI", Me.PHUONG_TIEN_DI_LAI, False))
            args.Add(New DbParameter("@PHUONG_TIEN_BAO_HO", Me.PHUONG_TIEN_BAO_HO, False))
            args.Add(New DbParameter("@GHI_CHU", Me.GHI_CHU, False))
            ' CInt turns the scalar into the new key. If the procedure returns DBNull or something
            ' non-numeric, CInt throws, and the catch below rethrows it.
            Id = CInt(Db.ExecuteScalar(sql, args, False))
            ' The new key is stored before the return value is replaced. Callers get 1 on success
            ' and must read ID_QTHDLD for the key; for example, a scalar of 57 leaves ID_QTHDLD =
            ' 57 and returns 1.
            Me.m_ID_QTHDLD = Id
            Id = 1
            ' Runs after the key is stored, so the audit text holds the new id. If this call
            ' throws, the row already exists but the method still throws to its caller.
            LogHelper.SaveToDB(21, "Thêm mới (ID = " & Me.ID_QTHDLD.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Fx.Alert has already been called with the message. The caller then gets a plain
            ' Exception that carries only the message text, not the original exception type.
            Throw New Exception(ex.Message)
        End Try
        Return Id
    End Function

    ''' <summary>
    ''' Sends the key plus the same 25 field values, so every column is overwritten, including the
    ''' MinValue dates and empty strings of fields never set. The return value is whatever
    ''' Db.Execute reports, and 0 if that is what it gives.
    ''' </summary>
    Public Function Update() As Integer
        Dim count As Integer = 0
        Dim sql$ = "spt_bit2_QT_HDLD_u"
        Try
            Dim args As New List(Of DbParameter)
            ' No fallback here: after ResetValue or a failed Load the key is 0, and 0 is what gets
            ' sent.
            args.Add(New DbParameter("@ID_QTHDLD", Me.ID_QTHDLD, False))
            args.Add(New DbParameter("@ID_DT", Me.ID_DT, False))
            args.Add(New DbParameter("@SO_QD", Me.SO_QD, False))
            args.Add(New DbParameter("@NGAY_KQD", Me.NGAY_KQD, False))
            args.Add(New DbParameter("@NGUOI_KQD", Me.NGUOI_KQD, False))
            args.Add(New DbParameter("@SO_HDLD", Me.SO_HDLD, False))
            args.Add(New DbParameter("@NGAY_KY_HDLD", Me.NGAY_KY_HDLD, False))
            args.Add(New DbParameter("@NGUOI_KY_HDLD", Me.NGUOI_KY_HDLD, False))
            args.Add(New DbParameter("@NGAY_BDTV", Me.NGAY_BDTV, False))
            args.Add(New DbParameter("@NGAY_KTTV", Me.NGAY_KTTV, False))
            args.Add(New DbParameter("@NGAY_BDHD", Me.NGAY_BDHD, False))
            args.Add(New DbParameter("@NGAY_KTHD", Me.NGAY_KTHD, False))
            args.Add(New DbParameter("@NGAY_HIEU_LUC", Me.NGAY_HIEU_LUC, False))
            args.Add(New DbParameter("@ID_HDONG", Me.ID_HDONG, False))
            args.Add(New DbParameter("@ID_HTTL", Me.ID_HTTL, False))
            args.Add(New DbParameter("@QUYEN_LOI", Me.QUYEN_LOI, False))
            args.Add(New DbParameter("@WELSANO_VU", Me.WELSANO_VU, False))
            args.Add(New DbParameter("@THOA_THUAN", Me.THOA_THUAN, False))
            args.Add(New DbParameter("@QUYEN_HAN", Me.QUYEN_HAN, False))
            args.Add(New DbParameter("@CHE_DO_LAM_VIEC", Me.CHE_DO_LAM_VIEC, False))
            args.Add(New DbParameter("@CHE_DO_NGHI_NGOI", Me.CHE_DO_NGHI_NGOI, False))
            args.Add(New DbParameter("@CHE_DO_DAO_TAO", Me.CHE_DO_DAO_TAO, False))
            args.Add(New DbParameter("@PHUONG_TIEN_LAM_VIEC", Me.PHUONG_TIEN_LAM_VIEC, False))
            args.Add(New DbParameter("@PHUONG_TIEN_DI_LAI", Me.PHUONG_TIEN_DI_LAI, False))
            args.Add(New DbParameter("@PHUONG_TIEN_BAO_HO", Me.PHUONG_TIEN_BAO_HO, False))
            args.Add(New DbParameter("@GHI_CHU", Me.GHI_CHU, False))
            ' The audit entry is written only after Db.Execute returns. A throw in either call
            ' goes to the catch, which calls Fx.Alert and rethrows.
            count = Db.Execute(sql, args, False)
            LogHelper.SaveToDB(31, "Sửa đổi (ID = " & Me.ID_QTHDLD.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return count
    End Function

    ''' <summary>
    ''' Removes one record through spt_bit2_QT_HDLD_d. The object's fields, the key included, are
    ''' left as they were after a successful delete.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_QTHDLD As Integer = 0) As Integer
        Dim count As Integer = 0
        Dim sql$ = "spt_bit2_QT_HDLD_d"
        Try
            Dim args As New List(Of DbParameter)
            ' Same rule as Load: a positive argument is sent, otherwise the stored key. For
            ' example, Delete(0) with ID_QTHDLD = 9 sends 9.
            args.Add(New DbParameter("@ID_QTHDLD", IIf(_ID_QTHDLD > 0, _ID_QTHDLD, Me.ID_QTHDLD), False))
            count = Db.Execute(sql, args, False)
            ' Evaluates the same IIf again, so the log names the id that was sent.
            LogHelper.SaveToDB(40, "Xoá (ID = " & IIf(_ID_QTHDLD > 0, _ID_QTHDLD, Me.ID_QTHDLD).ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return count
    End Function

    ''' <summary>
    ''' Returns True only when the procedure's scalar, read through CInt, is above 0. A thrown call,
    ''' a DBNull result or a zero result all end at Return False, so the caller cannot tell an error
    ''' from no match.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_QTHDLD As Integer = 0) As Boolean
        Dim sql$ = "spt_bit2_QT_HDLD_exist"
        Try
            Dim args As New List(Of DbParameter)
            ' Falls back to the stored key when the argument is 0 or less, as Load and Delete do.
            args.Add(New DbParameter("@ID_QTHDLD", IIf(_ID_QTHDLD > 0, _ID_QTHDLD, Me.ID_QTHDLD), False))
            If CInt(Db.ExecuteScalar(sql, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Unlike Exist, it has no fallback: the argument is sent exactly as passed, including the
    ''' default 0. The result is read the same way, above 0 gives True and everything else gives
    ''' False.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_QTHDLD As Integer = 0) As Boolean
        Dim sql$ = "spt_bit2_QT_HDLD_exist_ex"
        Try
            Dim args As New List(Of DbParameter)
            args.Add(New DbParameter("@ID_QTHDLD", ExID_QTHDLD, False))
            If CInt(Db.ExecuteScalar(sql, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies one DataRow into the fields, looking up each column by name. DBNull becomes 0 for
    ''' integers, an empty string for text and DateTime.MinValue for dates, the same values
    ''' ResetValue uses.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2QTrHDLD As DataRow)
        ' One Try covers every column. If a column name is not in the row, or a value fails CInt
        ' or CDate, the fields already copied keep their new values. The remaining fields keep
        ' their old ones, so the object can mix two records.
        Try
            If IsDBNull(drbit2QTrHDLD("ID_QTHDLD")) Then
                Me.ID_QTHDLD = 0
            Else
                ' The key is taken from the row, so after Load or Load_HDLD it points at the
                ' record actually returned, not at the id that was requested.
                Me.ID_QTHDLD = CInt(drbit2QTrHDLD("ID_QTHDLD"))
            End If
            If IsDBNull(drbit2QTrHDLD("ID_DT")) Then
                Me.ID_DT = 0
            Else
                Me.ID_DT = CInt(drbit2QTrHDLD("ID_DT"))
            End If
            If IsDBNull(drbit2QTrHDLD("SO_QD")) Then
                Me.SO_QD = ""
            Else
                Me.SO_QD = CStr(drbit2QTrHDLD("SO_QD"))
            End If
            If IsDBNull(drbit2QTrHDLD("NGAY_KQD")) Then
                Me.NGAY_KQD = System.DateTime.MinValue
            Else
                Me.NGAY_KQD = CDate(drbit2QTrHDLD("NGAY_KQD"))
            End If
            If IsDBNull(drbit2QTrHDLD("NGUOI_KQD")) Then
                Me.NGUOI_KQD = ""
            Else
                Me.NGUOI_KQD = CStr(drbit2QTrHDLD("NGUOI_KQD"))
            End If
            If IsDBNull(drbit2QTrHDLD("SO_HDLD")) Then
                Me.SO_HDLD = ""
            Else
                Me.SO_HDLD = CStr(drbit2QTrHDLD("SO_HDLD"))
            End If
            If IsDBNull(drbit2QTrHDLD("NGAY_KY_HDLD")) Then
                Me.NGAY_KY_HDLD = System.DateTime.MinValue
            Else
                Me.NGAY_KY_HDLD = CDate(drbit2QTrHDLD("NGAY_KY_HDLD"))
            End If
            If IsDBNull(drbit2QTrHDLD("NGUOI_KY_HDLD")) Then
                Me.NGUOI_KY_HDLD = ""
            Else
                Me.NGUOI_KY_HDLD = CStr(drbit2QTrHDLD("NGUOI_KY_HDLD"))
            End If
            If IsDBNull(drbit2QTrHDLD("NGAY_BDTV")) Then
                Me.NGAY_BDTV = System.DateTime.MinValue
            Else
                Me.NGAY_BDTV = CDate(drbit2QTrHDLD("NGAY_BDTV"))
            End If
            If IsDBNull(drbit2QTrHDLD("NGAY_KTTV")) Then
                Me.NGAY_KTTV = System.DateTime.MinValue
            Else
                Me.NGAY_KTTV = CDate(drbit2QTrHDLD("NGAY_KTTV"))
            End If
            If IsDBNull(drbit2QTrHDLD("NGAY_BDHD")) Then
                Me.NGAY_BDHD = System.DateTime.MinValue
            Else
                Me.NGAY_BDHD = CDate(drbit2QTrHDLD("NGAY_BDHD"))
            End If
            If IsDBNull(drbit2QTrHDLD("NGAY_KTHD")) Then
                Me.NGAY_KTHD = System.DateTime.MinValue
            Else
                Me.NGAY_KTHD = CDate(drbit2QTrHDLD("NGAY_KTHD"))
            End If
            If IsDBNull(drbit2QTrHDLD("NGAY_HIEU_LUC")) Then
                Me.NGAY_HIEU_LUC = System.DateTime.MinValue
            Else
                Me.NGAY_HIEU_LUC = CDate(drbit2QTrHDLD("NGAY_HIEU_LUC"))
            End If
            If IsDBNull(drbit2QTrHDLD("ID_HDONG")) Then
                Me.ID_HDONG = 0
            Else
                Me.ID_HDONG = CInt(drbit2QTrHDLD("ID_HDONG"))
            End If
            If IsDBNull(drbit2QTrHDLD("ID_HTTL")) Then
                Me.ID_HTTL = 0
            Else
                Me.ID_HTTL = CInt(drbit2QTrHDLD("ID_HTTL"))
            End If
            If IsDBNull(drbit2QTrHDLD("QUYEN_LOI")) Then
                Me.QUYEN_LOI = ""
            Else
                Me.QUYEN_LOI = CStr(drbit2QTrHDLD("QUYEN_LOI"))
            End If
            If IsDBNull(drbit2QTrHDLD("WELSANO_VU")) Then
                Me.WELSANO_VU = ""
            Else
                Me.WELSANO_VU = CStr(drbit2QTrHDLD("WELSANO_VU"))
            End If
            If IsDBNull(drbit2QTrHDLD("THOA_THUAN")) Then
                Me.THOA_THUAN = ""
            Else
                Me.THOA_THUAN = CStr(drbit2QTrHDLD("THOA_THUAN"))
            End If
            If IsDBNull(drbit2QTrHDLD("QUYEN_HAN")) Then
                Me.QUYEN_HAN = ""
            Else
                Me.QUYEN_HAN = CStr(drbit2QTrHDLD("QUYEN_HAN"))
            End If
            If IsDBNull(drbit2QTrHDLD("CHE_DO_LAM_VIEC")) Then
                Me.CHE_DO_LAM_VIEC = ""
            Else
                Me.CHE_DO_LAM_VIEC = CStr(drbit2QTrHDLD("CHE_DO_LAM_VIEC"))
            End If
            If IsDBNull(drbit2QTrHDLD("CHE_DO_NGHI_NGOI")) Then
                Me.CHE_DO_NGHI_NGOI = ""
            Else
                Me.CHE_DO_NGHI_NGOI = CStr(drbit2QTrHDLD("CHE_DO_NGHI_NGOI"))
            End If
            If IsDBNull(drbit2QTrHDLD("CHE_DO_DAO_TAO")) Then
                Me.CHE_DO_DAO_TAO = ""
            Else
                Me.CHE_DO_DAO_TAO = CStr(drbit2QTrHDLD("CHE_DO_DAO_TAO"))
            End If
            If IsDBNull(drbit2QTrHDLD("PHUONG_TIEN_LAM_VIEC")) Then
                Me.PHUONG_TIEN_LAM_VIEC = ""
            Else
                Me.PHUONG_TIEN_LAM_VIEC = CStr(drbit2QTrHDLD("PHUONG_TIEN_LAM_VIEC"))
            End If
            If IsDBNull(drbit2QTrHDLD("PHUONG_TIEN_DI_LAI")) Then
                Me.PHUONG_TIEN_DI_LAI = ""
            Else
                Me.PHUONG_TIEN_DI_LAI = CStr(drbit2QTrHDLD("PHUONG_TIEN_DI_LAI"))
            End If
            If IsDBNull(drbit2QTrHDLD("PHUONG_TIEN_BAO_HO")) Then
                Me.PHUONG_TIEN_BAO_HO = ""
            Else
                Me.PHUONG_TIEN_BAO_HO = CStr(drbit2QTrHDLD("PHUONG_TIEN_BAO_HO"))
            End If
            If IsDBNull(drbit2QTrHDLD("GHI_CHU")) Then
                Me.GHI_CHU = ""
            Else
                Me.GHI_CHU = CStr(drbit2QTrHDLD("GHI_CHU"))
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>Reset gia tri cho cac thuoc tinh ma quan ly</summary>
    Public Sub ResetValue()
        ' Sets every property to the defaults used by the parameterless constructor. Load and
        ' Load_HDLD call it when their query returns no rows.
        Try
            Me.ID_QTHDLD = 0
            Me.ID_DT = 0
            Me.SO_QD = ""
            Me.NGAY_KQD = System.DateTime.MinValue
            Me.NGUOI_KQD = ""
            Me.SO_HDLD = ""
            Me.NGAY_KY_HDLD = System.DateTime.MinValue
            Me.NGUOI_KY_HDLD = ""
            Me.NGAY_BDTV = System.DateTime.MinValue
            Me.NGAY_KTTV = System.DateTime.MinValue
            Me.NGAY_BDHD = System.DateTime.MinValue
            Me.NGAY_KTHD = System.DateTime.MinValue
            Me.NGAY_HIEU_LUC = System.DateTime.MinValue
            Me.ID_HDONG = 0
            Me.ID_HTTL = 0
            Me.QUYEN_LOI = ""
            Me.WELSANO_VU = ""
            Me.THOA_THUAN = ""
            Me.QUYEN_HAN = ""
            Me.CHE_DO_LAM_VIEC = ""
            Me.CHE_DO_NGHI_NGOI = ""
            Me.CHE_DO_DAO_TAO = ""
            Me.PHUONG_TIEN_LAM_VIEC = ""
            Me.PHUONG_TIEN_DI_LAI = ""
            Me.PHUONG_TIEN_BAO_HO = ""
            Me.GHI_CHU = ""
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Calls the same procedure as Delete, with a Long parameter and a one-element array instead of
    ''' a List. On failure it writes to a file through LogHelper.SaveToFile, calls Fx.Alert without
    ''' the CoreLib.App.Message_Error prefix and returns 0 instead of throwing.
    ''' </summary>
    Public Function Delete_All(Optional ByVal ID_QTHDLD As Long = 0) As Integer
        Dim count As Integer = 0
        Dim sql$ = "spt_bit2_QT_HDLD_d"
        Try
            Dim args(0) As DbParameter
            ' IIf returns Object, so the parameter value is either the Long argument or the
            ' Integer field, depending on which branch wins. For example, Delete_All(0) with the
            ' key at 4 sends the Integer 4.
            args(0) = New DbParameter("@ID_QTHDLD", IIf(ID_QTHDLD > 0, ID_QTHDLD, Me.m_ID_QTHDLD), False)
            count = Db.Execute(sql, args, False)
            ' The audit text is built from the Object that IIf returns, joined by string
            ' concatenation.
            LogHelper.SaveToDB(40, "Xoá (ID = " & IIf(ID_QTHDLD > 0, ID_QTHDLD, Me.m_ID_QTHDLD), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Loi trong bit2.bit2QTrHDLD", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return count
    End Function

    ''' <summary>
    ''' Builds the command text by hand: spt_bit2_DTHDLD_s1, then the id, then an empty-string
    ''' literal as a second argument. For example, ID_DT = 15 gives spt_bit2_DTHDLD_s1 15,''. There
    ''' is no fallback to the stored ID_DT, so the default 0 is sent as 0.
    ''' </summary>
    Public Function LoadID_DT(Optional ID_DT As Integer = 0) As DataTable
        Dim sql As String
        Dim dt As DataTable
        sql = "spt_bit2_DTHDLD_s1 " & ID_DT & ",''"
        ' Starting with an empty table means a failed call returns an empty table, not Nothing as
        ' LoadTable does.
        dt = New DataTable
        Try
            dt = Db.LoadTable(sql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Loi trong bit2.bit2QTrHDLD", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' With 0 the procedure runs with no argument. Any other value is appended after a space, so
    ''' ID_BP_ME = 5 gives spt_bit2_BPHAN_s1 5, and ID_BP_ME = -3 gives spt_bit2_BPHAN_s1 -3.
    ''' Appending the empty string adds nothing.
    ''' </summary>
    Public Function LoadBP(Optional ID_BP_ME As Integer = 0) As DataTable
        Dim sql As String
        Dim dt As DataTable
        If ID_BP_ME = 0 Then
            sql = "spt_bit2_BPHAN_s1"
        Else
            sql = "spt_bit2_BPHAN_s1 " & ID_BP_ME & ""
        End If
        dt = New DataTable
        Try
            dt = Db.LoadTable(sql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Loi trong bit2.bit2QTrHDLD", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Runs spt_bit2_HTTL_s with no arguments. On failure it returns the empty table created below,
    ''' after logging to file and calling Fx.Alert.
    ''' </summary>
    Public Function LoadHDONG() As DataTable
        Dim sql As String
        Dim dt As DataTable
        sql = "spt_bit2_HTTL_s"
        dt = New DataTable
        Try
            dt = Db.LoadTable(sql, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Loi trong bit2.bit2QTrHDLD", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Loads by ID_DT through spt_bit2_QT_HDLD_mob and, like Load, imports only the first row, or
    ''' calls ResetValue when there are none.
    ''' </summary>
    Public Sub Load_HDLD(Optional ByVal ID_DT As Integer = 0)
        Dim dt As DataTable
        Dim sql$ = "spt_bit2_QT_HDLD_mob"
        Try
            Dim args(0) As DbParameter
            ' The fallback uses the stored ID_DT. After an empty result, ResetValue has set ID_DT
            ' to 0, so a later Load_HDLD() with no argument sends 0 unless ID_DT is set again.
            args(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            dt = Db.LoadTable(sql, args, False)
            If dt.Rows.Count > 0 Then
                Me.ImportFromDR(dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Loi trong bit2.bit2QTrTiemLuc", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Checks how many rows spt_bit2_QT_HDLD_exist_mob returns, not a scalar, and gives True when
    ''' there is at least one row.
    ''' </summary>
    Public Function Exist_HDLD(Optional ByVal ID_DT As Integer = 0) As Boolean
        Dim sql$ = "spt_bit2_QT_HDLD_exist_mob"
        Try
            Dim args(0) As DbParameter
            args(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ' Failures end at Return False, the same as an empty result. The id falls back to the
            ' stored ID_DT when the argument is 0 or less.
            If Db.LoadTable(sql, args, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Loi trong bit2.bit2QTrTiemLuc", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

#Region "Nhom ham Them xoa sua go file"
    ''' <summary>
    ''' Deletes by ID_DT instead of by key, through spt_bit2_QT_HDLD_d_BY_ID_DT. The parameter is a
    ''' Long, with a fallback to the Integer field.
    ''' </summary>
    Public Function Delete_AllQTCT(Optional ByVal ID_DT As Long = 0) As Integer
        Dim count As Integer = 0
        Dim sql$ = "spt_bit2_QT_HDLD_d_BY_ID_DT"
        Try
            Dim args(0) As DbParameter
            ' IIf returns Object, so the parameter holds either the Long argument or the Integer
            ' field. With ID_DT = 0 and the stored ID_DT at 3, the value 3 is sent.
            args(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ' Count is whatever Db.Execute returns. On an exception it stays 0, because this
            ' method logs to file and alerts but does not rethrow.
            count = Db.Execute(sql, args, False)
            ' The log entry records the ID_DT that was sent.
            LogHelper.SaveToDB(40, "Xoá (ID = " & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Loi trong bit2.bit2QTrHDLD", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return count
    End Function

    ''' <summary>
    ''' The argument is required, yet 0 or a negative value still falls back to the stored ID_DT.
    ''' True only when the scalar is above 0.
    ''' </summary>
    Public Function ExistHD(ByVal ID_DT As Integer) As Boolean
        Dim sql$ = "spt_bit2_QT_HDLD_exist_ID_DT"
        Try
            Dim args(0) As DbParameter
            args(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ' A DBNull scalar makes CInt throw. The catch then lets the method fall through to
            ' Return False.
            If CInt(Db.ExecuteScalar(sql, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Checks a list of ids against dbo.val_bit2_QT_revert_list and returns True when the count of
    ''' rows it produces is above 0.
    ''' </summary>
    Public Function ExistHD1(ByVal ID_DTs As String) As Boolean
        Dim return_value As Boolean
        Dim sql As String
        Dim safeIDs As String = ""
        If ID_DTs IsNot Nothing Then
            For Each ch As Char In ID_DTs
                ' Keeps only digits, commas, semicolons and spaces, and drops every other
                ' character. For example, 12, 15x;7 becomes 12, 15;7 and a-5 becomes 5. Nothing
                ' leaves safeIDs empty, and the function is then called with an empty argument
                ' list.
                If Char.IsDigit(ch) OrElse ch = ","c OrElse ch = ";"c OrElse ch = " "c Then safeIDs &= ch
            Next
        End If
        ' The filtered text goes straight between the parentheses, so its commas become separate
        ' arguments to the function.
        sql = "select count(*) count_ from dbo.val_bit2_QT_revert_list (" & safeIDs & ")"
        Try
            ' COUNT(*) always yields one row, so Rows(0) exists when the query runs. return_value
            ' keeps its default False if the query throws.
            If CInt(Db.LoadTable(sql, False).Rows(0).Item(0)) > 0 Then
                return_value = True
            Else
                return_value = False
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return return_value
    End Function

    ''' <summary>
    ''' Returns the date that spt_bit2_QT_HDLD_min_NGAY_BDHD_ed puts in the first cell, using the
    ''' same hand-built command form as LoadID_DT: the id, then an empty-string literal.
    ''' </summary>
    Public Function MinNGAY_BDHD(ByVal ID_DT As Integer) As Date
        Dim return_value As Date
        Dim dt As DataTable
        Dim sql As String = "spt_bit2_QT_HDLD_min_NGAY_BDHD_ed " & ID_DT & ",''"
        Try
            dt = Db.LoadTable(sql, False)
            ' No rows or a DBNull cell give DateTime.MinValue. On an exception, return_value keeps
            ' its default, which is also DateTime.MinValue. So every path that finds no date
            ' returns the same value.
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0).Item(0)) Then
                return_value = CDate(dt.Rows(0).Item(0))
            Else
                return_value = System.DateTime.MinValue
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return return_value
    End Function

    ''' <summary>
    ''' Uses two queries. The first counts the rows for this ID_DT whose NGAY_KTHD is not NULL,
    ''' because COUNT of a column skips NULLs. The second runs the procedure only when that count is
    ''' above 0.
    ''' </summary>
    Public Function MaxNGAY_KTHD(ByVal ID_DT As Integer) As Date
        Dim return_value As Date
        Dim sql As String
        Dim sql1 As String
        sql1 = "spt_bit2_QT_HDLD_max_NGAY_KTHD_ed " & ID_DT & ",''"
        ' The id is joined into the SQL text. Since the parameter is an Integer, the text can only
        ' hold digits and a leading minus sign.
        sql = "select count(NGAY_KTHD) as count_ from bit2_QT_HDLD where ID_DT = " & ID_DT

        Try
            Dim dt As DataTable = Db.LoadTable(sql, False)
            ' For example, if ID_DT has three rows and two have a NULL NGAY_KTHD, the count is 1
            ' and the procedure runs. If all three are NULL, the count is 0 and the method returns
            ' MinValue without calling it.
            If CInt(dt.Rows(0)("count_")) = 0 Then
                return_value = System.DateTime.MinValue
            Else
                dt = Db.LoadTable(sql1, False)
                ' The procedure's first cell is used only when present and not DBNull, otherwise
                ' MinValue. A thrown query also leaves the default MinValue.
                If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0).Item(0)) Then
                    return_value = CDate(dt.Rows(0).Item(0))
                Else
                    return_value = System.DateTime.MinValue
                End If
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return return_value
    End Function
#End Region
#End Region

End Class
