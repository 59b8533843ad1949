' Gives report parameters an ID, a code and a name for several catalog tables, held in backing
' members and filled in lazily. Each getter that finds its value missing runs one Db.GetRowInfo
' lookup keyed on whichever of ID or code is present, and stores every column it gets back. Each
' ID or code setter clears its counterpart when the value changes, so the next read looks it up
' again from the new key. The unit ID setter loads the whole unit row at once. The two functions
' query bit9Reports; they log errors, show a dialog, and return a fallback result.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions.DataHelper
Imports TELDARA.LogManager

Partial Public Class ReportsClass
    Inherits ReportInfo
#Region "Field Declaration"
    ''' <summary>
    ''' Backing store for varBIT_LOAI_NL. It is only read and written through that property and
    ''' never triggers a lookup.
    ''' </summary>
    Private _varBIT_LOAI_NL As Integer
    ''' <summary>
    ''' Backing store for ShowValue0. It is a plain flag with no side effects.
    ''' </summary>
    Private _ShowValue0 As Boolean
#End Region

#Region "Khoản mục"
    ''' <summary>
    ''' Code for the KhoanMuc catalog. Reading it fills the code and the name from the ID when only
    ''' the ID is known. Writing it keeps the ID only if the code is unchanged.
    ''' </summary>
    Property varMA_KM As String
        Get
            ' In VB, a Nothing string compares equal to "", so an unset code also takes this path.
            ' Example: code "" with PromotionId 5 looks up row ID_KM = 5 and copies MA_KM and
            ' TEN_KM. If no row is found, the getter returns "" and the state stays as it was.
            If PromotionCode = "" And PromotionId <> 0 Then
                ' The column list names all three fields, but this path copies only the code and
                ' the name, because the ID is the key it searched by.
                Dim rowkm As DataRow = Db.GetRowInfo("bit1KhoanMuc", "ID_KM", PromotionId, "ID_KM,MA_KM,TEN_KM", Nothing)
                If rowkm IsNot Nothing Then
                    PromotionCode = rowkm("MA_KM").ToString
                    PromotionName = rowkm("TEN_KM").ToString
                End If
            End If
            Return PromotionCode
        End Get
        Set(ByVal Value As String)
            ' A new code makes the old ID stale, so the ID is zeroed. varTEN_KM then resolves by
            ' code. Setting the same code again keeps the ID.
            If PromotionCode <> Value Then PromotionId = 0
            PromotionCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Name for the KhoanMuc catalog. It is resolved only while the name is empty, and a non-empty
    ''' name is returned with no lookup.
    ''' </summary>
    Property varTEN_KM As String
        Get
            ' The ID is the key of choice: a non-zero PromotionId is looked up by ID_KM. Only when
            ' the ID is 0 is a non-blank code looked up by MA_KM. If both are missing, no query
            ' runs and "" is returned.
            If PromotionName = "" Then
                Dim rowkm As DataRow = Nothing
                If PromotionId <> 0 Then
                    rowkm = Db.GetRowInfo("bit1KhoanMuc", "ID_KM", PromotionId, "ID_KM,MA_KM,TEN_KM", Nothing)
                ElseIf PromotionCode.Trim() <> "" Then
                    rowkm = Db.GetRowInfo("bit1KhoanMuc", "MA_KM", PromotionCode, "ID_KM,MA_KM,TEN_KM", Nothing)
                End If
                ' A found row overwrites the ID, the code and the name together, so the three stay
                ' from one record even when the lookup was by code.
                If rowkm IsNot Nothing Then
                    PromotionId = GetValue(rowkm("ID_KM"), 0)
                    PromotionCode = rowkm("MA_KM").ToString
                    PromotionName = rowkm("TEN_KM").ToString
                End If
            End If
            Return PromotionName
        End Get
        Set(ByVal Value As String)
            PromotionName = Value
        End Set
    End Property
#End Region
#Region "Vụ việc"
    ''' <summary>
    ''' ID for the VuViec catalog. This getter is the reverse of the code getter: it resolves the ID
    ''' and the name from the code when the ID is 0.
    ''' </summary>
    Property varID_VV As Integer
        Get
            ' A blank or whitespace-only code does not trigger a query, so the getter returns 0.
            ' Example: ItemId 0 with ItemCode "X1" looks up MA_VV = "X1" and, if a row exists,
            ' stores its ID_VV and TEN_VV.
            If ItemId = 0 AndAlso ItemCode.Trim() <> "" Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1VuViec", "MA_VV", ItemCode, "ID_VV,MA_VV,TEN_VV", Nothing)
                If rowkm IsNot Nothing Then
                    ItemId = GetValue(rowkm("ID_VV"), 0)
                    ItemName = rowkm("TEN_VV").ToString
                End If
            End If
            Return ItemId
        End Get
        Set(ByVal Value As Integer)
            ' Changing the ID empties the code, so varMA_VV re-reads it by the new ID. Example:
            ' the ID goes from 5 to 7 and the code is cleared; the next varMA_VV read queries
            ' ID_VV = 7.
            If ItemId <> Value Then ItemCode = ""
            ItemId = Value
        End Set
    End Property
    ''' <summary>
    ''' Code for the VuViec catalog. It mirrors varMA_KM: the code is filled from the ID only when
    ''' the code is empty and the ID is non-zero.
    ''' </summary>
    Property varMA_VV As String
        Get
            If ItemCode = "" And ItemId <> 0 Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1VuViec", "ID_VV", ItemId, "ID_VV,MA_VV,TEN_VV", Nothing)
                If rowkm IsNot Nothing Then
                    ItemCode = rowkm("MA_VV").ToString
                    ItemName = rowkm("TEN_VV").ToString
                End If
            End If
            Return ItemCode
        End Get
        Set(ByVal Value As String)
            If ItemCode <> Value Then ItemId = 0
            ItemCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Name for the VuViec catalog. Lookup by ID is preferred, lookup by code is the fallback, and
    ''' a found row refreshes all three members.
    ''' </summary>
    Property varTEN_VV As String
        Get
            If ItemName = "" Then
                Dim rowkm As DataRow = Nothing
                If ItemId <> 0 Then
                    rowkm = Db.GetRowInfo("bit1VuViec", "ID_VV", ItemId, "ID_VV,MA_VV,TEN_VV", Nothing)
                ElseIf ItemCode.Trim() <> "" Then
                    rowkm = Db.GetRowInfo("bit1VuViec", "MA_VV", ItemCode, "ID_VV,MA_VV,TEN_VV", Nothing)
                End If
                If rowkm IsNot Nothing Then
                    ItemId = GetValue(rowkm("ID_VV"), 0)
                    ItemCode = rowkm("MA_VV").ToString
                    ItemName = rowkm("TEN_VV").ToString
                End If
            End If
            Return ItemName
        End Get
        Set(ByVal Value As String)
            ItemName = Value
        End Set
    End Property
#End Region
#Region "Yếu tố phí"
    ''' <summary>
    ''' ID for the YeuToPhi catalog. It follows the same lazy pattern over bit1YeuToPhi, with
    ''' ID_YTP, MA_YTP and TEN_YTP.
    ''' </summary>
    Property varID_YTP As Integer
        Get
            If ProcessId = 0 AndAlso ProcessCode.Trim() <> "" Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1YeuToPhi", "MA_YTP", ProcessCode, "ID_YTP,MA_YTP,TEN_YTP", Nothing)
                If rowkm IsNot Nothing Then
                    ProcessId = GetValue(rowkm("ID_YTP"), 0)
                    ProcessName = rowkm("TEN_YTP").ToString
                End If
            End If
            Return ProcessId
        End Get
        Set(ByVal Value As Integer)
            ' Setting a different ID drops the code, so the code getter resolves it again. The
            ' name member is left as it is.
            If ProcessId <> Value Then ProcessCode = ""
            ProcessId = Value
        End Set
    End Property
    Property varMA_YTP As String
        Get
            If ProcessCode = "" And ProcessId <> 0 Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1YeuToPhi", "ID_YTP", ProcessId, "ID_YTP,MA_YTP,TEN_YTP", Nothing)
                If rowkm IsNot Nothing Then
                    ProcessCode = rowkm("MA_YTP").ToString
                    ProcessName = rowkm("TEN_YTP").ToString
                End If
            End If
            Return ProcessCode
        End Get
        Set(ByVal Value As String)
            If ProcessCode <> Value Then ProcessId = 0
            ProcessCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Name for the YeuToPhi catalog. It resolves by ProcessId first, then by a non-blank
    ''' ProcessCode, and copies the whole row into the three members.
    ''' </summary>
    Property varTEN_YTP As String
        Get
            If ProcessName = "" Then
                Dim rowkm As DataRow = Nothing
                If ProcessId <> 0 Then
                    rowkm = Db.GetRowInfo("bit1YeuToPhi", "ID_YTP", ProcessId, "ID_YTP,MA_YTP,TEN_YTP", Nothing)
                ElseIf ProcessCode.Trim <> "" Then
                    rowkm = Db.GetRowInfo("bit1YeuToPhi", "MA_YTP", ProcessCode, "ID_YTP,MA_YTP,TEN_YTP", Nothing)
                End If
                If rowkm IsNot Nothing Then
                    ProcessId = GetValue(rowkm("ID_YTP"), 0)
                    ProcessCode = rowkm("MA_YTP").ToString
                    ProcessName = rowkm("TEN_YTP").ToString
                End If
            End If
            Return ProcessName
        End Get
        Set(ByVal Value As String)
            ProcessName = Value
        End Set
    End Property
#End Region
#Region "NHOM DOI TUONG"
    ''' <summary>
    ''' ID for the object-group catalog. The three properties of this region keep their state in
    ''' mID_NHOM_DT, mMA_NHOM_DT and mTEN_NHOM_DT.
    ''' </summary>
    Property varID_NHOM_DT As Integer
        Get
            ' The ID is resolved from the code only when the ID is 0 and the trimmed code is
            ' non-empty. A code with no matching row leaves the ID at 0.
            If mID_NHOM_DT = 0 AndAlso mMA_NHOM_DT.Trim() <> "" Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1NhomDoiTuong", "MA_NHOM_DT", mMA_NHOM_DT, "ID_NHOM_DT,MA_NHOM_DT,TEN_NHOM_DT", Nothing)
                If rowkm IsNot Nothing Then
                    mID_NHOM_DT = GetValue(rowkm("ID_NHOM_DT"), 0)
                    mTEN_NHOM_DT = rowkm("TEN_NHOM_DT").ToString
                End If
            End If
            Return mID_NHOM_DT
        End Get
        Set(ByVal Value As Integer)
            If mID_NHOM_DT <> Value Then mMA_NHOM_DT = ""
            mID_NHOM_DT = Value
        End Set
    End Property
    ''' <summary>
    ''' Code for the object group. It is looked up by ID_NHOM_DT when the code is empty, and a code
    ''' assignment that changes the value zeroes the ID.
    ''' </summary>
    Property varMA_NHOM_DT As String
        Get
            If mMA_NHOM_DT = "" And mID_NHOM_DT <> 0 Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1NhomDoiTuong", "ID_NHOM_DT", mID_NHOM_DT, "ID_NHOM_DT,MA_NHOM_DT,TEN_NHOM_DT", Nothing)
                If rowkm IsNot Nothing Then
                    mMA_NHOM_DT = rowkm("MA_NHOM_DT").ToString
                    mTEN_NHOM_DT = rowkm("TEN_NHOM_DT").ToString
                End If
            End If
            Return mMA_NHOM_DT
        End Get
        Set(ByVal Value As String)
            If mMA_NHOM_DT <> Value Then mID_NHOM_DT = 0
            mMA_NHOM_DT = Value
        End Set
    End Property
    ''' <summary>
    ''' Name for the object group. It prefers the ID key, falls back to the code key, and leaves the
    ''' members untouched when neither is set or no row matches.
    ''' </summary>
    Property varTEN_NHOM_DT As String
        Get
            If mTEN_NHOM_DT = "" Then
                Dim rowkm As DataRow = Nothing
                If mID_NHOM_DT <> 0 Then
                    rowkm = Db.GetRowInfo("bit1NhomDoiTuong", "ID_NHOM_DT", mID_NHOM_DT, "ID_NHOM_DT,MA_NHOM_DT,TEN_NHOM_DT", Nothing)
                ElseIf mMA_NHOM_DT.Trim() <> "" Then
                    rowkm = Db.GetRowInfo("bit1NhomDoiTuong", "MA_NHOM_DT", mMA_NHOM_DT, "ID_NHOM_DT,MA_NHOM_DT,TEN_NHOM_DT", Nothing)
                End If
                If rowkm IsNot Nothing Then
                    mID_NHOM_DT = GetValue(rowkm("ID_NHOM_DT"), 0)
                    mMA_NHOM_DT = rowkm("MA_NHOM_DT").ToString
                    mTEN_NHOM_DT = rowkm("TEN_NHOM_DT").ToString
                End If
            End If
            Return mTEN_NHOM_DT
        End Get
        Set(ByVal Value As String)
            mTEN_NHOM_DT = Value
        End Set
    End Property
#End Region
#Region "NHOM SAN PHAM"
    ''' <summary>
    ''' The product-group properties read the same bit1NguonLucGroup table as the resource-group
    ''' region below, but they keep their own m..._SP members, so the two selections are
    ''' independent.
    ''' </summary>
    Property varID_NHOM_SP As Integer
        Get
            If mID_NHOM_SP = 0 AndAlso mMA_NHOM_SP.Trim() <> "" Then
                ' The product-group code is matched against MA_NHOM_NL, and the group's ID_NHOM_NL
                ' and TEN_NHOM_NL are stored into the _SP members.
                Dim rowkm As DataRow = Db.GetRowInfo("bit1NguonLucGroup", "MA_NHOM_NL", mMA_NHOM_SP, "ID_NHOM_NL,MA_NHOM_NL,TEN_NHOM_NL", Nothing)
                If rowkm IsNot Nothing Then
                    mID_NHOM_SP = GetValue(rowkm("ID_NHOM_NL"), 0)
                    mTEN_NHOM_SP = rowkm("TEN_NHOM_NL").ToString
                End If
            End If
            Return mID_NHOM_SP
        End Get
        Set(ByVal Value As Integer)
            If mID_NHOM_SP <> Value Then mMA_NHOM_SP = ""
            mID_NHOM_SP = Value
        End Set
    End Property
    Property varMA_NHOM_SP As String
        Get
            If mMA_NHOM_SP = "" And mID_NHOM_SP <> 0 Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1NguonLucGroup", "ID_NHOM_NL", mID_NHOM_SP, "ID_NHOM_NL,MA_NHOM_NL,TEN_NHOM_NL", Nothing)
                If rowkm IsNot Nothing Then
                    mMA_NHOM_SP = rowkm("MA_NHOM_NL").ToString
                    mTEN_NHOM_SP = rowkm("TEN_NHOM_NL").ToString
                End If
            End If
            Return mMA_NHOM_SP
        End Get
        Set(ByVal Value As String)
            If mMA_NHOM_SP <> Value Then mID_NHOM_SP = 0
            mMA_NHOM_SP = Value
        End Set
    End Property
    Property varTEN_NHOM_SP As String
        Get
            If mTEN_NHOM_SP = "" Then
                Dim rowkm As DataRow = Nothing
                If mID_NHOM_SP <> 0 Then
                    rowkm = Db.GetRowInfo("bit1NguonLucGroup", "ID_NHOM_NL", mID_NHOM_SP, "ID_NHOM_NL,MA_NHOM_NL,TEN_NHOM_NL", Nothing)
                ElseIf mMA_NHOM_SP.Trim() <> "" Then
                    rowkm = Db.GetRowInfo("bit1NguonLucGroup", "MA_NHOM_NL", mMA_NHOM_SP, "ID_NHOM_NL,MA_NHOM_NL,TEN_NHOM_NL", Nothing)
                End If
                If rowkm IsNot Nothing Then
                    mID_NHOM_SP = GetValue(rowkm("ID_NHOM_NL"), 0)
                    mMA_NHOM_SP = rowkm("MA_NHOM_NL").ToString
                    mTEN_NHOM_SP = rowkm("TEN_NHOM_NL").ToString
                End If
            End If
            Return mTEN_NHOM_SP
        End Get
        Set(ByVal Value As String)
            mTEN_NHOM_SP = Value
        End Set
    End Property
#End Region
#Region "Nguon luc"
    ''' <summary>
    ''' Plain stored value with no lookup, unlike the group properties around it.
    ''' </summary>
    Property varBIT_LOAI_NL As Integer
        Get
            Return _varBIT_LOAI_NL
        End Get
        Set(ByVal Value As Integer)
            _varBIT_LOAI_NL = Value
        End Set
    End Property
    ''' <summary>
    ''' ID for the resource group. It uses the same lazy resolution over bit1NguonLucGroup and
    ''' stores into the m..._NHOM_NL members.
    ''' </summary>
    Property varID_NHOM_NL As Integer
        Get
            If mID_NHOM_NL = 0 AndAlso mMA_NHOM_NL.Trim() <> "" Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1NguonLucGroup", "MA_NHOM_NL", mMA_NHOM_NL, "ID_NHOM_NL,MA_NHOM_NL,TEN_NHOM_NL", Nothing)
                If rowkm IsNot Nothing Then
                    mID_NHOM_NL = GetValue(rowkm("ID_NHOM_NL"), 0)
                    mTEN_NHOM_NL = rowkm("TEN_NHOM_NL").ToString
                End If
            End If
            Return mID_NHOM_NL
        End Get
        Set(ByVal Value As Integer)
            If mID_NHOM_NL <> Value Then mMA_NHOM_NL = ""
            mID_NHOM_NL = Value
        End Set
    End Property
    Property varMA_NHOM_NL As String
        Get
            If mMA_NHOM_NL = "" And mID_NHOM_NL <> 0 Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1NguonLucGroup", "ID_NHOM_NL", mID_NHOM_NL, "ID_NHOM_NL,MA_NHOM_NL,TEN_NHOM_NL", Nothing)
                If rowkm IsNot Nothing Then
                    mMA_NHOM_NL = rowkm("MA_NHOM_NL").ToString
                    mTEN_NHOM_NL = rowkm("TEN_NHOM_NL").ToString
                End If
            End If
            Return mMA_NHOM_NL
        End Get
        Set(ByVal Value As String)
            If mMA_NHOM_NL <> Value Then mID_NHOM_NL = 0
            mMA_NHOM_NL = Value
        End Set
    End Property
    Property varTEN_NHOM_NL As String
        Get
            If mTEN_NHOM_NL = "" Then
                Dim rowkm As DataRow = Nothing
                If mID_NHOM_NL <> 0 Then
                    rowkm = Db.GetRowInfo("bit1NguonLucGroup", "ID_NHOM_NL", mID_NHOM_NL, "ID_NHOM_NL,MA_NHOM_NL,TEN_NHOM_NL", Nothing)
                ElseIf mMA_NHOM_NL.Trim() <> "" Then
                    rowkm = Db.GetRowInfo("bit1NguonLucGroup", "MA_NHOM_NL", mMA_NHOM_NL, "ID_NHOM_NL,MA_NHOM_NL,TEN_NHOM_NL", Nothing)
                End If
                If rowkm IsNot Nothing Then
                    mID_NHOM_NL = GetValue(rowkm("ID_NHOM_NL"), 0)
                    mMA_NHOM_NL = rowkm("MA_NHOM_NL").ToString
                    mTEN_NHOM_NL = rowkm("TEN_NHOM_NL").ToString
                End If
            End If
            Return mTEN_NHOM_NL
        End Get
        Set(ByVal Value As String)
            mTEN_NHOM_NL = Value
        End Set
    End Property
#End Region
#Region "TK_TIEN"
    ''' <summary>
    ''' ID for the TienTe catalog. It is resolved from SettlementCode against MA_TT when the ID is
    ''' 0.
    ''' </summary>
    Property varID_TT As Integer
        Get
            ' Example: SettlementId 0 with SettlementCode "USD" queries MA_TT = "USD" and stores
            ' ID_TT and TEN_TT. With a blank code, the getter returns 0 without a query.
            If SettlementId = 0 AndAlso SettlementCode.Trim() <> "" Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1TienTe", "MA_TT", SettlementCode, "ID_TT,MA_TT,TEN_TT", Nothing)
                If rowkm IsNot Nothing Then
                    SettlementId = GetValue(rowkm("ID_TT"), 0)
                    SettlementName = rowkm("TEN_TT").ToString
                End If
            End If
            Return SettlementId
        End Get
        Set(ByVal Value As Integer)
            ' A changed ID clears SettlementCode, so varMA_TT resolves it again from bit1TienTe by
            ' the new ID.
            If SettlementId <> Value Then SettlementCode = ""
            SettlementId = Value
        End Set
    End Property
    Property varMA_TT As String
        Get
            If SettlementCode = "" And SettlementId <> 0 Then
                Dim rowkm As DataRow = Db.GetRowInfo("bit1TienTe", "ID_TT", SettlementId, "ID_TT,MA_TT,TEN_TT", Nothing)
                If rowkm IsNot Nothing Then
                    SettlementCode = rowkm("MA_TT").ToString
                    SettlementName = rowkm("TEN_TT").ToString
                End If
            End If
            Return SettlementCode
        End Get
        Set(ByVal Value As String)
            If SettlementCode <> Value Then SettlementId = 0
            SettlementCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Name for the TienTe catalog. It resolves by ID first, then by code, and a found row
    ''' overwrites the ID, the code and the name.
    ''' </summary>
    Property varTEN_TT As String
        Get
            If SettlementName = "" Then
                Dim rowkm As DataRow = Nothing
                If SettlementId <> 0 Then
                    rowkm = Db.GetRowInfo("bit1TienTe", "ID_TT", SettlementId, "ID_TT,MA_TT,TEN_TT", Nothing)
                ElseIf SettlementCode.Trim() <> "" Then
                    rowkm = Db.GetRowInfo("bit1TienTe", "MA_TT", SettlementCode, "ID_TT,MA_TT,TEN_TT", Nothing)
                End If
                If rowkm IsNot Nothing Then
                    SettlementId = GetValue(rowkm("ID_TT"), 0)
                    SettlementCode = rowkm("MA_TT").ToString
                    SettlementName = rowkm("TEN_TT").ToString
                End If
            End If
            Return SettlementName
        End Get
        Set(ByVal Value As String)
            SettlementName = Value
        End Set
    End Property
#End Region
#Region "Tiền tệ"
    ''' <summary>
    ''' Alias for IsLocalCurrency. Reads and writes pass straight through.
    ''' </summary>
    Property NOI_TE As Boolean
        Get
            Return IsLocalCurrency
        End Get
        Set(ByVal Value As Boolean)
            IsLocalCurrency = Value
        End Set
    End Property
#End Region
#Region "Visible"
    ''' <summary>
    ''' Plain flag backed by _ShowValue0.
    ''' </summary>
    Public Property ShowValue0 As Boolean
        Get
            Return _ShowValue0
        End Get
        Set(ByVal Value As Boolean)
            _ShowValue0 = Value
        End Set
    End Property
    Public Property ShowValue2 As Boolean
        Get
            Return _ShowValue2
        End Get
        Set(ByVal Value As Boolean)
            _ShowValue2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Alias of ShowValue2. Both properties read and write the same backing flag, so setting either
    ''' one changes the other.
    ''' </summary>
    Public Property ShowNT As Boolean
        Get
            Return ShowValue2
        End Get
        Set(ByVal Value As Boolean)
            ShowValue2 = Value
        End Set
    End Property
#End Region
#Region "Don vi"
    ''' <summary>
    ''' The getter returns UnitId directly. Only the setter touches the database, and it copies the
    ''' unit's details into the other Don vi properties.
    ''' </summary>
    Public Property varIdDonVi() As Integer
        Get
            Return UnitId
        End Get
        Set(ByVal Value As Integer)
            ' The query runs only for a non-zero ID that differs from the current one. Setting the
            ' same ID again does not reload the details. Setting 0 skips the query and keeps the
            ' details already loaded.
            If Value <> 0 And Not (Value = UnitId) Then
                ' One query fetches every unit column that the properties below expose. Each
                ' column is copied from the row with ToString.
                Dim _rowNH As DataRow = Db.GetRowInfo("bit1DonVi", "ID_DV", Value, "ID_DV,MA_DV,TEN_DV,DIA_CHI,MS_THUE,DIEN_THOAI,SO_FAX,E_MAIL,NGANHANG_SOTK,NGANHANG_TEN", Nothing)
                If _rowNH IsNot Nothing Then
                    UnitId = GetValue(_rowNH("ID_DV"), 0)
                    UnitCode = _rowNH("MA_DV").ToString
                    UnitName = _rowNH("TEN_DV").ToString
                    UnitAddress = _rowNH("DIA_CHI").ToString
                    mMaSoThueDonVi = _rowNH("MS_THUE").ToString
                    mDienThoaiDonVi = _rowNH("DIEN_THOAI").ToString
                    UnitFax = _rowNH("SO_FAX").ToString
                    mEmailDonVi = _rowNH("E_MAIL").ToString
                    mTaiKhoanNganHangDonVi = _rowNH("NGANHANG_SOTK").ToString
                    mTenNganHangDonVi = _rowNH("NGANHANG_TEN").ToString
                End If
            End If
            ' This runs after the lookup, so UnitId ends up as Value even when no row was found or
            ' Value was 0. Example: UnitId 3, then setting 9 with no row for 9 gives UnitId 9 and
            ' leaves the details of unit 3 in place.
            UnitId = Value
        End Set
    End Property
    ''' <summary>
    ''' Plain pass-through. Assigning a code here does not look up or change UnitId; unlike the
    ''' catalog regions, the unit is resolved only from its ID.
    ''' </summary>
    Public Property varMaDonVi() As String
        Get
            Return UnitCode
        End Get
        Set(ByVal Value As String)
            UnitCode = Value
        End Set
    End Property
    Public Property varTenDonVi() As String
        Get
            Return UnitName
        End Get
        Set(ByVal Value As String)
            UnitName = Value
        End Set
    End Property
    Public Property varDiaChiDonVi() As String
        Get
            Return UnitAddress
        End Get
        Set(ByVal Value As String)
            UnitAddress = Value
        End Set
    End Property
    Public Property varMaSoThueDonVi() As String
        Get
            Return mMaSoThueDonVi
        End Get
        Set(ByVal Value As String)
            mMaSoThueDonVi = Value
        End Set
    End Property
    Public Property varDienThoaiDonVi() As String
        Get
            Return mDienThoaiDonVi
        End Get
        Set(ByVal Value As String)
            mDienThoaiDonVi = Value
        End Set
    End Property
    Public Property varSoFaxDonVi() As String
        Get
            Return UnitFax
        End Get
        Set(ByVal Value As String)
            UnitFax = Value
        End Set
    End Property
    Public Property varEmailDonVi() As String
        Get
            Return mEmailDonVi
        End Get
        Set(ByVal Value As String)
            mEmailDonVi = Value
        End Set
    End Property
    Public Property varTaiKhoanNganHangDonVi() As String
        Get
            Return mTaiKhoanNganHangDonVi
        End Get
        Set(ByVal Value As String)
            mTaiKhoanNganHangDonVi = Value
        End Set
    End Property
    Public Property varTenNganHangDonVi() As String
        Get
            Return mTenNganHangDonVi
        End Get
        Set(ByVal Value As String)
            mTenNganHangDonVi = Value
        End Set
    End Property
#End Region
#Region "Functions"
    ''' <summary>
    ''' Reports whether any row in bit9Reports has the given ReportCode.
    ''' </summary>
    Function ExistCode(ByVal _ReportCode As String) As Boolean
        ' The code is passed as the @ReportCode parameter rather than spliced into the SQL text.
        Dim sSQL As String = "SELECT Count(*) FROM [bit9Reports] WHERE (ReportCode = @ReportCode)"
        Try
            Dim Params(0) As DbParameter
            Params(0) = New DbParameter("@ReportCode", _ReportCode, False)
            ' Any count above zero is True, so duplicate codes also count as existing.
            If CType(Db.ExecuteScalar(sSQL, Params, False), Integer) > 0 Then
                Return True
            End If
        Catch ex As Exception
            ' Failures are logged under the current method's name and shown in an alert. They are
            ' not rethrown.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' Reached both when the count is 0 and after an exception, so a caller gets False in
        ' either case.
        Return False
    End Function
    ''' <summary>
    ''' Returns the report list from bit9Reports, either every row or only the rows of one group.
    ''' </summary>
    Function LoadTableEx(Optional ByVal ReportGroupID As Integer = 0) As DataTable
        Dim oTable As DataTable = Nothing
        ' Each row starts with a Selected column set to false, cast to bit so the column is typed
        ' as a boolean. The WHERE clause treats a null or 0 group as no filter. Example:
        ' ReportGroupID 0 returns all reports, while 4 returns only rows with ReportGroupID = 4.
        Dim sSQL As String = "SELECT Selected=Cast(0 as bit) " & _
                            " ,[ReportID] " & _
                            " ,[ReportGID] " & _
                            " ,[ReportIndex] " & _
                            " ,[ReportCode] " & _
                            " ,[ReportTitle] " & _
                            " ,[ReportList] " & _
                            " ,[ReportName] " & _
                            " ,[ReportSource] " & _
                            " ,[ReportSourceSub] " & _
                            " ,[ReportFile] " & _
                            " ,[ReportGroupID] " & _
                            " ,[ReportBody] " & _
                            " ,[ReportReadOnly] " & _
                            " ,[ReportUI] " & _
                            " ,[ReportDescription] " & _
                            " ,[ReportTag] " & _
                            " ,[DateCreate] " & _
                            " ,[DateModified] " & _
                            "  ,[UserID] " & _
                            " FROM [bit9Reports]" & _
                            " WHERE (IsNULL(@ReportGroupID,0) = 0 OR ReportGroupID = @ReportGroupID)"
        ' The optional argument defaults to 0, so calling the function with no argument lists
        ' every report.
        Try
            Dim Params(0) As DbParameter
            ' The group is sent as @ReportGroupID, and the same parameter feeds both tests in the
            ' WHERE clause.
            Params(0) = New DbParameter("@ReportGroupID", ReportGroupID, False)
            oTable = Db.LoadTable(sSQL, Params, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        ' oTable starts as Nothing, so a failed query returns Nothing after the error dialog.
        ' Callers must handle that as well as an empty table.
        Return oTable
    End Function
#End Region
End Class
