' Event handlers that switch how the list form is displayed and attach lookup lists to the detail
' search grid. The ribbon combo box picks one of three display modes, or a default view, and
' passes it the current record's key. Before that, GetCurrentID_DT is called so that dal holds the
' selected row's key. In KetQuaSearchChiTietGrid, each code column named by its UserData gets a
' lookup list from one of six shared DataTables. BeforeEdit opens the list with no filter, and
' ValidateEdit opens it again filtered by the text typed in the editor.
Imports TELDARA.CoreSystem
Partial Public Class DanhSachForm
    Inherits TELDARA.CoreLib.FormBase16


#Region "Members"

    ''' <summary>
    ''' Holds the current record's keys (UidMaSo, IntMaSo), which are read only after
    ''' GetCurrentID_DT has been called.
    ''' </summary>
    Private dal As bit2NhanSuHoSo
    ''' <summary>
    ''' These six tables are each passed to both grid edit handlers for their column group, so both
    ''' handlers work on the same data.
    ''' </summary>
    Private dtDanToc As DataTable
    Private dtQuanHuyen As DataTable
    Private dtQuocGia As DataTable
    Private dtTinhThanh As DataTable
    Private dtTonGiao As DataTable
    Private dtChinhSach As DataTable

#End Region

    Private Sub TimKiem_Load(sender As System.Object, e2 As System.EventArgs)
        ' Runs only when the grid's current column index lies inside 0 to Cols.Count - 1.
        If DanhSachGrid.Col >= 0 AndAlso DanhSachGrid.Col < DanhSachGrid.Cols.Count Then
            GetCurrentID_DT()
            ' Appending an empty string to the late-bound Text turns a Nothing value into an empty
            ' string before CStr.
            XuLy.ChangeTyp(CStr(sender.Text + ""), dal.UidMaSo, dal.IntMaSo, 0)
        End If
    End Sub

    Private Sub RibbonComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        ' Ignores selection changes made while data is loading, so filling the combo box does not
        ' start a display switch.
        If IsLoadingData Then
            Return
        End If
        GetCurrentID_DT()
        Dim strLoai As String = RibbonComboBox1.SelectedItem.Text
        ' The choice is matched on display text, so renaming a ribbon button's Text changes which
        ' branch runs.
        If strLoai = RibbonButtonLoai1.Text Then
            HienThiTheoLoai1(dal.UidMaSo)
        ElseIf strLoai = RibbonButtonLoai2.Text Then
            HienThiTheoLoai2(dal.UidMaSo)
        ElseIf strLoai = RibbonButtonLoai3.Text Then
            HienThiTheoLoai3(dal.UidMaSo)
        ElseIf DanhSachGrid.Tag + 0 = 15 Then
            HienThiMacDinh()
        End If
    End Sub

    Private Sub KetQuaSearchChiTietGrid_ValidateEdit(sender As System.Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        ' Dispatches on the column's UserData. Several columns share one lookup, for example
        ' MaTinhThanh2 and MaTinhThanh3 also use the province list.
        Select Case CStr(KetQuaSearchChiTietGrid.Cols(e.Col).UserData + "")
            Case "Ma_TonGiao"
                Dim frmTonGiaoSearch As New bit1TonGiao
                ' Passes the editor's current text, so the list opens filtered by what the user
                ' typed.
                frmTonGiaoSearch.SelectList(Me, KetQuaSearchChiTietGrid, dtTonGiao, "TonGiao_Key", "TonGiao_Column", KetQuaSearchChiTietGrid.Editor.Text)
            Case "Ma_QuocGia"
                Dim frmQuocGiaSearch As New TELDARA.Dictionary.QuocGiaClass
                frmQuocGiaSearch.SelectList(Me, KetQuaSearchChiTietGrid, dtQuocGia, "QuocGia_Key", "QuocGia_Column", KetQuaSearchChiTietGrid.Editor.Text)
            Case "MaQuanHuyen", "MaQuanHuyen2"
                Dim frmQuanHuyenSearch As New bit1QuanHuyen
                frmQuanHuyenSearch.SelectList(Me, KetQuaSearchChiTietGrid, dtQuanHuyen, "QuanHuyen_Key", "QuanHuyen_Column", 0, KetQuaSearchChiTietGrid.Editor.Text)
            Case "MaChinhSach"
                Dim frmChinhSachSearch As New bit1CheDoChinhSach
                frmChinhSachSearch.SelectList(Me, KetQuaSearchChiTietGrid, dtChinhSach, "ChinhSach_Key", "ChinhSach_Column", KetQuaSearchChiTietGrid.Editor.Text)
            Case "MaTinhThanh", "MaTinhThanh2", "MaTinhThanh3"
                Dim frmTinhThanhSearch As New TELDARA.Dictionary.TinhThanhPhoClass
                frmTinhThanhSearch.SelectList(Me, KetQuaSearchChiTietGrid, dtTinhThanh, "TinhThanh_Key", "TinhThanh_Column", KetQuaSearchChiTietGrid.Editor.Text)
            Case "Ma_DanToc"
                Dim frmDanTocSearch As New bit1DanToc
                frmDanTocSearch.SelectList(Me, KetQuaSearchChiTietGrid, dtDanToc, "DanToc_Key", "DanToc_Column", KetQuaSearchChiTietGrid.Editor.Text)
        End Select

    End Sub

    Private Sub KetQuaSearchChiTietGrid_BeforeEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        ' The cases mirror ValidateEdit but pass Nothing instead of editor text, so the list opens
        ' unfiltered when editing begins.
        Select Case CStr(KetQuaSearchChiTietGrid.Cols(e.Col).UserData + "")
            Case "Ma_TonGiao"
                Dim frmTonGiao As New bit1TonGiao
                frmTonGiao.SelectList(Me, KetQuaSearchChiTietGrid, dtTonGiao, "TonGiao_Key", "TonGiao_Column", Nothing)
            Case "MaQuanHuyen", "MaQuanHuyen2"
                Dim frmQuanHuyen As New bit1QuanHuyen
                frmQuanHuyen.SelectList(Me, KetQuaSearchChiTietGrid, dtQuanHuyen, "QuanHuyen_Key", "QuanHuyen_Column", 0, Nothing)
            Case "Ma_QuocGia"
                Dim frmQuocGia As New TELDARA.Dictionary.QuocGiaClass
                frmQuocGia.SelectList(Me, KetQuaSearchChiTietGrid, dtQuocGia, "QuocGia_Key", "QuocGia_Column", Nothing)
            Case "MaChinhSach"
                Dim frmChinhSach As New bit1CheDoChinhSach
                frmChinhSach.SelectList(Me, KetQuaSearchChiTietGrid, dtChinhSach, "ChinhSach_Key", "ChinhSach_Column", Nothing)
            Case "MaTinhThanh", "MaTinhThanh2", "MaTinhThanh3"
                Dim frmTinhThanh As New TELDARA.Dictionary.TinhThanhPhoClass
                frmTinhThanh.SelectList(Me, KetQuaSearchChiTietGrid, dtTinhThanh, "TinhThanh_Key", "TinhThanh_Column", Nothing)
            Case "Ma_DanToc"
                Dim frmDanToc As New bit1DanToc
                frmDanToc.SelectList(Me, KetQuaSearchChiTietGrid, dtDanToc, "DanToc_Key", "DanToc_Column", Nothing)
        End Select
    End Sub

End Class
