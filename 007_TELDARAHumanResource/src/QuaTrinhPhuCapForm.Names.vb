''' <summary>
''' Names of the columns and parameters that QuaTrinhPhuCapForm reads and sends, one constant per name.
''' </summary>
Partial Public Class QuaTrinhPhuCapForm
    Private NotInheritable Class SqlConstNames
        Public Const el_PhuCapCoBan As String = "el_PhuCapCoBan"
        Public Const el_TrachNhiem As String = "el_TrachNhiem"
        Public Const el_ChuyenCan As String = "el_ChuyenCan"
        Public Const el_SuPhuctap As String = "el_SuPhuctap"
        Public Const el_Kiemnhiem As String = "el_Kiemnhiem"
        Public Const el_CVQuantrong As String = "el_CVQuantrong"
        Public Const el_NghiemTrong As String = "el_NghiemTrong"
        Public Const el_ChucVuCapDanh As String = "el_ChucVuCapDanh"
        Public Const el_HetHan As String = "el_HetHan"
        Public Const el_ThuyenChuyenChucDanh As String = "el_ThuyenChuyenChucDanh"
        Public Const el_HieuSuat As String = "el_HieuSuat"
        Public Const el_HieuQua As String = "el_HieuQua"
        Public Const el_KeHoach As String = "el_KeHoach"
        Public Const el_CongCu As String = "el_CongCu"
        Public Const el_ThamNien As String = "el_ThamNien"
        Public Const el_Tochuc As String = "el_Tochuc"
        Public Const el_ViecKhac As String = "el_ViecKhac"
        Public Const el_Benngoai As String = "el_Benngoai"
        Public Const el_TroCapKinhDoanh As String = "el_TroCapKinhDoanh"
        Public Const el_NoCuPhaiThu As String = "el_NoCuPhaiThu"
        Public Const itm_NhomDanhMuc As String = "itm_NhomDanhMuc"
    End Class
End Class

''' <summary>
''' What QuaTrinhPhuCapForm's pieces call and no piece writes: the edit state (read as EditMode and
''' FormState), the user's unit/rights/department, messages and logging, control formatting,
''' saving the allowance rows, and opening a history form by its class name.
''' </summary>
Partial Public Class QuaTrinhPhuCapForm
    ''' <summary>21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property EditMode As Integer

    Private Property FormState As Integer
        Get
            Return EditMode
        End Get
        Set(ByVal value As Integer)
            EditMode = value
        End Set
    End Property

    Private Sub SetEditMode(ByVal mode As Integer)
        LoadControl(mode)
    End Sub

    Private ReadOnly Property G_ID_DONVI As Integer
        Get
            Return SessionHelper.ID_DV
        End Get
    End Property

    ''' <summary>The user's rights: 64 for an administrator (the value ValidData tests), else 0.</summary>
    Private ReadOnly Property G_QUYEN As Integer
        Get
            Return If(SessionHelper.IsAdmin, 64, 0)
        End Get
    End Property

    Private Function GetBoPhanRight() As Integer
        Return GetDefaultID_BP()
    End Function

    Private Function CheckDonVi() As Boolean
        Return ValidData()
    End Function

    Private Function CheckValidData() As Boolean
        Return CheckBeforeUpdate()
    End Function

    Private Sub LoadQuaTrinhPhuCap()
        LoadChiTiet()
    End Sub

    Private Sub InitToolBar(ByVal frm As Form, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object, ByVal b5 As Object, ByVal b6 As Object, ByVal b7 As Object, ByVal b8 As Object, ByVal b9 As Object)
        SetPermission(frm, b1, b2, b3, b4, b5, b6, b7, b8, b9)
    End Sub

    ''' <summary>Lists are read-only and pick whole rows; trees keep showing their selection.</summary>
    Private Sub FormatControl(ByVal ctrl As Control)
        If TypeOf ctrl Is C1.Win.C1FlexGrid.C1FlexGrid Then
            DirectCast(ctrl, C1.Win.C1FlexGrid.C1FlexGrid).AllowEditing = False
            DirectCast(ctrl, C1.Win.C1FlexGrid.C1FlexGrid).SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        ElseIf TypeOf ctrl Is TreeView Then
            DirectCast(ctrl, TreeView).HideSelection = False
        End If
    End Sub

    Private Sub G_SET_SIZE_COLUMN(ByVal grid As TELDARA.Controls.GridControl, ByVal columns As String, ByVal mode As AutoSizeModeEnum)
        grid.AutoSizeColumns(columns, mode)
    End Sub

    Private Function GPMsgBox(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
        Return Fx.ThongBao(text, buttons, icon, align, caption, defaultButton)
    End Function

    Private Sub GPMsgBoxTimeOut(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(text, seconds, icon, align)
    End Sub

    Private Function GetMsgCloseForm() As String
        Return GetConfirmCloseMessage()
    End Function

    Private Sub TryCatchGPMsgBox(ByVal source As String, ByVal ex As Exception)
        LogService.Error(source, ex)
    End Sub

    ''' <summary>Writes the changed allowance rows to their table (key ID_PC); returns the rows written.</summary>
    Private Function UpdateDataTable(ByVal name As String, ByVal table As DataTable, ByVal parameters As Object) As Integer
        Return Db.SaveTable(table, "HRM_QTrPhuCap", "ID_PC")
    End Function

    ''' <summary>Opens a history form, by its class name, on an employee (its (ID_DT, ID_BP, ID_DV) constructor).</summary>
    Private NotInheritable Class CommonModule
        Public Shared Sub OpenForm(ByVal formTypeName As String, ByVal idDT As Integer, ByVal idBP As Integer, ByVal idDV As Integer)
            Dim frm As Form = CType(Activator.CreateInstance(Type.GetType(formTypeName, True), idDT, idBP, idDV), Form)
            frm.Show()
        End Sub
    End Class
End Class

Partial Public Class QuaTrinhPhuCapForm
    Friend WithEvents c1gDanhSach As TELDARA.Controls.GridControl

    ''' <summary>The layout's department tree, its two lists (the staff above, the picked person's allowances
    ''' below, "Chi tiết") and name label under the names the pieces use; picking a person loads their
    ''' allowances; edit, close and the count, which the layout lacks, join its toolbar.</summary>
    Private Sub NoiDieuKhien()
        trvBP = tbTechnical
        c1gDanhSach = ogData
        c1gDanhSach1 = ogColumn
        AddHandler c1gDanhSach.AfterRowColChange, AddressOf c1gDanhSach_AfterRowColChange
        lblNV = lblThongTin
        btnEdit = New ToolStripButton("Sửa")
        btnClose = New ToolStripButton("Đóng")
        lblCount = New ToolStripLabel("0")
        toolbar.Items.AddRange(New ToolStripItem() {btnEdit, btnClose, lblCount})
    End Sub
End Class
