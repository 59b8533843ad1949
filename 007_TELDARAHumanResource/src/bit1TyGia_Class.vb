' Holds one record of THANG, NAM, TY_GIA and NGAY_Q_DOI and moves it to and from the database
' using SQL text from SQL_TD_A_AlowIn_B, run through the Db helper. Load and Exist share the same
' get query keyed by THANG and NAM: Load copies the first returned row into the properties through
' GETfromDR, while Exist only checks whether a row came back. Insert and Update send all four
' properties, so those must be set first, by a constructor, Load or direct assignment. Every
' method catches its own exceptions, logs the message to a file and shows an alert, then returns
' whatever value it holds at that point.
Imports System.Data.SqlClient
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports System.Data
Public Class bit1TyGia_Class
    Dim _THANG As integer
    Public Property THANG() As integer
        Get
            Return _THANG
        End Get
        Set(ByVal Value As integer)
            _THANG = Value
        End Set
    End Property

    Dim _NAM As integer
    Public Property NAM() As integer
        Get
            Return _NAM
        End Get
        Set(ByVal Value As integer)
            _NAM = Value
        End Set
    End Property

    Dim _TY_GIA As double
    Public Property TY_GIA() As double
        Get
            Return _TY_GIA
        End Get
        Set(ByVal Value As double)
            _TY_GIA = Value
        End Set
    End Property

    Dim _NGAY_Q_DOI As Date
    Public Property NGAY_Q_DOI() As Date
        Get
            Return _NGAY_Q_DOI
        End Get
        Set(ByVal Value As Date)
            _NGAY_Q_DOI = Value
        End Set
    End Property

    ''' <summary>
    ''' NGAY_Q_DOI is not set here, so it keeps the Date default of 01/01/0001.
    ''' </summary>
    Public Sub New()
        _THANG = 0
        _NAM = 0
        _TY_GIA = 0
    End Sub

    Public Sub New(ByVal THANG As Integer, ByVal NAM As Integer, ByVal TY_GIA As Double, ByVal NGAY_Q_DOI As Date)
        _THANG = THANG
        _NAM = NAM
        _TY_GIA = TY_GIA
        _NGAY_Q_DOI = NGAY_Q_DOI
    End Sub

    ''' <summary>
    ''' A THANG or NAM argument of 0 or less falls back to the matching property, so Load() keys on
    ''' the current properties and Load(3) with NAM = 2020 queries THANG 3, NAM 2020.
    ''' </summary>
    Public Sub Load(Optional ByVal THANG As Integer = 0, Optional ByVal NAM As Integer = 0)
        Dim dt As DataTable
        Dim sSQL As String = SQL_TD_A_AlowIn_B.ty_gia_get
        Try
            Dim objParam(1) As DbParameter
            objParam(0) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG))
            objParam(1) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM))
            dt = Db.LoadTable(sSQL, objParam)
            ' When no row matches, the properties are left unchanged, so a miss looks like a
            ' success; callers that need to tell these apart can call Exist first.
            If dt.Rows.Count > 0 Then
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            Dim s As String = ex.Message
            LogHelper.SaveToFile(s, MsgId.Loi, "")
            Fx.Alert(s, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the load-table query with no parameters and returns the whole result; on an error it
    ''' returns Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        sSQL = SQL_TD_A_AlowIn_B.ty_gia_load_table
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(sSQL)
        Catch ex As Exception
            Dim s As String = ex.Message
            LogHelper.SaveToFile(s, MsgId.Loi, "")
            Fx.Alert(s, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    Public Function Insert() As Integer
        Dim iResult As Integer = 0
        Dim sSQL As String
        sSQL = SQL_TD_A_AlowIn_B.ty_gia_insert
        Try
            Dim objParam(3) As DbParameter
            objParam(0) = New DbParameter("@THANG", Me.THANG)
            objParam(1) = New DbParameter("@NAM", Me.NAM)
            objParam(2) = New DbParameter("@TY_GIA", Me.TY_GIA)
            objParam(3) = New DbParameter("@NGAY_Q_DOI", Me.NGAY_Q_DOI)
            ' The audit entry below is written only if Execute returns without throwing; if the
            ' audit call itself fails, iResult already holds Execute's value even though an alert
            ' is shown.
            iResult = Db.Execute(sSQL, objParam)
            LogHelper.SaveToDB(21, "Tạo mới tỷ giá tháng " & Me.NAM, "", "", "", "")
        Catch ex As Exception
            Dim s As String = ex.Message
            LogHelper.SaveToFile(s, MsgId.Loi, "")
            Fx.Alert(s, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return iResult
    End Function

    ''' <summary>
    ''' Sends the same four parameters as Insert, so the properties must hold the full record, not
    ''' just the key.
    ''' </summary>
    Public Function Update() As Integer
        Dim iResult As Integer = 0
        Dim sSQL As String
        sSQL = SQL_TD_A_AlowIn_B.ty_gia_update
        Try
            Dim objParam(3) As DbParameter
            objParam(0) = New DbParameter("@THANG", Me.THANG)
            objParam(1) = New DbParameter("@NAM", Me.NAM)
            objParam(2) = New DbParameter("@TY_GIA", Me.TY_GIA)
            objParam(3) = New DbParameter("@NGAY_Q_DOI", Me.NGAY_Q_DOI)
            iResult = Db.Execute(sSQL, objParam)
            LogHelper.SaveToDB(31, "Sửa tỷ giá" & Me.NAM, "", "", "", "")
        Catch ex As Exception
            Dim s As String = ex.Message
            LogHelper.SaveToFile(s, MsgId.Loi, "")
            Fx.Alert(s, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Uses the same fallback as Load: any argument of 0 or less is replaced by the instance
    ''' property.
    ''' </summary>
    Public Function Delete(Optional ByVal THANG As Integer = 0, Optional ByVal NAM As Integer = 0) As Integer
        Dim result As Integer = 0
        Dim sSQL As String

        sSQL = SQL_TD_A_AlowIn_B.ty_gia_delete
        Try
            Dim objParam(1) As DbParameter
            objParam(0) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG))
            objParam(1) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM))
            result = Db.Execute(sSQL, objParam)
            ' The audit text repeats the NAM fallback rather than reading it back from the
            ' parameter.
            LogHelper.SaveToDB(40, "Xóa tỷ giá" & IIf(NAM > 0, NAM, Me.NAM), "", "", "", "")
        Catch ex As Exception
            Dim s As String = ex.Message
            LogHelper.SaveToFile(s, MsgId.Loi, "")
            Fx.Alert(s, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns True when the get query returns at least one row; on an exception it returns False,
    ''' so a database error reads the same as a missing record.
    ''' </summary>
    Public Function Exist(Optional ByVal THANG As Integer = 0, Optional ByVal NAM As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = SQL_TD_A_AlowIn_B.ty_gia_get
        Dim dt As DataTable
        Try
            Dim objParam(1) As DbParameter
            objParam(0) = New DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG))
            objParam(1) = New DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM))

            dt = Db.LoadTable(sSQL, objParam)
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Dim s As String = ex.Message
            LogHelper.SaveToFile(s, MsgId.Loi, "")
            Fx.Alert(s, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each column is copied only when it is not DBNull, so null columns keep their earlier values;
    ''' assigning from the Object values relies on implicit conversion. Fields are set in order, so
    ''' a missing column or a failed conversion leaves the earlier fields already updated before the
    ''' catch runs.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstTy_Gia As DataRow)
        Try
            If (IsDBNull(drlstTy_Gia("THANG")) = False) Then
                THANG = drlstTy_Gia("THANG")
            End If

            If (IsDBNull(drlstTy_Gia("NAM")) = False) Then
                NAM = drlstTy_Gia("NAM")
            End If

            If (IsDBNull(drlstTy_Gia("TY_GIA")) = False) Then
                TY_GIA = drlstTy_Gia("TY_GIA")
            End If
            If (IsDBNull(drlstTy_Gia("NGAY_Q_DOI")) = False) Then
                NGAY_Q_DOI = drlstTy_Gia("NGAY_Q_DOI")
            End If
        Catch ex As Exception
            Dim s As String = ex.Message
            LogHelper.SaveToFile(s, MsgId.Loi, "")
            Fx.Alert(s, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
End Class
