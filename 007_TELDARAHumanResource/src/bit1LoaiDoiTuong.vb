' Holds one object-type record, an integer key and a name, and moves it to and from the database
' using SQL text, parameter names and column names taken from SQLS, ParamName and ColumnName. Load
' fills the fields from the first returned row through ImportFromDR, or clears them with
' ResetValue when no row comes back, and LoadTable returns every row. Insert, Update and Delete
' send the current fields, write an audit entry through LogHelper and rethrow on failure. Exist
' and ExistExID turn a scalar count into a Boolean. Each database method logs and alerts on error,
' and the load and existence methods then swallow the exception.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Windows.Forms
Public Class bit1LoaiDoiTuong
#Region "Properties"
    'Private Columns
    Private m_ID_LOAI_DT As Int32
    Private m_TEN_LOAI_DT As String

    Public Property ID_LOAI_DT() As Integer
        Get
            Return m_ID_LOAI_DT
        End Get
        Set(ByVal Value As Integer)
            m_ID_LOAI_DT = Value
        End Set
    End Property
    Public Property TEN_LOAI_DT() As String
        Get
            Return m_TEN_LOAI_DT
        End Get
        Set(ByVal Value As String)
            m_TEN_LOAI_DT = Value
        End Set
    End Property

#End Region


#Region "Constructor"
    ''' <summary>
    ''' Starts with key 0 and an empty name, the same state ResetValue produces, so a fresh object
    ''' and a not-found Load look alike.
    ''' </summary>
    Sub New()
        MyBase.New()

        Me.m_ID_LOAI_DT = 0
        Me.m_TEN_LOAI_DT = ""
    End Sub
    Sub New(ByVal ID_LOAI_DT As Integer, ByVal TEN_LOAI_DT As String)
        MyBase.New()

        Me.m_ID_LOAI_DT = ID_LOAI_DT
        Me.m_TEN_LOAI_DT = TEN_LOAI_DT

    End Sub

#End Region

#Region "Public Methods"

#Region "LOADING INFORMATION"
    ''' <summary>
    ''' An argument of 0 or less falls back to the object's own key: with ID_LOAI_DT = 7, Load()
    ''' queries 7, while Load(3) queries 3 and changes ID_LOAI_DT only once the row is imported. If
    ''' the query throws, the fields keep their previous values.
    ''' </summary>
    Public Overloads Sub Load(Optional ByVal ID_LOAI_DT As Integer = 0)
        Try
            Dim sSQL As String = SQLS.bit1LoaiDoiTuong_Load
            Dim objParam(0) As DbParameter
            objParam(0) = New DbParameter(ParamName.ID_LOAI_DT, IIf(ID_LOAI_DT > 0, ID_LOAI_DT, Me.ID_LOAI_DT), False)
            Dim dt As DataTable = Db.LoadTable(sSQL, objParam, False)
            ' Only the first row is used; an empty result resets the object rather than leaving
            ' stale values.
            If dt.Rows.Count > 0 Then
                Me.ImportFromDR(dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the query fails, so callers must check before binding the result.
    ''' </summary>
    Public Overloads Function LoadTable() As DataTable
        Dim dt As DataTable = Nothing
        Dim sSQL As String = SQLS.bit1LoaiDoiTuong_LoadTable

        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return dt
    End Function

#End Region


#Region "INSERT, UPDATE, DELETE AND EXIST BASE SQL"
    ''' <summary>
    ''' Only the name is sent; the key is read afterwards by a separate scalar query and written
    ''' back into ID_LOAI_DT, so the audit text carries the new key.
    ''' </summary>
    Public Overloads Function Insert() As Int32
        Dim nResult As Integer = 0
        Dim sSQL As String = SQLS.bit1LoaiDoiTuong_Insert

        Try
            Dim objParam(0) As DbParameter

            objParam(0) = New DbParameter(ParamName.TEN_LOAI_DT, Me.TEN_LOAI_DT, False)

            nResult = Db.Execute(sSQL, objParam, False)
            ' The insert has already run here, so an exception from this query or from CInt is
            ' reported after the row exists.
            Me.ID_LOAI_DT = CInt(Db.ExecuteScalar(SQLS.bit1LoaiDoiTuong_GetNewIDLoaiDT, False))

            LogHelper.SaveToDB(TELDARALogEvents.Insert, "Thêm loại đối tượng " & Me.ID_LOAI_DT, "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Only the message is passed on, so the caller gets a plain Exception without the
            ' original type or stack trace, after the alert has already been shown.
            Throw New Exception(ex.Message)
        End Try

        Return nResult
    End Function
    ''' <summary>
    ''' Unlike Load and Delete, there is no key argument: the row is chosen by the object's current
    ''' ID_LOAI_DT, so set or load it first.
    ''' </summary>
    Public Overloads Function Update() As Int32
        Dim nResult As Integer = 0
        Dim sSQL As String = SQLS.bit1LoaiDoiTuong_Update
        Try
            Dim objParam(1) As DbParameter
            objParam(0) = New DbParameter(ParamName.ID_LOAI_DT, Me.ID_LOAI_DT, False)
            objParam(1) = New DbParameter(ParamName.TEN_LOAI_DT, Me.TEN_LOAI_DT, False)

            nResult = Db.Execute(sSQL, objParam, False)

            LogHelper.SaveToDB(TELDARALogEvents.Update, "Sửa loại đối tượng " & Me.ID_LOAI_DT, "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return nResult
    End Function
    ''' <summary>
    ''' Uses the same fallback as Load, and the audit text repeats it so the logged key matches the
    ''' deleted one. The object's fields are left unchanged after the delete.
    ''' </summary>
    Public Overloads Function Delete(Optional ByVal ID_LOAI_DT As Integer = 0) As Integer
        Dim nResult As Integer = 0
        Dim sSQL As String = SQLS.bit1LoaiDoiTuong_Delete
        Try
            Dim objParam(0) As DbParameter
            objParam(0) = New DbParameter(ParamName.ID_LOAI_DT, IIf(ID_LOAI_DT > 0, ID_LOAI_DT, Me.ID_LOAI_DT), False)

            nResult = Db.Execute(sSQL, objParam, False)

            LogHelper.SaveToDB(TELDARALogEvents.Delete, "Xóa loại đối tượng " & CInt(IIf(ID_LOAI_DT > 0, ID_LOAI_DT, Me.ID_LOAI_DT)), "", "", "", "")

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return nResult
    End Function
    ''' <summary>
    ''' True only when the scalar is above 0. A failed query also returns False, so an error cannot
    ''' be told apart from a missing key.
    ''' </summary>
    Public Overloads Function Exist(Optional ByVal ID_LOAI_DT As Integer = 0) As Boolean
        Dim nResult As Integer = 0
        Dim sSQL As String = SQLS.bit1LoaiDoiTuong_Exist
        Try
            Dim objParam(0) As DbParameter
            objParam(0) = New DbParameter(ParamName.ID_LOAI_DT, IIf(ID_LOAI_DT > 0, ID_LOAI_DT, Me.ID_LOAI_DT), False)

            nResult = CInt(Db.ExecuteScalar(sSQL, objParam, False))
            If nResult > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    Public Overloads Function ExistExID(Optional ByVal ID_LOAI_DT As Integer = 0, _
                        Optional ByVal ExID_LOAI_DT As Integer = 0) As Boolean
        Dim nResult As Integer = 0
        Dim sSQL As String = SQLS.bit1LoaiDoiTuong_ExistExID
        Try
            Dim objParam(1) As DbParameter
            objParam(0) = New DbParameter(ParamName.ID_LOAI_DT, IIf(ID_LOAI_DT > 0, ID_LOAI_DT, Me.ID_LOAI_DT), False)
            ' Both arguments fall back to the object's own key, so ExistExID(5) sends 5 and
            ' ID_LOAI_DT, and ExistExID() sends ID_LOAI_DT twice.
            objParam(1) = New DbParameter(ParamName.ExID_LOAI_DT, IIf(ExID_LOAI_DT > 0, ExID_LOAI_DT, Me.ID_LOAI_DT), False)

            nResult = CInt(Db.ExecuteScalar(sSQL, objParam, False))
            If nResult > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

#End Region

    ''' <summary>
    ''' A DBNull in either column becomes 0 or an empty string. Fields are assigned in order, so if
    ''' the name read throws, the new key has already been stored.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1LoaiDoiTuong As DataRow)

        Try
            If IsDBNull(drbit1LoaiDoiTuong(ColumnName.ID_LOAI_DT)) Then
                Me.ID_LOAI_DT = 0
            Else
                Me.ID_LOAI_DT = CInt(drbit1LoaiDoiTuong(ColumnName.ID_LOAI_DT))
            End If
            If IsDBNull(drbit1LoaiDoiTuong(ColumnName.TEN_LOAI_DT)) Then
                Me.TEN_LOAI_DT = ""
            Else
                Me.TEN_LOAI_DT = CType(drbit1LoaiDoiTuong(ColumnName.TEN_LOAI_DT), String)
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' Puts the object back into the state the default constructor gives.
    ''' </summary>
    Public Sub ResetValue()
        Try

            Me.ID_LOAI_DT = 0

            Me.TEN_LOAI_DT = ""

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

#End Region


End Class
