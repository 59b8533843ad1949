' Maps one row of the LST_ThamSoHT_TinhLuong table onto an object with four properties and moves
' it between the database, DataRow objects and C1FlexGrid rows. Load and the two Import methods
' fill the properties, Insert, Update and Delete write them back through parameterised SQL, and
' the Export methods copy them out. Several methods take an optional ID and fall back to the ID_TS
' property when the argument is zero or omitted, so a caller can pass an ID or Load first and then
' act on the loaded row. Most reads, imports and exports log, alert and swallow errors, while the
' writes and the code check rethrow them.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit1ThamSoTinhLuong
#Region "Properties"

    ''' <summary>
    ''' Nothing assigned to an Integer gives 0, which the optional-ID methods treat as "no ID" and
    ''' replace with this property.
    ''' </summary>
    Dim _ID_TS As Integer = Nothing
    Public Property ID_TS() As Integer
        Get
            Return _ID_TS
        End Get
        Set(ByVal Value As Integer)
            _ID_TS = Value
        End Set
    End Property
    Dim _MA_TS As String = ""
    Public Property MA_TS() As String
        Get
            Return _MA_TS
        End Get
        Set(ByVal Value As String)
            _MA_TS = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing for a Decimal is 0, so an unset or null value reads as zero rather than as missing.
    ''' </summary>
    Dim _GIA_TRI As Decimal = Nothing
    Public Property GIA_TRI() As Decimal
        Get
            Return _GIA_TRI
        End Get
        Set(ByVal Value As Decimal)
            _GIA_TRI = Value
        End Set
    End Property
    Dim _DIEN_GIAI As String = ""
    Public Property DIEN_GIAI() As String
        Get
            Return _DIEN_GIAI
        End Get
        Set(ByVal Value As String)
            _DIEN_GIAI = Value
        End Set
    End Property

#End Region
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Values go through the property setters; the ID given here only stays in memory, because
    ''' Insert leaves ID_TS out of its column list and takes the ID the database assigns.
    ''' </summary>
    Public Sub New(ByVal ID_TS As Integer, ByVal MA_TS As String, ByVal GIA_TRI As Decimal, ByVal DIEN_GIAI As String)
        Me.ID_TS = ID_TS
        Me.MA_TS = MA_TS
        Me.GIA_TRI = GIA_TRI
        Me.DIEN_GIAI = DIEN_GIAI

    End Sub
    ''' <summary>
    ''' Reads the row for the argument when it is positive, otherwise for the current ID_TS: Load(7)
    ''' reads row 7, while Load() on a fresh object queries ID 0. When no row matches, the
    ''' properties are reset, so values from an earlier load do not linger; on an error they are
    ''' left as they were.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_TS As Integer = Nothing)
        Try
            Dim sSQL As String = "SELECT * FROM LST_ThamSoHT_TinhLuong WHERE ID_TS=@ID_TS"
            Dim pv(0) As CoreLib.DbParameter
            pv(0) = New CoreLib.DbParameter("@ID_TS", IIf(ID_TS > 0, ID_TS, Me.ID_TS), False)
            Dim dt = Corelib.Db.LoadTable(sSQL, pv, False)

            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try

    End Sub
    ''' <summary>
    ''' Returns every row with no filter; the result stays Nothing when the query fails, so callers
    ''' must check it before use.
    ''' </summary>
    Public Function LoadTable() As System.Data.DataTable
        Dim sSQL As String = "SELECT * FROM LST_ThamSoHT_TinhLuong "
        Dim dt As System.Data.DataTable = Nothing
        Try
            dt = Corelib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try

        Return dt

    End Function
    ''' <summary>
    ''' Returns the affected-row count from Execute. On success ID_TS is replaced by the new
    ''' identity, so a later Update or Delete on the same object targets the new row.
    ''' </summary>
    Public Function Insert() As Integer
        Dim ret As Integer
        Dim sSQL As String
        ret = 0

        sSQL = "INSERT INTO LST_ThamSoHT_TinhLuong(MA_TS,GIA_TRI,DIEN_GIAI)Values(@MA_TS,@GIA_TRI,@DIEN_GIAI)"
        Try
            Dim pv(2) As CoreLib.DbParameter
            pv(0) = New CoreLib.DbParameter("@MA_TS", Me.MA_TS, False)
            pv(1) = New CoreLib.DbParameter("@GIA_TRI", Me.GIA_TRI, False)
            pv(2) = New CoreLib.DbParameter("@DIEN_GIAI", Me.DIEN_GIAI, False)

            ret = CoreLib.Db.Execute(sSQL, pv, False)
            ' The new ID_TS is the one this session's insert made, read right after the insert.
            Me.ID_TS = CoreLib.Db.ExecuteScalar("SELECT @@IDENTITY", False)
            ' The audit entry is written after the new ID is known, so it records that ID.
            CoreLib.LogHelper.SaveToDB(21, "ID_TS:" & Me.ID_TS, "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            ' A new exception carrying only the message is thrown so the caller also sees the
            ' failure after the user has been alerted.
            Throw New Exception(ex.Message)

        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Overwrites all three editable columns of the row whose ID equals the current ID_TS; when
    ''' ID_TS is 0 or absent from the table, the WHERE clause matches nothing and no row changes.
    ''' </summary>
    Public Function Update() As Integer
        Dim ret As Integer
        Dim sSQL As String
        ret = 0
        sSQL = "UPDATE LST_ThamSoHT_TinhLuong Set MA_TS=@MA_TS,GIA_TRI=@GIA_TRI,DIEN_GIAI=@DIEN_GIAI WHERE ID_TS=@ID_TS "
        Try
            Dim pv(3) As CoreLib.DbParameter
            pv(0) = New CoreLib.DbParameter("@ID_TS", Me.ID_TS, False)

            pv(1) = New CoreLib.DbParameter("@MA_TS", Me.MA_TS, False)
            pv(2) = New CoreLib.DbParameter("@GIA_TRI", Me.GIA_TRI, False)
            pv(3) = New CoreLib.DbParameter("@DIEN_GIAI", Me.DIEN_GIAI, False)
            ret = CoreLib.Db.Execute(sSQL, pv, False)
            CoreLib.LogHelper.SaveToDB(31, "ID_TS:" & Me.ID_TS, "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)

        End Try

        Return ret

    End Function


    ''' <summary>
    ''' Uses the same positive-argument-or-property fallback as Load, and the audit entry records
    ''' the ID that was actually used.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_TS As Integer = Nothing) As Integer
        Dim ret As Integer
        Dim sSQL As String
        ret = 0
        sSQL = "DELETE LST_ThamSoHT_TinhLuong WHERE ID_TS=@ID_TS "
        Try

            Dim pv(0) As CoreLib.DbParameter
            pv(0) = New CoreLib.DbParameter("@ID_TS", IIf(ID_TS > 0, ID_TS, Me.ID_TS), False)
            ret = CoreLib.Db.Execute(sSQL, pv, False)
            CoreLib.LogHelper.SaveToDB(40, "ID_TS:" & IIf(ID_TS > 0, ID_TS, Me.ID_TS), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)

        End Try

        Return ret

    End Function

    ''' <summary>
    ''' ExecuteScalar on SELECT * yields the first column of the first matching row; the result is
    ''' True only when that value, converted with CInt, is positive.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_TS As Integer = Nothing) As Boolean
        Dim sSQL As String
        sSQL = "SELECT * FROM LST_ThamSoHT_TinhLuong WHERE ID_TS=@ID_TS "
        Try

            Dim pv(0) As CoreLib.DbParameter
            pv(0) = New CoreLib.DbParameter("@ID_TS", IIf(ID_TS > 0, ID_TS, Me.ID_TS), False)
            If CInt(CoreLib.Db.ExecuteScalar(sSQL, pv, False)) > 0 Then
                Exist = True
                Exit Function
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)

        End Try
        ' Reached both when nothing positive was found and after a caught error, so a failed query
        ' reads as "not found".
        Exist = False
    End Function

    ''' <summary>
    ''' Each argument falls back to the current ID_TS when not positive; for example, ExistExID(5,
    ''' 8) looks for row 5 while excluding row 8.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ID_TS As Integer = Nothing, Optional ByVal ExID_TS As Integer = Nothing) As Boolean
        Dim sSQL As String
        sSQL = "SELECT * FROM LST_ThamSoHT_TinhLuong WHERE ID_TS=@ID_TS and ID_TS <> @ExID_TS"
        Try
            Dim pv(1) As CoreLib.DbParameter
            pv(0) = New CoreLib.DbParameter("@ID_TS", IIf(ID_TS > 0, ID_TS, Me.ID_TS), False)

            pv(1) = New CoreLib.DbParameter("@ExID_TS", IIf(ExID_TS > 0, ExID_TS, Me.ID_TS), False)
            If CInt(CoreLib.Db.ExecuteScalar(sSQL, pv, False)) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)

        End Try
        Return False
    End Function


    Public Sub ImportFromDR(ByVal drLST_ThamSoHT_TinhLuong As DataRow)
        Try
            ' DBNull maps to Nothing (0) for numbers and "" for text, and other values are
            ' converted implicitly at run time. If one conversion fails, the properties set before
            ' it keep their new values.
            If Not IsDBNull(drLST_ThamSoHT_TinhLuong("ID_TS")) Then Me.ID_TS = drLST_ThamSoHT_TinhLuong("ID_TS") Else Me.ID_TS = Nothing
            If Not IsDBNull(drLST_ThamSoHT_TinhLuong("MA_TS")) Then Me.MA_TS = drLST_ThamSoHT_TinhLuong("MA_TS") Else Me.MA_TS = ""
            If Not IsDBNull(drLST_ThamSoHT_TinhLuong("GIA_TRI")) Then Me.GIA_TRI = drLST_ThamSoHT_TinhLuong("GIA_TRI") Else Me.GIA_TRI = Nothing
            If Not IsDBNull(drLST_ThamSoHT_TinhLuong("DIEN_GIAI")) Then Me.DIEN_GIAI = drLST_ThamSoHT_TinhLuong("DIEN_GIAI") Else Me.DIEN_GIAI = ""

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same null-to-default mapping as ImportFromDR, reading grid cells by row index
    ''' and column name.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, "ID_TS")) Then Me.ID_TS = C1Grid(_row, "ID_TS") Else Me.ID_TS = Nothing
            If Not IsDBNull(C1Grid(_row, "MA_TS")) Then Me.MA_TS = C1Grid(_row, "MA_TS") Else Me.MA_TS = ""
            If Not IsDBNull(C1Grid(_row, "GIA_TRI")) Then Me.GIA_TRI = C1Grid(_row, "GIA_TRI") Else Me.GIA_TRI = Nothing
            If Not IsDBNull(C1Grid(_row, "DIEN_GIAI")) Then Me.DIEN_GIAI = C1Grid(_row, "DIEN_GIAI") Else Me.DIEN_GIAI = ""

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' ID_TS is written too, so an unsaved object exports 0 rather than DBNull.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_TS") = Me.ID_TS

            dr("MA_TS") = Me.MA_TS
            dr("GIA_TRI") = Me.GIA_TRI
            dr("DIEN_GIAI") = Me.DIEN_GIAI

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' The grid is typed as Object, so the cell indexer is resolved by late binding at run time.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_TS") = Me.ID_TS

            C1Grid(_row, "MA_TS") = Me.MA_TS
            C1Grid(_row, "GIA_TRI") = Me.GIA_TRI
            C1Grid(_row, "DIEN_GIAI") = Me.DIEN_GIAI

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the same defaults the field initialisers give, which Load relies on when no row is
    ''' found.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_TS = Nothing
            Me.MA_TS = ""
            Me.GIA_TRI = Nothing
            Me.DIEN_GIAI = ""

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Counts other rows with the same code: Exist("A", 0) counts every row coded A, and Exist("A",
    ''' 12) skips row 12 itself, which lets a record being edited keep its code. A null code is sent
    ''' as an empty string. Unlike the other reads, errors are neither logged nor alerted here; they
    ''' are rethrown.
    ''' </summary>
    Public Function Exist(ByVal MA_TS As String, ByVal ID_TS As Integer) As Boolean
        Dim sql As String
        sql = "SELECT Count(*) FROM LST_ThamSoHT_TinhLuong WHERE MA_TS = @MA_TS AND ID_TS <> @ID_TS"

        Try
            Dim pv(1) As CoreLib.DbParameter
            pv(0) = New CoreLib.DbParameter("@MA_TS", If(MA_TS, ""), False)
            pv(1) = New CoreLib.DbParameter("@ID_TS", ID_TS, False)
            If CInt(Db.LoadTable(sql, pv, False).Rows(0)(0)) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message())
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Filters on the fixed code 'PL_NAMNHAT' rather than on an ID, and returns Nothing when the
    ''' query fails.
    ''' </summary>
    Public Function Load_PHEPN(Optional ByVal ID_TS As Integer = Nothing) As DataTable

        Dim dt As DataTable
        Dim sSQL As String = "SELECT * FROM LST_THAMSOHT_TINHLUONG WHERE MA_TS='PL_NAMNHAT'"
        dt = Nothing
        Try
            dt = Corelib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
End Class
