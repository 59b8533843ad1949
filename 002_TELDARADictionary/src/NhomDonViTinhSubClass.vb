' Holds one row of the bit1DonViTinhGroupSub table, which links a group ID to a unit ID with a
' decimal ratio, and reads and writes that row through the shared Db helper using parameterized
' SQL. Load fills the fields through ImportFromDR, or clears them with ResetValue when no row
' matches. Insert and Update write the current field values. Delete and Exist take optional IDs
' that fall back to the fields when they are zero or negative. Database errors are caught inside
' each method, logged and passed to Fx, so callers get 0, False or Nothing rather than an
' exception. Group-level helpers load one group joined with the unit table, delete all of a
' group's rows, or delete the rows whose unit is missing from a list.
Imports TELDARA.CoreLib

Public Class NhomDonViTinhSubClass
    Private mID_NHOM_DVT As Integer = 0
    Private mID_DVT As Integer = 0
    ''' <summary>
    ''' Ratio for this unit within the group. It is stored as Decimal, but ImportFromDR converts the
    ''' column through CDbl, so values read from the database pass through Double.
    ''' </summary>
    Private mTY_LE As Decimal = 0
    ''' <summary>
    ''' Leaves all three fields at zero, which Load, Delete and Exist treat as values to be replaced
    ''' by their arguments.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(ID_NHOM_DVT As Integer, ID_DVT As Integer, TY_LE As Decimal)
        mID_NHOM_DVT = ID_NHOM_DVT
        mID_DVT = ID_DVT
        mTY_LE = TY_LE
    End Sub

    Property ID_NHOM_DVT() As Integer
        Get
            Return mID_NHOM_DVT
        End Get
        Set(ByVal value As Integer)
            mID_NHOM_DVT = value
        End Set
    End Property
    Property ID_DVT() As Integer
        Get
            Return mID_DVT
        End Get
        Set(ByVal value As Integer)
            mID_DVT = value
        End Set
    End Property
    Property TY_LE() As Decimal
        Get
            Return mTY_LE
        End Get
        Set(ByVal value As Decimal)
            mTY_LE = value
        End Set
    End Property

    ''' <summary>
    ''' An argument of 0 (the default) means the current field is used instead. For example, Load(5)
    ''' with the ID_DVT field set to 3 queries group 5 and unit 3. Only the first matching row is
    ''' imported. When no row matches, all fields are reset to zero. If the query throws, the fields
    ''' keep their old values.
    ''' </summary>
    Sub Load(Optional ByVal ID_NHOM_DVT As Integer = 0, Optional ByVal ID_DVT As Integer = 0)
        Dim strSQL As String = "SELECT * " _
                & "FROM [bit1DonViTinhGroupSub] " _
                & "WHERE (ID_NHOM_DVT = @ID_NHOM_DVT) AND (ID_DVT = @ID_DVT)"
        Try
            Dim sParams As DbParameter() = New DbParameter(1) {}
            ' IIf evaluates both branches and returns Object, so the parameter receives a boxed
            ' Integer whichever branch is chosen.
            sParams(0) = New DbParameter("@ID_NHOM_DVT", IIf(ID_NHOM_DVT > 0, ID_NHOM_DVT, Me.ID_NHOM_DVT))
            sParams(1) = New DbParameter("@ID_DVT", IIf(ID_DVT > 0, ID_DVT, Me.ID_DVT))
            Dim dt As DataTable = Db.LoadTable(strSQL, sParams)
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows.Item(0))
            Else : ResetValue()
            End If
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every row of the table unfiltered, or Nothing if the query throws, so callers must
    ''' check for Nothing.
    ''' </summary>
    Function LoadTable() As DataTable
        Dim strSQL As String = "SELECT * " _
                & "FROM [bit1DonViTinhGroupSub]"
        Dim dt As DataTable = Nothing
        Try
            dt = Db.LoadTable(strSQL)
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns what Db.Execute returns, or 0 on failure. The log entry is written only after
    ''' Execute succeeds, because an exception skips it.
    ''' </summary>
    Function Insert() As Integer
        Dim rs As Integer = 0
        Dim strSQL As String = "INSERT INTO [bit1DonViTinhGroupSub] (ID_NHOM_DVT, ID_DVT, TY_LE) " _
                & " VALUES (@ID_NHOM_DVT, @ID_DVT, @TY_LE)"
        Try
            Dim sParams As DbParameter() = New DbParameter(2) {}
            sParams(0) = New DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT)
            sParams(1) = New DbParameter("@ID_DVT", ID_DVT)
            sParams(2) = New DbParameter("@TY_LE", TY_LE)
            rs = Db.Execute(strSQL, sParams)
            Call TELDARA.CoreLib.LogHelper.SaveToDB(eLogTable.INSERT_RECORD, "Thêm mới bản ghi ,ID_DVT=" & ID_DVT)
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' The key columns appear in both SET and WHERE with the same parameters, so only TY_LE can
    ''' change. Moving a row to another group or unit needs Delete followed by Insert.
    ''' </summary>
    Function Update() As Integer
        Dim rs As Integer = 0
        Dim strSQL As String = "UPDATE [bit1DonViTinhGroupSub] " _
                & "SET  ID_NHOM_DVT = @ID_NHOM_DVT,  ID_DVT = @ID_DVT,  TY_LE = @TY_LE " _
                & " WHERE (ID_NHOM_DVT = @ID_NHOM_DVT) AND (ID_DVT = @ID_DVT)"
        Try
            Dim sParams As DbParameter() = New DbParameter(2) {}
            sParams(0) = New DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT)
            sParams(1) = New DbParameter("@ID_DVT", ID_DVT)
            sParams(2) = New DbParameter("@TY_LE", TY_LE)
            rs = Db.Execute(strSQL, sParams)
            Call TELDARA.CoreLib.LogHelper.SaveToDB(eLogTable.UPDATE_RECORD, "Sửa bản ghi ,ID_DVT=" & ID_DVT)
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try

        Return rs
    End Function

    ''' <summary>
    ''' Uses the same zero-means-field fallback as Load. The log call repeats that fallback for
    ''' ID_DVT so that it records the unit that was actually targeted.
    ''' </summary>
    Function Delete(Optional ByVal ID_NHOM_DVT As Integer = 0, Optional ByVal ID_DVT As Integer = 0) As Integer
        Dim rs As Integer = 0
        Dim strSQL As String = "DELETE FROM [bit1DonViTinhGroupSub] " _
                & " WHERE (ID_NHOM_DVT = @ID_NHOM_DVT) AND (ID_DVT = @ID_DVT)"
        Try
            Dim sParams As DbParameter() = New DbParameter(1) {}
            sParams(0) = New DbParameter("@ID_NHOM_DVT", IIf(ID_NHOM_DVT > 0, ID_NHOM_DVT, Me.ID_NHOM_DVT))
            sParams(1) = New DbParameter("@ID_DVT", IIf(ID_DVT > 0, ID_DVT, Me.ID_DVT))
            rs = Db.Execute(strSQL, sParams)
            Call TELDARA.CoreLib.LogHelper.SaveToDB(eLogTable.DELETE_RECORD, "Xóa bản ghi ,ID_DVT=" & If(ID_DVT > 0, ID_DVT, Me.ID_DVT))
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Returns True only when the count is above zero. An exception also yields False, so a query
    ''' failure cannot be told apart from a missing row.
    ''' </summary>
    Function Exist(Optional ByVal ID_NHOM_DVT As Integer = 0, Optional ByVal ID_DVT As Integer = 0) As Boolean
        Dim strSQL As String = "SELECT Count(*) FROM [bit1DonViTinhGroupSub] " _
                & "WHERE (ID_NHOM_DVT = @ID_NHOM_DVT) AND (ID_DVT = @ID_DVT)"
        Try
            Dim sParams As DbParameter() = New DbParameter(1) {}
            sParams(0) = New DbParameter("@ID_NHOM_DVT", IIf(ID_NHOM_DVT > 0, ID_NHOM_DVT, Me.ID_NHOM_DVT))
            sParams(1) = New DbParameter("@ID_DVT", IIf(ID_DVT > 0, ID_DVT, Me.ID_DVT))
            If CInt(Db.ExecuteScalar(strSQL, sParams)) > 0 Then Return True
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Columns are read by name, so the row must contain ID_NHOM_DVT, ID_DVT and TY_LE. A missing
    ''' column throws inside the Try, leaving any fields assigned before it already changed. DBNull
    ''' becomes 0. The first two assignments rely on implicit conversion from Object.
    ''' </summary>
    Sub ImportFromDR(ByVal drbit1DonViTinhGroupSub As DataRow)
        Try
            If Not IsDBNull(drbit1DonViTinhGroupSub("ID_NHOM_DVT")) Then
                ID_NHOM_DVT = drbit1DonViTinhGroupSub("ID_NHOM_DVT")
            Else : ID_NHOM_DVT = 0
            End If
            If Not IsDBNull(drbit1DonViTinhGroupSub("ID_DVT")) Then
                ID_DVT = drbit1DonViTinhGroupSub("ID_DVT")
            Else : ID_DVT = 0
            End If
            If Not IsDBNull(drbit1DonViTinhGroupSub("TY_LE")) Then
                TY_LE = CDbl(drbit1DonViTinhGroupSub("TY_LE"))
            Else : TY_LE = 0
            End If

        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    Sub ResetValue()
        Try
            ID_NHOM_DVT = 0
            ID_DVT = 0
            TY_LE = 0
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Selects only the given group, joined to bit1DonViTinh on ID_DVT, and prepends a CHON bit
    ''' column that is 0 on every row. Errors go to LogHelper.SaveToFile and Fx.Alert instead of
    ''' LogService, and the result is Nothing on failure.
    ''' </summary>
    Function LoadTable(ByVal ID_NHOM_DVT As Integer) As DataTable
        Dim strSQL As String = "SELECT CHON = CAST(0 AS BIT ), * " _
                & "FROM [bit1DonViTinhGroupSub] A INNER JOIN [bit1DonViTinh] B " _
                & " ON A.ID_DVT=B.ID_DVT" _
                & " WHERE ID_NHOM_DVT= @ID_NHOM_DVT"
        Dim dt As DataTable = Nothing
        Try
            Dim sParams As DbParameter() = New DbParameter(0) {}
            sParams(0) = New DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT)
            dt = Db.LoadTable(strSQL, sParams)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exception at lstDVT_NHOM_CT_CLS.LoadTable()")
            Fx.Alert(ex.Message)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Deletes every row of the given group, whatever the fields hold. The log text records the
    ''' Me.ID_DVT field rather than the group argument.
    ''' </summary>
    Function DeleteALL(ByVal ID_NHOM_DVT As Integer) As Integer
        Dim rs As Integer = 0
        Dim strSQL As String = "DELETE FROM [bit1DonViTinhGroupSub]" _
                & "WHERE ID_NHOM_DVT=@ID_NHOM_DVT "

        Try
            Dim sParams As DbParameter() = New DbParameter(0) {}
            sParams(0) = New DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT)

            rs = Db.Execute(strSQL, sParams)
            Call TELDARA.CoreLib.LogHelper.SaveToDB(eLogTable.DELETE_RECORD, "lstDVT_NHOM_CT_CLS.Delete(): Xóa bản ghi ,ID_DVT=" & Me.ID_DVT)
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message)
        End Try
        Return rs
    End Function

    ''' <summary>
    ''' Deletes the rows of the group whose ID_DVT is not in the comma-separated list, keeping the
    ''' listed units. An empty string adds no filter, so every row of the group is deleted.
    ''' </summary>
    Function Delete_strID_DVT(ByVal ID_NHOM_DVT As Decimal, ByVal strID_DVT As String) As Integer
        Dim rs As Integer = 0
        Dim strSQL As String = "DELETE FROM [bit1DonViTinhGroupSub] " _
                & "WHERE (ID_NHOM_DVT = @ID_NHOM_DVT) "

        Dim lstParams As New List(Of DbParameter)
        lstParams.Add(New DbParameter("@ID_NHOM_DVT", ID_NHOM_DVT))

        If strID_DVT <> "" Then
            Dim lstNames As New List(Of String)
            ' Example: "3, 7" gives @ID_DVT0=3 and @ID_DVT1=7. If any item fails to parse,
            ' including the empty item left by a trailing comma as in "3,", the method returns 0
            ' before anything runs, so nothing is deleted.
            For Each sItem As String In strID_DVT.Split(","c)
                Dim iID As Integer
                If Not Integer.TryParse(sItem.Trim(), iID) Then Return rs
                ' Names are built from the current list count, so each one is unique and matches
                ' the position of its value.
                Dim sName As String = "@ID_DVT" & lstNames.Count
                lstNames.Add(sName)
                lstParams.Add(New DbParameter(sName, iID))
            Next
            ' The clause is appended only after every item has parsed, and the IDs travel as
            ' parameters rather than being embedded in the SQL text.
            strSQL = strSQL & " AND (ID_DVT NOT IN (" & String.Join(",", lstNames) & "))"
        End If

        Try
            Dim sParams As DbParameter() = lstParams.ToArray()

            rs = Db.Execute(strSQL, sParams)
            ' The log records the caller's raw list string, not the parsed IDs.
            Call TELDARA.CoreLib.LogHelper.SaveToDB(eLogTable.DELETE_RECORD, "Xóa bản ghi ,ID_NHOM_DVT=" & ID_NHOM_DVT & ",ID_DVT NOT IN (" & strID_DVT & ")")
        Catch ex As Exception
            LogManager.LogService.Error(System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
        Return rs
    End Function


End Class
