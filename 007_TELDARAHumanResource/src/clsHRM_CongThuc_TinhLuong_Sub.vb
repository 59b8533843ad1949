' Represents one sub-formula row that belongs to a main salary formula, and moves its five fields
' between stored procedures, DataRows and C1FlexGrid rows. Load fetches a row by ID_CT_Sub and
' fills the fields through ImportFromDR, or clears them through ResetValue when nothing is found.
' Insert sends every field except ID_CT_Sub and then reads the new identity back into it, which
' Update and Delete then rely on. Most methods log an error and show an alert. Write methods
' rethrow the error, while read methods return Nothing or False. IsValidTrans checks an edited row
' before saving and writes a status code into its ID_CT_Sub column.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class clsHRM_CongThuc_TinhLuong_Sub
    ''' <summary>
    ''' ID_CT_Main groups sub rows under one main formula, and ID_CT_Sub identifies a single sub
    ''' row. The ID methods fall back to these fields whenever their argument is zero or negative.
    ''' </summary>
    Private m_ID_CT_Main As Integer 'Key
    Private m_ID_CT_Sub As Integer 'Key
    ''' <summary>
    ''' Ordering value within one main formula. LoadTable_STT sorts by this column.
    ''' </summary>
    Private m_STT As Integer
    Private m_KET_QUA As String
    Private m_CONG_THUC As String

    ''' <summary>
    ''' Zero IDs and empty strings are the same state ResetValue produces, so ID_CT_Sub = 0 means no
    ''' row is loaded.
    ''' </summary>
    Sub New()
        Me.m_ID_CT_Main = 0
        Me.m_KET_QUA = ""
        Me.m_ID_CT_Sub = 0
        Me.m_STT = 0
        Me.m_CONG_THUC = ""
    End Sub
    ''' <summary>
    ''' ID_CT_Sub is passed before STT here, but the field assignments run in a different order.
    ''' Callers must match the parameter order, not the assignment order.
    ''' </summary>
    Sub New(ByVal ID_CT_Main As Integer, ByVal ID_CT_Sub As Integer, ByVal STT As Integer, ByVal KET_QUA As String, ByVal CONG_THUC As String)
        Me.m_ID_CT_Main = ID_CT_Main
        Me.m_KET_QUA = KET_QUA
        Me.m_ID_CT_Sub = ID_CT_Sub
        Me.m_STT = STT
        Me.m_CONG_THUC = CONG_THUC
    End Sub
    Public Property ID_CT_Main() As Integer
        Set(ByVal Value As Integer)
            Me.m_ID_CT_Main = Value
        End Set
        Get
            Return m_ID_CT_Main
        End Get
    End Property
    Public Property ID_CT_Sub() As Integer
        Set(ByVal Value As Integer)
            Me.m_ID_CT_Sub = Value
        End Set
        Get
            Return m_ID_CT_Sub
        End Get
    End Property
    Public Property STT() As Integer
        Set(ByVal Value As Integer)
            Me.m_STT = Value
        End Set
        Get
            Return m_STT
        End Get
    End Property

    Public Property KET_QUA() As String
        Set(ByVal Value As String)
            Me.m_KET_QUA = Value
        End Set
        Get
            Return m_KET_QUA
        End Get
    End Property
    Public Property CONG_THUC() As String
        Set(ByVal Value As String)
            Me.m_CONG_THUC = Value
        End Set
        Get
            Return m_CONG_THUC
        End Get
    End Property
    ''' <summary>
    ''' A positive argument overrides the current ID_CT_Sub. For example, Load(3) queries 3, while
    ''' Load() after setting ID_CT_Sub = 7 queries 7. Only the first returned row is imported. With
    ''' no rows, every field is reset, so callers can test ID_CT_Sub = 0 to detect a miss. Errors
    ''' are alerted but not rethrown, and the fields are left as they were.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_CT_Sub As Integer = 0)
        Dim SQL As String = "HRM_CongThuc_TinhLuong_Sub_Select"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_CT_Sub", IIf(ID_CT_Sub > 0, ID_CT_Sub, Me.ID_CT_Sub))
            Dim dt As DataTable = TELDARA.CoreLib.Db.LoadTable(SQL, args, False)
            If dt.Rows.Count > 0 Then ImportFromDR(dt.Rows(0)) Else ResetValue()
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Calls the same select procedure with no parameters. On failure, dt stays Nothing, so callers
    ''' must check for Nothing before using the result.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim dt As DataTable = Nothing
        Dim SQL_LOAD As String
        SQL_LOAD = "HRM_CongThuc_TinhLuong_Sub_Select"
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(SQL_LOAD)
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' ID_CT_Sub is not sent, because the database assigns it. The return value is whatever
    ''' Db.Execute reports. On error, the exception is rethrown as a plain Exception that carries
    ''' only the message, so callers lose the original type.
    ''' </summary>
    Public Function Insert() As Integer
        Dim kq As Integer
        Dim SQL As String
        SQL = "HRM_CongThuc_TinhLuong_Sub_Insert"
        Try
            Dim args(3) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_CT_Main", Me.ID_CT_Main)
            args(1) = New TELDARA.CoreLib.DbParameter("@STT", Me.STT)
            args(2) = New TELDARA.CoreLib.DbParameter("@KET_QUA", Me.KET_QUA)
            args(3) = New TELDARA.CoreLib.DbParameter("@CONG_THUC", Me.CONG_THUC)
            kq = Db.Execute(SQL, args)
            'lấy ID duoc
            ID_CT_Sub = CInt(TELDARA.CoreLib.Db.ExecuteScalar("Select @@Identity"))
            ' Each write method passes its own numeric code to SaveToDB along with a text naming
            ' the affected ID.
            LogHelper.SaveToDB(21, "Thêm mới công thức tính lương sub: " & CStr(ID_CT_Sub))
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return kq
    End Function
    ''' <summary>
    ''' Sends all five fields, including ID_CT_Sub, so the object must already hold the ID of an
    ''' existing row, for example from Load, Insert or ImportFromDR. Errors are rethrown like
    ''' Insert's.
    ''' </summary>
    Public Function Update() As Integer
        Dim kq As Integer
        Dim SQL As String
        SQL = "HRM_CongThuc_TinhLuong_Sub_Update"
        Try
            Dim args(4) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_CT_Main", Me.ID_CT_Main)
            args(1) = New TELDARA.CoreLib.DbParameter("@ID_CT_Sub", Me.ID_CT_Sub)
            args(2) = New TELDARA.CoreLib.DbParameter("@STT", Me.STT)
            args(3) = New TELDARA.CoreLib.DbParameter("@KET_QUA", Me.KET_QUA)
            args(4) = New TELDARA.CoreLib.DbParameter("@CONG_THUC", Me.CONG_THUC)
            kq = Db.Execute(SQL, args)
            LogHelper.SaveToDB(31, "Update công thức tính lương sub: " & CStr(ID_CT_Sub))
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return kq
    End Function
    ''' <summary>
    ''' Uses the same argument-or-property fallback as Load. The expression is evaluated again for
    ''' the log text, so the log names the ID that was actually sent. Failures are rethrown.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_CT_Sub As Integer = 0) As Integer
        Dim kq As Integer
        Dim SQL As String
        SQL = "HRM_CongThuc_TinhLuong_Sub_Delete"
        Try

            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_CT_Sub", IIf(ID_CT_Sub > 0, ID_CT_Sub, Me.ID_CT_Sub))
            kq = Db.Execute(SQL, args)
            LogHelper.SaveToDB(40, "Delete công thức tính lương sub: " & CStr(IIf(ID_CT_Sub > 0, ID_CT_Sub, Me.ID_CT_Sub)))
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return kq
    End Function
    ''' <summary>
    ''' Returns True only when the scalar converts to an Integer above zero. A scalar of Nothing
    ''' converts to 0 and gives False. Errors are alerted and also give False, so False does not
    ''' prove the row is absent.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_CT_Sub As Integer = 0) As Boolean
        Dim SQL As String
        SQL = "HRM_CongThuc_TinhLuong_Sub_Exist"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_CT_Sub", IIf(ID_CT_Sub > 0, ID_CT_Sub, Me.ID_CT_Sub))
            If CInt(Db.ExecuteScalar(SQL, args)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    Public Function ExistExID(Optional ByVal ID_CT_Sub As Integer = 0, Optional ByVal ExID_CT_Sub As Integer = 0) As Boolean
        Dim SQL As String = "HRM_CongThuc_TinhLuong_Sub_ExistExID"
        Try
            Dim args(1) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_CT_Sub", IIf(ID_CT_Sub > 0, ID_CT_Sub, Me.ID_CT_Sub))
            args(1) = New TELDARA.CoreLib.DbParameter("@ExID_CT_Sub", IIf(ExID_CT_Sub > 0, ExID_CT_Sub, Me.ID_CT_Sub))
            If CInt(Db.ExecuteScalar(SQL, args)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Each column maps DBNull to 0 or "". The row must contain all five column names. If one is
    ''' missing, the indexer throws, and the fields assigned before that column keep their new
    ''' values, so the object can end up partly filled.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_CongThuc_TinhLuong_Sub As DataRow)
        Try
            ' The casts go through the properties, so any later logic added to the setters will
            ' also run during import.
            If IsDBNull(drHRM_CongThuc_TinhLuong_Sub("ID_CT_Main")) Then
                ID_CT_Main = 0
            Else
                ID_CT_Main = CInt(drHRM_CongThuc_TinhLuong_Sub("ID_CT_Main"))
            End If
            If IsDBNull(drHRM_CongThuc_TinhLuong_Sub("ID_CT_Sub")) Then
                ID_CT_Sub = 0
            Else
                ID_CT_Sub = CInt(drHRM_CongThuc_TinhLuong_Sub("ID_CT_Sub"))
            End If
            If IsDBNull(drHRM_CongThuc_TinhLuong_Sub("STT")) Then
                STT = 0
            Else
                STT = CInt(drHRM_CongThuc_TinhLuong_Sub("STT"))
            End If
            If IsDBNull(drHRM_CongThuc_TinhLuong_Sub("KET_QUA")) Then
                KET_QUA = ""
            Else
                KET_QUA = CStr(drHRM_CongThuc_TinhLuong_Sub("KET_QUA"))
            End If
            If IsDBNull(drHRM_CongThuc_TinhLuong_Sub("CONG_THUC")) Then
                CONG_THUC = ""
            Else
                CONG_THUC = CStr(drHRM_CongThuc_TinhLuong_Sub("CONG_THUC"))
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

    End Sub
    ''' <summary>
    ''' Mirrors ImportFromDR, reading cells by row index and column name. The grid must have columns
    ''' with these exact names, and a failure midway leaves a partial import in the same way.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If IsDBNull(C1Grid(_row, "ID_CT_Main")) Then
                ID_CT_Main = 0
            Else
                ID_CT_Main = CInt(C1Grid(_row, "ID_CT_Main"))
            End If
            If IsDBNull(C1Grid(_row, "ID_CT_Sub")) Then
                ID_CT_Sub = 0
            Else
                ID_CT_Sub = CInt(C1Grid(_row, "ID_CT_Sub"))
            End If

            If IsDBNull(C1Grid(_row, "STT")) Then
                STT = 0
            Else
                STT = CInt(C1Grid(_row, "STT"))
            End If
            If IsDBNull(C1Grid(_row, "KET_QUA")) Then
                KET_QUA = ""
            Else
                KET_QUA = CStr(C1Grid(_row, "KET_QUA"))
            End If
            If IsDBNull(C1Grid(_row, "CONG_THUC")) Then
                CONG_THUC = ""
            Else
                CONG_THUC = CStr(C1Grid(_row, "CONG_THUC"))
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' DataRow is a reference type, so the writes land in the caller's row. Strings are written as
    ''' "" rather than DBNull, which IsValidTrans treats as present.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_CT_Main") = ID_CT_Main
            dr("ID_CT_Sub") = ID_CT_Sub
            dr("STT") = STT
            dr("KET_QUA") = KET_QUA
            dr("CONG_THUC") = CONG_THUC
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' C1Grid is typed as Object, so the (row, name) indexer is resolved at run time. Any object
    ''' with such an indexer works, and a mismatch only fails when the method is called.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_CT_Main") = Me.ID_CT_Main
            C1Grid(_row, "ID_CT_Sub") = Me.ID_CT_Sub
            C1Grid(_row, "STT") = Me.STT
            C1Grid(_row, "KET_QUA") = Me.KET_QUA
            C1Grid(_row, "CONG_THUC") = Me.CONG_THUC
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the constructor defaults. Load calls this when its query finds no row.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_CT_Main = 0
            ID_CT_Sub = 0
            KET_QUA = ""
            STT = 0
            CONG_THUC = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every sub row of one main formula in STT order. The integer is concatenated directly
    ''' into the query text.
    ''' </summary>
    Public Function LoadTable_STT(ByVal ID_CT_MAIN As Integer) As DataTable
        Dim dt As DataTable = Nothing
        Dim SQL_LOAD As String
        ' Writing the integer into the text gives, for ID_CT_MAIN = 12, "... where ID_CT_Main = 12
        ' order by stt".
        SQL_LOAD = "select * from HRM_CongThuc_TinhLuong_Sub where ID_CT_Main = " & ID_CT_MAIN & " order by stt "
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(SQL_LOAD)
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Queries the main formula table, not the sub table, matching TEN_CT against its TU_DONG
    ''' column. Single quotes are doubled, so a'b becomes a''b inside the literal.
    ''' </summary>
    Public Function LoadTable_HoTroLuong(ByVal TEN_CT As String) As DataTable
        Dim dt As DataTable = Nothing
        Dim SQL_LOAD As String
        SQL_LOAD = "Select * from HRM_CongThuc_TinhLuong where TU_DONG='" & Replace(TEN_CT, "'", "''") & "' "
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(SQL_LOAD)
        Catch ex As Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Uses the row's ID_CT_Sub column as a status flag. If the value is -1, the method returns -1
    ''' at once. If GetValue yields 0, the row is accepted unchanged and the method returns 1.
    ''' Otherwise the checks below decide the result, and the column is overwritten with 2 for a
    ''' rejected row or 1 for an accepted one, which replaces any real ID stored there.
    ''' </summary>
    Public Function IsValidTrans(ByRef TransRow As DataRow, ByRef dtTK As DataTable, Optional ByRef strComment As String = "") As Integer
        If TELDARA.Extensions.DataHelper.GetValue(TransRow("ID_CT_Sub"), 0) = -1 Then
            Return -1
        End If
        If TELDARA.Extensions.DataHelper.GetValue(TransRow("ID_CT_Sub"), 0) = 0 Then
            Return 1
        End If
        ' KET_QUA is checked before CONG_THUC, so a row missing both reports only the result
        ' message.
        If IsDBNull(TransRow("KET_QUA")) Then
            strComment = App.Message_LoaKQ
            TransRow("ID_CT_Sub") = 2
            Return 0
        End If
        If IsDBNull(TransRow("CONG_THUC")) Then
            strComment = App.Message_LoaCongThuc
            TransRow("ID_CT_Sub") = 2
            Return 0
        End If
        ' On success the comment is cleared, so a message left over from an earlier row does not
        ' carry over.
        strComment = ""
        TransRow("ID_CT_Sub") = 1
        Return 1
    End Function

    ''' <summary>
    ''' Deletes every sub row of one main formula, using the same argument-or-property fallback. The
    ''' result is returned by assigning it to the function name. On error the exception is rethrown,
    ''' so no value is returned.
    ''' </summary>
    Public Function Delete_ID_CT_Main(Optional ByVal ID_CT_Main As Integer = 0) As Integer
        Dim SQL As String
        SQL = "HRM_CongThuc_TinhLuong_Sub_Delete_ID_CT_Main"
        Try

            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_CT_Main", IIf(ID_CT_Main > 0, ID_CT_Main, Me.ID_CT_Main))
            Delete_ID_CT_Main = Db.Execute(SQL, args)
            LogHelper.SaveToDB(40, "Delete công thức tính lương All: " & CStr(IIf(ID_CT_Main > 0, ID_CT_Main, Me.ID_CT_Main)))
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            TELDARA.CoreLib.Fx.Alert(TELDARA.CoreLib.App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
    End Function

End Class
