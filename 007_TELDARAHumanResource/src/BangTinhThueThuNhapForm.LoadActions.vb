' Sets up and loads a detail form: settings fill the unit and department lists, and both loading
' and adding go through LoadByPrimaryKey before returning ActionCancel's result. The record key
' lives in mEditClass; unit and department ids live in the two combo boxes.
Imports TELDARA.Controls
Imports TELDARA.CoreLib.CommonControls
Imports TELDARA.CoreLib

Partial Public Class BangTinhThueThuNhapForm
    Inherits TELDARA.CoreLib.DetailFormBase

    Private mEditClass As bit2NhanSuBangTinhThueThuNhap

    ''' <summary>
    ''' ActionLoadData loads whatever key was last set here.
    ''' </summary>
    Public Property ID_BANG_TTN As Integer
        Get
            Return mEditClass.ID_BANG_TTN
        End Get
        Set(value As Integer)
            mEditClass.ID_BANG_TTN = value
        End Set
    End Property

    ''' <summary>
    ''' CInt turns an empty selection (Nothing) into 0.
    ''' </summary>
    Public Property ID_DV As Integer
        Get
            Return CInt(cmbDonVi.SelectedValue)
        End Get
        Set(value As Integer)
            cmbDonVi.SelectedValue = value
        End Set
    End Property

    Public Property ID_BP As Integer
        Get
            Return CInt(cmbBoPhan.SelectedValue)
        End Get
        Set(value As Integer)
            cmbBoPhan.SelectedValue = value
        End Set
    End Property

    Public Overrides Function ActionLoadSettings() As Boolean

        cmbDonVi.LoadData(Dictionary.DonViClass.LoadingEnum.MyDonVi)
        ' Must follow the unit load and precede the department load, which reads this selection.
        cmbDonVi.SelectedValue = UserInfo.ID_DV
        cmbBoPhan.LoadData(CInt(cmbDonVi.SelectedValue))
        btnCopy.Visible = False

        Me.WindowState = FormWindowState.Maximized

        Return ActionCancel()

    End Function

    Public Overrides Function ActionLoadData() As Boolean
        LoadByPrimaryKey(mEditClass.ID_BANG_TTN)

        Return ActionCancel()

    End Function

    Public Overrides Function ActionAdd() As Boolean
        ' Uses key 0, not the stored ID_BANG_TTN.
        LoadByPrimaryKey(0)

        Return ActionCancel()

    End Function
End Class
