' Holds the per-instance state of BanHangForm. Each instance creates its own set of data objects.
' Boolean flags and one integer are read from system settings through GetSystemSetting, with keys
' from GetResourceString. VB runs these field initializers when the form is constructed, before
' the constructor body sets a case-insensitive options dictionary and calls InitializeComponent.
' Dispose releases the designer components before handing off to the base form.
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class BanHangForm
    Inherits FormBase16

    Private _feeRequirement As New YeuToPhiClass()

    Private _goodsGenerator As New PhatSinhHangHoaClass()

    Private _goodsIssue As New PhatSinhHangHoaMainClass()

    Private _goodsIssueDetail As New PhatSinhHangHoaSub2Class()

    Private _caseData As New VuViecClass()

    Private _salesCustomer As New DoiTuongBanHangClass()

    Private _contractMain As New PhatSinhHopDongMainClass()

    Private _expenseItem As New KhoanMucClass()

    Private _account As New TaiKhoanClass()

    Private _vatGroup As New NhomVATClass()

    Private _paymentMethod As New PhuongThucThanhToanClass()

    Private _warehouse As New KhoClass()

    Private _voucher As New ChungTuClass()

    Private _city As New TinhThanhPhoClass()

    Private _batch As New LoHangClass()

    Private _fundSource As New NguonLucClass()

    ''' <summary>
    ''' Each setting field is read once per form instance, using key 130 and the text of 0 as the
    ''' fourth argument. The third key is 160 for this group of flags and 1264 for the later group.
    ''' </summary>
    Private _allowAdd As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(146), GetResourceString(160), IntToText(0), GetResourceString(178)))

    Private _allowDelete2 As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(290), GetResourceString(160), IntToText(0), GetResourceString(304)))

    Private _allowDelete As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(414), GetResourceString(160), IntToText(0), GetResourceString(428)))

    Private _allowExport2 As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(540), GetResourceString(160), IntToText(0), GetResourceString(554)))

    Private _allowRefresh As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(662), GetResourceString(160), IntToText(0), GetResourceString(678)))

    Private _allowExport As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(802), GetResourceString(160), IntToText(0), GetResourceString(816)))

    Private _allowFilter As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(930), GetResourceString(160), IntToText(0), GetResourceString(950)))

    Private _currentRowIndex As Integer = 0

    ''' <summary>
    ''' This is the only setting read as a number, through DataHelper.Parse(Of Integer) instead of
    ''' ParseBoolean. It also uses its own third key, 1092.
    ''' </summary>
    Private _parsedCount As Integer = DataHelper.Parse(Of Integer)(GetSystemSetting(GetResourceString(130), GetResourceString(1064), GetResourceString(1092), IntToText(0), GetResourceString(1104)))

    Private _isAddingNew As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(1234), GetResourceString(1264), IntToText(0), GetResourceString(1282)))

    Private _isApprovalRequired As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(1356), GetResourceString(1264), IntToText(0), GetResourceString(1380)))

    ''' <summary>
    ''' This uses the same first four arguments as _allowAdd and differs only in the last resource
    ''' key, so the two flags come from separate setting reads.
    ''' </summary>
    Private _isEditMode As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(146), GetResourceString(160), IntToText(0), GetResourceString(1474)))

    Private _isLocked As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(1542), GetResourceString(1264), IntToText(0), GetResourceString(1566)))

    Private _hasChanges As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(1644), GetResourceString(1264), IntToText(0), GetResourceString(1668)))

    Private _isLoadingGrid As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(1742), GetResourceString(1264), IntToText(0), GetResourceString(1768)))

    Private _isBatchTracked As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(1840), GetResourceString(1264), IntToText(0), GetResourceString(1860)))

    Private _isReadOnly As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(1932), GetResourceString(1264), IntToText(0), GetResourceString(1974)))

    Private _isDebitMode As Boolean = ParseBoolean(GetSystemSetting(GetResourceString(130), GetResourceString(2084), GetResourceString(160), IntToText(0), GetResourceString(2100)))

    Private _unit As New DonViTinhClass()

    ''' <summary>
    ''' This field is public, so code outside this class can read or set it. It starts at 0 like the
    ''' other counters.
    ''' </summary>
    Public m_BIT_LOAI_DT As Integer = 0

    Private _lastSavedId As Integer = 0

    Private _loadCounter As Integer = 0

    Public Sub New()
        ' The comparer from GetIgnoreCaseComparer goes through DirectCast, which throws
        ' InvalidCastException if it does not implement IEqualityComparer(Of String). The options
        ' are set before InitializeComponent runs.
        SetOptions(New Dictionary(Of String, Object)(DirectCast(GetIgnoreCaseComparer(), IEqualityComparer(Of String))))
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method.
    ''' </summary>
    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the components throws.
        Try
            ' The components are released only on an explicit Dispose call (disposing True), not
            ' during finalization. The null check covers forms whose designer never created the
            ' container.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
