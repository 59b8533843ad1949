Partial Public Class frmNhanSuDenTuoiNghiHuu_Report

    ''' <summary>
    ''' Previews the staff who reach retirement age by the date chosen ("Đến ngày"), of the
    ''' department and of the person chosen while their boxes hold a code.
    ''' </summary>
    Private Sub PrintReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim repInfo As New TELDARA.Report.Common.ReportsClass
            Dim sql As String = "SELECT * FROM NS_NHANSU WHERE NGAY_NGHI_HUU <= @DEN_NGAY"
            repInfo.ReportSourceParameterList.Add(New TELDARA.CoreLib.DbParameter("@DEN_NGAY", CDate(c1dDenNgay.Value)))
            If TELDARA.Extensions.DataHelper.GetValue(c1ddBoPhan.Tag, 0) <> 0 Then
                sql &= " AND MA_BP = @MA_BP"
                repInfo.ReportSourceParameterList.Add(New TELDARA.CoreLib.DbParameter("@MA_BP", c1ddBoPhan.Value.ToString()))
            End If
            If TELDARA.Extensions.DataHelper.GetValue(c1ddDoiTuong.Tag, 0) <> 0 Then
                sql &= " AND ID_DT = @ID_DT"
                repInfo.ReportSourceParameterList.Add(New TELDARA.CoreLib.DbParameter("@ID_DT", c1ddDoiTuong.Tag))
            End If
            repInfo.DefinitionFile = TELDARA.CoreLib.App.ReportFolder & "rptDanhSachNhanSuDenTuoiNghiHuu.rpt"
            If rdEnglish.Checked Then
                repInfo.Name = "rptDanhSachNhanSuDenTuoiNghiHuu_EN"
            Else
                repInfo.Name = "rptDanhSachNhanSuDenTuoiNghiHuu"
            End If
            repInfo.Title = txtTenBc.Text
            repInfo.varDEN_NGAY = CDate(c1dDenNgay.Value)
            repInfo.ReportSource = sql & " ORDER BY MA_BP, NGAY_NGHI_HUU"
            Me.Cursor = Cursors.Default
            repInfo.ShowPreview(Me)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            TELDARA.CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

End Class
