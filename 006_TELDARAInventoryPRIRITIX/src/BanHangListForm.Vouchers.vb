' Drives a document list with a summary grid (flexPhatSinh) bound to m_dtPSTH and a detail grid
' (flexChiTiet) that shows the lines of the selected summary row. Moving the selection reloads the
' details, and list, dataset and totals events rebuild the summed subtotal groups; both are
' skipped while m_IsIgnoreRowChanged is set. Documents open in an editing form whose DataChanged
' event comes back to OnDataChanged, which deletes, updates or appends the summary row with the
' same ID_PS. ChuyenLoaiChungTu changes a document's type and removes its row from the list.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Inventory
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid.Util
Imports TELDARA.Transaction
Partial Public Class BanHangListForm
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' When Type is 0, the ID comes from the current summary row, and a DBNull cell gives 0. If the
    ''' cursor is on a header row or the grid is empty, Type stays 0. Nothing loads while the detail
    ''' pane is collapsed or the summary grid is unbound. For example, a current row with ID 57
    ''' loads the lines of document 57.
    ''' </summary>
    Private Sub RefreshDetails(Optional ByVal Type As Integer = 0)
        If SplitContainer1.Panel2Collapsed Or flexPhatSinh.DataSource Is Nothing Then Exit Sub
        If Type = 0 Then
            If flexPhatSinh.Row >= flexPhatSinh.Rows.Fixed AndAlso flexPhatSinh.Rows.Count - flexPhatSinh.Rows.Fixed > 0 Then
                Type = CInt(IIf(IsDBNull(flexPhatSinh(flexPhatSinh.Row, _colID_PS)), 0, flexPhatSinh(flexPhatSinh.Row, _colID_PS)))
            End If
        End If
        m_dtPSCT = _goodsGenerator.GetList(Type, False, False, False, False, False)

        flexChiTiet.DataSource = m_dtPSCT
        AutoFitAll(flexChiTiet, Nothing, AutoSizeModeEnum.AllCells)
        ' Each rebind sets the _colTienNT and _colGiaNT columns to show only while chkTienNT is
        ' checked.
        flexChiTiet.Cols(_colTienNT).Visible = chkTienNT.Checked
        flexChiTiet.Cols(_colGiaNT).Visible = chkTienNT.Checked
    End Sub
    ''' <summary>
    ''' Runs only if Rebind is passed or ReLoad is set. The order is: reload the grid, load the
    ''' details of the new current row, clear m_IsIgnoreRowChanged so the change handlers run again,
    ''' then do one explicit grouping pass.
    ''' </summary>
    Private Sub UpdateTotals(Optional ByVal Rebind As Boolean = False)
        If Not Rebind And Not ReLoad Then Exit Sub

        LoadGridWithWaitWindow()
        RefreshDetails()
        SetActionState(12)
        m_IsIgnoreRowChanged = False
        AddGroup(flexPhatSinh, TotalOn, GroupOn, AggregateEnum.Sum, chkSubTotal.Checked)
    End Sub
    ''' <summary>
    ''' GroupOn is stored in _currentCode and TotalOn in _currentName. AddGroup takes TotalOn first,
    ''' then GroupOn.
    ''' </summary>
    Public Property GroupOn() As String
        Get
            Return _currentCode
        End Get
        Set(ByVal Value As String)
            _currentCode = Value
        End Set
    End Property
    Public Property TotalOn() As String
        Get
            Return _currentName
        End Get
        Set(ByVal Value As String)
            _currentName = Value
        End Set
    End Property
    ''' <summary>
    ''' This handler and the next two share one guard. They rebuild the Sum subtotals, with
    ''' chkSubTotal passed to AddGroup, but only when suppression is off and the grid has a data
    ''' source.
    ''' </summary>
    Private Sub OnTotalsRefresh(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_IsIgnoreRowChanged Then Exit Sub
        If flexPhatSinh.DataSource Is Nothing Then Exit Sub
        AddGroup(flexPhatSinh, TotalOn, GroupOn, AggregateEnum.Sum, chkSubTotal.Checked)
    End Sub

    Private Sub OnSourceListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        If m_IsIgnoreRowChanged Then Exit Sub
        If flexPhatSinh.DataSource Is Nothing Then Exit Sub
        AddGroup(flexPhatSinh, TotalOn, GroupOn, AggregateEnum.Sum, chkSubTotal.Checked)
    End Sub

    Private Sub OnDataSetChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_IsIgnoreRowChanged Then Exit Sub
        If flexPhatSinh.DataSource Is Nothing Then Exit Sub
        AddGroup(flexPhatSinh, TotalOn, GroupOn, AggregateEnum.Sum, chkSubTotal.Checked)
    End Sub

    ''' <summary>
    ''' A change of selection range reloads the detail grid unless updates are suppressed.
    ''' </summary>
    Private Sub OnGridRangeChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        If m_IsIgnoreRowChanged Then Exit Sub
        RefreshDetails()
    End Sub

    Private Sub OnAddItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Type 12 needs a selected data row with a nonzero ID. Otherwise OpenVoucherForm returns
        ' without opening anything.
        OpenVoucherForm(12)
    End Sub

    Public Sub ChuyenLoaiChungTu()
        If flexPhatSinh.Row < 0 Or flexPhatSinh.Rows.Count - flexPhatSinh.Rows.Fixed <= 0 Then Exit Sub
        Dim id_ps As Integer = CInt(GetDataValue(flexPhatSinh(flexPhatSinh.Row, _colID_PS), 0))
        ' A nonzero ID needs a Yes on the prompt. An empty ID goes straight to picking the new
        ' type.
        If Not DataHelper.IsEmpty(id_ps) Then
            If MsgBoxA("Bạn có muốn chuyển loại chứng từ của phát sinh đang chọn?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then
                Exit Sub
            End If
        End If
        Dim cls As New ChungTuClass
        Dim m_Row As DataRow = CType(cls, LoaiChungTuClass).SelectList(Me, flexPhatSinh, _lookupTable, TABLE_NAME, ID_NAME, Nothing)
        ' Cancelling the type pick returns Nothing and leaves the list unchanged.
        If m_Row Is Nothing Then Exit Sub
        ' Only when CanConvertDocType agrees is the row removed. AcceptChanges then commits every
        ' pending change in m_dtPSTH, this removal included.
        If CanConvertDocType(id_ps, CInt(m_Row.Item(ID_LOAI_CT))) Then
            flexPhatSinh.RemoveItem(flexPhatSinh.Row)
            m_dtPSTH.AcceptChanges()
        End If
    End Sub

    Private Overloads Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub
    Private Sub OnDataChanged(ByVal e As TELDARA.CoreLib.DataActionEventArgs)
        Try
            ' The ID is read from e.Data by late binding, through the property named by the
            ' _colID_PS value. FindRow searches only from the first data row, so a miss returns
            ' -1.
            Dim row As Integer = flexPhatSinh.FindRow(CallByName(e.Data, _colID_PS, CallType.Get), flexPhatSinh.Rows.Fixed, flexPhatSinh.Cols(_colID_PS).Index, False)

            ' On Delete, the row is removed only if it was found. Any other action overwrites a
            ' found row from e.Data, or appends a new row for an unknown ID.
            If e.DataAction = DataActions.Delete Then
                If row >= flexPhatSinh.Rows.Fixed Then
                    flexPhatSinh.Rows.Remove(row)
                End If
            ElseIf row >= 0 Then
                ImportRowObject(flexPhatSinh.Rows(row), e.Data)
            Else
                Dim newRow As Row = flexPhatSinh.Rows.Add()
                ImportRowObject(newRow, e.Data)
                ' New rows get today's date in both NGAY_CT and NGAY_HT.
                newRow("NGAY_CT") = Now.Date
                newRow("NGAY_HT") = Now.Date
                newRow("MA_LOAI_CT") = GetUserName()
                newRow("TABLE_NAME") = lblUnlocked.Image
            End If
        Catch ex As Exception
            ' Failures are shown in a message box and are not passed back to the form that raised
            ' the event.
            MsgBoxA(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
    Private Sub OpenVoucherForm(ByVal FormType As Integer)
        Dim m_ID_PS As Integer = 0
        ' Type 21 opens with ID 0 and does not look at the selection.
        If FormType = 21 Then
            m_ID_PS = 0
        Else
            If flexPhatSinh.Row < flexPhatSinh.Rows.Fixed Then Exit Sub
            m_ID_PS = CInt(GetDataValue(flexPhatSinh(flexPhatSinh.Row, _colID_PS), 0))
            If m_ID_PS = 0 Then Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' The document type and ID are saved through SetSavedId before the form opens.
        SetSavedId(_voucher.ID_LOAI_CT, m_ID_PS)
        ' BanHangDichDanhForm is used only when m_FormType equals that class's name. Every other
        ' value opens BanHangForm with the same settings.
        If m_FormType = GetType(BanHangDichDanhForm).Name Then
            Dim frmDichDanh As New BanHangDichDanhForm
            frmDichDanh.ParameterString = Me.ParameterString
            frmDichDanh.m_TienNT = chkTienNT.Checked
            frmDichDanh.m_ID_LOAI_CT = _voucher.ID_LOAI_CT
            frmDichDanh.m_ID_PS = m_ID_PS
            frmDichDanh.SetFormActionState(FormType)
            ' The warehouse ID comes from c1dMaKho.Tag, with 0 as the fallback passed to
            ' GetDataValue.
            frmDichDanh.m_ID_KHO = CInt(GetDataValue(c1dMaKho.Tag, 0))
            frmDichDanh.m_MA_KHO = c1dMaKho.Text
            ' m_dtINDEX gets only the ID column of the current DefaultView. Rows hidden by its
            ' filter are left out, and the view's sort order is kept.
            frmDichDanh.m_dtINDEX = m_dtPSTH.DefaultView.ToTable(INDEX_TABLE_NAME, False, New String() {_colID_PS})
            frmDichDanh.m_ID_PS = m_ID_PS
            ' This handler is how edits made in the form reach this grid.
            AddHandler frmDichDanh.DataChanged, AddressOf OnDataChanged
            ShowFormDialog(frmDichDanh, Me, "", False, FormStartPosition.CenterScreen)
        Else
            Dim frm As New BanHangForm
            frm.ParameterString = Me.ParameterString
            frm.m_TienNT = chkTienNT.Checked
            frm.m_ID_LOAI_CT = _voucher.ID_LOAI_CT
            frm.m_ID_PS = m_ID_PS
            frm.SetFormActionState(FormType)
            frm.m_ID_KHO = CInt(GetDataValue(c1dMaKho.Tag, 0))
            frm.m_MA_KHO = c1dMaKho.Text
            frm.m_dtINDEX = m_dtPSTH.DefaultView.ToTable(INDEX_TABLE_NAME, False, New String() {_colID_PS})
            frm.m_ID_PS = m_ID_PS
            AddHandler frm.DataChanged, AddressOf OnDataChanged
            ShowFormDialog(frm, Me, "", False, FormStartPosition.CenterScreen)
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub OnOpenVoucherClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Type 21 opens the form with ID 0.
        OpenVoucherForm(21)
    End Sub
End Class
