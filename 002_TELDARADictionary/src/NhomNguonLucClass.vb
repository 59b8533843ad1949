Option Explicit On
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Drawing
Imports System.Windows.Forms
Imports TELDARA.Extensions
''' <summary>
''' Holds one row of the bit1NguonLucGroup table. The private fields mirror the columns. The DB
''' methods copy values between those fields, SQL parameters and DataRow objects. Load, Insert,
''' Update, Delete and Exist key on ID_NHOM_NL. The list loaders further down return whole tables
''' and keep them in DefaultCache under the hash of their SQL text.
''' </summary>
Public Class NhomNguonLucClass

#Region "Members"
    'DBTable----------------------
    Private mID_NHOM_NL As Integer
    ''' <summary>
    ''' Bit mask. LoadTable, makeAttrFilterString and GetDefaultGroup test it with a bitwise AND
    ''' against another mask, so a row matches when it shares at least one set bit with that mask.
    ''' </summary>
    Private mBIT_LOAI_NL As Integer
    Private mID_STT As Integer
    Private mID_NHOM_ME As Integer
    Private mMA_NHOM_NL As String
    Private mTEN_NHOM_NL As String
    Private mID_NHOM_DVT As Integer
    ''' <summary>
    ''' Declared as Byte, so a value read in ImportFromDR must lie in 0 to 255. Outside that range
    ''' the CType conversion throws and the catch there stops the import.
    ''' </summary>
    Private mCAP_NHOM_NL As Byte
    ''' <summary>
    ''' LoadTableBy and IsNhomChuaNguonLuc only pick rows where this column equals 1.
    ''' </summary>
    Private mNHOM_NL_CUOI As Boolean
    Private mCACH_TINH_GIA As Short
    Private mDIEN_GIAI As String
    Private mNGAY_SUA As Date
#End Region
#Region "Initializing"
    ''' <summary>
    ''' Defaults are 0 for numbers and empty for strings. Nothing gives False for the Boolean and
    ''' Date.MinValue for the Date. These are the same values ResetValue and ImportFromDR fall back
    ''' to.
    ''' </summary>
    Public Sub New()
        mID_NHOM_NL = 0
        mBIT_LOAI_NL = 0
        mID_STT = 0
        mID_NHOM_ME = 0
        mMA_NHOM_NL = ""
        mTEN_NHOM_NL = ""
        mID_NHOM_DVT = 0
        mCAP_NHOM_NL = 0
        mNHOM_NL_CUOI = Nothing
        mCACH_TINH_GIA = 0
        mDIEN_GIAI = ""
        mNGAY_SUA = Nothing
    End Sub
    ''' <summary>
    ''' Sets all twelve fields, key included, in the same order as the table columns.
    ''' </summary>
    Public Sub New(ByVal _ID_NHOM_NL As Integer, ByVal _BIT_LOAI_NL As Integer, ByVal _ID_STT As Integer, ByVal _ID_NHOM_ME As Integer, ByVal _MA_NHOM_NL As String, ByVal _TEN_NHOM_NL As String, ByVal _ID_NHOM_DVT As Integer, ByVal _CAP_NHOM_NL As Byte, ByVal _NHOM_NL_CUOI As Boolean, ByVal _CACH_TINH_GIA As Short, ByVal _DIEN_GIAI As String, ByVal _NGAY_SUA As Date)
        mID_NHOM_NL = _ID_NHOM_NL
        mBIT_LOAI_NL = _BIT_LOAI_NL
        mID_STT = _ID_STT
        mID_NHOM_ME = _ID_NHOM_ME
        mMA_NHOM_NL = _MA_NHOM_NL
        mTEN_NHOM_NL = _TEN_NHOM_NL
        mID_NHOM_DVT = _ID_NHOM_DVT
        mCAP_NHOM_NL = _CAP_NHOM_NL
        mNHOM_NL_CUOI = _NHOM_NL_CUOI
        mCACH_TINH_GIA = _CACH_TINH_GIA
        mDIEN_GIAI = _DIEN_GIAI
        mNGAY_SUA = _NGAY_SUA
    End Sub
#End Region
    '-- Proprties region
#Region "Properties"
    ''' <summary>
    ''' Plain pass-through properties. ImportFromDR, ResetValue and the SQL methods go through them.
    ''' Insert is the exception: it writes mID_NHOM_NL directly.
    ''' </summary>
    Public Property ID_NHOM_NL() As Integer
        Get
            Return mID_NHOM_NL
        End Get
        Set(ByVal Value As Integer)
            mID_NHOM_NL = Value
        End Set
    End Property
    Public Property BIT_LOAI_NL() As Integer
        Get
            Return mBIT_LOAI_NL
        End Get
        Set(ByVal Value As Integer)
            mBIT_LOAI_NL = Value
        End Set
    End Property
    Public Property ID_STT() As Integer
        Get
            Return mID_STT
        End Get
        Set(ByVal Value As Integer)
            mID_STT = Value
        End Set
    End Property
    Public Property ID_NHOM_ME() As Integer
        Get
            Return mID_NHOM_ME
        End Get
        Set(ByVal Value As Integer)
            mID_NHOM_ME = Value
        End Set
    End Property
    Public Property MA_NHOM_NL() As String
        Get
            Return mMA_NHOM_NL
        End Get
        Set(ByVal Value As String)
            mMA_NHOM_NL = Value
        End Set
    End Property
    Public Property TEN_NHOM_NL() As String
        Get
            Return mTEN_NHOM_NL
        End Get
        Set(ByVal Value As String)
            mTEN_NHOM_NL = Value
        End Set
    End Property
    Public Property ID_NHOM_DVT() As Integer
        Get
            Return mID_NHOM_DVT
        End Get
        Set(ByVal Value As Integer)
            mID_NHOM_DVT = Value
        End Set
    End Property
    Public Property CAP_NHOM_NL() As Byte
        Get
            Return mCAP_NHOM_NL
        End Get
        Set(ByVal Value As Byte)
            mCAP_NHOM_NL = Value
        End Set
    End Property
    Public Property NHOM_NL_CUOI() As Boolean
        Get
            Return mNHOM_NL_CUOI
        End Get
        Set(ByVal Value As Boolean)
            mNHOM_NL_CUOI = Value
        End Set
    End Property
    Public Property CACH_TINH_GIA() As Short
        Get
            Return mCACH_TINH_GIA
        End Get
        Set(ByVal Value As Short)
            mCACH_TINH_GIA = Value
        End Set
    End Property
    Public Property DIEN_GIAI() As String
        Get
            Return mDIEN_GIAI
        End Get
        Set(ByVal Value As String)
            mDIEN_GIAI = Value
        End Set
    End Property
    Public Property NGAY_SUA() As Date
        Get
            Return mNGAY_SUA
        End Get
        Set(ByVal Value As Date)
            mNGAY_SUA = Value
        End Set
    End Property
#End Region
#Region "DB Functions"
    '-- Load 1 record By MaID region
    Public Sub Load(Optional ByVal _ID_NHOM_NL As Integer = 0)
        ' The positive argument wins. An argument of 0 or less falls back to the current
        ' ID_NHOM_NL, so Load(7) reads row 7, while Load() on an object whose ID_NHOM_NL is 12
        ' reloads row 12.
        Dim strSQL As String = "SELECT * FROM [bit1NguonLucGroup] WHERE (ID_NHOM_NL = @ID_NHOM_NL)"
        Try
            Dim dbParams(0) As DbParameter
            dbParams(0) = New DbParameter("@ID_NHOM_NL", IIf(_ID_NHOM_NL > 0, _ID_NHOM_NL, ID_NHOM_NL), False)
            Dim dtTemp As DataTable = Db.LoadTable(strSQL, dbParams, False)
            ' When no row matches, ResetValue clears every field, key included. A missing id
            ' therefore leaves the object at defaults, not at its earlier values.
            If dtTemp.Rows.Count > 0 Then
                ImportFromDR(dtTemp.Rows(0))
            Else
                ResetValue()
            End If
        Catch Ex As Exception
            ' Errors go to LogService.Error and Fx.Alert and are not rethrown. A caller can only
            ' tell a failed load from an empty one by the field values.
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.Alert(App.Message_Error & Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    '-- Insert 1 record region
    Public Function Insert() As Integer
        ' intResult first receives the new key and is then reused as the success flag that the
        ' method returns.
        Dim intResult As Integer = 0
        ' The key column is left out. The appended SELECT IsNULL(@@IDENTITY,0) runs in the same
        ' batch, so its value becomes the scalar result.
        Dim strSQL As String = "INSERT INTO [bit1NguonLucGroup] " & _
                            "(BIT_LOAI_NL, ID_STT, ID_NHOM_ME, MA_NHOM_NL, TEN_NHOM_NL, ID_NHOM_DVT, CAP_NHOM_NL, NHOM_NL_CUOI, CACH_TINH_GIA, DIEN_GIAI, NGAY_SUA) " & _
                            " VALUES (@BIT_LOAI_NL, @ID_STT, @ID_NHOM_ME, @MA_NHOM_NL, @TEN_NHOM_NL, @ID_NHOM_DVT, @CAP_NHOM_NL, @NHOM_NL_CUOI, @CACH_TINH_GIA, @DIEN_GIAI, @NGAY_SUA);SELECT IsNULL(@@IDENTITY,0)"
        Try
            ' Eleven parameters, indexes 0 to 10, in the column order of the statement. The array
            ' size must change together with the column list.
            Dim dbParams(10) As DbParameter
            dbParams(0) = New DbParameter("@BIT_LOAI_NL", BIT_LOAI_NL, False)
            dbParams(1) = New DbParameter("@ID_STT", ID_STT, False)
            dbParams(2) = New DbParameter("@ID_NHOM_ME", ID_NHOM_ME, False)
            dbParams(3) = New DbParameter("@MA_NHOM_NL", MA_NHOM_NL, False)
            dbParams(4) = New DbParameter("@TEN_NHOM_NL", TEN_NHOM_NL, False)
            dbParams(5) = New DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT, False)
            dbParams(6) = New DbParameter("@CAP_NHOM_NL", CAP_NHOM_NL, False)
            dbParams(7) = New DbParameter("@NHOM_NL_CUOI", NHOM_NL_CUOI, False)
            dbParams(8) = New DbParameter("@CACH_TINH_GIA", CACH_TINH_GIA, False)
            dbParams(9) = New DbParameter("@DIEN_GIAI", DIEN_GIAI, False)
            dbParams(10) = New DbParameter("@NGAY_SUA", NGAY_SUA, False)
            ' The scalar is stored directly in mID_NHOM_NL, and intResult is then set to 1.
            ' Callers therefore get 1 once the statement has run and 0 when it or the conversion
            ' threw.
            intResult = CType(Db.ExecuteScalar(strSQL, dbParams, False), Integer)
            mID_NHOM_NL = intResult
            intResult = 1
            ' Log code 21 is written after the insert. intResult is already 1 here, so an
            ' exception from this call still ends with a return of 1.
            LogHelper.SaveToDB(21, "Thêm mới bản ghi ID_NHOM_NL=" & ID_NHOM_NL.ToString, "", "", "", "")
        Catch Ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.Alert(App.Message_Error & Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Fx.Alert(Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return intResult
    End Function
    '-- Update 1 record region
    Public Function Update() As Integer
        ' Returns whatever Db.Execute returns, or 0 when an exception is caught before that
        ' assignment.
        Dim intResult As Integer = 0
        ' Every column is overwritten from the current properties. Load the row or set every
        ' property first, or unset values such as an empty DIEN_GIAI are written back.
        Dim strSQL As String = "UPDATE [bit1NguonLucGroup] SET  BIT_LOAI_NL = @BIT_LOAI_NL,  ID_STT = @ID_STT,  ID_NHOM_ME = @ID_NHOM_ME,  MA_NHOM_NL = @MA_NHOM_NL,  TEN_NHOM_NL = @TEN_NHOM_NL,  ID_NHOM_DVT = @ID_NHOM_DVT,  CAP_NHOM_NL = @CAP_NHOM_NL,  NHOM_NL_CUOI = @NHOM_NL_CUOI,  CACH_TINH_GIA = @CACH_TINH_GIA,  DIEN_GIAI = @DIEN_GIAI,  NGAY_SUA = @NGAY_SUA  WHERE (ID_NHOM_NL = @ID_NHOM_NL)"

        Try
            ' Twelve parameters: the key at index 0 for the WHERE clause, then the eleven SET
            ' columns in statement order.
            Dim dbParams(11) As DbParameter
            dbParams(0) = New DbParameter("@ID_NHOM_NL", ID_NHOM_NL, False)
            dbParams(1) = New DbParameter("@BIT_LOAI_NL", BIT_LOAI_NL, False)
            dbParams(2) = New DbParameter("@ID_STT", ID_STT, False)
            dbParams(3) = New DbParameter("@ID_NHOM_ME", ID_NHOM_ME, False)
            dbParams(4) = New DbParameter("@MA_NHOM_NL", MA_NHOM_NL, False)
            dbParams(5) = New DbParameter("@TEN_NHOM_NL", TEN_NHOM_NL, False)
            dbParams(6) = New DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT, False)
            dbParams(7) = New DbParameter("@CAP_NHOM_NL", CAP_NHOM_NL, False)
            dbParams(8) = New DbParameter("@NHOM_NL_CUOI", NHOM_NL_CUOI, False)
            dbParams(9) = New DbParameter("@CACH_TINH_GIA", CACH_TINH_GIA, False)
            dbParams(10) = New DbParameter("@DIEN_GIAI", DIEN_GIAI, False)
            dbParams(11) = New DbParameter("@NGAY_SUA", NGAY_SUA, False)
            intResult = Db.Execute(strSQL, dbParams, False)
            ' Log code 31 follows the update. An exception here is caught after intResult already
            ' holds the Execute result.
            LogHelper.SaveToDB(31, "Sửa bản ghi ID_NHOM_NL=" & ID_NHOM_NL.ToString, "", "", "", "")
        Catch Ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.Alert(App.Message_Error & Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Fx.Alert(Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return intResult
    End Function
    '-- Delete 1 record By MaID region
    Public Function Delete(Optional ByVal _ID_NHOM_NL As Integer = 0) As Integer
        ' Picks the key by the same rule as Load: the argument when positive, otherwise the
        ' current ID_NHOM_NL.
        Dim intResult As Integer = 0
        Dim strSQL As String = "DELETE FROM [bit1NguonLucGroup] WHERE (ID_NHOM_NL = @ID_NHOM_NL)"
        Try
            Dim dbParams(0) As DbParameter
            dbParams(0) = New DbParameter("@ID_NHOM_NL", IIf(_ID_NHOM_NL > 0, _ID_NHOM_NL, ID_NHOM_NL), False)
            intResult = CType(Db.Execute(strSQL, dbParams, False), Integer)
            ' Repeats the same IIf, so the logged id under code 40 matches the id used in the
            ' DELETE.
            LogHelper.SaveToDB(40, "Xóa bản ghi ID_NHOM_NL=" & IIf(_ID_NHOM_NL > 0, _ID_NHOM_NL, ID_NHOM_NL).ToString, "", "", "", "")
        Catch Ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.Alert(App.Message_Error & Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Fx.Alert(Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return intResult
    End Function
    '-- Exist 1 record By MaID region
    Public Function Exist(Optional ByVal _ID_NHOM_NL As Integer = 0) As Boolean
        ' True when Count(*) for the key is above 0. An error also returns False, so a failed
        ' query looks like a missing row.
        Dim strSQL As String = "SELECT Count(*) FROM [bit1NguonLucGroup] WHERE (ID_NHOM_NL = @ID_NHOM_NL)"
        Try
            Dim dbParams(0) As DbParameter
            dbParams(0) = New DbParameter("@ID_NHOM_NL", IIf(_ID_NHOM_NL > 0, _ID_NHOM_NL, ID_NHOM_NL), False)
            If CType(Db.ExecuteScalar(strSQL, dbParams, False), Integer) > 0 Then Return True
        Catch Ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.Alert(App.Message_Error & Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Counts rows whose key differs from the argument, so it is True whenever any other row
    ''' exists. With rows 1 and 2, ExistExID(1) is True. With only row 1 it is False.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExID_NHOM_NL As Integer = 0) As Boolean
        Dim strSQL As String = "SELECT Count(*) FROM [bit1NguonLucGroup] WHERE (ID_NHOM_NL <> @ID_NHOM_NL)"
        Try
            Dim dbParams(0) As DbParameter
            dbParams(0) = New DbParameter("@ID_NHOM_NL", ExID_NHOM_NL, False)
            If CType(Db.ExecuteScalar(strSQL, dbParams, False), Integer) > 0 Then Return True
        Catch Ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.Alert(App.Message_Error & Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' For each of the twelve columns, DBNull maps to the same default ResetValue uses, and
    ''' anything else goes through CType. The row must contain every column name. A missing one
    ''' throws on access, and the catch then leaves earlier fields already assigned and later ones
    ''' unchanged.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1NguonLucGroup As DataRow)
        Try
            If Not IsDBNull(drbit1NguonLucGroup("ID_NHOM_NL")) Then
                ID_NHOM_NL = CType(drbit1NguonLucGroup("ID_NHOM_NL"), Integer)
            Else
                ID_NHOM_NL = 0
            End If
            If Not IsDBNull(drbit1NguonLucGroup("BIT_LOAI_NL")) Then
                BIT_LOAI_NL = CType(drbit1NguonLucGroup("BIT_LOAI_NL"), Integer)
            Else
                BIT_LOAI_NL = 0
            End If
            If Not IsDBNull(drbit1NguonLucGroup("ID_STT")) Then
                ID_STT = CType(drbit1NguonLucGroup("ID_STT"), Integer)
            Else
                ID_STT = 0
            End If
            If Not IsDBNull(drbit1NguonLucGroup("ID_NHOM_ME")) Then
                ID_NHOM_ME = CType(drbit1NguonLucGroup("ID_NHOM_ME"), Integer)
            Else
                ID_NHOM_ME = 0
            End If
            If Not IsDBNull(drbit1NguonLucGroup("MA_NHOM_NL")) Then
                MA_NHOM_NL = CType(drbit1NguonLucGroup("MA_NHOM_NL"), String)
            Else
                MA_NHOM_NL = ""
            End If
            If Not IsDBNull(drbit1NguonLucGroup("TEN_NHOM_NL")) Then
                TEN_NHOM_NL = CType(drbit1NguonLucGroup("TEN_NHOM_NL"), String)
            Else
                TEN_NHOM_NL = ""
            End If
            If Not IsDBNull(drbit1NguonLucGroup("ID_NHOM_DVT")) Then
                ID_NHOM_DVT = CType(drbit1NguonLucGroup("ID_NHOM_DVT"), Integer)
            Else
                ID_NHOM_DVT = 0
            End If
            If Not IsDBNull(drbit1NguonLucGroup("CAP_NHOM_NL")) Then
                CAP_NHOM_NL = CType(drbit1NguonLucGroup("CAP_NHOM_NL"), Byte)
            Else
                CAP_NHOM_NL = 0
            End If
            If Not IsDBNull(drbit1NguonLucGroup("NHOM_NL_CUOI")) Then
                NHOM_NL_CUOI = CType(drbit1NguonLucGroup("NHOM_NL_CUOI"), Boolean)
            Else
                ' Nothing assigned to a Boolean is False, so a NULL column reads the same as a
                ' stored 0.
                NHOM_NL_CUOI = Nothing
            End If
            If Not IsDBNull(drbit1NguonLucGroup("CACH_TINH_GIA")) Then
                CACH_TINH_GIA = CType(drbit1NguonLucGroup("CACH_TINH_GIA"), Short)
            Else
                CACH_TINH_GIA = 0
            End If
            If Not IsDBNull(drbit1NguonLucGroup("DIEN_GIAI")) Then
                DIEN_GIAI = CType(drbit1NguonLucGroup("DIEN_GIAI"), String)
            Else
                DIEN_GIAI = ""
            End If
            If Not IsDBNull(drbit1NguonLucGroup("NGAY_SUA")) Then
                NGAY_SUA = CType(drbit1NguonLucGroup("NGAY_SUA"), Date)
            Else
                ' Nothing assigned to a Date is Date.MinValue, so a NULL column reads as 1/1/0001.
                NGAY_SUA = Nothing
            End If

        Catch Ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.Alert(App.Message_Error & Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Writes all twelve properties into the given row, whose table must have these column names.
    ''' Defaults go out as values, not DBNull; an unset NGAY_SUA, for example, is written as
    ''' Date.MinValue.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_NHOM_NL") = ID_NHOM_NL
            dr("BIT_LOAI_NL") = BIT_LOAI_NL
            dr("ID_STT") = ID_STT
            dr("ID_NHOM_ME") = ID_NHOM_ME
            dr("MA_NHOM_NL") = MA_NHOM_NL
            dr("TEN_NHOM_NL") = TEN_NHOM_NL
            dr("ID_NHOM_DVT") = ID_NHOM_DVT
            dr("CAP_NHOM_NL") = CAP_NHOM_NL
            dr("NHOM_NL_CUOI") = NHOM_NL_CUOI
            dr("CACH_TINH_GIA") = CACH_TINH_GIA
            dr("DIEN_GIAI") = DIEN_GIAI
            dr("NGAY_SUA") = NGAY_SUA

        Catch Ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.Alert(App.Message_Error & Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Gives the same values as the default constructor. Load calls it when the key matches no row.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_NHOM_NL = 0
            BIT_LOAI_NL = 0
            ID_STT = 0
            ID_NHOM_ME = 0
            MA_NHOM_NL = ""
            TEN_NHOM_NL = ""
            ID_NHOM_DVT = 0
            CAP_NHOM_NL = 0
            NHOM_NL_CUOI = Nothing
            CACH_TINH_GIA = 0
            DIEN_GIAI = ""
            NGAY_SUA = Nothing

        Catch Ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.Alert(App.Message_Error & Ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region
#Region "Special Method & Functions"
    ''' <summary>
    ''' Serves as the table argument to Db.CompareChanged in both loaders and as the prefix of the
    ''' localization config name in LocalizedData. Changing it affects both.
    ''' </summary>
    Private m_TableName As String = "bit1NguonLucGroup"
    Public Property TableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property
    Private m_DataSource As DataTable = Nothing
    ''' <summary>
    ''' Each read calls LoadTable() with no mask, so the result follows that method's cache rules.
    ''' </summary>
    Public Property DataSource() As DataTable
        Get
            m_DataSource = LoadTable()
            Return m_DataSource
        End Get
        Set(ByVal value As DataTable)
            m_DataSource = value
        End Set
    End Property
    Private m_LocalizedName As String
    ''' <summary>
    ''' When empty, it becomes "TEN_NHOM_NL_Localized". This is the name of the column the loaders
    ''' add in language mode.
    ''' </summary>
    Public Property LocalizedName() As String
        Get
            If String.IsNullOrEmpty(m_LocalizedName) Then
                m_LocalizedName = String.Format("{0}_Localized", "TEN_NHOM_NL")
            End If
            Return m_LocalizedName
        End Get
        Set(ByVal value As String)
            m_LocalizedName = value
        End Set
    End Property
    ''' <summary>
    ''' A mask of 0 selects every row. Otherwise the AND test is inlined. A mask that converts to 6
    ''' gives "SELECT * FROM [bit1NguonLucGroup] WHERE BIT_LOAI_NL &amp; 6 &lt;&gt; 0 ORDER BY
    ''' MA_NHOM_NL", which matches rows with bit 2 or bit 4 set.
    ''' </summary>
    Public Function LoadTable(Optional ByVal bit_loai_nl As eLoaiNguonLuc = 0) As DataTable
        Dim strSQL As String = "SELECT * FROM [bit1NguonLucGroup] " & IIf(bit_loai_nl <> 0, "WHERE BIT_LOAI_NL & " & CType(bit_loai_nl, Integer) & " <> 0 ", "") & "ORDER BY MA_NHOM_NL"
        Dim dtTemp As DataTable = Nothing
        Try
            ' The cache key is the string form of the SQL text's hash. Each distinct mask
            ' therefore gets its own entry, and repeated calls with the same mask share one.
            Dim strCheckSumKey As String = strSQL.GetHashCode()
            dtTemp = CType(DefaultCache.GetCache(strCheckSumKey), DataTable)
            ' The table is reloaded when nothing is cached or when Db.CompareChanged for this key
            ' and TableName returns a negative value. Otherwise the cached table is returned
            ' without a query.
            If dtTemp Is Nothing OrElse (dtTemp IsNot Nothing And Db.CompareChanged(strCheckSumKey, TableName) < 0) Then
                dtTemp = Db.LoadTable(strSQL, False)
                ' In language mode the localized column is added once and filled through
                ' LocalizedData, keyed on ID_NHOM_NL. The IndexOf check skips both steps when the
                ' column already exists.
                If App.LanguageMode Then
                    If dtTemp.Columns.IndexOf(LocalizedName) < 0 Then
                        Dim col As New DataColumn(LocalizedName, GetType(String))
                        dtTemp.Columns.Add(col)
                        LocalizedData(dtTemp, "ID_NHOM_NL", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                    End If
                End If
                ' Stores the fresh table under the key, then calls CommitChanged for that key.
                ' Later calls with the same SQL take the cached branch until the comparison above
                ' turns negative.
                DefaultCache.SetCache(strCheckSumKey, dtTemp)
                DefaultCache.CommitChanged(strCheckSumKey)
            End If

            If dtTemp IsNot Nothing Then
                ' Clears any RowFilter left on the DefaultView, so the returned view starts out
                ' showing all loaded rows.
                dtTemp.DefaultView.RowFilter = ""
            End If
        Catch Ex As Exception
            ' After an error the method still returns dtTemp, which may be Nothing or whatever the
            ' cache had already returned.
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.ThongBao(App.Message_Error & Ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try

        Return dtTemp
    End Function
    Public Function LoadTableBy(ByVal LOAI_NL As String, Optional ByVal ID_NHOM_NL As Integer = 0) As DataTable
        ' Only rows with NHOM_NL_CUOI = 1 are considered. The other conditions are appended with
        ' AND.
        Dim strSql As String = "SELECT * FROM [bit1NguonLucGroup] WHERE NHOM_NL_CUOI = 1  "
        ' If LOAI_NL converts to mask 6 and ID_NHOM_NL is 9, the statement ends "WHERE
        ' NHOM_NL_CUOI = 1   AND ( BIT_LOAI_NL & 6 <> 0 ) AND ID_NHOM_NL=9". A mask of 0 adds no
        ' bit clause.
        Dim strWhere As String = makeAttrFilterString(LOAI_NL, "")
        If strWhere <> "" Then strSql &= " AND (" & strWhere & ")"
        If ID_NHOM_NL <> 0 Then
            strSql &= " AND ID_NHOM_NL=" & ID_NHOM_NL
        End If
        Dim dtTemp As DataTable = Nothing
        Try
            ' Uses the same cache and reload scheme as LoadTable, keyed on this statement's hash,
            ' so each mask and id pair has its own entry.
            Dim strCheckSumKey As String = strSql.GetHashCode()
            dtTemp = CType(DefaultCache.GetCache(strCheckSumKey), DataTable)

            If dtTemp Is Nothing OrElse (dtTemp IsNot Nothing And Db.CompareChanged(strCheckSumKey, TableName) < 0) Then
                dtTemp = Db.LoadTable(strSql, False)
                If App.LanguageMode Then
                    If dtTemp.Columns.IndexOf(LocalizedName) < 0 Then
                        Dim col As New DataColumn(LocalizedName, GetType(String))
                        dtTemp.Columns.Add(col)
                        LocalizedData(dtTemp, "ID_NHOM_NL", String.Format("Name:{0}", LocalizedName), App.LanguageMode)
                    End If
                End If
                DefaultCache.SetCache(strCheckSumKey, dtTemp)
                DefaultCache.CommitChanged(strCheckSumKey)
            End If

            If dtTemp IsNot Nothing Then
                dtTemp.DefaultView.RowFilter = ""
            End If
        Catch Ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, Ex)
            Fx.ThongBao(App.Message_Error & Ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try

        Return dtTemp
    End Function
    Public Function makeAttrFilterString(ByVal LoaiNguonLucStrings As String, Optional ByVal bit1Alias As String = "") As String
        ' With On Error Resume Next, a failure in any step skips only that step. For example, if
        ' the conversion throws, bitLoaiNguonLuc stays 0 and an empty string is returned.
        On Error Resume Next
        Dim strWhere As String = ""
        Dim LoaiNguonLucArray() As String = LoaiNguonLucStrings.Split(";,:".ToCharArray)

        ' The alias gains a dot. Alias "g" with mask 6 produces "g. BIT_LOAI_NL & 6 <> 0 ".
        If bit1Alias <> "" Then
            bit1Alias &= "."
        End If
        Dim NguonLuc As New NguonLucClass
        ' The whole input string goes to NguonLucClass.ConvertBIT_LOAI_NL, which produces the
        ' integer mask used below.
        Dim bitLoaiNguonLuc As Integer = NguonLuc.ConvertBIT_LOAI_NL(LoaiNguonLucStrings)

        ' A mask of 0 returns "". LoadTableBy takes that as no bit filter.
        If bitLoaiNguonLuc <> 0 Then
            strWhere = String.Concat(bit1Alias, " BIT_LOAI_NL & ", CStr(bitLoaiNguonLuc), " <> 0 ")
        End If
        Return strWhere
    End Function
    ''' <summary>
    ''' Updates the bit1NguonLuc table, not this one. strUPDATE is the SET body, inserted verbatim,
    ''' and ID_NHOM_NLs is a comma list, so ("3,5", "X = 0") runs "UPDATE bit1NguonLuc SET X = 0
    ''' WHERE ID_NHOM_NL IN(3,5)".
    ''' </summary>
    Public Function ResetThuocTinhNguonLuc(ByVal ID_NHOM_NLs As String, ByVal strUPDATE As String) As Integer
        ' Either argument empty returns 0 without running anything. There is no Try block, so
        ' errors from Execute reach the caller.
        If strUPDATE = "" Or ID_NHOM_NLs = "" Then Return 0
        Return Db.Execute(String.Concat("UPDATE bit1NguonLuc SET ", strUPDATE, " WHERE ID_NHOM_NL IN(", ID_NHOM_NLs, ")"), False)
    End Function
    Public Function GetDefaultGroup(Optional ByVal LOAI_NL As String = "") As Integer
        ' Converts the type string to a mask with the same NguonLucClass call makeAttrFilterString
        ' uses, then hands it to the Integer overload.
        Dim NguonLuc As New NguonLucClass
        Dim bit_loai_nl As Integer = NguonLuc.ConvertBIT_LOAI_NL(LOAI_NL)
        'Trả về bit_loai_nl tương đương
        Return GetDefaultGroup(bit_loai_nl)
    End Function
    ''' <summary>
    ''' A mask of 0 drops the WHERE clause, so any row may be returned. TOP 1 without ORDER BY takes
    ''' whichever matching row the server returns first.
    ''' </summary>
    Public Function GetDefaultGroup(ByVal _BIT_LOAI_NL As Integer) As Integer

        Dim strSql As String
        strSql = "SELECT Top 1 ID_NHOM_NL FROM [bit1NguonLucGroup] "
        If _BIT_LOAI_NL <> 0 Then
            strSql &= String.Format(" WHERE BIT_LOAI_NL & {0} <> 0", _BIT_LOAI_NL)
        End If
        Dim ID_NHOM_NL As Integer = 0

        Try
            Dim dtGroup As DataTable = Db.LoadTable(strSql, False)
            ' Returns the first column of the first row. The method falls through to 0 when
            ' nothing matches or an error was caught.
            If dtGroup.Rows.Count > 0 Then Return CType(dtGroup.Rows(0)(0), Integer)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Try
        End Try
        Return ID_NHOM_NL
    End Function
    ''' <summary>
    ''' Looks up ID_DVTCB in bit1DonViTinhGroupMain for the given group id. The scalar and 0 go to
    ''' DataHelper.GetValue, and its result is returned. No Try block here, so errors reach the
    ''' caller.
    ''' </summary>
    Public Function getID_DVTCB(ByVal ID_NHOM_DVT As String) As Integer
        Dim dbParams(0) As DbParameter
        dbParams(0) = New DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT, False)
        Return DataHelper.GetValue(Db.ExecuteScalar("SELECT ID_DVTCB FROM dbo.bit1DonViTinhGroupMain WHERE ID_NHOM_DVT = @ID_NHOM_DVT", dbParams, False), 0)


    End Function
    Public Function ExistNHOM_NL(ByVal ID_NHOM_NL As Integer) As Boolean
        Dim strSql As String
        ' Checks bit1NguonLuc, not this table, for rows pointing at the group id.
        strSql = "SELECT * FROM [bit1NguonLuc] WHERE ID_NHOM_NL=" & ID_NHOM_NL
        Try

            Return Db.LoadTable(strSql, False).Rows.Count > 0

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Try
        End Try

        ' In a Boolean function, Nothing is False, so an error reports that no rows exist.
        Return Nothing
    End Function

    Public Function ExistNHOM_DVT(ByVal ID_NHOM_DVT As Integer) As Boolean
        Dim strSql As String
        ' Looks in this table for groups whose ID_NHOM_DVT equals the argument. After an error,
        ' the Return Nothing below likewise yields False.
        strSql = "SELECT * FROM [bit1NguonLucGroup] WHERE ID_NHOM_DVT=" & ID_NHOM_DVT
        Try

            Return Db.LoadTable(strSql, False).Rows.Count > 0

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Try
        End Try

        Return Nothing
    End Function
    Public Function IsNhomChuaNguonLuc(ByVal ID_NL_Group As Integer) As Integer
        Dim strSql As String
        ' Non-zero only when the row with this key has NHOM_NL_CUOI = 1. It returns 0 when the row
        ' is missing, when the column is not 1, or after an error.
        strSql = "SELECT Count(*) FROM [bit1NguonLucGroup] WHERE NHOM_NL_CUOI =1 and ID_NHOM_NL=" & ID_NL_Group
        Try

            Return CType(Db.ExecuteScalar(strSql, False), Integer)

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Runs only in language mode. It builds one mapping whose config name is TableName plus
    ''' "_Localized", for example "bit1NguonLucGroup_Localized", with "Id", the source column and a
    ''' mapping string such as "Name:TEN_NHOM_NL_Localized". The mapping goes to
    ''' Db.MappingDataTable, together with the table and languageMode.
    ''' </summary>
    Public Sub LocalizedData(ByVal sourceTable As DataTable, ByVal sourceColumn As String, ByVal transformMappings As String, ByVal languageMode As Integer)
        If App.LanguageMode Then
            Dim MappingInfos As New List(Of MappingInfo)
            MappingInfos.Add(Db.CreateLocalizationConfig(String.Format("{0}_Localized", TableName), "Id", sourceColumn, transformMappings))
            Db.MappingDataTable(sourceTable, MappingInfos, languageMode, False)
        End If
    End Sub
#End Region
End Class
