' Exposes the search filters held in the form's controls as typed properties, runs a
' stored-procedure search with them and shows the result in a grouped grid. SearchBiLL picks one
' of three procedures from the view option buttons. It builds the parameter list by reading each
' property and stores the returned table in m_DataSource, which the DataSource property also
' exposes. When the first call returns Nothing, it runs SQL script resources and retries once.
' ColumnInfo formats the grid columns after binding; it can be assigned directly, parsed from
' ColumnInfoString, or loaded from locale settings.
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports TELDARA.Extensions
Imports C1.Win.FlexReport
Imports System.Reflection

Partial Public Class TimKiemChungTuForm : Inherits FormBase16

    ''' <summary>
    ''' When the date control is empty, reading the property writes KyBaoCao.TU_NGAY into it. A read
    ''' therefore changes the control and never returns DbNull.
    ''' </summary>
    Public Property TU_NGAY() As Date
        Get
            If c1dTU_NGAY.ValueIsDbNull Then c1dTU_NGAY.Value = KyBaoCao.TU_NGAY
            Return c1dTU_NGAY.Value
        End Get
        Set(ByVal value As Date)
            c1dTU_NGAY.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Same fallback as TU_NGAY, using KyBaoCao.DEN_NGAY when the control is empty.
    ''' </summary>
    Public Property DEN_NGAY() As Date
        Get
            If c1dDEN_NGAY.ValueIsDbNull Then c1dDEN_NGAY.Value = KyBaoCao.DEN_NGAY
            Return c1dDEN_NGAY.Value
        End Get
        Set(ByVal value As Date)
            c1dDEN_NGAY.Value = value
        End Set
    End Property
    Public Property ID_LOAI_CT() As Integer
        Get
            Return cmbLoaiChungTu.SelectedValue
        End Get
        Set(ByVal value As Integer)
            cmbLoaiChungTu.SelectedValue = value
        End Set
    End Property
    Public Property SO_CT() As String
        Get
            Return txtSO_CT.Text
        End Get
        Set(ByVal value As String)
            txtSO_CT.Value = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property TIEN_MIN() As Decimal
        Get
            ' An empty amount box reads as 0, so the search receives 0 rather than null for an
            ' unset bound.
            If c1nTIEN_MIN.ValueIsDbNull Then Return 0.0 Else Return CDec(c1nTIEN_MIN.Value)
        End Get
        Set(ByVal value As Decimal)
            c1nTIEN_MIN.Value = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property TIEN_MAX() As Decimal
        Get
            If c1nTIEN_MAX.ValueIsDbNull Then Return 0.0 Else Return CDec(c1nTIEN_MAX.Value)
        End Get
        Set(ByVal value As Decimal)
            c1nTIEN_MAX.Value = value
        End Set
    End Property
    Public Property MA_TK() As String
        Get
            ' Every space is stripped, so a typed "111 1" is sent as "1111". The setter writes the
            ' text unchanged.
            Return cmbTaiKhoan.Text.Replace(" ", "")
        End Get
        Set(ByVal value As String)
            cmbTaiKhoan.Text = value
        End Set
    End Property
    Public Property MA_TKDUs() As String
        Get
            ' Spaces are stripped here in the same way as in MA_TK.
            Return cmbTaiKhoanDoiUng.Text.Replace(" ", "")
        End Get
        Set(ByVal value As String)
            cmbTaiKhoanDoiUng.Text = value
        End Set
    End Property
    Public Property BIT_TCTK() As Integer
        Get
            ' Packs two check boxes into flags: chkLA_TKN adds 1 and chkLA_TKC adds 2. Both
            ' checked gives 3, and neither gives 0.
            Dim n As Integer = 0
            If chkLA_TKN.Checked Then n += 1
            If chkLA_TKC.Checked Then n += 2
            Return n
        End Get
        Set(ByVal value As Integer)
            ' The setter only checks boxes for bits that are set and never unchecks one, so
            ' assigning 0 leaves the boxes as they were.
            If (value And 1) <> 0 Then chkLA_TKN.Checked = True
            If (value And 2) <> 0 Then chkLA_TKC.Checked = True
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property ID_DT() As Integer
        Get
            Return drdDoiTuong.ID
        End Get
        Set(ByVal value As Integer)
            drdDoiTuong.ID = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property ID_SP() As Integer
        Get
            Return drdSanPham.ID
        End Get
        Set(ByVal value As Integer)
            drdSanPham.ID = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property ID_KM() As Integer
        Get
            Return cmbKhoanMuc.SelectedValue
        End Get
        Set(ByVal value As Integer)
            cmbKhoanMuc.SelectedValue = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property ID_VV() As Integer
        Get
            Return cmbVuViec.SelectedValue
        End Get
        Set(ByVal value As Integer)
            cmbVuViec.SelectedValue = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property ID_YTP() As Integer
        Get
            Return cmbYeuToPhi.SelectedValue
        End Get
        Set(ByVal value As Integer)
            cmbYeuToPhi.SelectedValue = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property ID_LO() As Integer
        Get
            ' The lot id is kept in drdLoHang.Tag, not in an ID property, and is read through
            ' Db.GetValue with 0 as the fallback.
            Return Db.GetValue(Of Integer)(drdLoHang.Tag, 0)
        End Get
        Set(ByVal value As Integer)
            drdLoHang.Tag = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property ID_TT() As Integer
        Get
            Return cmbTienTe.SelectedValue
        End Get
        Set(ByVal value As Integer)
            cmbTienTe.SelectedValue = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property ID_NHOM_DT() As Integer
        Get
            Return cmbNhomDoiTuong.SelectedValue
        End Get
        Set(ByVal value As Integer)
            cmbNhomDoiTuong.SelectedValue = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property ID_NHOM_SP() As Integer
        Get
            Return cmbNhomNguonLuc.SelectedValue
        End Get
        Set(ByVal value As Integer)
            cmbNhomNguonLuc.SelectedValue = value
        End Set
    End Property
    Public Property ID_KHO() As Integer
        Get
            Return cmbKho.SelectedValue
        End Get
        Set(ByVal value As Integer)
            cmbKho.SelectedValue = value
        End Set
    End Property
    Public Property ID_NL() As Integer
        Get
            Return drdNguonLuc.ID
        End Get
        Set(ByVal value As Integer)
            drdNguonLuc.ID = value
        End Set
    End Property
    Public Property ID_DV() As Integer
        Get
            Return cmbDonVi.SelectedValue
        End Get
        Set(ByVal value As Integer)
            cmbDonVi.SelectedValue = value
        End Set
    End Property
    ''' <summary>
    ''' Tương tác với Form mẹ
    ''' </summary>
    Public Property ParentCall() As Boolean
        Get
            Return m_ParentCall
        End Get
        Set(ByVal value As Boolean)
            m_ParentCall = value
        End Set
    End Property
    Public Property DataSource() As DataTable
        Get
            Return m_DataSource
        End Get
        Set(ByVal value As DataTable)
            m_DataSource = value
        End Set
    End Property
    Public Property ColumnInfoString() As String
        Get
            Return m_ColumnInfoString
        End Get
        Set(ByVal value As String)
            m_ColumnInfoString = value
            ' Only a non-empty string is parsed, with entries split on ';' and parts split on ':'.
            ' Assigning an empty string keeps the previously parsed list in m_ColumnInfo.
            If Not m_ColumnInfoString.IsEmpty Then
                m_ColumnInfo = Dialogs.GetColumnInfo(m_ColumnInfoString, ";"c, ":"c)
            End If
        End Set
    End Property
    Public Property ColumnInfo() As List(Of DataField)
        Get
            ' Loaded lazily, first from this form's SettingName section. If that list is empty, it
            ' is replaced by the "Common" section's list, and that check runs on every read.
            If m_ColumnInfo Is Nothing Then
                m_ColumnInfo = LocaleHelper.CurrentLocale.GetList(Of DataField)(MyBase.SettingName, "ColumnInfo")
            End If
            If m_ColumnInfo.Count <= 0 Then
                m_ColumnInfo = LocaleHelper.CurrentLocale.GetList(Of DataField)("Common", "ColumnInfo")
            End If
            Return m_ColumnInfo
        End Get
        Set(ByVal value As List(Of DataField))
            m_ColumnInfo = value
        End Set
    End Property
    Public Overrides Function ActionLoadSettings() As Boolean
        ' Each option check box is tagged with its BIT_TKA member before MyBase.ActionLoadSettings
        ' runs, and the base result is returned unchanged.
        chkBIT_TKDU.Tag = BIT_TKA.BIT_TKDU
        chkBIT_CT.Tag = BIT_TKA.BIT_TKCT
        chkBIT_DT.Tag = BIT_TKA.BIT_TKDT
        chkBIT_SP.Tag = BIT_TKA.BIT_TKSP
        chkBIT_KM.Tag = BIT_TKA.BIT_TKKM
        chkBIT_VV.Tag = BIT_TKA.BIT_TKVV
        chkBIT_YTP.Tag = BIT_TKA.BIT_TKYTP
        Return MyBase.ActionLoadSettings()
    End Function
    ''' <summary>
    ''' Builds the query from the properties above, binds the result to FlexGroupData and applies
    ''' column formatting, currency-column visibility, subtotals and frozen columns. Any exception
    ''' is logged and shown in a message instead of propagating.
    ''' </summary>
    Public Sub SearchBiLL()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim SearchEngine As String = "spSearchTransaction"
            ' The detail option selects spSearchTransactionDetails and the listing option selects
            ' spSearchTransactionFullDetails. Otherwise the default spSearchTransaction is used.
            If optDetailView.Checked Then
                SearchEngine = "spSearchTransactionDetails"
            ElseIf optListingView.Checked Then
                SearchEngine = "spSearchTransactionFullDetails"
            Else
                SearchEngine = "spSearchTransaction"
            End If
            ' A nonzero ID_KHO or ID_NL overrides the view option and forces the full-details
            ' procedure.
            If (ID_KHO <> 0) Or ID_NL Then
                SearchEngine = "spSearchTransactionFullDetails"
            End If
            ' Every property getter runs while the list is built, so empty date boxes get filled
            ' from KyBaoCao at this point.
            Dim ps As New List(Of DbParameter)

            ps.Add(New DbParameter("@TU_NGAY", TU_NGAY, False))
            ps.Add(New DbParameter("@DEN_NGAY", DEN_NGAY, False))
            ps.Add(New DbParameter("@MA_TK", MA_TK, False))
            ps.Add(New DbParameter("@BIT_TCTK", BIT_TCTK, False))
            ps.Add(New DbParameter("@MA_TKDUs", MA_TKDUs, False))

            ps.Add(New DbParameter("@ID_LOAI_CT", ID_LOAI_CT, False))
            ps.Add(New DbParameter("@SO_CT", SO_CT, False))
            ps.Add(New DbParameter("@ONG_BA", txtONG_BA.Text, False))
            ps.Add(New DbParameter("@DIEN_GIAI", txtDIEN_GIAI.Text, False))
            ps.Add(New DbParameter("@TIEN_MIN", TIEN_MIN, False))
            ps.Add(New DbParameter("@TIEN_MAX", TIEN_MAX, False))
            ps.Add(New DbParameter("@ID_DV", ID_DV, False))
            ps.Add(New DbParameter("@ID_DT", ID_DT, False))
            ps.Add(New DbParameter("@ID_SP", ID_SP, False))
            ps.Add(New DbParameter("@ID_KM", ID_KM, False))
            ps.Add(New DbParameter("@ID_VV", ID_VV, False))
            ps.Add(New DbParameter("@ID_YTP", ID_YTP, False))
            ps.Add(New DbParameter("@ID_TT", ID_TT, False))
            ps.Add(New DbParameter("@ID_NHOM_DT", ID_NHOM_DT, False))
            ps.Add(New DbParameter("@ID_NHOM_SP", ID_NHOM_SP, False))
            ps.Add(New DbParameter("@ID_KHO", ID_KHO, False))
            ps.Add(New DbParameter("@ID_LO", ID_LO, False))
            ps.Add(New DbParameter("@ID_NL", ID_NL, False))

            'Thực thi truy vấn
            m_DataSource = Db.SelectTableSP(SearchEngine, ps, False)
            ' When the call returns Nothing, the script resource named after the procedure is
            ' executed (for example "spSearchTransaction.sql") and the call is repeated once. For
            ' the full-details procedure, BITvSoCai.sql and BITvSoCai2.sql run before it.
            If m_DataSource Is Nothing Then
                If SearchEngine = "spSearchTransactionFullDetails" Then
                    Db.ExecuteScriptEngineRessource("BITvSoCai.sql")
                    Db.ExecuteScriptEngineRessource("BITvSoCai2.sql")
                End If
                Db.ExecuteScriptEngineRessource(String.Format("{0}.sql", SearchEngine))
                m_DataSource = Db.SelectTableSP(SearchEngine, ps, False)
            End If
            If Not m_DataSource Is Nothing Then
                ' The view sort below names ID_LPS, so a result without that column gets one added
                ' with default 0. This lets the sort be set on any result shape.
                If m_DataSource.Columns.IndexOf("ID_LPS") < 0 Then
                    Dim column As New DataColumn("ID_LPS", GetType(Integer))
                    column.DefaultValue = 0
                    m_DataSource.Columns.Add(column)
                End If
                m_DataSource.DefaultView.Sort = "NGAY_CT,SO_CT,ID_LPS"
            End If
            ReportHelper.LocalizeReportSourceSet(m_DataSource)

            ' The grid is bound to DefaultView rather than the table itself, so the sort set above
            ' applies to the rows shown.
            FlexGroupData.Grid.DataSource = m_DataSource.DefaultView
            FlexGroupData.Grid.ScrollBars = ScrollBars.Both
            FlexGroupData.Visible = True
            FlexGroupData.AllowFiltering = True
            FlexGroupData.Grid.AutoResize = True
            ' Reading ColumnInfo may trigger its locale load here.
            If Not ColumnInfo Is Nothing Then FlexGroupData.Grid.FormatColumns(ColumnInfo, AutoSizeModeEnum.All)

            If m_DataSource.Rows.Count > 0 Then
                ' lblRecNo.Tag acts as the format string, with the row count filling {0}.
                lblRecNo.Text = String.Format(lblRecNo.Tag, m_DataSource.Rows.Count)
                lblRecNo.Visible = True

                Dim Col As Integer
                For Col = FlexGroupData.Grid.Cols.Fixed To FlexGroupData.Grid.Cols.Count - 1
                    ' Columns whose names end in "_NT" are hidden when cmbTienTe.NOI_TE is true
                    ' and shown otherwise.
                    If FlexGroupData.Grid.Cols.Item(Col).Name.EndsWith("_NT") Then FlexGroupData.Grid.Cols.Item(Col).Visible = Not cmbTienTe.NOI_TE
                Next
                FlexGroupData.Grid.AllowEditing = False
                FlexGroupData.Grid.AutoClipboard = True
                ' Subtotals are summed over the grid's current groups, and chkSubTotal.Checked is
                ' passed through as the last argument.
                FlexGroupData.Grid.SetupSubtotals(FlexGroupData.Groups, FlexGroupData.Groups, C1.Win.C1FlexGrid.AggregateEnum.Sum, chkSubTotal.Checked)
                FlexGroupData.Grid.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Both
                ' The frozen count is first set to SO_CT's index when that lies past the fixed
                ' columns, then raised to NGAY_CT's index only if that is larger. For example,
                ' with 1 fixed column, SO_CT at 3 and NGAY_CT at 2, the frozen count stays 3.
                Col = FlexGroupData.Grid.Cols.IndexOf("SO_CT")
                If Col > FlexGroupData.Grid.Cols.Fixed Then FlexGroupData.Grid.Cols.Frozen = Col
                Col = FlexGroupData.Grid.Cols.IndexOf("NGAY_CT")
                If Col > FlexGroupData.Grid.Cols.Frozen Then FlexGroupData.Grid.Cols.Frozen = Col
            Else
                ' An empty result hides the record counter but keeps the grid bound and visible.
                lblRecNo.Visible = False
            End If
        Catch ex As Exception
            ' The error is logged under this method's name, and its message is then shown to the
            ' user in a dialog.
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Dialogs.ThongBao("Xin Quý vị chú ý: " & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Finally
            ' Restores the cursor whether the search succeeded or failed.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
