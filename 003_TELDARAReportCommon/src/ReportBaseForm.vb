Imports TELDARA.Report.Controls
Imports TELDARA.Report.Converter

<Obsolete("ReportBaseForm sẽ không tồn tại ở phiên bản tiếp theo, Sử dụng ReportFormBase để thay thế")>
Partial Public Class ReportBaseForm
    Inherits ReportFormBase
End Class
