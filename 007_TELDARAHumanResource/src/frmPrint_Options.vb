' A dialog where the user picks a contract type and one of three print scopes (ID_DV, ID_BP,
' ID_DT), then opens the contract-history report. On Shown it loads the contract types from the
' database and binds them to the combo box. The combo and the radio buttons write their choices
' into Shared fields, so the values outlive any one instance. The OK button maps the scope onto
' QuaTrinhHopDongForm.CHON and takes that form's filter SQL into ObjDK. It then shows a
' frmReportMain owned by this dialog, with a report name chosen by the contract type id.
Imports TELDARA.LogManager
Imports TELDARA.CoreLib


Public Class frmPrint_Options
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' btnNhan_Click casts the selected ID_LoaiHD to this enum to pick a report name. An id with no
    ''' member here matches no case, so no report name is assigned.
    ''' </summary>
    Enum LOAI_HD
        NONE = 0
        TV = 1
        KXĐTH = 2
        XĐTH = 3
        MV = 4
        HDKHOAN = 5
    End Enum
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call
        fLoaiHopDong = New bit1LoaiHopDongNhanSu
        dtLoaiHD = New DataTable
        fLoaded = False
    End Sub
    ''' <summary>
    ''' The three ids are written to Shared properties, so they are seen by every instance of this
    ''' form and not just this one.
    ''' </summary>
    Sub New(ByVal mID_DV As Integer, ByVal mID_BP As Integer, ByVal m_ID_DT As Integer)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ID_DV = mID_DV
        ID_BP = mID_BP
        ID_DT = m_ID_DT
        ID_HDONG = ID_HDONG
        ' Add any initialization after the InitializeComponent() call
        fLoaiHopDong = New bit1LoaiHopDongNhanSu
        dtLoaiHD = New DataTable
        fLoaded = False
    End Sub
#End Region
    Private fLoaiHopDong As bit1LoaiHopDongNhanSu
    Private dtLoaiHD As DataTable
    ''' <summary>
    ''' QuanLyHopDong_Load sets this only after the table loads. BindComboBox binds nothing while it
    ''' is False, so a failed load leaves the combo empty.
    ''' </summary>
    Private fLoaded As Boolean
    Public Shared Property ID_DV() As Integer
        Get
            Return fID_DV
        End Get
        Set(ByVal Value As Integer)
            fID_DV = Value
        End Set
    End Property
    Private Shared fID_DV As Integer = 0
    Public Shared Property ID_BP() As Integer
        Get
            Return fID_BP
        End Get
        Set(ByVal Value As Integer)
            fID_BP = Value
        End Set
    End Property
    Public Shared Property ID_DT() As Integer
        Get
            Return fID_DT
        End Get
        Set(ByVal Value As Integer)
            fID_DT = Value
        End Set
    End Property
    ''' <summary>
    ''' Taken from the session's department when the type is first used, so ID_BP has a value even
    ''' if no constructor sets it.
    ''' </summary>
    Private Shared fID_BP As Integer = TELDARA.CoreLib.SessionHelper.ID_BP
    Private Shared fID_DT As Integer = 0
    Public Shared Property ID_HDONG() As Integer
        Get
            Return fID_HDONG
        End Get
        Set(ByVal Value As Integer)
            fID_HDONG = Value
        End Set
    End Property
    Private Shared fID_HDONG As Integer = 0
    Public Shared Property TUY_CHON() As Print_Options
        Get
            Return fTUY_CHON
        End Get
        Set(ByVal Value As Print_Options)
            fTUY_CHON = Value
        End Set
    End Property
    Private Shared fTUY_CHON As Print_Options = Print_Options.NONE
    Enum Print_Options
        NONE = 0
        ID_DV = 1
        ID_BP = 2
        ID_DT = 3
    End Enum
    Public Shared Property INSTANCE() As Boolean
        Get
            Return fInstance
        End Get
        Set(ByVal Value As Boolean)
            fInstance = Value
        End Set
    End Property
    Public Shared fInstance As Boolean = False
    Public Shared Property ObjDK() As frmReportMain.RPT_DATASOURCE
        Get
            Return fObjDK
        End Get
        Set(ByVal Value As frmReportMain.RPT_DATASOURCE)
            fObjDK = Value
        End Set
    End Property
    ''' <summary>
    ''' btnNhan_Click stores the filter SQL in this object's str member.
    ''' </summary>
    Private Shared fObjDK As frmReportMain.RPT_DATASOURCE = Nothing
    ''' <summary>
    ''' The types are loaded before binding, because BindComboBox checks the flag that the load
    ''' sets.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        QuanLyHopDong_Load()
        BindComboBox(cmbID_LoaiHD, dtLoaiHD, "ID_LoaiHD", "TenLoaiHD", "LoaiHD", "", -1)
        fLoaded = True
    End Sub
    Private Sub QuanLyHopDong_Load()
        Try
            dtLoaiHD = Db.LoadTable(bit1LoaiHopDongNhanSu.SQL_PHAN_QUYEN, False)
            fLoaded = True
        Catch ex As Exception
            fLoaded = False
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The name and display fields are listed as the dropdown's columns, each with a header added
    ''' in parentheses. The display field is shown and the value field is returned as SelectedValue.
    ''' </summary>
    Private Sub BindComboBox(ByVal combo As Object, ByVal table As System.Data.DataTable, ByVal valueField As String, ByVal nameField As String, ByVal displayField As String, Optional ByVal filter As String = "", Optional ByVal selectedId As Integer = -1)
        Dim cmb As TELDARA.Controls.BitsComboBox
        If fLoaded Then
            cmb = CType(combo, TELDARA.Controls.BitsComboBox)
            cmb.DataColumns = (New String() {nameField + "(Tên loại hợp đồng)", displayField + "(Lọai hợp đồng)"})
            cmb.DisplayMember = displayField
            cmb.ValueMember = valueField
            cmb.Datasource = table
            cmb = Nothing
        End If
    End Sub
    Private Sub cmbID_LoaiHD_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbID_LoaiHD.SelectedIndexChanged
        If Not fLoaded Then
            Exit Sub
        End If
        ' SelectedIndex -1 means nothing is chosen. The id then becomes 0, and the OK button
        ' refuses it.
        If cmbID_LoaiHD.SelectedIndex <> -1 Then
            fID_HDONG = CInt(cmbID_LoaiHD.SelectedValue)
        Else
            fID_HDONG = 0
        End If
    End Sub
    Private Sub btnNhan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnnhan.Click
        Try
            Dim rpt As frmReportMain = New frmReportMain
            ' With no contract type chosen, for example an empty combo after a failed load, the
            ' user gets an alert and no report opens.
            If fID_HDONG = 0 Then
                Fx.Alert("Chưa hổ trợ", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
            ' With NONE no case matches, so CHON keeps whatever value it had before.
            Select Case fTUY_CHON
                Case Print_Options.ID_DV
                    QuaTrinhHopDongForm.CHON = QuaTrinhHopDongForm.PrintHD.ID_DV
                Case Print_Options.ID_BP
                    QuaTrinhHopDongForm.CHON = QuaTrinhHopDongForm.PrintHD.ID_BP
                Case Print_Options.ID_DT
                    QuaTrinhHopDongForm.CHON = QuaTrinhHopDongForm.PrintHD.ID_DT
            End Select
            ' The same filter text is kept in ObjDK and passed to the report as its SQL command.
            fObjDK.str = QuaTrinhHopDongForm.StrDK()
            With rpt
                .RPT_SQL_COMMAND = fObjDK.str
                .RPT_CONNECTION = Db.ConnectionString
                ' For example, id 3 casts to XĐTH and gives the report name
                ' DANHSACHQUATRINHHOPDONG_XETDUYET. Ids 5 and 0 share the generic report name.
                Select Case CType(fID_HDONG, LOAI_HD)
                    Case LOAI_HD.XĐTH
                        .RPT_NAME = UCase("DanhSachQuaTrinhHopDong_XetDuyet")
                        .FILE_NAME = Application.StartupPath & ""
                    Case LOAI_HD.KXĐTH
                        .RPT_NAME = UCase("DanhSachQuaTrinhHopDong_KhongXetDuyet")
                        .FILE_NAME = Application.StartupPath & ""
                    Case LOAI_HD.TV
                        .RPT_NAME = UCase("DanhSachQuaTrinhHopDong_ThuViec")
                        .FILE_NAME = Application.StartupPath & ""
                    Case LOAI_HD.HDKHOAN, LOAI_HD.NONE
                        .RPT_NAME = UCase("DanhSachQuaTrinhHopDong")
                        .FILE_NAME = Application.StartupPath & ""
                    Case LOAI_HD.MV
                        .RPT_NAME = UCase("DanhSachQuaTrinhHopDong_MuaVu")
                        .FILE_NAME = Application.StartupPath & ""
                End Select
                ' The report is owned by this dialog and shown non-modally, so the dialog stays
                ' open behind it.
                .Owner = Me
                .Show()
            End With

        Catch ex As Exception
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' When the button is unchecked the scope falls back to NONE. The same pattern holds for the
    ''' other two scope handlers.
    ''' </summary>
    Private Sub rptDonVi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rptDonVi.CheckedChanged
        If rptDonVi.Checked Then
            fTUY_CHON = Print_Options.ID_DV
        Else
            fTUY_CHON = Print_Options.NONE
        End If

    End Sub
    Private Sub rptDT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rptDT.CheckedChanged
        If rptDT.Checked Then
            fTUY_CHON = Print_Options.ID_DT
        Else
            fTUY_CHON = Print_Options.NONE
        End If
    End Sub
    Private Sub rptBoPhan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rptBoPhan.CheckedChanged
        If rptBoPhan.Checked Then
            fTUY_CHON = Print_Options.ID_BP
        Else
            fTUY_CHON = Print_Options.NONE
        End If
    End Sub
    ''' <summary>
    ''' The owner is brought forward before closing, so focus goes back to the calling form.
    ''' </summary>
    Private Sub btnHuy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHuy.Click
        If Not Me.Owner Is Nothing Then
            Me.Owner.Activate()
        End If
        Me.Close()
    End Sub
End Class
