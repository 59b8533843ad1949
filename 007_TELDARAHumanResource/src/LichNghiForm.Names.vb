''' <summary>
''' What LichNghiForm's pieces call and no piece writes: the form modes, the copy button, the day
''' flags and the leave-entry boxes the pieces read, messages, state, listing and grid helpers.
''' </summary>
Partial Public Class LichNghiForm
    Friend WithEvents btnCopy As New System.Windows.Forms.ToolStripButton With {.Text = "Sao chép"}
    Friend WithEvents chkNUA_NGAY As New System.Windows.Forms.CheckBox With {.Text = "Nửa ngày"}
    Friend WithEvents chkNGHI_LE As New System.Windows.Forms.CheckBox With {.Text = "Nghỉ lễ"}
    Friend WithEvents chkLAP_LAI As New System.Windows.Forms.CheckBox With {.Text = "Lặp lại"}
    Friend WithEvents chkCO_LUONG As New System.Windows.Forms.CheckBox With {.Text = "Có lương"}
    Friend WithEvents txtTenNhanVien As New System.Windows.Forms.TextBox
    Friend WithEvents txtTenBoPhan As New System.Windows.Forms.TextBox
    Friend WithEvents cboNhanVien As New TELDARA.Controls.BitsComboBox
    Friend WithEvents cboLoaiNghi As New TELDARA.Controls.BitsComboBox
    Friend WithEvents chkNghiSang As New System.Windows.Forms.CheckBox
    Friend WithEvents chkNghiChieu As New System.Windows.Forms.CheckBox
    Friend WithEvents chkCoPhep As New System.Windows.Forms.CheckBox
    Friend WithEvents chkCoLuong As New System.Windows.Forms.CheckBox
    Friend WithEvents chkDaDuyet As New System.Windows.Forms.CheckBox
    Friend WithEvents dteThoiGian As New C1.Win.C1Input.C1DateEdit

    ''' <summary>The form modes (FormBase16's codes).</summary>
    Private Enum MenuSelection
        VIEW = 0
        ADD_NEW = 21
        EDIT = 31
    End Enum

    ''' <summary>Takes the form into a mode and sets its buttons and fields for it.</summary>
    Private Sub UpdateMode(ByVal mode As Integer)
        m_Mode = mode
        MakeButtons(mode)
    End Sub

    ''' <summary>Lists the holidays again.</summary>
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As EventArgs)
        ctlFetchData(sender, e)
    End Sub

    ''' <summary>Keys that no button takes: F1 opens the help.</summary>
    Private Sub General_KeyDown(ByVal frm As Form, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.F1 Then ActionHelp()
    End Sub

    Private Function MsgBoxEx(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
        Return MessageBoxEx.Show(text, buttons, icon, align, caption, defaultButton)
    End Function

    Private Function MsgboxShow(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment, ByVal caption As String, ByVal defaultButton As eDefaultButton) As DialogResult
        Return MessageBoxEx.Show(text, buttons, icon, align, caption, defaultButton)
    End Function

    Private Sub MsgboxInfo(ByVal text As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(text, seconds, icon, align)
    End Sub

    Private Sub prcAutoSizeGrid(ByVal grid As TELDARA.Controls.GridControl, ByVal columns As String, ByVal mode As AutoSizeModeEnum)
        grid.AutoSizeColumns(columns, mode)
    End Sub

    ''' <summary>True when the cell holds nothing (Nothing, DBNull or blank text) or lies outside the grid.</summary>
    Private Function IsEmptyCell(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer) As Boolean
        If row < 0 OrElse col < 0 OrElse row >= grid.Rows.Count OrElse col >= grid.Cols.Count Then Return True
        Return CStrSafe(grid(row, col)).Trim() = ""
    End Function
End Class

''' <summary>The holiday list and the fields LichNghiForm reads and sets under its names.</summary>
Partial Public Class bit1LichNghi
    ''' <summary>The count box's value, which the entry keeps (and the form shows again) as HESO_CONG.</summary>
    Public Property SO_NGAY As Integer
        Get
            Return CInt(HESO_CONG)
        End Get
        Set(ByVal value As Integer)
            HESO_CONG = value
        End Set
    End Property
    Public Property NGHI_LE As Boolean
    Public Property CO_LUONG As Boolean
    Public Property LAP_LAI As Boolean
    Public Property NUA_NGAY As Boolean
    ''' <summary>The staff member named in the delete question.</summary>
    Public Property TenNhanVien As String

    Public Function GetDataTable() As DataTable
        Return LoadTable()
    End Function

    Public Function DBTable() As DataTable
        Return LoadTable()
    End Function
End Class
