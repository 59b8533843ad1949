' Exports a DataView to Excel: it checks the source, then forwards it to the fuller SaveExcel
' overload with blank values for that overload's other string parameters.
Imports C1.Win.FlexViewer
Imports TELDARA.Report.Converter
Imports TELDARA.Dictionary
Imports C1.Win.FlexReport
Imports C1.C1Preview
Imports C1.C1Preview.Export
Imports C1.C1Excel
Imports C1.Win.C1Document
Imports TELDARA.Controls.dxFormats
Imports TELDARA.Report.Interfaces
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.LogManager.LogFactory

Partial Public Class ReportsClass
       Inherits CoreLib.ReportInfo

       ''' <summary>
       ''' Xuất dũ liệu sang excel
       ''' </summary>
       Public Sub SaveExcel(ByVal _Datasource As DataView,
                            Optional ByVal _ColumnInfo As String = "",
                            Optional ByVal _GroupOn As String = "",
                            Optional ByVal _TotalOn As String = "")

           ' A missing source ends the call here: the cursor is reset, and a message is added to
           ' Errors and shown.
           If _Datasource Is Nothing Then
               System.Windows.Forms.Cursor.Current = Cursors.Default
               Errors.Add("Nguồn dữ liệu không xác định!")
               ' The dialog joins every entry in Errors, so messages left from earlier calls
               ' appear with this one.
               Dialogs.ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf, String.Join(vbCrLf + " - ", Errors.ToArray), CoreLib.App.WebSite), MessageBoxButtons.OK, MessageBoxIcon.Asterisk,
                             ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.Button1)
               Exit Sub
           End If

           ' Errors is emptied only on the valid path, before the export starts.
           Errors.Clear()

           SaveExcel("", _Datasource, _ColumnInfo, _GroupOn, _TotalOn, "", "", "", "")
       End Sub
   End Class
