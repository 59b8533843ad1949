Imports C1.Win.C1Input
Imports TELDARA.CoreLib
Imports C1.Win.Ribbon
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports TELDARA.Hr.Report
Imports System.Runtime.CompilerServices

Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "LyLich"
#End Region

    ''' <summary>
    ''' Each helper takes and returns Object for records, text and controls, so a wrong type is only
    ''' caught at run time. DirectCast does no conversion: it throws InvalidCastException when the
    ''' object is not the named type or a subtype of it. A Nothing target passes the cast and then
    ''' fails with NullReferenceException on the member access. NoInlining keeps every helper as its
    ''' own stack frame, so such a failure is reported under the helper's name.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoDiaChiHk(target As Object, value As Object)
        ' A Nothing value casts to a Nothing String and is stored as Nothing, not as an empty
        ' string. A boxed number or date is not turned into text; it throws InvalidCastException.
        DirectCast(target, bit2NhanSuHoSo).DIA_CHI_HK = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' Writes the text to SO_CMT on a bit2NhanSuHoSo record. GetHoSoSoCmt, further down, reads the
    ''' same field back typed as Object, so the two form the write and read sides of one field.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoSoCmt(target As Object, value As Object)
        DirectCast(target, bit2NhanSuHoSo).SO_CMT = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' The value is a DateTime, a value type, so this setter cannot store Nothing. Passing Nothing
    ''' from Visual Basic arrives as DateTime.MinValue, which then gets stored as a real date.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoNgayCapCmt(target As Object, Value As DateTime)
        ' The date is assigned with no check against the record's other dates, such as the
        ' NGAY_SINH that GetHoSoNgaySinh reads. Any ordering between them is not enforced in this
        ' helper.
        DirectCast(target, bit2NhanSuHoSo).NGAY_CAP_CMT = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoNoiCapCmt(target As Object, value As Object)
        ' Follows the same pattern as SetHoSoSoCmt, for NOI_CAP_CMT. Its read side is
        ' GetHoSoNoiCapCmt, which returns the field as Object.
        DirectCast(target, bit2NhanSuHoSo).NOI_CAP_CMT = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoDienThoai(target As Object, value As Object)
        ' The string reaches DIEN_THOAI exactly as given. This helper does no trimming, no format
        ' check and no digit filtering, so " 0901 " is passed on with its spaces.
        DirectCast(target, bit2NhanSuHoSo).DIEN_THOAI = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoEmail(target As Object, value As Object)
        ' As with the phone field, E_MAIL gets the text unchanged. No address-form check happens
        ' here.
        DirectCast(target, bit2NhanSuHoSo).E_MAIL = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoDiaChi(target As Object, value As Object)
        DirectCast(target, bit2NhanSuHoSo).DIA_CHI = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoMaHs(target As Object, value As Object)
        ' Any String, including an empty one, is written to MA_HS. No uniqueness lookup happens in
        ' this setter; HoSoExistExID is the separate helper that asks a record about an existing
        ' code.
        DirectCast(target, bit2NhanSuHoSo).MA_HS = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoGhiChuCdcs(target As Object, value As Object)
        DirectCast(target, bit2NhanSuHoSo).GHI_CHU_CDCS = DirectCast(value, String)
    End Sub

    ''' <summary>
    ''' The parameter is typed Integer, so a caller holding the id as Object or text must convert it
    ''' first; StringToInteger below does this for text. Passing Nothing from Visual Basic arrives
    ''' here as 0.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoIdCdcs(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuHoSo).ID_CDCS = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoNgayVaoCty(target As Object, Value As DateTime)
        ' This is the write side of GetHoSoNgayVaoCty. Both directions use DateTime, a value type,
        ' so neither side can carry Nothing for this field.
        DirectCast(target, bit2NhanSuHoSo).NGAY_VAO_CTY = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHoSoGhiChu(target As Object, value As Object)
        DirectCast(target, bit2NhanSuHoSo).GHI_CHU = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoMaDt(target As Object) As Object
        ' MA_DT comes back typed only as Object, so the caller must cast again. Handing it to
        ' ConcatThree or ConcatFour works only when it holds a String or Nothing, because those
        ' helpers DirectCast each part.
        Return DirectCast(target, bit2NhanSuHoSo).MA_DT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxText(target As Object, value As Object)
        ' Setting Text on a WinForms TextBox raises TextChanged when the text really changes, so
        ' handlers attached to the box run inside this call. Assigning Nothing leaves the box
        ' showing empty text.
        DirectCast(target, TextBox).Text = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoTenDt(target As Object) As Object
        Return DirectCast(target, bit2NhanSuHoSo).TEN_DT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoBiDanh(target As Object) As Object
        Return DirectCast(target, bit2NhanSuHoSo).BI_DANH
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoGioiTinh(target As Object) As Integer
        ' GIOI_TINH is returned as Integer with no range check, so whatever code the record holds
        ' reaches the caller unchanged.
        Return DirectCast(target, bit2NhanSuHoSo).GIOI_TINH
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoTtHn(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuHoSo).TT_HN
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoNgaySinh(target As Object) As DateTime
        Return DirectCast(target, bit2NhanSuHoSo).NGAY_SINH
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetC1TextBoxValueIsDbNull(target As Object, value As Boolean)
        ' Only the ValueIsDbNull property of the C1TextBox is set, and nothing is read back. Any
        ' resulting change to the shown text or Value is done by C1TextBox itself.
        DirectCast(target, C1TextBox).ValueIsDbNull = value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdTinh(target As Object) As Integer
        ' This and the id getters that follow return Integer, which cannot be Nothing. A missing
        ' id can reach the caller only as whatever number the record stores for it.
        Return DirectCast(target, bit2NhanSuHoSo).ID_TINH
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdDtoc(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuHoSo).ID_DTOC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdTgiao(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuHoSo).ID_TGIAO
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdQgia(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuHoSo).ID_QGIA
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdTinhQq(target As Object) As Integer
        ' The three QQ ids and DIA_CHI_QQ are read by separate calls. Nothing here checks that the
        ' three ids belong together, so their consistency rests on whatever wrote them.
        Return DirectCast(target, bit2NhanSuHoSo).ID_TINH_QQ
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdHuyenQq(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuHoSo).ID_HUYEN_QQ
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdPxaQq(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuHoSo).ID_PXA_QQ
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboBoxText(target As Object, value As Object)
        ' On a WinForms ComboBox, assigning Text can also change SelectedIndex when the text
        ' matches a list item. SelectedIndexChanged handlers may therefore run inside this call.
        DirectCast(target, ComboBox).Text = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoDiaChiQq(target As Object) As Object
        Return DirectCast(target, bit2NhanSuHoSo).DIA_CHI_QQ
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdTinhHk(target As Object) As Integer
        ' The HK ids mirror the QQ group above: three independent Integer reads, with no
        ' cross-check among them.
        Return DirectCast(target, bit2NhanSuHoSo).ID_TINH_HK
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdHuyenHk(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuHoSo).ID_HUYEN_HK
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdPxaHk(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuHoSo).ID_PXA_HK
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoDiaChiHk(target As Object) As Object
        ' This is the read side of SetHoSoDiaChiHk at the top of the file. The field comes back as
        ' Object and needs a cast before string use.
        Return DirectCast(target, bit2NhanSuHoSo).DIA_CHI_HK
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoSoCmt(target As Object) As Object
        Return DirectCast(target, bit2NhanSuHoSo).SO_CMT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoNgayCapCmt(target As Object) As DateTime
        ' Because the return type is DateTime, a caller testing for an unset date must compare
        ' against a value rather than Nothing. In Visual Basic, d = Nothing on a DateTime compares
        ' with DateTime.MinValue.
        Return DirectCast(target, bit2NhanSuHoSo).NGAY_CAP_CMT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoNoiCapCmt(target As Object) As Object
        Return DirectCast(target, bit2NhanSuHoSo).NOI_CAP_CMT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoDienThoai(target As Object) As Object
        Return DirectCast(target, bit2NhanSuHoSo).DIEN_THOAI
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoEmail(target As Object) As Object
        Return DirectCast(target, bit2NhanSuHoSo).E_MAIL
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoDiaChi(target As Object) As Object
        Return DirectCast(target, bit2NhanSuHoSo).DIA_CHI
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoMaHs(target As Object) As Object
        Return DirectCast(target, bit2NhanSuHoSo).MA_HS
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoGhiChuCdcs(target As Object) As Object
        Return DirectCast(target, bit2NhanSuHoSo).GHI_CHU_CDCS
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoIdCdcs(target As Object) As Integer
        ' ID_CDCS is read as Integer, matching the Integer parameter of SetHoSoIdCdcs.
        Return DirectCast(target, bit2NhanSuHoSo).ID_CDCS
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoNgayVaoCty(target As Object) As DateTime
        Return DirectCast(target, bit2NhanSuHoSo).NGAY_VAO_CTY
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoSoGhiChu(target As Object) As Object
        ' GHI_CHU is returned as Object, so a note that is Nothing stays Nothing here rather than
        ' becoming an empty string.
        Return DirectCast(target, bit2NhanSuHoSo).GHI_CHU
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CallSetErrPro(control As Object, provider As Object, message As Object, alignment As ErrorIconAlignment)
        ' All three Object arguments are cast before the call, so a wrong type fails in this
        ' helper and Fx.SetErrPro is never entered. The alignment is an enum and is passed through
        ' untouched.
        TELDARA.CoreLib.Fx.SetErrPro(DirectCast(control, Control), DirectCast(provider, ErrorProvider), DirectCast(message, String), alignment)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FocusControl(control As Object) As Boolean
        ' Control.Focus returns False, without throwing, when the control cannot take focus, for
        ' example when it is hidden, disabled or its handle is not yet created. The caller gets
        ' that Boolean directly.
        Return DirectCast(control, Control).Focus()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function StringToInteger(text As Object) As Integer
        ' CInt on a String parses with the current culture and rounds halves to even: under a
        ' culture with "." as decimal separator, "2.5" gives 2 and "3.5" gives 4. An empty string
        ' throws InvalidCastException, "3000000000" throws OverflowException, and a Nothing string
        ' gives 0.
        Return CInt(DirectCast(text, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatThree(first As Object, second As Object, third As Object) As Object
        ' The & operator treats Nothing as an empty string, so ConcatThree("A", Nothing, "C")
        ' gives "AC" instead of throwing. An argument that is not a String still throws at its
        ' cast.
        Return DirectCast(first, String) & DirectCast(second, String) & DirectCast(third, String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatFour(first As Object, second As Object, third As Object, fourth As Object) As Object
        ' The result is a String and is never Nothing. With all four arguments Nothing it is "",
        ' and ConcatFour("A", "-", Nothing, "B") gives "A-B".
        Return DirectCast(first, String) & DirectCast(second, String) & DirectCast(third, String) & DirectCast(fourth, String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function HoSoExistExID(target As Object, exId As Object, ExID_DT As Integer) As Boolean
        ' exId is cast to String and ExID_DT is passed on unchanged. The Boolean is exactly what
        ' ExistExID reports; this helper stores nothing, so each call asks the record again.
        Return DirectCast(target, bit2NhanSuHoSo).ExistExID(DirectCast(exId, String), ExID_DT)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ShowThongBao(message As Object, buttons As MessageBoxButtons, icon As MessageBoxIcon, alignment As ContentAlignment, caption As Object, defaultButton As eDefaultButton) As DialogResult
        ' message and caption must be String or Nothing; the four enum arguments pass through as
        ' given. The DialogResult from Fx.ThongBao is returned unchanged, so the caller can branch
        ' on the button pressed.
        Return TELDARA.CoreLib.Fx.ThongBao(DirectCast(message, String), buttons, icon, alignment, DirectCast(caption, String), defaultButton)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSucKhoeIdDt(target As Object, Value As Integer)
        ' The helpers from here to UpdateSucKhoe and InsertSucKhoe only set and read fields on a
        ' bit2NhanSuSucKhoe record. They save nothing themselves; only those two helpers call the
        ' record's Update or Insert.
        DirectCast(target, bit2NhanSuSucKhoe).ID_DT = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function StringToDouble(text As Object) As Double
        ' CDbl also parses with the current culture. Under a "." culture, "1.72" gives 1.72, while
        ' a "," culture treats the same text differently. An empty string throws
        ' InvalidCastException and a Nothing string gives 0.
        Return CDbl(DirectCast(text, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSucKhoeChieuCao(target As Object, Value As Double)
        ' CHIEUCAO takes any Double, including zero or a negative number; no range check is made
        ' here. The same holds for CANNANG below.
        DirectCast(target, bit2NhanSuSucKhoe).CHIEUCAO = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSucKhoeCanNang(target As Object, Value As Double)
        DirectCast(target, bit2NhanSuSucKhoe).CANNANG = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSucKhoeNhomMau(target As Object, value As Object)
        ' NHOMMAU is free text, passed through without any check against a fixed set of values.
        DirectCast(target, bit2NhanSuSucKhoe).NHOMMAU = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSucKhoeGhiChu(target As Object, value As Object)
        DirectCast(target, bit2NhanSuSucKhoe).GHICHU = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function UpdateSucKhoe(target As Object) As Integer
        ' Update and Insert are separate helpers, so the caller decides which one fits the record.
        ' The Integer returned by the record method comes back without interpretation.
        Return DirectCast(target, bit2NhanSuSucKhoe).Update()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function InsertSucKhoe(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuSucKhoe).Insert()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSucKhoeChieuCao(target As Object) As Double
        Return DirectCast(target, bit2NhanSuSucKhoe).CHIEUCAO
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function DoubleToString(value As Double) As Object
        ' CStr on a Double uses the current culture and the general format, so 170.0 gives "170"
        ' and 1.5 gives "1.5" or "1,5" depending on the decimal separator. Text from here
        ' round-trips through StringToDouble only when both run under the same culture.
        Return CStr(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSucKhoeCanNang(target As Object) As Double
        Return DirectCast(target, bit2NhanSuSucKhoe).CANNANG
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSucKhoeNhomMau(target As Object) As Object
        ' NHOMMAU is read back as Object, so a Nothing stored through SetSucKhoeNhomMau comes back
        ' as Nothing.
        Return DirectCast(target, bit2NhanSuSucKhoe).NHOMMAU
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSucKhoeGhiChu(target As Object) As Object
        Return DirectCast(target, bit2NhanSuSucKhoe).GHICHU
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdDt(target As Object, Value As Integer)
        ' The LyLich setters cast to bit2NhanSuLyLich and write one field each. The Integer id
        ' setters do no lookup against any list, so an id unknown to the rest of the program is
        ' still stored.
        DirectCast(target, bit2NhanSuLyLich).ID_DT = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdTpgd(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_TPGD = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdTpbt(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_TPBT = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdVhoa(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_VHOA = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdHvan(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_HVAN = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdNngu(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_NNGU = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdHdt(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_HDT = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdCmon(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_CMON = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdCbac(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_CBAC = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdTdtao(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_TDTAO = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichNamTn(target As Object, value As Object)
        ' NAM_TN takes a String, not a number, so no year parsing or range check applies. Whatever
        ' text the caller has is passed to the property.
        DirectCast(target, bit2NhanSuLyLich).NAM_TN = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdLhdt(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_LHDT = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdThoc(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_THOC = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdDduc(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_DDUC = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdHham(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_HHAM = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdHvi(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_HVI = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichSoLyLichDang(target As Object, value As Object)
        ' SO_LY_LICH_DANG and SO_THE_DANG_VIEN below are text fields, written with no format or
        ' uniqueness check.
        DirectCast(target, bit2NhanSuLyLich).SO_LY_LICH_DANG = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichSoTheDangVien(target As Object, value As Object)
        DirectCast(target, bit2NhanSuLyLich).SO_THE_DANG_VIEN = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdCtri(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_CTRI = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichIdQlnn(target As Object, Value As Integer)
        DirectCast(target, bit2NhanSuLyLich).ID_QLNN = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichNgayDoan(target As Object, Value As DateTime)
        ' The date setters in this group (NGAY_DOAN, NGAY_DANG_DB, NGAY_DANG_CT, NGAY_NHAP_NGU,
        ' NGAY_XUAT_NGU) each write one value. No ordering among them is checked.
        DirectCast(target, bit2NhanSuLyLich).NGAY_DOAN = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichNoiKnDoan(target As Object, value As Object)
        DirectCast(target, bit2NhanSuLyLich).NOI_KN_DOAN = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichNgayDangDb(target As Object, Value As DateTime)
        DirectCast(target, bit2NhanSuLyLich).NGAY_DANG_DB = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichNgayDangCt(target As Object, Value As DateTime)
        DirectCast(target, bit2NhanSuLyLich).NGAY_DANG_CT = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichNoiKnDang(target As Object, value As Object)
        DirectCast(target, bit2NhanSuLyLich).NOI_KN_DANG = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichChiBoDang(target As Object, value As Object)
        DirectCast(target, bit2NhanSuLyLich).CHI_BO_DANG = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichNgayNhapNgu(target As Object, Value As DateTime)
        DirectCast(target, bit2NhanSuLyLich).NGAY_NHAP_NGU = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichNgayXuatNgu(target As Object, Value As DateTime)
        ' An exit date earlier than the NGAY_NHAP_NGU already on the record is accepted here,
        ' because no comparison is made.
        DirectCast(target, bit2NhanSuLyLich).NGAY_XUAT_NGU = Value
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLyLichLyDoXn(target As Object, value As Object)
        DirectCast(target, bit2NhanSuLyLich).LY_DO_XN = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdTpgd(target As Object) As Integer
        ' The LyLich getters from here on return the same fields the setters above write. Id
        ' fields come back as Integer, so callers cannot tell an unset id from a stored number
        ' through these helpers.
        Return DirectCast(target, bit2NhanSuLyLich).ID_TPGD
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdTpbt(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_TPBT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdVhoa(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_VHOA
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdHvan(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_HVAN
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdNngu(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_NNGU
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdHdt(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_HDT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdCmon(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_CMON
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdCbac(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_CBAC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdTdtao(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_TDTAO
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichNamTn(target As Object) As Object
        ' NAM_TN comes back as Object. Because the field is text, a caller that needs a year
        ' number must convert it, for example with StringToInteger, and inherits that helper's
        ' culture and empty-string rules.
        Return DirectCast(target, bit2NhanSuLyLich).NAM_TN
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdLhdt(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_LHDT
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdThoc(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_THOC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdDduc(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_DDUC
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdCtri(target As Object) As Integer
        Return DirectCast(target, bit2NhanSuLyLich).ID_CTRI
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLyLichIdHvi(target As Object) As Integer
        ' ID_HVI is the read side of SetLyLichIdHvi and, like the other id getters, passes the
        ' Integer through unchanged.
        Return DirectCast(target, bit2NhanSuLyLich).ID_HVI
    End Function

End Class
