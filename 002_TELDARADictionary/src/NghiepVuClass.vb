' Holds one row of dbo.bit1NghiepVu in memory and moves it to and from the database. The private
' fields mirror the table's columns. Load, Exist, Insert, Update and Delete build parameterized
' SQL and send it through Db, and ImportFromDR and ExportToDR copy the fields to or from a DataRow
' by column name. Insert writes the new identity back into ID_NVU, so a later Update or Delete on
' the same object targets that row. Errors are logged and shown as alerts rather than rethrown, so
' callers see 0, False or Nothing instead. LoadDataSource returns a bit-mask-filtered list that is
' cached per query.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.Extensions
Public Class NghiepVuClass
    ''' <summary>
    ''' A value of 0 means no row is identified. Load, Exist and Delete use this field whenever
    ''' their own argument is 0.
    ''' </summary>
    Private m_ID_NVU As Integer = 0
    ''' <summary>
    ''' Treated as a bit mask by LoadDataSource, where 0 or NULL makes a row match every filter
    ''' value.
    ''' </summary>
    Private m_BIT_NVU As Integer = 0
    Private m_MA_NVU As String = String.Empty
    Private m_TEN_NVU As String = String.Empty
    ''' <summary>
    ''' A second bit mask, filtered in the same way as m_BIT_NVU by LoadDataSource.
    ''' </summary>
    Private m_BIT_NHOM_CT As Integer = 0
    ''' <summary>
    ''' This and the string fields below start as String.Empty rather than Nothing, so unset values
    ''' reach Insert, Update and ExportToDR as empty strings.
    ''' </summary>
    Private m_MA_TK_NO As String = String.Empty
    Private m_MA_TK_CO As String = String.Empty
    Private m_MA_TK_NO2 As String = String.Empty
    Private m_MA_TK_CO2 As String = String.Empty
    Private m_MA_TK_NO_VAT As String = String.Empty
    Private m_MA_TK_CO_VAT As String = String.Empty
    Private m_MA_TK_NO_CP As String = String.Empty
    Private m_MA_TK_CO_CP As String = String.Empty
    Private m_MA_TK_NO_CK As String = String.Empty
    Private m_MA_TK_CO_CK As String = String.Empty
    Private m_MA_KM As String = String.Empty
    Private m_MA_VV As String = String.Empty
    Private m_CustomData As String = String.Empty

    ''' <summary>
    ''' Set by Insert from the database identity and by ImportFromDR. Update and Delete use it to
    ''' pick the target row.
    ''' </summary>
    Public Property ID_NVU() As Integer
        Get
            Return m_ID_NVU
        End Get
        Set
            m_ID_NVU = Value
        End Set
    End Property

    Public Property BIT_NVU() As Integer
        Get
            Return m_BIT_NVU
        End Get
        Set
            m_BIT_NVU = Value
        End Set
    End Property

    Public Property MA_NVU() As String
        Get
            Return m_MA_NVU
        End Get
        Set
            m_MA_NVU = Value
        End Set
    End Property

    Public Property TEN_NVU() As String
        Get
            Return m_TEN_NVU
        End Get
        Set
            m_TEN_NVU = Value
        End Set
    End Property

    Public Property BIT_NHOM_CT() As Integer
        Get
            Return m_BIT_NHOM_CT
        End Get
        Set
            m_BIT_NHOM_CT = Value
        End Set
    End Property

    Public Property MA_TK_NO() As String
        Get
            Return m_MA_TK_NO
        End Get
        Set
            m_MA_TK_NO = Value
        End Set
    End Property

    Public Property MA_TK_CO() As String
        Get
            Return m_MA_TK_CO
        End Get
        Set
            m_MA_TK_CO = Value
        End Set
    End Property

    Public Property MA_TK_NO2() As String
        Get
            Return m_MA_TK_NO2
        End Get
        Set
            m_MA_TK_NO2 = Value
        End Set
    End Property

    Public Property MA_TK_CO2() As String
        Get
            Return m_MA_TK_CO2
        End Get
        Set
            m_MA_TK_CO2 = Value
        End Set
    End Property

    Public Property MA_TK_NO_VAT() As String
        Get
            Return m_MA_TK_NO_VAT
        End Get
        Set
            m_MA_TK_NO_VAT = Value
        End Set
    End Property

    Public Property MA_TK_CO_VAT() As String
        Get
            Return m_MA_TK_CO_VAT
        End Get
        Set
            m_MA_TK_CO_VAT = Value
        End Set
    End Property

    Public Property MA_TK_NO_CP() As String
        Get
            Return m_MA_TK_NO_CP
        End Get
        Set
            m_MA_TK_NO_CP = Value
        End Set
    End Property

    Public Property MA_TK_CO_CP() As String
        Get
            Return m_MA_TK_CO_CP
        End Get
        Set
            m_MA_TK_CO_CP = Value
        End Set
    End Property

    Public Property MA_TK_NO_CK() As String
        Get
            Return m_MA_TK_NO_CK
        End Get
        Set
            m_MA_TK_NO_CK = Value
        End Set
    End Property

    Public Property MA_TK_CO_CK() As String
        Get
            Return m_MA_TK_CO_CK
        End Get
        Set
            m_MA_TK_CO_CK = Value
        End Set
    End Property

    Public Property MA_KM() As String
        Get
            Return m_MA_KM
        End Get
        Set
            m_MA_KM = Value
        End Set
    End Property

    Public Property MA_VV() As String
        Get
            Return m_MA_VV
        End Get
        Set
            m_MA_VV = Value
        End Set
    End Property

    Public Property CustomData() As String
        Get
            Return m_CustomData
        End Get
        Set
            m_CustomData = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills every field from the row whose ID_NVU matches. If no row matches, ResetValue clears
    ''' every field, including ID_NVU. For example, Load(5) with no row 5 leaves ID_NVU = 0, which
    ''' callers can test to tell that nothing was found.
    ''' </summary>
    Public Sub Load(Optional _ID_NVU As Integer = 0)
        Try
            ' IIf picks _ID_NVU when it is non-zero and falls back to the current m_ID_NVU
            ' otherwise. Load() after ID_NVU = 7 queries 7, and Load(3) queries 3 without first
            ' changing ID_NVU.
            Dim pParameters As New List(Of DbParameter) From {New DbParameter("@ID_NVU", IIf(_ID_NVU <> 0, _ID_NVU, m_ID_NVU), False)}
            Dim dt As DataTable = Db.LoadTable("SELECT	* " & " FROM dbo.bit1NghiepVu" & " WHERE ID_NVU = @ID_NVU", pParameters, False)
            If dt.Rows.Count > 0 Then
                ' Only the first returned row is imported. ImportFromDR also overwrites ID_NVU
                ' with that row's value.
                ImportFromDR(dt.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' If the query throws, ImportFromDR and ResetValue are never reached, so the fields
            ' keep their earlier values.
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(String.Concat(App.Message_Error, ex.Message), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the whole table, unfiltered and without the caching that LoadDataSource uses. It
    ''' returns Nothing after a logged failure.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Try
            Return Db.LoadTable("SELECT	* " & " FROM dbo.bit1NghiepVu", False)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(String.Concat(App.Message_Error, ex.Message), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Resolves the id the same way Load does. The batch returns a BIT of 1 or 0, which is parsed
    ''' to Boolean.
    ''' </summary>
    Public Function Exist(Optional _ID_NVU As Integer = 0) As Boolean
        Try
            Dim pParameters As New List(Of DbParameter) From {New DbParameter("@ID_NVU", IIf(_ID_NVU <> 0, _ID_NVU, m_ID_NVU), False)}
            Return DataHelper.Parse(Of Boolean)(Db.ExecuteScalar("IF EXISTS ( SELECT	* " & " FROM dbo.bit1NghiepVu " & " WHERE ID_NVU = @ID_NVU ) " & "    SELECT	CAST(1 As BIT); ELSE " & "    SELECT	CAST(0 As BIT);", pParameters, False))
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(String.Concat(App.Message_Error, ex.Message), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        ' Also reached after an error, so a failed query reads the same as a missing row.
        Return False
    End Function

    ''' <summary>
    ''' ID_NVU is left out of the column list because the database assigns it. Every other field is
    ''' written, so set or load all of them first.
    ''' </summary>
    Public Function Insert() As Integer
        Try
            Dim pParameters As New List(Of DbParameter)
            pParameters.Add(New DbParameter("@BIT_NVU", BIT_NVU, False))
            pParameters.Add(New DbParameter("@MA_NVU", MA_NVU, False))
            pParameters.Add(New DbParameter("@TEN_NVU", TEN_NVU, False))
            pParameters.Add(New DbParameter("@BIT_NHOM_CT", BIT_NHOM_CT, False))
            pParameters.Add(New DbParameter("@MA_TK_NO", MA_TK_NO, False))
            pParameters.Add(New DbParameter("@MA_TK_CO", MA_TK_CO, False))
            pParameters.Add(New DbParameter("@MA_TK_NO2", MA_TK_NO2, False))
            pParameters.Add(New DbParameter("@MA_TK_CO2", MA_TK_CO2, False))
            pParameters.Add(New DbParameter("@MA_TK_NO_VAT", MA_TK_NO_VAT, False))
            pParameters.Add(New DbParameter("@MA_TK_CO_VAT", MA_TK_CO_VAT, False))
            pParameters.Add(New DbParameter("@MA_TK_NO_CP", MA_TK_NO_CP, False))
            pParameters.Add(New DbParameter("@MA_TK_CO_CP", MA_TK_CO_CP, False))
            pParameters.Add(New DbParameter("@MA_TK_NO_CK", MA_TK_NO_CK, False))
            pParameters.Add(New DbParameter("@MA_TK_CO_CK", MA_TK_CO_CK, False))
            pParameters.Add(New DbParameter("@MA_KM", MA_KM, False))
            pParameters.Add(New DbParameter("@MA_VV", MA_VV, False))
            pParameters.Add(New DbParameter("@CustomData", CustomData, False))
            Dim pCommandText As String = "INSERT INTO dbo.bit1NghiepVu(BIT_NVU, MA_NVU, TEN_NVU, BIT_NHOM_CT, MA_TK_NO, MA_TK_CO," & " MA_TK_NO2, MA_TK_CO2, MA_TK_NO_VAT, MA_TK_CO_VAT, MA_TK_NO_CP, MA_TK_CO_CP, MA_TK_NO_CK," & " MA_TK_CO_CK, MA_KM, MA_VV, CustomData)" & " VALUES (@BIT_NVU, @MA_NVU, @TEN_NVU, @BIT_NHOM_CT, @MA_TK_NO, @MA_TK_CO, @MA_TK_NO2, @MA_TK_CO2," & " @MA_TK_NO_VAT, @MA_TK_CO_VAT, @MA_TK_NO_CP, @MA_TK_CO_CP, @MA_TK_NO_CK, @MA_TK_CO_CK, @MA_KM," & " @MA_VV, @CustomData)"
            ' Appending SCOPE_IDENTITY to the same batch returns the identity created by this
            ' INSERT in this scope, with no second round trip.
            pCommandText += ";SELECT SCOPE_IDENTITY()"
            ' The scalar comes back as a numeric value and is parsed to Integer. Storing it here
            ' lets a following Update or Delete act on the new row.
            ID_NVU = DataHelper.Parse(Of Integer)(Db.ExecuteScalar(pCommandText, pParameters, False))
            ' The audit entry is written only after the insert succeeds. Update and Delete use the
            ' same category code 21.
            TELDARA.CoreLib.LogHelper.SaveToDB(21, "Thêm mới bản ghi bit1NghiepVu.ID_NVU = " & ID_NVU.ToString(), "", "", "", "")
            Return ID_NVU
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(String.Concat(App.Message_Error, ex.Message), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        ' Reached only through the Catch block. In that case ID_NVU keeps its value from before
        ' the call.
        Return 0
    End Function

    ''' <summary>
    ''' Overwrites every column of the row matching ID_NVU with the current fields. A field never
    ''' loaded or set is written as 0 or an empty string.
    ''' </summary>
    Public Function Update() As Integer
        Try
            Dim pParameters As New List(Of DbParameter)
            pParameters.Add(New DbParameter("@ID_NVU", ID_NVU, False))
            pParameters.Add(New DbParameter("@BIT_NVU", BIT_NVU, False))
            pParameters.Add(New DbParameter("@MA_NVU", MA_NVU, False))
            pParameters.Add(New DbParameter("@TEN_NVU", TEN_NVU, False))
            pParameters.Add(New DbParameter("@BIT_NHOM_CT", BIT_NHOM_CT, False))
            pParameters.Add(New DbParameter("@MA_TK_NO", MA_TK_NO, False))
            pParameters.Add(New DbParameter("@MA_TK_CO", MA_TK_CO, False))
            pParameters.Add(New DbParameter("@MA_TK_NO2", MA_TK_NO2, False))
            pParameters.Add(New DbParameter("@MA_TK_CO2", MA_TK_CO2, False))
            pParameters.Add(New DbParameter("@MA_TK_NO_VAT", MA_TK_NO_VAT, False))
            pParameters.Add(New DbParameter("@MA_TK_CO_VAT", MA_TK_CO_VAT, False))
            pParameters.Add(New DbParameter("@MA_TK_NO_CP", MA_TK_NO_CP, False))
            pParameters.Add(New DbParameter("@MA_TK_CO_CP", MA_TK_CO_CP, False))
            pParameters.Add(New DbParameter("@MA_TK_NO_CK", MA_TK_NO_CK, False))
            pParameters.Add(New DbParameter("@MA_TK_CO_CK", MA_TK_CO_CK, False))
            pParameters.Add(New DbParameter("@MA_KM", MA_KM, False))
            pParameters.Add(New DbParameter("@MA_VV", MA_VV, False))
            pParameters.Add(New DbParameter("@CustomData", CustomData, False))
            Dim pCommandText As String = "UPDATE dbo.bit1NghiepVu" & " SET BIT_NVU = @BIT_NVU, MA_NVU = @MA_NVU, TEN_NVU = @TEN_NVU, BIT_NHOM_CT = @BIT_NHOM_CT," & " MA_TK_NO = @MA_TK_NO, MA_TK_CO = @MA_TK_CO, MA_TK_NO2 = @MA_TK_NO2, MA_TK_CO2 = @MA_TK_CO2," & " MA_TK_NO_VAT = @MA_TK_NO_VAT, MA_TK_CO_VAT = @MA_TK_CO_VAT, MA_TK_NO_CP = @MA_TK_NO_CP," & " MA_TK_CO_CP = @MA_TK_CO_CP, MA_TK_NO_CK = @MA_TK_NO_CK, MA_TK_CO_CK = @MA_TK_CO_CK," & " MA_KM = @MA_KM, MA_VV = @MA_VV, CustomData = @CustomData WHERE ID_NVU = @ID_NVU"
            ' If no row has this ID_NVU, including ID_NVU = 0 before any Load or Insert, the WHERE
            ' clause matches nothing.
            Dim i As Integer = DataHelper.Parse(Of Integer)(Db.Execute(pCommandText, pParameters, False))
            ' The audit entry is written before i is checked, so it is logged even when Update
            ' goes on to return 0.
            TELDARA.CoreLib.LogHelper.SaveToDB(21, "Sửa bản ghi bit1NghiepVu.ID_NVU = " & ID_NVU.ToString(), "", "", "", "")
            ' Returns ID_NVU only when the parsed Execute result is non-zero; otherwise control
            ' falls through to Return 0.
            If i <> 0 Then Return ID_NVU
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(String.Concat(App.Message_Error, ex.Message), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Removes the row chosen the same way as in Load. The in-memory fields are not cleared
    ''' afterwards, so ID_NVU still holds the deleted id.
    ''' </summary>
    Public Function Delete(Optional _ID_NVU As Integer = 0) As Boolean
        Try
            Dim pParameters As New List(Of DbParameter) From {New DbParameter("@ID_NVU", IIf(_ID_NVU <> 0, _ID_NVU, m_ID_NVU), False)}
            Db.Execute("DELETE dbo.bit1NghiepVu" & " WHERE ID_NVU = @ID_NVU", pParameters, False)
            ' Recomputes the same id expression so the log names the row that was targeted.
            TELDARA.CoreLib.LogHelper.SaveToDB(21, "Xóa bản ghi bit1NghiepVu.ID_NVU = " & IIf(_ID_NVU <> 0, _ID_NVU, m_ID_NVU).ToString(), "", "", "", "")
            ' True means only that no exception occurred; it is also returned when no row matched.
            Return True
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(String.Concat(App.Message_Error, ex.Message), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each column is optional. A column absent from the row's table resets its field to 0 or
    ''' String.Empty. A row from a narrower SELECT therefore clears the fields it lacks instead of
    ''' keeping their old values.
    ''' </summary>
    Public Sub ImportFromDR(_RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_NVU") >= 0 Then
            ID_NVU = DataHelper.Parse(Of Integer)(_RowInfo("ID_NVU"))
        Else
            ID_NVU = 0
        End If
        If _RowInfo.Table.Columns.IndexOf("BIT_NVU") >= 0 Then
            BIT_NVU = DataHelper.Parse(Of Integer)(_RowInfo("BIT_NVU"))
        Else
            BIT_NVU = 0
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_NVU") >= 0 Then
            MA_NVU = DataHelper.Parse(Of String)(_RowInfo("MA_NVU"))
        Else
            MA_NVU = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("TEN_NVU") >= 0 Then
            TEN_NVU = DataHelper.Parse(Of String)(_RowInfo("TEN_NVU"))
        Else
            TEN_NVU = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("BIT_NHOM_CT") >= 0 Then
            BIT_NHOM_CT = DataHelper.Parse(Of Integer)(_RowInfo("BIT_NHOM_CT"))
        Else
            BIT_NHOM_CT = 0
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TK_NO") >= 0 Then
            MA_TK_NO = DataHelper.Parse(Of String)(_RowInfo("MA_TK_NO"))
        Else
            MA_TK_NO = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TK_CO") >= 0 Then
            MA_TK_CO = DataHelper.Parse(Of String)(_RowInfo("MA_TK_CO"))
        Else
            MA_TK_CO = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TK_NO2") >= 0 Then
            MA_TK_NO2 = DataHelper.Parse(Of String)(_RowInfo("MA_TK_NO2"))
        Else
            MA_TK_NO2 = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TK_CO2") >= 0 Then
            MA_TK_CO2 = DataHelper.Parse(Of String)(_RowInfo("MA_TK_CO2"))
        Else
            MA_TK_CO2 = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TK_NO_VAT") >= 0 Then
            MA_TK_NO_VAT = DataHelper.Parse(Of String)(_RowInfo("MA_TK_NO_VAT"))
        Else
            MA_TK_NO_VAT = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TK_CO_VAT") >= 0 Then
            MA_TK_CO_VAT = DataHelper.Parse(Of String)(_RowInfo("MA_TK_CO_VAT"))
        Else
            MA_TK_CO_VAT = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TK_NO_CP") >= 0 Then
            MA_TK_NO_CP = DataHelper.Parse(Of String)(_RowInfo("MA_TK_NO_CP"))
        Else
            MA_TK_NO_CP = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TK_CO_CP") >= 0 Then
            MA_TK_CO_CP = DataHelper.Parse(Of String)(_RowInfo("MA_TK_CO_CP"))
        Else
            MA_TK_CO_CP = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TK_NO_CK") >= 0 Then
            MA_TK_NO_CK = DataHelper.Parse(Of String)(_RowInfo("MA_TK_NO_CK"))
        Else
            MA_TK_NO_CK = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_TK_CO_CK") >= 0 Then
            MA_TK_CO_CK = DataHelper.Parse(Of String)(_RowInfo("MA_TK_CO_CK"))
        Else
            MA_TK_CO_CK = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_KM") >= 0 Then
            MA_KM = DataHelper.Parse(Of String)(_RowInfo("MA_KM"))
        Else
            MA_KM = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("MA_VV") >= 0 Then
            MA_VV = DataHelper.Parse(Of String)(_RowInfo("MA_VV"))
        Else
            MA_VV = String.Empty
        End If
        If _RowInfo.Table.Columns.IndexOf("CustomData") >= 0 Then
            CustomData = DataHelper.Parse(Of String)(_RowInfo("CustomData"))
        Else
            CustomData = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Writes only the columns that exist in the row's table; others are skipped silently. ByRef
    ''' allows replacing the caller's variable, but the method only writes into the row.
    ''' </summary>
    Public Sub ExportToDR(ByRef _RowInfo As DataRow)
        If _RowInfo.Table.Columns.IndexOf("ID_NVU") >= 0 Then _RowInfo("ID_NVU") = ID_NVU
        If _RowInfo.Table.Columns.IndexOf("BIT_NVU") >= 0 Then _RowInfo("BIT_NVU") = BIT_NVU
        If _RowInfo.Table.Columns.IndexOf("MA_NVU") >= 0 Then _RowInfo("MA_NVU") = MA_NVU
        If _RowInfo.Table.Columns.IndexOf("TEN_NVU") >= 0 Then _RowInfo("TEN_NVU") = TEN_NVU
        If _RowInfo.Table.Columns.IndexOf("BIT_NHOM_CT") >= 0 Then _RowInfo("BIT_NHOM_CT") = BIT_NHOM_CT
        If _RowInfo.Table.Columns.IndexOf("MA_TK_NO") >= 0 Then _RowInfo("MA_TK_NO") = MA_TK_NO
        If _RowInfo.Table.Columns.IndexOf("MA_TK_CO") >= 0 Then _RowInfo("MA_TK_CO") = MA_TK_CO
        If _RowInfo.Table.Columns.IndexOf("MA_TK_NO2") >= 0 Then _RowInfo("MA_TK_NO2") = MA_TK_NO2
        If _RowInfo.Table.Columns.IndexOf("MA_TK_CO2") >= 0 Then _RowInfo("MA_TK_CO2") = MA_TK_CO2
        If _RowInfo.Table.Columns.IndexOf("MA_TK_NO_VAT") >= 0 Then _RowInfo("MA_TK_NO_VAT") = MA_TK_NO_VAT
        If _RowInfo.Table.Columns.IndexOf("MA_TK_CO_VAT") >= 0 Then _RowInfo("MA_TK_CO_VAT") = MA_TK_CO_VAT
        If _RowInfo.Table.Columns.IndexOf("MA_TK_NO_CP") >= 0 Then _RowInfo("MA_TK_NO_CP") = MA_TK_NO_CP
        If _RowInfo.Table.Columns.IndexOf("MA_TK_CO_CP") >= 0 Then _RowInfo("MA_TK_CO_CP") = MA_TK_CO_CP
        If _RowInfo.Table.Columns.IndexOf("MA_TK_NO_CK") >= 0 Then _RowInfo("MA_TK_NO_CK") = MA_TK_NO_CK
        If _RowInfo.Table.Columns.IndexOf("MA_TK_CO_CK") >= 0 Then _RowInfo("MA_TK_CO_CK") = MA_TK_CO_CK
        If _RowInfo.Table.Columns.IndexOf("MA_KM") >= 0 Then _RowInfo("MA_KM") = MA_KM
        If _RowInfo.Table.Columns.IndexOf("MA_VV") >= 0 Then _RowInfo("MA_VV") = MA_VV
        If _RowInfo.Table.Columns.IndexOf("CustomData") >= 0 Then _RowInfo("CustomData") = CustomData
    End Sub

    ''' <summary>
    ''' Restores the same defaults as the field initializers. Load calls it when no row is found.
    ''' </summary>
    Public Sub ResetValue()
        ID_NVU = 0
        BIT_NVU = 0
        MA_NVU = String.Empty
        TEN_NVU = String.Empty
        BIT_NHOM_CT = 0
        MA_TK_NO = String.Empty
        MA_TK_CO = String.Empty
        MA_TK_NO2 = String.Empty
        MA_TK_CO2 = String.Empty
        MA_TK_NO_VAT = String.Empty
        MA_TK_CO_VAT = String.Empty
        MA_TK_NO_CP = String.Empty
        MA_TK_CO_CP = String.Empty
        MA_TK_NO_CK = String.Empty
        MA_TK_CO_CK = String.Empty
        MA_KM = String.Empty
        MA_VV = String.Empty
        CustomData = String.Empty
    End Sub

    ''' <summary>
    ''' A 0 argument adds no condition for that mask. A row passes a mask filter when its column is
    ''' NULL or 0, or when it shares a bit with the argument. With _BIT_NVU = 6, rows with BIT_NVU 2
    ''' (2 And 6 = 2) and 0 pass, but 1 fails.
    ''' </summary>
    Public Function LoadDataSource(Optional _BIT_NVU As Integer = 0, Optional _BIT_NHOM_CT As Integer = 0) As DataTable
        Dim pSQL As String = "SELECT * FROM bit1NghiepVu"
        Dim _Where As String = String.Empty
        If _BIT_NVU <> 0 Then
            ' Only Integer values are formatted into the SQL text, so no caller string is spliced
            ' into the query.
            _Where = String.Format(" (ISNULL(BIT_NVU,0) = 0 OR BIT_NVU & {0} <> 0)", _BIT_NVU)
        End If
        If _BIT_NHOM_CT <> 0 Then
            ' When only _BIT_NHOM_CT is given, _Where starts empty and this condition is added
            ' through JoinString with " AND " as the separator.
            _Where = _Where.JoinString(String.Format("(ISNULL(BIT_NHOM_CT,0) = 0 OR BIT_NHOM_CT & {0} <> 0)", _BIT_NHOM_CT), " AND ")
        End If
        If Not String.IsNullOrEmpty(_Where) Then pSQL &= " WHERE " & _Where

        Dim dt As DataTable = Nothing
        Try
            ' The cache key is the hash of the final SQL text, so each filter combination is
            ' cached under its own key.
            Dim k As String = CStr(pSQL.GetHashCode)
            dt = DefaultCache.GetCache(k)
            ' Reloads when nothing is cached, or when Db.CompareChanged returns a negative value
            ' for this key and bit1NghiepVu. The right side of OrElse is reached only when dt is
            ' not Nothing.
            If dt Is Nothing OrElse dt IsNot Nothing And Db.CompareChanged(k, "bit1NghiepVu") < 0 Then
                dt = Db.LoadTable(pSQL, False)
                ' The fresh table is cached first, then CommitChanged is called for the same key,
                ' which CompareChanged consults on later calls.
                DefaultCache.SetCache(k, dt)
                DefaultCache.CommitChanged(k)
            End If
            ' Clears any RowFilter left on this DataTable's DefaultView by earlier use, so its
            ' default view shows all its rows.
            If dt IsNot Nothing Then dt.DefaultView.RowFilter = ""
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            ' Reports the error with Fx.ThongBao instead of Fx.Alert. dt is still returned, which
            ' may be Nothing or the cached table read before the failure.
            Fx.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
        Return dt
    End Function
End Class
