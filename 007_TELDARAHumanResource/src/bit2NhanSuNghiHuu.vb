' Holds a record of seven values keyed by the ID_BP and ID_DT pair, and copies it between database
' queries, a DataRow, a C1FlexGrid row and an ArrayList. Load, Exist, Delete, DeleteALL,
' ExistDT_Huu and DeleteDT take key arguments but fall back to the instance's own key properties
' when an argument is 0 or negative, so callers either pass keys or set the properties first.
' Insert, Update and the delete methods log, alert and then rethrow on failure. The read and copy
' methods log and alert but then carry on with a default result.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class bit2NhanSuNghiHuu

#Region " Properties "
    Private m_ID_BP As Integer = 0
    Private m_ID_DT As Integer = 0
    Private m_SO_QD As String = ""
    ''' <summary>
    ''' DateTime.MinValue marks an unset date; ImportFromDR, ImportFromC1R and ResetValue all use it
    ''' when there is no value.
    ''' </summary>
    Private m_NGAY_QD As DateTime = DateTime.MinValue
    Private m_NGAY_NGHI As DateTime = DateTime.MinValue
    Private m_THANG_TC As Integer = 0
    Private m_GHI_CHU As String = ""
#End Region

#Region " Constructor "

    ''' <summary>
    ''' Leaves every field at the same defaults that ResetValue restores.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Arguments come in the same order that ToArrayList emits them and that Insert and Update bind
    ''' them.
    ''' </summary>
    Public Sub New(ByVal ID_BP As Integer, ID_DT As Integer, ByVal SO_QD As String, ByVal NGAY_QD As DateTime, ByVal NGAY_NGHI As DateTime, ByVal THANG_TC As Integer, ByVal GHI_CHU As String)
        m_ID_BP = ID_BP
        m_ID_DT = ID_DT
        m_SO_QD = SO_QD
        m_NGAY_QD = NGAY_QD
        m_NGAY_NGHI = NGAY_NGHI
        m_THANG_TC = THANG_TC
        m_GHI_CHU = GHI_CHU
    End Sub

#End Region


#Region " Methods "

    Public Property ID_BP() As Integer
        Get
            Return m_ID_BP
        End Get
        Set(ByVal Value As Integer)
            m_ID_BP = Value
        End Set
    End Property

    Public Property ID_DT() As Integer
        Get
            Return m_ID_DT
        End Get
        Set(ByVal Value As Integer)
            m_ID_DT = Value
        End Set
    End Property

    Public Property SO_QD() As String
        Get
            Return m_SO_QD
        End Get
        Set(ByVal Value As String)
            m_SO_QD = Value
        End Set
    End Property

    Public Property NGAY_QD() As DateTime
        Get
            Return m_NGAY_QD
        End Get
        Set(ByVal Value As DateTime)
            m_NGAY_QD = Value
        End Set
    End Property

    Public Property NGAY_NGHI() As DateTime
        Get
            Return m_NGAY_NGHI
        End Get
        Set(ByVal Value As DateTime)
            m_NGAY_NGHI = Value
        End Set
    End Property

    Public Property THANG_TC() As Integer
        Get
            Return m_THANG_TC
        End Get
        Set(ByVal Value As Integer)
            m_THANG_TC = Value
        End Set
    End Property

    Public Property GHI_CHU() As String
        Get
            Return m_GHI_CHU
        End Get
        Set(ByVal Value As String)
            m_GHI_CHU = Value
        End Set
    End Property

    ''' <summary>
    ''' Each key uses the argument if it is above 0, otherwise the property. For example, with
    ''' Me.ID_BP = 3, Load(0, 15) queries ID_BP = 3 and ID_DT = 15.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_BP As Integer = 0, Optional ByVal ID_DT As Integer = 0)
        Dim sSQL As String = SQLs.SELECT_NGHI_HUU
        Try
            Dim _param(1) As DbParameter
            _param(0) = New DbParameter(T.ID_BP, IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            _param(1) = New DbParameter(T.ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            Dim _table As DataTable = Db.LoadTable(sSQL, _param, False)
            ' Only the first row is imported. On no match every field is reset, including both
            ' keys, so a later call with no arguments queries 0 and 0.
            If _table.Rows.Count > 0 Then
                Me.ImportFromDR(_table.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the SQLs.SELECT_NS_NGHI_HUU text with no parameters. If it throws, _table is never
    ''' assigned and the function returns Nothing, so callers must test for it.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        Dim _table As DataTable
        sSQL = SQLs.SELECT_NS_NGHI_HUU
        Try
            _table = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _table
    End Function

    ''' <summary>
    ''' Always sends the instance's current values, with no argument fallback. Callers must set or
    ''' import all seven properties first. The returned count is whatever Db.Execute yields.
    ''' </summary>
    Public Function Insert() As Integer
        Dim sSQL As String
        Dim result As Integer = 0
        sSQL = "OBDANOR.insert_nhansu_nghihuu"
        Try
            Dim _param(6) As DbParameter
            _param(0) = New DbParameter(T.ID_BP, Me.ID_BP, False)
            _param(1) = New DbParameter(T.ID_DT, Me.ID_DT, False)
            _param(2) = New DbParameter(T.SO_QD, Me.SO_QD, False)
            _param(3) = New DbParameter(T.NGAY_QD, Me.NGAY_QD, False)
            _param(4) = New DbParameter(T.NGAY_NGHI, Me.NGAY_NGHI, False)
            _param(5) = New DbParameter(T.THANG_TC, Me.THANG_TC, False)
            _param(6) = New DbParameter(T.GHI_CHU, Me.GHI_CHU, False)
            result = Db.Execute(sSQL, _param, False)
            ' Runs only after Db.Execute returned, so a failed call leaves no log entry. The entry
            ' carries code 21 and the ID_DT value.
            LogHelper.SaveToDB(21, MsgID.INSERT_NS_NGHI_HUU & " " & Me.ID_DT, "", "", "", "")

        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Callers get a plain Exception that carries only the message text, so they cannot
            ' catch a more specific type.
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Binds the same seven parameters in the same order as Insert. Only the routine name and the
    ''' log code (31) differ.
    ''' </summary>
    Public Function Update() As Integer
        Dim sSQL As String
        Dim result As Integer = 0
        sSQL = "OBDANOR.update_nhansu_nghihuu"
        Try
            Dim _param(6) As DbParameter
            _param(0) = New DbParameter(T.ID_BP, Me.ID_BP, False)
            _param(1) = New DbParameter(T.ID_DT, Me.ID_DT, False)
            _param(2) = New DbParameter(T.SO_QD, Me.SO_QD, False)
            _param(3) = New DbParameter(T.NGAY_QD, Me.NGAY_QD, False)
            _param(4) = New DbParameter(T.NGAY_NGHI, Me.NGAY_NGHI, False)
            _param(5) = New DbParameter(T.THANG_TC, Me.THANG_TC, False)
            _param(6) = New DbParameter(T.GHI_CHU, Me.GHI_CHU, False)
            result = Db.Execute(sSQL, _param, False)
            LogHelper.SaveToDB(31, MsgID.UPDATE_NS_NGHI_HUU & " " & Me.ID_DT, "", "", "", "")
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Falls back key by key, like Load. Passing (0, 0) deletes using the instance's current keys.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_BP As Integer = 0, Optional ByVal ID_DT As Integer = 0) As Integer
        Dim sSQL As String
        Dim result As Integer = 0
        sSQL = SQLs.DELETE_NHANSU
        Try
            Dim _param(1) As DbParameter
            _param(0) = New DbParameter(T.ID_BP, IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            _param(1) = New DbParameter(T.ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)

            result = Db.Execute(sSQL, _param, False)
            ' Repeats the same fallback test as the parameter, so the logged ID_DT is the one
            ' actually sent.
            LogHelper.SaveToDB(40, MsgID.DELETE_NS_NGHI_HUU & " " & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")

        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Uses the same key fallback as Load. It returns True only when the scalar result converts to
    ''' a number above 0.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_BP As Integer = 0, Optional ByVal ID_DT As Integer = 0) As Boolean
        Dim sSQL As String
        sSQL = SQLs.EXIST_NGHI_HUU
        Try
            Dim _param(1) As DbParameter
            _param(0) = New DbParameter(T.ID_BP, IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            _param(1) = New DbParameter(T.ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ' A failed query or conversion lands in the catch and still returns False, so False
            ' means either no match or an error.
            If CInt(Db.ExecuteScalar(sSQL, _param, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each column falls back to the ResetValue default when it holds DBNull. Non-string values are
    ''' assigned through implicit conversion, so a column of an incompatible type throws. After such
    ''' an error, the earlier columns are already copied and the later ones keep their old values.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_Danhsach_Nghihuu As DataRow)
        Try
            With drHRM_Danhsach_Nghihuu
                If Not IsDBNull(.Item(T.ID_BP)) Then Me.ID_BP = .Item(T.ID_BP) Else Me.ID_BP = 0
                If Not IsDBNull(.Item(T.ID_DT)) Then Me.ID_DT = .Item(T.ID_DT) Else Me.ID_DT = 0
                If Not IsDBNull(.Item(T.SO_QD)) Then Me.SO_QD = CStr(.Item(T.SO_QD)) Else Me.SO_QD = ""
                If Not IsDBNull(.Item(T.NGAY_QD)) Then Me.NGAY_QD = .Item(T.NGAY_QD) Else Me.NGAY_QD = DateTime.MinValue
                If Not IsDBNull(.Item(T.NGAY_NGHI)) Then Me.NGAY_NGHI = .Item(T.NGAY_NGHI) Else Me.NGAY_NGHI = DateTime.MinValue
                If Not IsDBNull(.Item(T.THANG_TC)) Then Me.THANG_TC = .Item(T.THANG_TC) Else Me.THANG_TC = 0
                If Not IsDBNull(.Item(T.GHI_CHU)) Then Me.GHI_CHU = CStr(.Item(T.GHI_CHU)) Else Me.GHI_CHU = ""
            End With
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Reads grid cells by row index and the same column keys as ImportFromDR. The test only
    ''' catches DBNull, so an empty cell holding Nothing still goes through the assignment.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            With C1Grid
                If Not IsDBNull(.Item(_row, T.ID_BP)) Then Me.ID_BP = .Item(_row, T.ID_BP) Else Me.ID_BP = 0
                If Not IsDBNull(.Item(_row, T.ID_DT)) Then Me.ID_DT = .Item(_row, T.ID_DT) Else Me.ID_DT = 0
                If Not IsDBNull(.Item(_row, T.SO_QD)) Then Me.SO_QD = CStr(.Item(_row, T.SO_QD)) Else Me.SO_QD = ""
                If Not IsDBNull(.Item(_row, T.NGAY_QD)) Then Me.NGAY_QD = .Item(_row, T.NGAY_QD) Else Me.NGAY_QD = DateTime.MinValue
                If Not IsDBNull(.Item(_row, T.NGAY_NGHI)) Then Me.NGAY_NGHI = .Item(_row, T.NGAY_NGHI) Else Me.NGAY_NGHI = DateTime.MinValue
                If Not IsDBNull(.Item(_row, T.THANG_TC)) Then Me.THANG_TC = .Item(_row, T.THANG_TC) Else Me.THANG_TC = 0
                If Not IsDBNull(.Item(_row, T.GHI_CHU)) Then Me.GHI_CHU = CStr(.Item(_row, T.GHI_CHU)) Else Me.GHI_CHU = ""
            End With
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Writes MinValue dates and empty strings as they are, not as DBNull. ImportFromDR then reads
    ''' them back unchanged, but the row never holds a null.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr(T.ID_BP) = Me.ID_BP
            dr(T.ID_DT) = Me.ID_DT
            dr(T.SO_QD) = Me.SO_QD
            dr(T.NGAY_QD) = Me.NGAY_QD
            dr(T.NGAY_NGHI) = Me.NGAY_NGHI
            dr(T.THANG_TC) = Me.THANG_TC
            dr(T.GHI_CHU) = Me.GHI_CHU
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' C1Grid is typed Object, so each two-index assignment is late-bound. Any object with a
    ''' two-argument default indexer works, and a missing column key ends in the catch.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, T.ID_BP) = Me.ID_BP
            C1Grid(_row, T.ID_DT) = Me.ID_DT
            C1Grid(_row, T.SO_QD) = Me.SO_QD
            C1Grid(_row, T.NGAY_QD) = Me.NGAY_QD
            C1Grid(_row, T.NGAY_NGHI) = Me.NGAY_NGHI
            C1Grid(_row, T.THANG_TC) = Me.THANG_TC
            C1Grid(_row, T.GHI_CHU) = Me.GHI_CHU
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Element positions 0 to 6 follow the constructor's argument order: ID_BP, ID_DT, SO_QD,
    ''' NGAY_QD, NGAY_NGHI, THANG_TC and GHI_CHU.
    ''' </summary>
    Public Function ToArrayList() As ArrayList
        Try
            Dim _array As New ArrayList
            _array.Add(Me.ID_BP)
            _array.Add(Me.ID_DT)
            _array.Add(Me.SO_QD)
            _array.Add(Me.NGAY_QD)
            _array.Add(Me.NGAY_NGHI)
            _array.Add(Me.THANG_TC)
            _array.Add(Me.GHI_CHU)
            Return _array
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' Restores the field initializer values. Load calls this when its query returns no row.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_BP = 0
            Me.ID_DT = 0
            Me.SO_QD = ""
            Me.NGAY_QD = DateTime.MinValue
            Me.NGAY_NGHI = DateTime.MinValue
            Me.THANG_TC = 0
            Me.GHI_CHU = ""
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    ''' <summary>
    ''' ID_BP is joined into the SQL as text. Because it is typed Integer, the WHERE clause can only
    ''' receive a signed number.
    ''' </summary>
    Public Function LoadDS_Huu(ByVal ID_BP As Integer) As DataTable
        Dim sSQL As String
        Dim _table As DataTable
        sSQL = "SELECT * FROM bvbnhansu.SELECT_ID_DT_Huu_theoBP"
        Try
            sSQL = sSQL & " WHERE ID_BP = " & ID_BP
            _table = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuNghiHuu", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _table
    End Function

    Public Function AddDS_Huu(ByVal ID_BP As Integer, Optional ByVal ID_DTs As String = "") As DataTable
        Dim sSQL As String
        Dim _table As DataTable
        ' "WHERE 1 = 1" lets every branch below append " AND ..." without checking whether a
        ' condition already exists.
        sSQL = "SELECT * FROM OBDANOR.ds_nhansu_Huu DT WHERE 1 = 1"
        Try
            ' Cleans the list before the emptiness tests, so a string with no numeric entries,
            ' such as "x, y", counts as empty.
            ID_DTs = SafeIdList(ID_DTs)
            If ID_BP = 0 OrElse Trim(ID_DTs) = "" Then
                ' Without a department the cleaned list is matched against DT.ID_BP, so here the
                ' ids are read as departments, not employees. With no list, only that department
                ' (0 too) is filtered.
                If Trim(ID_DTs) <> "" Then
                    sSQL = sSQL & " AND DT.ID_BP IN (" & ID_DTs & ") "
                Else
                    sSQL = sSQL & " AND DT.ID_BP = " & ID_BP
                End If
            Else
                ' With a department and a non-empty list, the listed people are left out of that
                ' department. For example ID_BP = 3 and "'12', 7" give " AND DT.ID_BP = 3 AND DT.ID_DT NOT IN (12,7) ".
                sSQL = sSQL & " AND DT.ID_BP = " & ID_BP & " AND DT.ID_DT NOT IN (" & ID_DTs & ") "
            End If
            ' The built text is sent as is, with no parameters. On failure the catch leaves _table
            ' as Nothing.
            _table = Db.LoadTable(sSQL, False)

        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "bit2NhanSuNghiHuu", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _table
    End Function

    ''' <summary>
    ''' Splits on commas, trims spaces and then single quotes, and keeps only entries that parse as
    ''' Long, written back in plain form. For example, "'12', 7, x, 007" becomes "12,7,7":
    ''' duplicates stay and bad entries drop out. Nothing or no valid entries gives "", which sends
    ''' AddDS_Huu to its ID_BP-only branch.
    ''' </summary>
    Private Shared Function SafeIdList(ByVal ids As String) As String
        If ids Is Nothing Then Return ""
        Dim _list As New List(Of String)
        For Each _item As String In ids.Split(","c)
            Dim _id As Long
            If Long.TryParse(Trim(_item).Trim("'"c), _id) Then _list.Add(_id.ToString())
        Next
        Return String.Join(",", _list)
    End Function

    'Xoa tat ca
    Public Function DeleteALL(ByVal ID_BP As Integer) As Integer
        ' Takes ID_BP only, with the same fallback to Me.ID_BP when the argument is 0 or less. It
        ' logs with code 40, the same code Delete and DeleteDT use, but with a " BP = " suffix.
        Dim sSQL As String
        Dim result As Integer = 0
        sSQL = "OBDANOR.DELETE_ALL_HUU"
        Try
            Dim _param(0) As DbParameter
            _param(0) = New DbParameter(T.ID_BP, IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            result = Db.Execute(sSQL, _param, False)
            LogHelper.SaveToDB(40, MsgID.DELETE_NS_NGHI_HUU_ALL & " BP = " & IIf(ID_BP > 0, ID_BP, Me.ID_BP), "", "", "", "")
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Uses inline SQL with a :ID_DT placeholder. The scalar is the ID_DT value of the first
    ''' matching row, not a count. For example, ID_DT = 15 found returns 15, which is above 0, so
    ''' the result is True.
    ''' </summary>
    Public Function ExistDT_Huu(ByVal ID_DT As Integer) As Boolean
        Dim sSQL As String
        sSQL = "SELECT ID_DT FROM OBDANOR.hrm_nghi_huu WHERE ID_DT = :ID_DT "
        Try
            Dim _param(0) As DbParameter
            _param(0) = New DbParameter(T.ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ' A missing row or a failed conversion is not told apart from "not found". Both paths
            ' end by returning False.
            If CInt(Db.ExecuteScalar(sSQL, _param, False)) > 0 Then Return True
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Deletes every hrm_nghi_huu row for that ID_DT whatever its ID_BP, unlike Delete, which sends
    ''' both keys.
    ''' </summary>
    Public Function DeleteDT(ByVal ID_DT As Integer) As Integer
        Dim sSQL As String
        Dim result As Integer = 0
        sSQL = "DELETE FROM OBDANOR.hrm_nghi_huu WHERE ID_DT = :ID_DT"
        Try
            Dim _param(0) As DbParameter

            _param(0) = New DbParameter(T.ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            result = Db.Execute(sSQL, _param, False)
            ' Logs the same fallback ID_DT that was bound to the statement, under the same code
            ' and message as Delete.
            LogHelper.SaveToDB(40, MsgID.DELETE_NS_NGHI_HUU & " " & IIf(ID_DT > 0, ID_DT, Me.ID_DT), "", "", "", "")

        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodInfo.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

#End Region

End Class
