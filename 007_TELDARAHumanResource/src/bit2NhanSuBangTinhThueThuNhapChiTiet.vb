' Holds one detail row as a plain object with 32 properties, and moves it to and from the database
' through the bit2spNhanSuBangTinhThueThuNhapChiTiet stored procedures. Reads go from a DataTable
' row into the properties through ImportFromDR, which Load calls. Insert, Update and SaveEx read
' the properties back out into parameter lists. The ID property is the shared key: Load, Delete
' and Exist fall back to it when given no positive argument, and Insert overwrites it with the key
' the database returns. Insert, Update and Delete log, alert and rethrow on failure; every other
' method logs, alerts and carries on with its default result.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager
''' <summary>
''' The class holds no connection object of its own. Each method builds a fresh parameter list and
''' hands it to the shared Db helper, so every call is a separate round trip.
''' </summary>
Public Class bit2NhanSuBangTinhThueThuNhapChiTiet
    ''' <summary>
    ''' Sets every property to the same zero, False or empty-string values that ResetValue assigns,
    ''' so a new object and a reset one cannot be told apart. Keep the two lists in step when a
    ''' property is added.
    ''' </summary>
    Sub New()
        Me.ID = 0
        Me.ID_BANG_TTN = 0
        Me.ID_BANG_LUONG = 0
        Me.ID_DT = 0
        Me.ID_BP = 0
        Me.ID_SP = 0
        Me.ID_KM = 0
        Me.ID_VV = 0
        Me.ID_YTP = 0
        Me.STT = 0
        Me.CO_BHXH = False
        Me.PTR_BHXH = 0
        Me.TIEN_BHXH = 0
        Me.CO_BHYT = False
        Me.PTR_BHYT = 0
        Me.TIEN_BHYT = 0
        Me.CO_BHTN = False
        Me.PTR_BHTN = 0
        Me.TIEN_BHTN = 0
        Me.CO_KPCD = False
        Me.PTR_KPCD = 0
        Me.TIEN_KPCD = 0
        Me.CO_THUE_TN = False
        Me.PTR_THUE_TN = 0
        Me.TONG_THU_NHAP = 0
        Me.GIAM_TRU_BAN_THAN = 0
        Me.SO_NGUOI_PHU_THUOC = 0
        Me.GIAM_TRU_PHU_THUOC = 0
        Me.MIEN_TRU_THUE = 0
        Me.THU_NHAP_CHIU_THUE = 0
        Me.THUE_THU_NHAP = 0
        Me.GHI_CHU = ""
    End Sub
    ''' <summary>
    ''' Takes all 32 values in the same order the properties are declared, and only assigns them.
    ''' Neighbouring arguments often share a type (runs of Integer keys and Decimal amounts), so
    ''' swapping two of them still compiles. Callers must match the order exactly.
    ''' </summary>
    Sub New(_ID As Integer,
            _ID_BANG_TTN As Integer,
            _ID_BANG_LUONG As Integer,
            _ID_DT As Integer,
            _ID_BP As Integer,
            _ID_SP As Integer,
            _ID_KM As Integer,
            _ID_VV As Integer,
            _ID_YTP As Integer,
            _STT As Integer,
            _CO_BHXH As Boolean,
            _PTR_BHXH As Decimal,
            _TIEN_BHXH As Decimal,
            _CO_BHYT As Boolean,
            _PTR_BHYT As Decimal,
            _TIEN_BHYT As Decimal,
            _CO_BHTN As Boolean,
            _PTR_BHTN As Decimal,
            _TIEN_BHTN As Decimal,
            _CO_KPCD As Boolean,
            _PTR_KPCD As Decimal,
            _TIEN_KPCD As Decimal,
            _CO_THUE_TN As Boolean,
            _PTR_THUE_TN As Decimal,
            _TONG_THU_NHAP As Decimal,
            _GIAM_TRU_BAN_THAN As Decimal,
            _SO_NGUOI_PHU_THUOC As Integer,
            _GIAM_TRU_PHU_THUOC As Decimal,
            _MIEN_TRU_THUE As Decimal,
            _THU_NHAP_CHIU_THUE As Decimal,
            _THUE_THU_NHAP As Decimal,
            _GHI_CHU As String)
        Me.ID = _ID
        Me.ID_BANG_TTN = _ID_BANG_TTN
        Me.ID_BANG_LUONG = _ID_BANG_LUONG
        Me.ID_DT = _ID_DT
        Me.ID_BP = _ID_BP
        Me.ID_SP = _ID_SP
        Me.ID_KM = _ID_KM
        Me.ID_VV = _ID_VV
        Me.ID_YTP = _ID_YTP
        Me.STT = _STT
        Me.CO_BHXH = _CO_BHXH
        Me.PTR_BHXH = _PTR_BHXH
        Me.TIEN_BHXH = _TIEN_BHXH
        Me.CO_BHYT = _CO_BHYT
        Me.PTR_BHYT = _PTR_BHYT
        Me.TIEN_BHYT = _TIEN_BHYT
        Me.CO_BHTN = _CO_BHTN
        Me.PTR_BHTN = _PTR_BHTN
        Me.TIEN_BHTN = _TIEN_BHTN
        Me.CO_KPCD = _CO_KPCD
        Me.PTR_KPCD = _PTR_KPCD
        Me.TIEN_KPCD = _TIEN_KPCD
        Me.CO_THUE_TN = _CO_THUE_TN
        Me.PTR_THUE_TN = _PTR_THUE_TN
        Me.TONG_THU_NHAP = _TONG_THU_NHAP
        Me.GIAM_TRU_BAN_THAN = _GIAM_TRU_BAN_THAN
        Me.SO_NGUOI_PHU_THUOC = _SO_NGUOI_PHU_THUOC
        Me.GIAM_TRU_PHU_THUOC = _GIAM_TRU_PHU_THUOC
        Me.MIEN_TRU_THUE = _MIEN_TRU_THUE
        Me.THU_NHAP_CHIU_THUE = _THU_NHAP_CHIU_THUE
        Me.THUE_THU_NHAP = _THUE_THU_NHAP
        Me.GHI_CHU = _GHI_CHU
    End Sub
#Region "PropertyClass"
    ''' <summary>
    ''' Holds 0 after construction or ResetValue. The IIf guards in Load, Delete and Exist treat any
    ''' argument that is not positive as "use this property instead".
    ''' </summary>
    Public Property ID As Integer
    Public Property ID_BANG_TTN As Integer
    Public Property ID_BANG_LUONG As Integer
    Public Property ID_DT As Integer
    Public Property ID_BP As Integer
    Public Property ID_SP As Integer
    Public Property ID_KM As Integer
    Public Property ID_VV As Integer
    Public Property ID_YTP As Integer
    Public Property STT As Integer
    ''' <summary>
    ''' From here the properties come in groups that share a suffix. BHXH, BHYT, BHTN and KPCD each
    ''' get a Boolean CO_ flag, a Decimal PTR_ value and a Decimal TIEN_ amount, while THUE_TN gets
    ''' only the flag and the PTR_ value. The class stores them side by side and never computes one
    ''' from another.
    ''' </summary>
    Public Property CO_BHXH As Boolean
    Public Property PTR_BHXH As Decimal
    Public Property TIEN_BHXH As Decimal
    Public Property CO_BHYT As Boolean
    Public Property PTR_BHYT As Decimal
    Public Property TIEN_BHYT As Decimal
    Public Property CO_BHTN As Boolean
    Public Property PTR_BHTN As Decimal
    Public Property TIEN_BHTN As Decimal
    Public Property CO_KPCD As Boolean
    Public Property PTR_KPCD As Decimal
    Public Property TIEN_KPCD As Decimal
    Public Property CO_THUE_TN As Boolean
    Public Property PTR_THUE_TN As Decimal
    ''' <summary>
    ''' The amounts from TONG_THU_NHAP through THUE_THU_NHAP are stored exactly as supplied. No
    ''' method here derives THU_NHAP_CHIU_THUE or THUE_THU_NHAP from the others, so any such
    ''' calculation happens outside this class before the values are assigned.
    ''' </summary>
    Public Property TONG_THU_NHAP As Decimal
    Public Property GIAM_TRU_BAN_THAN As Decimal
    ''' <summary>
    ''' This is the only Integer among the amount fields. ImportFromDR converts it with CInt, so a
    ''' fractional database value would be rounded (banker's rounding) rather than rejected.
    ''' </summary>
    Public Property SO_NGUOI_PHU_THUOC As Integer
    Public Property GIAM_TRU_PHU_THUOC As Decimal
    Public Property MIEN_TRU_THUE As Decimal
    Public Property THU_NHAP_CHIU_THUE As Decimal
    Public Property THUE_THU_NHAP As Decimal
    ''' <summary>
    ''' ImportFromDR turns a database NULL into an empty string, so after a successful Load this is
    ''' never Nothing. The positional constructor or a caller can still set it to Nothing.
    ''' </summary>
    Public Property GHI_CHU As String
#End Region

    ''' <summary>
    ''' Loads one row by key into this object. A positive _ID picks that row; no argument, 0 or a
    ''' negative number reuses the current ID. For example, with ID = 15, both Load() and Load(15)
    ''' query 15. Load(7) queries 7 and, on success, ID becomes 7, because ImportFromDR overwrites
    ''' it from the row.
    ''' </summary>
    Public Sub Load(Optional _ID As Integer = 0)
        Dim sSQL As String = "EXEC bit2spNhanSuBangTinhThueThuNhapChiTietSel @ID=@ID"
        Try
            Dim ArrList As New System.Collections.Generic.List(Of DbParameter)
            ' IIf evaluates both branches and returns Object, so the parameter receives a boxed
            ' Integer: _ID when it is greater than zero, otherwise the ID property.
            ArrList.Add(New CoreLib.DbParameter("@ID", IIf(_ID > 0, _ID, ID), False))
            Dim dt As DataTable = Db.LoadTable(sSQL, ArrList, False)
            ' Only the first row is copied; any further rows the procedure returns are ignored.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ' When no row is found, every property is cleared, including ID. So ID = 0
                ' afterwards signals that nothing was loaded, unless a found row itself carried a
                ' NULL key.
                ResetValue()
            End If
        Catch ex As Exception
            ' Database errors are logged under this method's name, shown to the user, then
            ' swallowed. The object keeps the values it had before the call, and the caller gets
            ' no exception.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Public Function LoadTable() As DataTable
        Dim sSQL As String = "EXEC bit2spNhanSuBangTinhThueThuNhapChiTietSel"
        Dim dt As DataTable = Nothing
        Try
            ' This Db.LoadTable overload takes no parameter list, unlike the one Load uses.
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' On failure dt is still Nothing, so callers must check the result before reading Rows.
        Return dt
    End Function
    ''' <summary>
    ''' Inserts this object as a new row. The new key is not returned but written into ID, and the
    ''' method returns 1 whenever it returns at all. On failure the handler rethrows, so the 0
    ''' initial value never reaches the caller.
    ''' </summary>
    Public Function Insert() As Integer
        Dim sSQL As String = ""
        Dim newID As Integer = 0
        ' All 32 properties go to the insert procedure, including @ID itself. The procedure's
        ' scalar result, not the ID passed in, becomes the object's key.
        sSQL = "EXEC bit2spNhanSuBangTinhThueThuNhapChiTietIns @ID=@ID,@ID_BANG_TTN=@ID_BANG_TTN,@ID_BANG_LUONG=@ID_BANG_LUONG,@ID_DT=@ID_DT,@ID_BP=@ID_BP,@ID_SP=@ID_SP,@ID_KM=@ID_KM,@ID_VV=@ID_VV,@ID_YTP=@ID_YTP,@STT=@STT,@CO_BHXH=@CO_BHXH,@PTR_BHXH=@PTR_BHXH,@TIEN_BHXH=@TIEN_BHXH,@CO_BHYT=@CO_BHYT,@PTR_BHYT=@PTR_BHYT,@TIEN_BHYT=@TIEN_BHYT,@CO_BHTN=@CO_BHTN,@PTR_BHTN=@PTR_BHTN,@TIEN_BHTN=@TIEN_BHTN,@CO_KPCD=@CO_KPCD,@PTR_KPCD=@PTR_KPCD,@TIEN_KPCD=@TIEN_KPCD,@CO_THUE_TN=@CO_THUE_TN,@PTR_THUE_TN=@PTR_THUE_TN,@TONG_THU_NHAP=@TONG_THU_NHAP,@GIAM_TRU_BAN_THAN=@GIAM_TRU_BAN_THAN,@SO_NGUOI_PHU_THUOC=@SO_NGUOI_PHU_THUOC,@GIAM_TRU_PHU_THUOC=@GIAM_TRU_PHU_THUOC,@MIEN_TRU_THUE=@MIEN_TRU_THUE,@THU_NHAP_CHIU_THUE=@THU_NHAP_CHIU_THUE,@THUE_THU_NHAP=@THUE_THU_NHAP,@GHI_CHU=@GHI_CHU"
        Try
            Dim ArrList As New System.Collections.Generic.List(Of DbParameter)
            ArrList.Add(New CoreLib.DbParameter("@ID", ID, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_BANG_TTN", ID_BANG_TTN, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_BANG_LUONG", ID_BANG_LUONG, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_DT", ID_DT, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_BP", ID_BP, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_SP", ID_SP, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_KM", ID_KM, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_VV", ID_VV, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_YTP", ID_YTP, False))
            ArrList.Add(New CoreLib.DbParameter("@STT", STT, False))
            ArrList.Add(New CoreLib.DbParameter("@CO_BHXH", CO_BHXH, False))
            ArrList.Add(New CoreLib.DbParameter("@PTR_BHXH", PTR_BHXH, False))
            ArrList.Add(New CoreLib.DbParameter("@TIEN_BHXH", TIEN_BHXH, False))
            ArrList.Add(New CoreLib.DbParameter("@CO_BHYT", CO_BHYT, False))
            ArrList.Add(New CoreLib.DbParameter("@PTR_BHYT", PTR_BHYT, False))
            ArrList.Add(New CoreLib.DbParameter("@TIEN_BHYT", TIEN_BHYT, False))
            ArrList.Add(New CoreLib.DbParameter("@CO_BHTN", CO_BHTN, False))
            ArrList.Add(New CoreLib.DbParameter("@PTR_BHTN", PTR_BHTN, False))
            ArrList.Add(New CoreLib.DbParameter("@TIEN_BHTN", TIEN_BHTN, False))
            ArrList.Add(New CoreLib.DbParameter("@CO_KPCD", CO_KPCD, False))
            ArrList.Add(New CoreLib.DbParameter("@PTR_KPCD", PTR_KPCD, False))
            ArrList.Add(New CoreLib.DbParameter("@TIEN_KPCD", TIEN_KPCD, False))
            ArrList.Add(New CoreLib.DbParameter("@CO_THUE_TN", CO_THUE_TN, False))
            ArrList.Add(New CoreLib.DbParameter("@PTR_THUE_TN", PTR_THUE_TN, False))
            ArrList.Add(New CoreLib.DbParameter("@TONG_THU_NHAP", TONG_THU_NHAP, False))
            ArrList.Add(New CoreLib.DbParameter("@GIAM_TRU_BAN_THAN", GIAM_TRU_BAN_THAN, False))
            ArrList.Add(New CoreLib.DbParameter("@SO_NGUOI_PHU_THUOC", SO_NGUOI_PHU_THUOC, False))
            ArrList.Add(New CoreLib.DbParameter("@GIAM_TRU_PHU_THUOC", GIAM_TRU_PHU_THUOC, False))
            ArrList.Add(New CoreLib.DbParameter("@MIEN_TRU_THUE", MIEN_TRU_THUE, False))
            ArrList.Add(New CoreLib.DbParameter("@THU_NHAP_CHIU_THUE", THU_NHAP_CHIU_THUE, False))
            ArrList.Add(New CoreLib.DbParameter("@THUE_THU_NHAP", THUE_THU_NHAP, False))
            ArrList.Add(New CoreLib.DbParameter("@GHI_CHU", GHI_CHU, False))
            ' ExecuteScalar's value passes through CInt. An empty result (Nothing) converts to 0
            ' and would set ID to 0. A DBNull or non-numeric result throws here instead, and ID
            ' keeps its old value.
            newID = CInt(Db.ExecuteScalar(sSQL, ArrList, False))
            ' The order matters: ID takes the database key before newID is reused as the success
            ' flag. For example, a returned 58 ends with ID = 58 and the method returning 1.
            ID = newID
            newID = 1
            ' Writes an audit entry with action code 21 and the new ID appended. It runs after the
            ' row is written, so if this call throws, the Catch rethrows even though the insert
            ' already took effect.
            LogHelper.SaveToDB(21, "Thêm mới dữ liệu từ file tại ID: " & ID.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The rethrown exception carries only the original message, not its type, inner
            ' exception or stack trace. Callers can therefore only catch a plain Exception here.
            Throw New Exception(ex.Message)
        End Try
        Return newID
    End Function
    ''' <summary>
    ''' Writes all 32 properties back to the row whose key is ID and returns Db.Execute's integer
    ''' result. ID must already hold a stored key, because this method neither checks it nor falls
    ''' back to inserting.
    ''' </summary>
    Public Function Update() As Integer
        Dim nRet As Integer = 0
        Dim sSQL As String = ""
        ' The content and order match Insert's parameter list. A new property must be added to the
        ' EXEC text and the list in both methods, and also to ImportFromDR, ResetValue and both
        ' constructors.
        sSQL = "EXEC bit2spNhanSuBangTinhThueThuNhapChiTietUpd @ID=@ID,@ID_BANG_TTN=@ID_BANG_TTN,@ID_BANG_LUONG=@ID_BANG_LUONG,@ID_DT=@ID_DT,@ID_BP=@ID_BP,@ID_SP=@ID_SP,@ID_KM=@ID_KM,@ID_VV=@ID_VV,@ID_YTP=@ID_YTP,@STT=@STT,@CO_BHXH=@CO_BHXH,@PTR_BHXH=@PTR_BHXH,@TIEN_BHXH=@TIEN_BHXH,@CO_BHYT=@CO_BHYT,@PTR_BHYT=@PTR_BHYT,@TIEN_BHYT=@TIEN_BHYT,@CO_BHTN=@CO_BHTN,@PTR_BHTN=@PTR_BHTN,@TIEN_BHTN=@TIEN_BHTN,@CO_KPCD=@CO_KPCD,@PTR_KPCD=@PTR_KPCD,@TIEN_KPCD=@TIEN_KPCD,@CO_THUE_TN=@CO_THUE_TN,@PTR_THUE_TN=@PTR_THUE_TN,@TONG_THU_NHAP=@TONG_THU_NHAP,@GIAM_TRU_BAN_THAN=@GIAM_TRU_BAN_THAN,@SO_NGUOI_PHU_THUOC=@SO_NGUOI_PHU_THUOC,@GIAM_TRU_PHU_THUOC=@GIAM_TRU_PHU_THUOC,@MIEN_TRU_THUE=@MIEN_TRU_THUE,@THU_NHAP_CHIU_THUE=@THU_NHAP_CHIU_THUE,@THUE_THU_NHAP=@THUE_THU_NHAP,@GHI_CHU=@GHI_CHU"
        Try
            Dim ArrList As New System.Collections.Generic.List(Of DbParameter)
            ArrList.Add(New CoreLib.DbParameter("@ID", ID, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_BANG_TTN", ID_BANG_TTN, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_BANG_LUONG", ID_BANG_LUONG, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_DT", ID_DT, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_BP", ID_BP, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_SP", ID_SP, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_KM", ID_KM, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_VV", ID_VV, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_YTP", ID_YTP, False))
            ArrList.Add(New CoreLib.DbParameter("@STT", STT, False))
            ArrList.Add(New CoreLib.DbParameter("@CO_BHXH", CO_BHXH, False))
            ArrList.Add(New CoreLib.DbParameter("@PTR_BHXH", PTR_BHXH, False))
            ArrList.Add(New CoreLib.DbParameter("@TIEN_BHXH", TIEN_BHXH, False))
            ArrList.Add(New CoreLib.DbParameter("@CO_BHYT", CO_BHYT, False))
            ArrList.Add(New CoreLib.DbParameter("@PTR_BHYT", PTR_BHYT, False))
            ArrList.Add(New CoreLib.DbParameter("@TIEN_BHYT", TIEN_BHYT, False))
            ArrList.Add(New CoreLib.DbParameter("@CO_BHTN", CO_BHTN, False))
            ArrList.Add(New CoreLib.DbParameter("@PTR_BHTN", PTR_BHTN, False))
            ArrList.Add(New CoreLib.DbParameter("@TIEN_BHTN", TIEN_BHTN, False))
            ArrList.Add(New CoreLib.DbParameter("@CO_KPCD", CO_KPCD, False))
            ArrList.Add(New CoreLib.DbParameter("@PTR_KPCD", PTR_KPCD, False))
            ArrList.Add(New CoreLib.DbParameter("@TIEN_KPCD", TIEN_KPCD, False))
            ArrList.Add(New CoreLib.DbParameter("@CO_THUE_TN", CO_THUE_TN, False))
            ArrList.Add(New CoreLib.DbParameter("@PTR_THUE_TN", PTR_THUE_TN, False))
            ArrList.Add(New CoreLib.DbParameter("@TONG_THU_NHAP", TONG_THU_NHAP, False))
            ArrList.Add(New CoreLib.DbParameter("@GIAM_TRU_BAN_THAN", GIAM_TRU_BAN_THAN, False))
            ArrList.Add(New CoreLib.DbParameter("@SO_NGUOI_PHU_THUOC", SO_NGUOI_PHU_THUOC, False))
            ArrList.Add(New CoreLib.DbParameter("@GIAM_TRU_PHU_THUOC", GIAM_TRU_PHU_THUOC, False))
            ArrList.Add(New CoreLib.DbParameter("@MIEN_TRU_THUE", MIEN_TRU_THUE, False))
            ArrList.Add(New CoreLib.DbParameter("@THU_NHAP_CHIU_THUE", THU_NHAP_CHIU_THUE, False))
            ArrList.Add(New CoreLib.DbParameter("@THUE_THU_NHAP", THUE_THU_NHAP, False))
            ArrList.Add(New CoreLib.DbParameter("@GHI_CHU", GHI_CHU, False))
            nRet = Db.Execute(sSQL, ArrList, False)
            ' Writes an audit entry with code 31 after the update has run. As in Insert, a failure
            ' here is rethrown even though the row has already changed.
            LogHelper.SaveToDB(31, "Chỉnh sửa dữ liệu chi tiết của bảng Thu nhập chịu thuế: " & ID.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return nRet
    End Function
    ''' <summary>
    ''' Deletes by key using the same fallback as Load: a positive _ID wins, otherwise ID is used.
    ''' The properties are left untouched, so ID still holds its value afterwards.
    ''' </summary>
    Public Function Delete(Optional _ID As Integer = 0) As Integer
        Dim nRet As Integer = 0
        Dim sSQL As String = ""
        sSQL = "EXEC bit2spNhanSuBangTinhThueThuNhapChiTietDel @ID=@ID"
        Try
            Dim ArrList As New System.Collections.Generic.List(Of DbParameter)
            ArrList.Add(New CoreLib.DbParameter("@ID", IIf(_ID > 0, _ID, ID), False))
            nRet = Db.Execute(sSQL, ArrList, False)
            ' The IIf is repeated so the audit entry (code 40) names the key actually sent. For
            ' example, Delete(9) with ID = 4 deletes and logs 9.
            LogHelper.SaveToDB(40, "Xóa dữ liệu chi tiết của bảng Thu nhập chịu thuế: " & CStr(IIf(_ID > 0, _ID, ID)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return nRet
    End Function
    ''' <summary>
    ''' Asks the check procedure whether a key exists, with the same _ID-or-ID fallback. A scalar
    ''' above 0 gives True. A result of 0, a negative number or Nothing (which CInt turns into 0)
    ''' gives False.
    ''' </summary>
    Public Function Exist(Optional _ID As Integer = 0) As Boolean
        Dim bExist As Boolean = False
        Dim sSQL As String = "EXEC bit2spNhanSuBangTinhThueThuNhapChiTietCheck @ID=@ID"
        Try
            Dim ArrList As New System.Collections.Generic.List(Of DbParameter)
            ArrList.Add(New CoreLib.DbParameter("@ID", IIf(_ID > 0, _ID, ID), False))
            If CInt(Db.ExecuteScalar(sSQL, ArrList, False)) > 0 Then
                bExist = True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' Errors are swallowed, so False means either "not found" or "the query failed". A DBNull
        ' scalar lands in the second case, because CInt throws on it.
        Return bExist
    End Function
    ''' <summary>
    ''' Follows the same check pattern against the CheckExID procedure, but ExID is sent as given
    ''' with no fallback to the ID property. Calling it with no argument sends 0.
    ''' </summary>
    Public Function ExistExID(Optional ExID As Integer = 0) As Boolean
        Dim bExist As Boolean = False
        Dim sSQL As String = "EXEC bit2spNhanSuBangTinhThueThuNhapChiTietCheckExID @ID=@ID"
        Try
            Dim ArrList As New System.Collections.Generic.List(Of DbParameter)
            ArrList.Add(New CoreLib.DbParameter("@ID", ExID, False))
            If CInt(Db.ExecuteScalar(sSQL, ArrList, False)) > 0 Then
                bExist = True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return bExist
    End Function
    ''' <summary>
    ''' Copies one DataRow into the properties. Each column name is the class name followed by a
    ''' field suffix. A NULL becomes 0, False or an empty string; other values go through CInt,
    ''' CDec, CBool or CStr to match the property type.
    ''' </summary>
    Public Sub ImportFromDR(drbit2NhanSuBangTinhThueThuNhapChiTiet As DataRow)
        Try
            With drbit2NhanSuBangTinhThueThuNhapChiTiet
                ' Fields are read in declaration order. If a column is missing or a value will not
                ' convert, the Catch stops the copy there: earlier properties hold the new row's
                ' values and later ones keep their old values. Lookup by column name ignores case
                ' when only one column matches, so the mixed casing of the suffixes need not match
                ' the procedure's output exactly.
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid")) Then
                    ID = 0
                Else
                    ID = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_bang_TTN")) Then
                    ID_BANG_TTN = 0
                Else
                    ID_BANG_TTN = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_bang_TTN"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_bang_luong")) Then
                    ID_BANG_LUONG = 0
                Else
                    ID_BANG_LUONG = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_bang_luong"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_dt")) Then
                    ID_DT = 0
                Else
                    ID_DT = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_dt"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_bp")) Then
                    ID_BP = 0
                Else
                    ID_BP = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_bp"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_sp")) Then
                    ID_SP = 0
                Else
                    ID_SP = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_sp"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_km")) Then
                    ID_KM = 0
                Else
                    ID_KM = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_km"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_vv")) Then
                    ID_VV = 0
                Else
                    ID_VV = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_vv"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_ytp")) Then
                    ID_YTP = 0
                Else
                    ID_YTP = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietid_ytp"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietstt")) Then
                    STT = 0
                Else
                    STT = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietstt"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietCO_BHXH")) Then
                    CO_BHXH = False
                Else
                    ' CBool accepts a bit column directly, and it would also turn any nonzero
                    ' number into True.
                    CO_BHXH = CBool(.Item("bit2NhanSuBangTinhThueThuNhapChiTietCO_BHXH"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietPTR_BHXH")) Then
                    PTR_BHXH = 0
                Else
                    PTR_BHXH = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietPTR_BHXH"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTIEN_BHXH")) Then
                    TIEN_BHXH = 0
                Else
                    TIEN_BHXH = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTIEN_BHXH"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietCO_BHYT")) Then
                    CO_BHYT = False
                Else
                    CO_BHYT = CBool(.Item("bit2NhanSuBangTinhThueThuNhapChiTietCO_BHYT"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietPTR_BHYT")) Then
                    PTR_BHYT = 0
                Else
                    PTR_BHYT = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietPTR_BHYT"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTIEN_BHYT")) Then
                    TIEN_BHYT = 0
                Else
                    TIEN_BHYT = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTIEN_BHYT"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietCO_BHTN")) Then
                    CO_BHTN = False
                Else
                    CO_BHTN = CBool(.Item("bit2NhanSuBangTinhThueThuNhapChiTietCO_BHTN"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietPTR_BHTN")) Then
                    PTR_BHTN = 0
                Else
                    PTR_BHTN = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietPTR_BHTN"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTIEN_BHTN")) Then
                    TIEN_BHTN = 0
                Else
                    TIEN_BHTN = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTIEN_BHTN"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietCO_KPCD")) Then
                    CO_KPCD = False
                Else
                    CO_KPCD = CBool(.Item("bit2NhanSuBangTinhThueThuNhapChiTietCO_KPCD"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietPTR_KPCD")) Then
                    PTR_KPCD = 0
                Else
                    PTR_KPCD = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietPTR_KPCD"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTIEN_KPCD")) Then
                    TIEN_KPCD = 0
                Else
                    TIEN_KPCD = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTIEN_KPCD"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietCO_THUE_TN")) Then
                    CO_THUE_TN = False
                Else
                    CO_THUE_TN = CBool(.Item("bit2NhanSuBangTinhThueThuNhapChiTietCO_THUE_TN"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietPTR_THUE_TN")) Then
                    PTR_THUE_TN = 0
                Else
                    PTR_THUE_TN = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietPTR_THUE_TN"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTONG_THU_NHAP")) Then
                    TONG_THU_NHAP = 0
                Else
                    TONG_THU_NHAP = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTONG_THU_NHAP"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietGIAM_TRU_BAN_THAN")) Then
                    GIAM_TRU_BAN_THAN = 0
                Else
                    GIAM_TRU_BAN_THAN = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietGIAM_TRU_BAN_THAN"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietSO_NGUOI_PHU_THUOC")) Then
                    SO_NGUOI_PHU_THUOC = 0
                Else
                    SO_NGUOI_PHU_THUOC = CInt(.Item("bit2NhanSuBangTinhThueThuNhapChiTietSO_NGUOI_PHU_THUOC"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietGIAM_TRU_PHU_THUOC")) Then
                    GIAM_TRU_PHU_THUOC = 0
                Else
                    GIAM_TRU_PHU_THUOC = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietGIAM_TRU_PHU_THUOC"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietMIEN_TRU_THUE")) Then
                    MIEN_TRU_THUE = 0
                Else
                    MIEN_TRU_THUE = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietMIEN_TRU_THUE"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTHU_NHAP_CHIU_THUE")) Then
                    THU_NHAP_CHIU_THUE = 0
                Else
                    THU_NHAP_CHIU_THUE = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTHU_NHAP_CHIU_THUE"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTHUE_THU_NHAP")) Then
                    THUE_THU_NHAP = 0
                Else
                    THUE_THU_NHAP = CDec(.Item("bit2NhanSuBangTinhThueThuNhapChiTietTHUE_THU_NHAP"))
                End If
                If IsDBNull(.Item("bit2NhanSuBangTinhThueThuNhapChiTietGHI_CHU")) Then
                    GHI_CHU = ""
                Else
                    ' Only this branch can make GHI_CHU hold text. A NULL column always yields an
                    ' empty string.
                    GHI_CHU = CStr(.Item("bit2NhanSuBangTinhThueThuNhapChiTietGHI_CHU"))
                End If
            End With
        Catch ex As Exception
            ' Conversion or missing-column errors are logged and shown but not rethrown. Load,
            ' which calls this method, cannot tell a partial import from a complete one.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns every property to its constructor default without touching the database. Load calls
    ''' it when the key is not found.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID = 0
            ID_BANG_TTN = 0
            ID_BANG_LUONG = 0
            ID_DT = 0
            ID_BP = 0
            ID_SP = 0
            ID_KM = 0
            ID_VV = 0
            ID_YTP = 0
            STT = 0
            CO_BHXH = False
            PTR_BHXH = 0
            TIEN_BHXH = 0
            CO_BHYT = False
            PTR_BHYT = 0
            TIEN_BHYT = 0
            CO_BHTN = False
            PTR_BHTN = 0
            TIEN_BHTN = 0
            CO_KPCD = False
            PTR_KPCD = 0
            TIEN_KPCD = 0
            CO_THUE_TN = False
            PTR_THUE_TN = 0
            TONG_THU_NHAP = 0
            GIAM_TRU_BAN_THAN = 0
            SO_NGUOI_PHU_THUOC = 0
            GIAM_TRU_PHU_THUOC = 0
            MIEN_TRU_THUE = 0
            THU_NHAP_CHIU_THUE = 0
            THUE_THU_NHAP = 0
            GHI_CHU = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the detail rows for one ID_BANG_TTN value. The parameter has the same name as the
    ''' ID_BANG_TTN property and shadows it inside this method. So the argument is what gets sent,
    ''' and the object's own property is neither read nor changed.
    ''' </summary>
    Public Function ListBy(ID_BANG_TTN As Integer) As DataTable
        Dim sSQL As String = ""
        Dim dt As DataTable = Nothing
        sSQL = "EXEC bit2spNhanSuBangTinhThueThuNhapChiTietListBy_ID_BANG_TTN @ID_BANG_TTN=@ID_BANG_TTN"
        Try
            Dim ArrList As New System.Collections.Generic.List(Of DbParameter)
            ArrList.Add(New CoreLib.DbParameter("@ID_BANG_TTN", ID_BANG_TTN, False))
            ' Goes through CoreLib.Db.SelectTableSP rather than Db.LoadTable. On failure dt stays
            ' Nothing and is returned as such.
            dt = CoreLib.Db.SelectTableSP(sSQL, ArrList, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Sends only eleven properties to the save procedure: ID, ID_BANG_TTN, ID_BANG_LUONG, ID_DT,
    ''' the six amounts and GHI_CHU. STT, ID_BP, ID_SP, ID_KM, ID_VV, ID_YTP, SO_NGUOI_PHU_THUOC and
    ''' every CO_, PTR_ and TIEN_ value are not passed. Unlike Insert and Update, it neither changes
    ''' ID nor writes an audit entry.
    ''' </summary>
    Public Function SaveEx() As Integer
        Dim sSQL As String = ""
        Dim nRet As Integer = 0
        ' Each name in this EXEC text has a matching entry in the list below, though in a
        ' different order. Adding an argument means adding it in both places.
        sSQL = "EXEC bit2spNhanSuBangTinhThueThuNhapChiTietSave @ID=@ID,@ID_DT=@ID_DT,@ID_BANG_TTN=@ID_BANG_TTN,@THU_NHAP_CHIU_THUE=@THU_NHAP_CHIU_THUE,@GIAM_TRU_BAN_THAN=@GIAM_TRU_BAN_THAN,@MIEN_TRU_THUE=@MIEN_TRU_THUE,@GHI_CHU=@GHI_CHU,@ID_BANG_LUONG=@ID_BANG_LUONG,@TONG_THU_NHAP=@TONG_THU_NHAP,@GIAM_TRU_PHU_THUOC=@GIAM_TRU_PHU_THUOC,@THUE_THU_NHAP=@THUE_THU_NHAP"
        nRet = 0
        Try
            Dim ArrList As New System.Collections.Generic.List(Of DbParameter)
            ArrList.Add(New CoreLib.DbParameter("@ID", ID, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_BANG_TTN", ID_BANG_TTN, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_BANG_LUONG", ID_BANG_LUONG, False))
            ArrList.Add(New CoreLib.DbParameter("@ID_DT", ID_DT, False))
            ArrList.Add(New CoreLib.DbParameter("@TONG_THU_NHAP", TONG_THU_NHAP, False))
            ArrList.Add(New CoreLib.DbParameter("@GIAM_TRU_BAN_THAN", GIAM_TRU_BAN_THAN, False))
            ArrList.Add(New CoreLib.DbParameter("@GIAM_TRU_PHU_THUOC", GIAM_TRU_PHU_THUOC, False))
            ArrList.Add(New CoreLib.DbParameter("@MIEN_TRU_THUE", MIEN_TRU_THUE, False))
            ArrList.Add(New CoreLib.DbParameter("@THU_NHAP_CHIU_THUE", THU_NHAP_CHIU_THUE, False))
            ArrList.Add(New CoreLib.DbParameter("@THUE_THU_NHAP", THUE_THU_NHAP, False))
            ArrList.Add(New CoreLib.DbParameter("@GHI_CHU", GHI_CHU, False))
            ' Db.ExecuteSP's integer result is what the method returns. A failure is logged and
            ' shown but not rethrown, and nRet stays 0. So a 0 result does not by itself show
            ' whether the call succeeded.
            nRet = Db.ExecuteSP(sSQL, ArrList, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return nRet
    End Function
End Class
