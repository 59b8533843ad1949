' Attaches lookup combo-box editors to the entry grid's code columns and toggles which grid
' columns are visible. setupEditorCombo fills four cached tables (accounts, objects, resources and
' the MA_SP source) only when they are missing, empty or a rebuild is forced, then clears Reload.
' SwitchView runs on load outside edit mode and uses _hasAccessRightL to choose between the
' Tag-prefixed columns and the MA_VV/MA_THIET_BI pair. The setview methods show a grid column only
' while its matching header control holds zero.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Partial Public Class NhapKhoForm
    Inherits FormBase16


#Region "Declaration"


#End Region

#Region "Support Editor"

    ''' <summary>
    ''' sender is late-bound, so it must expose getColumn(name); columns it lacks are skipped,
    ''' except MA_DT.
    ''' </summary>
    Public Sub setupEditorCombo(ByRef sender As Object, Optional _reNew As Boolean = False)
        Dim cmb As Object
        Dim tmp_MA As String
        Dim col As C1.Win.C1FlexGrid.Column

        ' Passing _reNew = True re-queries even when the cached table already holds rows.
        If _gridTable Is Nothing OrElse _gridTable.Rows.Count <= 0 Or _reNew Then
            _gridTable = Account.LAY_TK("CONG_NO")
        End If

        ' Each lookup gets a fresh combo, and that one instance is shared by every column in its
        ' group, so TK_NO and TK_CO edit against the same list.
        cmb = New TELDARA.Controls.ComboBoxControl
        cmb.usingTextBox = True
        cmb.DisplayMember = "SO_TK"
        cmb.ValueMember = "SO_TK"
        cmb.datasource = _gridTable
        cmb.ColumnWidth = 150

        tmp_MA = "TK_NO"
        col = sender.getColumn(tmp_MA)
        If col IsNot Nothing Then
            col.Editor = cmb
        End If

        tmp_MA = "TK_CO"
        If sender.getColumn(tmp_MA) IsNot Nothing Then
            sender.getColumn(tmp_MA).Editor = cmb
        End If


        ' The object list depends on m_BIT_LOAI_DT, so a type change needs _reNew to refresh it.
        If ObjectTable Is Nothing OrElse ObjectTable.Rows.Count <= 0 Or _reNew Then
            ObjectTable = _currentSalesPartner.getDataTable(CType(m_BIT_LOAI_DT, eLoaiDoiTuong), False)
        End If

        cmb = New TELDARA.Controls.ComboBoxControl
        cmb.usingTextBox = True
        cmb.DisplayMember = "MA_DT"
        cmb.ValueMember = "MA_DT"
        cmb.datasource = ObjectTable
        cmb.ColumnWidth = 150

        tmp_MA = "MA_DT"
        sender.getColumn(tmp_MA).Editor = cmb

        tmp_MA = "MA_KH"
        If sender.getColumn(tmp_MA) IsNot Nothing Then
            sender.getColumn(tmp_MA).Editor = cmb
        End If

        tmp_MA = "MA_NHACC"
        If sender.getColumn(tmp_MA) IsNot Nothing Then
            sender.getColumn(tmp_MA).Editor = cmb
        End If


        If _resourceTable Is Nothing OrElse _resourceTable.Rows.Count <= 0 Or _reNew Then
            _resourceTable = _currentFundingSource.getTable(m_BIT_LOAI_NL)
        End If

        cmb = New TELDARA.Controls.ComboBoxControl
        cmb.usingTextBox = True
        cmb.DisplayMember = "MA_NL"
        cmb.ValueMember = "MA_NL"
        cmb.datasource = _resourceTable
        cmb.ColumnWidth = 150

        tmp_MA = "MA_NL"
        If sender.getColumn(tmp_MA) IsNot Nothing Then
            sender.getColumn(tmp_MA).Editor = cmb
        End If


        ' This table is keyed on MA_NL but edits the MA_SP column.
        If _contractTable2 Is Nothing OrElse _contractTable2.Rows.Count <= 0 Or _reNew Then
            _contractTable2 = _currentFundingSource.DDM_NGUON_LUC("THIET_BI")
        End If

        cmb = New TELDARA.Controls.ComboBoxControl
        cmb.usingTextBox = True
        cmb.DisplayMember = "MA_NL"
        cmb.ValueMember = "MA_NL"
        cmb.datasource = _contractTable2
        cmb.ColumnWidth = 150

        tmp_MA = "MA_SP"
        If sender.getColumn(tmp_MA) IsNot Nothing Then
            sender.getColumn(tmp_MA).Editor = cmb
        End If

        ' Cleared only after every editor has been assigned.
        Reload = False

    End Sub


#End Region


#Region "ColumnEvent"

    Private Sub OnFormLoad2(sender As Object, e As EventArgs)
        If Not isEditMode Then
            SwitchView()
        End If
    End Sub

    Public Sub SwitchView()
        ' Appending "" makes a Nothing Tag an empty prefix; with Tag "A" the first key is
        ' "ATK_CONGNO".
        Dim g As Object = grid.Tag + ""
        Dim C As String = ""

        C = g & "TK_CONGNO"
        If grid.Cols.IndexOf(C) >= 0 Then
            grid.Cols(C).Visible = _hasAccessRightL
        End If

        C = g & "TK_VAT"
        If grid.Cols.IndexOf(C) >= 0 Then
            ' TK_VAT borrows MA_VV's format, as MA_THUE borrows MA_THIET_BI's below.
            grid.Cols(C).Format = grid.Cols("MA_VV").Format
            grid.Cols(C).Visible = _hasAccessRightL
        End If


        C = g & "MA_THUE"
        If grid.Cols.IndexOf(C) >= 0 Then
            grid.Cols(C).Format = grid.Cols("MA_THIET_BI").Format
            grid.Cols(C).Visible = _hasAccessRightL
        End If

        C = g & "MA_HD_PO"
        If grid.Cols.IndexOf(C) >= 0 Then
            grid.Cols(C).Visible = _hasAccessRightL
        End If


        ' With the right granted and chkDVT_QD unchecked, these two hide while the prefixed
        ' columns show; without the right, they always show.
        grid.Cols("MA_VV").Visible = Not _hasAccessRightL Or chkDVT_QD.Checked
        grid.Cols("MA_THIET_BI").Visible = Not _hasAccessRightL Or chkDVT_QD.Checked

    End Sub

    Public Sub setviewMA_KHO()
        ' Value + 0 forces a numeric compare, so zero means no header value and each row must
        ' supply its own.
        If cmbMA_KHO.Value + 0 = 0 Then
            grid.Cols("MA_KHO").Visible = True
            Return
        End If

        grid.Cols("MA_KHO").Visible = False

    End Sub

    Public Sub setviewMA_KHO_NHAN()
        ' A hidden header combo always hides the column, whatever its value.
        If cmbMA_KHO_NHAN.Visible AndAlso cmbMA_KHO_NHAN.Value + 0 = 0 Then
            grid.Cols("MA_KHO_NHAN").Visible = True
            Return
        End If

        grid.Cols("MA_KHO_NHAN").Visible = False

    End Sub

    Public Sub setviewMA_SP()
        ' Same rule as above, driven by txtMA_SP.
        If txtMA_SP.Visible AndAlso txtMA_SP.Value + 0 = 0 Then
            grid.Cols("MA_SP").Visible = True
            Return
        End If

        grid.Cols("MA_SP").Visible = False
    End Sub


#End Region


End Class
