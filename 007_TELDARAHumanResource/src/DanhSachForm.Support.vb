''' <summary>
''' What DanhSachForm's pieces call and no piece writes. Names that stand for a control of the
''' layout return it (list grid, column grid, toolbar buttons, photo panel, detail panel, edit box,
''' record tab); the others are the grids, buttons and boxes the pieces read and the layout lacks.
''' Then the form state (TrangThai, also read as FrameFormType), the user's unit and department, the
''' list's loaders under the names the pieces call, opening the staff record (HoSoForm) to add or
''' edit, opening a history form, messages and the toolbar keys' commands.
''' </summary>
Partial Public Class DanhSachForm

    Private Shared Function Named(Of T As Control)(ByVal control As T, ByVal name As String) As T
        control.Name = name
        Return control
    End Function

    Private Shared Function Named(ByVal item As ToolStripItem, ByVal name As String) As ToolStripItem
        item.Name = name
        Return item
    End Function

    Friend WithEvents G2 As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "G2")
    Friend WithEvents GrdViewChucVuKiemNhiem As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "GrdViewChucVuKiemNhiem")
    Friend WithEvents c1grdKetQua As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "c1grdKetQua")
    Friend WithEvents c1grdLoc As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "c1grdLoc")
    Friend WithEvents c1grdChiTiet As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "c1grdChiTiet")
    Friend WithEvents c1grdTongHop As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "c1grdTongHop")
    Friend WithEvents grdChiTiet1 As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "grdChiTiet1")
    Friend WithEvents grdChiTiet2 As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "grdChiTiet2")
    Friend WithEvents grdChung As TELDARA.Controls.GridControl = Named(New TELDARA.Controls.GridControl(), "grdChung")
    Friend WithEvents tbExportGrid As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbExportGrid")
    Friend WithEvents tbBrowse As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbBrowse")
    Friend WithEvents tbLayout As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbLayout")
    Friend WithEvents tbSaveLayout As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbSaveLayout")
    Friend WithEvents tbEditFilter As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbEditFilter")
    Friend WithEvents tbPrint As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbPrint")
    Friend WithEvents tbExportExcel As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbExportExcel")
    Friend WithEvents tbClearFilter As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbClearFilter")
    Friend WithEvents tbExportAllExcel As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbExportAllExcel")
    Friend WithEvents tbImportExcel As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbImportExcel")
    Friend WithEvents tbXacDinh As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbXacDinh")
    Friend WithEvents tbNghiViec As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbNghiViec")
    Friend WithEvents tbQuyetToan As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbQuyetToan")
    Friend WithEvents tbRefresh As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbRefresh")
    Friend WithEvents tbExportReport As System.Windows.Forms.ToolStripButton = Named(New System.Windows.Forms.ToolStripButton(), "tbExportReport")
    Friend WithEvents mnuLayout As System.Windows.Forms.ToolStripMenuItem = Named(New System.Windows.Forms.ToolStripMenuItem(), "mnuLayout")
    Friend WithEvents mnuImportExcel As System.Windows.Forms.ToolStripMenuItem = Named(New System.Windows.Forms.ToolStripMenuItem(), "mnuImportExcel")
    Friend WithEvents mnuNghiViec As System.Windows.Forms.ToolStripMenuItem = Named(New System.Windows.Forms.ToolStripMenuItem(), "mnuNghiViec")
    Friend WithEvents mnuQuyetToan As System.Windows.Forms.ToolStripMenuItem = Named(New System.Windows.Forms.ToolStripMenuItem(), "mnuQuyetToan")
    Friend WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem = Named(New System.Windows.Forms.ToolStripMenuItem(), "mnuRefresh")
    Friend WithEvents cboLoai As System.Windows.Forms.ComboBox = Named(New System.Windows.Forms.ComboBox(), "cboLoai")
    Friend WithEvents chkTuyChon As System.Windows.Forms.CheckBox = Named(New System.Windows.Forms.CheckBox(), "chkTuyChon")
    Friend WithEvents chkXemHoSo As System.Windows.Forms.CheckBox = Named(New System.Windows.Forms.CheckBox(), "chkXemHoSo")
    Friend WithEvents lblHuongDan As System.Windows.Forms.Label = Named(New System.Windows.Forms.Label(), "lblHuongDan")
    Friend WithEvents lblLuuY As System.Windows.Forms.Label = Named(New System.Windows.Forms.Label(), "lblLuuY")
    Friend WithEvents txt_AnhThe As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txt_AnhThe")
    Friend WithEvents txtTimKiem As System.Windows.Forms.TextBox = Named(New System.Windows.Forms.TextBox(), "txtTimKiem")
    Friend WithEvents ucThongTin As InfoPanel = Named(New InfoPanel(), "ucThongTin")

    Private ReadOnly Property DanhSachGrid As TELDARA.Controls.GridControl
        Get
            Return Me.dgList
        End Get
    End Property

    Private ReadOnly Property grdCauHinh As TELDARA.Controls.GridControl
        Get
            Return Me.grdCot
        End Get
    End Property

    Private ReadOnly Property btnDong As System.Windows.Forms.ToolStripButton
        Get
            Return Me.btnClose
        End Get
    End Property

    Private ReadOnly Property btnHuy As System.Windows.Forms.ToolStripButton
        Get
            Return Me.btnCancel
        End Get
    End Property

    Private ReadOnly Property btnIn As System.Windows.Forms.ToolStripButton
        Get
            Return Me.btnPrint
        End Get
    End Property

    Private ReadOnly Property btnXoa As System.Windows.Forms.ToolStripButton
        Get
            Return Me.btnDelete
        End Get
    End Property

    Private ReadOnly Property c1dteNgay As C1.Win.C1Input.C1DateEdit
        Get
            Return Me.teldaraC1DateEdit
        End Get
    End Property

    Private ReadOnly Property grpAnhThe As System.Windows.Forms.Panel
        Get
            Return Me.panelImage
        End Get
    End Property

    Private ReadOnly Property pnlAnhThe As System.Windows.Forms.Panel
        Get
            Return Me.panelImage
        End Get
    End Property

    Private ReadOnly Property pnlThongTin As C1.Win.C1SplitContainer.C1SplitterPanel
        Get
            Return Me.splPanelThongTinChiTiet
        End Get
    End Property

    Private ReadOnly Property pnlChiTiet As C1.Win.C1SplitContainer.C1SplitterPanel
        Get
            Return Me.splPanelThongTinChiTiet
        End Get
    End Property

    Private ReadOnly Property pnlNhap As System.Windows.Forms.GroupBox
        Get
            Return Me.grpEdit
        End Get
    End Property

    ''' <summary>The list tab shows the staff of the department picked in the tree: adding there adds to it.</summary>
    Private ReadOnly Property tabPageBoPhan As C1.Win.C1Command.C1DockingTabPage
        Get
            Return Me.c1tpNhanSuHoSo
        End Get
    End Property

    ''' <summary>The picked employee's record (CV) tab.</summary>
    Private ReadOnly Property tabPageHoSo As C1.Win.C1Command.C1DockingTabPage
        Get
            Return Me.c1tpNhanSuLyLich
        End Get
    End Property

    ''' <summary>The employee picked in the list: GetCurrentID_DT fills it, the photo piece reads it as bNhanSuHoSo.</summary>
    Private ReadOnly Property nhanSuHoSo As bit2NhanSuHoSo
        Get
            Return bNhanSuHoSo
        End Get
    End Property

    ''' <summary>The employee picked in the list (GetCurrentID_DT fills it).</summary>
    Private ReadOnly Property ctrl As bit2NhanSuHoSo
        Get
            Return nhanSuHoSo
        End Get
    End Property

    Private ReadOnly Property lbl_HoTen As System.Windows.Forms.Label
        Get
            Return Me.lblMA_DT
        End Get
    End Property

    ''' <summary>The detail grid's info panel; Initialize clears it for a new list.</summary>
    Friend Class InfoPanel
        Inherits Panel

        Public Sub Initialize()
            Me.Controls.Clear()
        End Sub
    End Class

    ''' <summary>The search box above the list.</summary>
    Private ReadOnly Property pnlTimKiem As SearchPanel
        Get
            Return DirectCast(Me.SearchPanel1, SearchPanel)
        End Get
    End Property

    ''' <summary>The list's search box; GanLuoi attaches it to the grid it searches.</summary>
    Friend Class SearchPanel
        Inherits C1.Win.C1FlexGrid.C1FlexGridSearchPanel

        Public Sub GanLuoi(ByVal grid As C1.Win.C1FlexGrid.C1FlexGridBase, ByVal panel As C1.Win.C1FlexGrid.C1FlexGridSearchPanel)
            SetC1FlexGridSearchPanel(grid, panel)
        End Sub
    End Class

    ''' <summary>The left (department tree) panel; its least width is kept as the panel's minimum size.</summary>
    Private ReadOnly Property pnlTrai As SidePanel
        Get
            Return New SidePanel(Me.splPanelBoPhan)
        End Get
    End Property

    Private NotInheritable Class SidePanel
        Private ReadOnly m_Panel As Control

        Public Sub New(ByVal panel As Control)
            m_Panel = panel
        End Sub

        Public Property MinWidth As Integer
            Get
                Return m_Panel.MinimumSize.Width
            End Get
            Set(ByVal value As Integer)
                m_Panel.MinimumSize = New Size(value, m_Panel.MinimumSize.Height)
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return m_Panel.Width
            End Get
            Set(ByVal value As Integer)
                m_Panel.Width = value
            End Set
        End Property
    End Class

    ''' <summary>The detail form opened from the list, when one is open.</summary>
    Private frmChiTiet As Form
    ''' <summary>The two kinds of the detail list (cboLoai's values).</summary>
    Private Const LoaiA As Integer = 1
    Private Const LoaiB As Integer = 2
    ' Language list columns.
    Private Const ngu_ma_ngon_ngu As String = "ngu_ma_ngon_ngu"
    Private Const ngu_ma_ngu_vi As String = "ngu_ma_ngu_vi"
    Private Const ngu_ten_ngon_ngu As String = "ngu_ten_ngon_ngu"

    ''' <summary>The form state: 21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property TrangThai As Integer

    Private ReadOnly Property FrameFormType As Integer
        Get
            Return TrangThai
        End Get
    End Property

    ''' <summary>FormBase's DataChanged is an event; the pieces set and read a changed flag under this name.</summary>
    Private Shadows Property DataChanged As Boolean

    ''' <summary>The unit is the user's; the department is the one picked in the tree (0: all).</summary>
    Private ReadOnly Property ID_Don_Vi As Integer
        Get
            Return SessionHelper.ID_DV
        End Get
    End Property

    Private ID_Bo_Phan As Integer
    ''' <summary>The department row picked in the tree.</summary>
    Private cDr As DataRow

    Private Shared Function ToInt32(ByVal value As Object) As Integer
        Return CInt(IsNull(value, 0))
    End Function

    ''' <summary>Picking a department in the tree shows its staff.</summary>
    Private Sub tvDanhSach_SelectionChanged(ByVal sender As Object, ByVal e As C1.Win.TreeView.C1TreeViewEventArgs) Handles tvDanhSach.SelectionChanged
        cDr = If(e.Node Is Nothing, Nothing, TryCast(e.Node.Tag, DataRow))
        If cDr Is Nothing OrElse dtGrid Is Nothing Then Exit Sub
        ID_Bo_Phan = ToInt32(cDr("id"))
        DoFilter(ID_Bo_Phan)
        lblCount.Text = dtGrid.DefaultView.Count.ToString()
    End Sub

    ''' <summary>The info record the settings grid fills (numbers, texts, dates and a code by row key).</summary>
    Private mstrID As String = "0"
    Private ReadOnly mobjInfo As New InfoRecord

    Private NotInheritable Class InfoRecord
        Public ID As Integer
        Public Code01 As String
        Public Num01, Num02, Num03, Num04, Num05, Num06, Num07, Num08, Num09, Num10, Num11, Num12, Num13, Num14, Num15, Num16 As Integer
        Public Text01, Text02, Text03, Text04, Text05, Text06 As String
        Public Date01, Date02, Date03, Date04, Date05 As Date
    End Class

    Private Sub KhoiTaoForm(ByVal form As Form, ByVal ParamArray buttons() As Object)
        form.KeyPreview = True
    End Sub

    Private Sub BatDauSua()
        If dgList.Rows.Count > dgList.Rows.Fixed AndAlso dgList.Row < dgList.Rows.Fixed Then dgList.Row = dgList.Rows.Fixed
    End Sub

    ' The list's loaders under the names the pieces call.
    Private Sub LoadComboData()
        LoadTreeBoPhan()
        LoadComboBoPhan()
    End Sub

    Private Sub LoadList()
        LoadDanhSach()
    End Sub

    Private Sub LoadBoPhan(ByVal id As Integer)
        LoadTreeBoPhan()
    End Sub

    ''' <summary>Shows the employee's code and name under the photo (the one picked in the list when none is given).</summary>
    Private Sub LoadHoSo(ByVal hoSo As bit2NhanSuHoSo)
        If hoSo.ID_DT = 0 Then hoSo = nhanSuHoSo
        lblMA_DT.Text = hoSo.MA_DT & " - " & hoSo.TEN_DT
    End Sub

    ''' <summary>Opens the employee's staff record.</summary>
    Private Sub LoadHoSoNhanVien(ByVal idDT As Integer)
        Dim frm As New HoSoForm(idDT, ID_BP, ID_DV)
        frm.Show()
    End Sub

    ''' <summary>Opens the staff record to add (21) an employee to the picked department or edit (31) the picked one.</summary>
    Private Sub MoChucNang(ByVal mode As Integer)
        GetCurrentID_DT()
        Dim frm As New HoSoForm(If(mode = enmFormState.fsAdd, 0, nhanSuHoSo.ID_DT), ID_BP, ID_DV)
        frm.OpenMode(mode)
        AddHandler frm.FormClosed, AddressOf RefreshList
        frm.Show()
    End Sub

    ''' <summary>Opens the history form the menu item names (btnQuaTrinhX opens QuaTrinhXForm, two by shorter names) for the employee, in the list's unit.</summary>
    Private Sub ShowQuaTrinh(ByVal key As String, ByVal idDT As Integer)
        QuaTrinhModule.OpenQuaTrinh(key, idDT, ID_BP, ID_DV)
    End Sub

    Private NotInheritable Class QuaTrinhModule
        Public Shared Sub OpenQuaTrinh(ByVal key As String, ByVal idDT As Integer, ByVal idBP As Integer, ByVal idDV As Integer)
            Dim name As String = If(key.StartsWith("btn"), key.Substring(3), key) & "Form"
            ' The salary and pay-grade items name their forms by shorter names.
            name = name.Replace("QuaTrinhTangLuongForm", "QuaTrinhLuongForm").Replace("QuaTrinhThangCapForm", "QuaTrinhThangGiamCapForm")
            Dim t As Type = GetType(DanhSachForm).Assembly.GetType("TELDARA.HumanResource." & name, False)
            If t Is Nothing Then Exit Sub
            Dim frm As Form = Nothing
            If t.GetConstructor(New Type() {GetType(Integer), GetType(Integer), GetType(Integer)}) IsNot Nothing Then
                frm = CType(Activator.CreateInstance(t, idDT, idBP, idDV), Form)
            Else
                frm = CType(Activator.CreateInstance(t), Form)
            End If
            frm.Show()
        End Sub
    End Class

    Private NotInheritable Class MyLib
        Public Const Msg_LuuThanhCong As String = "Lưu thành công!"

        Public Shared Sub ShowMsg(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
            Fx.Alert(text, seconds, icon, align)
        End Sub

        Public Shared Function ShowMsgBox(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
            Return Fx.ThongBao(text, buttons, icon, align, caption, defaultButton)
        End Function
    End Class

    Private Function XacNhanThoat() As String
        Return GetConfirmCloseMessage()
    End Function

    Private Sub ProcessFormKey(ByVal form As Form, ByVal e As KeyEventArgs)
        Fx.HandleNextTAB(form, e)
    End Sub

    ' The toolbar's commands.
    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThem.Click
        MenuItemAddNew_Click(sender, e)
    End Sub

    Private Sub btnSua_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSua.Click
        MenuItemEdit_Click(sender, e)
    End Sub

    Private Sub btnDong_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHuy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        SetTrangThai(0)
        LoadDanhSach()
    End Sub

    ''' <summary>Writes the list's edits (staff table, key ID_DT) and goes back to viewing.</summary>
    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLuu.Click
        Me.BindingContext(dtGrid).EndCurrentEdit()
        Db.SaveTable(dtGrid, "bit2NhanSuHoSo", "ID_DT")
        SetTrangThai(0)
    End Sub

    ''' <summary>Prints the staff list as it is shown, through a workbook.</summary>
    Private Sub btnIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        dgList.SaveExcelByTELDARA(Me.Text)
    End Sub
End Class
