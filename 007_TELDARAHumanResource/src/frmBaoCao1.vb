' A form that shows one report chosen by the Loai_bao_cao field. On load, it maps that value to a
' report name and an XML definition file in the executable's folder, then loads the report into
' C1Rpt and hands its document to C1Print for preview. Callers must set the public fields before
' the form loads, because Report_Load reads them during the Load event. Most report types go
' through LoadRPTFile, which binds data and fills header fields. The Thong_tin_ca_nhan type is
' built inline: it binds several subreports to the employee id in fDT and places a photo loaded by
' HienThiAnhThe.
Imports TELDARA.CoreLib

Partial Public Class frmBaoCao1
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Employee id read only by the Thong_tin_ca_nhan branch. It goes into the view queries, the
    ''' spNhanSu_ThongTinCaNhan parameter and HienThiAnhThe.
    ''' </summary>
    Public fDT As Int32
    Public Ma_tk As String
    Public Tu_ngay As Date
    Public Den_ngay As Date
    Public Mst As String
    Public Tieude As String
    Public DK As String
    ''' <summary>
    ''' Selects the report in Report_Load. A value matching no literal there loads nothing, leaving
    ''' the preview empty.
    ''' </summary>
    Public Loai_bao_cao As String
    ''' <summary>
    ''' Rebuilt at each load as the executable folder, a separator and the XML file name.
    ''' </summary>
    Public RptFileName As String
    Public RptName As String
    ''' <summary>
    ''' When non-empty it becomes the RecordSource and takes precedence over both fdatatable and
    ''' spBaoCao_Load.
    ''' </summary>
    Public strDataSource As String
    ''' <summary>
    ''' Written into header fields only for BC318_RTTC_IV and the IVA reports. The IVA reports put
    ''' tuthang into their Thang field and ignore denthang.
    ''' </summary>
    Public tuthang, denthang, nam As String
    ''' <summary>
    ''' Recordset used for gvRPT_HopDong, gvRPT_Hoso and gvRPT_BienDong when strDataSource is empty.
    ''' </summary>
    Public fdatatable As System.Data.DataTable
    ''' <summary>
    ''' Holds the photo from HienThiAnhThe. Report_Load tests fPic.Image to decide between the
    ''' picture and the placeholder label and frame.
    ''' </summary>
    Public fPic As New PictureBox

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Reads the Anhthe bytes for one employee into fPic.Image. If Exist is true but LoadID_DT
    ''' returns no rows, fPic.Image keeps whatever it held before.
    ''' </summary>
    Private Sub HienThiAnhThe(ByVal fMaNV As Integer)
        Dim dt As System.Data.DataTable
        Dim oAnhThe As New bit2NhanSuAnhThe
        If oAnhThe.Exist(fMaNV) Then
            dt = oAnhThe.LoadID_DT(fMaNV)
            If dt.Rows.Count > 0 Then
                ' The column must hold a byte array; any other value makes CType throw.
                Dim arrBytImg As Byte() = CType(dt.Rows(0)("Anhthe"), Byte())
                Dim objMemStream As New System.IO.MemoryStream(arrBytImg)
                Dim imgImage As Image
                ' Image.FromStream needs its stream for the image's lifetime, so the pixels are
                ' copied into a new Bitmap. That lets the decoded image be disposed and the stream
                ' closed.
                Using img As Image = Image.FromStream(objMemStream)
                    imgImage = New Bitmap(img)
                End Using
                With fPic
                    .Image = imgImage
                    .SizeMode = PictureBoxSizeMode.CenterImage
                    .BorderStyle = BorderStyle.Fixed3D
                End With
                objMemStream.Close()
            End If
        Else
            ' Clearing the image makes Report_Load show the placeholder instead of a stale photo.
            fPic.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Loads the named report from the XML file, picks its data source and fills header fields
    ''' chosen by report name. It then sets the connection and hands the document to the preview.
    ''' Any failure, including a header field missing from the definition, is shown as a message.
    ''' </summary>
    Private Sub LoadRPTFile(ByVal ReportName As String, ByVal ReportFile As String)
        Dim oSections As C1.C1Report.SectionCollection
        Try
            C1Rpt.Load(ReportFile, ReportName)
            ' There are three data paths. A non-empty strDataSource becomes the record source.
            ' Otherwise the three listed reports take fdatatable, and every other report gets the
            ' spBaoCao_Load result filtered by DK.
            If strDataSource = "" Then
                If ReportName = "gvRPT_HopDong" Or ReportName = "gvRPT_Hoso" Or ReportName = "gvRPT_BienDong" Then
                    C1Rpt.DataSource.Recordset = fdatatable
                Else
                    C1Rpt.DataSource.Recordset = Db.SelectTableSP("spBaoCao_Load", New DbParameter("@DK", Trim(DK), False), False)
                End If
            Else
                With C1Rpt.DataSource
                    .RecordSource = strDataSource
                End With
            End If
            ' Header fields depend on the report name. gvRPT_BienDong and gvRPT_ThongTinHocVan get
            ' no header text at all. Names matching no branch fall through to the TieuDe field in
            ' the Header section rather than the PageHeader.
            oSections = C1Rpt.Sections
            If ReportName = "gvRPT_KhenThuong" Or ReportName = "gvRPT_HopDong" Or ReportName = "gvRPT_HopDong" Or ReportName = "gvRPT_Hoso" Then
                ' For example, Loai_bao_cao "Khen_thuong" gives gvRPT_KhenThuong, so Tieude lands
                ' in the page header field "name".
                CType(oSections.PageHeader.Fields("name"), C1.C1Report.Field).Text = Tieude
            ElseIf ReportName = "BC318_RTTC_IV" Then
                CType(oSections.PageHeader.Fields("TuThang"), C1.C1Report.Field).Text = tuthang
                CType(oSections.PageHeader.Fields("DenThang"), C1.C1Report.Field).Text = denthang
                CType(oSections.PageHeader.Fields("Nam"), C1.C1Report.Field).Text = nam
            ElseIf ReportName = "BC317A_IVA_Refreshed" Or ReportName = "BC318_IVA_Refreshed" Or ReportName = "BC319_IVA_Refreshed" Or ReportName = "BC320_IVA_Refreshed" Or ReportName = "BC317B_IVA_TPCP_Refreshed" Or ReportName = "BC320_IVA_TPCP_Refreshed" Then
                CType(oSections.PageHeader.Fields("Thang"), C1.C1Report.Field).Text = tuthang
                CType(oSections.PageHeader.Fields("Nam"), C1.C1Report.Field).Text = nam
            ElseIf ReportName = "gvRPT_BienDong" Or ReportName = "gvRPT_ThongTinHocVan" Then
            ElseIf ReportName = "BotoThongTinHoKhau" Or ReportName = "BotoThongTinVienChuc2" Then
                ' CStr formats the dates with the current culture, so the printed format follows
                ' the machine settings.
                CType(oSections.Header.Fields("TuNgay"), C1.C1Report.Field).Text = CStr(Tu_ngay)
                CType(oSections.Header.Fields("DenNgay"), C1.C1Report.Field).Text = CStr(Den_ngay)
            Else
                ' Reached by reports such as gvRPT_Phongban and gvRPT_ViTri, whose definitions
                ' must contain a TieuDe field.
                CType(oSections.Header.Fields("TieuDe"), C1.C1Report.Field).Text = Tieude
            End If
            oSections = Nothing
            Me.WindowState = FormWindowState.Maximized
            With C1Rpt.DataSource
                ' The connection string is set after the record source is chosen. RecordSource
                ' queries and spBaoCao_Load both run against the same Db.
                .ConnectionString = Db.ConnectionString
            End With
            With C1Rpt.DataSource
                .CommandTimeOut = 0
            End With
            With C1Print
                ' Assigning the report document to the preview control is what makes the report
                ' appear.
                .Document = C1Rpt.Document
            End With
            With C1Print.PreviewPane
                .ZoomFactor = 0.9
            End With
        Catch ex As Exception
            ' The form stays open after an error, with whatever the preview holds.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "Events"
    ''' <summary>
    ''' Refuses to close while C1Rpt is still rendering, so the report is never torn down
    ''' mid-generation.
    ''' </summary>
    Private Sub frmAppRulesAddNew_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If C1Rpt.IsBusy Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Each If compares against a distinct literal, so at most one branch runs. RptFileName
    ''' therefore gets exactly one file name appended.
    ''' </summary>
    Private Sub Report_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dtNhanSu As System.Data.DataTable
        Dim oSection As C1.C1Report.Section
        ' Definition files are expected next to the executable.
        RptFileName = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & System.IO.Path.DirectorySeparatorChar
        If Loai_bao_cao = "Phong_ban" Then
            RptName = "gvRPT_Phongban"
            RptFileName = RptFileName & "PhongBan.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Vi_tri_lam_viec" Then
            RptName = "gvRPT_ViTri"
            RptFileName = RptFileName & "ViTri.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Chinh_sach_lam_viec" Then
            RptName = "gvRPT_ChinhSachLamViec"
            RptFileName = RptFileName & "ChinhSachLamViec.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Hop_dong_lao_dong" Then
            RptName = "gvRPT_LoaiHopDong"
            RptFileName = RptFileName & "LoaiHopDong.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Luong_Phu_Cap" Then
            RptName = "gvRPT_PhuCap"
            RptFileName = RptFileName & "PhuCap.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Loai_nhan_vien" Then
            RptName = "gvRPT_LoaiNhanVien"
            RptFileName = RptFileName & "LoaiNhanVien.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Tuong_quan_nhan_su" Then
            RptName = "gvRPT_QuanHeNhanSu"
            RptFileName = RptFileName & "QuanHeNhanSu.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Thong_tin_vien_chuc" Then
            RptName = "BotoThongTinVienChuc"
            RptFileName = RptFileName & "ThongTinVienChuc.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Thong_tin_vien_chuc1" Then
            RptName = "BotoThongTinVienChuc1"
            RptFileName = RptFileName & "ThongTinVienChuc1.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Thong_tin_vien_chuc2" Then
            RptName = "BotoThongTinVienChuc2"
            RptFileName = RptFileName & "ThongTinVienChuc2.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Thong_tin_vien_chuc3" Then
            RptName = "BotoThongTinVienChuc3"
            RptFileName = RptFileName & "ThongTinVienChuc3.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Thong_tin_hop_dong_dung_han" Then
            RptName = "BotoThongTinHopDongDungHan"
            RptFileName = RptFileName & "ThongTinHopDongDungHan.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Thong_tin_ho_khau" Then
            RptName = "BotoThongTinHoKhau"
            RptFileName = RptFileName & "ThongTinHoKhau.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Danh_sach_chung" Then
            RptName = "BotoDanhSachChung"
            RptFileName = RptFileName & "DanhSachChung.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Quan_he_gia_dinh" Then
            RptName = "gvRPT_NhanSuGiaDinh"
            RptFileName = RptFileName & "NhanSuGiaDinh.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Chuc_danh_nghe_nghiep" Then
            RptName = "gvRPT_ChucDanhNgheNghiep"
            RptFileName = RptFileName & "ChucDanhNgheNghiep.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Thong_tin_hoc_van" Then
            RptName = "gvRPT_ThongTinHocVan"
            RptFileName = RptFileName & "ThongTinHocVan.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        'QUYET TOAN THUE THU NHAP CA NHAN-----------------------------------------------
        If Loai_bao_cao = "BC318_RTTC_IV" Then
            ' All seven tax report types share QuyetToan.xml and are told apart only by the report
            ' name loaded from it.
            RptName = "BC318_RTTC_IV"
            RptFileName = RptFileName & "QuyetToan.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "BC317A_IVA_Refreshed" Then
            RptName = "BC317A_IVA_Refreshed"
            RptFileName = RptFileName & "QuyetToan.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "BC318_IVA_Refreshed" Then
            RptName = "BC318_IVA_Refreshed"
            RptFileName = RptFileName & "QuyetToan.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "BC319_IVA_Refreshed" Then
            RptName = "BC319_IVA_Refreshed"
            RptFileName = RptFileName & "QuyetToan.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "BC320_IVA_Refreshed" Then
            RptName = "BC320_IVA_Refreshed"
            RptFileName = RptFileName & "QuyetToan.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "BC317B_IVA_TPCP_Refreshed" Then
            RptName = "BC317B_IVA_TPCP_Refreshed"
            RptFileName = RptFileName & "QuyetToan.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "BC320_IVA_TPCP_Refreshed" Then
            RptName = "BC320_IVA_TPCP_Refreshed"
            RptFileName = RptFileName & "QuyetToan.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Khen_thuong" Then
            RptName = "gvRPT_KhenThuong"
            RptFileName = RptFileName & "KhenThuong.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Hop_dong_Hu_tri" Then
            ' This type relies on the caller having filled fdatatable, since LoadRPTFile binds it
            ' for gvRPT_HopDong.
            RptName = "gvRPT_HopDong"
            RptFileName = RptFileName & "HopDong.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Ho_so" Then
            RptName = "gvRPT_Hoso"
            RptFileName = RptFileName & "Hoso.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Bien_dong" Then
            RptName = "gvRPT_BienDong"
            RptFileName = RptFileName & "BienDong.xml"
            Call LoadRPTFile(RptName, RptFileName)
        End If
        If Loai_bao_cao = "Thong_tin_ca_nhan" Then
            RptName = "BotoThongTinCaNhan"
            RptFileName = RptFileName & "ThongTinCaNhan.xml"
            ' Built inline rather than through LoadRPTFile, so strDataSource, DK, Tieude and the
            ' header-field logic play no part here.
            C1Rpt.Load(RptFileName, RptName)
            With C1Rpt.DataSource
                ' The connection must be set before RecordSource for the main query to run.
                .ConnectionString = Db.ConnectionString
            End With
            With C1Rpt.DataSource
                ' The main record is filtered by fDT. For example, fDT = 15 gives "SELECT * FROM
                ' vwNhanSu_ThongTinCaNhan WHERE MaNV = 15".
                .RecordSource = "SELECT * FROM vwNhanSu_ThongTinCaNhan WHERE MaNV = " & fDT
            End With
            ' One table feeds both the front and back subreports.
            dtNhanSu = CType(Db.SelectTableSP("spNhanSu_ThongTinCaNhan", New DbParameter("@MaNV", fDT, False), False), System.Data.DataTable)
            ' Every subreport used below is a field in the header section of the MaNV group.
            oSection = C1Rpt.Groups("MaNV").SectionHeader
            oSection.Fields("SubMatTruoc").Subreport.DataSource.Recordset = dtNhanSu
            oSection.Fields("SubMatSau").Subreport.DataSource.Recordset = dtNhanSu
            ' Must run before the fPic.Image test below, which depends on its result.
            Call HienThiAnhThe(fDT)
            ' With a photo, both subreports show it and hide their label and frame. Without one,
            ' the label and frame show and the picture field is hidden.
            If fPic.Image IsNot Nothing Then
                oSection.Fields("SubMatTruoc").Subreport.Fields("AnhThe").Picture = fPic.Image
                oSection.Fields("SubMatTruoc").Subreport.Fields("lblAnhThe").Visible = False
                oSection.Fields("SubMatTruoc").Subreport.Fields("KhungAnhThe").Visible = False
                oSection.Fields("SubMatSau").Subreport.Fields("AnhThe").Picture = fPic.Image
                oSection.Fields("SubMatSau").Subreport.Fields("lblAnhThe").Visible = False
                oSection.Fields("SubMatSau").Subreport.Fields("KhungAnhThe").Visible = False
            Else
                oSection.Fields("SubMatTruoc").Subreport.Fields("lblAnhThe").Visible = True
                oSection.Fields("SubMatTruoc").Subreport.Fields("KhungAnhThe").Visible = True
                oSection.Fields("SubMatTruoc").Subreport.Fields("AnhThe").Visible = False
                oSection.Fields("SubMatSau").Subreport.Fields("lblAnhThe").Visible = True
                oSection.Fields("SubMatSau").Subreport.Fields("KhungAnhThe").Visible = True
                oSection.Fields("SubMatSau").Subreport.Fields("AnhThe").Visible = False
            End If
            ' Each of these five subreports gets its own table for the same employee id.
            oSection.Fields("SubQuaTrinhCongTac").Subreport.DataSource.Recordset = Db.LoadTable("SELECT * FROM vwNhanSu_QuaTrinhCongTac WHERE MaNV = " & fDT, False)
            oSection.Fields("SubDaoTao").Subreport.DataSource.Recordset = Db.LoadTable("SELECT * FROM vwNhanSu_DaoTao WHERE MaNV = " & fDT, False)
            oSection.Fields("SubGiaDinh").Subreport.DataSource.Recordset = Db.LoadTable("SELECT * FROM vwNhanSu_GiaDinh WHERE MaNV = " & fDT, False)
            oSection.Fields("SubKhenThuong").Subreport.DataSource.Recordset = Db.LoadTable("SELECT * FROM vwNhanSu_KhenThuong WHERE MaNV = " & fDT, False)
            oSection.Fields("SubKyLuat").Subreport.DataSource.Recordset = Db.LoadTable("SELECT * FROM vwNhanSu_KyLuat WHERE MaNV = " & fDT, False)
            oSection = Nothing
            Me.WindowState = FormWindowState.Maximized
            With C1Rpt.DataSource
                .CommandTimeOut = 0
            End With
            ' Only the preview assignment is guarded here. Exceptions from the earlier steps of
            ' this branch leave the Load handler uncaught.
            Try
                With C1Print
                    .Document = C1Rpt.Document
                End With
                With C1Print.PreviewPane
                    .ZoomFactor = 0.9
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
#End Region
End Class
