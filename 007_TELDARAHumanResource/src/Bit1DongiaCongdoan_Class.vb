' Holds one Bit1DongiaCongdoan record in seven private fields exposed through properties, and
' moves that record between the database, DataRow objects and C1FlexGrid rows. Load, Insert,
' Update, Delete and the two Exist checks send named statement constants to Db, binding parameters
' from the current property values. ID_GIACD is the shared key that ties these calls together.
' Insert stores the key that the database returns into it, and Load, Delete and Exist fall back to
' it when no positive key is passed. GetDonGia and GetPhuCap ignore instance state and query by
' the ID_CD and ID_NL arguments alone. Every method logs and shows an alert on error, but only
' Insert, Update and Delete rethrow.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

#Region "Class Bit1DongiaCongdoan"
Public Class Bit1DongiaCongdoan_Class
#Region " Public fields(Table Fields) "
    ''' <summary>
    ''' Record key; 0 means nothing has been loaded or inserted yet. Insert overwrites it with the
    ''' scalar the insert statement returns, and Load, Delete and Exist use it when their argument
    ''' is 0 or negative.
    ''' </summary>
    Private m_ID_GIACD As Integer
    Private m_ID_CD As Integer
    Private m_ID_NL As Integer
    Private m_GIA1 As Double
    Private m_GIA2 As Double
    Private m_GHI_CHU As String
    Private m_PHU_CAP As Double

    ''' <summary>
    ''' Produces the same state as ResetValue: numbers 0 and GHI_CHU an empty string. A fresh
    ''' instance therefore looks the same as one whose Load found no row.
    ''' </summary>
    Public Sub New()
        m_ID_GIACD = 0
        m_ID_CD = 0
        m_ID_NL = 0
        m_GIA1 = 0
        m_GIA2 = 0
        m_GHI_CHU = ""
        m_PHU_CAP = 0
    End Sub

    ''' <summary>
    ''' Copies the arguments without checks, so GHI_CHU can be Nothing here, whereas ImportFromDR
    ''' and ResetValue always leave a string.
    ''' </summary>
    Public Sub New(ByVal _ID_GIACD As Integer, ByVal _ID_CD As Integer, ByVal _ID_NL As Integer, ByVal _GIA1 As Double, ByVal _GIA2 As Double, ByVal _GHI_CHU As String, ByVal _PHU_CAP As Double)
        m_ID_GIACD = _ID_GIACD
        m_ID_CD = _ID_CD
        m_ID_NL = _ID_NL
        m_GIA1 = _GIA1
        m_GIA2 = _GIA2
        m_GHI_CHU = _GHI_CHU
        m_PHU_CAP = _PHU_CAP
    End Sub

    ''' <summary>Gets or Sets data for field ID_GIACD of Bit1DongiaCongdoan table.</summary>
    Public Property ID_GIACD() As Integer
        Get
            Return m_ID_GIACD
        End Get
        Set(ByVal value As Integer)
            m_ID_GIACD = value
        End Set
    End Property

    ''' <summary>Gets or Sets data for field ID_CD of Bit1DongiaCongdoan table.</summary>
    Public Property ID_CD() As Integer
        Get
            Return m_ID_CD
        End Get
        Set(ByVal value As Integer)
            m_ID_CD = value
        End Set
    End Property

    ''' <summary>Gets or Sets data for field ID_NL of Bit1DongiaCongdoan table.</summary>
    Public Property ID_NL() As Integer
        Get
            Return m_ID_NL
        End Get
        Set(ByVal value As Integer)
            m_ID_NL = value
        End Set
    End Property

    ''' <summary>Gets or Sets data for field GIA1 of Bit1DongiaCongdoan table.</summary>
    Public Property GIA1() As Double
        Get
            Return m_GIA1
        End Get
        Set(ByVal value As Double)
            m_GIA1 = value
        End Set
    End Property

    ''' <summary>Gets or Sets data for field GIA2 of Bit1DongiaCongdoan table.</summary>
    Public Property GIA2() As Double
        Get
            Return m_GIA2
        End Get
        Set(ByVal value As Double)
            m_GIA2 = value
        End Set
    End Property

    ''' <summary>Gets or Sets data for field GHI_CHU of Bit1DongiaCongdoan table.</summary>
    Public Property GHI_CHU() As String
        Get
            Return m_GHI_CHU
        End Get
        Set(ByVal value As String)
            m_GHI_CHU = value
        End Set
    End Property

    ''' <summary>Gets or Sets data for field PHU_CAP of Bit1DongiaCongdoan table.</summary>
    Public Property PHU_CAP() As Double
        Get
            Return m_PHU_CAP
        End Get
        Set(ByVal value As Double)
            m_PHU_CAP = value
        End Set
    End Property


#End Region

#Region " Load data from Bit1DongiaCongdoan table "
    ''' <summary>
    ''' Load data from Bit1DongiaCongdoan table into public fields(Table Fields)
    ''' </summary>
    ''' <param name="_ID_GIACD">Pass value/Pass reference variable</param>
    ''' <remarks>Created date : 2021-08-02 10:56:46</remarks>
    ''' <history>No history</history>
    Public Sub Load(Optional ByVal _ID_GIACD As Integer = 0)
        Dim dtBit1DongiaCongdoan As DataTable
        Dim sSelect As String
        sSelect = SP_SELECT.SELECT_STATEMENT_HR_BIT1_DONGIA_CONGDOAN_ID
        Try
            ' IIf picks the argument only when it is positive, otherwise the current ID_GIACD. For
            ' example, Load() after an Insert that set ID_GIACD to 15 queries 15, while Load(7)
            ' queries 7 whatever the field holds.
            Dim _parameters(0) As DbParameter
            'thiet lap gia tri tham so truyen vao _Parameter
            _parameters(0) = New DbParameter("@ID_GIACD", IIf(_ID_GIACD > 0, _ID_GIACD, ID_GIACD), False)

            'Cap nhat ket qua truy van CSDL vao DataTable(DataSet)
            dtBit1DongiaCongdoan = Db.LoadTable(sSelect, _parameters, False)

            ' Only the first returned row is imported. With no row, ResetValue also sets ID_GIACD
            ' to 0, so a following Update or Delete would target key 0.
            If dtBit1DongiaCongdoan.Rows.Count > 0 Then
                ImportFromDR(dtBit1DongiaCongdoan.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' The exception is not rethrown, so a caller cannot tell a failed Load from a
            ' successful one; the fields keep their earlier values.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub


#End Region

#Region " Load data from Bit1DongiaCongdoan table "
    ''' <summary>
    ''' Load data from Bit1DongiaCongdoan table into datatable.
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks>Created date : 2021-08-02 10:56:46</remarks>
    ''' <history>No history</history>
    Public Function LoadTable() As DataTable
        '-----------------------------------------
        Dim sSelect As String
        ' The condition is constant, so the statement is always assigned.
        If (True) Then sSelect = SP_SELECT.SELECT_STATEMENT_HR_BIT1_DONGIA_CONGDOAN

        '-----------------------------------------
        Dim dtReturn As DataTable
        ' Stays Nothing when Db.LoadTable throws, and that Nothing is what the caller receives, so
        ' callers must check for it before reading rows.
        dtReturn = Nothing

        Try
            dtReturn = Db.LoadTable(sSelect, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        '-----------------------------------------
        Return dtReturn

    End Function


#End Region

#Region " Insert data into Bit1DongiaCongdoan table "
    ''' <summary>
    ''' Insert public fields into Bit1DongiaCongdoan table.
    ''' </summary>
    ''' <returns>Return 0 if error, otherwise return 1.</returns>
    ''' <remarks>Created date : 2021-08-02 10:56:46</remarks>
    ''' <history>No history</history>
    Public Function Insert() As Integer
        Dim iReturnValue As Integer
        iReturnValue = 0

        Dim _Statement As String
        If (True) Then _Statement = SP_INSERT.HR_BIT1_DONGIA_CONGDOAN_ADD
        '-----------------------------------------
        Try
            ' Six parameters; ID_GIACD is not sent because the key comes back from the database as
            ' the scalar result of the statement.
            Dim _parameters(5) As DbParameter

            _parameters(0) = New DbParameter("@ID_CD", ID_CD, False)
            _parameters(1) = New DbParameter("@ID_NL", ID_NL, False)
            _parameters(2) = New DbParameter("@GIA1", GIA1, False)
            _parameters(3) = New DbParameter("@GIA2", GIA2, False)
            _parameters(4) = New DbParameter("@GHI_CHU", GHI_CHU, False)
            _parameters(5) = New DbParameter("@PHU_CAP", PHU_CAP, False)

            'Thuc hien them CSDL va lay gia tri ID_GIACD tra ve
            iReturnValue = CInt(Db.ExecuteScalar(_Statement, _parameters, False))
            ' The new key is stored before logging so that the log text and any later Update,
            ' Delete or Load() on this instance use it. The return value is then replaced by 1, so
            ' callers read the new key from ID_GIACD, not from the result.
            m_ID_GIACD = iReturnValue
            iReturnValue = 1
            ' Logging runs inside the same Try after the insert has already executed, so an error
            ' here still reaches the Catch and rethrows even though the row was written.
            CoreLib.LogHelper.SaveToDB(21, App.MESSAGE_HR_BIT1_DONGIA_CONGDOAN_INSERT & ID_GIACD.ToString, "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Wraps only the message, so the original exception type and stack trace do not reach
            ' the caller. The Return below runs only on success, which means a failure surfaces as
            ' an exception rather than as 0.
            Throw New Exception(ex.Message)
        End Try

        '-----------------------------------------
        Return iReturnValue
    End Function


#End Region

#Region " Update data of Bit1DongiaCongdoan table "
    ''' <summary>
    ''' Update public fields to the Bit1DongiaCongdoan table.
    ''' </summary>
    ''' <returns>Return 0 if error, otherwise return 1.</returns>
    ''' <remarks>Created date : 2021-08-02 10:56:46</remarks>
    ''' <history>No history</history>
    Public Function Update() As Integer
        Dim iReturnValue As Integer
        iReturnValue = 0

        Dim _Statement As String
        If (True) Then _Statement = SP_UPDATE.HR_BIT1_DONGIA_CONGDOAN_UPDATE
        '-----------------------------------------
        Try
            ' Seven parameters; unlike Insert, the key is included as @ID_GIACD so the statement
            ' can address the existing row, which means ID_GIACD must already be set by Load,
            ' Insert or an import.
            Dim _parameters(6) As DbParameter

            _parameters(0) = New DbParameter("@ID_GIACD", ID_GIACD, False)
            _parameters(1) = New DbParameter("@ID_CD", ID_CD, False)
            _parameters(2) = New DbParameter("@ID_NL", ID_NL, False)
            _parameters(3) = New DbParameter("@GIA1", GIA1, False)
            _parameters(4) = New DbParameter("@GIA2", GIA2, False)
            _parameters(5) = New DbParameter("@GHI_CHU", GHI_CHU, False)
            _parameters(6) = New DbParameter("@PHU_CAP", PHU_CAP, False)

            'Thuc hien cap nhat
            iReturnValue = Db.Execute(_Statement, _parameters, False)
            ' The method returns whatever Db.Execute gives back, unchanged. Logging with code 31
            ' follows the execute, so a logging error rethrows after the update has already run.
            CoreLib.LogHelper.SaveToDB(31, App.MESSAGE_HR_BIT1_DONGIA_CONGDOAN_UPDATE & ID_GIACD.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        '-----------------------------------------
        Return iReturnValue
    End Function


#End Region

#Region " Delete a record of Bit1DongiaCongdoan table by a specific Where clause "
    ''' <summary>
    ''' Delete one record in Bit1DongiaCongdoan by where clause .
    ''' </summary>
    ''' <param name="_ID_GIACD">Pass value/Pass reference variable</param>
    ''' <returns>Return 0 if error, otherwise return 1.</returns>
    ''' <remarks>Created date : 2021-08-02 10:56:46</remarks>
    ''' <history>No history</history>
    Public Function Delete(Optional ByVal _ID_GIACD As Integer = 0) As Integer
        Dim iReturnValue As Integer
        iReturnValue = 0

        Dim _Statement As String
        If (True) Then _Statement = SP_DELETE.HR_BIT1_DONGIA_CONGDOAN_DELETE
        '-----------------------------------------
        Try
            Dim _parameters(0) As DbParameter
            ' Same fallback as Load. The log line below uses the ID_GIACD property, not the
            ' argument, so Delete(7) on an instance holding 15 deletes 7 but logs 15.
            _parameters(0) = New DbParameter("@ID_GIACD", IIf(_ID_GIACD > 0, _ID_GIACD, ID_GIACD), False)

            iReturnValue = Db.Execute(_Statement, _parameters, False)
            CoreLib.LogHelper.SaveToDB(40, App.MESSAGE_HR_BIT1_DONGIA_CONGDOAN_DELETE & ID_GIACD.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        '-----------------------------------------
        Return iReturnValue
    End Function


#End Region

#Region " Check existed of Bit1DongiaCongdoan object by specifics [field][value] "
    ''' <summary>
    ''' Check existed object in table Bit1DongiaCongdoan with [field][value]
    ''' </summary>
    ''' <param name="_ID_GIACD">Pass value/Pass reference variable</param>
    ''' <returns>Return TRUE if existed, FALSE if non-existent.</returns>
    ''' <remarks>Created date : 2021-08-02 10:56:46</remarks>
    ''' <history>No history</history>
    Public Function Exist(Optional ByVal _ID_GIACD As Integer = 0) As Boolean
        Dim _Statement As String
        ' The constant condition always assigns the statement.
        If (True) Then _Statement = SP_SELECT.CHECK_EXIST_HR_BIT1_DONGIA_CONGDOAN

        Try
            Dim _parameters(0) As DbParameter
            'truyen tham so
            _parameters(0) = New DbParameter("@ID_GIACD", IIf(_ID_GIACD > 0, _ID_GIACD, ID_GIACD), False)
            'Kiem tra su ton tai cua du lieu
            If CInt(Db.ExecuteScalar(_Statement, _parameters, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        '-----------------------------------------
        Return False
    End Function


#End Region


    ''' <summary>
    ''' Kiểm tra tồn tại nhiều bản ghi
    ''' </summary>
    ''' <param name="ExID_GIACD">Pass value/Pass reference variable</param>
    ''' <returns>Return TRUE if existed, FALSE if non-existent</returns>
    ''' <remarks></remarks>
    Public Function ExistExID(Optional ByVal ExID_GIACD As Integer = 0) As Boolean
        Dim _Statement As String
        ' Extends the check statement's text with an extra condition, so the statement constant
        ' must end in a form that an appended AND can continue. @ID_GIACD is bound to ExID_GIACD
        ' with no fallback to the instance key, so calling with the default binds 0.
        If (True) Then _Statement = SP_SELECT.CHECK_EXIST_HR_BIT1_DONGIA_CONGDOAN & " AND ID_GIACD != @ID_GIACD"
        Try
            Dim _paramaters(0) As DbParameter
            ' Only one parameter is bound, and it is the one the appended condition refers to.
            _paramaters(0) = New DbParameter("@ID_GIACD", ExID_GIACD, False)
            If CInt(Db.ExecuteScalar(_Statement, _paramaters, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function


    Public Sub ImportFromDR(ByVal drBit1DongiaCongdoan As DataRow)
        Try
            ' DBNull maps to 0 or an empty string; other values rely on implicit conversion from
            ' the row's Object. A missing column or failed conversion jumps to the Catch, leaving
            ' earlier fields already assigned and later ones unchanged.
            If IsDBNull(drBit1DongiaCongdoan.Item("ID_GIACD")) Then ID_GIACD = 0 Else ID_GIACD = drBit1DongiaCongdoan.Item("ID_GIACD")
            If IsDBNull(drBit1DongiaCongdoan.Item("ID_CD")) Then ID_CD = 0 Else ID_CD = drBit1DongiaCongdoan.Item("ID_CD")
            If IsDBNull(drBit1DongiaCongdoan.Item("ID_NL")) Then
                ID_NL = 0
            Else
                ID_NL = drBit1DongiaCongdoan.Item("ID_NL")
            End If
            If IsDBNull(drBit1DongiaCongdoan.Item("GIA1")) Then
                GIA1 = 0
            Else
                GIA1 = drBit1DongiaCongdoan.Item("GIA1")
            End If
            If IsDBNull(drBit1DongiaCongdoan.Item("GIA2")) Then
                GIA2 = 0
            Else
                GIA2 = drBit1DongiaCongdoan.Item("GIA2")
            End If
            If IsDBNull(drBit1DongiaCongdoan.Item("GHI_CHU")) Then
                GHI_CHU = ""
            Else
                ' Only this column goes through CStr; the numeric columns use implicit conversion.
                GHI_CHU = CStr(drBit1DongiaCongdoan.Item("GHI_CHU"))
            End If
            If IsDBNull(drBit1DongiaCongdoan.Item("PHU_CAP")) Then
                PHU_CAP = 0
            Else
                PHU_CAP = drBit1DongiaCongdoan.Item("PHU_CAP")
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Import data from a row on grid into current Bit1DongiaCongdoan instance.
    ''' </summary>
    ''' <param name="_row">Pass value/Pass reference variable</param>
    ''' <param name="C1Grid">Pass value/Pass reference variable</param>
    ''' <remarks>Created date : 2021-08-02 10:56:46</remarks>
    ''' <history>No history</history>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            ' Same per-column mapping as ImportFromDR, but it reads cells by row index and column
            ' name. The grid must have columns with these exact names, or the Catch stops the
            ' import partway.
            If IsDBNull(C1Grid(_row, "ID_GIACD")) Then ID_GIACD = 0 Else ID_GIACD = C1Grid(_row, "ID_GIACD")
            If IsDBNull(C1Grid(_row, "ID_CD")) Then
                ID_CD = 0
            Else
                ID_CD = C1Grid(_row, "ID_CD")
            End If
            If IsDBNull(C1Grid(_row, "ID_NL")) Then
                ID_NL = 0
            Else
                ID_NL = C1Grid(_row, "ID_NL")
            End If
            If IsDBNull(C1Grid(_row, "GIA1")) Then
                GIA1 = 0
            Else
                GIA1 = C1Grid(_row, "GIA1")
            End If
            If IsDBNull(C1Grid(_row, "GIA2")) Then
                GIA2 = 0
            Else
                GIA2 = C1Grid(_row, "GIA2")
            End If
            If IsDBNull(C1Grid(_row, "GHI_CHU")) Then
                GHI_CHU = ""
            Else
                GHI_CHU = C1Grid(_row, "GHI_CHU")
            End If
            If IsDBNull(C1Grid(_row, "PHU_CAP")) Then
                PHU_CAP = 0
            Else
                PHU_CAP = C1Grid(_row, "PHU_CAP")
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    '--------------------------
    ' Exports current instance of class to a datarow
    '--------------------------
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            ' Writes all seven values, key included, so the row's table must define every one of
            ' these columns. A missing column stops the export at that point, and earlier columns
            ' stay written.
            dr("ID_GIACD") = ID_GIACD
            dr("ID_CD") = ID_CD
            dr("ID_NL") = ID_NL
            dr("GIA1") = GIA1
            dr("GIA2") = GIA2
            dr("GHI_CHU") = GHI_CHU
            dr("PHU_CAP") = PHU_CAP
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            ' Overwrites the grid row with the instance values. Column names must match those read
            ' by ImportFromC1R so that an import followed by an export round-trips.
            C1Grid(_row, "ID_GIACD") = ID_GIACD
            C1Grid(_row, "ID_CD") = ID_CD
            C1Grid(_row, "ID_NL") = ID_NL
            C1Grid(_row, "GIA1") = GIA1
            C1Grid(_row, "GIA2") = GIA2
            C1Grid(_row, "GHI_CHU") = GHI_CHU
            C1Grid(_row, "PHU_CAP") = PHU_CAP
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    Public Function ToArrayList() As ArrayList
        Try
            Dim arr As New ArrayList
            ' Position order is fixed: key, ID_CD, ID_NL, GIA1, GIA2, GHI_CHU, PHU_CAP. Consumers
            ' that index the list by position depend on it.
            arr.Add(ID_GIACD)
            arr.Add(ID_CD)
            arr.Add(ID_NL)
            arr.Add(GIA1)
            arr.Add(GIA2)
            arr.Add(GHI_CHU)
            arr.Add(PHU_CAP)


            Return arr
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' Reached only after the Catch, so callers get Nothing on failure.
        Return Nothing
    End Function

    Public Sub ResetValue()
        Try
            ' Same values as the parameterless constructor, including clearing the key.
            ID_GIACD = 0
            ID_CD = 0
            ID_NL = 0
            GIA1 = 0
            GIA2 = 0
            GHI_CHU = ""
            PHU_CAP = 0

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Reads from the database by the ID_CD and ID_NL arguments only, passing IS_SUA through
    ''' unchanged, and never touches the instance fields.
    ''' </summary>
    Public Function GetDonGia(ByVal _ID_CD As Integer, ByVal _ID_NL As Integer, Optional IS_SUA As Integer = 0) As Double
        Try
            Dim _parameters(2) As DbParameter
            Dim _Statement As String = SP_INSERT.HR_BIT1_DONGIA_CONGDOAN_SUA_GIA
            _parameters(0) = New DbParameter("@IS_SUA", IS_SUA, False)
            _parameters(1) = New DbParameter("@ID_CD", _ID_CD, False)
            _parameters(2) = New DbParameter("@ID_NL", _ID_NL, False)

            ' CDbl of a DBNull result throws. The empty Catch then lets the function end without a
            ' Return, which gives the Double default 0, so a failure cannot be told apart from a
            ' real value of 0.
            Return CDbl(Db.ExecuteScalar(_Statement, _parameters, False))
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Works like GetDonGia without the IS_SUA parameter; any error is swallowed and the function
    ''' returns 0.
    ''' </summary>
    Public Function GetPhuCap(ByVal _ID_CD As Integer, ByVal _ID_NL As Integer) As Double
        Try
            Dim _parameters(1) As DbParameter
            Dim _Statement As String = SP_INSERT.HR_BIT1_DONGIA_CONGDOAN_PHU_CAP
            _parameters(0) = New DbParameter("@ID_CD", _ID_CD, False)
            _parameters(1) = New DbParameter("@ID_NL", _ID_NL, False)

            Return CDbl(Db.ExecuteScalar(_Statement, _parameters, False))
        Catch ex As Exception
        End Try
    End Function

End Class

#End Region
