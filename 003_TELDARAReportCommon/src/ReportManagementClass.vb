' Holds one row of the bit9ReportGroups table in six properties and moves it between the database,
' DataRow objects, C1FlexGrid rows and an ArrayList. Load, Insert, Update, Delete and the
' existence checks read these properties as their SQL parameters, and Load and ImportFromDR write
' them back, so one instance acts as a working buffer for a single group. Most methods that take
' an optional GroupID use it only when it is greater than zero and otherwise fall back to
' pGroupID. Every method catches its own exceptions, logs them and shows a message box, then
' returns 0, False or Nothing instead of throwing.
Imports System.Data.SqlClient
Imports System.Reflection
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class ReportManagementClass
    ''' <summary>
    ''' Leaves every property at its field default (0, empty string or False), the same state
    ''' ResetValue produces.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Assigns the backing fields directly, so a group can be built in memory with a known GroupID
    ''' before calling Update or Delete.
    ''' </summary>
    Public Sub New(GroupID As Integer, ParentID As Integer, GroupCode As String, GroupName As String, SubSystemID As Integer, IsContainer As Boolean)
        mGroupID = GroupID
        mParentID = ParentID
        mGroupCode = GroupCode
        mGroupName = GroupName
        mSubSystemID = SubSystemID
        mIsContainer = IsContainer
    End Sub
    ''' <summary>
    ''' Zero is the value ResetValue and ImportFromDR use when there is no id, and the optional-id
    ''' methods treat any value not above zero as "use this property instead".
    ''' </summary>
    Private mGroupID As Integer = 0
    Public Property pGroupID() As Integer
        Get
            Return mGroupID
        End Get
        Set(ByVal Value As Integer)
            mGroupID = Value
        End Set
    End Property
    Private mParentID As Integer = 0
    Public Property pParentID() As Integer
        Get
            Return mParentID
        End Get
        Set(ByVal Value As Integer)
            mParentID = Value
        End Set
    End Property
    Private mGroupCode As String = ""
    Public Property pGroupCode() As String
        Get
            Return mGroupCode
        End Get
        Set(ByVal Value As String)
            mGroupCode = Value
        End Set
    End Property
    Private mGroupName As String = ""
    Public Property pGroupName() As String
        Get
            Return mGroupName
        End Get
        Set(ByVal Value As String)
            mGroupName = Value
        End Set
    End Property
    Private mSubSystemID As Integer = 0
    Public Property pSubSystemID() As Integer
        Get
            Return mSubSystemID
        End Get
        Set(ByVal Value As Integer)
            mSubSystemID = Value
        End Set
    End Property
    Private mIsContainer As Boolean = False
    Public Property pIsContainer() As Boolean
        Get
            Return mIsContainer
        End Get
        Set(ByVal Value As Boolean)
            mIsContainer = Value
        End Set
    End Property
    ''' <summary>
    ''' Loads by the argument when it is above zero, else by pGroupID; for example Load(12) queries
    ''' GroupID 12 even if pGroupID is 3.
    ''' </summary>
    Public Sub Load(Optional ByVal GroupID As Integer = 0)
        Dim sSQL As String = "SELECT * FROM [bit9ReportGroups] WHERE (GroupID = @GroupID)"
        Try
            Dim p(0) As DbParameter
            ' IIf evaluates both branches and returns Object, so the parameter value is boxed
            ' whichever side is chosen.
            p(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, pGroupID), False)
            Dim dt As DataTable = Db.LoadTable(sSQL, p, False)
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ' When no row matches, every property is cleared, including pGroupID, so the id
                ' that was asked for is not kept.
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Returns every group row unfiltered; the result is Nothing if the query throws, so callers
    ''' must check before using Rows.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String = "SELECT * FROM [bit9ReportGroups]"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Returns 1 once the insert batch has run and 0 if it failed before that; GroupID is not part
    ''' of the insert because the database assigns it.
    ''' </summary>
    Public Function Insert() As Integer
        Dim r As Integer = 0
        Dim sSQL As String
        sSQL = "INSERT INTO [bit9ReportGroups] (ParentID, GroupCode, GroupName, SubSystemID, IsContainer) " &
        " VALUES (@ParentID, @GroupCode, @GroupName, @SubSystemID, @IsContainer); SELECT CAST(SCOPE_IDENTITY() AS int)"
        Try
            Dim p(4) As DbParameter
            p(0) = New DbParameter("@ParentID", pParentID, False)
            p(1) = New DbParameter("@GroupCode", pGroupCode, False)
            p(2) = New DbParameter("@GroupName", pGroupName, False)
            p(3) = New DbParameter("@SubSystemID", pSubSystemID, False)
            p(4) = New DbParameter("@IsContainer", pIsContainer, False)
            ' The insert and the read of its new id run as one batch; r is set to the one row
            ' inserted once the batch succeeds.
            Dim newID As Object = Db.ExecuteScalar(sSQL, p, False)
            r = 1
            ' The new GroupID is the identity value created by this insert.
            pGroupID = CInt(newID)
            ' The audit entry is written only after pGroupID holds the new identity, so the logged
            ' id is the database one.
            LogHelper.SaveToDB(eLogAction.Insert, "Thêm mới bản ghi GroupID=" & pGroupID, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return r
    End Function
    ''' <summary>
    ''' Writes all five data columns for the row whose GroupID equals pGroupID, so pGroupID must
    ''' already be set, usually by Load or ImportFromDR.
    ''' </summary>
    Public Function Update() As Integer
        Dim r As Integer = 0
        Dim sSQL As String
        sSQL = "UPDATE [bit9ReportGroups] SET " &
            " ParentID = @ParentID, " &
            " GroupCode = @GroupCode, " &
            " GroupName = @GroupName, " &
            " SubSystemID = @SubSystemID, " &
            " IsContainer = @IsContainer " &
            " WHERE (GroupID = @GroupID)"
        Try
            Dim p(5) As DbParameter
            p(0) = New DbParameter("@GroupID", pGroupID, False)
            p(1) = New DbParameter("@ParentID", pParentID, False)
            p(2) = New DbParameter("@GroupCode", pGroupCode, False)
            p(3) = New DbParameter("@GroupName", pGroupName, False)
            p(4) = New DbParameter("@SubSystemID", pSubSystemID, False)
            p(5) = New DbParameter("@IsContainer", pIsContainer, False)
            ' r is the value Db.Execute returns for the statement; it stays 0 if an exception is
            ' raised.
            r = Db.Execute(sSQL, p, False)
            ' The audit entry is written whenever Execute does not throw, including when the WHERE
            ' clause matched no row.
            LogHelper.SaveToDB(eLogAction.Update, "Sửa bản ghi GroupID=" & pGroupID, "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return r
    End Function
    ''' <summary>
    ''' Deletes by the argument when it is above zero, else by pGroupID; the instance's properties
    ''' are left unchanged after the delete.
    ''' </summary>
    Public Function Delete(Optional ByVal GroupID As Integer = 0) As Integer
        Dim r As Integer = 0
        Dim sSQL As String = "DELETE FROM [bit9ReportGroups] WHERE (GroupID = @GroupID)"
        Try
            Dim p(0) As DbParameter
            p(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, pGroupID), False)
            r = Db.Execute(sSQL, p, False)
            ' Recomputes the same IIf choice as the parameter so the logged id matches the one
            ' deleted.
            LogHelper.SaveToDB(eLogAction.Delete, "Xóa bản ghi GroupID=" & IIf(GroupID > 0, GroupID, pGroupID), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return r
    End Function
    ''' <summary>
    ''' Counts rows with the chosen GroupID; an error while querying or converting the count falls
    ''' through to the final False.
    ''' </summary>
    Public Function Exist(Optional ByVal GroupID As Integer = 0) As Boolean
        Dim sSQL As String = "SELECT Count(*) FROM [bit9ReportGroups] WHERE (GroupID = @GroupID)"
        Try
            Dim p(0) As DbParameter
            p(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, pGroupID), False)
            If CInt(Db.ExecuteScalar(sSQL, p, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Both ids fall back to pGroupID when not above zero. Example: GroupID 5 with ExGroupID 7
    ''' returns True when row 5 exists; GroupID 5 with ExGroupID 5 returns False, and calling with
    ''' no arguments compares pGroupID against itself and returns False.
    ''' </summary>
    Public Function ExistExID(Optional ByVal GroupID As Integer = 0, Optional ByVal ExGroupID As Integer = 0) As Boolean
        Dim sSQL As String = "SELECT Count(*) FROM [bit9ReportGroups] WHERE (GroupID = @GroupID)" & _
            " AND (GroupID <> @ExGroupID)"
        Try
            Dim p(1) As DbParameter
            p(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, pGroupID), False)
            p(1) = New DbParameter("@ExGroupID", IIf(ExGroupID > 0, ExGroupID, pGroupID), False)
            If CInt(Db.ExecuteScalar(sSQL, p, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' The row must carry all six columns by these names; a missing column throws and is caught,
    ''' leaving the properties assigned before it already changed.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drSYS_ReportGroups As DataRow)
        Try
            ' DBNull maps to the same defaults as ResetValue; non-null values are converted to the
            ' property types at runtime by late binding.
            If Not IsDBNull(drSYS_ReportGroups("GroupID")) Then
                pGroupID = drSYS_ReportGroups("GroupID")
            Else
                pGroupID = 0
            End If
            If Not IsDBNull(drSYS_ReportGroups("ParentID")) Then
                pParentID = drSYS_ReportGroups("ParentID")
            Else
                pParentID = 0
            End If
            If Not IsDBNull(drSYS_ReportGroups("GroupCode")) Then
                pGroupCode = drSYS_ReportGroups("GroupCode")
            Else
                pGroupCode = ""
            End If
            If Not IsDBNull(drSYS_ReportGroups("GroupName")) Then
                pGroupName = drSYS_ReportGroups("GroupName")
            Else
                pGroupName = ""
            End If

            If Not IsDBNull(drSYS_ReportGroups("SubSystemID")) Then
                pSubSystemID = drSYS_ReportGroups("SubSystemID")
            Else
                pSubSystemID = 0
            End If
            If Not IsDBNull(drSYS_ReportGroups("IsContainer")) Then
                pIsContainer = drSYS_ReportGroups("IsContainer")
            Else
                pIsContainer = False
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the six values from one grid row by column name, with the same DBNull defaults as
    ''' ImportFromDR; _row is a grid row index and the grid must have columns with these names.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, "GroupID")) Then
                pGroupID = C1Grid(_row, "GroupID")
            Else
                pGroupID = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ParentID")) Then
                pParentID = C1Grid(_row, "ParentID")
            Else
                pParentID = 0
            End If
            If Not IsDBNull(C1Grid(_row, "GroupCode")) Then
                pGroupCode = C1Grid(_row, "GroupCode")
            Else
                pGroupCode = ""
            End If
            If Not IsDBNull(C1Grid(_row, "GroupName")) Then
                pGroupName = C1Grid(_row, "GroupName")
            Else
                pGroupName = ""
            End If
            If Not IsDBNull(C1Grid(_row, "SubSystemID")) Then
                pSubSystemID = C1Grid(_row, "SubSystemID")
            Else
                pSubSystemID = 0
            End If
            If Not IsDBNull(C1Grid(_row, "IsContainer")) Then
                pIsContainer = C1Grid(_row, "IsContainer")
            Else
                pIsContainer = False
            End If
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' The row must already have columns with these names and types that accept the values; nothing
    ''' is added or accepted on the row itself.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("GroupID") = pGroupID
            dr("ParentID") = pParentID
            dr("GroupCode") = pGroupCode
            dr("GroupName") = pGroupName
            dr("SubSystemID") = pSubSystemID
            dr("IsContainer") = pIsContainer
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' The grid is typed as Object, so the indexer is resolved by late binding at run time and any
    ''' object with a (row, column name) indexer works.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "GroupID") = pGroupID
            C1Grid(_row, "ParentID") = pParentID
            C1Grid(_row, "GroupCode") = pGroupCode
            C1Grid(_row, "GroupName") = pGroupName
            C1Grid(_row, "SubSystemID") = pSubSystemID
            C1Grid(_row, "IsContainer") = pIsContainer
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Values are added in the fixed order GroupID, ParentID, GroupCode, GroupName, SubSystemID,
    ''' IsContainer, so callers reading by index depend on this order.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim arrValue As New ArrayList
            arrValue.Add(pGroupID)
            arrValue.Add(pParentID)
            arrValue.Add(pGroupCode)
            arrValue.Add(pGroupName)
            arrValue.Add(pSubSystemID)
            arrValue.Add(pIsContainer)
            Return arrValue
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Writes the same six columns as ExportToDR, with the same requirement that the row already
    ''' has them.
    ''' </summary>
    Public Sub GetToDR(ByRef dr As DataRow)
        Try
            dr("GroupID") = pGroupID
            dr("ParentID") = pParentID
            dr("GroupCode") = pGroupCode
            dr("GroupName") = pGroupName
            dr("SubSystemID") = pSubSystemID
            dr("IsContainer") = pIsContainer
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the field defaults; Load calls this when its query finds no row.
    ''' </summary>
    Public Sub ResetValue()
        Try
            pGroupID = 0
            pParentID = 0
            pGroupCode = ""
            pGroupName = ""
            pSubSystemID = 0
            pIsContainer = False
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub
    ' Danh sách thư mục nhóm cấp cuối cùng
    Public Function LoadTableChiTietNhat(Optional ByRef GroupID As Integer = 0) As DataTable
        ' Unfiltered branch: every group with IsContainer equal to 1.
        Dim sSQL As String = "SELECT * FROM [bit9ReportGroups] where IsContainer=1  "
        Dim sSQLChiTiet As String = "SELECT * FROM [bit9ReportGroups] where IsContainer=1 and GroupID = @GroupID "
        Dim dt As DataTable = Nothing
        Try
            ' The branch is chosen on GroupID not being zero, but the parameter uses GroupID only
            ' when it is above zero; for example GroupID -1 takes this branch and queries with
            ' pGroupID.
            If GroupID <> 0 Then
                Dim p(0) As DbParameter
                p(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, pGroupID), False)
                ' Returns at most the one row whose GroupID matches and whose IsContainer is 1, or
                ' an empty table if that group is not a container.
                dt = Db.LoadTable(sSQLChiTiet, p, False)
            Else
                dt = Db.LoadTable(sSQL, False)
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Returns True only when the group exists and its IsContainer is not 1. Under SQL comparison
    ''' rules a NULL IsContainer makes the condition unknown, so such a row is not returned and the
    ''' result is False, as it is for a missing group. A GroupID not above zero falls back to
    ''' pGroupID.
    ''' </summary>
    Public Function TestTableChiTietNhat(ByRef GroupID As Integer) As Boolean
        Dim sSQLChiTiet As String = "SELECT * FROM [bit9ReportGroups] where IsContainer<>1 and GroupID = @GroupID "
        Try
            Dim p(0) As DbParameter
            p(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, pGroupID), False)
            Dim dt As DataTable = Db.LoadTable(sSQLChiTiet, p, False)
            If dt.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        ' Reached only after an exception, since both branches above return directly.
        Return False
    End Function
End Class
