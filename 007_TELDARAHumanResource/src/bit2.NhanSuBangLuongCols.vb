' Holds one row of the bit2NhanSuBangLuongCols table as a set of properties and moves it to and
' from the database through the Db helper using parameterized SQL. Load reads a row by Id and
' copies it in with ImportFromDR, or clears the object with ResetValue if no row matches. Insert
' stores the properties and then takes the new Id from the database, while Update and Delete act
' on the row with the current Id, so Id must be set by Load, Insert or the caller before either is
' used. Each failure is logged with LogService and shown with Fx.Alert. Writes then rethrow, but
' reads swallow the error and return Nothing or False.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class bit2NhanSuBangLuongCols
#Region "Properties"
    ''' <summary>
    ''' Key of the row. Zero means the object is not bound to a stored row: New(), ResetValue and a
    ''' failed Load lookup all leave it at 0, and Insert replaces it with the identity value the
    ''' database assigns.
    ''' </summary>
    Private _Id As Integer
    Public Property Id() As Integer
        Get
            Return _Id
        End Get
        Set(ByVal value As Integer)
            _Id = value
        End Set
    End Property

    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Private _Caption As String
    Public Property Caption() As String
        Get
            Return _Caption
        End Get
        Set(ByVal value As String)
            _Caption = value
        End Set
    End Property

    Private _Caption2 As String
    Public Property Caption2() As String
        Get
            Return _Caption2
        End Get
        Set(ByVal value As String)
            _Caption2 = value
        End Set
    End Property

    Private _Width As Integer
    Public Property Width() As Integer
        Get
            Return _Width
        End Get
        Set(ByVal value As Integer)
            _Width = value
        End Set
    End Property

    Private _Format As String
    Public Property Format() As String
        Get
            Return _Format
        End Get
        Set(ByVal value As String)
            _Format = value
        End Set
    End Property

    Private _Expression As String
    Public Property Expression() As String
        Get
            Return _Expression
        End Get
        Set(ByVal value As String)
            _Expression = value
        End Set
    End Property

    ''' <summary>
    ''' DataIndex, DisplayIndex and FormulaIndex are plain integers stored and read back unchanged.
    ''' Nothing in this class orders or checks them.
    ''' </summary>
    Private _DataIndex As Integer
    Public Property DataIndex() As Integer
        Get
            Return _DataIndex
        End Get
        Set(ByVal value As Integer)
            _DataIndex = value
        End Set
    End Property

    Private _DisplayIndex As Integer
    Public Property DisplayIndex() As Integer
        Get
            Return _DisplayIndex
        End Get
        Set(ByVal value As Integer)
            _DisplayIndex = value
        End Set
    End Property

    Private _FormulaIndex As Integer
    Public Property FormulaIndex() As Integer
        Get
            Return _FormulaIndex
        End Get
        Set(ByVal value As Integer)
            _FormulaIndex = value
        End Set
    End Property

    Private _DataType As String
    Public Property DataType() As String
        Get
            Return _DataType
        End Get
        Set(ByVal value As String)
            _DataType = value
        End Set
    End Property

    Private _ComboList As String
    Public Property ComboList() As String
        Get
            Return _ComboList
        End Get
        Set(ByVal value As String)
            _ComboList = value
        End Set
    End Property

    Private _AllowEditing As Boolean
    Public Property AllowEditing() As Boolean
        Get
            Return _AllowEditing
        End Get
        Set(ByVal value As Boolean)
            _AllowEditing = value
        End Set
    End Property

    ''' <summary>
    ''' ContentAlign and CaptionAlign are kept as raw integers straight from the table columns. No
    ''' mapping to an alignment type is done here.
    ''' </summary>
    Private _ContentAlign As Integer
    Public Property ContentAlign() As Integer
        Get
            Return _ContentAlign
        End Get
        Set(ByVal value As Integer)
            _ContentAlign = value
        End Set
    End Property

    Private _CaptionAlign As Integer
    Public Property CaptionAlign() As Integer
        Get
            Return _CaptionAlign
        End Get
        Set(ByVal value As Integer)
            _CaptionAlign = value
        End Set
    End Property

    Private _GroupCode As String
    Public Property GroupCode() As String
        Get
            Return _GroupCode
        End Get
        Set(ByVal value As String)
            _GroupCode = value
        End Set
    End Property

    Private _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    ''' <summary>
    ''' OwnerName is the filter key used by LoadTable(GroupName), which returns only rows whose
    ''' OwnerName equals the argument.
    ''' </summary>
    Private _OwnerName As String
    Public Property OwnerName() As String
        Get
            Return _OwnerName
        End Get
        Set(ByVal value As String)
            _OwnerName = value
        End Set
    End Property

    Private _Visible As Boolean
    Public Property Visible() As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            _Visible = value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Assigning Nothing to an Integer property stores 0 in VB. That gives this constructor the
    ''' same defaults as ResetValue: empty strings, zeros and False, with Id 0 meaning unsaved.
    ''' </summary>
    Public Sub New()
        Id = 0
        Name = ""
        Caption = ""
        Caption2 = ""
        Width = Nothing
        Format = ""
        Expression = ""
        DataIndex = Nothing
        DisplayIndex = Nothing
        FormulaIndex = Nothing
        DataType = ""
        ComboList = ""
        AllowEditing = False
        ContentAlign = Nothing
        CaptionAlign = Nothing
        GroupCode = ""
        Description = ""
        OwnerName = ""
        Visible = False
    End Sub

    ''' <summary>
    ''' Copies every argument into its property without any checks. Passing an existing Id here
    ''' makes Update and Delete target that row without a Load first.
    ''' </summary>
    Public Sub New(ByVal _Id As Integer, ByVal _Name As String, ByVal _Caption As String, ByVal _Caption2 As String, ByVal _Width As Integer, ByVal _Format As String, ByVal _Expression As String, ByVal _DataIndex As Integer, ByVal _DisplayIndex As Integer, ByVal _FormulaIndex As Integer, ByVal _DataType As String, ByVal _ComboList As String, ByVal _AllowEditing As Boolean, ByVal _ContentAlign As Integer, ByVal _CaptionAlign As Integer, ByVal _GroupCode As String, ByVal _Description As String, ByVal _OwnerName As String, ByVal _Visible As Boolean)
        Id = _Id
        Name = _Name
        Caption = _Caption
        Caption2 = _Caption2
        Width = _Width
        Format = _Format
        Expression = _Expression
        DataIndex = _DataIndex
        DisplayIndex = _DisplayIndex
        FormulaIndex = _FormulaIndex
        DataType = _DataType
        ComboList = _ComboList
        AllowEditing = _AllowEditing
        ContentAlign = _ContentAlign
        CaptionAlign = _CaptionAlign
        GroupCode = _GroupCode
        Description = _Description
        OwnerName = _OwnerName
        Visible = _Visible
    End Sub

    ''' <summary>
    ''' Omitting _Id leaves it at 0, the Integer default. The IIf below then falls back to the
    ''' current Id, so Load() reloads the object's own row. For example, with Id = 7, Load() queries
    ''' Id=7, while Load(3) queries 3 and, on success, overwrites Id with 3 from the row.
    ''' </summary>
    Public Sub Load(Optional ByVal _Id As Integer = Nothing)
        Dim sSql As String = "SELECT * FROM bit2NhanSuBangLuongCols WHERE Id=@Id"
        Try
            Dim sqlParameters As New List(Of DbParameter)
            ' IIf evaluates both branches and returns Object. Any _Id of zero or below, not only
            ' an omitted one, makes the query use the current Id property.
            sqlParameters.Add(New DbParameter("@Id", IIf(_Id > 0, _Id, Id), False))

            Dim dt As DataTable = Db.LoadTable(sSql, sqlParameters, False)
            ' An empty result clears every property, including Id back to 0. Callers can therefore
            ' test Id > 0 after Load to see whether the row was found.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns all rows sorted by Muc then SubInt. Neither column is among this class's properties,
    ''' so the query depends on the table having them. On failure the result is Nothing, and callers
    ''' must check for it before using the table.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSql As String = "SELECT * FROM bit2NhanSuBangLuongCols ORDER BY Muc, SubInt"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(sSql, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    Public Function Insert() As Integer
        Dim nReturn As Integer = 0
        ' SCOPE_IDENTITY() returns the identity created by this INSERT statement, so ExecuteScalar
        ' yields the new row's key. Id is not in the column list because the database generates
        ' it.
        Dim sSql As String = "INSERT INTO bit2NhanSuBangLuongCols (Name,Caption,Caption2,Width,Format,Expression,DataIndex,DisplayIndex,FormulaIndex,DataType,ComboList,AllowEditing,ContentAlign,CaptionAlign,GroupCode,Description,OwnerName,Visible) VALUES(@Name,@Caption,@Caption2,@Width,@Format,@Expression,@DataIndex,@DisplayIndex,@FormulaIndex,@DataType,@ComboList,@AllowEditing,@ContentAlign,@CaptionAlign,@GroupCode,@Description,@OwnerName,@Visible); SELECT SCOPE_IDENTITY();"
        Try
            Dim sqlParameters As New List(Of DbParameter)
            sqlParameters.Add(New DbParameter("@Name", Name, False))
            sqlParameters.Add(New DbParameter("@Caption", Caption, False))
            sqlParameters.Add(New DbParameter("@Caption2", Caption2, False))
            sqlParameters.Add(New DbParameter("@Width", Width, False))
            sqlParameters.Add(New DbParameter("@Format", Format, False))
            sqlParameters.Add(New DbParameter("@Expression", Expression, False))
            sqlParameters.Add(New DbParameter("@DataIndex", DataIndex, False))
            sqlParameters.Add(New DbParameter("@DisplayIndex", DisplayIndex, False))
            sqlParameters.Add(New DbParameter("@FormulaIndex", FormulaIndex, False))
            sqlParameters.Add(New DbParameter("@DataType", DataType, False))
            sqlParameters.Add(New DbParameter("@ComboList", ComboList, False))

            sqlParameters.Add(New DbParameter("@AllowEditing", AllowEditing, False))
            sqlParameters.Add(New DbParameter("@ContentAlign", ContentAlign, False))
            sqlParameters.Add(New DbParameter("@CaptionAlign", CaptionAlign, False))
            sqlParameters.Add(New DbParameter("@GroupCode", GroupCode, False))
            sqlParameters.Add(New DbParameter("@Description", Description, False))
            sqlParameters.Add(New DbParameter("@OwnerName", OwnerName, False))
            sqlParameters.Add(New DbParameter("@Visible", Visible, False))

            nReturn = Db.ExecuteScalar(sSql, sqlParameters, False)
            ' The scalar result is stored in Id before nReturn is overwritten. A successful insert
            ' therefore always returns 1 and leaves the new key in the Id property, not in the
            ' return value.
            Id = nReturn
            nReturn = 1
            ' The audit log entry is written only after the insert succeeds, and it includes the
            ' new Id.
            LogHelper.SaveToDB(LogTypes.Insert, "INSERT INTO bit2NhanSuBangLuongCols Id=" & Id.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The caller gets both the on-screen alert and a new plain Exception carrying only the
            ' original message, so the original exception type is not passed on.
            Throw New Exception(ex.Message)
        End Try
        Return nReturn
    End Function

    ''' <summary>
    ''' Writes all properties to the row whose key equals the current Id. Nothing here checks that
    ''' Id is non-zero or that the row exists. The method returns whatever Db.Execute reports.
    ''' </summary>
    Public Function Update() As Integer
        Dim nReturn As Integer = 0
        Dim sSql As String = "UPDATE bit2NhanSuBangLuongCols SET Name=@Name,Caption=@Caption,Caption2=@Caption2,Width=@Width,Format=@Format,Expression=@Expression,DataIndex=@DataIndex,DisplayIndex=@DisplayIndex,FormulaIndex=@FormulaIndex,DataType=@DataType,ComboList=@ComboList,AllowEditing=@AllowEditing,ContentAlign=@ContentAlign,CaptionAlign=@CaptionAlign,GroupCode=@GroupCode,Description=@Description,OwnerName=@OwnerName,Visible=@Visible WHERE Id=@Id"
        Try
            Dim sqlParameters As New List(Of DbParameter)
            sqlParameters.Add(New DbParameter("@Id", Id, False))
            sqlParameters.Add(New DbParameter("@Name", Name, False))
            sqlParameters.Add(New DbParameter("@Caption", Caption, False))
            sqlParameters.Add(New DbParameter("@Caption2", Caption2, False))
            sqlParameters.Add(New DbParameter("@Width", Width, False))
            sqlParameters.Add(New DbParameter("@Format", Format, False))
            sqlParameters.Add(New DbParameter("@Expression", Expression, False))
            sqlParameters.Add(New DbParameter("@DataIndex", DataIndex, False))
            sqlParameters.Add(New DbParameter("@DisplayIndex", DisplayIndex, False))
            sqlParameters.Add(New DbParameter("@FormulaIndex", FormulaIndex, False))
            sqlParameters.Add(New DbParameter("@DataType", DataType, False))
            sqlParameters.Add(New DbParameter("@ComboList", ComboList, False))
            sqlParameters.Add(New DbParameter("@AllowEditing", AllowEditing, False))
            sqlParameters.Add(New DbParameter("@ContentAlign", ContentAlign, False))
            sqlParameters.Add(New DbParameter("@CaptionAlign", CaptionAlign, False))
            sqlParameters.Add(New DbParameter("@GroupCode", GroupCode, False))
            sqlParameters.Add(New DbParameter("@Description", Description, False))
            sqlParameters.Add(New DbParameter("@OwnerName", OwnerName, False))
            sqlParameters.Add(New DbParameter("@Visible", Visible, False))
            nReturn = Db.Execute(sSql, sqlParameters, False)
            ' The audit entry records only the Id, not the changed values, and it is written only
            ' when Execute did not throw.
            LogHelper.SaveToDB(LogTypes.Update, "UPDATE bit2NhanSuBangLuongCols WHERE Id=" & Id.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' As in Insert, the error is alerted and logged first and then rethrown, so callers
            ' must handle it or the exception will propagate.
            Throw New Exception(ex.Message)
        End Try
        Return nReturn
    End Function

    ''' <summary>
    ''' Uses the same rule as Load: a positive _Id targets that row, and otherwise the current Id is
    ''' used. The object's properties are left unchanged after the delete, so Id still holds the
    ''' deleted key.
    ''' </summary>
    Public Function Delete(Optional ByVal _Id As Integer = Nothing) As Integer
        Dim nReturn As Integer = 0
        Dim sSql As String = "DELETE bit2NhanSuBangLuongCols WHERE Id=@Id"
        Try
            Dim sqlParams As New List(Of DbParameter)
            sqlParams.Add(New DbParameter("@Id", IIf(_Id > 0, _Id, Id), False))
            nReturn = Db.Execute(sSql, sqlParams, False)
            ' The IIf expression is evaluated again so the logged Id is exactly the one that was
            ' deleted.
            LogHelper.SaveToDB(LogTypes.Delete, "DELETE bit2NhanSuBangLuongCols WHERE Id=" & IIf(_Id > 0, _Id, Id).ToString, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return nReturn
    End Function

    ''' <summary>
    ''' Counts the rows with the chosen key, taking a positive _Id or else the current Id. A
    ''' database error also returns False, so False cannot tell a missing row from a failed query.
    ''' </summary>
    Public Function Exist(Optional ByVal _Id As Integer = Nothing) As Boolean
        Dim sSql As String = "SELECT Count(*) FROM bit2NhanSuBangLuongCols WHERE Id=@Id"
        Try
            Dim sqlParameters As New List(Of DbParameter)
            sqlParameters.Add(New DbParameter("@Id", IIf(_Id > 0, _Id, Id), False))
            ' ExecuteScalar returns Object. CInt converts the COUNT(*) result before it is
            ' compared with zero.
            If CInt(Db.ExecuteScalar(sSql, sqlParameters, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Unlike Exist, this uses the argument as given and has no fallback to the current Id. Calling
    ''' ExistExID() with no argument checks for Id = 0.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExId As Integer = Nothing) As Boolean
        Dim sSql As String = "SELECT Count(*) FROM bit2NhanSuBangLuongCols WHERE Id = @Id"
        Try
            Dim sqlParameters As New List(Of DbParameter)
            sqlParameters.Add(New DbParameter("@Id", ExId, False))
            If CInt(Db.ExecuteScalar(sSql, sqlParameters, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies the row column by column and reads each column by name, so the DataRow must contain
    ''' all nineteen columns named below. A DBNull becomes the same default that ResetValue uses.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2NhanSuBangLuongCols As DataRow)
        Try
            ' Each line tests for DBNull before converting, because CInt, CStr and CBool throw on
            ' DBNull. A NULL Width, for example, becomes 0 instead of failing the whole import.
            If IsDBNull(drbit2NhanSuBangLuongCols("Id")) = False Then Id = CInt(drbit2NhanSuBangLuongCols("Id")) Else Id = 0
            If IsDBNull(drbit2NhanSuBangLuongCols("Name")) = False Then Name = CStr(drbit2NhanSuBangLuongCols("Name")) Else Name = ""
            If IsDBNull(drbit2NhanSuBangLuongCols("Caption")) = False Then Caption = CStr(drbit2NhanSuBangLuongCols("Caption")) Else Caption = ""
            If IsDBNull(drbit2NhanSuBangLuongCols("Caption2")) = False Then Caption2 = CStr(drbit2NhanSuBangLuongCols("Caption2")) Else Caption2 = ""
            If IsDBNull(drbit2NhanSuBangLuongCols("Width")) = False Then Width = CInt(drbit2NhanSuBangLuongCols("Width")) Else Width = 0
            If IsDBNull(drbit2NhanSuBangLuongCols("Format")) = False Then Format = CStr(drbit2NhanSuBangLuongCols("Format")) Else Format = ""
            If IsDBNull(drbit2NhanSuBangLuongCols("Expression")) = False Then Expression = CStr(drbit2NhanSuBangLuongCols("Expression")) Else Expression = ""
            If IsDBNull(drbit2NhanSuBangLuongCols("DataIndex")) = False Then DataIndex = CInt(drbit2NhanSuBangLuongCols("DataIndex")) Else DataIndex = 0
            If IsDBNull(drbit2NhanSuBangLuongCols("DisplayIndex")) = False Then DisplayIndex = CInt(drbit2NhanSuBangLuongCols("DisplayIndex")) Else DisplayIndex = 0
            If IsDBNull(drbit2NhanSuBangLuongCols("FormulaIndex")) = False Then FormulaIndex = CInt(drbit2NhanSuBangLuongCols("FormulaIndex")) Else FormulaIndex = 0
            If IsDBNull(drbit2NhanSuBangLuongCols("DataType")) = False Then DataType = CStr(drbit2NhanSuBangLuongCols("DataType")) Else DataType = ""
            If IsDBNull(drbit2NhanSuBangLuongCols("ComboList")) = False Then ComboList = CStr(drbit2NhanSuBangLuongCols("ComboList")) Else ComboList = ""
            ' CBool turns a bit column into a Boolean. DBNull maps to False, just like a stored 0.
            If IsDBNull(drbit2NhanSuBangLuongCols("AllowEditing")) = False Then AllowEditing = CBool(drbit2NhanSuBangLuongCols("AllowEditing")) Else AllowEditing = False
            If IsDBNull(drbit2NhanSuBangLuongCols("ContentAlign")) = False Then ContentAlign = CInt(drbit2NhanSuBangLuongCols("ContentAlign")) Else ContentAlign = 0
            If IsDBNull(drbit2NhanSuBangLuongCols("CaptionAlign")) = False Then CaptionAlign = CInt(drbit2NhanSuBangLuongCols("CaptionAlign")) Else CaptionAlign = 0
            If IsDBNull(drbit2NhanSuBangLuongCols("GroupCode")) = False Then GroupCode = CStr(drbit2NhanSuBangLuongCols("GroupCode")) Else GroupCode = ""
            If IsDBNull(drbit2NhanSuBangLuongCols("Description")) = False Then Description = CStr(drbit2NhanSuBangLuongCols("Description")) Else Description = ""
            If IsDBNull(drbit2NhanSuBangLuongCols("OwnerName")) = False Then OwnerName = CStr(drbit2NhanSuBangLuongCols("OwnerName")) Else OwnerName = ""
            If IsDBNull(drbit2NhanSuBangLuongCols("Visible")) = False Then Visible = CBool(drbit2NhanSuBangLuongCols("Visible")) Else Visible = False
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the same defaults as the parameterless constructor. Load calls it when no row
    ''' matches, which also resets Id to 0.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Id = 0
            Name = ""
            Caption = ""
            Caption2 = ""
            Width = 0
            Format = ""
            Expression = ""
            DataIndex = 0
            DisplayIndex = 0
            FormulaIndex = 0
            DataType = ""
            ComboList = ""
            AllowEditing = False
            ContentAlign = 0
            CaptionAlign = 0
            GroupCode = ""
            Description = ""
            OwnerName = ""
            Visible = False
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns only the rows whose OwnerName matches GroupName, sorted by GroupCode and then
    ''' CreatedDate, a column this class does not hold. A GroupName that matches nothing gives an
    ''' empty table, while a failure gives Nothing.
    ''' </summary>
    Public Function LoadTable(ByVal GroupName As String) As DataTable
        Dim sSql As String = "SELECT * FROM bit2NhanSuBangLuongCols WHERE OwnerName=@OwnerName ORDER BY GroupCode,CreatedDate"
        Dim dt As DataTable = Nothing
        Try
            ' This overload of Db.LoadTable takes a single DbParameter rather than a list.
            dt = Db.LoadTable(sSql, New DbParameter("@OwnerName", GroupName, False), False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
#End Region
End Class
