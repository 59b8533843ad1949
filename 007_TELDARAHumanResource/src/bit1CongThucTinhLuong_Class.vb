' Maps one row of tblCONG_THUC_TINH_LUONG (an ID, formula text and formula name) to an object and
' moves it to and from the database through stored procedures run by Db. Load and GETfromDR fill
' the three properties from a result row, while Insert, Update and Delete send the current
' property values. The keyed methods fall back to the object's own ID_CT when they are not given a
' positive ID. Every database call is wrapped so that a failure is written to a log file and shown
' as an alert instead of being thrown to the caller.
Imports System
Imports System.Data
Imports TELDARA.CoreLib
Imports System.Windows.Forms

''' <summary>
''' Holds one formula record in its three properties, which act as the state shared by all the data
''' methods below.
''' </summary>
Public Class bit1CongThucTinhLuong_Class
#Region "MÃ NGUỒN"
    '#Code#' -- không xóa dòng này
    ' Table name: tblCONG_THUC_TINH_LUONG
    '#EndCode#' -- không xóa dòng này
#End Region
#Region "THUỘC TÍNH"
    '--------------------------------------------------------------------------------
    ' Name: property ID_CT
    '--------------------------------------------------------------------------------
    Dim _ID_CT As Integer
    Public Property ID_CT() As Integer
        Get
            Return _ID_CT
        End Get
        Set(ByVal Value As Integer)
            _ID_CT = Value
        End Set
    End Property
    '--------------------------------------------------------------------------------
    ' Name: property CONG_THUC
    '--------------------------------------------------------------------------------
    Dim _CONG_THUC As String
    Public Property CONG_THUC() As String
        Get
            Return _CONG_THUC
        End Get
        Set(ByVal Value As String)
            _CONG_THUC = Value
        End Set
    End Property
    '--------------------------------------------------------------------------------
    ' Name: property TEN_CONG_THUC
    '--------------------------------------------------------------------------------
    Dim _TEN_CONG_THUC As String
    Public Property TEN_CONG_THUC() As String
        Get
            Return _TEN_CONG_THUC
        End Get
        Set(ByVal Value As String)
            _TEN_CONG_THUC = Value
        End Set
    End Property


#End Region
#Region "HÀM DỮ LIỆU"
    ''' <summary>
    ''' Starts with ID 0, so keyed methods called without an argument send 0 until Load, GETfromDR
    ''' or Insert sets a real key.
    ''' </summary>
    Public Sub New()
        ID_CT = 0
        CONG_THUC = ""
        TEN_CONG_THUC = ""
    End Sub

    Public Sub New(ByVal ID_CT As Integer,
                   ByVal CONG_THUC As String,
                   ByVal TEN_CONG_THUC As String)

        ' The parameters have the same names as the properties, so Me. is needed to assign the
        ' properties rather than the parameters themselves.
        Me.ID_CT = ID_CT
        Me.CONG_THUC = CONG_THUC
        Me.TEN_CONG_THUC = TEN_CONG_THUC
    End Sub
    ''' <summary>
    ''' Reads one record by ID into this object, overwriting the current property values when a row
    ''' comes back.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_CT As Long = 0)
        Dim m_sSQL As String = "exec spd_tblCONG_THUC_TINH_LUONG_Select_one @ID_CT"
        Try
            Dim p(0) As DbParameter
            ' A positive argument wins and anything else falls back to the stored ID. For example,
            ' Load(5) sends 5, while Load() on an object holding 12 sends 12.
            p(0) = New DbParameter("@ID_CT", IIf(ID_CT > 0, ID_CT, Me.ID_CT))
            Dim tbl As DataTable = Db.LoadTable(m_sSQL, p)
            ' When the ID matches no row, the properties keep their previous values and nothing
            ' signals the miss.
            If tbl.Rows.Count > 0 Then
                GETfromDR(tbl.Rows(0))
            End If
        Catch ex As Exception
            ' Every data method handles failure the same way: the message is logged to a file
            ' under this module name, then shown as an alert.
            LogHelper.SaveToFile(ex.Message, "bllCONG_THUC_TINH_LUONG")
            Fx.Alert(ex.Message, 5, Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Returns every row of the table. If the query throws, the error is reported and the function
    ''' ends without a Return, so the caller gets Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim m_sSQL As String
        ' This condition is always False, so the second branch always supplies the SQL. The same
        ' pattern repeats in the methods below.
        If (1 = 2) Then
            m_sSQL = ""
        Else
            m_sSQL = "Select * from tblCONG_THUC_TINH_LUONG"
        End If
        Try
            Return Db.LoadTable(m_sSQL)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bllCONG_THUC_TINH_LUONG")
            Fx.Alert(ex.Message, 5, Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Function

    ''' <summary>
    ''' Saves the current formula and name as a new row, returning Db.Execute's result. That result
    ''' stays 0 if Execute itself fails.
    ''' </summary>
    Public Function Insert() As Integer
        Dim rt As Integer
        Dim m_sSQL As String
        rt = 0
        If (1 = 2) Then
            m_sSQL = ""
        Else
            m_sSQL = "declare @ID_CT int; exec spd_tblCONG_THUC_TINH_LUONG_Insert @CONG_THUC,@TEN_CONG_THUC,@ID_CT output"
        End If

        Try
            Dim p(1) As DbParameter
            p(0) = New DbParameter("@CONG_THUC", CONG_THUC)
            p(1) = New DbParameter("@TEN_CONG_THUC", TEN_CONG_THUC)

            rt = Db.Execute(m_sSQL, p)
            ' The new key is read back with a separate query and stored in ID_CT, so the object
            ' can be used for Update or Delete right after inserting.
            ID_CT = Db.ExecuteScalar("SELECT @@IDENTITY", False)
            ' Lets the UI process pending messages before the audit entry is written.
            Application.DoEvents()

            LogHelper.SaveToDB(21, "Thêm mới công thức tính lương: " & ID_CT & "", "", "", "", "")

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bllCONG_THUC_TINH_LUONG")
            Fx.Alert(ex.Message, 5, Windows.Forms.MessageBoxIcon.Information)

        End Try
        Return rt
    End Function
    ''' <summary>
    ''' Writes all properties to the row keyed by the current ID_CT, so ID_CT must already hold an
    ''' existing key.
    ''' </summary>
    Public Function Update() As Integer
        Dim rt As Integer
        Dim m_sSQL As String
        rt = 0
        If (1 = 2) Then
            m_sSQL = ""
        Else
            m_sSQL = "exec spd_tblCONG_THUC_TINH_LUONG_Update @ID_CT,@CONG_THUC,@TEN_CONG_THUC"
        End If

        Try
            Dim p(2) As DbParameter
            p(0) = New DbParameter("@ID_CT", ID_CT)
            p(1) = New DbParameter("@CONG_THUC", CONG_THUC)
            p(2) = New DbParameter("@TEN_CONG_THUC", TEN_CONG_THUC)

            rt = Db.Execute(m_sSQL, p)
            LogHelper.SaveToDB(31, "Sửa công thức tính lương: " & ID_CT & "", "", "", "", "")

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bllCONG_THUC_TINH_LUONG")
            Fx.Alert(ex.Message, 5, Windows.Forms.MessageBoxIcon.Information)
        End Try
        Return rt
    End Function

    ''' <summary>
    ''' Removes the row whose ID is chosen by the same positive-argument-or-own-ID rule as Load.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_CT As Long = 0) As Integer
        Dim rt As Integer
        Dim m_sSQL As String
        rt = 0
        If (1 = 2) Then
            m_sSQL = ""
        Else
            m_sSQL = "exec spd_tblCONG_THUC_TINH_LUONG_Delete @ID_CT"
        End If

        Try
            Dim p(0) As DbParameter
            p(0) = New DbParameter("@ID_CT", IIf(ID_CT > 0, ID_CT, Me.ID_CT))
            rt = Db.Execute(m_sSQL, p)
            ' Repeats the ID choice, so the logged ID matches the one that was deleted.
            LogHelper.SaveToDB(40, "Xóa công thức tính lương: " & IIf(ID_CT > 0, ID_CT, Me.ID_CT) & "", "", "", "", "")

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bllCONG_THUC_TINH_LUONG")
            Fx.Alert(ex.Message, 5, Windows.Forms.MessageBoxIcon.Information)
        End Try
        Return rt
    End Function

    ''' <summary>
    ''' Uses the same select procedure as Load but only counts rows. It returns False both when no
    ''' row matches and when the query fails.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_CT As Integer = 0) As Boolean
        Dim m_sSQL As String
        If (1 = 2) Then
            m_sSQL = ""
        Else
            m_sSQL = "exec spd_tblCONG_THUC_TINH_LUONG_Select_one @ID_CT"
        End If

        Try
            Dim p(0) As DbParameter
            p(0) = New DbParameter("@ID_CT", IIf(ID_CT > 0, ID_CT, Me.ID_CT))
            If (Db.LoadTable(m_sSQL, p).Rows.Count > 0) Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bllCONG_THUC_TINH_LUONG")
            Fx.Alert(ex.Message, 5, Windows.Forms.MessageBoxIcon.Information)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies one result row into the properties. It expects the columns ID_CT, CONG_THUC and
    ''' TEN_CONG_THUC, and a missing column ends up in the catch block.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstCONG_THUC_TINH_LUONG As DataRow)
        Try
            ' A null ID leaves the current ID_CT untouched, while null text fields become empty
            ' strings through ToString.
            If Not IsDBNull(drlstCONG_THUC_TINH_LUONG("ID_CT")) Then ID_CT = CInt(drlstCONG_THUC_TINH_LUONG("ID_CT"))
            CONG_THUC = drlstCONG_THUC_TINH_LUONG("CONG_THUC").ToString
            TEN_CONG_THUC = drlstCONG_THUC_TINH_LUONG("TEN_CONG_THUC").ToString

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bllCONG_THUC_TINH_LUONG")
            Fx.Alert(ex.Message, 5, Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Same lookup as Load, but it returns the raw table and leaves the object's properties
    ''' unchanged.
    ''' </summary>
    Public Function LoadData(Optional ByVal ID_CT As Long = 0) As DataTable
        Dim m_sSQL As String
        If (1 = 2) Then
            m_sSQL = ""
        Else
            m_sSQL = "exec spd_tblCONG_THUC_TINH_LUONG_Select_one @ID_CT"
        End If
        Try
            Dim p(0) As DbParameter
            p(0) = New DbParameter("@ID_CT", IIf(ID_CT > 0, ID_CT, Me.ID_CT))
            Return Db.LoadTable(m_sSQL, p)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bllCONG_THUC_TINH_LUONG")
            Fx.Alert(ex.Message, 5, Windows.Forms.MessageBoxIcon.Information)

        End Try
    End Function

    ''' <summary>
    ''' The ID_CT argument is not used, because the procedure runs without parameters.
    ''' </summary>
    Public Function LoadData_thue(Optional ByVal ID_CT As Long = 0) As DataTable
        Dim m_sSQL As String

        If (1 = 2) Then
            m_sSQL = ""
        Else

            m_sSQL = "exec spd_tblTINH_LUONG_H"
        End If

        Try
            Return Db.LoadTable(m_sSQL)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bllCONG_THUC_TINH_LUONG")
            Fx.Alert(ex.Message, 5, Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Function

    ''' <summary>
    ''' Only builds command text and runs nothing. For example, (3, 5, 7) gives "exec spd_bangluong
    ''' '3',5,7", with the first value quoted and the month and year not quoted.
    ''' </summary>
    Public Function LoadData_tinhluong(Optional ByVal m_ID_DT As Integer = 0, Optional ByVal gthang As Integer = 0, Optional ByVal gnam As Integer = 0) As String

        Return "exec spd_bangluong '" & m_ID_DT & "'," & gthang & "," & gnam

    End Function

End Class
