Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports Microsoft.Office.Interop
Imports C1.Win.C1FlexGrid
Imports TELDARA.Report.Common
Imports TELDARA.ReportExcel
Imports TELDARA.ReportExcel.Common
Imports Microsoft.Office.Core
Imports C1.C1Excel
Partial Public Class QuaTrinhCongTacForm
    Inherits FormBase16

End Class
