' This partial form class supplies helper properties that cache or lazily build state from the
' detail grid's current row and the date box, plus a settings-load override. The override reads a
' system setting to lock the stock checkbox, fills the pricing and currency combos, and then
' returns ShowFormCauHinh's result.
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.Inventory
Imports TELDARA.Transaction
Imports TELDARA.CoreSystem
Imports TELDARA.Report.Common
Imports TELDARA.Importer

Partial Public Class BanHangForm
    Inherits CoreLib.FormBase16


#Region "Helpper"
    Public ReadOnly Property NguonLuc() As TELDARA.Dictionary.NguonLucClass
        Get
            ' With no row selected (Row below zero), the cached object is returned as it stands.
            If grdChiTiet.Row >= 0 Then
                Dim id As Integer = CInt(grdChiTiet.Rows(grdChiTiet.Row)(""))
                ' It reloads only when the cache is empty (ID 0) or holds another row's ID, so
                ' repeated reads on one row skip Load.
                If _fundSource.ID = 0 OrElse _fundSource.ID <> id Then
                    _fundSource.Load(id)
                End If
                Return _fundSource
            Else
                Return _fundSource
            End If
        End Get
    End Property
    Public Property BIT_LOAI_NL() As Integer
        Get
            ' For an Integer, Nothing equals 0, so a stored 0 always reads back as 55.
            If _lastSavedId = Nothing Then _lastSavedId = 55
            Return _lastSavedId
        End Get
        Set(value As Integer)
            _lastSavedId = value
        End Set
    End Property

    Private Property Options As Dictionary(Of String, Object)
        Get
            Return _formValues
        End Get
        Set(value As Dictionary(Of String, Object))
            _formValues = value
        End Set
    End Property

    Public Property NGAY_CT() As Date
        Get
            If Not txtNgayCT.ValueIsDbNull Then
                Return CDate(txtNgayCT.Value)
            End If
            ' An empty date box yields today's date with no time part.
            Return Date.Now.Date
        End Get
        Set(value As Date)
            txtNgayCT.Value = value
        End Set
    End Property
    Public Property RefInfo As TransactionRef
        Get
            ' Created on first read, so the getter never returns Nothing.
            If _transactionRef Is Nothing Then
                _transactionRef = New TransactionRef
            End If
            Return _transactionRef
        End Get
        Set(value As TransactionRef)
            _transactionRef = value
        End Set
    End Property

#End Region


    Public Overrides Function ActionLoadSettings() As Boolean
        Dim result As Boolean = CBool(SystemSetting.GetValue("", "", "", CStr(0), ""))
        ' When the setting is true, the checkbox is forced on and disabled; otherwise its state is
        ' kept and it is enabled.
        If result Then
            chkTonKho.Checked = result
        End If
        chkTonKho.Enabled = Not result
        lnkDinhKem.Category = ""
        BindTTINHCombo()
        cboPhuongThucTinhGia.LoadItems()
        cboPhuongThucTinhGia.SelectedValue = _voucher.PhuongThucTinhGia
        cboTienTe.LoadItems()
        If m_TienNT Then
            cboTienTe.SelectItem("", "")
        Else
            cboTienTe.SelectedValue = SystemSetting.CurrencyID
        End If
        ' The flag that chose the currency selection above is then refreshed from the combo's
        ' resulting state.
        m_TienNT = cboTienTe.IsTienNT

        Return ShowFormCauHinh()
    End Function

End Class
