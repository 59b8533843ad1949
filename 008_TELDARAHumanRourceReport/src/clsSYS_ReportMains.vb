' Holds one report record in twelve fields behind p-prefixed properties and moves it between
' procedures called through Db, a DataRow and a C1FlexGrid row. Load fills the properties from the
' first returned row or resets them when none comes back, and Insert, Update and Delete send the
' properties out and then call LogHelper.SaveToDB. Methods with an optional id use pReportID or
' pGroupID when the argument is zero or negative, so callers either pass an id or set the
' properties first. Read-style methods log, alert and return a default on error; write-style
' methods log, alert and rethrow.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Drawing
Imports System.Windows.Forms
Public Class clsSYS_ReportMains

#Region "declare local variables"
    ''' <summary>
    ''' Each field backs exactly one p-prefixed property with no checks in between. Both the
    ''' parameterless constructor and ResetValue set them to 0, "" or False.
    ''' </summary>
    Private intReportID As Int32
    Private intGroupID As Int32
    Private strReportCode As String
    Private strReportName As String
    Private strReportSource As String
    Private strReportBody As String
    Private bIsReadOnly As Boolean
    Private bIsTextView As Boolean
    Private strParameterForm As String
    Private strReportPath As String
    Private strReportDescription As String
    Private intUserID As Int32
#End Region

#Region "declare properties"
    ''' <summary>
    ''' Key used by Load, Update, Delete, Exist and ExistExID when no positive id is passed. Insert
    ''' overwrites it with the identity read back after the insert.
    ''' </summary>
    Public Property pReportID() As Int32
        Get
            Return intReportID
        End Get
        Set(ByVal Value As Int32)
            intReportID = Value
        End Set
    End Property

    ''' <summary>
    ''' Fallback group id for ExistGroup, LoadGroupReport and DeleteGroup when their argument is
    ''' zero or negative.
    ''' </summary>
    Public Property pGroupID() As Int32
        Get
            Return intGroupID
        End Get
        Set(ByVal Value As Int32)
            intGroupID = Value
        End Set
    End Property

    Public Property pReportCode() As String
        Get
            Return strReportCode
        End Get
        Set(ByVal Value As String)
            strReportCode = Value
        End Set
    End Property

    Public Property pReportName() As String
        Get
            Return strReportName
        End Get
        Set(ByVal Value As String)
            strReportName = Value
        End Set
    End Property

    Public Property pReportSource() As String
        Get
            Return strReportSource
        End Get
        Set(ByVal Value As String)
            strReportSource = Value
        End Set
    End Property

    Public Property pReportBody() As String
        Get
            Return strReportBody
        End Get
        Set(ByVal Value As String)
            strReportBody = Value
        End Set
    End Property

    Public Property pIsReadOnly() As Boolean
        Get
            Return bIsReadOnly
        End Get
        Set(ByVal Value As Boolean)
            bIsReadOnly = Value
        End Set
    End Property

    Public Property pIsTextView() As Boolean
        Get
            Return bIsTextView
        End Get
        Set(ByVal Value As Boolean)
            bIsTextView = Value
        End Set
    End Property

    Public Property pParameterForm() As String
        Get
            Return strParameterForm
        End Get
        Set(ByVal Value As String)
            strParameterForm = Value
        End Set
    End Property

    Public Property pReportPath() As String
        Get
            Return strReportPath
        End Get
        Set(ByVal Value As String)
            strReportPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Read from and written to a column named "Description", not "ReportDescription", in both
    ''' ImportFromDR and the grid methods.
    ''' </summary>
    Public Property pReportDescription() As String
        Get
            Return strReportDescription
        End Get
        Set(ByVal Value As String)
            strReportDescription = Value
        End Set
    End Property

    Public Property pUserID() As Int32
        Get
            Return intUserID
        End Get
        Set(ByVal Value As Int32)
            intUserID = Value
        End Set
    End Property

#End Region

#Region "declare constructors"
    ''' <summary>
    ''' Gives the same empty state as ResetValue and as the DBNull fallbacks in the import methods.
    ''' A report id of 0 here means the object holds no loaded record.
    ''' </summary>
    Public Sub New()
        intReportID = 0
        intGroupID = 0
        strReportCode = ""
        strReportName = ""
        strReportSource = ""
        strReportBody = ""
        bIsReadOnly = False
        bIsTextView = False
        strParameterForm = ""
        strReportPath = ""
        strReportDescription = ""
        intUserID = 0
    End Sub

    ''' <summary>
    ''' Copies every argument as given, with no null or range checks. Several adjacent parameters
    ''' are plain strings, so argument order must match this list exactly.
    ''' </summary>
    Public Sub New(ByVal ReportID As Int32, ByVal GroupID As Int32, ByVal ReportCode As String, _
                    ByVal ReportName As String, ByVal ReportSource As String, ByVal ReportBody As String, _
                    ByVal IsReadOnly As Boolean, ByVal IsTextView As Boolean, ByVal ParameterForm As String, _
                    ByVal ReportPath As String, ByVal ReportDescription As String, ByVal UserID As Int32)

        intReportID = ReportID
        intGroupID = GroupID
        strReportCode = ReportCode
        strReportName = ReportName
        strReportSource = ReportSource
        strReportBody = ReportBody
        bIsReadOnly = IsReadOnly
        bIsTextView = IsTextView
        strParameterForm = ParameterForm
        strReportPath = ReportPath
        strReportDescription = ReportDescription
        intUserID = UserID

    End Sub

#End Region

#Region "declare general public functions"
    ''' <summary>
    ''' Passing 0 or a negative id makes IIf pick pReportID. For example, Load() with pReportID = 7
    ''' queries id 7, while Load(3) queries id 3 and leaves pReportID unchanged until the row is
    ''' imported. Only the first returned row is used. If no row comes back, ResetValue clears
    ''' everything, including pReportID. On any exception the properties keep whatever values they
    ''' had and no exception reaches the caller.
    ''' </summary>
    Public Sub Load(Optional ReportID As Int32 = 0)
        Dim strSQL As String = "proc_Sys_ReportMains_Select"
        Try
            Dim dt As DataTable
            Dim Params(0) As DbParameter
            Params(0) = New DbParameter("ReportID", IIf(ReportID > 0, ReportID, pReportID), False)
            dt = Db.LoadTable(strSQL, Params, False)
            ' The id sent to the procedure is fixed in Params before this branch runs, so the
            ' ResetValue call below does not affect the query.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Takes no parameters and returns the table from the SelectAll procedure. On failure it
    ''' returns Nothing, because the function result was set to Nothing before the Try, so callers
    ''' must check for Nothing.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim strSQL As String
        strSQL = "proc_Sys_ReportMains_SelectAll_Debug"
        LoadTable = Nothing
        Try
            LoadTable = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Sends eleven values; the id is left out, and after the insert it is read back into
    ''' pReportID. The function returns the affected-row count reported by Db.Execute, not the new
    ''' id. On failure the caller gets a plain Exception carrying only the original message, after
    ''' logging and the alert have already happened.
    ''' </summary>
    Public Function Insert() As Int32
        Dim RowsAffected As Int32
        Dim strSQL As String = "proc_Sys_ReportMains_Insert"
        Try
            ' Params(10) declares indexes 0 to 10, which is eleven slots, one per non-key
            ' property.
            Dim Params(10) As DbParameter
            Params(0) = New DbParameter("GroupID", pGroupID, False)
            Params(1) = New DbParameter("ReportCode", pReportCode, False)
            Params(2) = New DbParameter("ReportName", pReportName, False)
            Params(3) = New DbParameter("ReportSource", pReportSource, False)
            Params(4) = New DbParameter("ReportBody", pReportBody, False)
            Params(5) = New DbParameter("IsReadOnly", pIsReadOnly, False)
            Params(6) = New DbParameter("IsTextView", pIsTextView, False)
            Params(7) = New DbParameter("ParameterForm", pParameterForm, False)
            Params(8) = New DbParameter("ReportPath", pReportPath, False)
            Params(9) = New DbParameter("ReportDescription", pReportDescription, False)
            Params(10) = New DbParameter("UserID", pUserID, False)
            RowsAffected = Db.Execute(strSQL, Params, False)
            'Lấy ROW_IDENTITY
            pReportID = Db.ExecuteScalar("SELECT @@IDENTITY", False)
            ' The first argument is the numeric code this class passes for inserts; Update passes
            ' 31, and both delete methods pass 40.
            LogHelper.SaveToDB(21, "ReportID = " & pReportID, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return RowsAffected
    End Function

    ''' <summary>
    ''' Same parameter set as Insert plus ReportID at index 0, so Params(11) holds twelve values.
    ''' pReportID must already identify the row, for example through Load, ImportFromDR or Insert.
    ''' The return value is the count from Db.Execute, and errors are rethrown as in Insert.
    ''' </summary>
    Public Function Update() As Int32
        Dim RowsAffected As Int32
        Dim strSQL As String = "proc_Sys_ReportMains_Update"
        Try
            Dim Params(11) As DbParameter
            Params(0) = New DbParameter("ReportID", pReportID, False)
            Params(1) = New DbParameter("GroupID", pGroupID, False)
            Params(2) = New DbParameter("ReportCode", pReportCode, False)
            Params(3) = New DbParameter("ReportName", pReportName, False)
            Params(4) = New DbParameter("ReportSource", pReportSource, False)
            Params(5) = New DbParameter("ReportBody", pReportBody, False)
            Params(6) = New DbParameter("IsReadOnly", pIsReadOnly, False)
            Params(7) = New DbParameter("IsTextView", pIsTextView, False)
            Params(8) = New DbParameter("ParameterForm", pParameterForm, False)
            Params(9) = New DbParameter("ReportPath", pReportPath, False)
            Params(10) = New DbParameter("ReportDescription", pReportDescription, False)
            Params(11) = New DbParameter("UserID", pUserID, False)
            RowsAffected = Db.Execute(strSQL, Params, False)
            LogHelper.SaveToDB(31, "ReportID = " & pReportID, "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return RowsAffected
    End Function

    ''' <summary>
    ''' Passing 0 or a negative value deletes pReportID. For example, with pReportID = 15, Delete(0)
    ''' and Delete(-2) both target 15 and Delete(4) targets 4. The same IIf choice is repeated for
    ''' the log text, so the logged id matches the id sent. The properties are not reset afterwards.
    ''' </summary>
    Public Function Delete(Optional ReportID As Int32 = 0) As Int32
        Dim RowsAffected As Int32
        Dim strSQL As String = "proc_Sys_ReportMains_Delete"
        Try
            Dim Params(0) As DbParameter
            Params(0) = New DbParameter("ReportID", IIf(ReportID > 0, ReportID, pReportID), False)
            RowsAffected = Db.Execute(strSQL, Params, False)
            LogHelper.SaveToDB(40, "ReportID = " & IIf(ReportID > 0, ReportID, pReportID), "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return RowsAffected
    End Function

    ''' <summary>
    ''' Returns True only when the scalar converts to an integer above 0. CInt throws on a value it
    ''' cannot convert, and any exception is caught and gives False after logging and the alert, so
    ''' callers cannot tell "absent" from "failed".
    ''' </summary>
    Public Function Exist(Optional ReportID As Int32 = 0) As Boolean
        Dim strSQL As String
        strSQL = "proc_Sys_ReportMains_IfExist"
        Try
            Dim Params(0) As DbParameter
            Params(0) = New DbParameter("ReportID", IIf(ReportID > 0, ReportID, pReportID), False)
            If CInt(Db.ExecuteScalar(strSQL, Params, False)) > 0 Then
                Return True
            Else
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Same id fallback and result rules as Exist, but it calls the IfExist_ExID procedure. The
    ''' shown code alone does not show how the two procedures' checks differ.
    ''' </summary>
    Public Function ExistExID(Optional ReportID As Int32 = 0) As Boolean
        Dim strSQL As String
        strSQL = "proc_Sys_ReportMains_IfExist_ExID"
        Try
            Dim Params(0) As DbParameter
            Params(0) = New DbParameter("ReportID", IIf(ReportID > 0, ReportID, pReportID), False)
            If CInt(Db.ExecuteScalar(strSQL, Params, False)) > 0 Then
                Return True
            Else
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads the grid row column by column into the properties, turning DBNull into 0, "" or False.
    ''' A column name missing from the grid throws on access. Because each property is assigned as
    ''' soon as it is read, an error partway through leaves the earlier properties updated and the
    ''' later ones unchanged. The error is logged, alerted and not rethrown.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Int32, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If Not IsDBNull(C1Grid(_row, "ReportID")) Then
                ' The grid cell is an Object and is converted implicitly to the property type, so
                ' a value of the wrong type throws here rather than being skipped.
                pReportID = C1Grid(_row, "ReportID")
            Else
                pReportID = 0
            End If
            If Not IsDBNull(C1Grid(_row, "GroupID")) Then
                pGroupID = C1Grid(_row, "GroupID")
            Else
                pGroupID = 0
            End If
            If Not IsDBNull(C1Grid(_row, "ReportCode")) Then
                pReportCode = C1Grid(_row, "ReportCode")
            Else
                pReportCode = ""
            End If
            If Not IsDBNull(C1Grid(_row, "ReportName")) Then
                pReportName = C1Grid(_row, "ReportName")
            Else
                pReportName = ""
            End If
            If Not IsDBNull(C1Grid(_row, "ReportSource")) Then
                pReportSource = C1Grid(_row, "ReportSource")
            Else
                pReportSource = ""
            End If
            If Not IsDBNull(C1Grid(_row, "ReportBody")) Then
                pReportBody = C1Grid(_row, "ReportBody")
            Else
                pReportBody = ""
            End If
            If Not IsDBNull(C1Grid(_row, "IsReadOnly")) Then
                pIsReadOnly = C1Grid(_row, "IsReadOnly")
            Else
                pIsReadOnly = False
            End If
            If Not IsDBNull(C1Grid(_row, "IsTextView")) Then
                pIsTextView = C1Grid(_row, "IsTextView")
            Else
                pIsTextView = False
            End If
            If Not IsDBNull(C1Grid(_row, "ParameterForm")) Then
                pParameterForm = C1Grid(_row, "ParameterForm")
            Else
                pParameterForm = ""
            End If
            If Not IsDBNull(C1Grid(_row, "ReportPath")) Then
                pReportPath = C1Grid(_row, "ReportPath")
            Else
                pReportPath = ""
            End If
            ' The grid column is "Description", matching ExportToC1R, while the property is
            ' pReportDescription.
            If Not IsDBNull(C1Grid(_row, "Description")) Then
                pReportDescription = C1Grid(_row, "Description")
            Else
                pReportDescription = ""
            End If
            If Not IsDBNull(C1Grid(_row, "UserID")) Then
                pUserID = C1Grid(_row, "UserID")
            Else
                pUserID = 0
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart of ImportFromC1R for a DataRow, with the same column names, DBNull defaults and
    ''' partial-update behaviour on error. Load calls it with the first row of its result.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drSYS_ReportMains As DataRow)
        Try
            ' The single-line If…Then…Else form keeps the null check and both assignments on one
            ' line per column. Each line handles exactly one property.
            If Not IsDBNull(drSYS_ReportMains("ReportID")) Then pReportID = drSYS_ReportMains("ReportID") Else pReportID = 0
            If Not IsDBNull(drSYS_ReportMains("GroupID")) Then pGroupID = drSYS_ReportMains("GroupID") Else pGroupID = 0
            If Not IsDBNull(drSYS_ReportMains("ReportCode")) Then pReportCode = drSYS_ReportMains("ReportCode") Else pReportCode = ""
            If Not IsDBNull(drSYS_ReportMains("ReportName")) Then pReportName = drSYS_ReportMains("ReportName") Else pReportName = ""
            If Not IsDBNull(drSYS_ReportMains("ReportSource")) Then pReportSource = drSYS_ReportMains("ReportSource") Else pReportSource = ""
            If Not IsDBNull(drSYS_ReportMains("ReportBody")) Then pReportBody = drSYS_ReportMains("ReportBody") Else pReportBody = ""
            If Not IsDBNull(drSYS_ReportMains("IsReadOnly")) Then pIsReadOnly = drSYS_ReportMains("IsReadOnly") Else pIsReadOnly = False
            If Not IsDBNull(drSYS_ReportMains("IsTextView")) Then pIsTextView = drSYS_ReportMains("IsTextView") Else pIsTextView = False
            If Not IsDBNull(drSYS_ReportMains("ParameterForm")) Then pParameterForm = drSYS_ReportMains("ParameterForm") Else pParameterForm = ""
            If Not IsDBNull(drSYS_ReportMains("ReportPath")) Then pReportPath = drSYS_ReportMains("ReportPath") Else pReportPath = ""
            If Not IsDBNull(drSYS_ReportMains("Description")) Then pReportDescription = drSYS_ReportMains("Description") Else pReportDescription = ""
            If Not IsDBNull(drSYS_ReportMains("UserID")) Then pUserID = drSYS_ReportMains("UserID") Else pUserID = 0
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Writes all twelve properties into the given grid row under the same column names that
    ''' ImportFromC1R reads, so exporting and then importing the same row gives the same values. An
    ''' error partway through leaves the earlier cells written; it is logged and not rethrown.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Int32, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            C1Grid(_row, "ReportID") = pReportID
            C1Grid(_row, "GroupID") = pGroupID
            C1Grid(_row, "ReportCode") = pReportCode
            C1Grid(_row, "ReportName") = pReportName
            C1Grid(_row, "ReportSource") = pReportSource
            C1Grid(_row, "ReportBody") = pReportBody
            C1Grid(_row, "IsReadOnly") = pIsReadOnly
            C1Grid(_row, "IsTextView") = pIsTextView
            C1Grid(_row, "ParameterForm") = pParameterForm
            C1Grid(_row, "ReportPath") = pReportPath
            C1Grid(_row, "Description") = pReportDescription
            C1Grid(_row, "UserID") = pUserID
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Sets the same defaults as the parameterless constructor. Load calls it when no row is found.
    ''' </summary>
    Public Sub ResetValue()
        Try
            pReportID = 0
            pGroupID = 0
            pReportCode = ""
            pReportName = ""
            pReportSource = ""
            pReportBody = ""
            pIsReadOnly = False
            pIsTextView = False
            pParameterForm = ""
            pReportPath = ""
            pReportDescription = ""
            pUserID = 0
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns the group list from the ReportGroup select procedure, or Nothing on error, following
    ''' the same pattern as LoadTable.
    ''' </summary>
    Public Function LoadTableNhom() As DataTable
        Dim strSQL As String
        strSQL = "proc_Sys_ReportGroup_Select"
        LoadTableNhom = Nothing
        Try
            LoadTableNhom = Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Uses the argument when it is positive and pGroupID otherwise. Otherwise it follows the Exist
    ''' rules: True only for a scalar above 0, and False on no match or on any error.
    ''' </summary>
    Public Function ExistGroup(Optional GroupID As Int32 = 0) As Boolean
        Dim strSQL As String
        strSQL = "proc_Sys_ReportGroup_IfExist"
        Try
            Dim Params(0) As DbParameter
            Params(0) = New DbParameter("ReportID", IIf(GroupID > 0, GroupID, pGroupID), False)
            If CInt(Db.ExecuteScalar(strSQL, Params, False)) > 0 Then
                Return True
            Else
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Uses the argument when it is positive and pGroupID otherwise, and returns the procedure's
    ''' table. It returns Nothing on error because the function result is set to Nothing before the
    ''' Try.
    ''' </summary>
    Public Function LoadGroupReport(Optional GroupID As Int32 = 0) As DataTable
        Dim strSQL As String = "proc_Sys_ReportMains_SelectByGroupID"
        LoadGroupReport = Nothing
        Try
            Dim Params(0) As DbParameter
            Params(0) = New DbParameter("ReportID", IIf(GroupID > 0, GroupID, pGroupID), False)
            LoadGroupReport = Db.LoadTable(strSQL, Params, False)

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Deletes the group chosen by the same positive-argument-or-pGroupID rule and logs it with
    ''' code 40, the same code Delete uses for reports. Errors are logged, alerted and rethrown as a
    ''' plain Exception.
    ''' </summary>
    Public Function DeleteGroup(Optional GroupID As Int32 = 0) As Integer
        Dim RowsAffected As Integer
        Dim strSQL As String = "proc_Sys_ReportGroup_Delete"
        Try
            Dim Params(0) As DbParameter
            Params(0) = New DbParameter("GroupID", IIf(GroupID > 0, GroupID, pGroupID), False)
            RowsAffected = Db.Execute(strSQL, Params, False)
            LogHelper.SaveToDB(40, "GroupID = " & IIf(GroupID > 0, GroupID, pGroupID), "", "", "", "")
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return RowsAffected
    End Function

    ''' <summary>
    ''' Works only on the DataTable passed in and makes no Db call, so rows are removed from memory
    ''' only. A table that is Nothing or a GroupID of 0 or less leaves everything untouched and
    ''' returns 0. The loop has no other path that sets Error_Code, so a normal return is always 0.
    ''' Errors, such as a missing GroupID column, are rethrown.
    ''' </summary>
    Public Function Delete_Rp_TheoIDG(ByVal dt As DataTable, ByVal GroupID As Integer) As Integer

        Dim i As Integer
        Dim Error_Code As Integer = 0
        Try
            If dt Is Nothing Then Exit Function
            If GroupID > 0 Then
                ' Walks from the last row to the first so that RemoveAt does not shift rows that
                ' have not been checked yet. For example, with GroupIDs [2, 5, 2] and GroupID = 2,
                ' index 2 is removed, index 1 stays and index 0 is removed, leaving [5].
                For i = dt.Rows.Count - 1 To 0 Step -1
                    ' Compares the cell Object with the integer through late binding, so a numeric
                    ' cell such as 2 or 2.0 matches GroupID 2.
                    If dt.Rows(i).Item("GroupID") = GroupID Then
                        dt.Rows.RemoveAt(i)
                    End If
                Next

            End If

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return Error_Code

    End Function
#End Region

End Class
