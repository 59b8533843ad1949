' Builds this form's toolbar of Add, Edit, Cancel, Save, Delete, Refresh, Print, Help, Option and
' Close buttons plus a label, docked at the top but left hidden, with Delete also hidden, and
' offers derived forms an empty overridable InitData hook.
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.FunctionHelper
Imports TELDARA.CoreLib.SessionHelper
Partial Public Class QuaTrinhThangGiamCapForm
    Inherits FormBase16

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' This label is the last toolbar item, after Close, and unlike the buttons it gets no name,
    ''' text or image during initialization.
    ''' </summary>
    Private WithEvents lblCount As System.Windows.Forms.ToolStripLabel

    ''' <summary>
    ''' Khai báo dùng cho Windows Form Designer
    ''' </summary>
    ''' <remarks>
    ''' KHÔNG sửa bằng trình soạn thảo mã
    ''' </remarks>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuaTrinhThangGiamCapForm))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.lblCount = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOption, Me.btnAdd, Me.btnEdit, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnRefresh, Me.btnPrint, Me.btnHelp, Me.btnClose, Me.lblCount})
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Image = DirectCast(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 20)
        Me.btnClose.Text = "&Close    "
        Me.btnClose.ToolTipText = "Thoát khỏi màn hình (Alt+F4)"
        '
        'btnDelete
        '
        Me.btnDelete.Image = DirectCast(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.ToolTipText = "Xóa dữ liệu (F5)"
        Me.btnDelete.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Image = DirectCast(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.ToolTipText = "Hủy thao tác dữ liệu (Esc)"
        '
        'btnSave
        '
        Me.btnSave.Image = DirectCast(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "&Save"
        Me.btnSave.ToolTipText = "Cất dữ liệu (Ctrl+S)"
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = DirectCast(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "&Refresh"
        Me.btnRefresh.ToolTipText = "Nạp lại dữ liệu (F9)"
        '
        'btnHelp
        '
        Me.btnHelp.Image = DirectCast(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Text = "Help"
        '
        'btnPrint
        '
        Me.btnPrint.Image = DirectCast(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.ToolTipText = "In dữ liệu (F12)"
        '
        'btnEdit
        '
        Me.btnEdit.Image = DirectCast(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Text = "&Edit"
        Me.btnEdit.ToolTipText = "Sửa dữ liệu (F4)"
        '
        'btnAdd
        '
        Me.btnAdd.Image = DirectCast(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.ToolTipText = "Thêm dữ liệu (F2)"
        '
        'btnOption
        '
        Me.btnOption.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnOption.Image = DirectCast(resources.GetObject("btnOption.Image"), System.Drawing.Image)
        Me.btnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Text = "Option    "
        '
        'QuaTrinhThangGiamCapForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 481)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.Name = "QuaTrinhThangGiamCapForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Quá trình thăng giam cấp"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

#Region " Windows Form Designer - User code "

#Region " Khai báo biến dùng trong lớp "
#End Region

#Region " Khai báo các hằng số "
#End Region

#Region " Nhóm hàm hỗ trợ khởi tạo form "

    ''' <summary>
    ''' Khởi tạo giá trị ban đầu cho form.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub InitData()

    End Sub

#End Region

#Region " Hàm khai báo các form con "
#End Region

#End Region

End Class
