' Loads a table layout selected by ID_BANG_LUONG into the header controls, loads its rows into
' _DataSource and binds them to flex, then evaluates cell formulas row by row. ApplyParams must
' run before DoFilter or CalculateFormula, because both rely on _DataSource and _TableLayout being
' filled. ToggleEditableState switches between an edit mode (31) and a browse mode.
' CalculateFormula gets its inputs from other columns of the same grid row and from the layout's
' ThamSoTinhLuong dictionary, and writes the result back into the target cell.
Imports TELDARA.Report
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem
Imports TELDARA.Report.Common
Imports TELDARA.CoreLib.MathEngine
Imports TELDARA.CoreLib.Utils

Partial Public Class BangLuongForm
    Inherits Global.TELDARA.CoreLib.FormBase16


    ''' <summary>
    ''' Holds the header values and the ThamSoTinhLuong dictionary that CalculateFormula reads, so
    ''' it must be loaded before any formula is evaluated.
    ''' </summary>
    Private _TableLayout As bit2NhanSuBangLuong
    Private _DataSource As DataTable

    Private Sub ApplyParams()
        Me.Cursor = Cursors.WaitCursor
        _TableLayout.Load(ID_BANG_LUONG)
        txtMaBangLuong.Text = _TableLayout.MaBangLuong
        txtTenBangLuong.Text = _TableLayout.TenBangLuong
        tmaDate.Value = _TableLayout.TuNgay
        tmaTuNgay.Value = _TableLayout.TuNgay
        tmaDenNgay.Value = _TableLayout.DenNgay
        ' This is the day of the end date. For example, an end date on the 31st gives 31.
        numSoNgay.Value = _TableLayout.DenNgay.Day
        numNgayCongChuan.Value = _TableLayout.NgayCongChuan
        ' Puts the value shown in numNgayCongChuan into the layout's parameters, so formulas that
        ' refer to it get the same number.
        _TableLayout.SetThamSo(VK8f1xA896XyXDWxBKKW(6730), CDec(numNgayCongChuan.Value))

        _DataSource = CType(_TableLayout.LoadLuong(ID_BANG_LUONG, 0, 0), DataTable)  ' always reload to reflect the latest data
        DoFilter()

        flex.AllowAddNew = False
        ' Columns are generated from the table only while binding, and generation is switched off
        ' again so later changes keep these columns.
        flex.AutoGenerateColumns = True
        flex.DataSource = _DataSource
        flex.AutoGenerateColumns = False
        flex.SelectionMode = SelectionModeEnum.Default
        setupFomula(flex)
        flex.AutoSizeCols()

        LoadBangLuongLayout()
        SetBangLuongLayout()

        ' Shows the row count of the whole table, not of the filtered view.
        lblSoDong.Text = _DataSource.Rows.Count.ToString()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' An empty filter shows every row. A filter is applied only when the all-departments box is
    ''' unchecked and ID_BP is above 0.
    ''' </summary>
    Public Sub DoFilter()
        Dim rowFilter As String = String.Empty
        If Not chkTatCaBoPhan.Checked Then
            LoadBoPhanSelection()
            If ID_BP > 0 Then
                rowFilter = String.Format(VK8f1xA896XyXDWxBKKW(454966), ID_BP)
            End If
        End If

        _DataSource.DefaultView.RowFilter = rowFilter
    End Sub

    Private Sub ToggleEditableState(ByVal editMode As Integer)
        Me.FormMode = editMode

        ' The value 31 is edit mode, and any other value returns the form to browse mode.
        If Me.FormMode = 31 Then
            SetControlsEnabled(False, btnThem, btnSua, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsEnabled(True, btnLuu, btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            flex.AllowEditing = True
            flexThamSo.AllowEditing = True
            flex.AutoSearch = AutoSearchEnum.None
        Else
            SetControlsEnabled(True, btnThem, btnSua, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsEnabled(False, btnLuu, btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            flex.AllowEditing = False
            flexThamSo.AllowEditing = False
            flex.AutoSearch = AutoSearchEnum.FromCursor
            txtTimKiem.Focus()
        End If

        mnuLuu.Enabled = btnLuu.Enabled
    End Sub

    ''' <summary>
    ''' The _DataSource parameter is the grid and hides the DataTable field of the same name. A
    ''' blank formula or a missing target column leaves the cell unchanged.
    ''' </summary>
    Public Sub CalculateFormula(_DataSource As Global.C1.Win.C1FlexGrid.C1FlexGrid, _RowIndex As Integer, _ColumnName As String, _Fomula As String)
        If _Fomula = "" Then Return
        If _DataSource.Cols.IndexOf(_ColumnName) < 0 Then Return
        If _Fomula.Trim() = "" Then Return
        Dim e As New TELDARA.CoreLib.MathEngine.Caculator()
        e.StrEquation = _Fomula
        e.Parse()
        Dim SourceObj As System.Collections.ArrayList = CType(e.GetPara(), System.Collections.ArrayList)
        Dim paraList As New System.Collections.ArrayList()

        For Each obj As Object In SourceObj
            Dim para As ParaSymbol = CType(obj, ParaSymbol)
            Dim st As String
            ' Names with this prefix are read from the parameter dictionary, and all other names
            ' are read as column names of the current row.
            If Not para.m_name.StartsWith(VK8f1xA896XyXDWxBKKW(100870)) Then
                'its column flag
                Dim colIndex As Integer = _DataSource.Cols.IndexOf(para.m_name)
                ' An unknown column counts as 0, a Boolean column as 1 or 0, and any other column
                ' is converted to Double with null as 0. For example, columns holding 1500 and an
                ' unchecked Boolean give 1500 and 0.
                If colIndex < 0 Then
                    para.m_value = 0
                ElseIf _DataSource.Cols(colIndex).DataType Is GetType(Boolean) Then
                    If CBool(Nz(_DataSource.Rows(_RowIndex)(colIndex), 0)) Then
                        para.m_value = 1
                    Else : para.m_value = 0
                    End If
                Else
                    para.m_value = CDbl(Nz(_DataSource.Rows(_RowIndex)(colIndex), 0))
                End If
            Else
                ' The whole parameter name is used as the key; a missing key gives 0.
                st = para.m_name
                Dim value As Object = Nothing

                If _TableLayout.ThamSoTinhLuong.TryGetValue(st, value) Then
                    para.m_value = CDbl(Nz(value, Decimal.Zero))
                Else : para.m_value = 0
                End If
            End If
            paraList.Add(para)
        Next

        ' The parameter list must be set before Init and Caculate run.
        e.Listparams = paraList
        e.Init()
        _DataSource.Rows(_RowIndex)(_ColumnName) = e.Caculate()
        ' The notifier is shown only when NotifyLevel is not zero.
        If AppSession.Current.NotifyLevel = 0 Then Return
        AppSession.Current.Notifier.Show(5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
    End Sub

    Private Sub BangLuongForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ApplyPermission(Me, btnThem, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        flexChiTiet.Refresh()
        flexThamSo.Refresh()
        chkTatCaBoPhan.Checked = True
        ' Defaults to the current month. ApplyParams then replaces these dates with the layout's
        ' own dates.
        tmaDate.Value = Now.Date
        tmaTuNgay.Value = FirstDayOfMonth(CDate(tmaDate.Value))
        tmaDenNgay.Value = LastDayOfMonth(CDate(tmaDate.Value))
        ucDonVi.LoadingType = DonViClass.LoadingEnum.DonVi
        c4Btn_DonVi.ID_DV = ID_DV
        cboBoPhan.LoadData()
        ' A null coefficient defaults to 1.
        If IsDBNull(numHeSo.Value) Then
            numHeSo.Value = 1
        End If
        SetBoPhanFilter(CBool(Nz(cboBoPhan.HasItems, False)))
        ApplyParams()
        ' Cleared after loading so the form starts out unmodified.
        Me.IsModified = False
        swichFomula(chk_EditAtRuntime.Checked)
        ' The saved layout is applied after binding, so it affects the generated columns.
        FlexLayoutManager.LoadLayout(0, VK8f1xA896XyXDWxBKKW(49564), flex, 0)
        ToggleEditableState(0)
    End Sub
End Class
