''' <summary>
''' What QuaTrinhCongTacForm's pieces call and no piece writes: the form mode (read as Mode and as
''' ID), the user's unit and rights, messages, saving the history rows, the employee name box, the
''' department combo, the attachments folder and the lock test.
''' </summary>
Partial Public Class QuaTrinhCongTacForm
    Friend WithEvents txtHoTen As System.Windows.Forms.TextBox
    Friend WithEvents cboBoPhan As TELDARA.Controls.BitsComboBox
    Private ReadOnly bsQuaTrinh As New BindingSource
    ''' <summary>The layout has no search panel; btnTimKiem_Click focuses one only when present.</summary>
    Private SearchPanel As Control

    ''' <summary>The form mode: 21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property Mode As Integer

    Private Property ID As Integer
        Get
            Return Mode
        End Get
        Set(ByVal value As Integer)
            Mode = value
        End Set
    End Property

    Private NotInheritable Class SystemInfo
        Public Shared ReadOnly Property ID_DV As Integer
            Get
                Return SessionHelper.ID_DV
            End Get
        End Property

        ''' <summary>The user's rights: 64 for an administrator (the value KiemTraDonVi tests), else 0.</summary>
        Public Shared ReadOnly Property Quyen As Integer
            Get
                Return If(SessionHelper.IsAdmin, 64, 0)
            End Get
        End Property
    End Class

    Private NotInheritable Class MessageBoxHelper
        Public Shared Function Show(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
            Return Fx.ThongBao(text, buttons, icon, align, caption, defaultButton)
        End Function

        Public Shared Sub ShowNotify(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
            Fx.Alert(text, seconds, icon, align)
        End Sub
    End Class

    Private NotInheritable Class CommonMessage
        Public Shared Function ConfirmExit() As String
            Return GetConfirmCloseMessage()
        End Function
    End Class

    ''' <summary>Writes the changed work-history rows to their table (key ID_QTCT); returns the rows written.</summary>
    Private NotInheritable Class DataAccess
        Public Shared Function UpdateTable(ByVal name As String, ByVal table As DataTable, ByVal parameters As Object) As Integer
            Return Db.SaveTable(table, "tbl_bit2HS_QTrCongTac", "ID_QTCT")
        End Function
    End Class

    ''' <summary>Opens the folder that holds the files attached to a record (created on first use).</summary>
    Private NotInheritable Class AttachmentHelper
        Public Shared Sub ShowAttachments(ByVal owner As String, ByVal id As Integer, ByVal kind As Integer, ByVal subId As Integer)
            Dim folder As String = IO.Path.Combine(Application.StartupPath, "Attachments", owner, id.ToString())
            IO.Directory.CreateDirectory(folder)
            Process.Start(folder)
        End Sub
    End Class

    Private Function CheckBeforeChange() As Boolean
        Return KiemTraDonVi()
    End Function

    Private Function ValidateData() As Boolean
        Return KiemTraDuLieu()
    End Function

    Private Sub LoadQuaTrinhCongTac()
        LoadChiTiet()
    End Sub

    ''' <summary>Adds a work-history row for the picked employee.</summary>
    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton_New.Click
        Me.Mode = EActionState.actionStateNew
        SetStatus(Me.Mode)
    End Sub

    Private Sub InitGrid(ByVal grid As TELDARA.Controls.GridControl, ByVal columns As String)
        HrFormFunctions.InitGrid(grid, columns)
    End Sub

    ''' <summary>An employee who has left (in the leavers list) is locked: no edit or delete.</summary>
    Private Function IsLocked(ByVal idDT As Integer) As Boolean
        Return CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM HRM_DanhSach_NghiViec WHERE ID_DT = @ID_DT", New DbParameter() {New DbParameter("@ID_DT", idDT, False)}, False)) > 0
    End Function

    ''' <summary>Shows the picked employee's name in the name box.</summary>
    Private Sub ShowHoTen(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Grid_TreeView.AfterRowColChange
        If Grid_Grid_TreeView.Row >= Grid_Grid_TreeView.Rows.Fixed AndAlso Grid_Grid_TreeView.Cols.Contains("TEN_DT") Then
            txtHoTen.Text = CStr(IsNull(Grid_Grid_TreeView.GetData(Grid_Grid_TreeView.Row, "TEN_DT"), ""))
        Else
            txtHoTen.Text = ""
        End If
    End Sub
End Class
