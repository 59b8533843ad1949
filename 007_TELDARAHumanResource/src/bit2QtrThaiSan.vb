' Maps one row of the bit2QtrThaiSan table onto seven properties and moves those values between
' the database, DataRows and a C1FlexGrid. Load, Insert, Update, Delete and Exist call stored
' procedures through Db, passing the properties or an explicit ID as parameters. ExistExID,
' LoadID_DT and Delete_AllQTNP send inline SQL instead. The ImportFrom methods fill the properties
' and the ExportTo methods write them back, so a typical edit is Load or ImportFromC1R, then
' changing properties, then Insert or Update. ID_QTTS is the shared key: Insert sets it after the
' insert, and the ID-taking methods fall back to it when given zero or less.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Reflection
Imports C1.Win.C1FlexGrid

''' <summary>
''' Holds one record as plain auto-properties, so nothing is checked on assignment; values are
''' checked only by IsValidTrans or by the database.
''' </summary>
Public Class bit2QtrThaiSan
#Region " Constructor "
    ''' <summary>
    ''' Starts with zeros and Date.MinValue, the same values that ResetValue and the ImportFrom
    ''' methods use for missing data, so a new instance and an empty one look alike.
    ''' </summary>
    Public Sub New()
        ID_QTTS = 0 : ID_DT = 0 : NGAY_KHAM = Date.MinValue : SO_NGAY_NGHI = 0 : ID_LOAI_NGHI_THAISAN = 0 : PHAN_TRAM = 0 : TIEN_BHXH = 0
    End Sub
    ''' <summary>
    ''' Me. is needed on each line because every parameter hides the property of the same name.
    ''' </summary>
    Public Sub New(ID_QTTS As Integer, ID_DT As Integer, NGAY_KHAM As Date, SO_NGAY_NGHI As Integer, ID_LOAI_NGHI_THAISAN As Integer, PHAN_TRAM As Double, TIEN_BHXH As Double)
        Me.ID_QTTS = ID_QTTS
        Me.ID_DT = ID_DT
        Me.NGAY_KHAM = NGAY_KHAM
        Me.SO_NGAY_NGHI = SO_NGAY_NGHI
        Me.ID_LOAI_NGHI_THAISAN = ID_LOAI_NGHI_THAISAN
        Me.PHAN_TRAM = PHAN_TRAM
        Me.TIEN_BHXH = TIEN_BHXH
    End Sub
#End Region

#Region " Properties "
    Public Property ID_QTTS As Integer
    Public Property ID_DT As Integer
    Public Property NGAY_KHAM As Date
    Public Property SO_NGAY_NGHI As Integer
    Public Property ID_LOAI_NGHI_THAISAN As Integer
    Public Property PHAN_TRAM As Double
    Public Property TIEN_BHXH As Double
#End Region
    ''' <summary>
    ''' Reads one record by key and overwrites all properties. The argument is used only when it is
    ''' positive; 0 or a negative value falls back to the current ID_QTTS, so setting ID_QTTS = 7
    ''' and then calling Load() loads record 7. Only the first returned row is used, and no row at
    ''' all resets everything to defaults. Errors are passed to LogService.Error and Fx.Alert but
    ''' not rethrown, leaving the properties as they were.
    ''' </summary>
    Public Sub Load(Optional ID_QTTS As Integer = 0)
        Dim sSQL As String, dtbData As DataTable
        sSQL = "usp_bit2_HRM_QtrThaiSan_Load"
        Try
            Dim args(0) As CoreLib.DbParameter
            args(0) = New CoreLib.DbParameter("@ID_QTTS", IIf(ID_QTTS > 0, ID_QTTS, Me.ID_QTTS), False) : dtbData = Db.LoadTable(sSQL, args, False)
            If dtbData.Rows.Count > 0 Then
                ImportFromDR(dtbData.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the rows from the LoadTable procedure. On error it alerts and returns Nothing, so
    ''' callers must check the result before using it.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String, dtbData As DataTable = Nothing
        sSQL = "usp_bit2_HRM_QtrThaiSan_LoadTable"
        Try : dtbData = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dtbData
    End Function

    Public Function Insert() As Integer
        Dim sSQL As String, intRows As Integer = 0
        sSQL = "usp_bit2_HRM_QtrThaiSan_Insert"
        Try
            Dim args(5) As CoreLib.DbParameter
            ' The slots are filled out of order, but each index from 0 to 5 gets exactly one
            ' parameter, and every parameter carries its own name.
            args(5) = New CoreLib.DbParameter("@TIEN_BHXH", TIEN_BHXH, False) : args(0) = New CoreLib.DbParameter("@ID_DT", ID_DT, False) : args(4) = New CoreLib.DbParameter("@PHAN_TRAM", PHAN_TRAM, False) : args(1) = New CoreLib.DbParameter("@NGAY_KHAM", NGAY_KHAM, False)
            args(3) = New CoreLib.DbParameter("@ID_LOAI_NGHI_THAISAN", ID_LOAI_NGHI_THAISAN, False) : args(2) = New CoreLib.DbParameter("@SO_NGAY_NGHI", SO_NGAY_NGHI, False)
            ' The identity query runs as a second call, only after Db.Execute has returned the row
            ' count.
            intRows = Db.Execute(sSQL, args, False) : ID_QTTS = Db.ExecuteScalar("SELECT @@IDENTITY", False)
            ' Each write logs with its own numeric code: 21 here, 31 in Update and 40 in both
            ' deletes.
            LogHelper.SaveToDB(21, "Thêm [ID_QTTS] của bit2QtrThaiSan là  " & ID_QTTS, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return intRows
    End Function

    ''' <summary>
    ''' Sends all seven properties, with ID_QTTS as the key, so ID_QTTS must already hold the target
    ''' record's key, for example from Load, ImportFromDR or an earlier Insert. Returns the row
    ''' count from Db.Execute; failures are alerted and rethrown as in Insert.
    ''' </summary>
    Public Function Update() As Integer
        Dim sSQL As String, intRows As Integer = 0
        sSQL = "usp_bit2_HRM_QtrThaiSan_Update"
        Try
            Dim args(6) As CoreLib.DbParameter
            args(3) = New CoreLib.DbParameter("@SO_NGAY_NGHI", SO_NGAY_NGHI, False) : args(0) = New CoreLib.DbParameter("@ID_QTTS", ID_QTTS, False) : args(4) = New CoreLib.DbParameter("@ID_LOAI_NGHI_THAISAN", ID_LOAI_NGHI_THAISAN, False)
            args(6) = New CoreLib.DbParameter("@TIEN_BHXH", TIEN_BHXH, False)
            args(2) = New CoreLib.DbParameter("@NGAY_KHAM", NGAY_KHAM, False) : args(1) = New CoreLib.DbParameter("@ID_DT", ID_DT, False) : args(5) = New CoreLib.DbParameter("@PHAN_TRAM", PHAN_TRAM, False)
            intRows = Db.Execute(sSQL, args, False)
            LogHelper.SaveToDB(31, "Cập nhật [ID_QTTS] của bit2QtrThaiSan là  " & ID_QTTS, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return intRows
    End Function

    ''' <summary>
    ''' Removes one record by key, using the argument when it is positive and the current ID_QTTS
    ''' otherwise. The log message repeats the same choice, so it names the row that was actually
    ''' targeted. The properties are not cleared after the delete.
    ''' </summary>
    Public Function Delete(Optional ID_QTTS As Integer = 0) As Integer
        Dim sSQL As String, intRows As Integer = 0
        sSQL = "usp_bit2_HRM_QtrThaiSan_Delete"
        Try
            Dim args(0) As CoreLib.DbParameter
            args(0) = New CoreLib.DbParameter("@ID_QTTS", IIf(ID_QTTS > 0, ID_QTTS, Me.ID_QTTS), False) : intRows = Db.Execute(sSQL, args, False)
            LogHelper.SaveToDB(40, "Xóa [ID_QTTS] của bit2QtrThaiSan là  " & IIf(ID_QTTS > 0, ID_QTTS, Me.ID_QTTS), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return intRows
    End Function

    ''' <summary>
    ''' Returns True when the Exist procedure's scalar converts to a count above zero. An error, or
    ''' a result CInt cannot convert, is caught and reported and the method then returns False, so
    ''' False means either absent or failed.
    ''' </summary>
    Public Function Exist(Optional ID_QTTS As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "usp_bit2_HRM_QtrThaiSan_Exist"
        Try
            Dim args(0) As CoreLib.DbParameter
            args(0) = New CoreLib.DbParameter("@ID_QTTS", IIf(ID_QTTS > 0, ID_QTTS, Me.ID_QTTS), False)
            If CInt(CoreLib.Db.ExecuteScalar(sSQL, args, False)) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Counts rows whose key equals ID_QTTS and differs from ExID_QTTS, each argument falling back
    ''' to the current ID_QTTS when it is not positive. For example, ID_QTTS = 5 and ExID_QTTS = 9
    ''' returns True only if row 5 exists.
    ''' </summary>
    Public Function ExistExID(Optional ID_QTTS As Integer = 0, Optional ExID_QTTS As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "SELECT count(*) FROM [bit2QtrThaiSan] WHERE [ID_QTTS]<>@ExID_QTTS AND [ID_QTTS]=@ID_QTTS"
        Try
            Dim args(1) As CoreLib.DbParameter
            args(0) = New CoreLib.DbParameter("@ID_QTTS", IIf(ID_QTTS > 0, ID_QTTS, Me.ID_QTTS), False) : args(1) = New CoreLib.DbParameter("@ExID_QTTS", IIf(ExID_QTTS > 0, ExID_QTTS, Me.ID_QTTS), False)
            If CInt(CoreLib.Db.ExecuteScalar(sSQL, args, False)) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies each column into its property, mapping DBNull to 0 or to Date.MinValue. The
    ''' assignments rely on implicit conversion from Object, so a column of an incompatible type
    ''' throws. Because the catch does not rethrow, properties before the failing column keep their
    ''' new values and later ones keep their old values.
    ''' </summary>
    Public Sub ImportFromDR(drHRM_QtrThaiSan As DataRow)
        Try
            If IsDBNull(drHRM_QtrThaiSan("ID_QTTS")) Then
                ID_QTTS = 0
            Else
                ID_QTTS = drHRM_QtrThaiSan("ID_QTTS")
            End If
            If IsDBNull(drHRM_QtrThaiSan("ID_DT")) Then
                ID_DT = 0
            Else
                ID_DT = drHRM_QtrThaiSan("ID_DT")
            End If
            If IsDBNull(drHRM_QtrThaiSan("NGAY_KHAM")) Then
                NGAY_KHAM = Date.MinValue
            Else
                NGAY_KHAM = drHRM_QtrThaiSan("NGAY_KHAM")
            End If
            If IsDBNull(drHRM_QtrThaiSan("SO_NGAY_NGHI")) Then
                SO_NGAY_NGHI = 0
            Else
                SO_NGAY_NGHI = drHRM_QtrThaiSan("SO_NGAY_NGHI")
            End If
            If IsDBNull(drHRM_QtrThaiSan("ID_LOAI_NGHI_THAISAN")) Then
                ID_LOAI_NGHI_THAISAN = 0
            Else
                ID_LOAI_NGHI_THAISAN = drHRM_QtrThaiSan("ID_LOAI_NGHI_THAISAN")
            End If
            If IsDBNull(drHRM_QtrThaiSan("PHAN_TRAM")) Then
                PHAN_TRAM = 0
            Else
                PHAN_TRAM = drHRM_QtrThaiSan("PHAN_TRAM")
            End If
            If IsDBNull(drHRM_QtrThaiSan("TIEN_BHXH")) Then
                TIEN_BHXH = 0
            Else
                TIEN_BHXH = drHRM_QtrThaiSan("TIEN_BHXH")
            End If

        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same mapping as ImportFromDR but reads row _row of the grid by column name, so the
    ''' grid needs columns with exactly these names.
    ''' </summary>
    Public Sub ImportFromC1R(_row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If IsDBNull(C1Grid(_row, "ID_QTTS")) Then
                ID_QTTS = 0
            Else
                ID_QTTS = C1Grid(_row, "ID_QTTS")
            End If
            If IsDBNull(C1Grid(_row, "ID_DT")) Then
                ID_DT = 0
            Else
                ID_DT = C1Grid(_row, "ID_DT")
            End If
            If IsDBNull(C1Grid(_row, "NGAY_KHAM")) Then
                NGAY_KHAM = Date.MinValue
            Else
                NGAY_KHAM = C1Grid(_row, "NGAY_KHAM")
            End If
            If IsDBNull(C1Grid(_row, "SO_NGAY_NGHI")) Then
                SO_NGAY_NGHI = 0
            Else
                SO_NGAY_NGHI = C1Grid(_row, "SO_NGAY_NGHI")
            End If
            If IsDBNull(C1Grid(_row, "ID_LOAI_NGHI_THAISAN")) Then
                ID_LOAI_NGHI_THAISAN = 0
            Else
                ID_LOAI_NGHI_THAISAN = C1Grid(_row, "ID_LOAI_NGHI_THAISAN")
            End If
            If IsDBNull(C1Grid(_row, "PHAN_TRAM")) Then
                PHAN_TRAM = 0
            Else
                PHAN_TRAM = C1Grid(_row, "PHAN_TRAM")
            End If
            If IsDBNull(C1Grid(_row, "TIEN_BHXH")) Then
                TIEN_BHXH = 0
            Else
                TIEN_BHXH = C1Grid(_row, "TIEN_BHXH")
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property into the row, storing zeros and Date.MinValue rather than DBNull, so
    ''' defaults from an empty object become real values in the row.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_QTTS") = ID_QTTS
            dr("ID_DT") = ID_DT
            dr("NGAY_KHAM") = NGAY_KHAM
            dr("SO_NGAY_NGHI") = SO_NGAY_NGHI
            dr("ID_LOAI_NGHI_THAISAN") = ID_LOAI_NGHI_THAISAN
            dr("PHAN_TRAM") = PHAN_TRAM
            dr("TIEN_BHXH") = TIEN_BHXH
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' C1Grid is typed as Object, so each indexed assignment is late-bound; a missing column or a
    ''' wrong object type shows up as a caught exception.
    ''' </summary>
    Public Sub ExportToC1R(_row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_QTTS") = ID_QTTS
            C1Grid(_row, "ID_DT") = ID_DT
            C1Grid(_row, "NGAY_KHAM") = NGAY_KHAM
            C1Grid(_row, "SO_NGAY_NGHI") = SO_NGAY_NGHI
            C1Grid(_row, "ID_LOAI_NGHI_THAISAN") = ID_LOAI_NGHI_THAISAN
            C1Grid(_row, "PHAN_TRAM") = PHAN_TRAM
            C1Grid(_row, "TIEN_BHXH") = TIEN_BHXH
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' The list order matches the constructor's parameter order, and callers that read by index
    ''' depend on that order.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            ' Assigning to the function name builds the list in the implicit return variable.
            ToArrayList = New ArrayList()
            ToArrayList.Add(ID_QTTS)
            ToArrayList.Add(ID_DT)
            ToArrayList.Add(NGAY_KHAM)
            ToArrayList.Add(SO_NGAY_NGHI)
            ToArrayList.Add(ID_LOAI_NGHI_THAISAN)
            ToArrayList.Add(PHAN_TRAM)
            ToArrayList.Add(TIEN_BHXH)
            Return ToArrayList
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Restores the constructor defaults; Load calls this when no row matches the key.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_QTTS = 0 : ID_DT = 0 : NGAY_KHAM = Date.MinValue : SO_NGAY_NGHI = 0 : ID_LOAI_NGHI_THAISAN = 0 : PHAN_TRAM = 0 : TIEN_BHXH = 0
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(CoreLib.App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

#Region "LoadID_DT"
    ''' <summary>
    ''' Returns rows from view_bit2_QuyetToan for one ID_DT, sorted by TEN_CB. Unlike the other ID
    ''' methods, it has no fallback to the current ID_DT: the argument, default 0, is concatenated
    ''' directly into the SQL text. Because a DataTable is created before the query, an error
    ''' returns an empty table rather than Nothing.
    ''' </summary>
    Public Function LoadID_DT(Optional ID_DT As Integer = 0) As DataTable
        Dim sSQL As String, dtbBangLuong As DataTable, ID As Integer = 0
        sSQL = "SELECT * " &
               "FROM view_bit2_QuyetToan " &
               "WHERE ID_DT=" & ID_DT & " ORDER BY TEN_CB"

        dtbBangLuong = New DataTable()
        Try
            dtbBangLuong = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            ' Errors here go to LogHelper.SaveToFile with gc_DatasetFailed instead of LogService,
            ' and the alert shows only the raw message.
            LogHelper.SaveToFile(ex.Message, gc_DatasetFailed, "")
            CoreLib.Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dtbBangLuong
    End Function
#End Region

#Region "Kiểm tra trước khi cập nhật"
    ''' <summary>
    ''' Checks three columns in order (ID_LOAI_NGHI_THAISAN, PHAN_TRAM, SO_NGAY_NGHI) and stops at
    ''' the first empty one, returning 0 with its message in strComment. A return of 1 means all
    ''' three passed, and strComment is cleared. DBNull.ToString gives an empty string, so null
    ''' counts as empty, but a value of 0 passes.
    ''' </summary>
    Public Function IsValidTrans(ByRef TransRow As DataRow, ByRef dtTK As DataTable, ByRef Optional strComment As String = "") As Integer
        If TransRow("ID_LOAI_NGHI_THAISAN").ToString = "" Then
            strComment = "ID_LOAI_NGHI_THAISAN is Empty"
            Return 0
        End If
        If TransRow("PHAN_TRAM").ToString = "" Then
            strComment = "Engine/Vehicle No. is Empty"
            Return 0
        End If
        If TransRow("SO_NGAY_NGHI").ToString = "" Then
            strComment = "SO_NGAY_NGHI is Empty"
            Return 0
        End If
        strComment = ""
        Return 1
    End Function
#End Region
#Region "Delete_AllQTNP"
    ''' <summary>
    ''' Deletes every record for one ID_DT rather than a single key, falling back to the current
    ''' ID_DT when the argument is 0 or less. Unlike Delete, it logs errors to file with cf_HRM_Sec
    ''' and does not rethrow, so a failure returns 0 with only the alert as notice.
    ''' </summary>
    Public Function Delete_AllQTNP(Optional ID_DT As Long = 0) As Integer
        Dim sSQL As String, intRows As Integer = 0
        sSQL = "DELETE FROM bit2QtrThaiSan WHERE ID_DT = @ID_DT"
        Try
            Dim args(0) As CoreLib.DbParameter
            args(0) = New CoreLib.DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False) : intRows = Db.Execute(sSQL, args, False)
            LogHelper.SaveToDB(40, "Xóa [ID_DT] của bit2QtrThaiSan là  " & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, cf_HRM_Sec, "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return intRows
    End Function
#End Region


End Class
