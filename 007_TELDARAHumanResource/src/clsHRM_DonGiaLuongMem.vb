' Holds one row of the ID_DGLM-keyed table in five properties and moves it between the database,
' DataRows and C1FlexGrid rows. Load, ImportFromDR and ImportFromC1R fill the properties; Insert,
' Update, Delete, Exist and ExistExID send them as parameters to SQL text looked up by key through
' App.Sql. LoadTable, LoadID_DonGiaLuongMem and LoadTable_BP return DataTables without touching
' the properties. The str.prm* names serve both as parameter names and as column keys in rows and
' grids. Every method logs and alerts on error; only Insert, Update and Delete rethrow, and the
' rest return defaults.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class clsHRM_DonGiaLuongMem

#Region " PROPERTIES & VARIABLES "
    ''' <summary>
    ''' Zero means no row; Load, Delete, Exist and ExistExID use this value whenever their own
    ''' argument is 0 or less, and Insert overwrites it with the new id.
    ''' </summary>
    Public Property ID_DGLM() As Integer = 0
    ''' <summary>
    ''' Nothing for a Date in VB is DateTime.MinValue, so an unset date is that value rather than a
    ''' null.
    ''' </summary>
    Public Property NGAY_AP_DUNG() As Date = Nothing
    Public Property GIA_TRI() As Double = 0
    Public Property ID_BP() As Integer = 0
    Public Property GHI_CHU() As String = ""
#End Region

#Region " CONSTRUCTORS "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Only copies the values; nothing reaches the database until Insert or Update is called.
    ''' </summary>
    Public Sub New(ByVal ID_DGLM As Integer, ByVal NGAY_AP_DUNG As Date, ByVal GIA_TRI As Double, ByVal ID_BP As Integer, ByVal GHI_CHU As String)
        Me.ID_DGLM = ID_DGLM
        Me.NGAY_AP_DUNG = NGAY_AP_DUNG
        Me.GIA_TRI = GIA_TRI
        Me.ID_BP = ID_BP
        Me.GHI_CHU = GHI_CHU
    End Sub

#End Region

#Region " PUBLIC METHODS "

    ''' <summary>
    ''' Load data into class
    ''' </summary>
    Public Sub Load(Optional ByVal ID_DGLM As Integer = 0)
        Dim _sqlcmd As String = App.Sql("HRM_DonGiaLuongMem_Details")
        Try
            Dim _pc(0) As DbParameter
            Dim _dt As DataTable
            ' A positive argument wins, otherwise the property is used: with Me.ID_DGLM = 7, both
            ' Load(0) and Load(-3) query id 7. IIf evaluates both branches and returns a boxed
            ' Object.
            _pc(0) = New DbParameter(str.prmID_DGLM, IIf(ID_DGLM > 0, ID_DGLM, Me.ID_DGLM), False)
            _dt = Db.LoadTable(_sqlcmd, _pc, False)
            ' Only the first returned row is used; when none comes back every property is reset,
            ' so ID_DGLM becomes 0 instead of keeping the previous record.
            If _dt.Rows.Count > 0 Then
                Call ImportFromDR(_dt.Rows(0))
            Else
                Call ResetValue()
            End If
        Catch ex As Exception
            ' If the query itself fails, the properties keep whatever they held before the call.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Public Function LoadTable() As DataTable
        Dim _sqlcmd As String
        Dim _dt As DataTable = Nothing
        _sqlcmd = App.Sql("HRM_DonGiaLuongMem_LoadTable")
        Try
            ' _dt stays Nothing on failure, so callers must check for Nothing before using the
            ' table.
            _dt = Db.LoadTable(_sqlcmd, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return _dt
    End Function
    Public Function Insert() As Integer
        Dim _result As Integer
        Dim _sqlcmd As String
        _result = 0
        _sqlcmd = App.Sql("HRM_DonGiaLuongMem_Insert")
        Try
            ' The key is not sent; the new id is read back separately below.
            Dim _pc(3) As DbParameter
            _pc(0) = New DbParameter(str.prmNGAY_AP_DUNG, Me.NGAY_AP_DUNG, False)
            _pc(1) = New DbParameter(str.prmGIA_TRI, Me.GIA_TRI, False)
            _pc(2) = New DbParameter(str.prmID_BP, Me.ID_BP, False)
            _pc(3) = New DbParameter(str.prmGHI_CHU, Me.GHI_CHU, False)
            _result = Db.Execute(_sqlcmd, _pc, False)
            ' The new id comes from a second, separate query run after the insert, and the
            ' property takes whatever that query returns; CInt on a DBNull result throws and lands
            ' in the Catch.
            Me.ID_DGLM = CInt(Db.ExecuteScalar(App.Sql("sp_get_tableID"), False))
            ' The log text is the inserted message, the parameter name and the new id.
            Call LogHelper.SaveToDB(LogHelper.ActionType.Insert, App.Message_Inserted & str.prmID_DGLM & " " & Me.ID_DGLM, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' A new Exception carrying only the message is thrown, so callers get both the alert
            ' above and an exception without the original type or stack trace.
            Throw New Exception(ex.Message)
        End Try
        ' Returns whatever Db.Execute returned; stays 0 only if the code throws before Execute
        ' completes, and that path rethrows anyway.
        Return _result
    End Function
    Public Function Update() As Integer
        Dim _result As Integer
        Dim _sqlcmd As String
        _result = 0
        _sqlcmd = App.Sql("HRM_DonGiaLuongMem_Update")
        Try
            Dim _pc(4) As DbParameter
            ' All five values are sent, with the key selecting the row to change, so ID_DGLM must
            ' already be set, for example by Load or Insert.
            _pc(0) = New DbParameter(str.prmID_DGLM, Me.ID_DGLM, False)
            _pc(1) = New DbParameter(str.prmNGAY_AP_DUNG, Me.NGAY_AP_DUNG, False)
            _pc(2) = New DbParameter(str.prmGIA_TRI, Me.GIA_TRI, False)
            _pc(3) = New DbParameter(str.prmID_BP, Me.ID_BP, False)
            _pc(4) = New DbParameter(str.prmGHI_CHU, Me.GHI_CHU, False)
            _result = Db.Execute(_sqlcmd, _pc, False)
            Call LogHelper.SaveToDB(LogHelper.ActionType.Update, App.Message_Updated & str.prmID_DGLM & " " & Me.ID_DGLM, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _result
    End Function
    ''' <summary>
    ''' The id used for the delete and the one written to the log apply the same fallback rule,
    ''' evaluated twice.
    ''' </summary>
    Function Delete(Optional ByVal ID_DGLM As Integer = 0) As Integer
        Dim _result As Integer = 0
        Dim _sqlcmd As String
        _sqlcmd = App.Sql("HRM_DonGiaLuongMem_Delete")
        Try
            Dim _pc(0) As DbParameter
            _pc(0) = New DbParameter(str.prmID_DGLM, IIf(ID_DGLM > 0, ID_DGLM, Me.ID_DGLM), False)
            _result = Db.Execute(_sqlcmd, _pc, False)
            Call LogHelper.SaveToDB(LogHelper.ActionType.Delete, App.Message_Deleted & str.prmID_DGLM & " " & CStr(IIf(ID_DGLM > 0, ID_DGLM, Me.ID_DGLM)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return _result
    End Function
    Function Exist(Optional ByVal ID_DGLM As Integer = 0) As Boolean
        Dim _sqlcmd As String = App.Sql("HRM_DonGiaLuongMem_Exist")
        Try
            Dim _pc(0) As DbParameter
            _pc(0) = New DbParameter(str.prmID_DGLM, IIf(ID_DGLM > 0, ID_DGLM, Me.ID_DGLM), False)
            ' True only when the scalar converts to a number above 0. CInt(Nothing) gives 0, so an
            ' empty result yields False; a DBNull result throws and is caught, also giving False.
            If CInt(Db.ExecuteScalar(_sqlcmd, _pc, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        ' Errors and "not found" both end here, so a False cannot tell the caller which happened.
        Return False
    End Function

    ' Checks whether another row than the given one may cause a key duplication
    ' Used when updating an existing department payrate row
    Function ExistExID(Optional ByVal ID_DGLM As Integer = 0, Optional ByVal ExID_DGLM As Integer = 0) As Boolean
        Dim _sqlcmd As String = App.Sql("HRM_DonGiaLuongMem_ExistByDATE")
        Try
            Dim _pc(1) As DbParameter
            _pc(0) = New DbParameter(str.prmID_DGLM, IIf(ID_DGLM > 0, ID_DGLM, Me.ID_DGLM), False)
            ' This parameter name is a literal, not from str. Both parameters fall back to
            ' Me.ID_DGLM: with Me.ID_DGLM = 9, ExistExID(5, 0) sends 5 and 9, and ExistExID(0, 0)
            ' sends 9 twice.
            _pc(1) = New DbParameter("ExID_DGLM", IIf(ExID_DGLM > 0, ExID_DGLM, Me.ID_DGLM), False)
            If CInt(Db.ExecuteScalar(_sqlcmd, _pc, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copy value from DataRow into classes' property
    ''' </summary>
    ''' <param name="drHRM_DonGiaLuongMem">A DataRow contains record</param>
    Public Sub ImportFromDR(ByVal drHRM_DonGiaLuongMem As DataRow)
        Try
            With drHRM_DonGiaLuongMem

                ' Each column is checked for DBNull and gets the same default ResetValue uses. A
                ' missing column throws inside the With block, leaving earlier properties already
                ' overwritten.
                If IsDBNull(.Item(str.prmID_DGLM)) Then
                    Me.ID_DGLM = 0
                Else
                    Me.ID_DGLM = CInt(.Item(str.prmID_DGLM))
                End If
                If IsDBNull(.Item(str.prmNGAY_AP_DUNG)) Then
                    Me.NGAY_AP_DUNG = Nothing
                Else
                    Me.NGAY_AP_DUNG = CDate(.Item(str.prmNGAY_AP_DUNG))
                End If
                If IsDBNull(.Item(str.prmGIA_TRI)) Then
                    Me.GIA_TRI = 0.0
                Else
                    ' CType converts any numeric column type, such as Decimal, to Double.
                    Me.GIA_TRI = CType(.Item(str.prmGIA_TRI), Double)
                End If
                If IsDBNull(.Item(str.prmID_BP)) Then
                    Me.ID_BP = 0
                Else
                    Me.ID_BP = CInt(.Item(str.prmID_BP))
                End If
                If IsDBNull(.Item(str.prmGHI_CHU)) Then
                    Me.GHI_CHU = ""
                Else
                    Me.GHI_CHU = CType(.Item(str.prmGHI_CHU), String)
                End If
            End With
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Copy values in C1.Win.C1FlexGrid.Row into classes' property 
    ''' </summary>
    ''' <param name="_row">Which row to copy from</param>
    ''' <param name="C1Grid">From which C1Grid</param>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            With C1Grid
                ' Cells are read by row index and column name. An empty grid cell may hold Nothing
                ' instead of DBNull; then CInt gives 0, CDate gives DateTime.MinValue, and the
                ' CType to String gives Nothing, not "".
                If IsDBNull(.Item(_row, str.prmID_DGLM)) Then
                    Me.ID_DGLM = 0
                Else
                    Me.ID_DGLM = CInt(.Item(_row, str.prmID_DGLM))
                End If
                If IsDBNull(.Item(_row, str.prmNGAY_AP_DUNG)) Then
                    Me.NGAY_AP_DUNG = Nothing
                Else
                    Me.NGAY_AP_DUNG = CDate(.Item(_row, str.prmNGAY_AP_DUNG))
                End If
                If IsDBNull(.Item(_row, str.prmGIA_TRI)) Then
                    Me.GIA_TRI = 0.0
                Else
                    Me.GIA_TRI = CType(.Item(_row, str.prmGIA_TRI), Double)
                End If
                If IsDBNull(.Item(_row, str.prmID_BP)) Then
                    Me.ID_BP = 0
                Else
                    Me.ID_BP = CInt(.Item(_row, str.prmID_BP))
                End If
                If IsDBNull(.Item(_row, str.prmGHI_CHU)) Then
                    Me.GHI_CHU = ""
                Else
                    Me.GHI_CHU = CType(.Item(_row, str.prmGHI_CHU), String)
                End If
            End With
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Export values from class into a DataRow before UPDATE
    ''' </summary>
    ''' <param name="dr">A DataRow</param>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            ' Values are written as they are, so an unset date is stored as DateTime.MinValue, not
            ' DBNull. The row must already contain all five columns.
            dr.Item(str.prmID_DGLM) = Me.ID_DGLM
            dr.Item(str.prmNGAY_AP_DUNG) = Me.NGAY_AP_DUNG
            dr.Item(str.prmGIA_TRI) = Me.GIA_TRI
            dr.Item(str.prmID_BP) = Me.ID_BP
            dr.Item(str.prmGHI_CHU) = Me.GHI_CHU
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Export values from class into a C1.Win.C1FlexGrid.Row  BEFORE update
    ''' </summary>
    ''' <param name="_row">specific row</param>
    ''' <param name="C1Grid">C1.Win.C1FlexGrid.C1FlexGrid</param>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        ' C1Grid is typed Object, so the indexing is late bound and resolves at run time against
        ' whatever object is passed.
        Try
            C1Grid(_row, str.prmID_DGLM) = Me.ID_DGLM
            C1Grid(_row, str.prmNGAY_AP_DUNG) = Me.NGAY_AP_DUNG
            C1Grid(_row, str.prmGIA_TRI) = Me.GIA_TRI
            C1Grid(_row, str.prmID_BP) = Me.ID_BP
            C1Grid(_row, str.prmGHI_CHU) = Me.GHI_CHU
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Re-set values in this class to default values
    ''' </summary>
    Public Sub ResetValue()
        Try
            ' The same defaults the property initializers give, so a reset object matches a
            ' freshly built one.
            Me.ID_DGLM = 0
            Me.NGAY_AP_DUNG = Nothing
            Me.GIA_TRI = 0
            Me.ID_BP = 0
            Me.GHI_CHU = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Public Function LoadID_DonGiaLuongMem(Optional ByVal ID_BP As Integer = 0) As DataTable
        Dim _sqlcmd As String
        Dim _dt As New DataTable
        ' ID_BP is concatenated into the SQL text between two fragments instead of being passed as
        ' a parameter: ID_BP = 3 gives the first fragment & "3" & the second. Zero is used as is,
        ' with no fallback to the property.
        _sqlcmd = App.Sql("HRM_DonGiaLuongMem_DropDown") & ID_BP & App.Sql("_DropDown")
        Try
            _dt = Db.LoadTable(_sqlcmd, False)
        Catch ex As Exception
            ' Unlike the methods above, this logs to a file, and the alert omits
            ' App.Message_Error.
            LogHelper.SaveToFile(ex.Message, "Có lỗi xảy ra !", "")
            Fx.Alert(ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        ' An empty DataTable, not Nothing, comes back on failure.
        Return _dt
    End Function
    Public Function Delete_All(Optional ByVal ID_BP As Integer = 0) As Integer
        Dim _result As Integer = 0
        Dim _sqlcmd As String
        _sqlcmd = App.Sql("HRM_DonGiaLuongMem_Delete_All")

        Try
            Dim _pc(0) As DbParameter
            ' Rows are matched by ID_BP rather than the key, so one call may remove many rows. The
            ' argument falls back to Me.ID_BP when it is 0 or less.
            _pc(0) = New DbParameter(str.prmID_BP, IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            _result = Db.Execute(_sqlcmd, _pc, False)
            Call LogHelper.SaveToDB(LogHelper.ActionType.Delete, App.Message_Deleted & str.prmID_BP & " " & CStr(IIf(ID_BP > 0, ID_BP, Me.ID_BP)), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, App.Message_Error & "_DonGiaLuongMem_Delete_All", "")
            ' Unlike Delete, the error is not rethrown; the caller only sees a return value of 0.
            Fx.Alert(ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return _result
    End Function

    Public Function LoadTable_BP(ByVal ID_BP As Integer, ByVal THANG As Integer, ByVal NAM As Integer) As DataTable

        Dim _sqlcmd As String

        _sqlcmd = App.Sql("HRM_DonGiaLuongMem_LoadTable_BP")
        ' Any nonzero ID_BP, negative included, adds the filter. ID_BP = 4 with THANG = 6 gives
        ' the base & "4" & the _LoadTable_BP fragment & "6, " & NAM. With 0, month and year are
        ' ignored and only the base and the order fragment are joined.
        If ID_BP <> 0 Then
            _sqlcmd = _sqlcmd & "" & ID_BP & App.Sql("_LoadTable_BP") & THANG & ", " & NAM & ""
        End If
        _sqlcmd = _sqlcmd & App.Sql("_LoadTable_BP_Order")

        Dim _dt As DataTable = Nothing
        Try
            _dt = Db.LoadTable(_sqlcmd, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, TELDARA.CoreLib.Fx.MessageType.Error, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        ' Nothing on failure, as in LoadTable.
        Return _dt

    End Function

#End Region

End Class
