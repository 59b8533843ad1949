' Builds and opens a report for the report chosen in lstBaoCao, limited by the chosen units,
' departments, employees and dates. InBaoCao first checks that a print option and a report are
' selected. It then maps the row's REPORT_NAME to one bit9ReportMain query builder, passing each
' of arrDonVi, arrBoPhan and arrNhanVien through NoiChuoiID, and for some reports a date range.
' The resulting query goes to a frmReportMain viewer, either as a DataTable from GetDataTable or,
' for rptHO_SO, as the raw SQL command. The viewer then loads an XML layout named after RPT_NAME.
' Errors inside the Try are logged and shown to the user instead of being rethrown.
Imports TELDARA.Report.Common

Partial Public Class frmTuyChonIn

    ''' <summary>
    ''' Each validation failure or empty result shows a message and returns without opening the
    ''' viewer; only a built, non-empty query reaches frm.Show.
    ''' </summary>
    Private Sub InBaoCao()
        Dim frm As frmReportMain
        Dim bit9 As bit9ReportMain
        Dim ds As frmReportMain.RPT_DATASOURCE
        Dim dr As DataRow

#Region "Xu ly phan nguon du lieu bao cao"
        frm = New frmReportMain
        bit9 = New bit9ReportMain
        ds = New frmReportMain.RPT_DATASOURCE
        ' The cast runs before the Try block, so an exception raised here goes to the caller
        ' rather than to the Catch handler below.
        dr = CType(Me.lstBaoCao.SelectedItem, DataRow)
#End Region

        Try
            ' At least one of the four option buttons must be checked. Which one is checked
            ' matters later only for rptDS_NghiViec.
            If Not (rdoTuyChon1.Checked OrElse rdoTuyChon2.Checked OrElse rdoTuyChon3.Checked OrElse rdoTuyChon4.Checked) Then
                TELDARA.LibFunc.showMessage("Vui lòng chọn điều kiện in.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
            ' SelectedItem is Nothing when no report is selected, and the cast then yields
            ' Nothing, so this check covers an empty selection.
            If dr Is Nothing Then
                TELDARA.LibFunc.showMessage("Vui lòng chọn báo cáo.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Exit Sub
            End If
            ' RPT_NAME picks the query builder below and later also names the layout file. Any
            ' case that renames it, such as rptDanhSach_TuoiTB, changes which .xml file is loaded.
            frm.RPT_NAME = dr("REPORT_NAME").ToString()
            Select Case frm.RPT_NAME
                Case "rptTongHop"
                    ds.str = bit9.Get_strSQL_rptTongHop()
                Case "rptLDThoiVu_HocSinhHocNghe"
                    ds.str = bit9.Get_strSQL_rptLDThoiVu_HocSinhHocNghe(NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan))
                Case "rptDS"
                    ds.str = bit9.Get_strSQL_rptDS(NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                Case "rptQD"
                    ds.str = bit9.Get_strSQL_rptQD(NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                Case "rptHRM_QTrThChuyen"
                    ds.str = bit9.Get_strSQL_rptHRM_QTrThChuyen(NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                Case "rptHD_1"
                    ' The five rptHD_n cases share one builder and differ only in the code passed
                    ' first. For example, rptHD_3 passes "HD03", and each keeps its own RPT_NAME,
                    ' so each gets its own layout.
                    ds.str = bit9.Get_strSQL_rptHD("HD01", NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                Case "rptHD_2"
                    ds.str = bit9.Get_strSQL_rptHD("HD02", NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                Case "rptHD_3"
                    ds.str = bit9.Get_strSQL_rptHD("HD03", NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                Case "rptHD_4"
                    ds.str = bit9.Get_strSQL_rptHD("HD04", NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                Case "rptHD_5"
                    ds.str = bit9.Get_strSQL_rptHD("HD05", NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                Case "rptXN_TG_BHXH"
                    ds.str = bit9.Get_strSQL_rptXN_TG_BHXH(NoiChuoiID(arrNhanVien))
                Case "rptDanhSach_TuoiTB"
                    ' The displayed name becomes the _DV or _BP variant according to LoaiTuyChon,
                    ' or stays unchanged for any other option. The same _DV query builder is used
                    ' in every case.
                    If LoaiTuyChon = TUY_CHON.ID_DV Then
                        frm.RPT_NAME = "rptDanhSach_TuoiTB_DV"
                    End If
                    If LoaiTuyChon = TUY_CHON.ID_BP Then
                        frm.RPT_NAME = "rptDanhSach_TuoiTB_BP"
                    End If
                    ds.str = bit9.Get_strSQL_rptDanhSach_TuoiTB_DV(NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan))
                Case "rptSoLuongNhanVien"
                    ' Same scheme as rptDanhSach_TuoiTB: only the layout name depends on
                    ' LoaiTuyChon, and the query comes from Get_strSQL_rptSoLuongNV regardless.
                    If LoaiTuyChon = TUY_CHON.ID_DV Then
                        frm.RPT_NAME = "rptSoLuongNhanVien_DV"
                    End If
                    If LoaiTuyChon = TUY_CHON.ID_BP Then
                        frm.RPT_NAME = "rptSoLuongNhanVien_BP"
                    End If
                    ds.str = bit9.Get_strSQL_rptSoLuongNV(NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan))
                Case "rptThongBao"
                    ds.str = bit9.Get_strSQL_rptThongBao(NoiChuoiID(arrNhanVien))
                Case "rptHO_SO"
                    ds.str = bit9.Get_strSQL_rptHO_SO(NoiChuoiID(arrNhanVien))
                Case "rptDanhSach_PC_DOC_HAI" 'phu cap doc hai
                    ds.str = bit9.Get_strSQL_rptDanhSach_PC_DOC_HAI(NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan))
                Case "rptDS_NghiViec" 'QD nghi viec
                    ' With options 2 to 4 the query is set to empty, so this report ends at the
                    ' "no report data" message below. Only option 1 asks for a date range.
                    If rdoTuyChon2.Checked OrElse rdoTuyChon3.Checked OrElse rdoTuyChon4.Checked Then
                        ds.str = ""
                    Else
                        Dim frmNghiViec As New DanhSachNghiViecReportForm
                        ' These form fields are reset before the dialog opens. The checks after it
                        ' therefore see only values set while it was open, not ones left from an
                        ' earlier print.
                        mTuNgayNghiViec = DateTime.MinValue
                        mDenNgayNghiViec = DateTime.MinValue
                        mHuyIn = False
                        frmNghiViec.dlgNgayThoiViec = New DanhSachNghiViecReportForm.NgayThoiViec(AddressOf Get_DateTime_NghiViec)
                        frmNghiViec.ShowDialog(Me)
                        frmNghiViec.Dispose()
                        ' A cancelled dialog returns silently, with no message, unlike the other
                        ' early exits.
                        If mHuyIn Then
                            Exit Sub
                        End If
                        ' If no start date was set, ds.str is left as it was created. That
                        ' normally leads to the "no report data" message.
                        If mTuNgayNghiViec <> DateTime.MinValue Then
                            ds.str = bit9.Get_strSQL_rptDS_NghiViec(mTuNgayNghiViec, mDenNgayNghiViec, NoiChuoiID(arrBoPhan))
                        End If
                    End If
                Case "rptQTCT"
                    ' Each of the date-range reports below follows this rule. Both pickers empty
                    ' passes DateTime.MinValue for both bounds. Both filled passes the two dates.
                    ' If only one is filled, neither branch runs and no query is built.
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTCT(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTCT(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                Case "rptQTDT"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTDT(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTDT(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                Case "rptQTHDLD"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTHDLD(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTHDLD(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                Case "rptQTKL"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTKL(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTKL(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                Case "rptQTKT"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTKT(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTKT(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                Case "rptQTNO"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTNO(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTNO(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                ' rptQTDT2 reuses the rptQTDT query but keeps its own RPT_NAME, so the same data
                ' is shown with a different layout file.
                Case "rptQTDT2"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTDT(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTDT(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                Case "rptQTPC"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTPC(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTPC(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                Case "rptQTTC"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTTC(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTTC(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                Case "rptQTTTGL"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTTTGL(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTTTGL(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                Case "rptQTTTSK"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTTTSK(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTTTSK(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                Case "rptQTTChuyen"
                    If IsDBNull(dteTuNgay.Value) AndAlso IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTTChuyen(DateTime.MinValue, DateTime.MinValue, NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    ElseIf Not IsDBNull(dteTuNgay.Value) AndAlso Not IsDBNull(dteDenNgay.Value) Then
                        ds.str = bit9.Get_strSQL_rptQTTChuyen(CDate(dteTuNgay.Value), CDate(dteDenNgay.Value), NoiChuoiID(arrDonVi), NoiChuoiID(arrBoPhan), NoiChuoiID(arrNhanVien))
                    End If
                ' Any REPORT_NAME without a case here stops with a message, so a new report needs
                ' its own case before it can print.
                Case Else
                    TELDARA.LibFunc.showMessage("Báo cáo chưa được phát triển.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    Exit Sub
            End Select

#Region "Hien thi bao cao"
            ' An empty query means a case chose not to build one, either because of the print
            ' option or the date inputs.
            If ds.str <> "" Then
                With frm
                    ' rptHO_SO is the only report given the SQL text rather than a loaded table.
                    ' For that reason the empty-result check below skips it.
                    If frm.RPT_NAME = "rptHO_SO" Then
                        .RPT_SQL_COMMAND = ds.str
                    Else
                        .RPT_TABLE = GetDataTable(ds.str, False)
                    End If
                    ' Only an empty table counts as "no data". A table that is Nothing passes this
                    ' check and is handed to the viewer as is.
                    If frm.RPT_NAME <> "rptHO_SO" AndAlso .RPT_TABLE IsNot Nothing AndAlso .RPT_TABLE.Rows.Count = 0 Then
                        TELDARA.LibFunc.showMessage("Không có dữ liệu.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                        frm = Nothing
                        bit9 = Nothing
                        ds = Nothing
                        Exit Sub
                    End If
                    ' Exactly seven report names turn on CONVERT_RTF: rptThongBao, rptQD and
                    ' rptHD_1 to rptHD_5. All others set it off.
                    If frm.RPT_NAME = "rptThongBao" Or frm.RPT_NAME = "rptQD" Or frm.RPT_NAME = "rptHD_1" Or frm.RPT_NAME = "rptHD_2" Or frm.RPT_NAME = "rptHD_3" Or frm.RPT_NAME = "rptHD_4" Or frm.RPT_NAME = "rptHD_5" Then
                        .CONVERT_RTF = True
                    Else
                        .CONVERT_RTF = False
                    End If
                    .RPT_FOLDER = AppDomain.CurrentDomain.BaseDirectory & "Reports\"
                    ' For example, rptSoLuongNhanVien printed with the ID_BP option loads
                    ' "<application folder>Reports\rptSoLuongNhanVien_BP.xml".
                    .FILE_NAME = .RPT_FOLDER & .RPT_NAME & ".xml"
                    ' Show is non-modal, so InBaoCao returns right away while the viewer, owned by
                    ' this form, stays open.
                    .Owner = Me
                    .Show()
                End With
                bit9 = Nothing
            Else
                ' Reached when no case produced a query string.
                TELDARA.LibFunc.showMessage("Không lấy được dữ liệu báo cáo.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If
#End Region

        Catch ex As Exception
            ' The name of the current method is got through reflection and recorded with the
            ' exception before its message is shown.
            LogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.LibFunc.showMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

End Class
