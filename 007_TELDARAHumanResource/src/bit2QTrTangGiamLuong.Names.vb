''' <summary>
''' What the pieces of bit2QTrTangGiamLuong (salary changes, table QD_TANGLUONG) call under their
''' own names and nobody writes: logging and messages (on LogHelper, LogService and Fx), the
''' statements of the list loads, and the log/message texts.
''' </summary>
Partial Public Class bit2QTrTangGiamLuong
    Private Const TABLE_DT_QTTGL As String = "QD_TANGLUONG"
    ''' <summary>The ActionState code written to the log for a delete of several rows.</summary>
    Private Const Non_Query As Integer = 40
    ''' <summary>{0}: the staff id.</summary>
    Private Const SQL_QTRINH_TANGLUONG_BY_ID_DT As String = "SELECT * FROM QD_TANGLUONG WHERE ID_DT = {0} ORDER BY NGAY_TGL"
    ''' <summary>{0}: the staff id; the rows that carry a concurrent-post allowance.</summary>
    Private Const SQL_QTRINH_TANGLUONG_BY_ID_DT_KN As String = "SELECT * FROM QD_TANGLUONG WHERE ID_DT = {0} AND PC_KIEM_NHIEM <> 0 ORDER BY NGAY_TGL"
    ''' <summary>{0}: the salary-change id.</summary>
    Private Const SQL_QTRINH_TANGLUONG_BY_ID_QTTGL As String = "SELECT * FROM QD_TANGLUONG WHERE ID_QTTGL = {0}"
    ''' <summary>The employee's latest salary change.</summary>
    Private Const SQL_GET_TTIN_CBO_BY_ID_TGL As String = "SELECT TOP 1 * FROM QD_TANGLUONG WHERE ID_DT = @QTrTang_ID_DT ORDER BY NGAY_TGL DESC, ID_QTTGL DESC"

    Private Enum eEventName As Integer
        INSERT = 21
        UPDATE = 31
    End Enum

    Private NotInheritable Class cms_error_message
        Public Const Insert As String = "Lỗi thêm mới: "
    End Class

    Private Enum CoreMessage As Integer
        ERROR_SAVE
        ERROR_DELETE
        ERROR_EXIST
    End Enum

    Private NotInheritable Class SystemMessage
        Public Shared Function GetString(ByVal message As CoreMessage) As String
            Select Case message
                Case CoreMessage.ERROR_SAVE : Return "Lỗi ghi dữ liệu: "
                Case CoreMessage.ERROR_DELETE : Return "Lỗi xóa dữ liệu: "
                Case Else : Return "Lỗi kiểm tra dữ liệu: "
            End Select
        End Function
    End Class

    Private NotInheritable Class Core
        Public Shared Sub MsgAlert(ByVal message As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
            Fx.Alert(message, seconds, icon, align)
        End Sub
    End Class

    Private ReadOnly Property GetLogPath As String
        Get
            Return Me.GetType().FullName
        End Get
    End Property

    Private Sub LogInsert(ByVal action As eEventName, ByVal text As String, ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String)
        LogHelper.SaveToDB(CInt(action), text, a, b, c, d)
    End Sub

    Private Sub appendLog(ByVal action As Integer, ByVal text As String, ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String)
        LogHelper.SaveToDB(action, text, a, b, c, d)
    End Sub

    Private Sub LogActivity(ByVal action As Integer, ByVal text As String, ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String)
        LogHelper.SaveToDB(action, text, a, b, c, d)
    End Sub

    Private Sub HandleException(ByVal ex As Exception)
        LogService.Error(Me.GetType().FullName, ex)
    End Sub

    Private Sub ShowError(ByVal message As String, ByVal seconds As Integer, ByVal icon As MessageBoxIcon, ByVal align As ContentAlignment)
        Fx.Alert(message, seconds, icon, align)
    End Sub

    Private Function ExecuteDataTable(ByVal sql As String, ByVal showError As Boolean) As DataTable
        Return Db.LoadTable(sql, showError)
    End Function

    Private Function ExecuteDataTable(ByVal sql As String, ByVal params As DbParameter(), ByVal showError As Boolean) As DataTable
        Return Db.LoadTable(sql, params, showError)
    End Function
End Class
