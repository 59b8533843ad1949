Imports TELDARA.CoreLib
Imports TELDARA.Extensions
''' <summary>
''' Moves the checked items of NguonLucForm (m_ID_NLs, comma separated) into the group the user
''' picks; on OK m_ID_NHOM_NL holds that group and the items are already moved.
''' </summary>
Public Class NguonLucChuyenNhomForm
    Inherits Form

    Public m_ID_NLs As String = ""
    Public m_ID_NHOM_NL As Integer = 0
    Public m_action As e_Action

    Private WithEvents cboNhom As New ComboBox
    Private WithEvents grdList As New DataGridView
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button
    Private m_clsNguonLuc As New NguonLucClass

    Public Sub New()
        Me.Text = "Chuyển nhóm nguồn lực"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(560, 420)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Dim lbl As New Label With {.Text = "Chuyển sang nhóm", .Dock = DockStyle.Top, .Height = 20}
        cboNhom.Dock = DockStyle.Top
        cboNhom.DropDownStyle = ComboBoxStyle.DropDownList
        grdList.Dock = DockStyle.Fill
        grdList.ReadOnly = True
        grdList.AllowUserToAddRows = False
        grdList.RowHeadersVisible = False
        grdList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
        btnCancel.Text = "Hủy(ESC)"
        btnOK.Text = "Chuyển"
        pnl.Controls.Add(btnCancel)
        pnl.Controls.Add(btnOK)
        Me.Controls.Add(grdList)
        Me.Controls.Add(cboNhom)
        Me.Controls.Add(lbl)
        Me.Controls.Add(pnl)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub NguonLucChuyenNhomForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Only last-level groups hold items.
        Dim dtNhom As DataTable = New NhomNguonLucClass().LoadTableBy("", 0)
        cboNhom.DisplayMember = "TEN_NHOM_NL"
        cboNhom.ValueMember = "ID_NHOM_NL"
        cboNhom.DataSource = dtNhom
        If m_ID_NHOM_NL <> 0 Then cboNhom.SelectedValue = m_ID_NHOM_NL
        grdList.DataSource = m_clsNguonLuc.LoadDanhSachChuyenNhom(m_ID_NLs)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If cboNhom.SelectedValue Is Nothing Then
            Fx.ThongBao("Xin Quý vị chọn nhóm nguồn lực.")
            Return
        End If
        m_ID_NHOM_NL = DataHelper.Parse(Of Integer)(cboNhom.SelectedValue)
        m_clsNguonLuc.UpdateALL(m_ID_NHOM_NL, m_ID_NLs)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
