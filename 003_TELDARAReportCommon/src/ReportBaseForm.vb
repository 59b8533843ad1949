Imports TELDARA.Report.Controls
Imports TELDARA.Report.Converter

Partial Public Class ReportBaseForm
    Inherits ReportFormBase
End Class
