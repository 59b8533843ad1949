' Holds the five column values of one record (ID_CDCS, MA_CDCS, TEN_CDCS, HUONG_CDCS, GHI_CHU) and
' moves them to and from the database through Db, using SQL text and parameter names stored in
' My.Resources. Load fetches one row by key and hands it to ImportFromDR, or calls ResetValue when
' nothing matches. Insert, Update and Delete send the current field values and then write an audit
' entry through LogHelper.SaveToDB. Exist and ExistExID count matches on MA_CDCS. Every method
' logs errors and shows an alert. Insert, Update and Delete then rethrow, while Load, LoadTable,
' Exist and ExistExID return a default instead.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.LogManager
Imports System.Reflection

''' <summary>
''' Class chứa nội dung truy vấn dữ liệu trên bảng [bit1CheDoChinhSach]
''' </summary>
Public Class bit1CheDoChinhSach
#Region "Properties"
    ''' <summary>
    ''' Key value; 0 is the unset state set by the parameterless constructor and ResetValue, and
    ''' Load and Delete fall back to it when given no positive argument.
    ''' </summary>
    Dim _ID_CDCS As Integer
    Public Property ID_CDCS As Integer
        Get
            Return _ID_CDCS
        End Get
        Set(value As Integer)
            _ID_CDCS = value
        End Set
    End Property

    Dim _MA_CDCS As String
    Public Property MA_CDCS As String
        Get
            Return _MA_CDCS
        End Get
        Set(value As String)
            _MA_CDCS = value
        End Set
    End Property

    Dim _TEN_CDCS As String
    Public Property TEN_CDCS As String
        Get
            Return _TEN_CDCS
        End Get
        Set(value As String)
            _TEN_CDCS = value
        End Set
    End Property

    Dim _HUONG_CDCS As String
    Public Property HUONG_CDCS As String
        Get
            Return _HUONG_CDCS
        End Get
        Set(value As String)
            _HUONG_CDCS = value
        End Set
    End Property

    Dim _GHI_CHU As String
    Public Property GHI_CHU As String
        Get
            Return _GHI_CHU
        End Get
        Set(value As String)
            _GHI_CHU = value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' Strings start as empty rather than Nothing, so Insert, Update and Delete can call
    ''' MA_CDCS.ToString on a fresh object.
    ''' </summary>
    Public Sub New()
        _ID_CDCS = 0
        _MA_CDCS = ""
        _TEN_CDCS = ""
        _HUONG_CDCS = ""
        _GHI_CHU = ""
    End Sub

    Public Sub New(ID_CDCS As Integer, MA_CDCS As String, TEN_CDCS As String, HUONG_CDCS As String, GHI_CHU As String)
        _ID_CDCS = ID_CDCS
        _MA_CDCS = MA_CDCS
        _TEN_CDCS = TEN_CDCS
        _HUONG_CDCS = HUONG_CDCS
        _GHI_CHU = GHI_CHU
    End Sub

    ''' <summary>
    ''' Hàm nhận dữ liệu theo khóa chính
    ''' </summary>
    Public Sub Load(Optional ByVal ID_CDCS As Integer = 0)
        Dim dt As DataTable
        Dim sSql As String = My.Resources.bit1CheDoChinhSach_Load
        Try
            Dim zParameters(0) As DbParameter
            ' A positive argument wins; otherwise the instance key is used, e.g. Load(7) queries
            ' 7, while Load() with ID_CDCS = 12 queries 12. IIf evaluates both branches and passes
            ' an Object.
            zParameters(0) = New DbParameter(My.Resources.ID_CDCS, IIf(ID_CDCS > 0, ID_CDCS, Me.ID_CDCS), False)
            dt = Db.LoadTable(sSql, zParameters, False)

            ' Only the first returned row is imported. With no rows the fields are cleared, so
            ' values from an earlier load never survive a miss.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0)) 'Ok
            Else
                ResetValue() 'Ok
            End If
        Catch ex As Exception
            ' On failure the fields keep whatever values they had before the call.
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Hàm nhận bảng dữ liệu
    ''' </summary>
    Public Function LoadTable() As DataTable
        ' Stays Nothing if the query fails, so callers must check for Nothing before using the
        ' table.
        Dim dt As DataTable = Nothing
        Dim sSql As String = My.Resources.bit1CheDoChinhSach_LoadTable
        Try
            dt = Db.LoadTable(sSql, False)

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Hàm thêm dữ liệu
    ''' </summary>
    Public Function Insert() As Integer
        Dim rs As Integer = 0
        Dim sSql As String = My.Resources.bit1CheDoChinhSach_Insert
        Try
            ' No key is sent; the new key is read back afterwards.
            Dim zParameters(3) As DbParameter
            zParameters(0) = New DbParameter(My.Resources.MA_CDCS, Me.MA_CDCS, False)
            zParameters(1) = New DbParameter(My.Resources.TEN_CDCS, Me.TEN_CDCS, False)
            zParameters(2) = New DbParameter(My.Resources.HUONG_CDCS, Me.HUONG_CDCS, False)
            zParameters(3) = New DbParameter(My.Resources.GHI_CHU, Me.GHI_CHU, False)
            rs = Db.Execute(sSql, zParameters, False)
            ' A second scalar query fills ID_CDCS, so the same object can go straight on to Update
            ' or Delete after Insert.
            Me.ID_CDCS = CInt(Db.ExecuteScalar(My.Resources.bit1CheDoChinhSach_getNewID, False))
            ' Audit action code 21, with the message resource followed by the record code.
            LogHelper.SaveToDB(21, My.Resources.ThemMoiChinhSach & Me.MA_CDCS.ToString, "", "", "", "")


        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The caller gets a plain Exception that carries only the message text, after the user
            ' has already seen the alert.
            Throw New Exception(ex.Message)
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Hàm cập nhật dữ liệu
    ''' </summary>
    Public Function Update() As Integer
        Dim rs As Integer = 0
        Dim sSql As String = My.Resources.bit1CheDoChinhSach_Update
        Try
            Dim zParameters(4) As DbParameter
            ' The row is chosen by the instance key and all four data columns are overwritten, so
            ' every field should be loaded or set before calling.
            zParameters(0) = New DbParameter(My.Resources.ID_CDCS, Me.ID_CDCS, False)
            zParameters(1) = New DbParameter(My.Resources.MA_CDCS, Me.MA_CDCS, False)
            zParameters(2) = New DbParameter(My.Resources.TEN_CDCS, Me.TEN_CDCS, False)
            zParameters(3) = New DbParameter(My.Resources.HUONG_CDCS, Me.HUONG_CDCS, False)
            zParameters(4) = New DbParameter(My.Resources.GHI_CHU, Me.GHI_CHU, False)

            rs = Db.Execute(sSql, zParameters, False)
            ' Audit action code 31, written only after the update statement succeeds.
            LogHelper.SaveToDB(31, My.Resources.CapNhatChinhSach & Me.MA_CDCS.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Hàm xóa dữ liệu
    ''' </summary>
    Public Function Delete(Optional ByVal ID_CDCS As Integer = 0) As Integer
        Dim rs As Integer = 0
        Dim sSql As String = My.Resources.bit1CheDoChinhSach_Delete
        Try
            Dim zParameters(0) As DbParameter
            ' Uses the same key fallback as Load: a positive argument, otherwise the instance
            ' ID_CDCS.
            zParameters(0) = New DbParameter(My.Resources.ID_CDCS, IIf(ID_CDCS > 0, ID_CDCS, Me.ID_CDCS), False)
            rs = Db.Execute(sSql, zParameters, False)
            ' Audit action code 40. The message text is built from the instance MA_CDCS.
            LogHelper.SaveToDB(40, My.Resources.XoaChinhSach & Me.MA_CDCS.ToString, "", "", "", "")


        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Hàm kiểm tra tồn tại theo Mã CDCS
    ''' </summary>
    Public Function Exist(Optional ByVal MA_CDCS As String = "") As Boolean
        Dim sSql As String = My.Resources.bit1CheDoChinhSach_Exist
        Try
            Dim zParameters(0) As DbParameter
            ' An empty argument falls back to the instance code, e.g. Exist() with MA_CDCS = "A01"
            ' checks "A01". An empty code therefore cannot be checked explicitly.
            zParameters(0) = New DbParameter(My.Resources.MA_CDCS, IIf(MA_CDCS <> "", MA_CDCS, Me.MA_CDCS), False)
            ' The scalar result is converted with CInt and any value above zero counts as a match.
            ' A query error also ends in False, so it looks the same as not found.
            If CInt(Db.ExecuteScalar(sSql, zParameters, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Hàm kiểm tra tồn tại theo Mã CDCS với ID_CDCS
    ''' </summary>
    Public Function ExistExID(Optional ByVal MA_CDCS As String = "", Optional ByVal ExID_CDCS As Integer = 0) As Boolean
        Dim sSql As String = My.Resources.bit1CheDoChinhSach_ExistExID
        Try
            Dim zParameters(1) As DbParameter
            zParameters(0) = New DbParameter(My.Resources.MA_CDCS, IIf(MA_CDCS <> "", MA_CDCS, Me.MA_CDCS), False)
            ' A positive ExID_CDCS is sent; otherwise the instance ID_CDCS property goes in its
            ' place.
            zParameters(1) = New DbParameter(My.Resources.ID_CDCS, IIf(ExID_CDCS > 0, ExID_CDCS, ID_CDCS), False)
            If CInt(Db.ExecuteScalar(sSql, zParameters, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
#End Region

#Region "Custom Methods"

    ''' <summary>
    ''' Maps each column by its resource name, turning DBNull into 0 or "" and otherwise converting
    ''' with CInt or CStr. If a column is missing or a conversion fails, the fields assigned before
    ''' it keep their new values and the rest keep their old ones.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1CheDoChinhSach As DataRow)
        Try
            If IsDBNull(drbit1CheDoChinhSach(My.Resources.ID_CDCS)) Then
                ID_CDCS = 0
            Else
                ID_CDCS = CInt(drbit1CheDoChinhSach(My.Resources.ID_CDCS))
            End If

            If IsDBNull(drbit1CheDoChinhSach(My.Resources.MA_CDCS)) Then
                MA_CDCS = ""
            Else
                MA_CDCS = CStr(drbit1CheDoChinhSach(My.Resources.MA_CDCS))
            End If

            If IsDBNull(drbit1CheDoChinhSach(My.Resources.TEN_CDCS)) Then
                TEN_CDCS = ""
            Else
                TEN_CDCS = CStr(drbit1CheDoChinhSach(My.Resources.TEN_CDCS))
            End If

            If IsDBNull(drbit1CheDoChinhSach(My.Resources.HUONG_CDCS)) Then
                HUONG_CDCS = ""
            Else
                HUONG_CDCS = CStr(drbit1CheDoChinhSach(My.Resources.HUONG_CDCS))
            End If

            If IsDBNull(drbit1CheDoChinhSach(My.Resources.GHI_CHU)) Then
                GHI_CHU = ""
            Else
                GHI_CHU = CStr(drbit1CheDoChinhSach(My.Resources.GHI_CHU))
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Restores the same defaults as the parameterless constructor. Load calls this when no row
    ''' matches the key.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_CDCS = 0
            MA_CDCS = ""
            TEN_CDCS = ""
            HUONG_CDCS = ""
            GHI_CHU = ""
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
#End Region

End Class
