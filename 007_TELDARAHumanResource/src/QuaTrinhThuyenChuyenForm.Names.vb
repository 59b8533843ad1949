''' <summary>
''' What QuaTrinhThuyenChuyenForm's pieces call and no piece writes: the form state (read as FormState
''' and KieuTuyenDung), the unit test, messages, the lock test, saving the transfer rows, the grid's
''' column names for the department/title pick lists, and docking a history form.
''' </summary>
Partial Public Class QuaTrinhThuyenChuyenForm
    ''' <summary>The form state: 21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property FormState As Integer

    Private Property KieuTuyenDung As Integer
        Get
            Return FormState
        End Get
        Set(ByVal value As Integer)
            FormState = value
        End Set
    End Property

    ' Columns of the transfer list that the department and title pick lists fill.
    Private Const c_id_bo_phan As String = "ID_BP_MOI"
    Private Const c_ten_bo_phan As String = "TEN_BP_MOI"
    Private Const c_id_chuc_danh As String = "ID_CV"
    Private Const c_ten_chuc_danh As String = "TEN_CV"

    Private ReadOnly Portal As New PortalText

    ''' <summary>Texts of the user's language by key.</summary>
    Private NotInheritable Class PortalText
        Public Function HRM_Language(ByVal key As String) As String
            Return LocaleHelper.GetLocalized(key, "")
        End Function
    End Class

    Private NotInheritable Class teldara_system
        Public Shared Function HrmMsgBox(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
            Return MessageBoxEx.Show(text, buttons, icon, align, caption, defaultButton)
        End Function
    End Class

    Private NotInheritable Class GridHelper
        Public Shared Function GetColumnName(ByVal col As C1.Win.C1FlexGrid.Column) As String
            Return If(col Is Nothing, "", col.Name)
        End Function
    End Class

    ''' <summary>The transfer list's column being edited.</summary>
    Private ReadOnly Property CurrentCol As C1.Win.C1FlexGrid.Column
        Get
            If grdQuaTrinhThuyenChuyen.Col < 0 Then Return Nothing
            Return grdQuaTrinhThuyenChuyen.Cols(grdQuaTrinhThuyenChuyen.Col)
        End Get
    End Property

    Private Function Show_MsgBox(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
        Return MessageBoxEx.Show(text, buttons, icon, align, caption, defaultButton)
    End Function

    ''' <summary>The buttons' rights by position (add, edit, delete …), as SetPermission gives them.</summary>
    Private Sub InitControl(ByVal frm As Form, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object, ByVal b4 As Object, ByVal b5 As Object, ByVal b6 As Object, ByVal b7 As Object, ByVal b8 As Object, ByVal b9 As Object)
        SetPermission(frm, b1, b2, b3, b4, b5, b6, b7, b8, b9)
    End Sub

    ''' <summary>
    ''' True whenever the selected unit differs from the login unit. For the login's own unit it
    ''' records that unit in the combo's Tag and returns True only for an administrator (64).
    ''' </summary>
    Private Function CheckDonVi() As Boolean
        If Not (SessionHelper.ID_DV = CIntDef(cmbIDThuyenChuyen.SelectedValue, 0)) Then Return True
        cmbIDThuyenChuyen.Tag = SessionHelper.ID_DV
        Return GetQuyenNguoiDung() = 64
    End Function

    ''' <summary>An employee who has left (in the leavers list) is locked: no new transfers.</summary>
    Private Function KTRA_XET_HS_THUOC_HDR(ByVal idDT As Integer) As Boolean
        Return CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM HRM_DanhSach_NghiViec WHERE ID_DT = @ID_DT", New DbParameter() {New DbParameter("@ID_DT", idDT, False)}, False)) > 0
    End Function

    ''' <summary>Takes the form into a state (sets it and shows its controls).</summary>
    Private Overloads Sub LoadData(ByVal kieu As Integer)
        FormState = kieu
    End Sub

    Private Sub SetFormState(ByVal kieu As Integer)
        UpdateControl(kieu)
    End Sub

    Private Sub cbGrid_Load()
        LoadQuaTrinh()
    End Sub

    ''' <summary>Writes the changed transfer rows to their table (key ID_QTTCHUYEN), through the view that holds it under the
    ''' form's names; returns the rows written.</summary>
    Private Function UpdateDataTable(ByVal name As String, ByVal table As DataTable, ByVal parameters As Object) As Integer
        Return Db.SaveTable(table, "DT_QTTHUYENCHUYEN_QuyetDinh", "ID_QTTCHUYEN")
    End Function

    ''' <summary>Opens a form in the same main window as its owner.</summary>
    Private Sub AddfrmToDockPanel(ByVal frm As Form, ByVal owner As Form)
        frm.MdiParent = owner.MdiParent
    End Sub

    ''' <summary>Picking another person in the staff list shows that person's transfers.</summary>
    Private Sub grdDinhKem_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdDinhKem.AfterRowColChange
        If e.OldRange.TopRow <> e.NewRange.TopRow Then LoadQuaTrinh()
    End Sub

    ''' <summary>Adds a transfer row for the picked employee.</summary>
    Private Sub btAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btAdd.Click
        Me.FormState = 21
        Me.SetFormState(Me.FormState)
    End Sub
End Class

''' <summary>Exists: whether the employee has a labour contract (Exist_HDLD), as the transfer form calls it.</summary>
Partial Public Class bit2QTrHDLD
    Public Function Exists(ByVal ID_DT As Integer) As Boolean
        Return Exist_HDLD(ID_DT)
    End Function
End Class

''' <summary>LoadData: the staff list of a unit and department (LoadDanhSach), as the transfer form calls it.</summary>
Partial Public Class ThongTinNhanSuClass
    Public Function LoadData(ByVal ID_DV As Integer, ByVal ID_BP As Integer) As DataTable
        Return LoadDanhSach(ID_DV, ID_BP)
    End Function
End Class
