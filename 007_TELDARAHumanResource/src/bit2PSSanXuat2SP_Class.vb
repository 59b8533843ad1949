' Holds one row of table bit2PSSanXuat2SP as thirteen public properties and moves those values
' between the database, DataRow objects, a C1FlexGrid row and an ArrayList. Load, Insert, Update
' and Delete call the stored procedures named pr_bit2PSSanXuat2SP_*, while both LoadTable
' overloads, Exist and ExistExID run SQL text through Db. Load, Delete and Exist take an optional
' key and fall back to the object's own ID_PS_SUB2 when the argument is zero or negative, so a
' caller can either pass a key or set the property first. Insert writes the new key back into
' ID_PS_SUB2, so Update and Delete can then work on the same instance. Every method except the
' constructors logs errors through LogService and shows an alert; Insert, Update and Delete then
' rethrow, while the rest swallow the error and return a default.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class bit2PSSanXuat2SP_Class
    ''' <summary>
    ''' Row key read by Load, Update, Delete and Exist. Insert sets it from the value the insert
    ''' procedure returns, and ResetValue sets it back to 0.
    ''' </summary>
    Public Property ID_PS_SUB2 As Int32
    ''' <summary>
    ''' LoadTable(_ID_PS) filters on this column, so every row sharing one ID_PS value is fetched in
    ''' a single table.
    ''' </summary>
    Public Property ID_PS As Int32
    Public Property ID_CD As Int32
    Public Property ID_NL As Int32
    Public Property ID_DVT As Int32
    Public Property SO_LUONG As Double
    Public Property DON_GIA As Double
    Public Property THANH_TIEN As Double
    Public Property IS_SUA As Boolean
    Public Property GHI_CHU As String
    Public Property PHU_CAP As Double
    Public Property TIEN_PC As Double
    Public Property TSKT As String
#Region "New"
    ''' <summary>
    ''' Starts every property at the same values ResetValue uses: zero for numbers, False for IS_SUA
    ''' and empty strings rather than Nothing for GHI_CHU and TSKT.
    ''' </summary>
    Public Sub New()
        ID_PS_SUB2 = 0
        ID_PS = 0
        ID_CD = 0
        ID_NL = 0
        ID_DVT = 0
        SO_LUONG = 0
        DON_GIA = 0
        THANH_TIEN = 0
        IS_SUA = False
        GHI_CHU = ""
        PHU_CAP = 0
        TIEN_PC = 0
        TSKT = ""
    End Sub
    ''' <summary>
    ''' Copies each argument unchanged. Nothing is checked or derived here, so THANH_TIEN and
    ''' TIEN_PC keep whatever the caller passes, whatever the other values hold.
    ''' </summary>
    Public Sub New(ByVal _ID_PS_SUB2 As Int32,
                   ByVal _ID_PS As Int32,
                   ByVal _ID_CD As Int32,
                   ByVal _ID_NL As Int32,
                   ByVal _ID_DVT As Int32,
                   ByVal _SO_LUONG As Double,
                   ByVal _DON_GIA As Double,
                   ByVal _THANH_TIEN As Double,
                   ByVal _IS_SUA As Boolean,
                   ByVal _GHI_CHU As String,
                   ByVal _PHU_CAP As Double,
                   ByVal _TIEN_PC As Double,
                   ByVal _TSKT As String
                   )
        ID_PS_SUB2 = _ID_PS_SUB2
        ID_PS = _ID_PS
        ID_CD = _ID_CD
        ID_NL = _ID_NL
        ID_DVT = _ID_DVT
        SO_LUONG = _SO_LUONG
        DON_GIA = _DON_GIA
        THANH_TIEN = _THANH_TIEN
        IS_SUA = _IS_SUA
        GHI_CHU = _GHI_CHU
        PHU_CAP = _PHU_CAP
        TIEN_PC = _TIEN_PC
        TSKT = _TSKT
    End Sub
#End Region

    ''' <summary>
    ''' Fills this object from the database row whose key is the argument, or the current ID_PS_SUB2
    ''' when the argument is 0 or less.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_PS_SUB2 As Int32 = 0)
        Dim _tbl As DataTable
        Dim SQLScript As String = "pr_bit2PSSanXuat2SP_Load"
        Try
            Dim _param(0) As DbParameter
            ' Key choice: Load(15) sends 15, while Load() with ID_PS_SUB2 = 7 sends 7. IIf
            ' evaluates both branches, which is harmless here because both are plain values.
            _param(0) = New DbParameter("@ID_PS_SUB2", IIf(_ID_PS_SUB2 > 0, _ID_PS_SUB2, ID_PS_SUB2), False)
            _tbl = Db.LoadTable(SQLScript, _param, False)
            ' Only the first returned row is used. When nothing matches, ResetValue also sets
            ' ID_PS_SUB2 to 0, so the object no longer holds the key that was searched for.
            If _tbl.Rows.Count > 0 Then Call ImportFromDR(_tbl.Rows(0)) Else Call ResetValue()
        Catch ex As Exception
            ' If the query itself fails, the properties keep their earlier values and the caller
            ' sees only the alert, because nothing is rethrown.
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns every row of the table, or Nothing if the query fails, so callers must test for
    ''' Nothing before reading rows.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim SQLScript As String = "SELECT * FROM bit2PSSanXuat2SP"
        Dim _tbl As DataTable = Nothing
        Try
            _tbl = Db.LoadTable(SQLScript, False)
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return _tbl
    End Function
    ''' <summary>
    ''' ID_PS_SUB2 is not sent; the key comes back from the procedure as a scalar and replaces the
    ''' property.
    ''' </summary>
    Public Function Insert() As Int32
        Dim _ret As Int32 = 0
        Dim SQLScript As String = "pr_bit2PSSanXuat2SP_Insert"
        Try
            Dim _param(11) As DbParameter
            _param(00) = New DbParameter("@ID_PS", ID_PS, False)
            _param(01) = New DbParameter("@ID_CD", ID_CD, False)
            _param(02) = New DbParameter("@ID_NL", ID_NL, False)
            _param(03) = New DbParameter("@ID_DVT", ID_DVT, False)
            _param(04) = New DbParameter("@SO_LUONG", SO_LUONG, False)
            _param(05) = New DbParameter("@DON_GIA", DON_GIA, False)
            _param(06) = New DbParameter("@THANH_TIEN", THANH_TIEN, False)
            _param(07) = New DbParameter("@IS_SUA", IS_SUA, False)
            _param(08) = New DbParameter("@GHI_CHU", GHI_CHU, False)
            _param(09) = New DbParameter("@PHU_CAP", PHU_CAP, False)
            _param(10) = New DbParameter("@TIEN_PC", TIEN_PC, False)
            _param(11) = New DbParameter("@TSKT", TSKT, False)

            ' For example, a returned scalar of 42 makes ID_PS_SUB2 = 42, and a later Update or
            ' Delete on this instance addresses that row.
            _ret = Db.ExecuteScalar(SQLScript, _param, False)
            ID_PS_SUB2 = _ret
            ' The return value is overwritten with 1. A caller never receives the key from this
            ' method and must read ID_PS_SUB2 instead. A failure throws, so this method never
            ' returns 0.
            _ret = 1
            Call LogHelper.SaveToDB(LogType.Insert, "ID_PS_SUB2 = " & ID_PS_SUB2.ToString, "", "", "", "")
            Return _ret
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
            ' Only the message is carried into the new exception, so the original exception type
            ' and stack trace are lost. The user has already seen the alert by the time the caller
            ' catches this.
            Throw New Exception(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Sends all thirteen properties, key included, so every column is overwritten from this
    ''' object's current values. Load or ImportFromDR it first if only some fields should change.
    ''' </summary>
    Public Function Update() As Int32
        Dim _ret As Int32 = 0
        Dim SQLScript As String = "pr_bit2PSSanXuat2SP_Update"
        Try
            Dim _param(12) As DbParameter

            _param(00) = New DbParameter("@ID_PS_SUB2", ID_PS_SUB2, False)
            _param(01) = New DbParameter("@ID_PS", ID_PS, False)
            _param(02) = New DbParameter("@ID_CD", ID_CD, False)
            _param(03) = New DbParameter("@ID_NL", ID_NL, False)
            _param(04) = New DbParameter("@ID_DVT", ID_DVT, False)
            _param(05) = New DbParameter("@SO_LUONG", SO_LUONG, False)
            _param(06) = New DbParameter("@DON_GIA", DON_GIA, False)
            _param(07) = New DbParameter("@THANH_TIEN", THANH_TIEN, False)
            _param(08) = New DbParameter("@IS_SUA", IS_SUA, False)
            _param(09) = New DbParameter("@GHI_CHU", GHI_CHU, False)
            _param(10) = New DbParameter("@PHU_CAP", PHU_CAP, False)
            _param(11) = New DbParameter("@TIEN_PC", TIEN_PC, False)
            _param(12) = New DbParameter("@TSKT", TSKT, False)
            ' Whatever Db.Execute returns is passed back to the caller unchanged.
            _ret = Db.Execute(SQLScript, _param, False)

            Call LogHelper.SaveToDB(LogType.Update, "ID_PS_SUB2 = " & ID_PS_SUB2.ToString, "", "", "", "")
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _ret
    End Function
    ''' <summary>
    ''' Removes the row for the argument key, or the current ID_PS_SUB2 when the argument is 0 or
    ''' less. The object's own properties are not cleared afterwards.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_PS_SUB2 As Int32 = 0) As Int32
        Dim _ret As Int32 = 0
        Dim SQLScript As String = "pr_bit2PSSanXuat2SP_Delete"
        Try
            Dim _param(0) As DbParameter
            _param(0) = New DbParameter("@ID_PS_SUB2", IIf(_ID_PS_SUB2 > 0, _ID_PS_SUB2, ID_PS_SUB2), False)
            _ret = Db.Execute(SQLScript, _param, False)
            ' The log entry repeats the same IIf choice, so the logged key is the one that was
            ' sent to the procedure.
            Call LogHelper.SaveToDB(LogType.Delete, "ID_PS_SUB2 = " & IIf(_ID_PS_SUB2 > 0, _ID_PS_SUB2, ID_PS_SUB2).ToString, "", "", "", "")
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _ret
    End Function
    ''' <summary>
    ''' Counts rows with the chosen key and answers True for a count of one or more. A failed query
    ''' also yields False, so False does not prove the row is absent.
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_PS_SUB2 As Int32 = 0) As Boolean
        Dim _ret As Int32 = 0
        Dim SQLScript As String = "SELECT COUNT(*) FROM bit2PSSanXuat2SP WHERE ID_PS_SUB2 = @ID_PS_SUB2"
        Try
            Dim _param(0) As DbParameter
            _param(0) = New DbParameter("@ID_PS_SUB2", IIf(_ID_PS_SUB2 > 0, _ID_PS_SUB2, ID_PS_SUB2), False)
            _ret = Db.ExecuteScalar(SQLScript, _param, False)
            If _ret > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Counts rows whose key differs from the argument, with no fallback to the property. With keys
    ''' 5 and 9 in the table, ExistExID(5) counts 1 and gives True. With only key 5, it counts 0 and
    ''' gives False.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_PS_SUB2 As Int32 = 0) As Boolean
        Dim _ret As Int32 = 0
        Dim SQLScript As String = "SELECT COUNT(*) FROM bit2PSSanXuat2SP WHERE ID_PS_SUB2 <> @ID_PS_SUB2"
        Try
            Dim _param(0) As DbParameter
            _param(0) = New DbParameter("@ID_PS_SUB2", ExID_PS_SUB2, False)
            _ret = Db.ExecuteScalar(SQLScript, _param, False)
            If _ret > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' The row must contain all thirteen column names. A missing column throws part way through,
    ''' and the catch then leaves the earlier properties updated while the later ones keep their old
    ''' values. DBNull maps to the same defaults that ResetValue uses.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2PSSanXuat2SP As DataRow)
        Try
            If Not IsDBNull(drbit2PSSanXuat2SP("ID_PS_SUB2")) Then ID_PS_SUB2 = drbit2PSSanXuat2SP("ID_PS_SUB2") Else ID_PS_SUB2 = 0
            If Not IsDBNull(drbit2PSSanXuat2SP("ID_PS")) Then ID_PS = drbit2PSSanXuat2SP("ID_PS") Else ID_PS = 0
            If Not IsDBNull(drbit2PSSanXuat2SP("ID_CD")) Then ID_CD = drbit2PSSanXuat2SP("ID_CD") Else ID_CD = 0
            If Not IsDBNull(drbit2PSSanXuat2SP("ID_NL")) Then ID_NL = drbit2PSSanXuat2SP("ID_NL") Else ID_NL = 0
            If Not IsDBNull(drbit2PSSanXuat2SP("ID_DVT")) Then ID_DVT = drbit2PSSanXuat2SP("ID_DVT") Else ID_DVT = 0
            If Not IsDBNull(drbit2PSSanXuat2SP("SO_LUONG")) Then SO_LUONG = drbit2PSSanXuat2SP("SO_LUONG") Else SO_LUONG = 0
            If Not IsDBNull(drbit2PSSanXuat2SP("DON_GIA")) Then DON_GIA = drbit2PSSanXuat2SP("DON_GIA") Else DON_GIA = 0
            If Not IsDBNull(drbit2PSSanXuat2SP("THANH_TIEN")) Then THANH_TIEN = drbit2PSSanXuat2SP("THANH_TIEN") Else THANH_TIEN = 0
            If Not IsDBNull(drbit2PSSanXuat2SP("IS_SUA")) Then IS_SUA = drbit2PSSanXuat2SP("IS_SUA") Else IS_SUA = False
            If Not IsDBNull(drbit2PSSanXuat2SP("GHI_CHU")) Then GHI_CHU = drbit2PSSanXuat2SP("GHI_CHU") Else GHI_CHU = ""
            If Not IsDBNull(drbit2PSSanXuat2SP("PHU_CAP")) Then PHU_CAP = drbit2PSSanXuat2SP("PHU_CAP") Else PHU_CAP = 0
            If Not IsDBNull(drbit2PSSanXuat2SP("TIEN_PC")) Then TIEN_PC = drbit2PSSanXuat2SP("TIEN_PC") Else TIEN_PC = 0
            If Not IsDBNull(drbit2PSSanXuat2SP("TSKT")) Then TSKT = drbit2PSSanXuat2SP("TSKT") Else TSKT = ""

        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the grid row by column name, using explicit conversions. CInt rounds fractional cells
    ''' to the nearest even integer, so 2.5 becomes 2 and 3.5 becomes 4. A missing column stops the
    ''' import part way through, as in ImportFromDR.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Int32, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, "ID_PS_SUB2")) Then ID_PS_SUB2 = CInt(C1Grid(_row, "ID_PS_SUB2")) Else ID_PS_SUB2 = 0
            If Not IsDBNull(C1Grid(_row, "ID_PS")) Then ID_PS = CInt(C1Grid(_row, "ID_PS")) Else ID_PS = 0
            If Not IsDBNull(C1Grid(_row, "ID_CD")) Then ID_CD = CInt(C1Grid(_row, "ID_CD")) Else ID_CD = 0
            If Not IsDBNull(C1Grid(_row, "ID_NL")) Then ID_NL = CInt(C1Grid(_row, "ID_NL")) Else ID_NL = 0
            If Not IsDBNull(C1Grid(_row, "ID_DVT")) Then ID_DVT = CInt(C1Grid(_row, "ID_DVT")) Else ID_DVT = 0
            If Not IsDBNull(C1Grid(_row, "SO_LUONG")) Then SO_LUONG = CDbl(C1Grid(_row, "SO_LUONG")) Else SO_LUONG = 0
            If Not IsDBNull(C1Grid(_row, "DON_GIA")) Then DON_GIA = CDbl(C1Grid(_row, "DON_GIA")) Else DON_GIA = 0
            If Not IsDBNull(C1Grid(_row, "THANH_TIEN")) Then THANH_TIEN = CDbl(C1Grid(_row, "THANH_TIEN")) Else THANH_TIEN = 0
            If Not IsDBNull(C1Grid(_row, "IS_SUA")) Then IS_SUA = CBool(C1Grid(_row, "IS_SUA")) Else IS_SUA = False
            If Not IsDBNull(C1Grid(_row, "GHI_CHU")) Then GHI_CHU = CStr(C1Grid(_row, "GHI_CHU")) Else GHI_CHU = ""
            If Not IsDBNull(C1Grid(_row, "PHU_CAP")) Then PHU_CAP = CDbl(C1Grid(_row, "PHU_CAP")) Else PHU_CAP = 0
            If Not IsDBNull(C1Grid(_row, "TIEN_PC")) Then TIEN_PC = CDbl(C1Grid(_row, "TIEN_PC")) Else TIEN_PC = 0
            If Not IsDBNull(C1Grid(_row, "TSKT")) Then TSKT = CStr(C1Grid(_row, "TSKT")) Else TSKT = ""

        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Writes into the row object the caller passed, so the changes appear in its DataTable. That
    ''' table needs all thirteen columns with types that accept these values.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_PS_SUB2") = ID_PS_SUB2
            dr("ID_PS") = ID_PS
            dr("ID_CD") = ID_CD
            dr("ID_NL") = ID_NL
            dr("ID_DVT") = ID_DVT
            dr("SO_LUONG") = SO_LUONG
            dr("DON_GIA") = DON_GIA
            dr("THANH_TIEN") = THANH_TIEN
            dr("IS_SUA") = IS_SUA
            dr("GHI_CHU") = GHI_CHU
            dr("PHU_CAP") = PHU_CAP
            dr("TIEN_PC") = TIEN_PC
            dr("TSKT") = TSKT

        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each property into grid row _row under the column of the same name. The grid must
    ''' already have that row and those named columns.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Int32, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            C1Grid(_row, "ID_PS_SUB2") = ID_PS_SUB2
            C1Grid(_row, "ID_PS") = ID_PS
            C1Grid(_row, "ID_CD") = ID_CD
            C1Grid(_row, "ID_NL") = ID_NL
            C1Grid(_row, "ID_DVT") = ID_DVT
            C1Grid(_row, "SO_LUONG") = SO_LUONG
            C1Grid(_row, "DON_GIA") = DON_GIA
            C1Grid(_row, "THANH_TIEN") = THANH_TIEN
            C1Grid(_row, "IS_SUA") = IS_SUA
            C1Grid(_row, "GHI_CHU") = GHI_CHU
            C1Grid(_row, "PHU_CAP") = PHU_CAP
            C1Grid(_row, "TIEN_PC") = TIEN_PC
            C1Grid(_row, "TSKT") = TSKT

        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Fixed order that callers can index: 0 is ID_PS_SUB2, 1 to 4 are ID_PS, ID_CD, ID_NL and
    ''' ID_DVT, 5 to 7 are SO_LUONG, DON_GIA and THANH_TIEN, 8 is IS_SUA, 9 is GHI_CHU, 10 and 11
    ''' are PHU_CAP and TIEN_PC, and 12 is TSKT. Returns Nothing on error.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim _ArrList As New ArrayList
            _ArrList.Add(ID_PS_SUB2)
            _ArrList.Add(ID_PS)
            _ArrList.Add(ID_CD)
            _ArrList.Add(ID_NL)
            _ArrList.Add(ID_DVT)
            _ArrList.Add(SO_LUONG)
            _ArrList.Add(DON_GIA)
            _ArrList.Add(THANH_TIEN)
            _ArrList.Add(IS_SUA)
            _ArrList.Add(GHI_CHU)
            _ArrList.Add(PHU_CAP)
            _ArrList.Add(TIEN_PC)
            _ArrList.Add(TSKT)
            Return _ArrList
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Restores the same values the parameterless constructor sets. Load calls this when no row
    ''' matches, so a miss leaves a blank object rather than stale data.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_PS_SUB2 = 0
            ID_PS = 0
            ID_CD = 0
            ID_NL = 0
            ID_DVT = 0
            SO_LUONG = 0
            DON_GIA = 0
            THANH_TIEN = 0
            IS_SUA = False
            GHI_CHU = ""
            PHU_CAP = 0
            TIEN_PC = 0
            TSKT = ""

        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the rows for one ID_PS value. With no matches it returns an empty table, and on
    ''' failure it returns Nothing.
    ''' </summary>
    Public Function LoadTable(ByVal _ID_PS As Int32) As DataTable
        Dim _tbl As DataTable = Nothing
        Dim SQLScript = ""
        ' The number is turned into text and appended, so for example 12 gives "SELECT * FROM
        ' bit2PSSanXuat2SP WHERE ID_PS = 12".
        SQLScript = "SELECT * FROM bit2PSSanXuat2SP WHERE ID_PS = " & CStr(_ID_PS)
        Try
            _tbl = Db.LoadTable(SQLScript, False)
        Catch ex As Exception
            Call LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return _tbl
    End Function
End Class
