' Each instance holds one row of the bit1LoaiHopDongNhanSu table (an ID, a code and a name) and
' moves it to and from the database through stored procedures called via Db. Load fills the
' instance through ImportFromDR or ResetValue, and Insert, Update and Delete send its current
' fields back. Insert, Update and Delete record an action code with LogHelper and rethrow errors,
' while the read methods only log and alert, then return Nothing, False or unchanged fields.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class bit1LoaiHopDongNhanSu

#Region " Member Variables "
    Private m_ID_HDONG As Integer
    Private m_MA_HDONG As String
    Private m_TEN_HDONG As String
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Sets the same defaults as ResetValue (0 and empty strings), so a new instance and a cleared
    ''' one look alike.
    ''' </summary>
    Public Sub New()

        m_ID_HDONG = 0
        m_MA_HDONG = ""
        m_TEN_HDONG = ""

    End Sub
    Public Sub New(ByVal ID_HDONG As Integer, ByVal MA_HDONG As String, ByVal TEN_HDONG As String)

        m_ID_HDONG = ID_HDONG
        m_MA_HDONG = MA_HDONG
        m_TEN_HDONG = TEN_HDONG

    End Sub
#End Region

#Region " Properties "
    Public Property ID_HDONG() As Integer
        Get
            Return Me.m_ID_HDONG
        End Get
        Set(ByVal Value As Integer)
            m_ID_HDONG = Value
        End Set
    End Property
    Public Property MA_HDONG() As String
        Get
            Return Me.m_MA_HDONG
        End Get
        Set(ByVal Value As String)
            m_MA_HDONG = Value
        End Set
    End Property
    Public Property TEN_HDONG() As String
        Get
            Return Me.m_TEN_HDONG
        End Get
        Set(ByVal Value As String)
            m_TEN_HDONG = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    '''************************************************************************************
    ''' <summary>
    ''' Load certain row using primary key.
    ''' </summary>
    '''************************************************************************************
    Public Sub Load(Optional ByVal ID_HDONG As Integer = 0)
        Dim ls_sp As String = "spd_pub_select_bit1LoaiHopDongNhanSu"
        Try
            Dim oParams(0) As DbParameter
            ' IIf falls back to the instance's own ID whenever the argument is zero or negative,
            ' so Load() reloads the current row; for example, with ID_HDONG = 7 both Load() and
            ' Load(0) send 7.
            oParams(0) = New DbParameter("@ID_HDONG", IIf(ID_HDONG > 0, ID_HDONG, Me.ID_HDONG), False)
            Dim data As DataTable = Db.LoadTable(ls_sp, oParams, False)
            ' Only the first returned row is used; an empty result clears the fields instead of
            ' leaving stale values. If the call throws, the fields keep whatever they held before.
            If data.Rows.Count > 0 Then
                Me.ImportFromDR(data.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

    End Sub
    Public Function LoadTable() As DataTable
        Dim ls_sp As String
        Dim moTable As DataTable

        ls_sp = "spd_pub_select_bit1LoaiHopDongNhanSu"
        moTable = Nothing
        Try
            moTable = Db.LoadTable(ls_sp, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return moTable
    End Function
    Public Function Insert() As Integer
        Dim liRes As Integer
        Dim ls_sp As String
        liRes = 0
        ls_sp = "spd_pub_ins_bit1LoaiHopDongNhanSu"
        Try
            Dim oParams(1) As DbParameter
            oParams(0) = New DbParameter("@MA_HDONG", Me.MA_HDONG, False)
            oParams(1) = New DbParameter("@TEN_HDONG", Me.TEN_HDONG, False)
            liRes = Db.Execute(ls_sp, oParams, False)

            ' Reads @@IDENTITY right after the insert so the instance takes the ID the database
            ' generated; in SQL Server this is the last identity value made in the same session.
            Me.ID_HDONG = CInt(Db.ExecuteScalar("SELECT @@IDENTITY", False))

            ' Writes action code 21 with the method name joined to the new ID, for example
            ' "Insert15".
            LogHelper.SaveToDB(21, System.Reflection.MethodBase.GetCurrentMethod.Name & Me.ID_HDONG.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            ' Callers get a new plain Exception that carries only the original message, after the
            ' user has already been alerted.
            Throw New Exception(ex.Message)
        End Try
        Return liRes
    End Function
    ''' <summary>
    ''' Sends all three fields, so the row matched by ID_HDONG gets the current code and name; log
    ''' action code is 31.
    ''' </summary>
    Public Function Update() As Integer
        Dim liRes As Integer
        Dim ls_sp As String
        liRes = 0
        ls_sp = "spd_pub_upd_bit1LoaiHopDongNhanSu"
        Try

            Dim oParams(2) As DbParameter
            oParams(0) = New DbParameter("@ID_HDONG", Me.ID_HDONG, False)
            oParams(1) = New DbParameter("@MA_HDONG", Me.MA_HDONG, False)
            oParams(2) = New DbParameter("@TEN_HDONG", Me.TEN_HDONG, False)
            liRes = Db.Execute(ls_sp, oParams, False)
            LogHelper.SaveToDB(31, System.Reflection.MethodBase.GetCurrentMethod.Name & Me.ID_HDONG.ToString, "", "", "", "")


        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return liRes
    End Function
    Public Function Delete(Optional ByVal ID_HDONG As Integer = 0) As Integer
        Dim liRes As Integer
        Dim ls_sp As String
        liRes = 0
        ls_sp = "spd_pub_del_bit1LoaiHopDongNhanSu"
        Try

            Dim oParams(0) As DbParameter
            ' Same fallback rule as Load: a zero or negative argument deletes the row whose ID the
            ' instance currently holds.
            oParams(0) = New DbParameter("@ID_HDONG", IIf(ID_HDONG > 0, ID_HDONG, Me.ID_HDONG), False)
            liRes = Db.Execute(ls_sp, oParams, False)
            ' Logs action code 40 with the ID actually used, for example "Delete7" when Delete()
            ' runs with ID_HDONG = 7.
            LogHelper.SaveToDB(40, System.Reflection.MethodBase.GetCurrentMethod.Name & IIf(ID_HDONG > 0, ID_HDONG, Me.ID_HDONG).ToString, "", "", "", "")


        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return liRes
    End Function
    Public Function Exist(Optional ByVal ID_HDONG As Integer = 0) As Boolean
        Dim ls_sp As String
        ls_sp = "spd_pub_select_exist_bit1LoaiHopDongNhanSu"
        Try

            Dim oParams(0) As DbParameter
            oParams(0) = New DbParameter("@ID_HDONG", IIf(ID_HDONG > 0, ID_HDONG, Me.ID_HDONG), False)
            ' True only when the procedure's scalar result is above zero. A DBNull or non-numeric
            ' result makes CInt throw, which is caught, so the method returns False.
            If CInt(Db.ExecuteScalar(ls_sp, oParams, False)) > 0 Then
                Return True
            End If

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False

    End Function
    Public Function ExistExID(ByVal MA_HDONG As String, ByVal ExID_HDONG As Integer) As Boolean
        Dim ls_sp As String = "spd_pub_select_existexid_bit1LoaiHopDongNhanSu"
        Try

            Dim oParams(1) As DbParameter
            oParams(0) = New DbParameter("@MA_HDONG", MA_HDONG, False)
            oParams(1) = New DbParameter("@ID_HDONG", ExID_HDONG, False)
            If CInt(Db.ExecuteScalar(ls_sp, oParams, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Each DBNull column maps to 0 or an empty string. A missing column throws inside the Try, so
    ''' fields set before it keep their new values and later ones stay as they were.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1LoaiHopDongNhanSu As DataRow)
        Try
            If IsDBNull(drbit1LoaiHopDongNhanSu("ID_HDONG")) = True Then
                Me.ID_HDONG = 0
            Else
                Me.ID_HDONG = CInt(drbit1LoaiHopDongNhanSu("ID_HDONG"))
            End If
            If IsDBNull(drbit1LoaiHopDongNhanSu("MA_HDONG")) = True Then
                Me.MA_HDONG = ""
            Else
                Me.MA_HDONG = CStr(drbit1LoaiHopDongNhanSu("MA_HDONG"))
            End If
            If IsDBNull(drbit1LoaiHopDongNhanSu("TEN_HDONG")) = True Then
                Me.TEN_HDONG = ""
            Else
                Me.TEN_HDONG = CStr(drbit1LoaiHopDongNhanSu("TEN_HDONG"))
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
    End Sub
    ''' <summary>
    ''' Used by Load when no row matches, restoring the constructor defaults.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_HDONG = 0
            Me.MA_HDONG = ""
            Me.TEN_HDONG = ""

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
    End Sub
#End Region

End Class
