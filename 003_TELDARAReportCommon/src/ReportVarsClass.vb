' Reads and writes rows of the bit9ReportVars table, where each row pairs a VarName with a text
' VarValue and a description, and exposes report caption properties backed by those rows. The six
' m-prefixed fields hold one current record: Load, ImportFromDR, ResetValue and GetVar fill them,
' and Insert, Update, Delete and Exist act on them when no explicit ID is passed. Each caption
' getter calls GetVar, which looks the name up in a whole-table DataSource cached through
' DefaultCache and either copies the match into the current record or inserts the getter's default
' text as a new row. Reading any caption property therefore replaces the current record, so save
' pending edits first. Every database method catches its own exceptions, logs them and shows a
' dialog instead of throwing.
Imports TELDARA.CoreLib
Imports System.Reflection
Imports System.Drawing
Imports System.Windows.Forms
Imports TELDARA.LogManager
Imports TELDARA.Controls

Public Class ReportVarsClass
    ''' <summary>
    ''' Current record state, shared by the CRUD methods and overwritten by GetVar, ShowID and Show
    ''' on every lookup.
    ''' </summary>
    Private mVarID As Integer
    Private mVarGID As Guid
    Private mVarName As String
    Private mVarType As Integer
    Private mVarValue As String
    Private mVarDescription As String

#Region "Constructor"
    Public Sub New()

        ' Same defaults that ResetValue and ImportFromDR use for missing values.
        mVarID = 0
        mVarGID = Nothing
        mVarName = ""
        mVarType = 0
        mVarValue = ""
        mVarDescription = ""
    End Sub
    Public Sub New(ByVal _VarID As Integer, ByVal _VarGID As Guid, ByVal _VarName As String, ByVal _VarType As Integer, ByVal _VarValue As String, ByVal _VarDescription As String)

        mVarID = _VarID
        mVarGID = _VarGID
        mVarName = _VarName
        mVarType = _VarType
        mVarValue = _VarValue
        mVarDescription = _VarDescription
    End Sub
#End Region

#Region "Declare properties"
    Public Property VarID() As Integer
        Get
            Return mVarID
        End Get
        Set(ByVal Value As Integer)
            mVarID = Value
        End Set
    End Property
    Public Property VarGID() As Guid
        Get
            Return mVarGID
        End Get
        Set(ByVal Value As Guid)
            mVarGID = Value
        End Set
    End Property
    Public Property VarName() As String
        Get
            Return mVarName
        End Get
        Set(ByVal Value As String)
            mVarName = Value
        End Set
    End Property
    Public Property VarType() As Integer
        Get
            Return mVarType
        End Get
        Set(ByVal Value As Integer)
            mVarType = Value
        End Set
    End Property
    Public Property VarValue() As String
        Get
            Return mVarValue
        End Get
        Set(ByVal Value As String)
            mVarValue = Value
        End Set
    End Property
    Public Property VarDescription() As String
        Get
            Return mVarDescription
        End Get
        Set(ByVal Value As String)
            mVarDescription = Value
        End Set
    End Property


    ''' <summary>
    ''' Loads one row by ID: a positive _VarID wins, otherwise the current VarID is used, so Load()
    ''' with VarID = 7 reads row 7 and Load(3) reads row 3. Only the first returned row is imported;
    ''' when none is found ResetValue runs and VarID drops to 0.
    ''' </summary>
    Public Sub Load(Optional ByVal _VarID As Integer = 0)


        Dim SQLstring As String = "SELECT * FROM [bit9ReportVars] WHERE (VarID = @VarID)"

        Try
            Dim parameters(0) As DbParameter
            parameters(0) = New DbParameter("@VarID", IIf(_VarID > 0, _VarID, VarID), False)
            Dim dtbit9ReportVars As DataTable
            dtbit9ReportVars = Db.LoadTable(SQLstring, parameters, False)

            If dtbit9ReportVars.Rows.Count > 0 Then
                Me.ImportFromDR(dtbit9ReportVars.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns 1 on success and 0 when an exception is caught, not the new ID; read VarID
    ''' afterwards for the ID.
    ''' </summary>
    Public Function Insert() As Integer
        Dim intrc As Integer = 0
        ' The batch ends with a SELECT of @@IDENTITY so that ExecuteScalar returns the identity
        ' generated by this insert, or 0 when none.
        Dim SQLstring As String = "INSERT INTO [bit9ReportVars] (VarGID, VarName, VarType, VarValue, VarDescription) " & _
                                        " VALUES (@VarGID, @VarName, @VarType, @VarValue, @VarDescription);SELECT IsNULL(@@IDENTITY,0)"
        Try
            Dim parameters(4) As DbParameter
            parameters(0) = New DbParameter("@VarGID", VarGID, False)
            parameters(1) = New DbParameter("@VarName", VarName, False)
            parameters(2) = New DbParameter("@VarType", VarType, False)
            parameters(3) = New DbParameter("@VarValue", VarValue, False)
            parameters(4) = New DbParameter("@VarDescription", VarDescription, False)

            intrc = Db.ExecuteScalar(SQLstring, parameters, False)
            ' Stored straight into the field so the following log text and any later Update or
            ' Delete target the new row.
            Me.mVarID = intrc
            intrc = 1
            LogHelper.SaveToDB(21, "Thêm mới bản ghi VarID=" + Me.VarID.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
        Return intrc
    End Function
    ''' <summary>
    ''' Overwrites all five data columns of the row whose VarID equals the current VarID, so load or
    ''' fill every field before calling. Returns Db.Execute's result, or 0 when an exception is
    ''' caught.
    ''' </summary>
    Public Function Update() As Integer
        Dim intrc As Integer = 0
        Dim SQLstring As String = "UPDATE [bit9ReportVars] " & _
                                        "SET  VarGID = @VarGID, " & _
                                        " VarName = @VarName, " & _
                                        " VarType = @VarType, " & _
                                        " VarValue = @VarValue, " & _
                                        " VarDescription = @VarDescription " & _
                                        " WHERE (VarID = @VarID)"
        Try
            Dim parameters(5) As DbParameter
            parameters(0) = New DbParameter("@VarID", VarID, False)
            parameters(1) = New DbParameter("@VarGID", VarGID, False)
            parameters(2) = New DbParameter("@VarName", VarName, False)
            parameters(3) = New DbParameter("@VarType", VarType, False)
            parameters(4) = New DbParameter("@VarValue", VarValue, False)
            parameters(5) = New DbParameter("@VarDescription", VarDescription, False)


            intrc = Db.Execute(SQLstring, parameters, False)
            LogHelper.SaveToDB(31, "Sửa bản ghi VarID=" + Me.VarID.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
        Return intrc
    End Function
    ''' <summary>
    ''' Uses the same ID rule as Load. The current fields are left unchanged after the row is
    ''' deleted.
    ''' </summary>
    Public Function Delete(Optional ByVal _VarID As Integer = 0) As Integer
        Dim intrc As Integer = 0
        Dim SQLstring As String = "DELETE FROM [bit9ReportVars] WHERE (VarID = @VarID)"
        Try
            Dim parameters(0) As DbParameter

            parameters(0) = New DbParameter("@VarID", IIf(_VarID > 0, _VarID, VarID), False)
            intrc = Db.Execute(SQLstring, parameters, False)
            ' The ID expression is repeated here so the log names the same row the DELETE used.
            LogHelper.SaveToDB(40, "Xóa bản ghi VarID=" + CStr(IIf(_VarID > 0, _VarID, VarID)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
        Return intrc
    End Function

    ''' <summary>
    ''' Returns True only when a row with the chosen ID exists; a caught exception also yields
    ''' False, so an error looks the same as a missing row.
    ''' </summary>
    Public Function Exist(Optional ByVal _VarID As Integer = 0) As Boolean
        Dim SQLstring As String = "SELECT Count(*) FROM [bit9ReportVars] WHERE (VarID = @VarID)"
        Try
            Dim parameters(0) As DbParameter
            parameters(0) = New DbParameter("@VarID", IIf(_VarID > 0, _VarID, VarID), False)

            If CInt(Db.ExecuteScalar(SQLstring, parameters, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Counts rows whose VarID differs from ExVarID and returns True when there is at least one;
    ''' for example, with only row 5 in the table, ExistExID(5) is False and ExistExID(6) is True.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExVarID As Integer = 0) As Boolean
        Dim SQLstring As String = "SELECT Count(*) FROM [bit9ReportVars] WHERE (VarID <> @VarID)"
        Try
            Dim parameters(0) As DbParameter
            parameters(0) = New DbParameter("@VarID", ExVarID, False)

            If CInt(Db.ExecuteScalar(SQLstring, parameters, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies the six columns of a row into the current record, using the constructor defaults for
    ''' DBNull cells. The row must contain all six column names; if one is missing, the exception is
    ''' caught and any fields assigned before it keep their new values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit9ReportVars As DataRow)
        Try
            If Not IsDBNull(drbit9ReportVars("VarID")) Then Me.VarID = drbit9ReportVars("VarID") Else Me.VarID = 0
            If Not IsDBNull(drbit9ReportVars("VarGID")) Then Me.VarGID = drbit9ReportVars("VarGID") Else Me.VarGID = Nothing
            If Not IsDBNull(drbit9ReportVars("VarName")) Then Me.VarName = drbit9ReportVars("VarName") Else Me.VarName = ""
            If Not IsDBNull(drbit9ReportVars("VarType")) Then Me.VarType = drbit9ReportVars("VarType") Else Me.VarType = 0
            If Not IsDBNull(drbit9ReportVars("VarValue")) Then Me.VarValue = drbit9ReportVars("VarValue") Else Me.VarValue = ""
            If Not IsDBNull(drbit9ReportVars("VarDescription")) Then Me.VarDescription = drbit9ReportVars("VarDescription") Else Me.VarDescription = ""

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the same defaults as the parameterless constructor.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.VarID = 0
            Me.VarGID = Nothing
            Me.VarName = ""
            Me.VarType = 0
            Me.VarValue = ""
            Me.VarDescription = ""

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region

#Region "Report vars"

    ''' <summary>
    ''' Caption texts passed as the description of the rows that most caption getters create.
    ''' </summary>
    Public Property KyGhiRoHoTen As String = "(Ký, họ tên)"
    Public Property KyGhiRoHoTenDongDau As String = "(Ký, họ tên, đóng dấu)"

    ''' <summary>
    ''' The getter below passes this text as both the default value and the description of its row.
    ''' </summary>
    Public m_QuyetDinhBoTaiChinh As String = "Ban hành theo quyết định " & vbNewLine & "Số 15/2006/QĐ-BTC ngày 20/3/2006 " & vbNewLine & "của Bộ tài chính"
    ''' <summary>
    ''' Each caption property follows the same pattern: the getter calls GetVar with the property's
    ''' name, the field's current text as the default and a caption as the description, then stores
    ''' the returned VarValue in the field. A value set here is replaced on the next read by the
    ''' stored VarValue when a row with that name exists.
    ''' </summary>
    Public Property QuyetDinhBoTaiChinh As String

        Get
            m_QuyetDinhBoTaiChinh = GetVar("QuyetDinhBoTaiChinh", m_QuyetDinhBoTaiChinh, m_QuyetDinhBoTaiChinh)
            Return m_QuyetDinhBoTaiChinh
        End Get
        Set(value As String)
            m_QuyetDinhBoTaiChinh = value
        End Set
    End Property

    Public m_ThuTruongDonVi As String = "Thủ trưởng đơn vị"
    Public Property ThuTruongDonVi As String

        Get
            m_ThuTruongDonVi = GetVar("ThuTruongDonVi", m_ThuTruongDonVi, KyGhiRoHoTenDongDau)
            Return m_ThuTruongDonVi
        End Get
        Set(value As String)
            m_ThuTruongDonVi = value
        End Set
    End Property

    Public m_TruongBoPhan As String = "Trưởng bộ phận"
    Public Property TruongBoPhan As String

        Get
            m_TruongBoPhan = GetVar("TruongBoPhan", m_TruongBoPhan, KyGhiRoHoTen)
            Return m_TruongBoPhan
        End Get
        Set(value As String)

            m_TruongBoPhan = value
        End Set
    End Property

    Public m_KeToanTruong As String = "Kế toán trưởng"
    Public Property KeToanTruong As String

        Get
            m_KeToanTruong = GetVar("KeToanTruong", m_KeToanTruong, KyGhiRoHoTen)
            Return m_KeToanTruong
        End Get
        Set(value As String)
            m_KeToanTruong = value
        End Set
    End Property

    Public m_KeToanVien As String = "Kế toán"
    Public Property KeToanVien As String

        Get
            m_KeToanVien = GetVar("KeToanVien", m_KeToanVien, KyGhiRoHoTen)
            Return m_KeToanVien
        End Get
        Set(value As String)
            m_KeToanVien = value
        End Set
    End Property

    Public m_KeToanGhiSo As String = "Kế toán ghi sổ"
    Public Property KeToanGhiSo As String

        Get
            m_KeToanGhiSo = GetVar("KeToanGhiSo", m_KeToanGhiSo, KyGhiRoHoTen)
            Return m_KeToanGhiSo
        End Get
        Set(value As String)
            m_KeToanGhiSo = value
        End Set
    End Property

    ''' <summary>
    ''' Backs ThuQuy; the field name differs from the property name, while the stored VarName is
    ''' "ThuQuy".
    ''' </summary>
    Public CashierTitle As String = "Thủ quỹ"
    Public Property ThuQuy As String
        Get
            CashierTitle = GetVar("ThuQuy", CashierTitle, KyGhiRoHoTen)
            Return CashierTitle
        End Get
        Set(value As String)
            CashierTitle = value
        End Set
    End Property

    Public m_NguoiLapPhieu As String = "Người lập"
    Public Property NguoiLapPhieu As String
        Get
            m_NguoiLapPhieu = GetVar("NguoiLapPhieu", m_NguoiLapPhieu, KyGhiRoHoTen)
            Return m_NguoiLapPhieu
        End Get
        Set(value As String)
            m_NguoiLapPhieu = value
        End Set
    End Property

    ''' <summary>
    ''' Backs ThuKho; the stored VarName is "ThuKho".
    ''' </summary>
    Public StorekeeperTitle As String = "Thủ kho"
    Public Property ThuKho As String
        Get
            StorekeeperTitle = GetVar("ThuKho", StorekeeperTitle, KyGhiRoHoTen)
            Return StorekeeperTitle
        End Get
        Set(value As String)
            StorekeeperTitle = value
        End Set
    End Property

    Public m_NguoiNhanHang As String = "Người nhận"
    Public Property NguoiNhanHang As String
        Get
            m_NguoiNhanHang = GetVar("NguoiNhanHang", m_NguoiNhanHang, KyGhiRoHoTen)
            Return m_NguoiNhanHang
        End Get
        Set(value As String)
            m_NguoiNhanHang = value
        End Set
    End Property

    Public m_NguoiMuaHang As String = "Người mua hàng"
    Public Property NguoiMuaHang As String
        Get
            m_NguoiMuaHang = GetVar("NguoiMuaHang", m_NguoiMuaHang, KyGhiRoHoTen)
            Return m_NguoiMuaHang
        End Get
        Set(value As String)
            m_NguoiMuaHang = value
        End Set
    End Property

    Public m_NguoiNopTien As String = "Người nộp tiền"
    Public Property NguoiNopTien As String
        Get
            m_NguoiNopTien = GetVar("NguoiNopTien", m_NguoiNopTien, KyGhiRoHoTen)
            Return m_NguoiNopTien
        End Get
        Set(value As String)
            m_NguoiNopTien = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to Db.CompareChanged in LoadTable as the table key for change checks.
    ''' </summary>
    Private m_MyName As String = "bit9ReportVars"
    Public Property MyName As String
        Get
            Return m_MyName
        End Get
        Set(ByVal value As String)
            m_MyName = value
        End Set
    End Property

    Private m_DataSource As DataTable
    Public Property DataSource As DataTable
        Get
            ' Loaded once for each instance, on first read. Rows inserted later by GetVar are also
            ' added to this table.
            If m_DataSource Is Nothing Then m_DataSource = LoadTable()
            ' If LoadTable fails and returns Nothing, the next read tries to load again.
            Return m_DataSource
        End Get

        Set(ByVal value As DataTable)
            m_DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the whole table ordered by VarName, shared through DefaultCache under a key built
    ''' from the query text's hash code. When Db.CompareChanged reports a change for that key and
    ''' MyName, or when the cache holds nothing, the table is reloaded, cached and marked as
    ''' committed; otherwise the cached table is reused.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String = "SELECT * FROM [bit9ReportVars] ORDER BY VarName"
        Dim dt As DataTable = Nothing
        Try
            Dim hash As String = sSQL.GetHashCode

            If Db.CompareChanged(hash, Me.MyName) Then
                dt = Db.LoadTable(sSQL, False)
                DefaultCache.SetCache(hash, dt)
                DefaultCache.CommitChanged(hash)
            Else
                dt = DirectCast(DefaultCache.GetCache(hash), DataTable)
                If dt Is Nothing Then
                    dt = Db.LoadTable(sSQL, False)
                    DefaultCache.SetCache(hash, dt)
                    DefaultCache.CommitChanged(hash)
                End If
            End If
            If dt IsNot Nothing Then
                ' Clears any filter left on the table's default view so every row is visible to
                ' this reader.
                dt.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error + ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Finds the row by name in DataSource, doubling single quotes so a name such as O'Neil stays a
    ''' valid filter literal, and copies the first match into the current record. When none matches,
    ''' it fills the record with a new Guid, the name, the default value, the description and type
    ''' 0, inserts it, and on success adds the same row to DataSource so the next lookup finds it
    ''' without another insert. Returns VarValue, which after a caught exception is whatever the
    ''' record held at that point.
    ''' </summary>
    Public Function GetVar(ByVal _VarName As String, ByVal _DefaultValue As Object, ByVal _VarDescription As String) As Object
        Try
            Dim duplicate As DataRow() = DataSource.Select("VarName = '" & _VarName.Replace("'", "''") & "'")
            If duplicate.Length > 0 Then
                ImportFromDR(duplicate(0))
            Else
                'tạo mới VarValue
                ResetValue()
                VarGID = Guid.NewGuid
                VarName = _VarName
                ' The Object default is converted to the String property on assignment.
                VarValue = _DefaultValue
                VarDescription = _VarDescription
                VarType = 0
                If Insert() > 0 Then
                    Dim dr As DataRow = DataSource.NewRow()
                    dr("VarID") = VarID
                    dr("VarGID") = VarGID
                    dr("VarName") = VarName
                    dr("VarType") = VarType
                    dr("VarValue") = VarValue
                    dr("VarDescription") = VarDescription
                    DataSource.Rows.Add(dr)
                End If
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return VarValue
    End Function


    ''' <summary>
    ''' Looks the ID up in the cached DataSource, not in the database, using the same ID rule as
    ''' Load; returns DBNull.Value when an exception is caught.
    ''' </summary>
    Public Function ShowID(Optional ByVal _VarID As Integer = 0) As Object
        Try
            Dim duplicate As DataRow() = DataSource.Select("VarID = " & CStr(IIf(_VarID > 0, _VarID, VarID)))
            If duplicate.Length > 0 Then
                ImportFromDR(duplicate(0))
            Else
                ResetValue()
            End If
            Return VarValue
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return DBNull.Value
        End Try
    End Function
    ''' <summary>
    ''' An unknown name is inserted as a new row with an empty value and an empty description, and
    ''' the empty value is returned.
    ''' </summary>
    Public Function Show(ByVal _VarName As String) As Object
        Try
            GetVar(_VarName, String.Empty, String.Empty)
            Return VarValue
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return DBNull.Value
        End Try
    End Function
#End Region

End Class
