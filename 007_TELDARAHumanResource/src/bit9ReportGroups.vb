' Represents one report-group record as a mutable object that reads and writes itself through
' stored procedures via Db, and copies its six fields to and from DataRow objects and grid rows.
' Methods that take an optional GroupID use the argument only when it is greater than zero and
' otherwise use the instance's own GroupID, so a loaded or inserted instance can be passed around
' and then deleted or checked without arguments. Every method catches exceptions, writes them to
' LogService and shows an alert through Fx.Alert. Insert, Update and Delete then rethrow, while
' the read and copy methods return a default instead. Insert, Update and Delete also write an
' audit entry through LogHelper.SaveToDB with the codes 21, 31 and 40.
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.Db
Imports System.Windows.Forms
Imports TELDARA.LogManager
Imports System.Drawing

Public Class bit9ReportGroups

    Public Sub New()
        _GroupID = 0
        _ParentID = 0
        _GroupCode = ""
        _GroupName = ""
        _SubSystemID = 0
        _IsContainer = False
    End Sub
    ''' <summary>
    ''' Assigns through the properties without validation; the GroupID passed here is ignored by
    ''' Insert, which replaces it with the key read back afterwards.
    ''' </summary>
    Public Sub New(ByVal GroupID As Integer, ByVal ParentID As Integer, ByVal GroupCode As String, ByVal GroupName As String, ByVal SubSystemID As Integer, ByVal IsContainer As Boolean)
        Me.GroupID = GroupID
        Me.ParentID = ParentID
        Me.GroupCode = GroupCode
        Me.GroupName = GroupName
        Me.SubSystemID = SubSystemID
        Me.IsContainer = IsContainer
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Key of the record and the fallback for every method whose GroupID argument is zero or
    ''' negative.
    ''' </summary>
    Private _GroupID As Int32
    Public Property GroupID() As Int32
        Get
            Return _GroupID
        End Get
        Set(ByVal val As Int32)
            _GroupID = val
        End Set
    End Property
    ''' <summary>
    ''' ImportFromDR turns a NULL ParentID into 0.
    ''' </summary>
    Private _ParentID As Int32
    Public Property ParentID() As Int32
        Get
            Return _ParentID
        End Get
        Set(ByVal val As Int32)
            _ParentID = val
        End Set
    End Property
    Private _GroupCode As String
    Public Property GroupCode() As String
        Get
            Return _GroupCode
        End Get
        Set(ByVal val As String)
            _GroupCode = val
        End Set
    End Property
    Private _GroupName As String
    Public Property GroupName() As String
        Get
            Return _GroupName
        End Get
        Set(ByVal val As String)
            _GroupName = val
        End Set
    End Property
    Private _SubSystemID As Int32
    Public Property SubSystemID() As Int32
        Get
            Return _SubSystemID
        End Get
        Set(ByVal val As Int32)
            _SubSystemID = val
        End Set
    End Property
    ''' <summary>
    ''' Both importers turn a NULL value into Nothing, which becomes False for a Boolean.
    ''' </summary>
    Private _IsContainer As Boolean
    Public Property IsContainer() As Boolean
        Get
            Return _IsContainer
        End Get
        Set(ByVal val As Boolean)
            _IsContainer = val
        End Set
    End Property
#End Region

#Region "Nghiệp vụ"
    ''' <summary>
    ''' Picks the key as the argument when positive, else Me.GroupID: Load(3) queries 3, while
    ''' Load() on an instance with GroupID 7 queries 7. Only the first returned row is imported. An
    ''' empty result clears every field through ResetValue. A database error is only logged and
    ''' alerted, leaving the fields as they were.
    ''' </summary>
    Public Sub Load(Optional ByVal GroupID As Integer = 0)
        Dim strSQL As String
        Dim dt As DataTable

        strSQL = "spSYS_ReportGroupsSelectByID"
        Try
            Dim plist(0) As DbParameter
            plist(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, Me.GroupID))
            dt = Db.LoadTable(strSQL, plist, False)
            If dt.Rows.Count > 0 Then
                Me.ImportFromDR(dt.Rows(0))
            Else
                Me.ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing when the query fails, so callers must check for Nothing before reading rows.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSQL As String
        Dim dt As DataTable

        strSQL = "spSYS_ReportGroupsSelectAll"
        dt = Nothing
        Try
            dt = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' GroupID is not sent because the database assigns it. A failure is rethrown, so a returned
    ''' value always comes from a completed Db.Execute.
    ''' </summary>
    Public Function Insert() As Integer
        Dim lResult As Integer
        Dim strSQL As String

        lResult = 0
        strSQL = "spSYS_ReportGroupsInsert"
        Try
            Dim plist(4) As DbParameter
            plist(0) = New DbParameter("@ParentID", ParentID)
            plist(1) = New DbParameter("@GroupCode", GroupCode)
            plist(2) = New DbParameter("@GroupName", GroupName)
            plist(3) = New DbParameter("@SubSystemID", SubSystemID)
            plist(4) = New DbParameter("@IsContainer", IsContainer)

            lResult = Db.Execute(strSQL, plist, False)
            ' Reads the new key back with a separate scalar query and stores it in GroupID, so a
            ' later Update or Delete on this instance addresses the inserted row and the audit
            ' text carries that key.
            GroupID = Db.ExecuteScalar("select @@IDENTITY", False)
            CoreLib.LogHelper.SaveToDB(21, "Thêm SYS_ReportGroups: " & GroupID, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' The rethrown exception keeps only the message, so callers see a plain Exception and
            ' not the original type.
            Throw New Exception(ex.Message)
        End Try
        Return lResult
    End Function

    Public Function Update() As Integer
        Dim lResult As Integer
        Dim strSQL As String

        lResult = 0
        strSQL = "spSYS_ReportGroupsUpdate"
        Try
            Dim plist(5) As DbParameter
            plist(0) = New DbParameter("@GroupID", GroupID)
            plist(1) = New DbParameter("@ParentID", ParentID)
            plist(2) = New DbParameter("@GroupCode", GroupCode)
            plist(3) = New DbParameter("@GroupName", GroupName)
            plist(4) = New DbParameter("@SubSystemID", SubSystemID)
            plist(5) = New DbParameter("@IsContainer", IsContainer)

            lResult = Db.Execute(strSQL, plist, False)
            CoreLib.LogHelper.SaveToDB(31, "Sửa SYS_ReportGroups: " & GroupID, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return lResult
    End Function

    ''' <summary>
    ''' Applies the same positive-or-instance key rule as Load. The audit text repeats that choice,
    ''' so it names the key actually sent.
    ''' </summary>
    Public Function Delete(Optional ByVal GroupID As Integer = 0) As Integer
        Dim lResult As Integer
        Dim strSQL As String

        lResult = 0
        strSQL = "spSYS_ReportGroupsDelete"
        Try
            Dim plist(0) As DbParameter
            plist(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, Me.GroupID))
            lResult = Db.Execute(strSQL, plist, False)
            ' The IIf is evaluated again here because the chosen key is not stored in a variable.
            CoreLib.LogHelper.SaveToDB(40, "Xóa SYS_ReportGroups: " & IIf(GroupID > 0, GroupID, Me.GroupID), "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return lResult
    End Function

    ''' <summary>
    ''' Converts the procedure's scalar result to Integer and treats any value above zero as found.
    ''' A database error also yields False, so it cannot be told apart from a missing record.
    ''' </summary>
    Public Function Exist(Optional ByVal GroupID As Integer = 0) As Boolean
        Dim sSQL As String
        Dim lResult As Integer

        sSQL = "spSYS_ReportGroupsExist"
        Try
            Dim plist(0) As DbParameter
            plist(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, Me.GroupID))
            lResult = Db.ExecuteScalar(sSQL, plist, False)
            If lResult > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Each parameter falls back to Me.GroupID on its own: on an instance with GroupID 5,
    ''' ExistExID(0, 0) sends 5 for both, and ExistExID(9) sends 9 and 5.
    ''' </summary>
    Public Function ExistExID(Optional ByVal GroupID As Integer = 0, Optional ByVal ExGroupID As Integer = 0) As Boolean
        Dim sSQL As String
        Dim lResult As Integer

        lResult = 0
        sSQL = "spSYS_ReportGroupsExistExID"
        Try
            Dim plist(1) As DbParameter
            plist(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, Me.GroupID))
            plist(1) = New DbParameter("@ExGroupID", IIf(ExGroupID > 0, ExGroupID, Me.GroupID))
            lResult = Db.ExecuteScalar(sSQL, plist, False)
            If lResult > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' The row must have all six columns by these names. A missing column throws inside the Try, so
    ''' the fields before it are already overwritten and the later ones keep their old values. NULL
    ''' becomes 0 for GroupID, ParentID and SubSystemID, "" for the two strings, and False for
    ''' IsContainer.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drSYS_ReportGroups As DataRow)
        Try
            If Not IsDBNull(drSYS_ReportGroups.Item("GroupID")) Then
                Me.GroupID = drSYS_ReportGroups.Item("GroupID")
            Else
                Me.GroupID = Nothing
            End If
            If Not IsDBNull(drSYS_ReportGroups.Item("ParentID")) Then
                Me.ParentID = drSYS_ReportGroups.Item("ParentID")
            Else
                Me.ParentID = 0
            End If
            If Not IsDBNull(drSYS_ReportGroups.Item("GroupCode")) Then
                Me.GroupCode = drSYS_ReportGroups.Item("GroupCode")
            Else
                Me.GroupCode = ""
            End If
            If Not IsDBNull(drSYS_ReportGroups.Item("GroupName")) Then
                Me.GroupName = drSYS_ReportGroups.Item("GroupName")
            Else
                Me.GroupName = ""
            End If
            If Not IsDBNull(drSYS_ReportGroups.Item("SubSystemID")) Then
                Me.SubSystemID = drSYS_ReportGroups.Item("SubSystemID")
            Else
                Me.SubSystemID = 0
            End If
            If Not IsDBNull(drSYS_ReportGroups.Item("IsContainer")) Then
                Me.IsContainer = drSYS_ReportGroups.Item("IsContainer")
            Else
                Me.IsContainer = Nothing
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the grid cells by column name with the same NULL mapping. A cell that holds Nothing
    ''' instead of DBNull passes the IsDBNull test and is assigned as is. That gives 0 or False for
    ''' the numeric and Boolean fields and a null reference for the strings.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid.Item(_row, "GroupID")) Then
                Me.GroupID = C1Grid.Item(_row, "GroupID")
            Else
                Me.GroupID = Nothing
            End If
            If Not IsDBNull(C1Grid.Item(_row, "ParentID")) Then
                Me.ParentID = C1Grid.Item(_row, "ParentID")
            Else
                Me.ParentID = Nothing
            End If
            If Not IsDBNull(C1Grid.Item(_row, "GroupCode")) Then
                Me.GroupCode = C1Grid.Item(_row, "GroupCode")
            Else
                Me.GroupCode = ""
            End If
            If Not IsDBNull(C1Grid.Item(_row, "GroupName")) Then
                Me.GroupName = C1Grid.Item(_row, "GroupName")
            Else
                Me.GroupName = ""
            End If
            If Not IsDBNull(C1Grid.Item(_row, "SubSystemID")) Then
                Me.SubSystemID = C1Grid.Item(_row, "SubSystemID")
            Else
                Me.SubSystemID = Nothing
            End If
            If Not IsDBNull(C1Grid.Item(_row, "IsContainer")) Then
                Me.IsContainer = C1Grid.Item(_row, "IsContainer")
            Else
                Me.IsContainer = Nothing
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Writes all six fields, including GroupID, so the row's GroupID column must accept writes. If
    ''' a column is missing, the fields before it are still written.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr.Item("GroupID") = Me.GroupID
            dr.Item("ParentID") = Me.ParentID
            dr.Item("GroupCode") = Me.GroupCode
            dr.Item("GroupName") = Me.GroupName
            dr.Item("SubSystemID") = Me.SubSystemID
            dr.Item("IsContainer") = Me.IsContainer
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' The grid parameter is typed Object, so the indexer is bound late at run time. Any object
    ''' with a (row, column name) indexer works, and a wrong type only fails at run time, where it
    ''' is caught and alerted.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "GroupID") = Me.GroupID
            C1Grid(_row, "ParentID") = Me.ParentID
            C1Grid(_row, "GroupCode") = Me.GroupCode
            C1Grid(_row, "GroupName") = Me.GroupName
            C1Grid(_row, "SubSystemID") = Me.SubSystemID
            C1Grid(_row, "IsContainer") = Me.IsContainer
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Element order is fixed as GroupID, ParentID, GroupCode, GroupName, SubSystemID, IsContainer,
    ''' so callers indexing the list depend on it. Values are boxed copies and do not follow later
    ''' changes to the instance.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim result As New ArrayList
            result.Add(Me.GroupID)
            result.Add(Me.ParentID)
            result.Add(Me.GroupCode)
            result.Add(Me.GroupName)
            result.Add(Me.SubSystemID)
            result.Add(Me.IsContainer)
            Return result
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Performs exactly the same assignments as ExportToDR.
    ''' </summary>
    Public Sub GetToDR(ByRef dr As DataRow)
        Try
            dr.Item("GroupID") = Me.GroupID
            dr.Item("ParentID") = Me.ParentID
            dr.Item("GroupCode") = Me.GroupCode
            dr.Item("GroupName") = Me.GroupName
            dr.Item("SubSystemID") = Me.SubSystemID
            dr.Item("IsContainer") = Me.IsContainer
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Assigning Nothing gives 0 to the integers and False to IsContainer, which are the same
    ''' values the parameterless constructor sets.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.GroupID = Nothing
            Me.ParentID = Nothing
            Me.GroupCode = ""
            Me.GroupName = ""
            Me.SubSystemID = Nothing
            Me.IsContainer = Nothing
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region

#Region "Chi tiết nhất"
    ''' <summary>
    ''' For an Integer, the default Nothing is 0, so the test below is really GroupID &lt;&gt; 0. A
    ''' positive value loads that one group, a negative value falls back to Me.GroupID through the
    ''' inner IIf, and 0 or no argument loads all groups. The ByRef argument is never assigned.
    ''' </summary>
    Public Function LoadTableChiTietNhat(Optional ByRef GroupID As Integer = Nothing) As DataTable
        Dim strSQL As String
        Dim strSQLByID As String
        Dim dt As DataTable

        strSQL = "spSYS_ReportGroupsSelectAll"
        strSQLByID = "spSYS_ReportGroupsSelectByID"
        dt = Nothing
        Try
            If GroupID <> Nothing Then
                Dim plist(0) As DbParameter
                plist(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, Me.GroupID))
                ' Returns the possibly empty single-row table, unlike Load, which copies the row
                ' into the fields.
                dt = Db.LoadTable(strSQLByID, plist, False)
            Else
                ' On a query failure dt stays Nothing and is returned as such.
                dt = Db.LoadTable(strSQL, False)
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Returns True when the keyed query finds at least one row. The key is chosen by the
    ''' positive-or-instance rule. A query error also gives False, by falling through to the final
    ''' Return.
    ''' </summary>
    Public Function TestTableChiTietNhat(ByRef GroupID As Integer) As Boolean
        Dim strSQL As String
        Dim dt As DataTable
        strSQL = "spSYS_ReportGroupsSelectByID"
        Try
            Dim plist(0) As DbParameter
            plist(0) = New DbParameter("@GroupID", IIf(GroupID > 0, GroupID, Me.GroupID))
            dt = Db.LoadTable(strSQL, plist, False)
            If dt.Rows.Count > 0 Then
                Return True
            Else : Return False
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error + ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
#End Region

End Class
