Imports System.Globalization

Namespace CoreLib

    ''' <summary>
    ''' Program-wide settings and texts that the forms read: number formats, fonts, colours, grid
    ''' sizes and the standard messages.
    ''' </summary>
    Public NotInheritable Class App

        Public Shared Property ProductName As String = "TELDARA"
        ''' <summary>0 shows the Vietnamese texts; other values pick the localized names where a table has them.</summary>
        Public Shared Property LanguageMode As Integer = 0
        Public Shared Property CultureInfo As CultureInfo = CType(CultureInfo.CurrentCulture.Clone(), CultureInfo)

        Public Shared Property NumericFormat As String = "#,##0.##"
        Public Shared Property NumericFormatAdvanced As String = "#,##0.####"
        Public Shared Property RoundingDecimalDigits As Integer = 2
        Public Shared Property RoundingAdvancedDecimalDigits As Integer = 4
        ''' <summary>The record count shown under lists: {0} is the number of rows.</summary>
        Public Shared Property NumberOfRecordPattern As String = "Số bản ghi: {0}"

        Public Shared Property DefaultRowHeight As Integer = 20
        Public Shared Property DefaultColWidth As Integer = 100

        Public Shared Property FontName As String = "Tahoma"
        Public Shared Property FontNormal As Font = New Font("Tahoma", 8.25F)
        Public Shared Property FontHeading As Font = New Font("Tahoma", 8.25F, FontStyle.Bold)
        Public Shared Property FontHeading1 As Font = New Font("Tahoma", 14.0F, FontStyle.Bold)
        Public Shared Property FontHeading2 As Font = New Font("Tahoma", 12.0F, FontStyle.Bold)
        Public Shared Property FontHeading3 As Font = New Font("Tahoma", 10.0F, FontStyle.Bold)
        Public Shared Property FontHeading4 As Font = New Font("Tahoma", 9.0F, FontStyle.Bold)
        Public Shared Property ScaleFactor As Single = 1.0F

        Public Shared Property InputVisualStyle As Integer = 0
        Public Shared Property InputBackColor As Color = Color.White
        Public Shared Property InputForeColor As Color = Color.Black
        Public Shared Property BackColorForm As Color = SystemColors.Control
        Public Shared Property BackColorAlternate As Color = Color.FromArgb(240, 245, 255)

        ''' <summary>Report definition files are zipped under these extensions (tried after .flxr/.xml).</summary>
        Public Shared Property ReportExtensionX As String = ".flxrx"
        Public Shared Property ReportExtension As String = ".rptx"
        ''' <summary>FontMode.None keeps the fonts of the report definitions.</summary>
        Public Shared Property FontMode As Integer = 0
        ''' <summary>True when the program runs with /debug: errors show their details.</summary>
        Public Shared Property IsDebugMode As Boolean = Environment.GetCommandLineArgs().Any(Function(a) String.Equals(a, "/debug", StringComparison.OrdinalIgnoreCase))
        ''' <summary>The user's own settings on this machine.</summary>
        Public Shared ReadOnly Property Settings As New AppSettings()
        ''' <summary>Folder of the report definitions, ending with a separator (callers append file names directly).</summary>
        Public Shared Property ReportFolder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports") & IO.Path.DirectorySeparatorChar
        Public Shared Property TempFolder As String = IO.Path.GetTempPath()
        Public Shared Property WebSite As String = ""
        Public Shared Property HelpFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TELDARA.chm")

        Public Const Message_Error As String = "Có lỗi xảy ra: "
        Public Const Message_NoPermition As String = "Quý vị không có quyền thực hiện chức năng này!"
        Public Const Message_ConfirmCancelUpdate As String = "Quý vị có chắc chắn hủy bỏ các thay đổi?"
        Public Const Message_ConfirmDelete As String = "Quý vị có chắc chắn xóa bản ghi này?"
        Public Const Message_Success As String = "Thực hiện thành công!"
        Public Const Message_Updated As String = "Đã cập nhật "
        Public Const Message_Inserted As String = "Đã thêm mới "
        Public Const Message_Deleted As String = "Đã xóa "
        Public Const Message_InvalidData As String = "Dữ liệu không hợp lệ!"
        Public Const Message_Insert As String = "Thêm mới "
        Public Const Message_Update As String = "Cập nhật "
        ' Log texts of the HR part's piece-rate and production-data classes (the id follows).
        Public Const MESSAGE_HR_BIT1_DONGIA_CONGDOAN_INSERT As String = "Thêm mới đơn giá công đoạn "
        Public Const MESSAGE_HR_BIT1_DONGIA_CONGDOAN_UPDATE As String = "Cập nhật đơn giá công đoạn "
        Public Const MESSAGE_HR_BIT1_DONGIA_CONGDOAN_DELETE As String = "Xóa đơn giá công đoạn "
        Public Const MaChucnang_PhanSinhDuLieu_LogName As String = "Phát sinh dữ liệu sản xuất "
        Public Const Message_ChangeStatus As String = "Đổi trạng thái "
        Public Const Message_Info_Insert As String = "Đã thêm mới dữ liệu "
        Public Const Message_Info_Update As String = "Đã cập nhật dữ liệu "
        Public Const Message_Info_Delete As String = "Đã xóa dữ liệu "
        Public Const Message_LoaKQ As String = "Lỗi kết quả tính"
        Public Const Message_LoaCongThuc As String = "Lỗi công thức"
        Public Const StringFormatSoBanGhi As String = "Số bản ghi: {0}"

        ''' <summary>The notice of Fx.Alert.</summary>
        Public Shared Sub Alert(ByVal message As Object, Optional ByVal seconds As Integer = 5,
                         Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information,
                         Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft)
            Fx.Alert(Convert.ToString(message), seconds, icon, alignment)
        End Sub

        ''' <summary>A question in a message box (as Fx.ThongBao); the button chosen.</summary>
        Public Shared Function Confirm(ByVal message As Object, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.YesNo,
                                Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Question,
                                Optional ByVal alignment As ContentAlignment = ContentAlignment.MiddleLeft,
                                Optional ByVal caption As String = "",
                                Optional ByVal defaultButton As eDefaultButton = eDefaultButton.Button1) As DialogResult
            Return Fx.ThongBao(Convert.ToString(message), buttons, icon, alignment, caption, defaultButton)
        End Function

        ''' <summary>The named statement: the stored procedure of that name in the database.</summary>
        Public Shared Function Sql(ByVal name As String) As String
            Return Db.Prefix & name
        End Function

        ''' <summary>The program's error services (log and error message).</summary>
        Public Shared ReadOnly Property System As New SystemServices()
        Public Const Message_UpgradeComplete As String = "Đã cập nhật cấu trúc dữ liệu xong."

    End Class

    ''' <summary>App.System: writing errors to the log and showing them.</summary>
    Public Class SystemServices
        Public Shared ReadOnly Property Logger As New LogWriter()

        Public Function ErrorMessage(ByVal message As String) As ErrorMessageBox
            Return New ErrorMessageBox(message)
        End Function
    End Class

    ''' <summary>An error message shown in a message box (Show) after being logged.</summary>
    Public Class ErrorMessageBox
        Private ReadOnly m_Message As String

        Public Sub New(ByVal message As String)
            m_Message = message
        End Sub

        Public Sub Show(Optional ByVal caption As String = "", Optional ByVal detail As String = "")
            LogHelper.SaveToFile(m_Message, caption, detail)
            Fx.ThongBao(App.Message_Error & m_Message & If(String.IsNullOrEmpty(detail), "", vbCrLf & detail), MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, caption)
        End Sub
    End Class

End Namespace
