' Holds an employee-record form's per-section data objects and identifier state, and drives a
' grid-settings workflow. The constructors fill in the employee, department and unit identifiers
' that the rest of the form reads. CapNhat_Click loads the settings and puts the form in settings
' mode by enabling ctlThietLap and disabling the data and result panels. UyQuyen_Click then
' gathers the edited values, saves them as XML and switches the form back. ds_SettingFile is the
' state these two steps share.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Controls.clsControls
Imports TELDARA.Dictionary
Imports System.IO

Imports C1.Win.C1FlexGrid

Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Private maadkUcE127 As Object = Nothing
    Private fFollowListRow As Boolean = False
    Private oComboLoader As ThongKeNhanSu = New ThongKeNhanSu()
    Public bit2NhanSuHoSo As bit2NhanSuHoSo = New bit2NhanSuHoSo()
    Public HRM_SoYeu As bit2NhanSuLyLich = New bit2NhanSuLyLich()
    Public bit2NhanSuQHGD As bit2NhanSuQHGD = New bit2NhanSuQHGD()
    Public sucKhoe As bit2NhanSuSucKhoe = New bit2NhanSuSucKhoe()
    Public bit2NhanSuAnhThe As bit2NhanSuAnhThe = New bit2NhanSuAnhThe()
    Public bit2NhanSuBHXH As bit2NhanSuBHXH = New bit2NhanSuBHXH()
    Public bit2QTrPhuCap As bit2QTrPhuCap = New bit2QTrPhuCap()
    Public bit2QTrTangGiamLuong As bit2QTrTangGiamLuong = New bit2QTrTangGiamLuong()
    Public bit2QTrHDLD As bit2QTrHDLD = New bit2QTrHDLD()
    Public m_ID_DT As Int32 = 0
    Public m_ID_DV As Int32 = 0
    Public fTen_DT As String = ""
    ''' <summary>
    ''' This initializer runs for every instance after the base constructor, and the two
    ''' parameterized constructors then overwrite it with the caller's value.
    ''' </summary>
    Public m_ID_BP As Integer = GetID_BP()
    Public fParentCall As Boolean = False
    Public m_ID_DTs As String = ""
    Private ARSdkFJB60C As Boolean = False
    Private oJEdk21KFgB As Int16 = 0
    Private AARdkjFwwRC As Int16 = 0
    Private oPDdkVXuKOh As Int16 = 0
    Private VC0dkDRFRbE As Integer = 0
    Private RRTdks1AgZx As Integer = 0
    Private vODdk88MRdB As Integer = 0
    Private WRVdk0brnWS As Integer = 0
    Private eWJdId1tp9s As Boolean = False
    Private GQpdIxTKgjx() As String = {"", "", "", "", "", "", "", "", "", "", ""}
    Private i68dIZwtXeI As Boolean = False
    Private xepdIQAEVRL As Boolean = False
    Private odMdIE0tvNO As Boolean = False
    Private s6HdIlSADJW As Integer = 0
    Private m_ID_PC As Integer = 0
    Private m_ID_TGL As Integer = 0
    Private m_ID_QTHDLD As Integer = 0
    Private h9JdIoVqVge As Boolean = False
    Private vt2dIppsH9s As TELDARA.Dictionary.BoPhanClass = New TELDARA.Dictionary.BoPhanClass()
    ''' <summary>
    ''' Cached settings; the save handler reloads them when this is Nothing or has no tables.
    ''' </summary>
    Private ds_SettingFile As DataSet = New DataSet()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal m_ID_DT As Integer, ByVal mID_BP As Integer, ByVal mID_DV As Integer)
        MyBase.New()
        InitializeComponent()
        m_ID_BP = mID_BP
        ' Me. is required because the parameter has the same name as the field, so without it the
        ' assignment would target the parameter.
        Me.m_ID_DT = m_ID_DT
        m_ID_DV = mID_DV
    End Sub

    Public Sub New(ByVal mID_DTs As String, ByVal mID_BP As Integer)
        MyBase.New()
        InitializeComponent()
        m_ID_BP = mID_BP
        m_ID_DTs = mID_DTs
    End Sub

    Private Sub CapNhat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Setting_Load(True)
        ctlThietLap.Enabled = True
        ctlDaTa.Enabled = False
        ctlKetqua.Enabled = False
    End Sub


    Private Sub UyQuyen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strFilename As String
        ' Resolves to a DanhMuc_FlexGrid folder under the startup path. The XML is written beside
        ' that folder as DanhMuc_FlexGrid.xml, not inside it.
        strFilename = Path.Combine(Application.StartupPath, "DanhMuc_FlexGrid")
        Try
            If Not Directory.Exists(strFilename) Then
                Directory.CreateDirectory(strFilename)
            End If

            If ds_SettingFile Is Nothing OrElse ds_SettingFile.Tables.Count <= 0 Then
                Setting_Load(False)
            End If

            Setting_Get()

            ' WriteSchema stores the table structure with the data, so the file can be read back
            ' into a DataSet with its column types.
            ds_SettingFile.WriteXml(strFilename + ".xml", XmlWriteMode.WriteSchema)

            MessageBoxC1("", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        Catch ex As Exception
            ' Clearing the cache makes the next save start with Setting_Load(False) through the
            ' check above.
            ds_SettingFile = Nothing
            MessageBoxC1(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        ' Runs after success and failure alike, so the form always leaves settings mode.
        ctlThietLap.Enabled = False
        ctlDaTa.Enabled = True
        ctlKetqua.Enabled = True
        plSoYeU.Visible = False
    End Sub

    Private Sub LnluSoYeU_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Toggles the panel on each click; the save handler also hides it.
        plSoYeU.Visible = Not plSoYeU.Visible
    End Sub
End Class
