' Maps one row of the HRM_QTrNghiPhep table to an object with five fields, and moves those values
' between the database, DataRows, C1FlexGrid rows and ArrayLists. Load, ImportFromDR and
' ImportFromC1R fill the fields. Insert, Update, ExportToDR, ExportToC1R and ToArrayList read them
' back out. ID_QTNP is the shared state that links the calls: Insert sets it from the database,
' and Load, Delete, Exist and ExistExID fall back to it when they get no positive ID argument,
' while Update always uses it. Other methods select rows by ID_DT and NAM instead. Every failure
' is logged and shown with Fx.Alert; Insert, Update, Delete, Update_NgayPhep and
' Insert_TheoNamCT_BangLuong then rethrow, and the others return a default or leave the fields as
' they are.
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit2NhanSuNgayPhep
#Region "Properties"
    ''' <summary>
    ''' Row identifier used in the WHERE clause of Load, Update, Delete, Exist and ExistExID; Insert
    ''' overwrites it with the value read back after the insert.
    ''' </summary>
    Private _iID_QTNP As Integer
    Public Property ID_QTNP As Integer
        Get
            Return _iID_QTNP
        End Get
        Set(ByVal Value As Integer)
            _iID_QTNP = Value
        End Set
    End Property

    Private _IID_DT As Integer
    Public Property ID_DT As Integer
        Get
            Return _IID_DT
        End Get
        Set(ByVal Value As Integer)
            _IID_DT = Value
        End Set
    End Property

    Private _iNAM As Integer
    Public Property NAM As Integer
        Get
            Return _iNAM
        End Get
        Set(ByVal Value As Integer)
            _iNAM = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double, so fractional values survive ImportFromDR and ExportToDR, but
    ''' Update_NgayPhep and Insert_TheoNamCT_BangLuong take Integer arguments for the day counts.
    ''' </summary>
    Private _dSO_NGAY_PHEP As Double
    Public Property SO_NGAY_PHEP As Double
        Get
            Return _dSO_NGAY_PHEP
        End Get
        Set(ByVal Value As Double)
            _dSO_NGAY_PHEP = Value
        End Set
    End Property

    Private _dSO_NGAY_NGHI As Double
    Public Property SO_NGAY_NGHI As Double
        Get
            Return _dSO_NGAY_NGHI
        End Get
        Set(ByVal Value As Double)
            _dSO_NGAY_NGHI = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Leaves every field at zero, the same state ResetValue produces.
    ''' </summary>
    Public Sub New()
        _iID_QTNP = 0
        _IID_DT = 0
        _iNAM = 0
        _dSO_NGAY_PHEP = 0
        _dSO_NGAY_NGHI = 0
    End Sub

    ''' <summary>
    ''' Each parameter shadows the property of the same name, so Me. is required to assign the
    ''' property rather than the argument itself. The argument order matches the order used by
    ''' ToArrayList.
    ''' </summary>
    Public Sub New(ByVal ID_QTNP As Integer, ByVal ID_DT As Integer, ByVal NAM As Integer, ByVal SO_NGAY_PHEP As Double, ByVal SO_NGAY_NGHI As Double)
        Me.ID_QTNP = ID_QTNP
        Me.ID_DT = ID_DT
        Me.NAM = NAM
        Me.SO_NGAY_PHEP = SO_NGAY_PHEP
        Me.SO_NGAY_NGHI = SO_NGAY_NGHI
    End Sub


#Region "Methods"
    ''' <summary>
    ''' Fills the fields from the row whose ID_QTNP matches. Zero or a negative argument falls back
    ''' to Me.ID_QTNP. For example, with Me.ID_QTNP = 12, Load() queries 12 and Load(5) queries 5.
    ''' If no row matches, every field is reset to zero.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_QTNP As Integer = 0)
        'SELECT * FROM HRM_QTrNghiPhep WHERE ID_QTNP=@ID_QTNP
        Dim sSQL As String = "SELECT * FROM HRM_QTrNghiPhep WHERE ID_QTNP = @ID_QTNP"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter
            ' IIf evaluates both branches and returns Object; the parameter shadows the property,
            ' so Me.ID_QTNP is needed to reach the stored value.
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_QTNP", IIf((ID_QTNP > 0), ID_QTNP, Me.ID_QTNP), False)
            Dim dt As DataTable = TELDARA.CoreLib.Db.LoadTable(sSQL, args, False)
            If dt.Rows.Count > 0 Then
                ' Only the first returned row is imported, through ImportFromDR, so DBNull columns
                ' become zero there.
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' The error is not rethrown, so after a failed query the fields keep whatever values
            ' they had before the call.
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row of the table. If the query throws, the result stays Nothing, so callers
    ''' must check for Nothing before using it.
    ''' </summary>
    Public Function LoadTable() As DataTable
        'SELECT * FROM HRM_QTrNghiPhep
        Dim sSQL As String
        sSQL = "SELECT * FROM HRM_QTrNghiPhep"
        Dim dt As DataTable
        dt = Nothing
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Writes ID_DT, NAM and both day counts from the current properties. ID_QTNP is not in the
    ''' column list, so any value already held in it is ignored and replaced afterwards.
    ''' </summary>
    Public Function Insert() As Integer
        'INSERT INTO HRM_QTrNghiPhep (ID_DT,NAM,SO_NGAY_PHEP,SO_NGAY_NGHI) VALUES(@ID_DT,@NAM,@SO_NGAY_PHEP,@SO_NGAY_NGHI)
        Dim sSQL As String = "INSERT INTO HRM_QTrNghiPhep (ID_DT,NAM,SO_NGAY_PHEP,SO_NGAY_NGHI) VALUES(@ID_DT,@NAM,@SO_NGAY_PHEP,@SO_NGAY_NGHI)"
        Dim iReturn As Integer

        Try
            Dim args(3) As TELDARA.CoreLib.DbParameter

            args(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", ID_DT, False)
            args(1) = New TELDARA.CoreLib.DbParameter("@NAM", NAM, False)
            args(2) = New TELDARA.CoreLib.DbParameter("@SO_NGAY_PHEP", SO_NGAY_PHEP, False)
            args(3) = New TELDARA.CoreLib.DbParameter("@SO_NGAY_NGHI", SO_NGAY_NGHI, False)

            iReturn = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            ' Reads SELECT @@IDENTITY and stores the result in ID_QTNP, so a later Update or
            ' Delete on this instance targets that identifier.
            ID_QTNP = CInt(TELDARA.CoreLib.Db.ExecuteScalar("SELECT @@IDENTITY", False))
            LogHelper.SaveToDB(21, "ID_QTNP: " & ID_QTNP, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The new Exception carries only the original message text, so callers get both the
            ' alert and a plain Exception.
            Throw New Exception(ex.Message)
        End Try
        ' Returns whatever Db.Execute returned for the insert, not the new ID_QTNP.
        Return iReturn
    End Function
    ''' <summary>
    ''' Overwrites all four data columns of the row keyed by the current ID_QTNP. There is no
    ''' argument fallback, so the instance must already hold the right ID through Load,
    ''' ImportFromDR, Insert or the constructor. With ID_QTNP left at 0, the WHERE clause matches
    ''' rows with key 0.
    ''' </summary>
    Public Function Update() As Integer
        'UPDATE HRM_QTrNghiPhep SET ID_DT=@ID_DT,NAM=@NAM,SO_NGAY_PHEP=@SO_NGAY_PHEP,SO_NGAY_NGHI=@SO_NGAY_NGHI WHERE ID_QTNP=@ID_QTNP
        Dim sSQL As String
        Dim iReturn As Integer
        iReturn = 0
        sSQL = "UPDATE HRM_QTrNghiPhep SET ID_DT=@ID_DT,NAM=@NAM,SO_NGAY_PHEP=@SO_NGAY_PHEP,SO_NGAY_NGHI=@SO_NGAY_NGHI WHERE ID_QTNP=@ID_QTNP"
        Try
            Dim args(4) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_QTNP", ID_QTNP, False)
            args(1) = New TELDARA.CoreLib.DbParameter("@ID_DT", ID_DT, False)
            args(2) = New TELDARA.CoreLib.DbParameter("@NAM", NAM, False)
            args(3) = New TELDARA.CoreLib.DbParameter("@SO_NGAY_PHEP", SO_NGAY_PHEP, False)
            args(4) = New TELDARA.CoreLib.DbParameter("@SO_NGAY_NGHI", SO_NGAY_NGHI, False)
            iReturn = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            LogHelper.SaveToDB(31, "ID_QTNP: " & Me.ID_QTNP, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iReturn
    End Function
    ''' <summary>
    ''' Removes one row by ID_QTNP. A non-positive argument falls back to Me.ID_QTNP, exactly as in
    ''' Load. The instance fields are not cleared afterwards.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_QTNP As Integer = 0) As Integer
        'DELETE FROM HRM_QTrNghiPhep WHERE ID_QTNP=@ID_QTNP
        Dim sSQL As String
        Dim iReturn As Integer
        iReturn = 0
        sSQL = "DELETE FROM HRM_QTrNghiPhep WHERE ID_QTNP=@ID_QTNP"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_QTNP", IIf((ID_QTNP > 0), ID_QTNP, Me.ID_QTNP), False)
            iReturn = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            ' The same IIf choice is repeated here, so the logged ID is the one that was actually
            ' used in the delete.
            LogHelper.SaveToDB(40, "ID_QTNP: " & IIf((ID_QTNP > 0), ID_QTNP, Me.ID_QTNP), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iReturn
    End Function

    ''' <summary>
    ''' Returns True only when the scalar from the lookup converts with CInt to a value above zero.
    ''' Any exception, including a failed conversion, is logged and shown, and the method then
    ''' returns False.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_QTNP As Integer = 0) As Boolean
        'SELECT * FROM HRM_QTrNghiPhep WHERE ID_QTNP=@ID_QTNP
        Dim sSQL As String
        sSQL = "SELECT * FROM HRM_QTrNghiPhep WHERE ID_QTNP=@ID_QTNP"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_QTNP", IIf((ID_QTNP > 0), ID_QTNP, Me.ID_QTNP), False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(sSQL, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Each argument falls back to Me.ID_QTNP independently when it is not positive. For example,
    ''' ExistExID(5, 7) looks for ID_QTNP 5 while excluding 7.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ID_QTNP As Integer = 0, Optional ByVal ExID_QTNP As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "SELECT * FROM HRM_QTrNghiPhep WHERE ID_QTNP=@ID_QTNP AND ID_QTNP<>@ExID_QTNP"
        Try
            Dim args(1) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_QTNP", IIf((ID_QTNP > 0), ID_QTNP, Me.ID_QTNP), False)
            args(1) = New TELDARA.CoreLib.DbParameter("@ExID_QTNP", IIf((ExID_QTNP > 0), ExID_QTNP, Me.ID_QTNP), False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(sSQL, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each column is checked for DBNull and mapped to 0; the others are converted with CInt or
    ''' CDbl. The assignments run in order, so if a column is missing or fails to convert, the
    ''' fields set before it keep their new values and the ones after it keep their old values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_QTrNghiPhep As DataRow)
        Try
            If IsDBNull(drHRM_QTrNghiPhep("ID_QTNP")) Then ID_QTNP = 0 Else ID_QTNP = CInt(drHRM_QTrNghiPhep("ID_QTNP"))
            If IsDBNull(drHRM_QTrNghiPhep("ID_DT")) Then ID_DT = 0 Else ID_DT = CInt(drHRM_QTrNghiPhep("ID_DT"))
            If IsDBNull(drHRM_QTrNghiPhep("NAM")) Then NAM = 0 Else NAM = CInt(drHRM_QTrNghiPhep("NAM"))
            If IsDBNull(drHRM_QTrNghiPhep("SO_NGAY_PHEP")) Then SO_NGAY_PHEP = 0 Else SO_NGAY_PHEP = CDbl(drHRM_QTrNghiPhep("SO_NGAY_PHEP"))
            If IsDBNull(drHRM_QTrNghiPhep("SO_NGAY_NGHI")) Then SO_NGAY_NGHI = 0 Else SO_NGAY_NGHI = CDbl(drHRM_QTrNghiPhep("SO_NGAY_NGHI"))
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the same five columns, by name, from row _row of a C1FlexGrid. The cell values pass
    ''' through the same DBNull-to-zero mapping and CInt/CDbl conversion as ImportFromDR, with the
    ''' same partial-update behaviour on failure.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If IsDBNull(C1Grid(_row, "ID_QTNP")) Then
                ID_QTNP = 0
            Else
                ID_QTNP = CInt(C1Grid(_row, "ID_QTNP"))
            End If

            If IsDBNull(C1Grid(_row, "ID_DT")) Then
                ID_DT = 0
            Else
                ID_DT = CInt(C1Grid(_row, "ID_DT"))
            End If

            If IsDBNull(C1Grid(_row, "NAM")) Then
                NAM = 0
            Else
                NAM = CInt(C1Grid(_row, "NAM"))
            End If

            If IsDBNull(C1Grid(_row, "SO_NGAY_PHEP")) Then
                SO_NGAY_PHEP = 0
            Else
                SO_NGAY_PHEP = CDbl(C1Grid(_row, "SO_NGAY_PHEP"))
            End If

            If IsDBNull(C1Grid(_row, "SO_NGAY_NGHI")) Then
                SO_NGAY_NGHI = 0
            Else
                SO_NGAY_NGHI = CDbl(C1Grid(_row, "SO_NGAY_NGHI"))
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes all five properties into the row by column name. The row must belong to a table that
    ''' has all five columns; if one is missing, the earlier columns are written and the rest are
    ''' skipped after the logged error.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_QTNP") = ID_QTNP
            dr("ID_DT") = ID_DT
            dr("NAM") = NAM
            dr("SO_NGAY_PHEP") = SO_NGAY_PHEP
            dr("SO_NGAY_NGHI") = SO_NGAY_NGHI
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' C1Grid is typed as Object, so the (row, column-name) indexing is late-bound and resolved at
    ''' run time on whatever grid object is passed in.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_QTNP") = ID_QTNP
            C1Grid(_row, "ID_DT") = ID_DT
            C1Grid(_row, "NAM") = NAM
            C1Grid(_row, "SO_NGAY_PHEP") = SO_NGAY_PHEP
            C1Grid(_row, "SO_NGAY_NGHI") = SO_NGAY_NGHI
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' The fixed order is ID_QTNP, ID_DT, NAM, SO_NGAY_PHEP, SO_NGAY_NGHI, the same as the
    ''' constructor parameters. Consumers that index the list by position depend on this order.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim list As New ArrayList

            list.Add(ID_QTNP)
            list.Add(ID_DT)
            list.Add(NAM)
            list.Add(SO_NGAY_PHEP)
            list.Add(SO_NGAY_NGHI)

            Return list
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
        ' Reached only if building the list threw, in which case the caller gets Nothing.
        Return Nothing
    End Function
    ''' <summary>
    ''' Zeroes every field; Load calls this when no row matches the requested ID_QTNP.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_QTNP = 0
            ID_DT = 0
            NAM = 0
            SO_NGAY_PHEP = 0
            SO_NGAY_NGHI = 0
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row for one ID_DT. The Long argument falls back to Me.ID_DT when it is not
    ''' positive. Errors are written to a text file and shown but not rethrown, so a failure returns
    ''' 0 from the initial iReturn.
    ''' </summary>
    Public Function Delete_All(Optional ByVal ID_DT As Long = 0) As Integer
        'DELETE FROM HRM_QTrNghiPhep WHERE ID_DT=@ID_DT
        Dim sSQL As String
        Dim iReturn As Integer
        iReturn = 0
        sSQL = "DELETE FROM HRM_QTrNghiPhep WHERE ID_DT=@ID_DT"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf((ID_DT > 0), ID_DT, Me.ID_DT), False)
            iReturn = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            ' Logged with code 40, the same code Delete uses, but the message names ID_DT instead
            ' of ID_QTNP.
            LogHelper.SaveToDB(40, "ID_DT: " & IIf((ID_DT > 0), ID_DT, Me.ID_DT), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "ErrQTNPDeleteAll.txt", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iReturn
    End Function

    ''' <summary>
    ''' Runs the same SQL, fallback and error handling as Delete_All; only the name of the error
    ''' file differs.
    ''' </summary>
    Public Function Delete_AllQTNP(Optional ByVal ID_DT As Long = 0) As Integer
        'DELETE FROM HRM_QTrNghiPhep WHERE ID_DT=@ID_DT
        Dim sSQL As String
        Dim iReturn As Integer

        iReturn = 0
        sSQL = "DELETE FROM HRM_QTrNghiPhep WHERE ID_DT=@ID_DT"
        Try
            Dim args(0) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf((ID_DT > 0), ID_DT, Me.ID_DT), False)
            iReturn = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            LogHelper.SaveToDB(40, "ID_DT: " & IIf((ID_DT > 0), ID_DT, Me.ID_DT), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "ErrQTNP.txt", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iReturn
    End Function

    ''' <summary>
    ''' The ID_DT argument goes straight into the SQL text with no fallback to Me.ID_DT, so calling
    ''' LoadID_DT() queries ID_DT=0. Rows come back newest NAM first.
    ''' </summary>
    Public Function LoadID_DT(Optional ByVal ID_DT As Integer = 0) As DataTable
        Dim sSQL As String
        sSQL = "SELECT * FROM HRM_QTrNghiPhep WHERE ID_DT=" & ID_DT & " ORDER BY NAM DESC"
        Dim dt As New DataTable
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "ErrQTNPloadtable.txt", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
        ' If the query throws, this returns the empty DataTable created above, not Nothing, unlike
        ' LoadTable and LoadFunc_NamCT.
        Return dt
    End Function
    ''' <summary>
    ''' Checks for a row with a given NAM and ID_DT pair. Each argument falls back to Me.NAM or
    ''' Me.ID_DT when it is not positive. The result uses the same scalar-above-zero test as Exist.
    ''' </summary>
    Public Function Exist_Nam_DoiTuong(Optional ByVal ID_DT As Integer = 0, Optional ByVal nam As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "SELECT * FROM HRM_QTrNghiPhep WHERE NAM=@NAM and ID_DT=@ID_DT"
        Try
            Dim args(1) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@NAM", IIf((nam > 0), nam, Me.NAM), False)
            args(1) = New TELDARA.CoreLib.DbParameter("@ID_DT", IIf((ID_DT > 0), ID_DT, Me.ID_DT), False)
            If CInt(TELDARA.CoreLib.Db.ExecuteScalar(sSQL, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Updates the row selected by ID_DT and nam. The new SO_NGAY_NGHI comes from the argument, but
    ''' SO_NGAY_PHEP comes from Me.SO_NGAY_PHEP, so the caller must set that property first.
    ''' </summary>
    Public Function Update_NgayPhep(ByVal ID_DT As Integer, ByVal SO_NGAY_NGHI As Integer, ByVal nam As Integer) As Integer
        Dim sSQL As String
        Dim iReturn As Integer
        iReturn = 0
        sSQL = "UPDATE HRM_QTrNghiPhep SET SO_NGAY_PHEP=@SO_NGAY_PHEP," _
               & "SO_NGAY_NGHI=@SO_NGAY_NGHI WHERE NAM=@NAM and ID_DT=@ID_DT"
        Try
            Dim args(3) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", ID_DT, False)
            args(1) = New TELDARA.CoreLib.DbParameter("@NAM", nam, False)
            args(2) = New TELDARA.CoreLib.DbParameter("@SO_NGAY_NGHI", SO_NGAY_NGHI, False)
            args(3) = New TELDARA.CoreLib.DbParameter("@SO_NGAY_PHEP", Me.SO_NGAY_PHEP, False)
            iReturn = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            ' The log entry records this instance's ID_QTNP, since no parameter shadows it here,
            ' rather than the ID_DT and NAM used in the WHERE clause.
            LogHelper.SaveToDB(31, "ID_QTNP: " & ID_QTNP, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iReturn
    End Function


    ''' <summary>
    ''' Returns only ID_QTNP and NAM for one ID_DT, taken directly from the argument. If the query
    ''' throws, the result is Nothing.
    ''' </summary>
    Public Function LoadFunc_NamCT(ByVal ID_DT As Integer) As DataTable
        Dim sSQL As String = "Select ID_QTNP,NAM from HRM_QTrNghiPhep where ID_DT = " & ID_DT
        Dim dt As DataTable = Nothing
        Try
            dt = TELDARA.CoreLib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    Public Function Insert_TheoNamCT_BangLuong(ByVal ID_DT As Integer, ByVal nam As Integer, ByVal so_ngay_phep As Integer, ByVal so_ngay_nghi As Integer) As Integer
        Dim sSQL As String = "INSERT INTO HRM_QTrNghiPhep (ID_DT,NAM,SO_NGAY_PHEP,SO_NGAY_NGHI) VALUES(@ID_DT,@NAM,@SO_NGAY_PHEP,@SO_NGAY_NGHI)"
        Dim iReturn As Integer
        Try
            Dim args(3) As TELDARA.CoreLib.DbParameter
            args(0) = New TELDARA.CoreLib.DbParameter("@ID_DT", ID_DT, False)
            args(1) = New TELDARA.CoreLib.DbParameter("@NAM", nam, False)
            args(2) = New TELDARA.CoreLib.DbParameter("@SO_NGAY_PHEP", so_ngay_phep, False)
            args(3) = New TELDARA.CoreLib.DbParameter("@SO_NGAY_NGHI", so_ngay_nghi, False)
            iReturn = TELDARA.CoreLib.Db.Execute(sSQL, args, False)
            ID_QTNP = CInt(TELDARA.CoreLib.Db.ExecuteScalar("SELECT @@IDENTITY", False))
            LogHelper.SaveToDB(21, "ID_QTNP: " & ID_QTNP, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iReturn
    End Function
#End Region
End Class
