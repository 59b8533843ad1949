''' <summary>
''' What QuaTrinhThaiSanForm's pieces call and no piece writes: the form state (read as FunctionMode
''' and _state), the user's unit and rights, text of a cell, messages, the query runner of the
''' benefit calculation, and the add/save commands (the piece that held them stays out).
''' </summary>
Partial Public Class QuaTrinhThaiSanForm
    Private Enum FormState
        View = 0
        Insert = 21
        Edit = 31
    End Enum

    ''' <summary>The form state: 21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property FunctionMode As Integer

    Private Property _state As FormState
        Get
            Return CType(FunctionMode, FormState)
        End Get
        Set(ByVal value As FormState)
            FunctionMode = value
        End Set
    End Property

    ''' <summary>The staff list form that opened this one, when any.</summary>
    Private m_frmDanhSach As Form

    Private Sub Change_state_form(ByVal state As Integer)
        FunctionMode = state
    End Sub

    Private Sub SetButtonsState(ByVal state As FormState)
        Change_state_childform(state)
    End Sub

    Private Function CoTheDoiDonVi() As Boolean
        Return KiemTraDonVi()
    End Function

    Private Sub LoadQuaTrinhThaiSan()
        LoadChiTiet()
    End Sub

    Private NotInheritable Class UserInfo
        Public Shared ReadOnly Property ID_DonVi As Integer
            Get
                Return SessionHelper.ID_DV
            End Get
        End Property

        ''' <summary>The user's rights: 64 for an administrator (the value KiemTraDonVi tests), else 0.</summary>
        Public Shared ReadOnly Property ID_Quyen As Integer
            Get
                Return GetQuyenNguoiDung()
            End Get
        End Property
    End Class

    ''' <summary>A cell's value as text ("" for Nothing or DBNull).</summary>
    Private NotInheritable Class CostConverter
        Public Shared Shadows Function ToString(ByVal value As Object) As String
            Return CStrSafe(value)
        End Function
    End Class

    Private NotInheritable Class TELDARACommon
        Public Shared Sub ShowMessageBox(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
            Fx.Alert(text, seconds, icon, align)
        End Sub
    End Class

    ''' <summary>Runs the benefit calculation's queries; the result is their table.</summary>
    Private NotInheritable Class gv
        Public Shared Function SQLRunQuery(ByVal sql As String, ByVal useTransaction As Boolean) As Object
            Return Db.LoadTable(sql, useTransaction)
        End Function
    End Class

    ''' <summary>Adds a maternity row for the picked employee.</summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        _state = FormState.Insert
        SetButtonsState(_state)
    End Sub

    ''' <summary>Checks and writes the changed maternity rows (key ID_QTTS), then shows the list again.</summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If m_dtThaiSan Is Nothing Then Exit Sub
        grdLuoi.FinishEditing(False)
        Me.BindingContext(m_dtThaiSan).EndCurrentEdit()
        If m_dtThaiSan.GetChanges() Is Nothing Then Exit Sub
        If Not KiemTraDuLieu() Then Exit Sub
        For Each row As DataRow In m_dtThaiSan.Rows
            If row.RowState <> DataRowState.Deleted AndAlso m_dtThaiSan.Columns.Contains("ID_DT") AndAlso IsDBNull(row("ID_DT")) Then row("ID_DT") = m_ID_DT
        Next
        If m_dtThaiSan.Columns.Contains("TongSoNgay") Then m_dtThaiSan.Columns.Remove("TongSoNgay")
        Db.SaveTable(m_dtThaiSan, "bit2QtrThaiSan", "ID_QTTS")
        _state = FormState.View
        LoadQuaTrinhThaiSan()
        SetButtonsState(_state)
    End Sub
End Class

''' <summary>Thai_San: whether the employee has a labour contract (Exist_HDLD), which maternity records need.</summary>
Partial Public Class bit2QTrHDLD
    Public Function Thai_San(ByVal ID_DT As Integer) As Boolean
        Return Exist_HDLD(ID_DT)
    End Function
End Class
