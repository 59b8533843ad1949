' Maps one row of the bit1DonVi table onto an object and runs its reads and writes with
' parameterized SQL through Db. Load, Insert, Update, Delete and the Exist checks work on the
' current property values, and a positive optional ID argument takes the place of the stored
' ID_DV. ImportFromDR and ResetValue are the two ways the fields are filled after a load. The
' LoadTable overloads return whole-table lists that are cached under a key built from the SQL
' text. When App.LanguageMode is not zero, these lists also get a localized name column filled by
' LocalizedData.
Imports System.Reflection
Imports TELDARA.CoreLib.Db
Imports TELDARA.CoreLib.SessionHelper
Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Public Class DonViClass
#Region "Declare"
    ''' <summary>
    ''' Backing fields for one row; each holds the column of the same name, and the parameterless
    ''' constructor and ResetValue set strings to "", numbers to 0 and GIAO_DICH to False.
    ''' </summary>
    Private mID_DV As Integer
    Private mMA_DV As String
    Private mTEN_DV As String
    Private mTEN_DV2 As String
    Private mDIA_CHI As String
    Private mDIA_CHI2 As String
    Private mMS_THUE As String
    Private mDIEN_THOAI As String
    Private mSO_FAX As String
    Private mE_MAIL As String
    Private mWEB_SITE As String
    Private mNGANHANG_SOTK As String
    Private mNGANHANG_TEN As String
    Private mDAIDIEN_TEN As String
    Private mDAIDIEN_CHUCVU As String
    Private mDAIDIEN_DIACHI As String
    Private mDAIDIEN_DIENTHOAI As String
    Private mDAIDIEN_EMAIL As String
    Private mGIAO_DICH As Boolean
    Private mID_QGIA As Integer
    Private mID_TINH As Integer
    Private mID_DV_ME As Integer
    Private mID_DV_QL As Integer
    ''' <summary>
    ''' Guid field: it is Guid.Empty when no GUID is set, because Nothing for a Guid is Guid.Empty.
    ''' </summary>
    Private mGID_DV As Guid
    ''' <summary>
    ''' Only field given a value at its declaration; neither constructor sets it, so it stays ""
    ''' unless the property or ImportFromDR sets it.
    ''' </summary>
    Private mGHI_CHU As String = ""
#End Region
#Region "Constructor"
    ''' <summary>
    ''' Starts the object in the same empty state ResetValue produces, so an ID_DV of 0 matches no
    ''' row in Load, Update or Delete until an ID is given.
    ''' </summary>
    Public Sub New()
        Me.mID_DV = 0
        Me.mMA_DV = ""
        Me.mTEN_DV = ""
        Me.mTEN_DV2 = ""
        Me.mDIA_CHI = ""
        Me.mDIA_CHI2 = ""
        Me.mMS_THUE = ""
        Me.mDIEN_THOAI = ""
        Me.mSO_FAX = ""
        Me.mE_MAIL = ""
        Me.mWEB_SITE = ""
        Me.mNGANHANG_SOTK = ""
        Me.mNGANHANG_TEN = ""
        Me.mDAIDIEN_TEN = ""
        Me.mDAIDIEN_CHUCVU = ""
        Me.mDAIDIEN_DIACHI = ""
        Me.mDAIDIEN_DIENTHOAI = ""
        Me.mDAIDIEN_EMAIL = ""
        Me.mGIAO_DICH = False
        Me.mID_QGIA = 0
        Me.mID_TINH = 0
        Me.mID_DV_ME = 0
        Me.mID_DV_QL = 0
        Me.mGID_DV = Nothing
    End Sub
    ''' <summary>
    ''' Sets fields from arguments in the same order as the columns, without validation or null
    ''' checks; GHI_CHU has no argument here and keeps its "" default.
    ''' </summary>
    Public Sub New(ByVal _ID_DV As Integer, ByVal _MA_DV As String, ByVal _TEN_DV As String, ByVal _TEN_DV2 As String, ByVal _DIA_CHI As String, ByVal _DIA_CHI2 As String, ByVal _MS_THUE As String, ByVal _DIEN_THOAI As String, ByVal _SO_FAX As String, ByVal _E_MAIL As String, ByVal _WEB_SITE As String, ByVal _NGANHANG_SOTK As String, ByVal _NGANHANG_TEN As String, ByVal _DAIDIEN_TEN As String, ByVal _DAIDIEN_CHUCVU As String, ByVal _DAIDIEN_DIACHI As String, ByVal _DAIDIEN_DIENTHOAI As String, ByVal _DAIDIEN_EMAIL As String, ByVal _GIAO_DICH As Boolean, ByVal _ID_QGIA As Integer, ByVal _ID_TINH As Integer, ByVal _ID_DV_ME As Integer, ByVal _ID_DV_QL As Integer, ByVal _GID_DV As System.Guid)
        Me.mID_DV = _ID_DV
        Me.mMA_DV = _MA_DV
        Me.mTEN_DV = _TEN_DV
        Me.mTEN_DV2 = _TEN_DV2
        Me.mDIA_CHI = _DIA_CHI
        Me.mDIA_CHI2 = _DIA_CHI2
        Me.mMS_THUE = _MS_THUE
        Me.mDIEN_THOAI = _DIEN_THOAI
        Me.mSO_FAX = _SO_FAX
        Me.mE_MAIL = _E_MAIL
        Me.mWEB_SITE = _WEB_SITE
        Me.mNGANHANG_SOTK = _NGANHANG_SOTK
        Me.mNGANHANG_TEN = _NGANHANG_TEN
        Me.mDAIDIEN_TEN = _DAIDIEN_TEN
        Me.mDAIDIEN_CHUCVU = _DAIDIEN_CHUCVU
        Me.mDAIDIEN_DIACHI = _DAIDIEN_DIACHI
        Me.mDAIDIEN_DIENTHOAI = _DAIDIEN_DIENTHOAI
        Me.mDAIDIEN_EMAIL = _DAIDIEN_EMAIL
        Me.mGIAO_DICH = _GIAO_DICH
        Me.mID_QGIA = _ID_QGIA
        Me.mID_TINH = _ID_TINH
        Me.mID_DV_ME = _ID_DV_ME
        Me.mID_DV_QL = _ID_DV_QL
        Me.mGID_DV = _GID_DV
    End Sub
#End Region
#Region "Property"
    Public Property ID_DV As Integer
        Get
            Return Me.mID_DV
        End Get
        Set(ByVal Value As Integer)
            Me.mID_DV = Value
        End Set
    End Property
    Public Property MA_DV As String
        Get
            Return Me.mMA_DV
        End Get
        Set(ByVal Value As String)
            Me.mMA_DV = Value
        End Set
    End Property
    Public Property TEN_DV As String
        Get
            Return Me.mTEN_DV
        End Get
        Set(ByVal Value As String)
            Me.mTEN_DV = Value
        End Set
    End Property
    Public Property TEN_DV2 As String
        Get
            Return Me.mTEN_DV2
        End Get
        Set(ByVal Value As String)
            Me.mTEN_DV2 = Value
        End Set
    End Property
    Public Property DIA_CHI As String
        Get
            Return Me.mDIA_CHI
        End Get
        Set(ByVal Value As String)
            Me.mDIA_CHI = Value
        End Set
    End Property
    Public Property DIA_CHI2 As String
        Get
            Return Me.mDIA_CHI2
        End Get
        Set(ByVal Value As String)
            Me.mDIA_CHI2 = Value
        End Set
    End Property
    Public Property MS_THUE As String
        Get
            Return Me.mMS_THUE
        End Get
        Set(ByVal Value As String)
            Me.mMS_THUE = Value
        End Set
    End Property
    Public Property DIEN_THOAI As String
        Get
            Return Me.mDIEN_THOAI
        End Get
        Set(ByVal Value As String)
            Me.mDIEN_THOAI = Value
        End Set
    End Property
    Public Property SO_FAX As String
        Get
            Return Me.mSO_FAX
        End Get
        Set(ByVal Value As String)
            Me.mSO_FAX = Value
        End Set
    End Property
    Public Property E_MAIL As String
        Get
            Return Me.mE_MAIL
        End Get
        Set(ByVal Value As String)
            Me.mE_MAIL = Value
        End Set
    End Property
    Public Property WEB_SITE As String
        Get
            Return Me.mWEB_SITE
        End Get
        Set(ByVal Value As String)
            Me.mWEB_SITE = Value
        End Set
    End Property
    Public Property NGANHANG_SOTK As String
        Get
            Return Me.mNGANHANG_SOTK
        End Get
        Set(ByVal Value As String)
            Me.mNGANHANG_SOTK = Value
        End Set
    End Property
    Public Property NGANHANG_TEN As String
        Get
            Return Me.mNGANHANG_TEN
        End Get
        Set(ByVal Value As String)
            Me.mNGANHANG_TEN = Value
        End Set
    End Property
    Public Property DAIDIEN_TEN As String
        Get
            Return Me.mDAIDIEN_TEN
        End Get
        Set(ByVal Value As String)
            Me.mDAIDIEN_TEN = Value
        End Set
    End Property
    Public Property DAIDIEN_CHUCVU As String
        Get
            Return Me.mDAIDIEN_CHUCVU
        End Get
        Set(ByVal Value As String)
            Me.mDAIDIEN_CHUCVU = Value
        End Set
    End Property
    Public Property DAIDIEN_DIACHI As String
        Get
            Return Me.mDAIDIEN_DIACHI
        End Get
        Set(ByVal Value As String)
            Me.mDAIDIEN_DIACHI = Value
        End Set
    End Property
    Public Property DAIDIEN_DIENTHOAI As String
        Get
            Return Me.mDAIDIEN_DIENTHOAI
        End Get
        Set(ByVal Value As String)
            Me.mDAIDIEN_DIENTHOAI = Value
        End Set
    End Property
    Public Property DAIDIEN_EMAIL As String
        Get
            Return Me.mDAIDIEN_EMAIL
        End Get
        Set(ByVal Value As String)
            Me.mDAIDIEN_EMAIL = Value
        End Set
    End Property
    Public Property GIAO_DICH As Boolean
        Get
            Return Me.mGIAO_DICH
        End Get
        Set(ByVal Value As Boolean)
            Me.mGIAO_DICH = Value
        End Set
    End Property
    Public Property ID_QGIA As Integer
        Get
            Return Me.mID_QGIA
        End Get
        Set(ByVal Value As Integer)
            Me.mID_QGIA = Value
        End Set
    End Property
    Public Property ID_TINH As Integer
        Get
            Return Me.mID_TINH
        End Get
        Set(ByVal Value As Integer)
            Me.mID_TINH = Value
        End Set
    End Property
    Public Property ID_DV_ME As Integer
        Get
            Return Me.mID_DV_ME
        End Get
        Set(ByVal Value As Integer)
            Me.mID_DV_ME = Value
        End Set
    End Property
    Public Property ID_DV_QL As Integer
        Get
            Return Me.mID_DV_QL
        End Get
        Set(ByVal Value As Integer)
            Me.mID_DV_QL = Value
        End Set
    End Property
    Public Property GID_DV As Guid
        Get
            Return Me.mGID_DV
        End Get
        Set(ByVal Value As Guid)
            Me.mGID_DV = Value
        End Set
    End Property
    Public Property GHI_CHU As String
        Get
            Return Me.mGHI_CHU
        End Get
        Set(ByVal Value As String)
            Me.mGHI_CHU = Value
        End Set
    End Property

#End Region
#Region "Members"
    ''' <summary>
    ''' Loads one row into this object. When _ID_DV is above zero it wins: Load(7) on an object
    ''' whose ID_DV is 12 reads row 7, and ID_DV becomes 7 after import. Load() or Load(0) reads row
    ''' 12.
    ''' </summary>
    Public Sub Load(Optional ByVal _ID_DV As Integer = 0)
        Dim sFalse As String = "SELECT * FROM [bit1DonVi] WHERE (ID_DV = @ID_DV)"
        Try
            Dim _params(0) As TELDARA.CoreLib.DbParameter
            _params(0) = New TELDARA.CoreLib.DbParameter("@ID_DV", IIf(_ID_DV > 0, _ID_DV, Me.ID_DV))
            Dim _dt As DataTable = Db.LoadTable(sFalse, _params)
            ' If no row matches, every field is cleared, including ID_DV, which becomes 0; a
            ' caller can check ID_DV = 0 after Load to tell "not found".
            If _dt.Rows.Count > 0 Then
                Me.ImportFromDR(_dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As System.Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every column except the key back to the row whose ID_DV equals this object's ID_DV.
    ''' It returns what Db.Execute returns, or 0 if an exception is caught. With ID_DV = 0 the WHERE
    ''' clause matches nothing.
    ''' </summary>
    Public Function Update() As Integer
        Dim iFalse As Integer = 0
        Dim sFalse As String
        sFalse = "UPDATE [bit1DonVi] SET  MA_DV = @MA_DV,  TEN_DV = @TEN_DV,  TEN_DV2 = @TEN_DV2,  DIA_CHI = @DIA_CHI,  DIA_CHI2 = @DIA_CHI2,  MS_THUE = @MS_THUE,  DIEN_THOAI = @DIEN_THOAI,  SO_FAX = @SO_FAX,  E_MAIL = @E_MAIL,  WEB_SITE = @WEB_SITE,  NGANHANG_SOTK = @NGANHANG_SOTK,  NGANHANG_TEN = @NGANHANG_TEN,  DAIDIEN_TEN = @DAIDIEN_TEN,  DAIDIEN_CHUCVU = @DAIDIEN_CHUCVU,  DAIDIEN_DIACHI = @DAIDIEN_DIACHI,  DAIDIEN_DIENTHOAI = @DAIDIEN_DIENTHOAI,  DAIDIEN_EMAIL = @DAIDIEN_EMAIL,  GIAO_DICH = @GIAO_DICH,  ID_QGIA = @ID_QGIA,  ID_TINH = @ID_TINH,  ID_DV_ME = @ID_DV_ME,  ID_DV_QL = @ID_DV_QL,  GID_DV = @GID_DV,  GHI_CHU = @GHI_CHU  WHERE (ID_DV = @ID_DV)"
        Try
            ' 25 slots (indexes 0 to 24): the key plus the 24 columns named in the SET list; the
            ' names must match the @ placeholders in sFalse.
            Dim _params(24) As CoreLib.DbParameter
            _params(0) = New CoreLib.DbParameter("@ID_DV", Me.ID_DV)
            _params(1) = New CoreLib.DbParameter("@MA_DV", Me.MA_DV)
            _params(2) = New CoreLib.DbParameter("@TEN_DV", Me.TEN_DV)
            _params(3) = New CoreLib.DbParameter("@TEN_DV2", Me.TEN_DV2)
            _params(4) = New CoreLib.DbParameter("@DIA_CHI", Me.DIA_CHI)
            _params(5) = New CoreLib.DbParameter("@DIA_CHI2", Me.DIA_CHI2)
            _params(6) = New CoreLib.DbParameter("@MS_THUE", Me.MS_THUE)
            _params(7) = New CoreLib.DbParameter("@DIEN_THOAI", Me.DIEN_THOAI)
            _params(8) = New CoreLib.DbParameter("@SO_FAX", Me.SO_FAX)
            _params(9) = New CoreLib.DbParameter("@E_MAIL", Me.E_MAIL)
            _params(10) = New CoreLib.DbParameter("@WEB_SITE", Me.WEB_SITE)
            _params(11) = New CoreLib.DbParameter("@NGANHANG_SOTK", Me.NGANHANG_SOTK)
            _params(12) = New CoreLib.DbParameter("@NGANHANG_TEN", Me.NGANHANG_TEN)
            _params(13) = New CoreLib.DbParameter("@DAIDIEN_TEN", Me.DAIDIEN_TEN)
            _params(14) = New CoreLib.DbParameter("@DAIDIEN_CHUCVU", Me.DAIDIEN_CHUCVU)
            _params(15) = New CoreLib.DbParameter("@DAIDIEN_DIACHI", Me.DAIDIEN_DIACHI)
            _params(16) = New CoreLib.DbParameter("@DAIDIEN_DIENTHOAI", Me.DAIDIEN_DIENTHOAI)
            _params(17) = New CoreLib.DbParameter("@DAIDIEN_EMAIL", Me.DAIDIEN_EMAIL)
            _params(18) = New CoreLib.DbParameter("@GIAO_DICH", Me.GIAO_DICH)
            _params(19) = New CoreLib.DbParameter("@ID_QGIA", Me.ID_QGIA)
            _params(20) = New CoreLib.DbParameter("@ID_TINH", Me.ID_TINH)
            _params(21) = New CoreLib.DbParameter("@ID_DV_ME", Me.ID_DV_ME)
            _params(22) = New CoreLib.DbParameter("@ID_DV_QL", Me.ID_DV_QL)
            _params(23) = New CoreLib.DbParameter("@GID_DV", Me.GID_DV)
            _params(24) = New CoreLib.DbParameter("@GHI_CHU", Me.GHI_CHU)
            iFalse = Db.Execute(sFalse, _params)
            ' Audit entry is written only after Db.Execute returns without throwing; the ID in the
            ' message is the stored ID_DV, the same one used in the WHERE clause.
            Call CoreLib.LogHelper.SaveToDB(31, "Sửa bản ghi " & "ID_DV=" & ID_DV.ToString, "", "", "", "")
        Catch ex As System.Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            ' Update, Delete and Insert show the error in both ThongBao and Alert; Load, the Exist
            ' checks, ImportFromDR and ResetValue use ThongBao alone.
            Fx.Alert(ex.Message)
        End Try
        Return iFalse
    End Function
    ''' <summary>
    ''' Deletes by the argument when it is above zero, else by the stored ID_DV. The object's fields
    ''' are not cleared afterwards. Returns Db.Execute's result, or 0 after a caught exception.
    ''' </summary>
    Public Function Delete(Optional ByVal _ID_DV As Integer = 0) As Integer
        Dim iFalse As Integer = 0
        Dim sFalse As String = "DELETE FROM [bit1DonVi] WHERE (ID_DV = @ID_DV)"
        Try
            Dim _params(0) As TELDARA.CoreLib.DbParameter
            _params(0) = New TELDARA.CoreLib.DbParameter("@ID_DV", IIf(_ID_DV > 0, _ID_DV, Me.ID_DV))
            iFalse = Db.Execute(sFalse, _params)
            ' Same IIf as the parameter above, so the logged ID is the ID actually sent to the
            ' DELETE.
            Call CoreLib.LogHelper.SaveToDB(40, "Xóa bản ghi " & "ID_DV=" & IIf(_ID_DV > 0, _ID_DV, Me.ID_DV).ToString, "", "", "", "")
        Catch ex As System.Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        Return iFalse
    End Function
    ''' <summary>
    ''' True when at least one row has the chosen ID. A caught exception also returns False, so the
    ''' caller sees a query failure the same way as "not found".
    ''' </summary>
    Public Function Exist(Optional ByVal _ID_DV As Integer = 0) As Boolean
        Dim sFalse As String = "SELECT Count(*) FROM [bit1DonVi] WHERE (ID_DV = @ID_DV)"
        Try
            Dim _params(0) As TELDARA.CoreLib.DbParameter
            _params(0) = New TELDARA.CoreLib.DbParameter("@ID_DV", IIf(_ID_DV > 0, _ID_DV, Me.ID_DV))
            If CInt(Db.ExecuteScalar(sFalse, _params)) > 0 Then
                Return True
            End If
        Catch ex As System.Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Checks whether MA_DV is already used by another row. For example, with ExID_DV = 5, a row 5
    ''' with the same code does not count, but a row 7 with that code returns True. This lets an
    ''' edited record keep its own code. The ID here is used as given, with no fallback to ID_DV.
    ''' </summary>
    Public Function ExistExID(ByVal MA_DV As String, ByVal ExID_DV As Integer) As Boolean
        Dim sFalse As String = "SELECT Count(*) FROM [bit1DonVi] WHERE MA_DV=@MA_DV AND (ID_DV <> @ID_DV)"
        Try
            Dim _params(1) As TELDARA.CoreLib.DbParameter
            _params(0) = New TELDARA.CoreLib.DbParameter("@ID_DV", ExID_DV)
            _params(1) = New TELDARA.CoreLib.DbParameter("@MA_DV", MA_DV)
            If CInt(Db.ExecuteScalar(sFalse, _params)) > 0 Then
                Return True
            End If
        Catch ex As System.Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Copies each column of the row into the matching property, with DBNull giving the same
    ''' default ResetValue uses. Values go in through implicit conversion from Object. If the row
    ''' has no column of a given name, the lookup throws. The catch keeps the columns already
    ''' copied, and later properties keep their old values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1DonVi As DataRow)
        Try
            If Not IsDBNull(drbit1DonVi("ID_DV")) Then
                ID_DV = drbit1DonVi("ID_DV")
            Else
                ID_DV = 0
            End If
            If Not IsDBNull(drbit1DonVi("MA_DV")) Then
                MA_DV = drbit1DonVi("MA_DV")
            Else
                MA_DV = ""
            End If
            If Not IsDBNull(drbit1DonVi("TEN_DV")) Then
                TEN_DV = drbit1DonVi("TEN_DV")
            Else
                TEN_DV = ""
            End If
            If Not IsDBNull(drbit1DonVi("TEN_DV2")) Then
                TEN_DV2 = drbit1DonVi("TEN_DV2")
            Else
                TEN_DV2 = ""
            End If
            If Not IsDBNull(drbit1DonVi("DIA_CHI")) Then
                DIA_CHI = drbit1DonVi("DIA_CHI")
            Else
                DIA_CHI = ""
            End If
            If Not IsDBNull(drbit1DonVi("DIA_CHI2")) Then
                DIA_CHI2 = drbit1DonVi("DIA_CHI2")
            Else
                DIA_CHI2 = ""
            End If
            If Not IsDBNull(drbit1DonVi("MS_THUE")) Then
                MS_THUE = drbit1DonVi("MS_THUE")
            Else
                MS_THUE = ""
            End If
            If Not IsDBNull(drbit1DonVi("DIEN_THOAI")) Then
                DIEN_THOAI = drbit1DonVi("DIEN_THOAI")
            Else
                DIEN_THOAI = ""
            End If
            If Not IsDBNull(drbit1DonVi("SO_FAX")) Then
                SO_FAX = drbit1DonVi("SO_FAX")
            Else
                SO_FAX = ""
            End If
            If Not IsDBNull(drbit1DonVi("E_MAIL")) Then
                E_MAIL = drbit1DonVi("E_MAIL")
            Else
                E_MAIL = ""
            End If
            If Not IsDBNull(drbit1DonVi("WEB_SITE")) Then
                WEB_SITE = drbit1DonVi("WEB_SITE")
            Else
                WEB_SITE = ""
            End If
            If Not IsDBNull(drbit1DonVi("NGANHANG_SOTK")) Then
                NGANHANG_SOTK = drbit1DonVi("NGANHANG_SOTK")
            Else
                NGANHANG_SOTK = ""
            End If
            If Not IsDBNull(drbit1DonVi("NGANHANG_TEN")) Then
                NGANHANG_TEN = drbit1DonVi("NGANHANG_TEN")
            Else
                NGANHANG_TEN = ""
            End If
            If Not IsDBNull(drbit1DonVi("DAIDIEN_TEN")) Then
                DAIDIEN_TEN = drbit1DonVi("DAIDIEN_TEN")
            Else
                DAIDIEN_TEN = ""
            End If
            If Not IsDBNull(drbit1DonVi("DAIDIEN_CHUCVU")) Then
                DAIDIEN_CHUCVU = drbit1DonVi("DAIDIEN_CHUCVU")
            Else
                DAIDIEN_CHUCVU = ""
            End If
            If Not IsDBNull(drbit1DonVi("DAIDIEN_DIACHI")) Then
                DAIDIEN_DIACHI = drbit1DonVi("DAIDIEN_DIACHI")
            Else
                DAIDIEN_DIACHI = ""
            End If
            If Not IsDBNull(drbit1DonVi("DAIDIEN_DIENTHOAI")) Then
                DAIDIEN_DIENTHOAI = drbit1DonVi("DAIDIEN_DIENTHOAI")
            Else
                DAIDIEN_DIENTHOAI = ""
            End If
            If Not IsDBNull(drbit1DonVi("DAIDIEN_EMAIL")) Then
                DAIDIEN_EMAIL = drbit1DonVi("DAIDIEN_EMAIL")
            Else
                DAIDIEN_EMAIL = ""
            End If
            If Not IsDBNull(drbit1DonVi("GIAO_DICH")) Then
                GIAO_DICH = drbit1DonVi("GIAO_DICH")
            Else
                GIAO_DICH = False
            End If
            If Not IsDBNull(drbit1DonVi("ID_QGIA")) Then
                ID_QGIA = drbit1DonVi("ID_QGIA")
            Else
                ID_QGIA = 0
            End If
            If Not IsDBNull(drbit1DonVi("ID_TINH")) Then
                ID_TINH = drbit1DonVi("ID_TINH")
            Else
                ID_TINH = 0
            End If
            If Not IsDBNull(drbit1DonVi("ID_DV_ME")) Then
                ID_DV_ME = drbit1DonVi("ID_DV_ME")
            Else
                ID_DV_ME = 0
            End If
            If Not IsDBNull(drbit1DonVi("ID_DV_QL")) Then
                ID_DV_QL = drbit1DonVi("ID_DV_QL")
            Else
                ID_DV_QL = 0
            End If
            If Not IsDBNull(drbit1DonVi("GID_DV")) Then
                GID_DV = drbit1DonVi("GID_DV")
            Else
                ' Nothing for a Guid is Guid.Empty, the same value ResetValue assigns.
                GID_DV = Nothing
            End If
            If Not IsDBNull(drbit1DonVi("GHI_CHU")) Then
                GHI_CHU = drbit1DonVi("GHI_CHU")
            Else
                GHI_CHU = ""
            End If
        Catch ex As System.Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns every property to its empty value; Load calls it when no row matches.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_DV = 0
            Me.MA_DV = ""
            Me.TEN_DV = ""
            Me.TEN_DV2 = ""
            Me.DIA_CHI = ""
            Me.DIA_CHI2 = ""
            Me.MS_THUE = ""
            Me.DIEN_THOAI = ""
            Me.SO_FAX = ""
            Me.E_MAIL = ""
            Me.WEB_SITE = ""
            Me.NGANHANG_SOTK = ""
            Me.NGANHANG_TEN = ""
            Me.DAIDIEN_TEN = ""
            Me.DAIDIEN_CHUCVU = ""
            Me.DAIDIEN_DIACHI = ""
            Me.DAIDIEN_DIENTHOAI = ""
            Me.DAIDIEN_EMAIL = ""
            Me.GIAO_DICH = False
            Me.ID_QGIA = 0
            Me.ID_TINH = 0
            Me.ID_DV_ME = 0
            Me.ID_DV_QL = 0
            Me.GID_DV = Guid.Empty
            Me.GHI_CHU = ""
        Catch ex As System.Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the current values as a new row; ID_DV is not in the column list, so the database
    ''' assigns it. On success the new ID is stored in ID_DV and the function returns 1, and it
    ''' returns 0 if the insert throws.
    ''' </summary>
    Public Function Insert() As Integer
        Dim iFalse As Integer = 0
        Dim sFalse As String
        ' The trailing SELECT returns the identity value the INSERT created, or 0 through IsNULL
        ' when there is none, as the single scalar result.
        sFalse = "INSERT INTO [bit1DonVi] (MA_DV, TEN_DV, TEN_DV2, DIA_CHI, DIA_CHI2, MS_THUE, DIEN_THOAI, SO_FAX, E_MAIL, WEB_SITE, NGANHANG_SOTK, NGANHANG_TEN, DAIDIEN_TEN, DAIDIEN_CHUCVU, DAIDIEN_DIACHI, DAIDIEN_DIENTHOAI, DAIDIEN_EMAIL, GIAO_DICH, ID_QGIA, ID_TINH, ID_DV_ME, ID_DV_QL, GID_DV,GHI_CHU)  VALUES (@MA_DV, @TEN_DV, @TEN_DV2, @DIA_CHI, @DIA_CHI2, @MS_THUE, @DIEN_THOAI, @SO_FAX, @E_MAIL, @WEB_SITE, @NGANHANG_SOTK, @NGANHANG_TEN, @DAIDIEN_TEN, @DAIDIEN_CHUCVU, @DAIDIEN_DIACHI, @DAIDIEN_DIENTHOAI, @DAIDIEN_EMAIL, @GIAO_DICH, @ID_QGIA, @ID_TINH, @ID_DV_ME, @ID_DV_QL, @GID_DV,@GHI_CHU);SELECT IsNULL(@@IDENTITY,0)"
        Try
            Dim _params(23) As CoreLib.DbParameter
            _params(0) = New CoreLib.DbParameter("@MA_DV", Me.MA_DV)
            _params(1) = New CoreLib.DbParameter("@TEN_DV", Me.TEN_DV)
            _params(2) = New CoreLib.DbParameter("@TEN_DV2", Me.TEN_DV2)
            _params(3) = New CoreLib.DbParameter("@DIA_CHI", Me.DIA_CHI)
            _params(4) = New CoreLib.DbParameter("@DIA_CHI2", Me.DIA_CHI2)
            _params(5) = New CoreLib.DbParameter("@MS_THUE", Me.MS_THUE)
            _params(6) = New CoreLib.DbParameter("@DIEN_THOAI", Me.DIEN_THOAI)
            _params(7) = New CoreLib.DbParameter("@SO_FAX", Me.SO_FAX)
            _params(8) = New CoreLib.DbParameter("@E_MAIL", Me.E_MAIL)
            _params(9) = New CoreLib.DbParameter("@WEB_SITE", Me.WEB_SITE)
            _params(10) = New CoreLib.DbParameter("@NGANHANG_SOTK", Me.NGANHANG_SOTK)
            _params(11) = New CoreLib.DbParameter("@NGANHANG_TEN", Me.NGANHANG_TEN)
            _params(12) = New CoreLib.DbParameter("@DAIDIEN_TEN", Me.DAIDIEN_TEN)
            _params(13) = New CoreLib.DbParameter("@DAIDIEN_CHUCVU", Me.DAIDIEN_CHUCVU)
            _params(14) = New CoreLib.DbParameter("@DAIDIEN_DIACHI", Me.DAIDIEN_DIACHI)
            _params(15) = New CoreLib.DbParameter("@DAIDIEN_DIENTHOAI", Me.DAIDIEN_DIENTHOAI)
            _params(16) = New CoreLib.DbParameter("@DAIDIEN_EMAIL", Me.DAIDIEN_EMAIL)
            _params(17) = New CoreLib.DbParameter("@GIAO_DICH", Me.GIAO_DICH)
            _params(18) = New CoreLib.DbParameter("@ID_QGIA", Me.ID_QGIA)
            _params(19) = New CoreLib.DbParameter("@ID_TINH", Me.ID_TINH)
            _params(20) = New CoreLib.DbParameter("@ID_DV_ME", Me.ID_DV_ME)
            _params(21) = New CoreLib.DbParameter("@ID_DV_QL", Me.ID_DV_QL)
            _params(22) = New CoreLib.DbParameter("@GID_DV", Me.GID_DV)
            _params(23) = New CoreLib.DbParameter("@GHI_CHU", Me.GHI_CHU)
            ' The scalar holds the new ID, which goes straight into the field; iFalse is then
            ' reused as the success flag, so callers get 1 rather than the ID.
            iFalse = CInt(Db.ExecuteScalar(sFalse, _params))
            Me.mID_DV = iFalse
            iFalse = 1
            ' iFalse is already 1 here, so if this audit call throws, the catch still returns 1
            ' and ID_DV keeps the new ID.
            Call CoreLib.LogHelper.SaveToDB(21, "Thêm mới bản ghi " & "ID_DV=" & ID_DV.ToString, "", "", "", "")
        Catch ex As System.Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        Return iFalse
    End Function

#End Region
    ''' <summary>
    ''' Name passed to CompareChanged and used to build the localization config name in
    ''' LocalizedData; the SQL strings name the table directly and do not read it.
    ''' </summary>
    Private m_TableName As String = "bit1DonVi"
    Public Property TableName As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property
    ''' <summary>
    ''' The getter overwrites this field with a fresh LoadTable() result on each read, so a value
    ''' given to the setter is replaced the next time DataSource is read.
    ''' </summary>
    Private m_DataSource As DataTable = Nothing
    Public Property DataSource As DataTable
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
    ''' Column added to cached lists when localization is on; when unset or set to "", it falls back
    ''' to "TEN_DV_Localized".
    ''' </summary>
    Public Property LocalizedName As String
        Get
            If String.IsNullOrEmpty(m_LocalizedName) Then
                m_LocalizedName = String.Format("{0}_Localized", "TEN_DV")
            End If
            Return m_LocalizedName
        End Get
        Set(ByVal value As String)
            m_LocalizedName = value
        End Set
    End Property
    ''' <summary>
    ''' Returns all rows ordered by MA_DV and keeps them in DefaultCache under the string form of
    ''' the query's hash code. The database is read only when nothing is cached or CompareChanged
    ''' for that key and TableName returns a negative value. After a reload, CommitChanged marks the
    ''' key as refreshed.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sTable As String = "SELECT * FROM [bit1DonVi] ORDER BY MA_DV"
        Dim rt As DataTable = Nothing
        Try
            Dim key As String = sTable.GetHashCode
            rt = TELDARA.CoreLib.DefaultCache.GetCache(key)
            If rt Is Nothing OrElse (rt IsNot Nothing And TELDARA.CoreLib.Db.CompareChanged(key, TableName) < 0) Then
                rt = TELDARA.CoreLib.Db.LoadTable(sTable)
                ' The localized column is added only in a non-zero language mode and only when the
                ' table does not have it yet, so a table that already has the column is not mapped
                ' again.
                If TELDARA.CoreLib.App.LanguageMode <> 0 Then
                    If rt.Columns.IndexOf(LocalizedName) < 0 Then
                        Dim newColumn As New DataColumn(LocalizedName, GetType(String))
                        rt.Columns.Add(newColumn)
                        LocalizedData(rt, "ID_DV", String.Format("Name:{0}", LocalizedName), TELDARA.CoreLib.App.LanguageMode)
                    End If
                End If
                TELDARA.CoreLib.DefaultCache.SetCache(key, rt)
                TELDARA.CoreLib.DefaultCache.CommitChanged(key)
            End If
            If rt IsNot Nothing Then
                ' Clears any row filter left on the returned table's default view before it is
                ' handed out.
                rt.DefaultView.RowFilter = ""
            End If
        Catch ex As System.Exception
            TELDARA.LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex)
            TELDARA.CoreLib.Fx.ThongBao(TELDARA.CoreLib.App.Message_Error & ex.Message)
        End Try
        Return rt
    End Function
    ''' <summary>
    ''' Bit flags combined with And in LoadTable: 1 selects the rows the current user may see, and 2
    ''' keeps only rows with GIAO_DICH = 1. UserRightGiaoDich (3) applies both.
    ''' </summary>
    Public Enum LoadingEnum
        All = 0
        UserRight = 1
        GiaoDich = 2
        UserRightGiaoDich = 3
        ' the names the report forms use: every unit, or the units the user manages
        TatCa = 0
        ''' <summary>
        ''' Flat, Tree and Load_BanDau also equal 0, so they load the same rows as All.
        ''' </summary>
        Flat = 0
        Tree = 0
        Load_BanDau = 0
        ''' <summary>
        ''' QuanLy equals UserRight, so both load from the per-user function.
        ''' </summary>
        QuanLy = 1
    End Enum
    ''' <summary>
    ''' Builds the query from the flags and then caches the result the same way as LoadTable(). For
    ''' example, flag 3 gives "SELECT * FROM dbo.fnUserRightDonViFull(&lt;user id&gt;) WHERE
    ''' GIAO_DICH = 1 ORDER BY MA_DV".
    ''' </summary>
    Public Function LoadTable(loadingType As LoadingEnum, Optional DataFields As String = "*") As DataTable
        Dim sTable As String = "SELECT " & DataFields & " FROM dbo.bit1DonVi"
        ' With the UserRight bit, the per-user function takes the place of the table, and the
        ' current SessionHelper.UserID is placed directly into the SQL text.
        If (loadingType And LoadingEnum.UserRight) = LoadingEnum.UserRight Then
            sTable = "SELECT " & DataFields & " FROM dbo.fnUserRightDonViFull(" & SessionHelper.UserID & ")"
        End If
        ' The masked value is converted to Boolean, so any non-zero result (2 or 3) adds the
        ' filter.
        If (loadingType And LoadingEnum.GiaoDich) Then
            sTable &= " WHERE GIAO_DICH = 1"
        End If
        sTable &= " ORDER BY MA_DV"
        Dim rt As DataTable = Nothing
        Try
            ' The key is the hash of the final SQL text, so each user ID, flag combination and
            ' DataFields value has its own cache entry, separate from the one LoadTable() uses.
            Dim key As String = sTable.GetHashCode
            rt = TELDARA.CoreLib.DefaultCache.GetCache(key)
            If rt Is Nothing OrElse (rt IsNot Nothing And TELDARA.CoreLib.Db.CompareChanged(key, TableName) < 0) Then
                rt = TELDARA.CoreLib.Db.LoadTable(sTable)
                If TELDARA.CoreLib.App.LanguageMode <> 0 Then
                    If rt.Columns.IndexOf(LocalizedName) < 0 Then
                        Dim newColumn As New DataColumn(LocalizedName, GetType(String))
                        rt.Columns.Add(newColumn)
                        LocalizedData(rt, "ID_DV", String.Format("Name:{0}", LocalizedName), TELDARA.CoreLib.App.LanguageMode)
                    End If
                End If
                TELDARA.CoreLib.DefaultCache.SetCache(key, rt)
                TELDARA.CoreLib.DefaultCache.CommitChanged(key)
            End If
            If rt IsNot Nothing Then
                rt.DefaultView.RowFilter = ""
            End If
        Catch ex As System.Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return rt
    End Function
    ''' <summary>
    ''' Adds one mapping, from sourceColumn to the "{TableName}_Localized" config keyed on "Id", and
    ''' has Db.MappingDataTable apply it to sourceTable. The guard reads App.LanguageMode, while the
    ''' languageMode argument is only passed on to the mapping call.
    ''' </summary>
    Public Sub LocalizedData(sourceTable As DataTable, sourceColumn As String, transformMappings As String, languageMode As Integer)
        If TELDARA.CoreLib.App.LanguageMode <> 0 Then
            Dim listinfo As New List(Of TELDARA.CoreLib.MappingInfo)
            listinfo.Add(TELDARA.CoreLib.Db.CreateLocalizationConfig(String.Format("{0}_Localized", TableName), "Id", sourceColumn, transformMappings))
            TELDARA.CoreLib.Db.MappingDataTable(sourceTable, listinfo, languageMode)
        End If
    End Sub
End Class
