Imports System.Globalization

Namespace CoreLib

    ''' <summary>
    ''' (A module: several parts read its members unqualified, e.g. Message_Error, FontNormal.)
    ''' Program-wide settings and texts that the forms read: number formats, fonts, colours, grid
    ''' sizes and the standard messages.
    ''' </summary>
    Public Module App

        Public Property ProductName As String = "TELDARA"
        ''' <summary>0 shows the Vietnamese texts; other values pick the localized names where a table has them.</summary>
        Public Property LanguageMode As Integer = 0
        Public Property CultureInfo As CultureInfo = CultureInfo.CurrentCulture

        Public Property NumericFormat As String = "#,##0.##"
        Public Property NumericFormatAdvanced As String = "#,##0.####"
        Public Property RoundingDecimalDigits As Integer = 2
        Public Property RoundingAdvancedDecimalDigits As Integer = 4
        ''' <summary>The record count shown under lists: {0} is the number of rows.</summary>
        Public Property NumberOfRecordPattern As String = "Số bản ghi: {0}"

        Public Property DefaultRowHeight As Integer = 20
        Public Property DefaultColWidth As Integer = 100

        Public Property FontName As String = "Tahoma"
        Public Property FontNormal As Font = New Font("Tahoma", 8.25F)
        Public Property FontHeading As Font = New Font("Tahoma", 8.25F, FontStyle.Bold)
        Public Property FontHeading1 As Font = New Font("Tahoma", 14.0F, FontStyle.Bold)
        Public Property FontHeading2 As Font = New Font("Tahoma", 12.0F, FontStyle.Bold)
        Public Property FontHeading3 As Font = New Font("Tahoma", 10.0F, FontStyle.Bold)
        Public Property FontHeading4 As Font = New Font("Tahoma", 9.0F, FontStyle.Bold)
        Public Property ScaleFactor As SizeF = New SizeF(1.0F, 1.0F)

        Public Property InputVisualStyle As Integer = 0
        Public Property InputBackColor As Color = Color.White
        Public Property InputForeColor As Color = Color.Black
        Public Property BackColorForm As Color = SystemColors.Control
        Public Property BackColorAlternate As Color = Color.FromArgb(240, 245, 255)

        ''' <summary>Report definition files are zipped under these extensions (tried after .flxr/.xml).</summary>
        Public Property ReportExtensionX As String = ".flxz"
        Public Property ReportExtension As String = ".rptz"
        ''' <summary>FontMode.None keeps the fonts of the report definitions.</summary>
        Public Property FontMode As Integer = 0
        ''' <summary>True when the program runs with /debug: errors show their details.</summary>
        Public Property IsDebugMode As Boolean = Environment.GetCommandLineArgs().Any(Function(a) String.Equals(a, "/debug", StringComparison.OrdinalIgnoreCase))
        ''' <summary>The user's own settings on this machine.</summary>
        Public ReadOnly Property Settings As New AppSettings()
        Public Property ReportFolder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports")
        Public Property TempFolder As String = IO.Path.GetTempPath()
        Public Property WebSite As String = ""
        Public Property HelpFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TELDARA.chm")

        Public Const Message_Error As String = "Có lỗi xảy ra: "
        Public Const Message_NoPermition As String = "Quý vị không có quyền thực hiện chức năng này!"
        Public Const Message_ConfirmCancelUpdate As String = "Quý vị có chắc chắn hủy bỏ các thay đổi?"
        Public Const Message_ConfirmDelete As String = "Quý vị có chắc chắn xóa bản ghi này?"
        Public Const Message_Success As String = "Thực hiện thành công!"
        Public Const Message_Updated As String = "Đã cập nhật "
        Public Const Message_Inserted As String = "Đã thêm mới "
        Public Const Message_Deleted As String = "Đã xóa "
        Public Const Message_InvalidData As String = "Dữ liệu không hợp lệ!"
        Public Const Message_UpgradeComplete As String = "Đã cập nhật cấu trúc dữ liệu xong."

    End Module

End Namespace
