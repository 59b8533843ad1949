' Code-behind for a list form that switches between a browse mode and an add/edit mode, with the
' current mode held in TrangThai. Load initializes the base form, binds grdCauHinh to a table read
' from the layout XML file or, failing that, to dgList's data, and then starts the form in browse
' mode through SetTrangThai. The key handler, the closing handlers and SetTrangThai all read
' TrangThai. In add or edit mode, Escape cancels and closing the form asks for confirmation first.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Partial Public Class DanhSachForm
    Inherits FormBase16
#Region "Form Members"
    ''' <summary>
    ''' Table bound to grdCauHinh. It holds the first table of the layout file, or dgList's data
    ''' when the file is missing or has no rows.
    ''' </summary>
    Private _data As DataTable
    Private _bitNhanSuHoso As New bit2NhanSuHoSo
    Private _layoutFile As String
#End Region
#Region "Private Function"
    'Kiểm tra dữ liệu
    Private Function KiemTraDuLieu() As Boolean
        Dim result As Boolean
        Dim errorCount As Integer
        Dim message As String
        message = ""
        errorCount = 0
        ' VB's Trim turns Nothing into an empty string, so a missing value fails the same way as a
        ' blank one.
        If Trim(_bitNhanSuHoso.MA_DT) = "" Then
            errorCount += 1
            message &= ""
        End If
        If Trim(_bitNhanSuHoso.TEN_DT) = "" Then
            errorCount += 1
            message &= ""
        End If
        If Trim(_bitNhanSuHoso.ID_DV) = "" Then
            errorCount += 1
            message &= ""
        End If
        If Not _bitNhanSuHoso.KiemTraHopLe(_bitNhanSuHoso.TEN_DT, _bitNhanSuHoso.ID_DT) Then
            errorCount += 1
            message &= ""
        End If
        ' For example, if MA_DT is blank and TEN_DT is only spaces, errorCount is 2 and the
        ' function returns False.
        If errorCount > 0 Then
            If message <> "" Then
                ShowMessage("" & message, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            result = False
        Else
            result = True
        End If
        Return result
    End Function
    ''' <summary>
    ''' Only fsAdd and fsEdit count as editing, so any other value, such as the 0 passed from Load,
    ''' puts the form into browse mode.
    ''' </summary>
    Private Sub SetTrangThai(ByVal trangThaiMoi As Integer)
        Dim laSua As Boolean
        Dim loai As String
        Me.TrangThai = trangThaiMoi
        laSua = False
        If Me.TrangThai = enmFormState.fsAdd Or Me.TrangThai = enmFormState.fsEdit Then
            laSua = True
        End If
        ' These two calls are complementary: Sua, Them and Xoa are enabled in browse mode, and Luu
        ' and Huy are enabled only while editing.
        Me.SetButtonsEnabled(Not laSua, Me.btnSua, Me.btnThem, Me.btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Me.SetButtonsEnabled(laSua, Me.btnLuu, Me.btnHuy, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Me.lblGHI_CHU.Visible = laSua
        Me.lblLuuY.Visible = laSua
        Me.lblHuongDan.Visible = laSua
        Me.txtTimKiem.Visible = Not laSua
        ' While editing, auto-search is switched off so that typing in dgList does not move the
        ' cursor by search. In browse mode, focus goes to the search box.
        If laSua Then
            Me.dgList.AutoSearch = AutoSearchEnum.None
            Me.BatDauSua()
            Me.dgList.Focus()
        Else
            Me.dgList.AutoSearch = AutoSearchEnum.FromCursor
            Me.txtTimKiem.Focus()
        End If
        Me.dgList.AllowEditing = laSua
        Me.pnlNhap.Enabled = laSua
        Me.dgList.Cols("").AllowEditing = laSua
        ' The option checkbox is cleared on every state change, so txtGhiChu always ends up
        ' disabled here.
        Me.chkTuyChon.Checked = False
        Me.txtGhiChu.Enabled = Me.chkTuyChon.Checked
        ' The selected type is compared as a string with LoaiA and LoaiB. Any other value leaves
        ' both detail grids as they are.
        loai = CStr(Me.cboLoai.SelectedValue)
        If loai = CStr(Me.LoaiA) Then
            If laSua Then
                Me.grdChiTiet1.Focus()
            Else
                Me.dgList.Focus()
            End If
            Me.grdChiTiet1.AllowEditing = laSua
        ElseIf loai = CStr(Me.LoaiB) Then
            If laSua Then
                Me.grdChiTiet2.AllowEditing = laSua
            Else
                Me.dgList.Focus()
            End If
            Me.grdChiTiet2.AllowEditing = laSua
        End If
    End Sub
    Private Sub DanhSachForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ds As DataSet
        Me.KhoiTaoForm(Me, Me.btnThem, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Me.ucThongTin.Initialize()
        InitButtonTag()
        'Đọc layout
        If My.Computer.FileSystem.FileExists(_layoutFile) Then
            ds = New DataSet()
            ' XmlReadMode.Auto infers or reads the schema, and only the first table in the file is
            ' used.
            ds.ReadXml(_layoutFile, XmlReadMode.Auto)
            If ds IsNot Nothing Then
                If ds.Tables.Count > 0 Then
                    _data = ds.Tables(0)
                End If
            End If
        End If
        ' The grid's own data is the fallback when there is no layout file or the layout table is
        ' empty.
        If _data Is Nothing OrElse _data.Rows.Count <= 0 Then
            _data = CType(Me.dgList.LayDuLieu(), DataTable)
        End If
        Me.grdCauHinh.LayDuLieu()
        Me.grdCauHinh.DataSource = _data
        Me.grdCauHinh.AutoSizeColumns(Nothing, AutoSizeModeEnum.AllCells)
        Me.pnlTimKiem.GanLuoi(Me.dgList, Me.pnlTimKiem)
        LoadComboData()
        Me.pnlTrai.MinWidth = 305
        Me.pnlTrai.Width = 305
        ' DataChanged is reset after binding so that the initial load does not count as a user
        ' change.
        Me.DataChanged = False
        SetTrangThai(0)
    End Sub
    Private Sub DanhSachForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Each shortcut runs its button handler only when that button is enabled and, for most
        ' keys, visible.
        If e.KeyCode = Keys.F12 And Me.btnLuu.Enabled And Me.btnLuu.Visible Then
            btnLuu_Click(Me.btnLuu, e)
        ElseIf e.KeyCode = Keys.F10 And Me.btnDong.Enabled Then
            btnDong_Click(Me.btnDong, e)
        ElseIf e.KeyCode = Keys.F8 And Me.btnIn.Enabled And Me.btnIn.Visible Then
            btnIn_Click(Me.btnIn, e)
        ElseIf e.KeyCode = Keys.F3 And Me.btnThem.Enabled And Me.btnThem.Visible Then
            btnThem_Click(Me.btnThem, e)
        ElseIf e.KeyCode = Keys.F4 And Me.btnSua.Enabled And Me.btnSua.Visible Then
            btnSua_Click(Me.btnSua, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.TrangThai = enmFormState.fsAdd Or Me.TrangThai = enmFormState.fsEdit Then
                btnHuy_Click(Me.btnHuy, e)
            Else
                btnDong_Click(Me.btnDong, e)
            End If
        Else
            ' Keys not handled above are passed to ProcessFormKey.
            ProcessFormKey(CType(sender, Form), e)
        End If
    End Sub
    Private Sub DanhSachForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.TrangThai = enmFormState.fsAdd Or Me.TrangThai = enmFormState.fsEdit Then
            ' Answering No cancels the close and keeps any unsaved edits.
            If ShowMessage(XacNhanThoat(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub DanhSachForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.frmChiTiet IsNot Nothing Then
            Me.frmChiTiet.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Uses the EventHandler signature so it can be attached as an event handler; it reloads
    ''' through LoadList.
    ''' </summary>
    Private Sub RefreshList(ByVal sender As Object, ByVal e As EventArgs)
        Me.LoadList()
    End Sub
#End Region
End Class
