' Holds the manual part of bit9ReportMain: database existence checks by report ID and two
' importers that fill the object's report fields from a DataRow or from one C1FlexGrid row. Both
' existence checks run a parameterised SELECT through Context.Execute and turn the returned object
' into a Boolean. Both importers copy the same thirteen columns in the same order and map database
' nulls to 0, an empty string or False. Every method catches its own exceptions, logs them and
' shows a notification instead of rethrowing.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid

Partial Public Class bit9ReportMain

#Region " Manual "

    ''' <summary>
    ''' Reports whether a row with the given ReportID exists in dbo.Bit9ReportMains. A ReportID of
    ''' zero or less, including the default, falls back to Me.ReportID. For example, Exist() checks
    ''' the object's own ID, and Exist(12) checks 12.
    ''' </summary>
    Public Function Exist(Optional ReportID As Integer = 0) As Boolean
        Dim sql As String
        Dim arr(0) As DbParameter
        Dim obj As Object

        sql = "SELECT 1 FROM dbo.Bit9ReportMains WHERE ReportID = @ReportID"
        Try
            arr(0) = New DbParameter("@ReportID", IIf(ReportID > 0, ReportID, Me.ReportID), False)
            obj = Context.Execute(sql, arr, False)
            ' The query selects the constant 1, so a matching row makes CInt(obj) equal 1 and the
            ' result True.
            Return CInt(obj) > 0
        Catch ex As Exception
            ' Any failure, such as a conversion error on obj or a database error, is logged and
            ' shown in a notification, and execution falls through to Return False. A caller
            ' therefore cannot tell a failed lookup from a missing row.
            Logging.Error(Reflection.MethodBase.GetCurrentMethod, ex)
            Notify.Show(Lang.ErrorPrefix & ex.ToString, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Both optional IDs use the same fallback: a value of zero or less is replaced by Me.ReportID.
    ''' Both conditions test the ReportID column. For example, ReportID 5 with ExReportID 7 returns
    ''' True when row 5 exists. When both resolve to the same ID, as with both defaults, no row can
    ''' satisfy the filter and the result is False.
    ''' </summary>
    Public Function ExistExID(Optional ReportID As Integer = 0, Optional ExReportID As Integer = 0) As Boolean
        Dim sql As String
        Dim arr(1) As DbParameter
        Dim obj As Object

        sql = "SELECT 1 FROM dbo.Bit9ReportMains WHERE ReportID = @ReportID AND ReportID <> @ExReportID"
        Try
            arr(0) = New DbParameter("@ReportID", IIf(ReportID > 0, ReportID, Me.ReportID), False)
            arr(1) = New DbParameter("@ExReportID", IIf(ExReportID > 0, ExReportID, Me.ReportID), False)
            obj = Context.Execute(sql, arr, False)
            ' The conversion and error path are the same as in Exist: a thrown exception ends in
            ' the Return False below.
            Return CInt(obj) > 0
        Catch ex As Exception
            Logging.Error(Reflection.MethodBase.GetCurrentMethod, ex)
            Notify.Show(Lang.ErrorPrefix & ex.ToString, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Copies one data row into the object's fields, replacing DBNull with 0, an empty string or
    ''' False according to the field type. The row must contain every listed column.
    ''' </summary>
    Public Sub ImportFromDR(drSYS_ReportMains As DataRow)
        Try
            ' Fields are assigned one after another. If a column is missing or a CInt or CBool
            ' conversion throws, the fields already set keep their new values and the remaining
            ' fields keep their old ones.
            With drSYS_ReportMains
                If IsDBNull(.Item("ReportID")) Then
                    Me.ReportID = 0
                Else
                    Me.ReportID = CInt(.Item("ReportID"))
                End If
                If IsDBNull(.Item("GroupID")) Then
                    Me.GroupID = 0
                Else
                    Me.GroupID = CInt(.Item("GroupID"))
                End If
                If IsDBNull(.Item("ReportCode")) Then
                    Me.ReportCode = ""
                Else
                    Me.ReportCode = CStr(.Item("ReportCode"))
                End If
                If IsDBNull(.Item("ReportName")) Then
                    Me.ReportName = ""
                Else
                    Me.ReportName = CStr(.Item("ReportName"))
                End If
                If IsDBNull(.Item("ReportSource")) Then
                    Me.ReportSource = ""
                Else
                    Me.ReportSource = CStr(.Item("ReportSource"))
                End If
                If IsDBNull(.Item("ReportBody")) Then
                    Me.ReportBody = ""
                Else
                    Me.ReportBody = CStr(.Item("ReportBody"))
                End If
                If IsDBNull(.Item("IsReadOnly")) Then
                    Me.IsReadOnly = False
                Else
                    Me.IsReadOnly = CBool(.Item("IsReadOnly"))
                End If
                If IsDBNull(.Item("IsTextView")) Then
                    Me.IsTextView = False
                Else
                    Me.IsTextView = CBool(.Item("IsTextView"))
                End If
                If IsDBNull(.Item("ParameterForm")) Then
                    Me.ParameterForm = ""
                Else
                    Me.ParameterForm = CStr(.Item("ParameterForm"))
                End If
                If IsDBNull(.Item("ReportPath")) Then
                    Me.ReportPath = ""
                Else
                    Me.ReportPath = CStr(.Item("ReportPath"))
                End If
                If IsDBNull(.Item("ReportDescription")) Then
                    Me.ReportDescription = ""
                Else
                    Me.ReportDescription = CStr(.Item("ReportDescription"))
                End If
                If IsDBNull(.Item("UserID")) Then
                    Me.UserID = 0
                Else
                    Me.UserID = CInt(.Item("UserID"))
                End If
                ' ID_BP is the last column read, so it is the first to keep a stale value if any
                ' earlier step fails.
                If IsDBNull(.Item("ID_BP")) Then
                    Me.ID_BP = 0
                Else
                    Me.ID_BP = CInt(.Item("ID_BP"))
                End If
            End With
        Catch ex As Exception
            Logging.Error(Reflection.MethodBase.GetCurrentMethod, ex)
            Notify.Show(Lang.ErrorPrefix & ex.ToString, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same mapping as ImportFromDR, reading row _row of the grid by column name.
    ''' </summary>
    Public Sub ImportFromC1R(_row As Integer, C1Grid As C1FlexGrid)
        Try
            ' An empty grid cell may hold Nothing rather than DBNull. Nothing passes the IsDBNull
            ' test, but VB conversions still give the same defaults: CInt(Nothing) is 0,
            ' CStr(Nothing) is "" and CBool(Nothing) is False.
            With C1Grid
                If IsDBNull(.Item(_row, "ReportID")) Then
                    Me.ReportID = 0
                Else
                    Me.ReportID = CInt(.Item(_row, "ReportID"))
                End If
                If IsDBNull(.Item(_row, "GroupID")) Then
                    Me.GroupID = 0
                Else
                    Me.GroupID = CInt(.Item(_row, "GroupID"))
                End If
                If IsDBNull(.Item(_row, "ReportCode")) Then
                    Me.ReportCode = ""
                Else
                    Me.ReportCode = CStr(.Item(_row, "ReportCode"))
                End If
                If IsDBNull(.Item(_row, "ReportName")) Then
                    Me.ReportName = ""
                Else
                    Me.ReportName = CStr(.Item(_row, "ReportName"))
                End If
                If IsDBNull(.Item(_row, "ReportSource")) Then
                    Me.ReportSource = ""
                Else
                    Me.ReportSource = CStr(.Item(_row, "ReportSource"))
                End If
                If IsDBNull(.Item(_row, "ReportBody")) Then
                    Me.ReportBody = ""
                Else
                    Me.ReportBody = CStr(.Item(_row, "ReportBody"))
                End If
                If IsDBNull(.Item(_row, "IsReadOnly")) Then
                    Me.IsReadOnly = False
                Else
                    Me.IsReadOnly = CBool(.Item(_row, "IsReadOnly"))
                End If
                If IsDBNull(.Item(_row, "IsTextView")) Then
                    Me.IsTextView = False
                Else
                    Me.IsTextView = CBool(.Item(_row, "IsTextView"))
                End If
                If IsDBNull(.Item(_row, "ParameterForm")) Then
                    Me.ParameterForm = ""
                Else
                    Me.ParameterForm = CStr(.Item(_row, "ParameterForm"))
                End If
                If IsDBNull(.Item(_row, "ReportPath")) Then
                    Me.ReportPath = ""
                Else
                    Me.ReportPath = CStr(.Item(_row, "ReportPath"))
                End If
                If IsDBNull(.Item(_row, "ReportDescription")) Then
                    Me.ReportDescription = ""
                Else
                    Me.ReportDescription = CStr(.Item(_row, "ReportDescription"))
                End If
                If IsDBNull(.Item(_row, "UserID")) Then
                    Me.UserID = 0
                Else
                    Me.UserID = CInt(.Item(_row, "UserID"))
                End If
                If IsDBNull(.Item(_row, "ID_BP")) Then
                    Me.ID_BP = 0
                Else
                    Me.ID_BP = CInt(.Item(_row, "ID_BP"))
                End If
            End With
        Catch ex As Exception
            ' As in ImportFromDR, an exception partway through leaves the object partly updated.
            ' The exception is only logged and notified, so the caller receives no signal that the
            ' import failed.
            Logging.Error(Reflection.MethodBase.GetCurrentMethod, ex)
            Notify.Show(Lang.ErrorPrefix & ex.ToString, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

#End Region

End Class
