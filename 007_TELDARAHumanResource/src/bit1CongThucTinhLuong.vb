' Holds one row of the Sys_Thamso_TinhLuong table in memory and moves it between the database,
' DataRow objects and a C1FlexGrid row. Load, ImportFromDR and ImportFromC1R fill the private
' fields through the public properties, and ExportToDR and ExportToC1R copy them back out. Insert,
' Update and Delete write the current values through Db with named parameters. Most methods that
' take an optional ID_CT use it when it is above zero and otherwise fall back to the instance's
' own ID_CT. Each method catches its own exceptions, logs them with LogService and shows Alert;
' Insert, Update and Delete then rethrow, while the others return a default.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit1CongThucTinhLuong
    ''' <summary>
    ''' Selects the READ_ONLY filter that SelectList puts into its SQL text.
    ''' </summary>
    Public Enum enmLoaiCT
        All
        Read_Only
        Non_Read_Only
    End Enum

    ''' <summary>
    ''' Backing fields for the public properties. Both constructors set all seven, but ResetValue,
    ''' the Import methods and the Export methods skip TEN_VT.
    ''' </summary>
    Private m_ID_CT As Integer
    Private m_MA_CT As String
    Private m_TEN_CT As String
    Private m_TEN_VT As String
    Private m_CONG_THUC As String
    Private m_DIEN_GIAI As String
    Private m_READ_ONLY As Boolean

    ''' <summary>
    ''' Standard constructor of business class
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()
        ' Strings start as empty strings rather than Nothing, so a fresh object can be exported or
        ' inserted without null checks.
        m_ID_CT = 0
        m_MA_CT = ""
        m_TEN_CT = ""
        m_TEN_VT = ""
        m_DIEN_GIAI = ""
        m_CONG_THUC = ""
        m_READ_ONLY = False
    End Sub

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal ID_CT As Integer, ByVal MA_CT As String, _
            ByVal TEN_CT As String, ByVal TEN_VT As String, ByVal CONG_THUC As String, ByVal DIEN_GIAI As String, ByVal READ_ONLY As Boolean)

        ' Arguments are stored exactly as passed, with no checks, so a Nothing string stays
        ' Nothing.
        m_MA_CT = MA_CT
        m_TEN_CT = TEN_CT
        m_TEN_VT = TEN_VT
        m_DIEN_GIAI = DIEN_GIAI
        m_CONG_THUC = CONG_THUC
        m_ID_CT = ID_CT
        m_READ_ONLY = READ_ONLY
    End Sub

#Region "Public properties"
    Public Property ID_CT() As Integer
        Get
            Return m_ID_CT
        End Get
        Set(ByVal Value As Integer)
            m_ID_CT = Value
        End Set
    End Property
    Public Property MA_CT() As String
        Get
            Return m_MA_CT
        End Get
        Set(ByVal Value As String)
            m_MA_CT = Value
        End Set
    End Property

    Public Property TEN_CT() As String
        Get
            Return m_TEN_CT
        End Get
        Set(ByVal Value As String)
            m_TEN_CT = Value
        End Set
    End Property

    ''' <summary>
    ''' TEN_VT is set only by the constructors and this setter; no database or grid method in this
    ''' class reads or writes it.
    ''' </summary>
    Public Property TEN_VT() As String
        ' Tên viết tắt
        Get
            Return m_TEN_VT
        End Get
        Set(ByVal Value As String)
            m_TEN_VT = Value
        End Set
    End Property
    Public Property CONG_THUC() As String
        Get
            Return m_CONG_THUC
        End Get
        Set(ByVal Value As String)
            m_CONG_THUC = Value
        End Set
    End Property
    Public Property DIEN_GIAI() As String
        Get
            Return m_DIEN_GIAI
        End Get

        Set(ByVal Value As String)
            m_DIEN_GIAI = Value
        End Set
    End Property
    Public Property READ_ONLY() As Boolean
        Get
            Return m_READ_ONLY
        End Get

        Set(ByVal Value As Boolean)
            m_READ_ONLY = Value
        End Set
    End Property
#End Region

#Region "Contructor"
    ''' <summary>
    ''' Fills this instance from the matching row, importing only the first row if several come
    ''' back. If no row comes back it clears the object through ResetValue. On an exception the
    ''' fields keep whatever values they had.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_CT As Integer = 0)
        Dim dt As DataTable
        Dim sSQL As String = "SELECT * FROM Sys_Thamso_TinhLuong WHERE ID_CT=" & CStr(ID_CT) & ""
        Try
            Dim aDBParam(0) As DbParameter
            aDBParam(0) = New DbParameter("ID_CT", IIf(ID_CT > 0, ID_CT, Me.ID_CT), False)
            dt = Db.LoadTable(sSQL, aDBParam, False)
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row of the table, or Nothing if the query throws, so callers must test for
    ''' Nothing before using the result.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        Dim oTable As DataTable
        sSQL = "SELECT * FROM Sys_Thamso_TinhLuong"
        oTable = Nothing
        Try
            oTable = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return oTable
    End Function

    ''' <summary>
    ''' Insert record.
    ''' </summary>
    ''' <returns>Number of effected records</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Insert() As Integer
        Dim iAffect As Integer
        Dim sSQL As String
        iAffect = 0
        ' Only ID_CT, CONG_THUC, DIEN_GIAI and READ_ONLY are written; this object's MA_CT and
        ' TEN_CT values are not part of the insert.
        sSQL = "INSERT INTO Sys_Thamso_TinhLuong(ID_CT, CONG_THUC, DIEN_GIAI,READ_ONLY) VALUES(@ID_CT, @CONG_THUC, @DIEN_GIAI,@READ_ONLY)"

        Try
            Dim aDBParam(3) As DbParameter
            aDBParam(0) = New DbParameter("ID_CT", ID_CT, False)
            aDBParam(1) = New DbParameter("CONG_THUC", CONG_THUC, False)
            aDBParam(2) = New DbParameter("DIEN_GIAI", DIEN_GIAI, False)
            aDBParam(3) = New DbParameter("READ_ONLY", READ_ONLY, False)
            iAffect = Db.Execute(sSQL, aDBParam, False)
            ' After the insert, ID_CT is overwritten with the table's highest ID_CT, read by a
            ' separate query. ISNULL makes this 0 when the table is empty.
            ID_CT = CInt(Db.ExecuteScalar("SELECT ISNULL(max(ID_CT),0) FROM Sys_Thamso_TinhLuong", False))
            ' Records the insert with code 21 and the current ID_CT. Update uses code 31 and
            ' Delete uses code 40 for the same kind of entry.
            LogHelper.SaveToDB(21, "ID mã Thông số tính lương " & CStr(ID_CT), "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            ' Rethrows as a new Exception that carries only the message, so the original type and
            ' stack trace are lost. By this point the user has already seen the Alert, and the
            ' caller must still handle the exception.
            Throw New Exception(ex.Message)
        End Try
        Return iAffect
    End Function

    ''' <summary>
    ''' Update current record.
    ''' </summary>
    ''' <returns>Number of effected records</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Update() As Integer
        Dim iAffect As Integer
        Dim sSQL As String
        iAffect = 0
        ' Matches on ID_CT only and leaves MA_CT and TEN_CT unchanged. If no row has this ID,
        ' Execute reports zero affected rows and that zero is returned.
        sSQL = "UPDATE Sys_Thamso_TinhLuong SET CONG_THUC=@CONG_THUC, DIEN_GIAI = @DIEN_GIAI, READ_ONLY = @READ_ONLY WHERE ID_CT = @ID_CT"
        Try
            Dim aDBParam(3) As DbParameter
            aDBParam(0) = New DbParameter("ID_CT", ID_CT, False)
            aDBParam(1) = New DbParameter("CONG_THUC", CONG_THUC, False)
            aDBParam(2) = New DbParameter("DIEN_GIAI", DIEN_GIAI, False)
            aDBParam(3) = New DbParameter("READ_ONLY", READ_ONLY, False)

            iAffect = Db.Execute(sSQL, aDBParam, False)
            LogHelper.SaveToDB(31, "ID mã Thông số tính lương " & CStr(ID_CT), "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iAffect
    End Function

    ''' <summary>
    ''' Delete record.
    ''' </summary>
    ''' <returns>Number of effected records</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Delete(Optional ByVal ID_CT As Integer = 0) As Integer
        ' Deletes the row whose ID_CT is the argument, or this object's ID_CT when the argument is
        ' 0 or negative. It returns the affected-row count from Db.Execute.
        Dim iAffect As Integer
        Dim sSql As String
        iAffect = 0
        sSql = "DELETE FROM Sys_Thamso_TinhLuong " & _
                "WHERE ID_CT = @ID_CT"

        Try
            Dim aDBParam(0) As DbParameter
            aDBParam(0) = New DbParameter("ID_CT", IIf(ID_CT > 0, ID_CT, Me.ID_CT), False)
            iAffect = Db.Execute(sSql, aDBParam, False)
            ' The log entry repeats the same fallback, so it names the ID that was actually used
            ' in the delete.
            LogHelper.SaveToDB(40, "ID mã Thông số tính lương " & CStr(IIf(ID_CT > 0, ID_CT, Me.ID_CT)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return iAffect
    End Function

    ''' <summary>
    ''' Uses ExecuteScalar on SELECT *, so only the first column of the first matching row is
    ''' converted with CInt, and True means that value is above zero. A conversion failure is caught
    ''' and reported, and the method then returns False.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_CT As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "SELECT * FROM Sys_Thamso_TinhLuong WHERE ID_CT = @ID_CT "
        Try
            Dim aDBParam(0) As DbParameter
            aDBParam(0) = New DbParameter("ID_CT", IIf(ID_CT > 0, ID_CT, Me.ID_CT), False)
            If CInt(Db.ExecuteScalar(sSQL, aDBParam, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Both parameters fall back to this object's ID_CT. For example, with Me.ID_CT = 5 and no
    ''' arguments, the query asks for ID_CT = 5 AND ID_CT &lt;&gt; 5, which can match nothing, so
    ''' the result is False. With ID_CT = 5 and ExID_CT = 3, a row with ID 5 gives True.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ID_CT As Integer = 0, Optional ByVal ExID_CT As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "SELECT * FROM Sys_Thamso_TinhLuong WHERE ID_CT = @ID_CT  AND ID_CT <> @ExID_CT"
        Try
            Dim aDBParam(1) As DbParameter
            aDBParam(0) = New DbParameter("ID_CT", IIf(ID_CT > 0, ID_CT, Me.ID_CT), False)
            aDBParam(1) = New DbParameter("ExID_CT", IIf(ExID_CT > 0, ExID_CT, Me.ID_CT), False)
            If CInt(Db.ExecuteScalar(sSQL, aDBParam, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies six columns into the properties; a DBNull value becomes 0, "" or False. The row must
    ''' contain every column named here, because a missing name makes DataRow.Item throw. That
    ''' exception is caught, and fields assigned before it keep their new values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drLST_Thamso_TinhLuong As DataRow)
        Try
            With drLST_Thamso_TinhLuong
                If Not IsDBNull(.Item("ID_CT")) Then ID_CT = CInt(.Item("ID_CT")) Else ID_CT = 0
                If Not IsDBNull(.Item("MA_CT")) Then MA_CT = CStr(.Item("MA_CT")) Else MA_CT = ""
                If Not IsDBNull(.Item("TEN_CT")) Then TEN_CT = CStr(.Item("TEN_CT")) Else TEN_CT = ""
                If Not IsDBNull(.Item("CONG_THUC")) Then CONG_THUC = CStr(.Item("CONG_THUC")) Else CONG_THUC = ""
                If Not IsDBNull(.Item("DIEN_GIAI")) Then DIEN_GIAI = CStr(.Item("DIEN_GIAI")) Else DIEN_GIAI = ""
                If Not IsDBNull(.Item("READ_ONLY")) Then READ_ONLY = CBool(.Item("READ_ONLY")) Else READ_ONLY = False
            End With
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping as ImportFromDR, but it reads row _row of the grid by column name. The grid
    ''' needs all six named columns.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            With C1Grid
                If Not IsDBNull(.Item(_row, "ID_CT")) Then ID_CT = CInt(.Item(_row, "ID_CT")) Else ID_CT = 0
                If Not IsDBNull(.Item(_row, "MA_CT")) Then MA_CT = CStr(.Item(_row, "MA_CT")) Else MA_CT = ""
                If Not IsDBNull(.Item(_row, "TEN_CT")) Then TEN_CT = CStr(.Item(_row, "TEN_CT")) Else TEN_CT = ""
                If Not IsDBNull(.Item(_row, "CONG_THUC")) Then CONG_THUC = CStr(.Item(_row, "CONG_THUC")) Else CONG_THUC = ""
                If Not IsDBNull(.Item(_row, "DIEN_GIAI")) Then DIEN_GIAI = CStr(.Item(_row, "DIEN_GIAI")) Else DIEN_GIAI = ""
                If Not IsDBNull(.Item(_row, "READ_ONLY")) Then READ_ONLY = CBool(.Item(_row, "READ_ONLY")) Else READ_ONLY = False
            End With
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' ByRef is not needed to change the row's contents; only the row's items are assigned. The
    ''' row's table must have all six columns.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            With dr
                .Item("ID_CT") = ID_CT
                .Item("MA_CT") = MA_CT
                .Item("TEN_CT") = TEN_CT
                .Item("CONG_THUC") = CONG_THUC
                .Item("DIEN_GIAI") = DIEN_GIAI
                .Item("READ_ONLY") = READ_ONLY
            End With
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' C1Grid is typed as Object, so the (row, column-name) indexer is resolved by late binding at
    ''' run time. A grid without one of these columns fails partway through, leaving earlier cells
    ''' already written.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_CT") = ID_CT
            C1Grid(_row, "MA_CT") = MA_CT
            C1Grid(_row, "TEN_CT") = TEN_CT
            C1Grid(_row, "CONG_THUC") = CONG_THUC
            C1Grid(_row, "DIEN_GIAI") = DIEN_GIAI
            C1Grid(_row, "READ_ONLY") = READ_ONLY
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the constructor defaults, except that TEN_VT is left as it was.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_CT = 0
            MA_CT = ""
            TEN_CT = ""
            CONG_THUC = ""
            DIEN_GIAI = ""
            READ_ONLY = False
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the row whose sKeyColumn equals oKeyValue in the caller's oDataSource and returns
    ''' it, or returns Nothing. SetResultInfo is called with the result whether or not a row was
    ''' found.
    ''' </summary>
    Public Function SelectList(ByVal oOwner As Object, _
            ByVal oSender As Object, ByRef oDataSource As DataTable, _
            ByVal sResultColumns As String, _
            ByVal LoaiNL As enmLoaiCT, ByVal sKeyColumn As String, Optional ByRef oKeyValue As String = "") As DataRow

        Dim Row As DataRow = Nothing

        Try
            Dim iPos As Integer
            Dim sSQL As String
            Dim sWhere As String = ""

            sSQL = "SELECT ID_CT, MA_CT, TEN_CT FROM Sys_Thamso_TinhLuong"
            Select Case LoaiNL
                Case enmLoaiCT.Non_Read_Only
                    ' ISNULL(READ_ONLY,1) treats a NULL flag as read-only. So Non_Read_Only leaves
                    ' out rows whose flag is NULL, and Read_Only includes them.
                    sWhere = sWhere & " WHERE  ISNULL(READ_ONLY,1) <> 1"
                Case enmLoaiCT.All
                    sWhere = sWhere & ""
                Case enmLoaiCT.Read_Only
                    sWhere = sWhere & " WHERE  ISNULL(READ_ONLY,1) = 1"
                Case Else
            End Select
            sSQL = sSQL & sWhere & " "

            iPos = -1
            ' DataView.Find searches on the view's sort key, so the sort must be set to sKeyColumn
            ' first. Setting it also changes the sort order that other users of
            ' oDataSource.DefaultView see. A Nothing table, or a key that is not found, leaves
            ' iPos at -1.
            If oDataSource IsNot Nothing Then
                oDataSource.DefaultView.Sort = sKeyColumn
                iPos = oDataSource.DefaultView.Find(oKeyValue)
            End If

            ' Row stays Nothing unless Find located the key.
            If iPos >= 0 Then Row = oDataSource.DefaultView(iPos).Row
            SetResultInfo(oSender, Row, sResultColumns, sKeyColumn, oKeyValue)

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return Row
    End Function

    ''' <summary>
    ''' Returns True when a row other than the excluded one already uses this MA_CT, which makes it
    ''' usable as a duplicate-code check. The excluded ID is the argument, or this object's ID_CT
    ''' when the argument is 0. For example, MA_CT "X" with Me.ID_CT = 4 adds "AND ID_CT &lt;&gt;
    ''' 4". For a new object with ID_CT 0, any row using that MA_CT counts.
    ''' </summary>
    Public Function Exist_MACT(Optional ByVal MA_CT As String = "", Optional ByVal ID_CT As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "SELECT * FROM Sys_Thamso_TinhLuong WHERE MA_CT = @MA_CT"
        Try
            If ID_CT > 0 Then
                ' The excluded ID is added to the SQL as text, while MA_CT goes in as a parameter.
                sSQL = sSQL & " AND ID_CT <> " & CStr(ID_CT)
            Else
                sSQL = sSQL & " AND ID_CT <> " & CStr(Me.ID_CT)
            End If
            Dim aDBParam(0) As DbParameter
            aDBParam(0) = New DbParameter("MA_CT", MA_CT, False)
            If CInt(Db.ExecuteScalar(sSQL, aDBParam, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Overload that returns only the rows with the given MA_CT. It gives an empty table when none
    ''' match, or Nothing if the query throws.
    ''' </summary>
    Public Function LoadTable(ByVal MA_CT As String) As DataTable
        Dim sSQL As String
        Dim oTable As DataTable
        sSQL = "SELECT * FROM Sys_Thamso_TinhLuong WHERE MA_CT=@MA_CT"
        oTable = Nothing
        Try
            Dim aDBParam(0) As DbParameter
            aDBParam(0) = New DbParameter("MA_CT", MA_CT, False)
            oTable = Db.LoadTable(sSQL, aDBParam, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(Message_Error & ex.Message, 5, Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return oTable
    End Function
#End Region
End Class
