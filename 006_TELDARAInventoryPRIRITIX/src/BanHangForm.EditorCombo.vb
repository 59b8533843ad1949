' Sets up the form's grid GridDebit and any grid passed in. setviewMA_KHO hides the MA_KHO column
' while the form is locked or a header code is set, and shows it otherwise. setupEditorCombo
' attaches auto-completing dropdown editors to the account, party, source and product columns.
' Each lookup table is cached in a form field and refetched only when it is missing, empty or a
' refresh is forced. IsReload is cleared afterwards.
Imports TELDARA.CoreLib
Imports TELDARA.Report.Common
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports TELDARA.Inventory
Imports TELDARA.Transaction
Imports TELDARA.Controls
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports TELDARA.Resources

''' <summary>
''' MO TA : Tạo hóa đơn và Phiếu xuất kho
''' </summary>
''' <remarks></remarks>
''' 
Partial Public Class BanHangForm
    Inherits FormBase16

#Region "Members"


#End Region


    ''' <summary>
    ''' If the form is locked, the column is hidden whatever the header holds. Otherwise it is
    ''' visible only while txtMA_KHO.Tag is 0, so rows can carry their own code.
    ''' </summary>
    Public Sub setviewMA_KHO()
        If _isLocked Then
            'Ẩn Đi
            GridDebit.Cols(C_MA_KHO_FIELD).Visible = False
            Return
        End If

        ' Nz maps a Nothing Tag to 0, so an unset header counts the same as a header with no code
        ' chosen.
        If Nz(txtMA_KHO.Tag, 0) = 0 Then
            GridDebit.Cols(C_MA_KHO_FIELD).Visible = True
        Else
            GridDebit.Cols(C_MA_KHO_FIELD).Visible = False
        End If
    End Sub

#Region "Methods"


    ''' <summary>
    ''' Soan dung combo editor cho cac cot cua luoi
    ''' </summary>
    ''' <param name="GridObject"></param>
    ''' <remarks></remarks>
    Public Sub setupEditorCombo(ByRef GridObject As Object, Optional ByVal _reNew As Boolean = False)
        ' myCombo and GridObject are Object, so the property assignments below are late-bound and
        ' a wrong member name fails only at run time.
        Dim myCombo As Object
        Dim s_ColumnName As String
        Dim myColumn As C1.Win.C1FlexGrid.Column

        '***************************************************************
        'TAI KHOAN
        '***************************************************************
        If (AccountTable Is Nothing OrElse AccountTable.Rows.Count <= 0) Or _reNew Then
            ' The table is fetched when it is absent, has zero rows, or _reNew is True. For
            ' example, a cached table with 0 rows is refetched even when _reNew is False.
            AccountTable = _account.LoadTaiKhoanTable(C_TK_LOAI)
        End If

        ' One combo instance serves all four account columns, so they share one list and one data
        ' source.
        myCombo = New TELDARA.Controls.ComboBoxControl
        myCombo.AutoCompletion = True
        myCombo.DisplayMember = C_MA_TK_FIELD
        myCombo.ValueMember = C_MA_TK_FIELD
        myCombo.DataSource = AccountTable
        myCombo.DropDownWidth = 150

        s_ColumnName = C_TAI_KHOAN_FIELD
        'Bind chuỗi combo vào cột combo
        myColumn = GridObject.Cols(s_ColumnName)
        ' Columns the grid lacks are skipped, so the same routine can serve grids with different
        ' column sets.
        If myColumn IsNot Nothing Then
            myColumn.Editor = myCombo
        End If

        s_ColumnName = C_TK_NO_FIELD
        If GridObject.Cols(s_ColumnName) IsNot Nothing Then
            GridObject.Cols(s_ColumnName).Editor = myCombo
        End If

        s_ColumnName = C_TK_CO_FIELD
        myColumn = GridObject.Cols(s_ColumnName)
        If myColumn IsNot Nothing Then
            myColumn.Editor = myCombo
        End If

        s_ColumnName = C_TK_THUE_FIELD
        If GridObject.Cols(s_ColumnName) IsNot Nothing Then
            GridObject.Cols(s_ColumnName).Editor = myCombo
        End If

        '***************************************************************
        'DOI TUONG
        '***************************************************************
        If (_objectTable Is Nothing OrElse _objectTable.Rows.Count <= 0) Or _reNew Then
            _objectTable = _salesCustomer.LoadDoiTuongList(CType(m_BIT_LOAI_DT, eLoaiDoiTuong), False)
        End If

        myCombo = New TELDARA.Controls.ComboBoxControl
        myCombo.AutoCompletion = True
        myCombo.DisplayMember = C_MA_DOI_TUONG_FIELD
        myCombo.ValueMember = C_MA_DOI_TUONG_FIELD
        myCombo.DataSource = _objectTable
        myCombo.DropDownWidth = 150

        s_ColumnName = C_MA_DOI_TUONG_FIELD
        ' This column is assigned without the IsNot Nothing check used elsewhere, so the grid must
        ' contain it.
        GridObject.Cols(s_ColumnName).Editor = myCombo

        s_ColumnName = C_DOI_TUONG_NO_FIELD
        If GridObject.Cols(s_ColumnName) IsNot Nothing Then
            GridObject.Cols(s_ColumnName).Editor = myCombo
        End If

        s_ColumnName = C_DOI_TUONG_CO_FIELD
        If GridObject.Cols(s_ColumnName) IsNot Nothing Then
            GridObject.Cols(s_ColumnName).Editor = myCombo
        End If

        '***************************************************************
        'NGUON LUC
        '***************************************************************
        If (m_dtNL Is Nothing OrElse m_dtNL.Rows.Count <= 0) Or _reNew Then
            ' The source list is loaded for _lastSavedId and cached. A later change to
            ' _lastSavedId takes effect only when the cache is empty or _reNew is passed.
            m_dtNL = _fundSource.SelectSourceList(_lastSavedId)
        End If

        myCombo = New TELDARA.Controls.ComboBoxControl
        myCombo.AutoCompletion = True
        myCombo.DisplayMember = "MA_SP"
        myCombo.ValueMember = "MA_SP"
        myCombo.DataSource = m_dtNL
        myCombo.DropDownWidth = 150

        s_ColumnName = "MA_SP"
        If GridObject.Cols(s_ColumnName) IsNot Nothing Then
            GridObject.Cols(s_ColumnName).Editor = myCombo
        End If

        '***************************************************************
        'SAN PHAM
        '***************************************************************
        If (ProductTable Is Nothing OrElse ProductTable.Rows.Count <= 0) Or _reNew Then
            ' This uses the same loader as the sources, with C_NL_SAN_PHAM, but keeps a separate
            ' cached table and combo. Both combos display and store the MA_SP column.
            ProductTable = _fundSource.SelectSourceList(C_NL_SAN_PHAM)
        End If

        myCombo = New TELDARA.Controls.ComboBoxControl
        myCombo.AutoCompletion = True
        myCombo.DisplayMember = "MA_SP"
        myCombo.ValueMember = "MA_SP"
        myCombo.DataSource = ProductTable
        myCombo.DropDownWidth = 150

        s_ColumnName = C_SAN_PHAM_FIELD
        If GridObject.Cols(s_ColumnName) IsNot Nothing Then
            GridObject.Cols(s_ColumnName).Editor = myCombo
        End If

        ' IsReload is cleared only after every editor has been attached.
        IsReload = False
    End Sub

#End Region


End Class
