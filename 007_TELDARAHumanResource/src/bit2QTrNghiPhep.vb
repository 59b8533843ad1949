' Holds one leave record in private fields and moves it between stored procedures, a DataRow and a
' C1FlexGrid row. The database methods build their parameters from the current property values.
' Load, Delete and Exist take an optional key and fall back to ID_QTNP when the argument is 0 or
' less, so a record loaded or inserted first can be acted on without passing its key again. Errors
' are logged and shown to the user. Insert and Update rethrow them, and Delete rethrows as well,
' while the other methods swallow the error and return a default.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit2QTrNghiPhep
#Region "Property"
    ''' <summary>
    ''' Record key used by Load, Update, Delete and the Exist checks. It is 0 after construction,
    ''' after ResetValue, or after importing a DBNull key.
    ''' </summary>
    Private p_ID_QTNP As Integer
    Private p_ID_DT As Integer
    ''' <summary>
    ''' DateTime.MinValue marks an empty date here, in ResetValue and in both import methods. Insert
    ''' and Update send that value to the database unchanged.
    ''' </summary>
    Private p_TU_NGAY As DateTime
    Private p_DEN_NGAY As DateTime
    ''' <summary>
    ''' Stored exactly as given; nothing in this class derives it from TU_NGAY and DEN_NGAY.
    ''' </summary>
    Private p_SO_NGAY_NGHI As Integer
    Private p_ID_LOAI_NGHI As Integer
    Private p_PHAN_TRAM As Double
    Private p_TIEN_BHXH As Double
    Private p_GHI_CHU As String
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Sets the same empty values that ResetValue sets and that the import methods use for DBNull
    ''' cells, so a new object and a reset object look the same.
    ''' </summary>
    Public Sub New()
        p_ID_QTNP = 0
        p_ID_DT = 0
        p_TU_NGAY = DateTime.MinValue
        p_DEN_NGAY = DateTime.MinValue
        p_SO_NGAY_NGHI = 0
        p_ID_LOAI_NGHI = 0
        p_PHAN_TRAM = 0
        p_TIEN_BHXH = 0
        p_GHI_CHU = ""
    End Sub

    ''' <summary>
    ''' Copies every argument as is, with no range or date-order check.
    ''' </summary>
    Public Sub New(ByVal ID_QTNP As Integer, ByVal ID_DT As Integer, ByVal TU_NGAY As DateTime, ByVal DEN_NGAY As DateTime, ByVal SO_NGAY_NGHI As Integer, ByVal ID_LOAI_NGHI As Integer, ByVal PHAN_TRAM As Double, ByVal TIEN_BHXH As Double, ByVal GHI_CHU As String)
        p_ID_QTNP = ID_QTNP
        p_ID_DT = ID_DT
        p_TU_NGAY = TU_NGAY
        p_DEN_NGAY = DEN_NGAY
        p_SO_NGAY_NGHI = SO_NGAY_NGHI
        p_ID_LOAI_NGHI = ID_LOAI_NGHI
        p_PHAN_TRAM = PHAN_TRAM
        p_TIEN_BHXH = TIEN_BHXH
        p_GHI_CHU = GHI_CHU
    End Sub
#End Region

#Region "Property Implementate"
    Public Property ID_QTNP() As Integer
        Get
            Return p_ID_QTNP
        End Get
        Set(ByVal Value As Integer)
            p_ID_QTNP = Value
        End Set
    End Property
    Public Property ID_DT() As Integer
        Get
            Return p_ID_DT
        End Get
        Set(ByVal Value As Integer)
            p_ID_DT = Value
        End Set
    End Property
    Public Property TU_NGAY() As DateTime
        Get
            Return p_TU_NGAY
        End Get
        Set(ByVal Value As DateTime)
            p_TU_NGAY = Value
        End Set
    End Property
    Public Property DEN_NGAY() As DateTime
        Get
            Return p_DEN_NGAY
        End Get
        Set(ByVal Value As DateTime)
            p_DEN_NGAY = Value
        End Set
    End Property
    Public Property SO_NGAY_NGHI() As Integer
        Get
            Return p_SO_NGAY_NGHI
        End Get
        Set(ByVal Value As Integer)
            p_SO_NGAY_NGHI = Value
        End Set
    End Property

    Public Property ID_LOAI_NGHI() As Integer
        Get
            Return p_ID_LOAI_NGHI
        End Get
        Set(ByVal Value As Integer)
            p_ID_LOAI_NGHI = Value
        End Set
    End Property

    Public Property PHAN_TRAM() As Double
        Get
            Return p_PHAN_TRAM
        End Get
        Set(ByVal Value As Double)
            p_PHAN_TRAM = Value
        End Set
    End Property

    Public Property TIEN_BHXH() As Double
        Get
            Return p_TIEN_BHXH
        End Get
        Set(ByVal Value As Double)
            p_TIEN_BHXH = Value
        End Set
    End Property
    Public Property GHI_CHU() As String
        Get
            Return p_GHI_CHU
        End Get
        Set(ByVal Value As String)
            p_GHI_CHU = Value
        End Set
    End Property

#End Region

#Region "Method"
    'Lay thong tin Quan tri nghi phep khi insert
    'Lay du lieu trong do A.ID_QTNP chi co du lieu khi 
    'nguoi dung click nut Sua
    'Hoac thuc hien chuc nang Them
    Public Sub Load(Optional ByVal ID_QTNP As Integer = 0)
        ' The parameter shadows the property, so Me.ID_QTNP is needed below to reach the stored
        ' key.
        Dim strSQL As String
        strSQL = "spd_bit2_QTrNghiPhep_Load"
        Try
            Dim mangThamSo(0) As DbParameter
            ' IIf picks the argument when it is positive and otherwise the current key. For
            ' example, Load(15) queries 15, while Load() with ID_QTNP = 7 queries 7.
            mangThamSo(0) = New DbParameter("@ID_QTNP", IIf(ID_QTNP > 0, ID_QTNP, Me.ID_QTNP), False)
            Dim dt As DataTable = Db.LoadTable(strSQL, mangThamSo, False)
            ' Only the first returned row is imported. An empty result calls ResetValue, which
            ' sets ID_QTNP to 0, so callers can test ID_QTNP afterwards to see whether anything
            ' was found.
            If dt.Rows.Count > 0 Then
                Me.ImportFromDR(dt.Rows(0))
            Else
                'Khong co du lieu thi tra ve Rong
                Call Me.ResetValue()
            End If
        Catch ex As Exception
            ' The error is not rethrown, so on failure the fields keep their earlier values and
            ' the caller is not told.
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    'Lay toan bo thong tin trong table
    Public Function LoadTable() As DataTable
        ' Returns every row from the load-table procedure, or Nothing if the call fails, so
        ' callers must check for Nothing before using the result.
        Dim strSQL As String
        strSQL = "spd_bit2_QTrNghiPhep_LoadTable"
        LoadTable = Nothing
        Try
            LoadTable = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function

    Public Function Insert() As Integer
        Dim strSQL As String
        ' Insert only keeps its 0 default if the procedure itself returns 0, because any error is
        ' rethrown instead of returned.
        Insert = 0
        strSQL = "spd_bit2_QTrNghiPhep_Insert"
        Try
            ' There are eight parameters in slots 0 to 7. ID_QTNP is not sent, so the key comes
            ' from the database and is read back afterwards.
            Dim mangThamSo(7) As DbParameter
            mangThamSo(0) = New DbParameter("@ID_DT", Me.ID_DT, False)
            mangThamSo(1) = New DbParameter("@TU_NGAY", Me.TU_NGAY, False)
            mangThamSo(2) = New DbParameter("@DEN_NGAY", Me.DEN_NGAY, False)
            mangThamSo(3) = New DbParameter("@SO_NGAY_NGHI", Me.SO_NGAY_NGHI, False)
            mangThamSo(4) = New DbParameter("@ID_LOAI_NGHI", Me.ID_LOAI_NGHI, False)
            mangThamSo(5) = New DbParameter("@PHAN_TRAM", Me.PHAN_TRAM, False)
            mangThamSo(6) = New DbParameter("@TIEN_BHXH", Me.TIEN_BHXH, False)
            mangThamSo(7) = New DbParameter("@GHI_CHU", Me.GHI_CHU, False)
            Insert = Db.Execute(strSQL, mangThamSo, False)
            'Lay ID vua them vao San sua Dong nay tai vi du Insert ID tren trang su dung
            Me.ID_QTNP = CInt(Db.ExecuteScalar("SELECT @@IDENTITY", False))
            ' The audit entry is written after the key is read, so it records the new ID_QTNP.
            LogHelper.SaveToDB(LogTransactionID.Insert, "Them Moi Quan Tri Nghi Phep: ID Quan Tri = " + CStr(ID_QTNP), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Rethrown as a plain Exception that carries only the message, so callers can only
            ' catch Exception, not the original exception type.
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function Update() As Integer
        Dim strSQL As String
        Update = 0
        strSQL = "spd_bit2_QTrNghiPhep_Update"
        Try
            ' There are nine parameters in slots 0 to 8. The key goes into slot 0 last; the array
            ' is passed in slot order, so the order of assignment does not matter.
            Dim mangThamSo(8) As DbParameter
            mangThamSo(1) = New DbParameter("@ID_DT", Me.ID_DT, False)
            mangThamSo(2) = New DbParameter("@TU_NGAY", Me.TU_NGAY, False)
            mangThamSo(3) = New DbParameter("@DEN_NGAY", Me.DEN_NGAY, False)
            mangThamSo(4) = New DbParameter("@SO_NGAY_NGHI", Me.SO_NGAY_NGHI, False)
            mangThamSo(5) = New DbParameter("@ID_LOAI_NGHI", Me.ID_LOAI_NGHI, False)
            mangThamSo(6) = New DbParameter("@PHAN_TRAM", Me.PHAN_TRAM, False)
            mangThamSo(7) = New DbParameter("@TIEN_BHXH", Me.TIEN_BHXH, False)
            mangThamSo(8) = New DbParameter("@GHI_CHU", Me.GHI_CHU, False)
            mangThamSo(0) = New DbParameter("@ID_QTNP", Me.ID_QTNP, False)
            ' Returns whatever Db.Execute reports for the procedure. All fields are sent, so load
            ' or import the full record before changing it.
            Update = Db.Execute(strSQL, mangThamSo, False)
            LogHelper.SaveToDB(LogTransactionID.Edit, "Cap Nhat Quan Tri Nghi Phep:  ID Quan Tri = " + CStr(Me.ID_QTNP), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same key fallback as Load. For example, Delete(0) with ID_QTNP = 9 deletes key 9.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_QTNP As Integer = 0) As Integer
        Dim strSQL As String
        Delete = 0
        strSQL = "spd_bit2_QTrNghiPhep_Delete"
        Try
            Dim mangThamSo(0) As DbParameter
            mangThamSo(0) = New DbParameter("@ID_QTNP", IIf(ID_QTNP > 0, ID_QTNP, Me.ID_QTNP), False)
            Delete = Db.Execute(strSQL, mangThamSo, False)
            ' Repeats the IIf so that the log shows the key that was actually sent.
            LogHelper.SaveToDB(LogTransactionID.Delete, "Xoa Quan Tri HD: ID Quan Tri = " + CStr(IIf(ID_QTNP > 0, ID_QTNP, Me.ID_QTNP)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the procedure's scalar is above 0. After an error it returns False, so
    ''' False can mean either "not found" or "the check failed".
    ''' </summary>
    Public Function Exist(Optional ByVal ID_QTNP As Integer = 0) As Boolean
        Dim strSQL As String
        strSQL = "spd_bit2_QTrNghiPhep_Exist"
        Try
            Dim mangThamSo(0) As DbParameter
            mangThamSo(0) = New DbParameter("@ID_QTNP", IIf(ID_QTNP > 0, ID_QTNP, Me.ID_QTNP), False)
            ' CInt converts the scalar. A DBNull result throws and ends in the Catch block, which
            ' returns False.
            If CInt(Db.ExecuteScalar(strSQL, mangThamSo, False)) > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    Public Function ExistExID(Optional ByVal ID_QTNP As Integer = 0, Optional ByVal ExID_QTNP As Integer = 0) As Boolean
        Dim strSQL As String
        strSQL = "spd_bit2_QTrNghiPhep_ExistExID"
        Try
            Dim mangThamSo(1) As DbParameter
            mangThamSo(0) = New DbParameter("@ID_QTNP", IIf(ID_QTNP > 0, ID_QTNP, Me.ID_QTNP), False)
            mangThamSo(1) = New DbParameter("@ExID_QTNP", IIf(ExID_QTNP > 0, ExID_QTNP, Me.ID_QTNP), False)
            ' There is no Else branch; a non-positive result and any error both reach the final
            ' Return False.
            If CInt(Db.ExecuteScalar(strSQL, mangThamSo, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each column is checked for DBNull, and the constructor's default is used in that case; the
    ''' values are converted implicitly from Object. A missing column throws inside the Try, and the
    ''' fields assigned before it keep their new values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_QTrNghiOm As DataRow)
        Try
            If Not IsDBNull(drHRM_QTrNghiOm("ID_QTNP")) Then
                ID_QTNP = drHRM_QTrNghiOm("ID_QTNP")
            Else
                ID_QTNP = 0
            End If
            If Not IsDBNull(drHRM_QTrNghiOm("ID_DT")) Then
                ID_DT = drHRM_QTrNghiOm("ID_DT")
            Else
                ID_DT = 0
            End If
            If Not IsDBNull(drHRM_QTrNghiOm("TU_NGAY")) Then
                TU_NGAY = drHRM_QTrNghiOm("TU_NGAY")
            Else
                TU_NGAY = DateTime.MinValue
            End If
            If Not IsDBNull(drHRM_QTrNghiOm("DEN_NGAY")) Then
                DEN_NGAY = drHRM_QTrNghiOm("DEN_NGAY")
            Else
                DEN_NGAY = DateTime.MinValue
            End If
            If Not IsDBNull(drHRM_QTrNghiOm("SO_NGAY_NGHI")) Then
                SO_NGAY_NGHI = drHRM_QTrNghiOm("SO_NGAY_NGHI")
            Else
                SO_NGAY_NGHI = 0
            End If
            If Not IsDBNull(drHRM_QTrNghiOm("ID_LOAI_NGHI")) Then
                ID_LOAI_NGHI = drHRM_QTrNghiOm("ID_LOAI_NGHI")
            Else
                ID_LOAI_NGHI = 0
            End If
            If Not IsDBNull(drHRM_QTrNghiOm("PHAN_TRAM")) Then
                PHAN_TRAM = drHRM_QTrNghiOm("PHAN_TRAM")
            Else
                PHAN_TRAM = 0
            End If
            If Not IsDBNull(drHRM_QTrNghiOm("TIEN_BHXH")) Then
                TIEN_BHXH = drHRM_QTrNghiOm("TIEN_BHXH")
            Else
                TIEN_BHXH = 0
            End If
            If Not IsDBNull(drHRM_QTrNghiOm("GHI_CHU")) Then
                GHI_CHU = drHRM_QTrNghiOm("GHI_CHU")
            Else
                GHI_CHU = ""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the row from the grid cells by row index and column name, using the same rules as
    ''' ImportFromDR. A cell that holds Nothing passes the DBNull test, and VB converts Nothing to
    ''' 0, to the default date, or to a null string.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, "ID_QTNP")) Then
                ID_QTNP = C1Grid(_row, "ID_QTNP")
            Else
                ID_QTNP = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_DT")) Then
                ID_DT = C1Grid(_row, "ID_DT")
            Else
                ID_DT = 0
            End If
            If Not IsDBNull(C1Grid(_row, "TU_NGAY")) Then
                TU_NGAY = C1Grid(_row, "TU_NGAY")
            Else
                TU_NGAY = DateTime.MinValue
            End If
            If Not IsDBNull(C1Grid(_row, "DEN_NGAY")) Then
                DEN_NGAY = C1Grid(_row, "DEN_NGAY")
            Else
                DEN_NGAY = DateTime.MinValue
            End If
            If Not IsDBNull(C1Grid(_row, "SO_NGAY_NGHI")) Then
                SO_NGAY_NGHI = C1Grid(_row, "SO_NGAY_NGHI")
            Else
                SO_NGAY_NGHI = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ID_LOAI_NGHI")) Then
                ID_LOAI_NGHI = C1Grid(_row, "ID_LOAI_NGHI")
            Else
                ID_LOAI_NGHI = 0
            End If
            If Not IsDBNull(C1Grid(_row, "PHAN_TRAM")) Then
                PHAN_TRAM = C1Grid(_row, "PHAN_TRAM")
            Else
                PHAN_TRAM = 0
            End If
            If Not IsDBNull(C1Grid(_row, "TIEN_BHXH")) Then
                TIEN_BHXH = C1Grid(_row, "TIEN_BHXH")
            Else
                TIEN_BHXH = 0
            End If
            If Not IsDBNull(C1Grid(_row, "GHI_CHU")) Then
                GHI_CHU = C1Grid(_row, "GHI_CHU")
            Else
                GHI_CHU = ""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Writes MinValue dates and empty strings as real values rather than DBNull. The row is
    ''' changed through its reference, so ByRef is not what makes the changes reach the caller.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_QTNP") = Me.ID_QTNP
            dr("ID_DT") = Me.ID_DT
            dr("TU_NGAY") = Me.TU_NGAY
            dr("DEN_NGAY") = Me.DEN_NGAY
            dr("SO_NGAY_NGHI") = Me.SO_NGAY_NGHI
            dr("ID_LOAI_NGHI") = Me.ID_LOAI_NGHI
            dr("PHAN_TRAM") = Me.PHAN_TRAM
            dr("TIEN_BHXH") = Me.TIEN_BHXH
            dr("GHI_CHU") = Me.GHI_CHU
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' The grid is typed as Object, so each indexed assignment is late bound; any object with a
    ''' (row, name) default indexer will accept it.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_QTNP") = Me.ID_QTNP
            C1Grid(_row, "ID_DT") = Me.ID_DT
            C1Grid(_row, "TU_NGAY") = Me.TU_NGAY
            C1Grid(_row, "DEN_NGAY") = Me.DEN_NGAY
            C1Grid(_row, "SO_NGAY_NGHI") = Me.SO_NGAY_NGHI
            C1Grid(_row, "ID_LOAI_NGHI") = Me.ID_LOAI_NGHI
            C1Grid(_row, "PHAN_TRAM") = Me.PHAN_TRAM
            C1Grid(_row, "TIEN_BHXH") = Me.TIEN_BHXH
            C1Grid(_row, "GHI_CHU") = Me.GHI_CHU
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Called by Load when nothing is found; it leaves the object in the same state as a new one.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_QTNP = 0
            ID_DT = 0
            DEN_NGAY = DateTime.MinValue
            SO_NGAY_NGHI = 0
            ID_LOAI_NGHI = 0
            TIEN_BHXH = 0
            TU_NGAY = DateTime.MinValue
            PHAN_TRAM = 0
            GHI_CHU = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other lookups there is no fallback to the property: the parameter shadows ID_DT,
    ''' so LoadID_DT() queries ID_DT = 0. The integer is concatenated into a SELECT on the
    ''' dic_DoiTuong table.
    ''' </summary>
    Public Function LoadID_DT(Optional ByVal ID_DT As Integer = 0) As DataTable
        Dim strSQL As String
        Dim dt As New DataTable
        strSQL = "select * from " + HRM.DB.dic_DoiTuong.tableName + " where ID_DT = " & ID_DT & " "
        Try
            ' On failure the empty DataTable created above is returned rather than Nothing, and
            ' the error goes to the log file, not to LogService.
            dt = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Lay thong tin Doi Tuong theo ID_DT", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns 1 when all three columns have values; otherwise it returns 0 and sets strComment.
    ''' DBNull.ToString gives "", so a null cell fails. For example, ID_LOAI_NGHI = 2 with PHAN_TRAM
    ''' null stops at the second check and returns 0.
    ''' </summary>
    Public Function IsValidTrans(ByRef TransRow As DataRow, ByRef dtTK As DataTable, Optional ByRef strComment As String = "") As Integer
        If TransRow("ID_LOAI_NGHI").ToString = "" Then
            strComment = "Pleassse input ID LOAI NGHI"
            IsValidTrans = 0
        ElseIf TransRow("PHAN_TRAM").ToString = "" Then
            strComment = "Pleassse input SO NGAY NGHI"
            IsValidTrans = 0
        ElseIf TransRow("SO_NGAY_NGHI").ToString = "" Then
            strComment = "Pleassse input SO NGAY NGHI"
            IsValidTrans = 0
        Else
            strComment = ""
            IsValidTrans = 1
        End If
    End Function

    ''' <summary>
    ''' Deletes every record for one ID_DT and falls back to the current ID_DT when the argument is
    ''' 0 or less. Errors are written to the log file and not rethrown, so a failure returns 0,
    ''' unlike Delete.
    ''' </summary>
    Public Function Delete_AllQTNP(Optional ByVal ID_DT As Long = 0) As Integer
        Dim strSQL As String
        Delete_AllQTNP = 0
        strSQL = "spd_bit2_QTrNghiPhep_Delete_AllQTNP"
        Try
            Dim mangThamSo(0) As DbParameter
            mangThamSo(0) = New DbParameter("@ID_DT", IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            Delete_AllQTNP = Db.Execute(strSQL, mangThamSo, False)
            ' The IIf is repeated so that the audit text names the ID_DT that was actually sent.
            LogHelper.SaveToDB(LogTransactionID.Delete, "Xoa Quan Tri Nghi Phep: Theo ID_DT = " + CStr(IIf(ID_DT > 0, ID_DT, Me.ID_DT)), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Delete_AllQTNP", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Function
#End Region

End Class
