<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TienTeForm
    Inherits TELDARA.CoreLib.FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents imlButtonFace1 As ImageList
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents imlButtonFace2 As ImageList
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtTENTT As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtMATT As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents optNGOAITE As RadioButton
    Friend WithEvents optNOITE As RadioButton
    Friend WithEvents TEN_TT As ColumnHeader
    Friend WithEvents MA_TT As ColumnHeader
    Friend WithEvents ToolStrip As ToolStrip
    Friend WithEvents btnClose As ToolStripButton
    Friend WithEvents btnCancel As ToolStripButton
    Friend WithEvents btnSave As ToolStripButton
    Friend WithEvents btnDelete As ToolStripButton
    Friend WithEvents btnEdit As ToolStripButton
    Friend WithEvents btnAdd As ToolStripButton
    Friend WithEvents btnOpen As ToolStripButton
    Friend WithEvents btnPrintPreview As ToolStripButton
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents btnOption As ToolStripButton
    Friend WithEvents btnHelp As ToolStripButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lsvTT As TELDARA.Controls.ListViewControl


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TienTeForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imlButtonFace1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtonFace2 = New System.Windows.Forms.ImageList(Me.components)
        Me.optNGOAITE = New System.Windows.Forms.RadioButton()
        Me.optNOITE = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTENTT = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMATT = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lsvTT = New TELDARA.Controls.ListViewControl()
        Me.MA_TT = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TEN_TT = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.btnPrintPreview = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnOption = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'imlButtonFace1
        '
        Me.imlButtonFace1.ImageStream = CType(resources.GetObject("imlButtonFace1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonFace1.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonFace1.Images.SetKeyName(0, "")
        Me.imlButtonFace1.Images.SetKeyName(1, "")
        Me.imlButtonFace1.Images.SetKeyName(2, "")
        Me.imlButtonFace1.Images.SetKeyName(3, "")
        Me.imlButtonFace1.Images.SetKeyName(4, "")
        Me.imlButtonFace1.Images.SetKeyName(5, "")
        Me.imlButtonFace1.Images.SetKeyName(6, "")
        Me.imlButtonFace1.Images.SetKeyName(7, "")
        Me.imlButtonFace1.Images.SetKeyName(8, "")
        Me.imlButtonFace1.Images.SetKeyName(9, "")
        '
        'imlButtonFace2
        '
        Me.imlButtonFace2.ImageStream = CType(resources.GetObject("imlButtonFace2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonFace2.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonFace2.Images.SetKeyName(0, "")
        Me.imlButtonFace2.Images.SetKeyName(1, "")
        Me.imlButtonFace2.Images.SetKeyName(2, "")
        Me.imlButtonFace2.Images.SetKeyName(3, "")
        Me.imlButtonFace2.Images.SetKeyName(4, "")
        Me.imlButtonFace2.Images.SetKeyName(5, "")
        Me.imlButtonFace2.Images.SetKeyName(6, "")
        Me.imlButtonFace2.Images.SetKeyName(7, "")
        Me.imlButtonFace2.Images.SetKeyName(8, "")
        Me.imlButtonFace2.Images.SetKeyName(9, "")
        Me.imlButtonFace2.Images.SetKeyName(10, "")
        Me.imlButtonFace2.Images.SetKeyName(11, "")
        '
        'optNGOAITE
        '
        resources.ApplyResources(Me.optNGOAITE, "optNGOAITE")
        Me.optNGOAITE.Name = "optNGOAITE"
        '
        'optNOITE
        '
        resources.ApplyResources(Me.optNOITE, "optNOITE")
        Me.optNOITE.Name = "optNOITE"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtTENTT
        '
        Me.txtTENTT.BackColor = System.Drawing.SystemColors.Window
        Me.txtTENTT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtTENTT, "txtTENTT")
        Me.txtTENTT.Name = "txtTENTT"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtMATT
        '
        Me.txtMATT.BackColor = System.Drawing.SystemColors.Window
        Me.txtMATT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMATT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        resources.ApplyResources(Me.txtMATT, "txtMATT")
        Me.txtMATT.Name = "txtMATT"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lsvTT
        '
        Me.lsvTT.CheckDetailColumn = ""
        Me.lsvTT.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.MA_TT, Me.TEN_TT})
        Me.lsvTT.DataColumns = New String() {"MA_TT;Mã Loại tiền", "TEN_TT;Tên Loại tiền"}
        resources.ApplyResources(Me.lsvTT, "lsvTT")
        Me.lsvTT.ExtendLastCol = True
        Me.lsvTT.FixedStringForLastItem = ""
        Me.lsvTT.FullRowSelect = True
        Me.lsvTT.GridLines = True
        Me.lsvTT.HeaderBackColor = System.Drawing.Color.Teal
        Me.lsvTT.HeaderEffect = False
        Me.lsvTT.HeaderFont = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvTT.HeaderForeColor = System.Drawing.Color.Yellow
        Me.lsvTT.HeaderPointColor = System.Drawing.Color.Magenta
        Me.lsvTT.HideSelection = False
        Me.lsvTT.ImageIndex = 11
        Me.lsvTT.ImageIndexDetail = 0
        Me.lsvTT.ImageKeyColumn = ""
        Me.lsvTT.indent = 6
        Me.lsvTT.IndentChar = "-"
        Me.lsvTT.IndentColumn = ""
        Me.lsvTT.IsBusy = False
        Me.lsvTT.ItemFontDetail = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvTT.ItemFontGeneral = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lsvTT.ItemFontSet = False
        Me.lsvTT.LevelColumn = ""
        Me.lsvTT.MultiSelect = False
        Me.lsvTT.Name = "lsvTT"
        Me.lsvTT.RedrawCaptionMode = TELDARA.Controls.ListViewControl.enmRedrawCaptionModeMode.GrossSubtotals
        Me.lsvTT.SelectedRow = Nothing
        Me.lsvTT.SortColumn = 0
        Me.lsvTT.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lsvTT.StateImageIndex = 0
        Me.lsvTT.UseCompatibleStateImageBehavior = False
        Me.lsvTT.UseLevelColor = False
        Me.lsvTT.ValueMember = ""
        Me.lsvTT.View = System.Windows.Forms.View.Details
        '
        'MA_TT
        '
        resources.ApplyResources(Me.MA_TT, "MA_TT")
        '
        'TEN_TT
        '
        resources.ApplyResources(Me.TEN_TT, "TEN_TT")
        '
        'ToolStrip
        '
        resources.ApplyResources(Me.ToolStrip, "ToolStrip")
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClose, Me.btnCancel, Me.btnSave, Me.btnDelete, Me.btnEdit, Me.btnAdd, Me.btnOpen, Me.btnPrintPreview, Me.btnPrint, Me.btnOption, Me.btnHelp})
        Me.ToolStrip.Name = "ToolStrip"
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        '
        'btnEdit
        '
        resources.ApplyResources(Me.btnEdit, "btnEdit")
        Me.btnEdit.Name = "btnEdit"
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.Name = "btnAdd"
        '
        'btnOpen
        '
        resources.ApplyResources(Me.btnOpen, "btnOpen")
        Me.btnOpen.Name = "btnOpen"
        '
        'btnPrintPreview
        '
        resources.ApplyResources(Me.btnPrintPreview, "btnPrintPreview")
        Me.btnPrintPreview.Name = "btnPrintPreview"
        '
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Name = "btnPrint"
        '
        'btnOption
        '
        resources.ApplyResources(Me.btnOption, "btnOption")
        Me.btnOption.Name = "btnOption"
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.optNGOAITE, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.optNOITE, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMATT, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTENTT, 1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TienTeForm
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lsvTT)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "TienTeForm"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
