Imports TELDARA.CoreLib
Imports TELDARA.Extensions
''' <summary>
''' Default prices and rates of every item (bit1NguonLucSub), one row per item, edited in place;
''' Save writes the changed rows (insert for an item with no row yet, update otherwise).
''' </summary>
Public Class NguonLucSubForm
    Inherits Form

    Private WithEvents grdList As New DataGridView
    Private WithEvents btnSave As New Button
    Private WithEvents btnClose As New Button
    Private m_clsSub As New NguonLucSubClass
    Private m_dtData As DataTable
    Private ReadOnly m_EditColumns As String() = {"GIA_NHAP", "PTR_VAT", "PTR_TNK", "PTR_TDB", "PTR_TXK", "PTR_CK", "PTR_CP",
        "GIA_THUCTE", "BANLE_PTRLAI", "BANLE_GIA", "BANBUON_PTRLAI", "BANBUON_GIA"}

    Public Sub New()
        Me.Text = "Giá vốn, giá bán nguồn lực"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(900, 500)
        grdList.Dock = DockStyle.Fill
        grdList.AllowUserToAddRows = False
        grdList.AllowUserToDeleteRows = False
        grdList.RowHeadersVisible = False
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
        btnClose.Text = "Đóng"
        btnSave.Text = "&Lưu(F12)"
        pnl.Controls.Add(btnClose)
        pnl.Controls.Add(btnSave)
        Me.Controls.Add(grdList)
        Me.Controls.Add(pnl)
        Me.CancelButton = btnClose
    End Sub

    Private Sub NguonLucSubForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        m_dtData = m_clsSub.LoadTable2(0).Copy()
        grdList.DataSource = m_dtData
        For Each col As DataGridViewColumn In grdList.Columns
            col.ReadOnly = Array.IndexOf(m_EditColumns, col.Name) < 0
            col.Visible = col.Name = "MA_NL" OrElse col.Name = "TEN_NL" OrElse Not col.ReadOnly
        Next
        If grdList.Columns.Contains("MA_NL") Then grdList.Columns("MA_NL").HeaderText = "Mã"
        If grdList.Columns.Contains("TEN_NL") Then grdList.Columns("TEN_NL").HeaderText = "Tên nguồn lực"
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        grdList.EndEdit()
        Dim changes As DataTable = m_dtData.GetChanges(DataRowState.Modified)
        If changes Is Nothing Then Return
        For Each r As DataRow In changes.Rows
            Dim cls As New NguonLucSubClass
            Dim ID_NL As Integer = DataHelper.Parse(Of Integer)(r("ID_NL"))
            cls.Load(ID_NL)
            Dim isNew As Boolean = Not cls.Exist(ID_NL)
            cls.ID_NL = ID_NL
            For Each name As String In m_EditColumns
                CallByName(cls, name, CallType.Let, DataHelper.Parse(Of Decimal)(r(name)))
            Next
            If isNew Then cls.Insert() Else cls.Update()
        Next
        m_dtData.AcceptChanges()
        Fx.Alert(App.Message_Updated)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub NguonLucSubForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 Then btnSave.PerformClick()
    End Sub
End Class
