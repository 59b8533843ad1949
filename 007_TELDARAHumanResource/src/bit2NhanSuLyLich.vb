' Maps one row of the bit2NhanSuLyLich table, keyed by ID_DT, to an object with one property per
' column, and reads and writes that row through the Db helper. Load fetches the row and hands it
' to ImportFromDR, or calls ResetValue when nothing matches; Insert and Update send every property
' as a named parameter, while Delete and Exist use only the key. Load, Delete and Exist take an
' optional key and fall back to the ID_DT property when the argument is 0 or less. Every method
' logs failures through LogService and shows an alert; Insert, Update and Delete then rethrow,
' while the others return a default or stop. Writes that succeed are also recorded through
' LogHelper.SaveToDB.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit2NhanSuLyLich
#Region "Properties"
    ''' <summary>
    ''' Each field backs the public property of the same name without the underscore and matches a
    ''' column of bit2NhanSuLyLich by name. Across the class, Int32 fields use 0, String fields an
    ''' empty string and DateTime fields DateTime.MinValue as their empty value.
    ''' </summary>
    Private _ID_DT As Int32
    Private _ID_TPGD As Int32
    Private _ID_TPBT As Int32
    Private _ID_VHOA As Int32
    Private _ID_NNGU As Int32
    Private _ID_HDT As Int32
    Private _ID_CMON As Int32
    Private _ID_CBAC As Int32
    Private _ID_TDTAO As Int32
    Private _NAM_TN As String
    Private _ID_LHDT As Int32
    Private _ID_THOC As Int32
    Private _ID_DDUC As Int32
    Private _ID_CTRI As Int32
    Private _ID_QLNN As Int32
    Private _NGAY_DOAN As DateTime
    Private _NOI_KN_DOAN As String
    Private _NGAY_DANG_DB As DateTime
    Private _NGAY_DANG_CT As DateTime
    Private _NOI_KN_DANG As String
    Private _CHI_BO_DANG As String
    Private _NGAY_NHAP_NGU As DateTime
    Private _NGAY_XUAT_NGU As DateTime
    Private _LY_DO_XN As String
    Private _ID_HVAN As Int32
    Private _ID_HHAM As Int32
    Private _ID_HVI As Int32
    Private _SO_LY_LICH_DANG As String
    Private _SO_THE_DANG_VIEN As String
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Starts from the same empty values that ResetValue sets and that ImportFromDR produces for an
    ''' all-DBNull row, so a new object, a reset one and one loaded from an empty row hold identical
    ''' values.
    ''' </summary>
    Public Sub New()
        _ID_DT = 0
        _ID_TPGD = 0
        _ID_TPBT = 0
        _ID_VHOA = 0
        _ID_NNGU = 0
        _ID_HDT = 0
        _ID_CMON = 0
        _ID_CBAC = 0
        _ID_TDTAO = 0
        _NAM_TN = ""
        _ID_LHDT = 0
        _ID_THOC = 0
        _ID_DDUC = 0
        _ID_CTRI = 0
        _ID_QLNN = 0
        _NGAY_DOAN = DateTime.MinValue
        _NOI_KN_DOAN = ""
        _NGAY_DANG_DB = DateTime.MinValue
        _NGAY_DANG_CT = DateTime.MinValue
        _NOI_KN_DANG = ""
        _CHI_BO_DANG = ""
        _NGAY_NHAP_NGU = DateTime.MinValue
        _NGAY_XUAT_NGU = DateTime.MinValue
        _LY_DO_XN = ""
        _ID_HVAN = 0
        _ID_HHAM = 0
        _ID_HVI = 0
        _SO_LY_LICH_DANG = ""
        _SO_THE_DANG_VIEN = ""
    End Sub
    ''' <summary>
    ''' Takes one argument per column in table order and stores each one as given, with no checks. A
    ''' String argument of Nothing is kept as Nothing, unlike after Load or ResetValue, which always
    ''' leave strings non-null.
    ''' </summary>
    Public Sub New(ByVal ID_DT As Int32, _
        ByVal ID_TPGD As Int32, _
        ByVal ID_TPBT As Int32, _
        ByVal ID_VHOA As Int32, _
        ByVal ID_NNGU As Int32, _
        ByVal ID_HDT As Int32, _
        ByVal ID_CMON As Int32, _
        ByVal ID_CBAC As Int32, _
        ByVal ID_TDTAO As Int32, _
        ByVal NAM_TN As String, _
        ByVal ID_LHDT As Int32, _
        ByVal ID_THOC As Int32, _
        ByVal ID_DDUC As Int32, _
        ByVal ID_CTRI As Int32, _
        ByVal ID_QLNN As Int32, _
        ByVal NGAY_DOAN As DateTime, _
        ByVal NOI_KN_DOAN As String, _
        ByVal NGAY_DANG_DB As DateTime, _
        ByVal NGAY_DANG_CT As DateTime, _
        ByVal NOI_KN_DANG As String, _
        ByVal CHI_BO_DANG As String, _
        ByVal NGAY_NHAP_NGU As DateTime, _
        ByVal NGAY_XUAT_NGU As DateTime, _
        ByVal LY_DO_XN As String, _
        ByVal ID_HVAN As Int32, _
        ByVal ID_HHAM As Int32, _
        ByVal ID_HVI As Int32, _
        ByVal SO_LY_LICH_DANG As String, _
        ByVal SO_THE_DANG_VIEN As String)
        _ID_DT=ID_DT
        _ID_TPGD=ID_TPGD
        _ID_TPBT=ID_TPBT
        _ID_VHOA=ID_VHOA
        _ID_NNGU=ID_NNGU
        _ID_HDT=ID_HDT
        _ID_CMON=ID_CMON
        _ID_CBAC=ID_CBAC
        _ID_TDTAO=ID_TDTAO
        _NAM_TN=NAM_TN
        _ID_LHDT=ID_LHDT
        _ID_THOC=ID_THOC
        _ID_DDUC=ID_DDUC
        _ID_CTRI=ID_CTRI
        _ID_QLNN=ID_QLNN
        _NGAY_DOAN=NGAY_DOAN
        _NOI_KN_DOAN=NOI_KN_DOAN
        _NGAY_DANG_DB=NGAY_DANG_DB
        _NGAY_DANG_CT=NGAY_DANG_CT
        _NOI_KN_DANG=NOI_KN_DANG
        _CHI_BO_DANG=CHI_BO_DANG
        _NGAY_NHAP_NGU=NGAY_NHAP_NGU
        _NGAY_XUAT_NGU=NGAY_XUAT_NGU
        _LY_DO_XN=LY_DO_XN
        _ID_HVAN=ID_HVAN
        _ID_HHAM=ID_HHAM
        _ID_HVI=ID_HVI
        _SO_LY_LICH_DANG=SO_LY_LICH_DANG
        _SO_THE_DANG_VIEN=SO_THE_DANG_VIEN
    End Sub
#End Region

    ''' <summary>
    ''' The properties do no validation and track no changes: each getter returns its field and each
    ''' setter stores the value. ImportFromDR and ResetValue assign through them, which has the same
    ''' effect as writing the fields directly.
    ''' </summary>
    Public Property ID_DT() As Int32
        Get
            Return _ID_DT
        End Get
        Set(ByVal Value As Int32)
            _ID_DT = Value
        End Set
    End Property
    Public Property ID_TPGD() As Int32
        Get
            Return _ID_TPGD
        End Get
        Set(ByVal Value As Int32)
            _ID_TPGD = Value
        End Set
    End Property
    Public Property ID_TPBT() As Int32
        Get
            Return _ID_TPBT
        End Get
        Set(ByVal Value As Int32)
            _ID_TPBT = Value
        End Set
    End Property
    Public Property ID_VHOA() As Int32
        Get
            Return _ID_VHOA
        End Get
        Set(ByVal Value As Int32)
            _ID_VHOA = Value
        End Set
    End Property
    Public Property ID_NNGU() As Int32
        Get
            Return _ID_NNGU
        End Get
        Set(ByVal Value As Int32)
            _ID_NNGU = Value
        End Set
    End Property
    Public Property ID_HDT() As Int32
        Get
            Return _ID_HDT
        End Get
        Set(ByVal Value As Int32)
            _ID_HDT = Value
        End Set
    End Property
    Public Property ID_CMON() As Int32
        Get
            Return _ID_CMON
        End Get
        Set(ByVal Value As Int32)
            _ID_CMON = Value
        End Set
    End Property
    Public Property ID_CBAC() As Int32
        Get
            Return _ID_CBAC
        End Get
        Set(ByVal Value As Int32)
            _ID_CBAC = Value
        End Set
    End Property
    Public Property ID_TDTAO() As Int32
        Get
            Return _ID_TDTAO
        End Get
        Set(ByVal Value As Int32)
            _ID_TDTAO = Value
        End Set
    End Property
    Public Property NAM_TN() As String
        Get
            Return _NAM_TN
        End Get
        Set(ByVal Value As String)
            _NAM_TN = Value
        End Set
    End Property
    Public Property ID_LHDT() As Int32
        Get
            Return _ID_LHDT
        End Get
        Set(ByVal Value As Int32)
            _ID_LHDT = Value
        End Set
    End Property
    Public Property ID_THOC() As Int32
        Get
            Return _ID_THOC
        End Get
        Set(ByVal Value As Int32)
            _ID_THOC = Value
        End Set
    End Property
    Public Property ID_DDUC() As Int32
        Get
            Return _ID_DDUC
        End Get
        Set(ByVal Value As Int32)
            _ID_DDUC = Value
        End Set
    End Property
    Public Property ID_CTRI() As Int32
        Get
            Return _ID_CTRI
        End Get
        Set(ByVal Value As Int32)
            _ID_CTRI = Value
        End Set
    End Property
    Public Property ID_QLNN() As Int32
        Get
            Return _ID_QLNN
        End Get
        Set(ByVal Value As Int32)
            _ID_QLNN = Value
        End Set
    End Property
    Public Property NGAY_DOAN() As DateTime
        Get
            Return _NGAY_DOAN
        End Get
        Set(ByVal Value As DateTime)
            _NGAY_DOAN = Value
        End Set
    End Property
    Public Property NOI_KN_DOAN() As String
        Get
            Return _NOI_KN_DOAN
        End Get
        Set(ByVal Value As String)
            _NOI_KN_DOAN = Value
        End Set
    End Property
    Public Property NGAY_DANG_DB() As DateTime
        Get
            Return _NGAY_DANG_DB
        End Get
        Set(ByVal Value As DateTime)
            _NGAY_DANG_DB = Value
        End Set
    End Property
    Public Property NGAY_DANG_CT() As DateTime
        Get
            Return _NGAY_DANG_CT
        End Get
        Set(ByVal Value As DateTime)
            _NGAY_DANG_CT = Value
        End Set
    End Property
    Public Property NOI_KN_DANG() As String
        Get
            Return _NOI_KN_DANG
        End Get
        Set(ByVal Value As String)
            _NOI_KN_DANG = Value
        End Set
    End Property
    Public Property CHI_BO_DANG() As String
        Get
            Return _CHI_BO_DANG
        End Get
        Set(ByVal Value As String)
            _CHI_BO_DANG = Value
        End Set
    End Property
    Public Property NGAY_NHAP_NGU() As DateTime
        Get
            Return _NGAY_NHAP_NGU
        End Get
        Set(ByVal Value As DateTime)
            _NGAY_NHAP_NGU = Value
        End Set
    End Property
    Public Property NGAY_XUAT_NGU() As DateTime
        Get
            Return _NGAY_XUAT_NGU
        End Get
        Set(ByVal Value As DateTime)
            _NGAY_XUAT_NGU = Value
        End Set
    End Property
    Public Property LY_DO_XN() As String
        Get
            Return _LY_DO_XN
        End Get
        Set(ByVal Value As String)
            _LY_DO_XN = Value
        End Set
    End Property
    Public Property ID_HVAN() As Int32
        Get
            Return _ID_HVAN
        End Get
        Set(ByVal Value As Int32)
            _ID_HVAN = Value
        End Set
    End Property
    Public Property ID_HHAM() As Int32
        Get
            Return _ID_HHAM
        End Get
        Set(ByVal Value As Int32)
            _ID_HHAM = Value
        End Set
    End Property
    Public Property ID_HVI() As Int32
        Get
            Return _ID_HVI
        End Get
        Set(ByVal Value As Int32)
            _ID_HVI = Value
        End Set
    End Property
    Public Property SO_LY_LICH_DANG() As String
        Get
            Return _SO_LY_LICH_DANG
        End Get
        Set(ByVal Value As String)
            _SO_LY_LICH_DANG = Value
        End Set
    End Property

    Public Property SO_THE_DANG_VIEN() As String
        Get
            Return _SO_THE_DANG_VIEN
        End Get
        Set(ByVal value As String)
            _SO_THE_DANG_VIEN = value
        End Set
    End Property

#Region "Methods"
    ''' <summary>
    ''' Fills this object from the row whose ID_DT matches the argument, or matches the ID_DT
    ''' property when the argument is 0 or negative. For example, Load() on an object whose ID_DT is
    ''' 15 queries 15, while Load(7) queries 7, and ID_DT becomes 7 only through the imported row.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_DT As Int32 = 0)
        Dim dtb As DataTable
        Dim sSQL As String = "SELECT * FROM bit2NhanSuLyLich WHERE ID_DT = @ID_DT"
        Try
            Dim pars(0) As TELDARA.CoreLib.DbParameter
            ' IIf returns Object, so the parameter receives a boxed Int32 whichever branch is
            ' chosen. Load(-3) behaves exactly like Load(0) and uses the current property.
            pars(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            dtb = Db.LoadTable(sSQL, pars, False)
            ' Only the first row is imported. Any further rows with the same ID_DT are left
            ' unread.
            If dtb.Rows.Count > 0 Then
                Me.ImportFromDR(dtb.Rows(0))
            Else
                ' When nothing matches, every field is cleared, ID_DT included. A Load for a
                ' missing key therefore leaves the object looking new instead of keeping the
                ' previous record's values.
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            ' After the alert, the error is not passed on. The caller cannot tell a failed query
            ' from a success, and the fields keep whatever they held before the call.
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reads the whole table with no filter and no ordering, and returns one DataTable row per
    ''' record. ImportFromDR can turn any of those rows into an object.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim result As DataTable
        Dim sSQL As String

        sSQL = "SELECT * FROM bit2NhanSuLyLich"
        result = Nothing

        Try
            result = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            ' Exit Function skips the Return below, so a failed query hands the caller Nothing,
            ' the default for a DataTable result. Callers must check for Nothing before reading
            ' Rows.
            Exit Function
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Writes a new row from all 29 properties, including ID_DT exactly as currently set, so the
    ''' caller must assign the key first. This method does no duplicate check of its own; Exist can
    ''' be called beforehand to learn whether the key is already taken.
    ''' </summary>
    Public Function Insert() As Int32
        Dim result As Int32
        Dim sSQL As String
        result = 0
        sSQL = "INSERT INTO bit2NhanSuLyLich(ID_DT, ID_TPGD, ID_TPBT, ID_VHOA, ID_NNGU, ID_HDT, ID_CMON, ID_CBAC, ID_TDTAO, NAM_TN, ID_LHDT, ID_THOC, ID_DDUC, ID_CTRI, ID_QLNN, NGAY_DOAN, NOI_KN_DOAN, NGAY_DANG_DB, NGAY_DANG_CT, NOI_KN_DANG, CHI_BO_DANG, NGAY_NHAP_NGU, NGAY_XUAT_NGU, LY_DO_XN, ID_HVAN, ID_HHAM, ID_HVI, SO_LY_LICH_DANG, SO_THE_DANG_VIEN) VALUES(@ID_DT, @ID_TPGD, @ID_TPBT, @ID_VHOA, @ID_NNGU, @ID_HDT, @ID_CMON, @ID_CBAC, @ID_TDTAO, @NAM_TN, @ID_LHDT, @ID_THOC, @ID_DDUC, @ID_CTRI, @ID_QLNN, @NGAY_DOAN, @NOI_KN_DOAN, @NGAY_DANG_DB, @NGAY_DANG_CT, @NOI_KN_DANG, @CHI_BO_DANG, @NGAY_NHAP_NGU, @NGAY_XUAT_NGU, @LY_DO_XN, @ID_HVAN, @ID_HHAM, @ID_HVI, @SO_LY_LICH_DANG, @SO_THE_DANG_VIEN)"

        Try
            ' Dim pars(28) sets the upper bound, which gives 29 slots indexed 0 to 28, one per
            ' column in the INSERT list. Adding a column means raising this bound, adding the
            ' placeholder to the SQL and doing the same in Update.
            Dim pars(28) As TELDARA.CoreLib.DbParameter
            pars(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", Me.ID_DT, False)
            pars(1) = New TELDARA.CoreLib.DbParameter("@ID_TPGD", Me.ID_TPGD, False)
            pars(2) = New TELDARA.CoreLib.DbParameter("@ID_TPBT", Me.ID_TPBT, False)
            pars(3) = New TELDARA.CoreLib.DbParameter("@ID_VHOA", Me.ID_VHOA, False)
            pars(4) = New TELDARA.CoreLib.DbParameter("@ID_NNGU", Me.ID_NNGU, False)
            pars(5) = New TELDARA.CoreLib.DbParameter("@ID_HDT", Me.ID_HDT, False)
            pars(6) = New TELDARA.CoreLib.DbParameter("@ID_CMON", Me.ID_CMON, False)
            pars(7) = New TELDARA.CoreLib.DbParameter("@ID_CBAC", Me.ID_CBAC, False)
            pars(8) = New TELDARA.CoreLib.DbParameter("@ID_TDTAO", Me.ID_TDTAO, False)
            pars(9) = New TELDARA.CoreLib.DbParameter("@NAM_TN", Me.NAM_TN, False)
            pars(10) = New TELDARA.CoreLib.DbParameter("@ID_LHDT", Me.ID_LHDT, False)
            pars(11) = New TELDARA.CoreLib.DbParameter("@ID_THOC", Me.ID_THOC, False)
            pars(12) = New TELDARA.CoreLib.DbParameter("@ID_DDUC", Me.ID_DDUC, False)
            pars(13) = New TELDARA.CoreLib.DbParameter("@ID_CTRI", Me.ID_CTRI, False)
            pars(14) = New TELDARA.CoreLib.DbParameter("@ID_QLNN", Me.ID_QLNN, False)
            pars(15) = New TELDARA.CoreLib.DbParameter("@NGAY_DOAN", Me.NGAY_DOAN, False)
            pars(16) = New TELDARA.CoreLib.DbParameter("@NOI_KN_DOAN", Me.NOI_KN_DOAN, False)
            pars(17) = New TELDARA.CoreLib.DbParameter("@NGAY_DANG_DB", Me.NGAY_DANG_DB, False)
            pars(18) = New TELDARA.CoreLib.DbParameter("@NGAY_DANG_CT", Me.NGAY_DANG_CT, False)
            pars(19) = New TELDARA.CoreLib.DbParameter("@NOI_KN_DANG", Me.NOI_KN_DANG, False)
            pars(20) = New TELDARA.CoreLib.DbParameter("@CHI_BO_DANG", Me.CHI_BO_DANG, False)
            pars(21) = New TELDARA.CoreLib.DbParameter("@NGAY_NHAP_NGU", Me.NGAY_NHAP_NGU, False)
            pars(22) = New TELDARA.CoreLib.DbParameter("@NGAY_XUAT_NGU", Me.NGAY_XUAT_NGU, False)
            pars(23) = New TELDARA.CoreLib.DbParameter("@LY_DO_XN", Me.LY_DO_XN, False)
            pars(24) = New TELDARA.CoreLib.DbParameter("@ID_HVAN", Me.ID_HVAN, False)
            pars(25) = New TELDARA.CoreLib.DbParameter("@ID_HHAM", Me.ID_HHAM, False)
            pars(26) = New TELDARA.CoreLib.DbParameter("@ID_HVI", Me.ID_HVI, False)
            pars(27) = New TELDARA.CoreLib.DbParameter("@SO_LY_LICH_DANG", Me.SO_LY_LICH_DANG, False)
            pars(28) = New TELDARA.CoreLib.DbParameter("@SO_THE_DANG_VIEN", Me.SO_THE_DANG_VIEN, False)

            ' The value returned by Db.Execute becomes the function result. The initial 0 is only
            ' returned unchanged if Execute itself reports 0, because an exception leads to a
            ' rethrow instead of a return.
            result = Db.Execute(sSQL, pars, False)
            ' The audit entry is written only after Execute returns, and the key is appended
            ' directly to the message text. This call sits inside the same Try, so an error here
            ' reaches the same handler as a failed insert, even though the row has already been
            ' written.
            LogHelper.SaveToDB(21, "Thêm thông tin Nhân sự lý lịch" & ID_DT.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            ' A new Exception is thrown with only the message, so callers receive neither the
            ' original exception type nor its stack. The log entry and the alert have both
            ' happened before the exception reaches the caller.
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Overwrites every column of the row whose ID_DT equals the property, using the current
    ''' property values. Properties left untouched since Load write back what was read, while
    ''' properties at their defaults write 0, empty text or DateTime.MinValue over whatever the row
    ''' held.
    ''' </summary>
    Public Function Update() As Int32
        Dim result As Int32
        Dim sSQL As String
        result = 0
        ' The SET list runs in a different order from pars; each placeholder pairs with the
        ' parameter of the same name. ID_DT appears in both SET and WHERE with the same value, so
        ' this statement never changes the key column.
        sSQL = "UPDATE bit2NhanSuLyLich SET ID_TDTAO = @ID_TDTAO, NGAY_DANG_CT = @NGAY_DANG_CT, NAM_TN = @NAM_TN, ID_DT = @ID_DT, SO_THE_DANG_VIEN = @SO_THE_DANG_VIEN, LY_DO_XN = @LY_DO_XN, ID_TPBT = @ID_TPBT, SO_LY_LICH_DANG = @SO_LY_LICH_DANG, NOI_KN_DOAN = @NOI_KN_DOAN, ID_HVI = @ID_HVI, ID_HDT = @ID_HDT, CHI_BO_DANG = @CHI_BO_DANG, ID_DDUC = @ID_DDUC, ID_HVAN = @ID_HVAN, ID_HHAM = @ID_HHAM, ID_QLNN = @ID_QLNN, ID_CMON = @ID_CMON, ID_VHOA = @ID_VHOA, NGAY_DOAN = @NGAY_DOAN, ID_LHDT = @ID_LHDT, ID_THOC = @ID_THOC, NGAY_DANG_DB = @NGAY_DANG_DB, ID_CBAC = @ID_CBAC, NGAY_NHAP_NGU = @NGAY_NHAP_NGU, NOI_KN_DANG = @NOI_KN_DANG, ID_NNGU = @ID_NNGU, ID_CTRI = @ID_CTRI, ID_TPGD = @ID_TPGD, NGAY_XUAT_NGU = @NGAY_XUAT_NGU WHERE ID_DT = @ID_DT"

        Try
            Dim pars(28) As TELDARA.CoreLib.DbParameter
            pars(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", Me.ID_DT, False)
            pars(1) = New TELDARA.CoreLib.DbParameter("@ID_TPGD", Me.ID_TPGD, False)
            pars(2) = New TELDARA.CoreLib.DbParameter("@ID_TPBT", Me.ID_TPBT, False)
            pars(3) = New TELDARA.CoreLib.DbParameter("@ID_VHOA", Me.ID_VHOA, False)
            pars(4) = New TELDARA.CoreLib.DbParameter("@ID_NNGU", Me.ID_NNGU, False)
            pars(5) = New TELDARA.CoreLib.DbParameter("@ID_HDT", Me.ID_HDT, False)
            pars(6) = New TELDARA.CoreLib.DbParameter("@ID_CMON", Me.ID_CMON, False)
            pars(7) = New TELDARA.CoreLib.DbParameter("@ID_CBAC", Me.ID_CBAC, False)
            pars(8) = New TELDARA.CoreLib.DbParameter("@ID_TDTAO", Me.ID_TDTAO, False)
            pars(9) = New TELDARA.CoreLib.DbParameter("@NAM_TN", Me.NAM_TN, False)
            pars(10) = New TELDARA.CoreLib.DbParameter("@ID_LHDT", Me.ID_LHDT, False)
            pars(11) = New TELDARA.CoreLib.DbParameter("@ID_THOC", Me.ID_THOC, False)
            pars(12) = New TELDARA.CoreLib.DbParameter("@ID_DDUC", Me.ID_DDUC, False)
            pars(13) = New TELDARA.CoreLib.DbParameter("@ID_CTRI", Me.ID_CTRI, False)
            pars(14) = New TELDARA.CoreLib.DbParameter("@ID_QLNN", Me.ID_QLNN, False)
            pars(15) = New TELDARA.CoreLib.DbParameter("@NGAY_DOAN", Me.NGAY_DOAN, False)
            pars(16) = New TELDARA.CoreLib.DbParameter("@NOI_KN_DOAN", Me.NOI_KN_DOAN, False)
            pars(17) = New TELDARA.CoreLib.DbParameter("@NGAY_DANG_DB", Me.NGAY_DANG_DB, False)
            pars(18) = New TELDARA.CoreLib.DbParameter("@NGAY_DANG_CT", Me.NGAY_DANG_CT, False)
            pars(19) = New TELDARA.CoreLib.DbParameter("@NOI_KN_DANG", Me.NOI_KN_DANG, False)
            pars(20) = New TELDARA.CoreLib.DbParameter("@CHI_BO_DANG", Me.CHI_BO_DANG, False)
            pars(21) = New TELDARA.CoreLib.DbParameter("@NGAY_NHAP_NGU", Me.NGAY_NHAP_NGU, False)
            pars(22) = New TELDARA.CoreLib.DbParameter("@NGAY_XUAT_NGU", Me.NGAY_XUAT_NGU, False)
            pars(23) = New TELDARA.CoreLib.DbParameter("@LY_DO_XN", Me.LY_DO_XN, False)
            pars(24) = New TELDARA.CoreLib.DbParameter("@ID_HVAN", Me.ID_HVAN, False)
            pars(25) = New TELDARA.CoreLib.DbParameter("@ID_HHAM", Me.ID_HHAM, False)
            pars(26) = New TELDARA.CoreLib.DbParameter("@ID_HVI", Me.ID_HVI, False)
            pars(27) = New TELDARA.CoreLib.DbParameter("@SO_LY_LICH_DANG", Me.SO_LY_LICH_DANG, False)
            pars(28) = New TELDARA.CoreLib.DbParameter("@SO_THE_DANG_VIEN", Me.SO_THE_DANG_VIEN, False)

            ' If no row has this ID_DT, this code raises no error; result carries whatever
            ' Db.Execute reports, and the audit entry below is still written.
            result = Db.Execute(sSQL, pars, False)
            ' The audit entry uses a different number from Insert (31 here, 21 there), with the
            ' key appended directly to the text. Like Insert, it sits inside the Try, so an error
            ' in it is rethrown after the update has already run.
            LogHelper.SaveToDB(31, "Update thông tin Nhân sự lý lịch" & ID_DT.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Removes the row whose ID_DT matches the argument, or matches the property when the argument
    ''' is 0 or less. For example, Delete(0) on an object holding ID_DT 12 deletes key 12. The
    ''' object's own fields are left unchanged.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_DT As Int32 = 0) As Int32
        Dim result As Int32
        Dim sSQL As String
        result = 0
        sSQL = "DELETE FROM bit2NhanSuLyLich WHERE ID_DT = @ID_DT"

        Try
            Dim pars(0) As TELDARA.CoreLib.DbParameter
            ' The key is chosen with the same IIf rule as Load and Exist, so a caller can pass an
            ' explicit key without first loading or setting the property.
            pars(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            result = Db.Execute(sSQL, pars, False)
            ' The logged key is chosen by repeating the same IIf expression, so the audit text
            ' always names the key that was deleted. IIf returns Object, and ToString on the boxed
            ' Int32 gives its digits.
            LogHelper.SaveToDB(40, "Xóa thông tin Nhân sự lý lịch" & IIf(ID_DT > 0, ID_DT, Me.ID_DT).ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Counts the rows with the given key, or with the ID_DT property when the argument is 0 or
    ''' less. It returns True for a count of one or more.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_DT As Int32 = 0) As Boolean
        Dim result As Boolean
        Dim sSQL As String
        sSQL = "SELECT COUNT (ID_DT) FROM bit2NhanSuLyLich WHERE ID_DT = @ID_DT "

        Try
            Dim pars(0) As TELDARA.CoreLib.DbParameter
            pars(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ' ExecuteScalar returns Object, and CInt converts the COUNT result. For example, if
            ' two rows share ID_DT 9, the count is 2, so Exist(9) is True.
            If CInt(Db.ExecuteScalar(sSQL, pars, False)) > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            ' Exit Function leaves the function's default value False as the result. A failed
            ' query is therefore indistinguishable from a key that has no row.
            Exit Function
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Copies each of the 29 columns of the given row into the property of the same name, turning
    ''' DBNull into the same defaults that the constructor and ResetValue use. A missing column, a
    ''' Nothing row, or a value that CInt, CStr or CDate cannot convert is caught by the handler.
    ''' Properties assigned before the failure keep their new values, and those after it keep their
    ''' old ones.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2NhanSuLyLich As DataRow)
        Try
            ' Each block checks for DBNull before converting, because CInt, CStr and CDate on
            ' DBNull.Value throw. For example, a null ID_DT column yields 0 here rather than an
            ' error.
            If Not IsDBNull(drbit2NhanSuLyLich("ID_DT")) Then
                ID_DT = CInt(drbit2NhanSuLyLich("ID_DT"))
            Else
                ID_DT = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_TPGD")) Then
                ID_TPGD = CInt(drbit2NhanSuLyLich("ID_TPGD"))
            Else
                ID_TPGD = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_TPBT")) Then
                ID_TPBT = CInt(drbit2NhanSuLyLich("ID_TPBT"))
            Else
                ID_TPBT = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_VHOA")) Then
                ID_VHOA = CInt(drbit2NhanSuLyLich("ID_VHOA"))
            Else
                ID_VHOA = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_NNGU")) Then
                ID_NNGU = CInt(drbit2NhanSuLyLich("ID_NNGU"))
            Else
                ID_NNGU = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_HDT")) Then
                ID_HDT = CInt(drbit2NhanSuLyLich("ID_HDT"))
            Else
                ID_HDT = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_CMON")) Then
                ID_CMON = CInt(drbit2NhanSuLyLich("ID_CMON"))
            Else
                ID_CMON = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_CBAC")) Then
                ID_CBAC = CInt(drbit2NhanSuLyLich("ID_CBAC"))
            Else
                ID_CBAC = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_TDTAO")) Then
                ID_TDTAO = CInt(drbit2NhanSuLyLich("ID_TDTAO"))
            Else
                ID_TDTAO = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("NAM_TN")) Then
                ' Text columns go through CStr and DBNull becomes an empty string, so after a
                ' successful import no String property is Nothing.
                NAM_TN = CStr(drbit2NhanSuLyLich("NAM_TN"))
            Else
                NAM_TN = ""
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_LHDT")) Then
                ID_LHDT = CInt(drbit2NhanSuLyLich("ID_LHDT"))
            Else
                ID_LHDT = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_THOC")) Then
                ID_THOC = CInt(drbit2NhanSuLyLich("ID_THOC"))
            Else
                ID_THOC = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_DDUC")) Then
                ID_DDUC = CInt(drbit2NhanSuLyLich("ID_DDUC"))
            Else
                ID_DDUC = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_CTRI")) Then
                ID_CTRI = CInt(drbit2NhanSuLyLich("ID_CTRI"))
            Else
                ID_CTRI = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_QLNN")) Then
                ID_QLNN = CInt(drbit2NhanSuLyLich("ID_QLNN"))
            Else
                ID_QLNN = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("NGAY_DOAN")) Then
                ' Date columns use CDate and map DBNull to DateTime.MinValue. A later Insert or
                ' Update then sends DateTime.MinValue back for that column.
                NGAY_DOAN = CDate(drbit2NhanSuLyLich("NGAY_DOAN"))
            Else
                NGAY_DOAN = DateTime.MinValue
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("NOI_KN_DOAN")) Then
                NOI_KN_DOAN = CStr(drbit2NhanSuLyLich("NOI_KN_DOAN"))
            Else
                NOI_KN_DOAN = ""
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("NGAY_DANG_DB")) Then
                NGAY_DANG_DB = CDate(drbit2NhanSuLyLich("NGAY_DANG_DB"))
            Else
                NGAY_DANG_DB = DateTime.MinValue
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("NGAY_DANG_CT")) Then
                NGAY_DANG_CT = CDate(drbit2NhanSuLyLich("NGAY_DANG_CT"))
            Else
                NGAY_DANG_CT = DateTime.MinValue
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("NOI_KN_DANG")) Then
                NOI_KN_DANG = CStr(drbit2NhanSuLyLich("NOI_KN_DANG"))
            Else
                NOI_KN_DANG = ""
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("CHI_BO_DANG")) Then
                CHI_BO_DANG = CStr(drbit2NhanSuLyLich("CHI_BO_DANG"))
            Else
                CHI_BO_DANG = ""
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("NGAY_NHAP_NGU")) Then
                NGAY_NHAP_NGU = CDate(drbit2NhanSuLyLich("NGAY_NHAP_NGU"))
            Else
                NGAY_NHAP_NGU = DateTime.MinValue
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("NGAY_XUAT_NGU")) Then
                NGAY_XUAT_NGU = CDate(drbit2NhanSuLyLich("NGAY_XUAT_NGU"))
            Else
                NGAY_XUAT_NGU = DateTime.MinValue
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("LY_DO_XN")) Then
                LY_DO_XN = CStr(drbit2NhanSuLyLich("LY_DO_XN"))
            Else
                LY_DO_XN = ""
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_HVAN")) Then
                ID_HVAN = CInt(drbit2NhanSuLyLich("ID_HVAN"))
            Else
                ID_HVAN = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_HHAM")) Then
                ID_HHAM = CInt(drbit2NhanSuLyLich("ID_HHAM"))
            Else
                ID_HHAM = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("ID_HVI")) Then
                ID_HVI = CInt(drbit2NhanSuLyLich("ID_HVI"))
            Else
                ID_HVI = 0
            End If
            If Not IsDBNull(drbit2NhanSuLyLich("SO_LY_LICH_DANG")) Then
                SO_LY_LICH_DANG = CStr(drbit2NhanSuLyLich("SO_LY_LICH_DANG"))
            Else
                SO_LY_LICH_DANG = ""
            End If

            ' SO_THE_DANG_VIEN is the last of the 29 columns; any new column needs its own block
            ' here, as well as entries in the constructors, ResetValue, Insert and Update.
            If Not IsDBNull(drbit2NhanSuLyLich("SO_THE_DANG_VIEN")) Then
                SO_THE_DANG_VIEN = CStr(drbit2NhanSuLyLich("SO_THE_DANG_VIEN"))
            Else
                SO_THE_DANG_VIEN = ""
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns every property to the values set by the parameterless constructor; Load calls this
    ''' when no row matches the key. Since each property only stores its value, the order of the
    ''' assignments does not matter.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ' ID_DT is cleared too, so after a reset, Load, Delete and Exist called without an
            ' argument look up key 0 unless the property is set again.
            ID_DT = 0
            ID_TPGD = 0
            ID_TPBT = 0
            ID_VHOA = 0
            ID_NNGU = 0
            ID_HDT = 0
            ID_CMON = 0
            ID_CBAC = 0
            ID_TDTAO = 0
            NAM_TN = ""
            ID_LHDT = 0
            ID_THOC = 0
            ID_DDUC = 0
            ID_CTRI = 0
            ID_QLNN = 0
            NGAY_DOAN = DateTime.MinValue
            NOI_KN_DOAN = ""
            NGAY_DANG_DB = DateTime.MinValue
            NGAY_DANG_CT = DateTime.MinValue
            NOI_KN_DANG = ""
            CHI_BO_DANG = ""
            NGAY_NHAP_NGU = DateTime.MinValue
            NGAY_XUAT_NGU = DateTime.MinValue
            LY_DO_XN = ""
            ID_HVAN = 0
            ID_HHAM = 0
            ID_HVI = 0
            SO_LY_LICH_DANG = ""
            SO_THE_DANG_VIEN = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
#End Region
End Class
