' Sets up and drives a detail form whose grid is filled by LoadBangTinhThueThuNhap, keyed by an ID
' held on moBLL. Settings load first. Data then loads with the stored ID, or Add loads with 0, and
' each step then hands off to the base form. The action state decides whether the grid can be
' edited and which buttons are enabled.
Imports TELDARA.Controls
Imports TELDARA.CoreLib

Partial Public Class BangTinhThueThuNhapChiTietForm
    Inherits TELDARA.CoreLib.DetailFormBase

#Region "******************** INSTANCE VARIABLES ********************"

    Private moBLL As HumanResource.bit2NhanSuBangTinhThueThuNhap

#End Region

#Region "******************** PROPERTIES ********************"

    ''' <summary>
    ''' Reads and writes go straight through to moBLL, so moBLL must be assigned before this
    ''' property is used.
    ''' </summary>
    Public Property ID_BANG_TTN As Integer
        Get
            Return Me.moBLL.ID_BANG_TTN
        End Get
        Set(ByVal Value As Integer)
            Me.moBLL.ID_BANG_TTN = Value
        End Set
    End Property

    Public Property ID_DV As Integer
        Get
            Return CInt(Me.cmbID_DV.SelectedValue)
        End Get
        Set(ByVal Value As Integer)
            Me.cmbID_DV.SelectedValue = Value
        End Set
    End Property

#End Region
#Region "******************** ACTION FORM ********************"

    Public Overrides Function ActionLoadSettings() As Boolean
        Me.btnApprove.StringID = "Q,SAVE"
        ' The approve button is shown only when the print button is visible.
        Me.btnApprove.Visible = Me.btnPrint.Visible

        Me.cmbID_DV.LoaderStructure = Dictionary.DonViClass.LoadingEnum.FollowHT_DVY_BPHAN
        Me.cmbID_DV.SelectedValue = AppGlobal.ID_DV

        Me.c1gBangTinhThueThuNhapChiTiet.ShowStatusBar = False

        Me.WindowState = FormWindowState.Maximized

        Return MyBase.ActionLoadSettings()
    End Function

    Public Overrides Function ActionLoadData() As Boolean
        Me.LoadBangTinhThueThuNhap(Me.moBLL.ID_BANG_TTN)
        Return MyBase.ActionLoadData()
    End Function

    Public Overrides Function ActionAdd() As Boolean
        Me.LoadBangTinhThueThuNhap(0)
        Return MyBase.ActionAdd()
    End Function

    Public Overrides Function ActionSetFormState(ByVal _ActionState As Integer) As Boolean
        MyBase.ActionSetFormState(_ActionState)

        ' In states 21 and 31 the grid becomes editable, but every column from the first through
        ' LUONG_SAN_XUAT_TTS stays locked.
        If (_ActionState = 21 _
                Or _ActionState = 31) Then
            Me.c1gBangTinhThueThuNhapChiTiet.AllowEditing = True

            Dim celEndReadOnly As Integer = Me.c1gBangTinhThueThuNhapChiTiet.Cols.IndexOf("LUONG_SAN_XUAT_TTS")

            For i As Integer = 0 To celEndReadOnly
                Me.c1gBangTinhThueThuNhapChiTiet.Cols(i).AllowEditing = False
            Next

            Me.btnTinhThueThuNhap.Enabled = True
            Me.btnExportExcel.Enabled = False
        Else
            Me.c1gBangTinhThueThuNhapChiTiet.AllowEditing = False

            Me.btnTinhThueThuNhap.Enabled = False
            Me.btnExportExcel.Enabled = True
        End If

        Me.c1gBangTinhThueThuNhapChiTiet.AllowAddNew = False

        ' Print and approve follow export, so they are enabled only outside states 21 and 31.
        Me.btnPrint.Enabled = Me.btnExportExcel.Enabled
        Me.btnApprove.Enabled = Me.btnExportExcel.Enabled

        Return True
    End Function

#End Region

End Class
