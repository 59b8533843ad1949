' Holds one row of the bit9ReportGroups table in six fields and moves it between the database,
' DataRows and the caller. Load looks a row up by ID and passes it to ImportFromDR, or clears
' every field with ResetValue when nothing matches. Insert writes the fields and stores the new
' identity in GroupID, so later calls to Update, Delete or Exist without an argument act on that
' same row. Each routine in the Functions region catches its own exceptions, logs them through
' LogService and shows an alert. Callers therefore get a default result (0, False or Nothing) on
' failure, never an exception.
Imports System.Drawing
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class ReportGroupsClass

#Region "Variable Declaration"
    ''' <summary>
    ''' These defaults match what ResetValue and the null branches of ImportFromDR assign, so a new
    ''' instance and a cleared one hold the same values.
    ''' </summary>
    Private mGroupID As Integer = 0
    Private mParentID As Integer = 0
    Private mGroupCode As String = ""
    Private mGroupName As String = ""
    Private mSubSystemID As Integer = 0
    Private mIsContainer As Boolean = False
#End Region

#Region "Constructor"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Only fills the fields and does not touch the database; the GroupID given here is the key
    ''' that Update uses, and the fallback key for Load, Delete and Exist.
    ''' </summary>
    Public Sub New(_GroupID As Integer, _ParentID As Integer, _GroupCode As String, _GroupName As String, _SubSystemID As Integer, _IsContainer As Boolean)
        Me.mGroupID = _GroupID
        Me.mParentID = _ParentID
        Me.mGroupCode = _GroupCode
        Me.mGroupName = _GroupName
        Me.mSubSystemID = _SubSystemID
        Me.mIsContainer = _IsContainer
    End Sub
#End Region

#Region "Properties"
    Public Property GroupID() As Integer
        Get
            Return Me.mGroupID
        End Get
        Set(value As Integer)
            Me.mGroupID = Value
        End Set
    End Property

    Public Property ParentID() As Integer
        Get
            Return Me.mParentID
        End Get
        Set(value As Integer)
            Me.mParentID = Value
        End Set
    End Property

    Public Property GroupCode() As String
        Get
            Return Me.mGroupCode
        End Get
        Set(value As String)
            Me.mGroupCode = Value
        End Set
    End Property

    Public Property GroupName() As String
        Get
            Return Me.mGroupName
        End Get
        Set(value As String)
            Me.mGroupName = Value
        End Set
    End Property

    Public Property SubSystemID() As Integer
        Get
            Return Me.mSubSystemID
        End Get
        Set(value As Integer)
            Me.mSubSystemID = Value
        End Set
    End Property

    Public Property IsContainer() As Boolean
        Get
            Return Me.mIsContainer
        End Get
        Set(value As Boolean)
            Me.mIsContainer = Value
        End Set
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' For an Integer, Nothing is 0, so only a positive argument is used as the key; 0, a negative
    ''' value or no argument falls back to the current GroupID. For example, Load(5) reads group 5,
    ''' while Load() or Load(-1) reloads Me.GroupID. If the query throws, the fields keep their
    ''' previous values.
    ''' </summary>
    Public Sub Load(Optional ByVal _GroupID As Integer = Nothing)
        Dim strSQL As String = "SELECT * FROM [bit9ReportGroups] WHERE (GroupID = @GroupID)"
        Try
            Dim ps(0) As DbParameter
            ps(0) = New DbParameter("@GroupID", IIf(_GroupID > Nothing, _GroupID, Me.GroupID), False)
            Dim dt As DataTable = Db.LoadTable(strSQL, ps, False)
            ' Only the first matching row is imported. When there is no match, ResetValue sets
            ' GroupID back to 0, so the object no longer points at any row.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing if the query throws, so callers must check for it before reading rows.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSQL As String = "SELECT * FROM [bit9ReportGroups]"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(strSQL, False)
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' GroupID is not in the column list because the database assigns it. The trailing SELECT
    ''' returns the new key, or 0 through IsNULL.
    ''' </summary>
    Public Function Insert() As Integer
        Dim kq As Integer = 0
        Dim strSQL As String = "INSERT INTO [bit9ReportGroups]" & _
                        " (ParentID, GroupCode, GroupName, SubSystemID, IsContainer)" & _
                        "  VALUES (@ParentID, @GroupCode, @GroupName, @SubSystemID, @IsContainer);SELECT IsNULL(@@IDENTITY,0)"
        Try
            Dim ps(4) As DbParameter
            ps(0) = New DbParameter("@ParentID", Me.ParentID, False)
            ps(1) = New DbParameter("@GroupCode", Me.GroupCode, False)
            ps(2) = New DbParameter("@GroupName", Me.GroupName, False)
            ps(3) = New DbParameter("@SubSystemID", Me.SubSystemID, False)
            ps(4) = New DbParameter("@IsContainer", Me.IsContainer, False)
            kq = Db.ExecuteScalar(strSQL, ps, False)
            ' Stores the new key so the object now refers to the inserted row. kq is then
            ' overwritten with 1, so the return value is only a success flag (1, or 0 on error),
            ' and the new ID must be read from GroupID.
            Me.mGroupID = kq
            kq = 1
            ' Runs only after the insert succeeds, because an exception jumps straight to the
            ' Catch block.
            LogHelper.SaveToDB(LogAction.Insert, "Thêm mới bản ghi GroupID=" & Me.GroupID.ToString(), "", "", "", "")
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return kq
    End Function

    ''' <summary>
    ''' Always keyed on Me.GroupID and takes no argument, so Load or Insert must set GroupID first.
    ''' Returns what Db.Execute returns, or 0 when an exception is caught.
    ''' </summary>
    Public Function Update() As Integer
        Dim kq As Integer = 0
        Dim strSQL As String = "UPDATE [bit9ReportGroups] SET " & _
                        " ParentID = @ParentID, " & _
                        " GroupCode = @GroupCode, " & _
                        " GroupName = @GroupName, " & _
                        " SubSystemID = @SubSystemID, " & _
                        " IsContainer = @IsContainer " & _
                        " WHERE (GroupID = @GroupID)"
        Try
            Dim ps(5) As DbParameter
            ps(0) = New DbParameter("@GroupID", Me.GroupID, False)
            ps(1) = New DbParameter("@ParentID", Me.ParentID, False)
            ps(2) = New DbParameter("@GroupCode", Me.GroupCode, False)
            ps(3) = New DbParameter("@GroupName", Me.GroupName, False)
            ps(4) = New DbParameter("@SubSystemID", Me.SubSystemID, False)
            ps(5) = New DbParameter("@IsContainer", Me.IsContainer, False)
            kq = Db.Execute(strSQL, ps, False)
            LogHelper.SaveToDB(LogAction.Update, "Sửa bản ghi GroupID=" & Me.GroupID.ToString(), "", "", "", "")
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return kq
    End Function

    ''' <summary>
    ''' Uses the same key choice as Load: a positive argument, otherwise Me.GroupID. The object's
    ''' own fields are left as they were after the delete.
    ''' </summary>
    Public Function Delete(Optional ByVal _GroupID As Integer = Nothing) As Integer
        Dim kq As Integer = 0
        Dim strSQL As String = "DELETE FROM [bit9ReportGroups] WHERE (GroupID = @GroupID)"
        Try
            Dim ps(0) As DbParameter
            ps(0) = New DbParameter("@GroupID", IIf(_GroupID > Nothing, _GroupID, Me.GroupID), False)
            kq = Db.Execute(strSQL, ps, False)
            ' Repeats the key choice so that the logged ID is the one actually deleted.
            LogHelper.SaveToDB(LogAction.Delete, "Xóa bản ghi GroupID=" & IIf(_GroupID > Nothing, _GroupID, Me.GroupID).ToString(), "", "", "", "")
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return kq
    End Function

    ''' <summary>
    ''' Returns True only when the count is above 0; a failed query also returns False, so an error
    ''' looks like "not found".
    ''' </summary>
    Public Function Exist(Optional ByVal _GroupID As Integer = Nothing) As Boolean
        Dim strSQL As String = "SELECT Count(*) FROM [bit9ReportGroups] WHERE (GroupID = @GroupID)"
        Try
            Dim ps(0) As DbParameter
            ps(0) = New DbParameter("@GroupID", IIf(_GroupID > Nothing, _GroupID, Me.GroupID), False)
            Dim kq As Integer = Db.ExecuteScalar(strSQL, ps, False)
            If kq > 0 Then Return True
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Counts rows whose GroupID differs from the argument and returns True if there are any.
    ''' Unlike the other methods it does not fall back to Me.GroupID, so with no argument the key is
    ''' 0. Example: if the table holds only group 7, ExistExID(7) is False and ExistExID(3) is True.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ExGroupID As Integer = Nothing) As Boolean
        Dim strSQL As String = "SELECT Count(*) FROM [bit9ReportGroups] WHERE (GroupID <> @GroupID)"
        Try
            Dim ps(0) As DbParameter
            ps(0) = New DbParameter("@GroupID", ExGroupID, False)
            Dim kq As Integer = Db.ExecuteScalar(strSQL, ps, False)
            If kq > 0 Then Return True
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The row must contain all six columns. A missing column throws partway through, and the
    ''' fields already assigned before the error keep their new values. DBNull columns become the
    ''' same defaults that ResetValue uses.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit9ReportGroups As DataRow)
        Try
            If Not IsDBNull(drbit9ReportGroups("GroupID")) Then
                Me.GroupID = drbit9ReportGroups("GroupID")
            Else
                Me.GroupID = 0
            End If

            If Not IsDBNull(drbit9ReportGroups("ParentID")) Then
                Me.ParentID = drbit9ReportGroups("ParentID")
            Else
                Me.ParentID = 0
            End If

            If Not IsDBNull(drbit9ReportGroups("GroupCode")) Then
                Me.GroupCode = drbit9ReportGroups("GroupCode")
            Else
                Me.GroupCode = ""
            End If

            If Not IsDBNull(drbit9ReportGroups("GroupName")) Then
                Me.GroupName = drbit9ReportGroups("GroupName")
            Else
                Me.GroupName = ""
            End If

            If Not IsDBNull(drbit9ReportGroups("SubSystemID")) Then
                Me.SubSystemID = drbit9ReportGroups("SubSystemID")
            Else
                Me.SubSystemID = 0
            End If

            If Not IsDBNull(drbit9ReportGroups("IsContainer")) Then
                Me.IsContainer = drbit9ReportGroups("IsContainer")
            Else
                Me.IsContainer = False
            End If

        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the fields, including GroupID, into the caller's row, so the row must already have
    ''' these columns; a missing one stops the copy at that column.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("GroupID") = Me.GroupID
            dr("ParentID") = Me.ParentID
            dr("GroupCode") = Me.GroupCode
            dr("GroupName") = Me.GroupName
            dr("SubSystemID") = Me.SubSystemID
            dr("IsContainer") = Me.IsContainer
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Called by Load when no row matches; it restores the same values as the field initializers.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.GroupID = 0
            Me.ParentID = 0
            Me.GroupCode = ""
            Me.GroupName = ""
            Me.SubSystemID = 0
            Me.IsContainer = False
        Catch ex As System.Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Dialogs.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

#End Region


End Class
