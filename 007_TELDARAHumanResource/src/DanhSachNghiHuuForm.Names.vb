''' <summary>
''' What DanhSachNghiHuuForm's pieces call and no piece writes: the form state (read as TrangThai and
''' CurrentState), the user's unit and rights, the pick/unpick buttons and note box, row helpers of
''' the list, messages and logging, the print check, and the column names of the report filter.
''' </summary>
Partial Public Class DanhSachNghiHuuForm
    ''' <summary>Pick staff into the list / take them out again (shown while editing).</summary>
    Friend WithEvents btChonNV As New System.Windows.Forms.Button With {.Text = "Chọn nhân viên"}
    Friend WithEvents btRutChonNV As New System.Windows.Forms.Button With {.Text = "Rút chọn"}
    Friend WithEvents txtGhiChu As New System.Windows.Forms.TextBox

    Private Const colID_DT As String = "ID_DT"

    Private Enum eFormState
        View = 0
        Insert = 21
        Update = 31
    End Enum

    ''' <summary>The form state: 21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property TrangThai As Integer

    Private Property CurrentState As eFormState
        Get
            Return CType(TrangThai, eFormState)
        End Get
        Set(ByVal value As eFormState)
            TrangThai = value
        End Set
    End Property

    Private Sub SetState(ByVal state As eFormState)
        SetTrangThai(state)
    End Sub

    Private NotInheritable Class UserInfo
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

    Private NotInheritable Class ErrorLog
        Public Shared Sub WriteError(ByVal source As String, ByVal ex As Exception)
            LogService.Error(source, ex)
        End Sub
    End Class

    ''' <summary>Column names of the report filters that StrDK builds.</summary>
    Private NotInheritable Class Classes
        Public NotInheritable Class clsThemTSTheoBP
            Public Const truong_ID_Doi_Tuong As String = "ID_DT"
        End Class

        Public NotInheritable Class clsDangKyOffMuaHe
            Public Const truong_ID_Doi_Tuong As String = "ID_DT"
        End Class
    End Class

    Private Sub InitToolbar(ByVal frm As Form, ByVal b1 As Object, ByVal b2 As Object, ByVal b3 As Object)
        SetPermission(frm, b1, b2, b3)
    End Sub

    Private Sub gmsgBox(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(text, seconds, icon, align)
    End Sub

    Private Shared Sub frmMsgBox(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(text, seconds, icon, align)
    End Sub

    Private Function GetError(ByVal ex As Exception) As String
        Return ex.Message
    End Function

    ''' <summary>True (print refused) when the user lacks the form's print right.</summary>
    Private Function System_CheckKyHieuTSB() As Boolean
        Return Not SessionHelper.HasRight(RightCode(Me.GetType().Name, "PRINT"))
    End Function

    ''' <summary>The list row under the grid's cursor.</summary>
    Private Function GetCurrentRow() As DataRowView
        If m_Grid.DataSource Is Nothing Then Return Nothing
        Return TryCast(BindingContext(m_Grid.DataSource).Current, DataRowView)
    End Function

    Private NotInheritable Class ReflectionHelper
        Public Shared Sub EndCurrentEdit(ByVal row As DataRowView)
            row.EndEdit()
        End Sub
    End Class

    ''' <summary>Shows the current row's note in the note box.</summary>
    Private Sub SetDataAllControl(ByVal frm As Form)
        Dim row As DataRowView = GetCurrentRow()
        If row IsNot Nothing AndAlso row.DataView.Table.Columns.Contains("GHI_CHU") Then
            txtGhiChu.Text = CStrSafe(row("GHI_CHU"))
        Else
            txtGhiChu.Clear()
        End If
    End Sub

    ''' <summary>Takes the row under the cursor out of the list (saved with the list).</summary>
    Private Sub DeleteRows()
        Dim row As DataRowView = GetCurrentRow()
        If row IsNot Nothing Then row.Delete()
    End Sub

    ''' <summary>Adds staff due to retire, picked from their list.</summary>
    Private Sub AddNewRow()
        LoadDSNghiHuu()
        TieSaveViews()
    End Sub

    ''' <summary>
    ''' The save reads the list on screen (dvData; the pick shows a copy of it) and the rows taken off
    ''' it (dvNhanVien: its deleted rows), whose records it deletes.
    ''' </summary>
    Private Sub TieSaveViews()
        dvData = m_DSActived
        dvNhanVien = New DataView(m_DSActived.Table, "", "", DataViewRowState.Deleted)
    End Sub

    ''' <summary>
    ''' The save's names over the columns a picked row fills (ID, TEN_DT, THOI_DIEM_NGHI), so picked
    ''' rows carry them. WorkStatus is read as the retirement record takes it (Status, the key of
    ''' Exist/Delete with the staff id): the department, the one the list is of and a picked person's own.
    ''' </summary>
    Private Sub AddSaveColumns(ByVal tbl As DataTable)
        tbl.Columns("ID_BP").DefaultValue = m_ID_BP
        tbl.Columns.Add("PersonnelCode", GetType(Integer), "ID")
        tbl.Columns.Add("EmployeeName", GetType(String), "TEN_DT")
        tbl.Columns.Add("RetirementDate", GetType(DateTime), "THOI_DIEM_NGHI")
        tbl.Columns.Add("WorkStatus", GetType(Integer), "ID_BP")
        tbl.Columns.Add("DepartmentID", GetType(Integer), "ID_BP")
    End Sub

    Private Sub UpdateStatistic(ByVal label As Label)
        label.Text = If(m_DSActived Is Nothing, 0, m_DSActived.Count).ToString()
    End Sub

    Private Sub btChonNV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btChonNV.Click
        AddNewRow()
    End Sub

    Private Sub btRutChonNV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btRutChonNV.Click
        btnXoa_Click(sender, e)
    End Sub

    Private Sub btThoat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUndo.Click
        btnRefresh_Click(sender, e)
    End Sub
End Class

''' <summary>The retirement record's fields under the names DanhSachNghiHuuForm sets them.</summary>
Partial Public Class bit2NhanSuNghiHuu
    ''' <summary>The department (read with the staff id as Exist/Delete's key).</summary>
    Public Property Status As Integer
        Get
            Return ID_BP
        End Get
        Set(ByVal value As Integer)
            ID_BP = value
        End Set
    End Property

    Public Property DepartmentID As Integer
        Get
            Return ID_BP
        End Get
        Set(ByVal value As Integer)
            ID_BP = value
        End Set
    End Property

    Public Property PersonnelCode As Integer
        Get
            Return ID_DT
        End Get
        Set(ByVal value As Integer)
            ID_DT = value
        End Set
    End Property

    Public Property EmployeeName As String

    Public Property RetirementDate As DateTime
        Get
            Return NGAY_NGHI
        End Get
        Set(ByVal value As DateTime)
            NGAY_NGHI = value
        End Set
    End Property

    Public Property RetirementDeliverDate As DateTime
        Get
            Return NGAY_QD
        End Get
        Set(ByVal value As DateTime)
            NGAY_QD = value
        End Set
    End Property

    Public Property RetirementDocumentNo As String
        Get
            Return SO_QD
        End Get
        Set(ByVal value As String)
            SO_QD = value
        End Set
    End Property
End Class

''' <summary>Opens the print options with a parent, caption, modal flag and position.</summary>
Partial Public Class frmPrint_Options_QD_TB
    Public Sub ShowForm(ByVal parent As IWin32Window, ByVal caption As String, ByVal modal As Boolean, ByVal position As FormStartPosition)
        Me.StartPosition = position
        If caption <> "" Then Me.Text = caption
        If modal Then
            Me.ShowDialog(parent)
        Else
            Me.Show(parent)
        End If
    End Sub
End Class
