''' <summary>
''' What QuaTrinhKyLuatForm's pieces call and no piece writes: the form mode (read as TrangThaiForm and
''' CurrentType), the user's unit and rights, the layout's list settings, messages with the program's
''' six-argument form, loading/saving the discipline rows, and opening a history form by its class name.
''' </summary>
Partial Public Class QuaTrinhKyLuatForm
    ''' <summary>The form mode: 21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property TrangThaiForm As Integer

    Private Property CurrentType As Integer
        Get
            Return TrangThaiForm
        End Get
        Set(ByVal value As Integer)
            TrangThaiForm = value
        End Set
    End Property

    ''' <summary>Released with the form when set.</summary>
    Private Loader As IDisposable

    ' List settings that the layout sets on the form.
    Public Property AllowEditControl As Boolean
    Public Property AllowEditGrid As Boolean
    Public Property AllowSorting As Boolean
    Public Property AutoRefreshList As Boolean
    Public Property AutoSearch As Boolean
    Public Property BaseInquiryMode As Boolean
    Public Property BorderStyleControl As C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum
    Public Property BorderStyleEditControl As C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum
    Public Property CancelRefreshListNotTable As Boolean
    Public Property RefreshOnCancel As Boolean

    Private NotInheritable Class ThongTinDangNhap
        Public Shared ReadOnly Property ID_DV As Integer
            Get
                Return SessionHelper.ID_DV
            End Get
        End Property

        ''' <summary>The user's rights: 64 for an administrator (the value KiemTraDonVi tests), else 0.</summary>
        Public Shared ReadOnly Property Quyen As Integer
            Get
                Return GetQuyenNguoiDung()
            End Get
        End Property
    End Class

    ''' <summary>The program's message box (text, buttons, icon, alignment, caption, default button).</summary>
    Private NotInheritable Class MessageBox
        Public Shared Function Show(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
            Return MessageBoxEx.Show(text, buttons, icon, align, caption, defaultButton)
        End Function
    End Class

    ''' <summary>Texts of the user's language by key.</summary>
    Private NotInheritable Class LANG
        Public Shared ReadOnly Property Items(ByVal key As String) As String
            Get
                Return LocaleHelper.GetLocalized(key, "")
            End Get
        End Property
    End Class

    ''' <summary>Opens a history form, by its class name, on an employee (its (ID_DT, ID_BP, ID_DV) constructor).</summary>
    Private NotInheritable Class FormLoader
        Public Shared Sub ShowForm(ByVal formTypeName As String, ByVal idDT As Integer, ByVal idBP As Integer, ByVal idDV As Integer)
            Dim frm As Form = CType(Activator.CreateInstance(Type.GetType(formTypeName, True), idDT, idBP, idDV), Form)
            frm.Show()
        End Sub
    End Class

    ''' <summary>The buttons' rights by position (add, edit, delete …), as SetPermission gives them.</summary>
    Private Sub KhoiTaoNutLenh(ByVal owner As Form, ByVal frm As Form, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object, ByVal b5 As Object, ByVal b6 As Object, ByVal b7 As Object, ByVal b8 As Object, ByVal b9 As Object)
        SetPermission(frm, b1, b2, b3, b4, b5, b6, b7, b8, b9)
    End Sub

    Private Sub KhoiTaoLuoi(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid)
        grid.AllowEditing = False
        grid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
    End Sub

    ''' <summary>Shows the list again after its table's changes were undone.</summary>
    Private Sub ResetLuoi(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid)
        grid.Refresh()
    End Sub

    Private Sub SetComboValue(ByVal combo As ComboBox, ByVal value As Object)
        combo.SelectedValue = value
    End Sub

    Private Sub LoadDuLieu()
        LoadQuaTrinhKyLuat()
    End Sub

    Private Sub ChangeCurrentType(ByVal kieu As Integer)
        CapNhatTrangThai(kieu)
    End Sub

    Private Function GetCloseMessage() As String
        Return GetConfirmCloseMessage()
    End Function

    ''' <summary>Writes the changed discipline rows to their table (key ID_QTKL); returns the rows written.</summary>
    Private Function UpdateTable(ByVal name As String, ByVal table As DataTable, ByVal parameters As Object) As Integer
        Return Db.SaveTable(table, "DT_QTKYLUAT", "ID_QTKL")
    End Function

    ''' <summary>Adds a discipline row for the picked employee.</summary>
    Private Sub bThem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bThem.Click
        Me.CurrentType = EActionState.actionStateNew
        ChangeCurrentType(Me.CurrentType)
    End Sub

    ''' <summary>The list layout its .3.Designer piece declares and no piece creates: unit combo, department
    ''' tree and staff list on the left, the employee's discipline rows on the right, the toolbar below.</summary>
    Private Sub TaoLuoiDanhSach()
        ErrorProvider = New ErrorProvider(components) With {.ContainerControl = Me}
        LblQT_Daotao = New Label() With {.Name = "LblQT_Daotao", .Dock = DockStyle.Top, .Height = 30, .Text = "Quá trình kỷ luật", .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(Me.Font, FontStyle.Bold)}
        Label1 = New Label() With {.Text = "Đơn vị", .Dock = DockStyle.Top, .Height = 16}
        cboDonVi = New TELDARA.Controls.BitsComboBox() With {.Name = "cboDonVi", .Dock = DockStyle.Top}
        trvBP = New TELDARA.Controls.TreeViewControl() With {.Name = "trvBP", .Dock = DockStyle.Top, .Height = 220, .HideSelection = False}
        c1gDanhSach = New TELDARA.Controls.GridControl() With {.Name = "c1gDanhSach", .Dock = DockStyle.Fill, .AllowEditing = False}
        Dim pnlTrai As New Panel() With {.Dock = DockStyle.Left, .Width = 260}
        pnlTrai.Controls.AddRange(New Control() {c1gDanhSach, trvBP, cboDonVi, Label1})
        lblNV = New Label() With {.Name = "lblNV", .Dock = DockStyle.Top, .Height = 24, .ForeColor = Color.DarkBlue}
        c1QuaTrinhKyLuat = New C1.Win.C1FlexGrid.C1FlexGrid() With {.Name = "c1QuaTrinhKyLuat", .Dock = DockStyle.Fill, .AllowEditing = False}
        Dim pnlPhai As New Panel() With {.Dock = DockStyle.Fill}
        pnlPhai.Controls.AddRange(New Control() {c1QuaTrinhKyLuat, lblNV})
        bThem = New ToolStripButton("Thêm") : bSua = New ToolStripButton("Sửa") : bXoa = New ToolStripButton("Xóa")
        btnGhi = New ToolStripButton("Lưu") : btnCancel = New ToolStripButton("Hủy") : btnPrint = New ToolStripButton("In")
        btnRefresh = New ToolStripButton("Nạp lại") : btnHelp = New ToolStripButton("Trợ giúp")
        btnOption = New ToolStripButton("Tùy chọn") With {.Visible = False} : btnDong = New ToolStripButton("Đóng")
        lblCount = New ToolStripLabel("0")
        ToolStrip = New ToolStrip() With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
        ToolStrip.Items.AddRange(New ToolStripItem() {bThem, bSua, bXoa, btnGhi, btnCancel, btnPrint, btnRefresh, btnHelp, btnOption, btnDong, lblCount})
        Me.ClientSize = New Size(960, 600)
        Dim pnl As New Panel() With {.Size = Me.ClientSize, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        pnl.Controls.AddRange(New Control() {pnlPhai, pnlTrai, LblQT_Daotao, ToolStrip})
        pnlPhai.BringToFront()
        Me.Controls.Add(pnl)
        pnl.BringToFront()
    End Sub
End Class

''' <summary>The decision date and number under the names QuaTrinhKyLuatForm sets them.</summary>
Partial Public Class bit2QTrKyLuat
    Public Property NgayQuyetDinh As DateTime
        Get
            Return NGAY_KQD
        End Get
        Set(ByVal value As DateTime)
            NGAY_KQD = value
        End Set
    End Property

    Public Property SoQuyetDinh As String
        Get
            Return SO_QD
        End Get
        Set(ByVal value As String)
            SO_QD = value
        End Set
    End Property
End Class

''' <summary>ThongTinNhanSu_ID: the staff list of a unit and department (LoadDanhSach), as the discipline form calls it.</summary>
Partial Public Class ThongTinNhanSuClass
    Public Function ThongTinNhanSu_ID(ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Return LoadDanhSach(ID_DV, ID_BP)
    End Function
End Class
