Imports System.ComponentModel.TypeConverter
Imports System.Runtime.InteropServices.Marshal
Imports TELDARA.CoreLib
Imports TELDARA.Report
Imports DT = System.Data
Imports TELDARA.ReportMng
Imports Microsoft.VisualBasic

Partial Public Class QuaTrinhThangGiamCapForm
    Inherits FormBase16

#Region "Khai báo các BUS phục vụ form"
#End Region

End Class
