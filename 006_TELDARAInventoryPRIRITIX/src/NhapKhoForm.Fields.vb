' Declares the per-instance state of NhapKhoForm, a form derived from FormBase16. This state
' includes flags and identifiers that other code can set, one new object for each lookup or
' transaction class, and Boolean options read from system settings. All these fields are
' initialized on construction before the constructor body runs, so each new form gets its own
' objects and a fresh read of the settings. The constructor then installs a case-insensitive
' dictionary through SetExtraValues and builds the controls, and Dispose releases the component
' container before the base form.
Imports TELDARA.Data.SqlClient
Imports TELDARA.Dictionary
Imports TELDARA.Dictionary.CommonData
Imports TELDARA.CoreSystem.Shared
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.CControls.CControlConstants
Imports TELDARA.CoreLib

Partial Public Class NhapKhoForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer

#Region "Khai bao bien"

    ''' <summary>
    ''' Starts as False on every new instance and is not changed anywhere in this code.
    ''' </summary>
    Dim _isFormReady As Boolean = False
    ''' <summary>
    ''' These are public, so code outside the class can assign them, and each starts at False or
    ''' zero.
    ''' </summary>
    Public m_TienNT As Boolean = False
    Public m_ID_LOAI_CT As Integer = 0
    Public m_BIT_LOAI_DT As Integer = 0
    Public m_BIT_LOAI_NL As Integer = 0
    Public TransactionId As Integer = 0
    Public IsAssetTransaction As Boolean = False

    'Danh muc dung chung
    Dim _voucher As ChungTuClass = New ChungTuClass()
    Dim Account As TaiKhoanClass = New TaiKhoanClass()
    Dim _currentSalesPartner As DoiTuongBanHangClass = New DoiTuongBanHangClass()
    Dim _currentVatGroup As NhomVATClass = New NhomVATClass()
    Dim _currentFundingSource As NguonLucClass = New NguonLucClass()
    Dim _currentWarehouse As KhoClass = New KhoClass()
    Dim _currentExpenseItem As KhoanMucClass = New KhoanMucClass()
    Dim _currentProject As VuViecClass = New VuViecClass() 'vu viec
    Dim _currentFeeFactor As YeuToPhiClass = New YeuToPhiClass()

    ''' <summary>
    ''' GoodsTransaction and _goodsLineData are two separate PhatSinhHangHoaClass instances, so a
    ''' change made through one does not show through the other.
    ''' </summary>
    Dim GoodsTransaction As PhatSinhHangHoaClass = New PhatSinhHangHoaClass()
    Dim _goodsTransaction As PhatSinhHangHoaMainClass = New PhatSinhHangHoaMainClass()
    Dim _goodsMovementSub As PhatSinhHangHoaSub1Class = New PhatSinhHangHoaSub1Class() 'obj phat sinh hàng hóa subform 1
    Dim _assetMovement As PhatSinhTaiSanClass = New PhatSinhTaiSanClass() 'obj phat sinh tai san nho gia tri 
    Dim _goodsLineData As PhatSinhHangHoaClass = New PhatSinhHangHoaClass()
    Dim _currentLotBatch As LoHangClass = New LoHangClass()

    ''' <summary>
    ''' Each of these flags calls ReadSystemSetting with LookupText keys and converts the result
    ''' with ParseBoolean, once per form instance, so a form that is already open does not see later
    ''' changes to the setting.
    ''' </summary>
    Dim ShowGridLines As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(146), LookupText(160), IntToText(0), LookupText(178)))
    Dim ShowTotals As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(290), LookupText(160), IntToText(0), LookupText(304)))
    Dim ShowSignature As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(414), LookupText(160), IntToText(0), LookupText(428)))
    Dim ShowPageNumbers As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(540), LookupText(160), IntToText(0), LookupText(554)))
    Dim ShowTitle As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(662), LookupText(160), IntToText(0), LookupText(678)))
    Dim ShowDate As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(802), LookupText(160), IntToText(0), LookupText(816)))
    Dim ShowCompanyName As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(930), LookupText(160), IntToText(0), LookupText(26520)))
    Dim _lotNumber As Integer = 0
    Dim _hasAccessRightH As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(1356), LookupText(1264), IntToText(0), LookupText(26636)))
    Dim _hasAccessRightI As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(1542), LookupText(1264), IntToText(0), LookupText(26702)))
    Dim _disableFilter As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(1644), LookupText(1264), IntToText(0), LookupText(26752)))
    Dim _hasAccessRightK As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(1840), LookupText(1264), IntToText(0), LookupText(1860)))
    Dim _hasAccessRightL As Boolean = ParseBoolean(ReadSystemSetting(LookupText(130), LookupText(2084), LookupText(160), IntToText(0), LookupText(2100)))

    Dim UnitOfMeasure As DonViTinhClass = New DonViTinhClass()
    Dim ErrorText As String = ""
    ''' <summary>
    ''' Both counters start at zero for each new form.
    ''' </summary>
    Dim _nextLineNumber As Integer = 0
    Dim _lineCounter As Integer = 0
    Dim _contractIncurredMain As PhatSinhHopDongMainClass = New PhatSinhHopDongMainClass()
#End Region

    Public Sub New()
        ' The dictionary compares string keys without regard to case, so two keys that differ only
        ' in case share one entry, and it is in place before InitializeComponent runs.
        SetExtraValues(New Dictionary(Of String, Object)(CType(GetCaseInsensitiveComparer(), IEqualityComparer(Of String))))
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing _components throws.
        Try
            ' When disposing is False, or when _components is Nothing, only the base Dispose runs.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
