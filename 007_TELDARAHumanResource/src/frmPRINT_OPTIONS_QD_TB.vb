' Lets the user choose one of three report types and then opens a report window filled with data
' queried for the chosen department and object. All settings live in shared fields, so they
' outlive any single form and can be set by callers through the shared properties or by the
' three-argument constructor. The radio-button handlers store the choice in TUY_CHON. The OK
' button then loads a table into ObjDK and hands it to a new frmReportMain together with that
' report's name and file path.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Extensions

Partial Public Class frmPrint_Options_QD_TB
    Inherits FormBase16

    Public Enum Print_Options
        NONE = 0
        ID_DV = 1
        ID_BP = 2
        ID_DT = 3
    End Enum
    Public Enum LOAI_BAO_CAO
        TB = 1
        QD = 2
        XN = 3
    End Enum

    ''' <summary>
    ''' These fields are Shared, so every instance reads and writes the same values. ID_BP starts
    ''' from the session's value, and the others start at zero.
    ''' </summary>
    Private Shared m_ID_DV As Integer = 0
    Private Shared m_ID_BP As Integer = SessionHelper.ID_BP
    Private Shared m_ID_DT As Integer = 0
    Private Shared m_Option As Integer = 0
    ''' <summary>
    ''' LOAI_BAO_CAO has no member equal to zero, so until a radio button is checked this holds 0.
    ''' That value matches no Case in btnnhan_Click, which then sets no report name or file.
    ''' </summary>
    Private Shared m_TUY_CHON As LOAI_BAO_CAO
    Public Shared fInstance As Boolean = False
    Private Shared m_ObjDK As frmReportMain.RPT_DATASOURCE = Nothing

    Public Shared Property ID_DV() As Integer
        Get
            Return m_ID_DV
        End Get
        Set(ByVal value As Integer)
            m_ID_DV = value
        End Set
    End Property

    Public Shared Property ID_BP() As Integer
        Get
            Return m_ID_BP
        End Get
        Set(ByVal value As Integer)
            m_ID_BP = value
        End Set
    End Property

    Public Shared Property ID_DT() As Integer
        Get
            Return m_ID_DT
        End Get
        Set(ByVal value As Integer)
            m_ID_DT = value
        End Set
    End Property

    Public Shared Property TUY_CHON() As LOAI_BAO_CAO
        Get
            Return m_TUY_CHON
        End Get
        Set(ByVal value As LOAI_BAO_CAO)
            m_TUY_CHON = value
        End Set
    End Property

    Public Shared Property INSTANCE() As Boolean
        Get
            Return fInstance
        End Get
        Set(ByVal value As Boolean)
            fInstance = value
        End Set
    End Property

    Public Shared Property ObjDK() As frmReportMain.RPT_DATASOURCE
        Get
            Return m_ObjDK
        End Get
        Set(ByVal value As frmReportMain.RPT_DATASOURCE)
            m_ObjDK = value
        End Set
    End Property

    Private m_LoaiHopDong As bit1LoaiHopDongNhanSu
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_LoaiHopDong = New bit1LoaiHopDongNhanSu()
    End Sub

    ''' <summary>
    ''' The arguments overwrite the shared IDs, replacing whatever an earlier instance left. The
    ''' parameterless constructor keeps those earlier values.
    ''' </summary>
    Public Sub New(ByVal mID_DV As Integer, ByVal mID_BP As Integer, ByVal m_ID_DT As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ID_DV = mID_DV
        ID_BP = mID_BP
        ID_DT = m_ID_DT

        'Add any initialization after the InitializeComponent() call
        m_LoaiHopDong = New bit1LoaiHopDongNhanSu()
    End Sub

    Private m_bShown As Boolean = False
    Private Sub frmPrint_Options_QD_TB_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        m_bShown = True
    End Sub
    Dim dtData As New DataTable
    ''' <summary>
    ''' Builds and shows a non-modal report window owned by this form. Each click opens a new one.
    ''' </summary>
    Private Sub btnnhan_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnnhan.Click

        Try

            Dim RptForm As New frmReportMain
            ' Loai_BC is assigned before the query string is built from ID_DT and ID_BP.
            DanhSachNghiHuuForm.Loai_BC = TUY_CHON
            ' ObjDK must already be set by the caller. The loaded table is kept in it and later
            ' passed to the report as RPT_TABLE.
            m_ObjDK.dt = Db.LoadTable(DanhSachNghiHuuForm.StrDK(ID_DT, ID_BP), False)

            With RptForm
                ' Only the QD case also sets RPT_FOLDER. Every file path is under the
                ' application's startup folder.
                Select Case TUY_CHON

                    Case LOAI_BAO_CAO.TB
                        .RPT_NAME = UCase("TB_HDT")

                        .FILE_NAME = Application.StartupPath + "\Reports\BAO_CAO_TUYEN_DUNG\TB_HDT.rep"
                    Case LOAI_BAO_CAO.QD
                        .RPT_NAME = UCase("rptQD")
                        .RPT_FOLDER = Application.StartupPath + "\Reports\BAO_CAO_TUYEN_DUNG\"

                        .FILE_NAME = Application.StartupPath + "\Reports\BAO_CAO_TUYEN_DUNG\QD_PTKL.rep"
                    Case LOAI_BAO_CAO.XN
                        .RPT_NAME = UCase("BC_HPKL")

                        .FILE_NAME = Application.StartupPath + "\Reports\BAO_CAO_TUYEN_DUNG\BC_HPKL.rep"
                End Select
                .RPT_TABLE = ObjDK.dt
                .CONVERT_RTF = True
                .Owner = Me
                .Show()
            End With
        Catch ex As Exception
            ' Any failure in loading or showing ends here: the message is shown and the error is
            ' logged under this method's name, and no report window appears.
            Fx.Alert(ex.Message(), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            LogService.Error(CType(System.Reflection.MethodBase.GetCurrentMethod(), System.Reflection.MemberInfo).Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each radio handler acts only when its button becomes checked, so the event for the button
    ''' being unchecked leaves TUY_CHON unchanged.
    ''' </summary>
    Private Sub rptTB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rptTB.CheckedChanged
        If Me.rptTB.Checked Then
            TUY_CHON = LOAI_BAO_CAO.TB
        End If
    End Sub

    Private Sub rptQD_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rptQD.CheckedChanged
        If Me.rptQD.Checked Then
            TUY_CHON = LOAI_BAO_CAO.QD
        End If
    End Sub

    Private Sub rptXN_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rptXN.CheckedChanged
        If Me.rptXN.Checked Then
            TUY_CHON = LOAI_BAO_CAO.XN
        End If
    End Sub

    ''' <summary>
    ''' Activating the owner first hands focus back to it. With no owner the form simply closes.
    ''' </summary>
    Private Sub btnHuy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHuy.Click
        If Me.Owner Is Nothing Then
            Me.Close()
        Else
            Me.Owner.Activate()
            Me.Close()
        End If
    End Sub

End Class
