' Maps one row of HRM_DanhSach_QuanHeMoRong (key ID_QHMR, two ID_DT/ID_QHE pairs and a note) to
' fields. Load, Insert, Update, Delete and the existence checks move those fields to and from the
' table, while the Import/Export methods copy the same six fields to and from a DataRow or a grid
' row. Methods with an optional ID use the argument when it is above 0 and the ID_QHMR field
' otherwise, so callers either pass a key or set the field first. Read methods log, alert and
' return defaults on error, while the write methods also rethrow. The implicit Object-to-Integer
' conversions and the late-bound grid calls depend on Option Strict Off.
Option Strict Off
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid
Public Class bit2NhanSuQHMR_Class
    ''' <summary>
    ''' Key of the mapped row; 0 means no row is loaded or inserted yet, and Insert sets it from the
    ''' new identity.
    ''' </summary>
    Private _ID_QHMR As Integer

    ''' <summary>
    ''' Starts in the same empty state that ResetValue produces: all IDs 0 and an empty note.
    ''' </summary>
    Public Sub New()
        _ID_QHMR = 0
        _ID_DT1 = 0
        _ID_QHE1 = 0
        _ID_DT2 = 0
        _ID_QHE2 = 0
        _GHICHU = ""
    End Sub

    ''' <summary>
    ''' Only stores the values; nothing is read from or written to the database.
    ''' </summary>
    Public Sub New(ByVal ID_QHMR As Integer, ByVal ID_DT1 As Integer, ByVal ID_QHE1 As Integer, ByVal ID_DT2 As Integer, ByVal ID_QHE2 As Integer, ByVal GHICHU As String)
        Me._ID_QHMR = ID_QHMR
        Me._ID_DT1 = ID_DT1
        Me._ID_QHE1 = ID_QHE1
        Me._ID_DT2 = ID_DT2
        Me._ID_QHE2 = ID_QHE2
        Me._GHICHU = GHICHU
    End Sub

    Public Property ID_QHMR() As Integer
        Get
            Return _ID_QHMR
        End Get
        Set(ByVal Value As Integer)
            _ID_QHMR = Value
        End Set
    End Property
    Private _ID_DT1 As Integer
    Public Property ID_DT1() As Integer
        Get
            Return _ID_DT1
        End Get
        Set(ByVal Value As Integer)
            _ID_DT1 = Value
        End Set
    End Property
    Private _ID_QHE1 As Integer
    Public Property ID_QHE1() As Integer
        Get
            Return _ID_QHE1
        End Get
        Set(ByVal Value As Integer)
            _ID_QHE1 = Value
        End Set
    End Property
    Private _ID_DT2 As Integer
    Public Property ID_DT2() As Integer
        Get
            Return _ID_DT2
        End Get
        Set(ByVal Value As Integer)
            _ID_DT2 = Value
        End Set
    End Property
    Private _ID_QHE2 As Integer
    Public Property ID_QHE2() As Integer
        Get
            Return _ID_QHE2
        End Get
        Set(ByVal Value As Integer)
            _ID_QHE2 = Value
        End Set
    End Property
    Private _GHICHU As String
    Public Property GHICHU() As String
        Get
            Return _GHICHU
        End Get
        Set(ByVal Value As String)
            _GHICHU = Value
        End Set
    End Property

    ''' <summary>
    ''' The parameter shadows the property, so Me.ID_QHMR is the field fallback; Load(7) reads key
    ''' 7, while Load() with the field at 12 reads key 12. If no row matches, ResetValue clears
    ''' everything, including the key, to 0. If the query fails, the fields keep their old values.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_QHMR As Integer = 0)
        Dim sSQL As String = "SELECT * FROM HRM_DanhSach_QuanHeMoRong WHERE ID_QHMR = @ID_QHMR"
        Try
            Dim arrDbParam(0) As DbParameter
            arrDbParam(0) = New DbParameter("@ID_QHMR", IIf(ID_QHMR > 0, ID_QHMR, Me.ID_QHMR))
            Dim dttData As DataTable = Db.LoadTable(sSQL, arrDbParam)
            If dttData.Rows.Count > 0 Then
                Me.ImportFromDR(dttData.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row ordered by key, or Nothing if the query throws, so callers must check for
    ''' Nothing before use.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        Dim dttData As DataTable = Nothing
        If True Then
            sSQL = "SELECT * FROM HRM_DanhSach_QuanHeMoRong ORDER BY ID_QHMR"
        End If
        Try
            dttData = Db.LoadTable(sSQL)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dttData
    End Function

    ''' <summary>
    ''' ID_QHMR is left out of the column list so the database assigns it. The return value is
    ''' whatever Db.Execute reports for the insert, not the new key.
    ''' </summary>
    Public Function Insert() As Integer
        Dim retVal As Integer = 0
        Dim sql As String
        If True Then
            sql = "INSERT INTO HRM_DanhSach_QuanHeMoRong (ID_DT1,ID_QHE1,ID_DT2,ID_QHE2,GhiChu) " & _
                    "VALUES(@ID_DT1,@ID_QHE1,@ID_DT2,@ID_QHE2,@GhiChu);"
        End If
        Try
            Dim arrDbParamater(4) As DbParameter
            arrDbParamater(0) = New DbParameter("@ID_DT1", ID_DT1)
            arrDbParamater(1) = New DbParameter("@ID_QHE1", ID_QHE1)
            arrDbParamater(2) = New DbParameter("@ID_DT2", ID_DT2)
            arrDbParamater(3) = New DbParameter("@ID_QHE2", ID_QHE2)
            arrDbParamater(4) = New DbParameter("@GhiChu", GHICHU)

            retVal = Db.Execute(sql, arrDbParamater)
            ' Copies the identity just generated back into the field, which Update and Delete then
            ' use as their target; the object must be saved through this method before those calls
            ' can find the row.
            ID_QHMR = Db.ExecuteScalar("SELECT @@IDENTITY")

            ' Records the success with the new key appended after Constants.Token.
            LogHelper.SaveToDB(21, App.Message_Insert & App.Message_Success & Constants.Token & _
                               ID_QHMR, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The alert has already been shown here; callers receive a new plain Exception
            ' carrying only the message, so the original exception type and stack trace do not
            ' reach them.
            Throw New Exception(ex.Message)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Has no key argument and always targets the row named by the ID_QHMR field, so set the field
    ''' first through Load, an Import method or Insert. All five data columns are overwritten, so
    ''' any field left at its default is written as 0 or an empty note.
    ''' </summary>
    Public Function Update() As Integer
        Dim retVal As Integer = 0
        Dim sql As String
        If True Then
            sql = "UPDATE HRM_DanhSach_QuanHeMoRong SET ID_DT1=@ID_DT1,ID_QHE1=@ID_QHE1,ID_DT2=@ID_DT2,ID_QHE2=@ID_QHE2,GhiChu=@GhiChu " & _
                  "WHERE ID_QHMR=@ID_QHMR"
        End If
        Try
            Dim arrDbParamater(5) As DbParameter
            arrDbParamater(0) = New DbParameter("@ID_QHMR", ID_QHMR)
            arrDbParamater(1) = New DbParameter("@ID_DT1", ID_DT1)
            arrDbParamater(2) = New DbParameter("@ID_QHE1", ID_QHE1)
            arrDbParamater(3) = New DbParameter("@ID_DT2", ID_DT2)
            arrDbParamater(4) = New DbParameter("@ID_QHE2", ID_QHE2)
            arrDbParamater(5) = New DbParameter("@GhiChu", GHICHU)

            retVal = Db.Execute(sql, arrDbParamater)
            LogHelper.SaveToDB(31, App.Message_Update & App.Message_Success & Constants.Token & _
                               ID_QHMR, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Resolves the key like Load does, either argument or field, and removes the matching row; the
    ''' log entry below repeats the same fallback so it names the row actually deleted.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_QHMR As Integer = 0) As Integer
        Dim retVal As Integer = 0
        Dim sql As String
        If True Then
            sql = "DELETE HRM_DanhSach_QuanHeMoRong WHERE ID_QHMR=@ID_QHMR"
        End If
        Try
            Dim arrDbParamater(0) As DbParameter
            arrDbParamater(0) = New DbParameter("@ID_QHMR", IIf(ID_QHMR > 0, ID_QHMR, Me.ID_QHMR))

            retVal = Db.Execute(sql, arrDbParamater)
            LogHelper.SaveToDB(40, App.Message_ChangeStatus & App.Message_Success & Constants.Token & _
                               IIf(ID_QHMR > 0, ID_QHMR, Me.ID_QHMR), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row, which with SELECT * is the ID_QHMR
    ''' column. If key 5 exists the scalar is 5 and the result is True. If nothing comes back, the
    ''' conversion either yields 0 or fails into the catch, and both paths end in False.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_QHMR As Integer = 0) As Boolean
        Dim sSQL As String = "SELECT * FROM HRM_DanhSach_QuanHeMoRong WHERE ID_QHMR=@ID_QHMR"
        Try
            Dim arrDbParamater(0) As DbParameter
            arrDbParamater(0) = New DbParameter("@ID_QHMR", IIf(ID_QHMR > 0, ID_QHMR, Me.ID_QHMR))
            If CInt(Db.ExecuteScalar(sSQL, arrDbParamater)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' True when a row has the first key and that key differs from the second; ExistExID(5, 8) is
    ''' True if row 5 exists, while ExistExID(5, 5) is always False. With both arguments left at 0,
    ''' both parameters take the field value, so the condition can never hold.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ID_QHMR As Integer = 0, Optional ByVal ExID_QHMR As Integer = 0) As Boolean
        Dim sSQL As String = "SELECT * FROM HRM_DanhSach_QuanHeMoRong WHERE ID_QHMR=@ID_QHMR AND ID_QHMR<>@ExID_QHMR"
        Try
            Dim arrDbParamater(1) As DbParameter
            arrDbParamater(0) = New DbParameter("@ID_QHMR", IIf(ID_QHMR > 0, ID_QHMR, Me.ID_QHMR))
            arrDbParamater(1) = New DbParameter("@ExID_QHMR", IIf(ExID_QHMR > 0, ExID_QHMR, Me.ID_QHMR))

            If CInt(Db.ExecuteScalar(sSQL, arrDbParamater)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each column is read by name and a DBNull becomes 0 or an empty note. A missing column throws
    ''' after the earlier fields are already assigned, leaving the object partly filled.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_DanhSach_QuanHe As DataRow)
        Try
            If Not IsDBNull(drHRM_DanhSach_QuanHe("ID_QHMR")) Then
                Me.ID_QHMR = drHRM_DanhSach_QuanHe("ID_QHMR")
            Else
                Me.ID_QHMR = 0
            End If

            If Not IsDBNull(drHRM_DanhSach_QuanHe("ID_DT1")) Then
                Me.ID_DT1 = drHRM_DanhSach_QuanHe("ID_DT1")
            Else
                Me.ID_DT1 = 0
            End If
            If Not IsDBNull(drHRM_DanhSach_QuanHe("ID_QHE1")) Then
                Me.ID_QHE1 = drHRM_DanhSach_QuanHe("ID_QHE1")
            Else
                Me.ID_QHE1 = 0
            End If

            If Not IsDBNull(drHRM_DanhSach_QuanHe("ID_DT2")) Then
                Me.ID_DT2 = drHRM_DanhSach_QuanHe("ID_DT2")
            Else
                Me.ID_DT2 = 0
            End If

            If Not IsDBNull(drHRM_DanhSach_QuanHe("ID_QHE2")) Then
                Me.ID_QHE2 = drHRM_DanhSach_QuanHe("ID_QHE2")
            Else
                Me.ID_QHE2 = 0
            End If

            If Not IsDBNull(drHRM_DanhSach_QuanHe("GHICHU")) Then
                Me.GHICHU = drHRM_DanhSach_QuanHe("GHICHU")
            Else
                Me.GHICHU = ""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same DBNull-to-default rule as ImportFromDR but reads cells of grid row _row by
    ''' column name. The grid must have columns named exactly like these fields.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, "ID_QHMR")) Then
                Me.ID_QHMR = C1Grid(_row, "ID_QHMR")
            Else
                Me.ID_QHMR = 0
            End If

            If Not IsDBNull(C1Grid(_row, "ID_DT1")) Then
                Me.ID_DT1 = C1Grid(_row, "ID_DT1")
            Else
                Me.ID_DT1 = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_QHE1")) Then
                Me.ID_QHE1 = C1Grid(_row, "ID_QHE1")
            Else
                Me.ID_QHE1 = 0
            End If

            If Not IsDBNull(C1Grid(_row, "ID_DT2")) Then
                Me.ID_DT2 = C1Grid(_row, "ID_DT2")
            Else
                Me.ID_DT2 = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_QHE2")) Then
                Me.ID_QHE2 = C1Grid(_row, "ID_QHE2")
            Else
                Me.ID_QHE2 = 0
            End If

            If Not IsDBNull(C1Grid(_row, "GHICHU")) Then
                Me.GHICHU = C1Grid(_row, "GHICHU")
            Else
                Me.GHICHU = ""
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes all six values, including the key, into the caller's row, which must already have
    ''' these column names; a failure partway leaves the earlier columns written.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_QHMR") = Me.ID_QHMR
            dr("ID_DT1") = Me.ID_DT1

            dr("ID_QHE1") = Me.ID_QHE1
            dr("ID_DT2") = Me.ID_DT2

            dr("ID_QHE2") = Me.ID_QHE2

            dr("GHICHU") = Me.GHICHU
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' The grid is typed as Object, so every assignment is late-bound. Any object with a (row,
    ''' column name) indexer works here, and a missing column fails at run time.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_QHMR") = Me.ID_QHMR
            C1Grid(_row, "ID_DT1") = Me.ID_DT1
            C1Grid(_row, "ID_QHE1") = Me.ID_QHE1
            C1Grid(_row, "ID_DT2") = Me.ID_DT2
            C1Grid(_row, "ID_QHE2") = Me.ID_QHE2
            C1Grid(_row, "GHICHU") = Me.GHICHU
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' The order ID_QHMR, ID_DT1, ID_QHE1, ID_DT2, ID_QHE2, GHICHU matches the full constructor's
    ''' parameters, and the integers are stored boxed.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim arr As New ArrayList
            arr.Add(ID_QHMR)
            arr.Add(ID_DT1)
            arr.Add(ID_QHE1)
            arr.Add(ID_DT2)
            arr.Add(ID_QHE2)
            arr.Add(GHICHU)

            Return arr
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Load calls this when the key is not found, so an unsuccessful Load leaves the key at 0
    ''' rather than the requested value.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_QHMR = 0
            ID_DT1 = 0
            ID_QHE1 = 0
            ID_DT2 = 0
            ID_QHE2 = 0
            GHICHU = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Public Function Delete_All(Optional ByVal ID_DT As Integer = 0) As Integer
        Dim retVal As Integer = 0

        Return retVal
    End Function

    ''' <summary>
    ''' Matches the given ID in either position, so a relation is found from both sides: ID_DT = 4
    ''' returns both (4,…,9,…) and (9,…,4,…). Unlike the key methods, 0 here means ID 0, not the
    ''' field. On failure it returns an empty table rather than Nothing, and it logs to a file
    ''' instead of through LogService.
    ''' </summary>
    Public Function LoadID_DT(Optional ByVal ID_DT As Integer = 0) As DataTable
        Dim sSQL As String = "SELECT * FROM HRM_DanhSach_QuanHeMoRong WHERE ID_DT1 = @ID_DT OR ID_DT2 = @ID_DT"
        Dim arrDbParamater(0) As DbParameter
        arrDbParamater(0) = New DbParameter("@ID_DT", ID_DT)
        Dim dttData As New DataTable
        Try
            dttData = Db.LoadTable(sSQL, arrDbParamater)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "DB.Del_L2_BP", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dttData
    End Function

    ''' <summary>
    ''' With 0 it returns all of DM_BoPhan. Otherwise it returns the rows whose ID_BP_ME equals the
    ''' argument, leaving out ID_BP 0. The parameter is passed in both cases even though the first
    ''' query does not use it, and an error returns an empty table.
    ''' </summary>
    Public Function LoadBP(Optional ByVal ID_BP_ME As Integer = 0) As DataTable
        Dim sSQL As String
        Dim arrDbParamater(0) As DbParameter
        If ID_BP_ME = 0 Then
            sSQL = "SELECT * FROM DM_BoPhan"
        Else
            sSQL = "SELECT * FROM DM_BoPhan WHERE ID_BP_ME = @ID_BP_ME AND ID_BP <> 0"
        End If
        arrDbParamater(0) = New DbParameter("@ID_BP_ME", ID_BP_ME)
        Dim dttData As New DataTable
        Try
            dttData = Db.LoadTable(sSQL, arrDbParamater)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "DB.Del_L2_BP", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dttData
    End Function

End Class
