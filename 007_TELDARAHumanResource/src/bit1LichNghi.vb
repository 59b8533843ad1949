' Holds one row of the bit1LichNghi table in private fields exposed through read/write properties,
' and moves it to and from the database with parameterized SQL through Db. Load fetches a row by
' id and hands it to ImportFromDR, or clears every field with ResetValue when nothing matches.
' Insert, Update and Delete write the current field values, then record an action code and the
' affected id through LogHelper. Load, Delete, Exist and ExistExID fall back to the instance's own
' ID_LICHNGHI when an id argument is zero or negative, so a caller can either pass an id or set
' the property first. Every database method logs and alerts on failure; the three write methods
' then rethrow, while the read methods swallow the error and return a default.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem

Public Class bit1LichNghi


#Region "Declare Variables"

    ''' <summary>
    ''' Key of the row; Insert fills it from the database's generated identity, and it is the
    ''' fallback id for Load, Delete, Exist and ExistExID and the WHERE key for Update.
    ''' </summary>
    Dim mID_LICHNGHI As Integer

    Dim mMA_LICHNGHI As String
    Dim mTEN_LICHNGHI As String
    Dim mNGAY_NGHI As Date
    Dim mLAP_THU As Boolean
    Dim mLAP_NGAY As Boolean
    Dim mLAP_THANG As Boolean
    Dim mLAP_NAM As Boolean
    Dim mHESO_CONG As Decimal
    Dim mRGB_COLOR As String
    Dim mDIEN_GIAI As String
    Dim mAP_DUNG As Boolean

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Nothing on Integer, Decimal, Date and Boolean fields yields 0, 0D, Date's minimum value and
    ''' False, while strings get "" so a fresh instance never returns Nothing from its string
    ''' properties.
    ''' </summary>
    Public Sub New()
        mLAP_NAM = False
        mLAP_THANG = False
        mLAP_NGAY = False
        mLAP_THU = False
        mAP_DUNG = False
        mHESO_CONG = Nothing
        mRGB_COLOR = ""
        mID_LICHNGHI = Nothing
        mMA_LICHNGHI = ""
        mDIEN_GIAI = ""
        mTEN_LICHNGHI = ""
        mNGAY_NGHI = Nothing
    End Sub

    ''' <summary>
    ''' Copies every argument as given with no checks; the id passed here is ignored by Insert,
    ''' which lets the database assign it, but is used by Update, Delete and the Exist methods.
    ''' </summary>
    Public Sub New(ByVal ID_LICHNGHI As Integer, ByVal MA_LICHNGHI As String, ByVal TEN_LICHNGHI As String, ByVal NGAY_NGHI As Date, ByVal LAP_THU As Boolean, ByVal LAP_NGAY As Boolean, ByVal LAP_THANG As Boolean, ByVal LAP_NAM As Boolean, ByVal HESO_CONG As Decimal, ByVal RGB_COLOR As String, ByVal DIEN_GIAI As String, ByVal AP_DUNG As Boolean)
        mID_LICHNGHI = ID_LICHNGHI
        mMA_LICHNGHI = MA_LICHNGHI
        mTEN_LICHNGHI = TEN_LICHNGHI
        mNGAY_NGHI = NGAY_NGHI
        mLAP_THU = LAP_THU
        mLAP_NGAY = LAP_NGAY
        mLAP_THANG = LAP_THANG
        mLAP_NAM = LAP_NAM
        mHESO_CONG = HESO_CONG
        mRGB_COLOR = RGB_COLOR
        mDIEN_GIAI = DIEN_GIAI
        mAP_DUNG = AP_DUNG
    End Sub

#End Region

#Region "Properties"

    Property ID_LICHNGHI() As Integer
        Get
            Return mID_LICHNGHI
        End Get
        Set(ByVal value As Integer)
            mID_LICHNGHI = value
        End Set
    End Property

    Property MA_LICHNGHI() As String
        Get
            Return mMA_LICHNGHI
        End Get
        Set(ByVal value As String)
            mMA_LICHNGHI = value
        End Set
    End Property

    Property TEN_LICHNGHI() As String
        Get
            Return mTEN_LICHNGHI
        End Get
        Set(ByVal value As String)
            mTEN_LICHNGHI = value
        End Set
    End Property

    Property NGAY_NGHI() As Date
        Get
            Return mNGAY_NGHI
        End Get
        Set(ByVal value As Date)
            mNGAY_NGHI = value
        End Set
    End Property

    Property LAP_THU() As Boolean
        Get
            Return mLAP_THU
        End Get
        Set(ByVal value As Boolean)
            mLAP_THU = value
        End Set
    End Property

    Property LAP_NGAY() As Boolean
        Get
            Return mLAP_NGAY
        End Get
        Set(ByVal value As Boolean)
            mLAP_NGAY = value
        End Set
    End Property

    Property LAP_THANG() As Boolean
        Get
            Return mLAP_THANG
        End Get
        Set(ByVal value As Boolean)
            mLAP_THANG = value
        End Set
    End Property

    Property LAP_NAM() As Boolean
        Get
            Return mLAP_NAM
        End Get
        Set(ByVal value As Boolean)
            mLAP_NAM = value
        End Set
    End Property

    Property HESO_CONG() As Decimal
        Get
            Return mHESO_CONG
        End Get
        Set(ByVal value As Decimal)
            mHESO_CONG = value
        End Set
    End Property

    Property RGB_COLOR() As String
        Get
            Return mRGB_COLOR
        End Get
        Set(ByVal value As String)
            mRGB_COLOR = value
        End Set
    End Property

    Property DIEN_GIAI() As String
        Get
            Return mDIEN_GIAI
        End Get
        Set(ByVal value As String)
            mDIEN_GIAI = value
        End Set
    End Property

    Property AP_DUNG() As Boolean
        Get
            Return mAP_DUNG
        End Get
        Set(ByVal value As Boolean)
            mAP_DUNG = value
        End Set
    End Property

#End Region

#Region "Load Methods"

    ''' <summary>
    ''' A positive argument wins, otherwise Me.ID_LICHNGHI is used: after ID_LICHNGHI = 7, Load()
    ''' queries 7, while Load(3) queries 3 and the import then overwrites the id with 3.
    ''' </summary>
    Sub Load(Optional ByVal ID_LICHNGHI As Integer = 0)
        Dim sSQL As String, dt As DataTable
        sSQL = "SELECT * FROM bit1LichNghi WHERE ID_LICHNGHI=@ID_LICHNGHI"
        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("@ID_LICHNGHI", IIf(ID_LICHNGHI > 0, ID_LICHNGHI, Me.ID_LICHNGHI), False)
            dt = Db.LoadTable(sSQL, params, False)
            ' Only the first returned row is imported; when none matches, ResetValue sets every
            ' field to its default, including the id back to 0.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If

        Catch ex As System.Exception
            ' The error is not rethrown, so after a failed query the fields keep whatever values
            ' they had before the call.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every column of every row with no filter or ordering; this does not touch the
    ''' instance's fields.
    ''' </summary>
    Function LoadTable() As DataTable
        Dim sSQL As String, dt As DataTable
        sSQL = "SELECT bit1LichNghi.* FROM bit1LichNghi"
        ' Starting from Nothing means a failed load returns Nothing, so callers must check before
        ' reading rows.
        dt = Nothing
        Try
            dt = Db.LoadTable(sSQL, False)

        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

#End Region

#Region "CRUD Methods"

    ''' <summary>
    ''' ID_LICHNGHI is left out of the column list so the database generates it; the value returned
    ''' is whatever Db.Execute reports for the statement.
    ''' </summary>
    Function Insert() As Integer
        Dim sSQL As String, iResult As Integer
        iResult = 0
        sSQL = "INSERT INTO bit1LichNghi (MA_LICHNGHI, TEN_LICHNGHI, NGAY_NGHI, LAP_THU, LAP_NGAY, LAP_THANG, LAP_NAM, HESO_CONG, RGB_COLOR, DIEN_GIAI, AP_DUNG)VALUES(@MA_LICHNGHI, @TEN_LICHNGHI, @NGAY_NGHI, @LAP_THU, @LAP_NGAY, @LAP_THANG, @LAP_NAM, @HESO_CONG, @RGB_COLOR, @DIEN_GIAI, @AP_DUNG)"

        Try
            Dim params(10) As DbParameter
            params(0) = New DbParameter("@MA_LICHNGHI", MA_LICHNGHI, False)
            params(1) = New DbParameter("@TEN_LICHNGHI", TEN_LICHNGHI, False)
            params(2) = New DbParameter("@NGAY_NGHI", NGAY_NGHI, False)
            params(3) = New DbParameter("@LAP_THU", LAP_THU, False)
            params(4) = New DbParameter("@LAP_NGAY", LAP_NGAY, False)
            params(5) = New DbParameter("@LAP_THANG", LAP_THANG, False)
            params(6) = New DbParameter("@LAP_NAM", LAP_NAM, False)
            params(7) = New DbParameter("@HESO_CONG", HESO_CONG, False)
            params(8) = New DbParameter("@RGB_COLOR", RGB_COLOR, False)
            params(9) = New DbParameter("@DIEN_GIAI", DIEN_GIAI, False)
            params(10) = New DbParameter("@AP_DUNG", AP_DUNG, False)
            iResult = Db.Execute(sSQL, params, False)
            ' Reads back the identity value generated by the insert and stores it so a later
            ' Update or Delete on this instance targets the new row.
            Me.ID_LICHNGHI = CInt(Db.ExecuteScalar("SELECT @@IDENTITY", False))
            ' The logged code 21 differs from the 31 used by Update and the 40 used by Delete, and
            ' the text carries the new id.
            Call LogHelper.SaveToDB(21, "ID_LICHNGHI=" + Me.ID_LICHNGHI.ToString, "", "", "", "")

        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            ' Only the message is carried into the new exception, so the caller loses the original
            ' exception type and stack trace.
            Throw New System.Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Rewrites every column of the row whose key equals the current ID_LICHNGHI; there is no id
    ''' argument, so the id must already be set by Load, Insert or the property. If no row has that
    ''' id, the statement changes nothing and raises no error of its own.
    ''' </summary>
    Function Update() As Integer
        Dim sSQL As String, iResult As Integer
        iResult = 0
        sSQL = "UPDATE bit1LichNghi SET MA_LICHNGHI=@MA_LICHNGHI, TEN_LICHNGHI=@TEN_LICHNGHI, NGAY_NGHI=@NGAY_NGHI, LAP_THU=@LAP_THU, LAP_NGAY=@LAP_NGAY, LAP_THANG=@LAP_THANG, LAP_NAM=@LAP_NAM, HESO_CONG=@HESO_CONG, RGB_COLOR=@RGB_COLOR, DIEN_GIAI=@DIEN_GIAI, AP_DUNG=@AP_DUNG WHERE ID_LICHNGHI=@ID_LICHNGHI"

        Try
            Dim params(11) As DbParameter
            params(0) = New DbParameter("@ID_LICHNGHI", ID_LICHNGHI, False)
            params(1) = New DbParameter("@MA_LICHNGHI", MA_LICHNGHI, False)
            params(2) = New DbParameter("@TEN_LICHNGHI", TEN_LICHNGHI, False)
            params(3) = New DbParameter("@NGAY_NGHI", NGAY_NGHI, False)
            params(4) = New DbParameter("@LAP_THU", LAP_THU, False)
            params(5) = New DbParameter("@LAP_NGAY", LAP_NGAY, False)
            params(6) = New DbParameter("@LAP_THANG", LAP_THANG, False)
            params(7) = New DbParameter("@LAP_NAM", LAP_NAM, False)
            params(8) = New DbParameter("@HESO_CONG", HESO_CONG, False)
            params(9) = New DbParameter("@RGB_COLOR", RGB_COLOR, False)
            params(10) = New DbParameter("@DIEN_GIAI", DIEN_GIAI, False)
            params(11) = New DbParameter("@AP_DUNG", AP_DUNG, False)
            iResult = Db.Execute(sSQL, params, False)
            Call LogHelper.SaveToDB(31, "ID_LICHNGHI=" + ID_LICHNGHI.ToString, "", "", "", "")

        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New System.Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' Removes the row by the given id, or by the instance's id when the argument is not positive;
    ''' Delete(5) removes row 5 whatever this instance holds. The instance's fields are left
    ''' untouched afterwards.
    ''' </summary>
    Function Delete(Optional ByVal ID_LICHNGHI As Integer = 0) As Integer
        Dim sSQL As String, iResult As Integer
        iResult = 0
        sSQL = "DELETE FROM bit1LichNghi WHERE ID_LICHNGHI=@ID_LICHNGHI"
        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("@ID_LICHNGHI", IIf(ID_LICHNGHI > 0, ID_LICHNGHI, Me.ID_LICHNGHI), False)
            iResult = Db.Execute(sSQL, params, False)
            ' IIf returns Object, so the chosen id is converted with CInt before ToString to log
            ' the same id that was deleted.
            Call LogHelper.SaveToDB(40, "ID_LICHNGHI=" + CInt(IIf(ID_LICHNGHI > 0, ID_LICHNGHI, Me.ID_LICHNGHI)).ToString, "", "", "", "")

        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
            Throw New System.Exception(ex.Message)
        End Try
        Return iResult
    End Function

    ''' <summary>
    ''' True only when Count(*) is above zero; a failed query also ends in False, so an error looks
    ''' like a missing row apart from the alert.
    ''' </summary>
    Function Exist(Optional ByVal ID_LICHNGHI As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "SELECT Count(*) FROM bit1LichNghi WHERE ID_LICHNGHI=@ID_LICHNGHI"
        Try
            Dim params(0) As DbParameter
            params(0) = New DbParameter("@ID_LICHNGHI", IIf(ID_LICHNGHI > 0, ID_LICHNGHI, Me.ID_LICHNGHI), False)
            If CInt(Db.ExecuteScalar(sSQL, params, False)) > 0 Then
                Return True
            End If
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Counts rows whose key equals ExID but differs from ID: ExistExID(4, 9) is True when row 9
    ''' exists, ExistExID(4, 4) is always False, and calling it with both arguments omitted puts
    ''' Me.ID_LICHNGHI in both parameters, so it also returns False.
    ''' </summary>
    Function ExistExID(Optional ByVal ID_LICHNGHI As Integer = 0, Optional ByVal ExID_LICHNGHI As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = "SELECT Count(*) FROM bit1LichNghi WHERE ID_LICHNGHI<>@ID_LICHNGHI  AND ID_LICHNGHI=@ExID_LICHNGHI"
        Try
            Dim params(1) As DbParameter
            params(0) = New DbParameter("@ID_LICHNGHI", IIf(ID_LICHNGHI > 0, ID_LICHNGHI, Me.ID_LICHNGHI), False)
            params(1) = New DbParameter("@ExID_LICHNGHI", IIf(ExID_LICHNGHI > 0, ExID_LICHNGHI, Me.ID_LICHNGHI), False)
            If CInt(Db.ExecuteScalar(sSQL, params, False)) > 0 Then
                Return True
            End If
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

#End Region

#Region "Custom Methods"

    ''' <summary>
    ''' Copies each column by name into the fields, replacing DBNull with "" for strings, 0 for the
    ''' id and coefficient, Date's minimum value for the date and False for the flags. A missing
    ''' column raises inside the Try, leaving earlier fields already updated and later ones
    ''' unchanged.
    ''' </summary>
    Sub ImportFromDR(ByVal drbit1LichNghi As DataRow)
        Try
            If Not IsDBNull(drbit1LichNghi("ID_LICHNGHI")) Then
                ' The Object from the row is converted implicitly to the field's type, so a column
                ' whose value cannot convert also ends the import at this field.
                mID_LICHNGHI = drbit1LichNghi("ID_LICHNGHI")
            Else
                mID_LICHNGHI = Nothing
            End If

            If Not IsDBNull(drbit1LichNghi("MA_LICHNGHI")) Then
                mMA_LICHNGHI = drbit1LichNghi("MA_LICHNGHI")
            Else
                mMA_LICHNGHI = ""
            End If

            If Not IsDBNull(drbit1LichNghi("TEN_LICHNGHI")) Then
                mTEN_LICHNGHI = drbit1LichNghi("TEN_LICHNGHI")
            Else
                mTEN_LICHNGHI = ""
            End If

            If Not IsDBNull(drbit1LichNghi("NGAY_NGHI")) Then
                mNGAY_NGHI = drbit1LichNghi("NGAY_NGHI")
            Else
                mNGAY_NGHI = Nothing
            End If

            If Not IsDBNull(drbit1LichNghi("LAP_THU")) Then
                mLAP_THU = drbit1LichNghi("LAP_THU")
            Else
                mLAP_THU = Nothing
            End If

            If Not IsDBNull(drbit1LichNghi("LAP_NGAY")) Then
                mLAP_NGAY = drbit1LichNghi("LAP_NGAY")
            Else
                mLAP_NGAY = Nothing
            End If

            If Not IsDBNull(drbit1LichNghi("LAP_THANG")) Then
                mLAP_THANG = drbit1LichNghi("LAP_THANG")
            Else
                mLAP_THANG = Nothing
            End If

            If Not IsDBNull(drbit1LichNghi("LAP_NAM")) Then
                mLAP_NAM = drbit1LichNghi("LAP_NAM")
            Else
                mLAP_NAM = Nothing
            End If

            If Not IsDBNull(drbit1LichNghi("HESO_CONG")) Then
                mHESO_CONG = drbit1LichNghi("HESO_CONG")
            Else
                mHESO_CONG = Nothing
            End If

            If Not IsDBNull(drbit1LichNghi("RGB_COLOR")) Then
                mRGB_COLOR = drbit1LichNghi("RGB_COLOR")
            Else
                mRGB_COLOR = ""
            End If

            If Not IsDBNull(drbit1LichNghi("DIEN_GIAI")) Then
                mDIEN_GIAI = drbit1LichNghi("DIEN_GIAI")
            Else
                mDIEN_GIAI = ""
            End If

            If Not IsDBNull(drbit1LichNghi("AP_DUNG")) Then
                mAP_DUNG = drbit1LichNghi("AP_DUNG")
            Else
                mAP_DUNG = Nothing
            End If

        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the same defaults that ImportFromDR uses for DBNull columns and the parameterless
    ''' constructor uses, so an unmatched Load leaves an instance equal to a new one.
    ''' </summary>
    Sub ResetValue()
        Try
            mID_LICHNGHI = Nothing
            mMA_LICHNGHI = ""
            mTEN_LICHNGHI = ""
            mNGAY_NGHI = Nothing
            mLAP_THU = Nothing
            mLAP_NGAY = Nothing
            mLAP_THANG = Nothing
            mLAP_NAM = Nothing
            mHESO_CONG = Nothing
            mRGB_COLOR = ""
            mDIEN_GIAI = ""
            mAP_DUNG = Nothing
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

#End Region

End Class
