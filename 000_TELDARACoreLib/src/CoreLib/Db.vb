Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Namespace CoreLib

    ''' <summary>
    ''' The program's database access on System.Data.SqlClient. The start sets ConnectionString
    ''' from its settings; every call runs on one shared connection, inside the transaction opened
    ''' by BeginTransaction until Commit or RollBack. A command text that is a bare name
    ''' (optionally with a one-part schema prefix such as dbo.) runs as a stored procedure, anything else as SQL text.
    ''' Errors are thrown to the caller as SqlException; showError True shows them in a message
    ''' first.
    ''' </summary>
    Partial Public NotInheritable Class Db

        Private Shared m_ConnectionString As String = ""
        Private Shared m_Connection As SqlConnection
        Private Shared m_Transaction As SqlTransaction
        Private Shared ReadOnly ProcName As New Regex("^\s*(\[?[A-Za-z_][A-Za-z0-9_]*\]?\.)?\[?[A-Za-z_][A-Za-z0-9_]*\]?\s*$", RegexOptions.IgnoreCase)

        ''' <summary>Written before parameter and procedure names built by the parts (empty: names are used as given).</summary>
        Public Shared ReadOnly Property Prefix As String
            Get
                Return ""
            End Get
        End Property

        Public Shared Property ConnectionString As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal value As String)
                If m_Connection IsNot Nothing Then
                    m_Connection.Dispose()
                    m_Connection = Nothing
                    m_Transaction = Nothing
                End If
                m_ConnectionString = If(value, "")
            End Set
        End Property

        Private Shared ReadOnly Property Builder As SqlConnectionStringBuilder
            Get
                Return New SqlConnectionStringBuilder(m_ConnectionString)
            End Get
        End Property

        Public Shared ReadOnly Property DB_SERVER As String
            Get
                Return Builder.DataSource
            End Get
        End Property

        Public Shared ReadOnly Property DB_DATABASE As String
            Get
                Return Builder.InitialCatalog
            End Get
        End Property

        Public Shared ReadOnly Property DB_USER As String
            Get
                Return Builder.UserID
            End Get
        End Property

        Public Shared ReadOnly Property DB_PASSWORD As String
            Get
                Return Builder.Password
            End Get
        End Property

        Public Shared ReadOnly Property DB_INTEGRATEDWS As Boolean
            Get
                Return Builder.IntegratedSecurity
            End Get
        End Property

        ''' <summary>The shared connection, opened on first use.</summary>
        Public Shared ReadOnly Property Connection As SqlConnection
            Get
                If m_Connection Is Nothing Then m_Connection = New SqlConnection(m_ConnectionString)
                If m_Connection.State = ConnectionState.Broken Then m_Connection.Close()
                If m_Connection.State = ConnectionState.Closed Then m_Connection.Open()
                Return m_Connection
            End Get
        End Property

#Region "Transactions"
        Public Shared Sub BeginTransaction()
            If m_Transaction IsNot Nothing Then Return
            m_Transaction = Connection.BeginTransaction()
        End Sub

        Public Shared Sub Commit(Optional ByVal showError As Boolean = False)
            If m_Transaction Is Nothing Then Return
            Try
                m_Transaction.Commit()
            Catch ex As Exception
                Fail(ex, showError)
            Finally
                m_Transaction = Nothing
            End Try
        End Sub

        Public Shared Sub RollBack(Optional ByVal showError As Boolean = False)
            If m_Transaction Is Nothing Then Return
            Try
                If m_Transaction.Connection IsNot Nothing Then m_Transaction.Rollback()
            Catch ex As Exception
                Fail(ex, showError)
            Finally
                m_Transaction = Nothing
            End Try
        End Sub
#End Region

#Region "Commands"
        Private Shared Function CreateCommand(ByVal commandText As String, ByVal parameters As Object, ByVal storedProcedure As Boolean) As SqlCommand
            Dim cmd As SqlCommand = Connection.CreateCommand()
            cmd.Transaction = m_Transaction
            cmd.CommandTimeout = 0
            cmd.CommandText = commandText.Trim()
            cmd.CommandType = If(storedProcedure OrElse ProcName.IsMatch(commandText), CommandType.StoredProcedure, CommandType.Text)
            For Each p As SqlParameter In ToSqlParameters(parameters)
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        Private Shared Iterator Function ToSqlParameters(ByVal parameters As Object) As IEnumerable(Of SqlParameter)
            If parameters Is Nothing Then Return
            If TypeOf parameters Is DbParameter Then
                Yield DirectCast(parameters, DbParameter).ToSqlParameter()
            ElseIf TypeOf parameters Is SqlParameter Then
                Yield DirectCast(parameters, SqlParameter)
            ElseIf TypeOf parameters Is IEnumerable Then
                For Each item As Object In DirectCast(parameters, IEnumerable)
                    For Each p As SqlParameter In ToSqlParameters(item)
                        Yield p
                    Next
                Next
            End If
        End Function

        ''' <summary>Output values of a call go back into the caller's DbParameter objects.</summary>
        Private Shared Sub CopyOutputs(ByVal cmd As SqlCommand, ByVal parameters As Object)
            If parameters Is Nothing Then Return
            Dim list As New List(Of DbParameter)
            If TypeOf parameters Is DbParameter Then
                list.Add(DirectCast(parameters, DbParameter))
            ElseIf TypeOf parameters Is IEnumerable Then
                list.AddRange(DirectCast(parameters, IEnumerable).OfType(Of DbParameter)())
            End If
            For Each p As DbParameter In list
                If p.Direction = ParameterDirection.Input Then Continue For
                Dim n As String = If(p.Name.StartsWith("@"), p.Name, "@" & p.Name)
                If cmd.Parameters.Contains(n) Then p.Value = cmd.Parameters(n).Value
            Next
        End Sub

        Private Shared Sub Fail(ByVal ex As Exception, ByVal showError As Boolean)
            LogHelper.SaveToFile(ex.Message, "Db", "")
            If showError Then Fx.ThongBao(App.Message_Error & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw ex
        End Sub

        Private Shared Function Fill(ByVal commandText As String, ByVal parameters As Object, ByVal storedProcedure As Boolean, ByVal showError As Boolean) As DataTable
            Try
                Using cmd As SqlCommand = CreateCommand(commandText, parameters, storedProcedure)
                    Dim dt As New DataTable()
                    Using da As New SqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                    If WriteTarget.IsMatch(commandText) Then NoteWrite(commandText, storedProcedure)
                    CopyOutputs(cmd, parameters)
                    Return dt
                End Using
            Catch ex As Exception
                Fail(ex, showError)
                Return Nothing
            End Try
        End Function

        Private Shared Function NonQuery(ByVal commandText As String, ByVal parameters As Object, ByVal storedProcedure As Boolean, ByVal showError As Boolean) As Integer
            Try
                Using cmd As SqlCommand = CreateCommand(commandText, parameters, storedProcedure)
                    Dim n As Integer = cmd.ExecuteNonQuery()
                    NoteWrite(commandText, storedProcedure)
                    CopyOutputs(cmd, parameters)
                    Return n
                End Using
            Catch ex As Exception
                Fail(ex, showError)
                Return 0
            End Try
        End Function

        Private Shared Function Scalar(ByVal commandText As String, ByVal parameters As Object, ByVal storedProcedure As Boolean, ByVal showError As Boolean) As Object
            Try
                Using cmd As SqlCommand = CreateCommand(commandText, parameters, storedProcedure)
                    Dim v As Object = cmd.ExecuteScalar()
                    If storedProcedure OrElse WriteTarget.IsMatch(commandText) Then NoteWrite(commandText, storedProcedure)
                    CopyOutputs(cmd, parameters)
                    Return v
                End Using
            Catch ex As Exception
                Fail(ex, showError)
                Return Nothing
            End Try
        End Function

        Public Shared Function LoadTable(ByVal sql As String, ByVal showError As Boolean) As DataTable
            Return Fill(sql, Nothing, False, showError)
        End Function

        Public Shared Function LoadTable(ByVal sql As String, Optional ByVal parameters As Object = Nothing, Optional ByVal showError As Boolean = False) As DataTable
            Return Fill(sql, parameters, False, showError)
        End Function

        Public Shared Function Execute(ByVal sql As String, ByVal showError As Boolean) As Integer
            Return NonQuery(sql, Nothing, False, showError)
        End Function

        Public Shared Function Execute(ByVal sql As String, Optional ByVal parameters As Object = Nothing, Optional ByVal showError As Boolean = False) As Integer
            Return NonQuery(sql, parameters, False, showError)
        End Function

        Public Shared Function ExecuteScalar(ByVal sql As String, ByVal showError As Boolean) As Object
            Return Scalar(sql, Nothing, False, showError)
        End Function

        Public Shared Function ExecuteScalar(ByVal sql As String, Optional ByVal parameters As Object = Nothing, Optional ByVal showError As Boolean = False) As Object
            Return Scalar(sql, parameters, False, showError)
        End Function

        Public Shared Function SelectTableSP(ByVal procName As String, ByVal showError As Boolean) As DataTable
            Return Fill(procName, Nothing, True, showError)
        End Function

        Public Shared Function SelectTableSP(ByVal procName As String, Optional ByVal parameters As Object = Nothing, Optional ByVal showError As Boolean = False) As DataTable
            Return Fill(procName, parameters, True, showError)
        End Function

        Public Shared Function ExecuteSP(ByVal procName As String, ByVal showError As Boolean) As Integer
            Return NonQuery(procName, Nothing, True, showError)
        End Function

        Public Shared Function ExecuteSP(ByVal procName As String, Optional ByVal parameters As Object = Nothing, Optional ByVal showError As Boolean = False) As Integer
            Return NonQuery(procName, parameters, True, showError)
        End Function

        Public Shared Function ExecuteScalarSP(ByVal procName As String, ByVal showError As Boolean) As Object
            Return Scalar(procName, Nothing, True, showError)
        End Function

        Public Shared Function ExecuteScalarSP(ByVal procName As String, Optional ByVal parameters As Object = Nothing, Optional ByVal showError As Boolean = False) As Object
            Return Scalar(procName, parameters, True, showError)
        End Function
#End Region

#Region "Other names"
        Public Shared Function ExecuteNonQuery(ByVal sql As String, Optional ByVal parameters As Object = Nothing, Optional ByVal showError As Boolean = False) As Integer
            Return NonQuery(sql, parameters, False, showError)
        End Function

        Public Shared Function GetDataTable(ByVal sql As String, Optional ByVal showError As Boolean = False) As DataTable
            Return Fill(sql, Nothing, False, showError)
        End Function

        ''' <summary>Every result set of the command, as the tables of a DataSet.</summary>
        Public Shared Function LoadDataSet(ByVal sql As String, Optional ByVal showError As Boolean = False) As DataSet
            Try
                Using cmd As SqlCommand = CreateCommand(sql, Nothing, False)
                    Dim ds As New DataSet()
                    Using da As New SqlDataAdapter(cmd)
                        da.Fill(ds)
                    End Using
                    Return ds
                End Using
            Catch ex As Exception
                Fail(ex, showError)
                Return Nothing
            End Try
        End Function

        ''' <summary>The RETURN value of the procedure called with the parameters.</summary>
        Public Shared Function Return_Value(ByVal procName As String, Optional ByVal parameters As Object = Nothing) As Object
            Using cmd As SqlCommand = CreateCommand(procName, parameters, True)
                Dim r As SqlParameter = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int)
                r.Direction = ParameterDirection.ReturnValue
                cmd.ExecuteNonQuery()
                NoteWrite(procName, True)
                Return r.Value
            End Using
        End Function

        ''' <summary>The value, or defaultValue when it is Nothing or DBNull.</summary>
        Public Shared Function Safe(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return If(value Is Nothing OrElse IsDBNull(value), defaultValue, value)
        End Function
#End Region

#Region "Settings"
        ''' <summary>
        ''' The value of a setting (sysSetting) for the session's unit, else for all units (ID_DV 0).
        ''' A setting not stored yet is written for all units with the default and description,
        ''' and the default returned.
        ''' </summary>
        Public Shared Function GetSysSetting(ByVal section As String, ByVal name As String, ByVal field As String,
                                             Optional ByVal defaultValue As Object = Nothing, Optional ByVal description As String = "") As String
            Dim args As DbParameter() = {New DbParameter("@SECTION", section), New DbParameter("@NAME", name), New DbParameter("@FIELD", field),
                                         New DbParameter("@ID_DV", SessionHelper.ID_DV), New DbParameter("@VALUE", If(defaultValue, "").ToString()),
                                         New DbParameter("@DESCRIPTION", If(description, ""))}
            Dim t As DataTable = LoadTable("SELECT TOP 1 VALUE FROM sysSetting WHERE SECTION = @SECTION AND NAME = @NAME AND FIELD = @FIELD AND ID_DV IN (0, @ID_DV) ORDER BY ID_DV DESC", args)
            If t.Rows.Count > 0 Then Return GetValue(t.Rows(0)(0), "")
            Execute("INSERT INTO sysSetting (ID_DV, SECTION, NAME, FIELD, VALUE, DESCRIPTION) VALUES (0, @SECTION, @NAME, @FIELD, @VALUE, @DESCRIPTION)", args)
            Return If(defaultValue, "").ToString()
        End Function
#End Region

#Region "Values"
        ''' <summary>The value as T, or defaultValue when it is Nothing, DBNull or not convertible.</summary>
        Public Shared Function GetValue(Of T)(ByVal value As Object, Optional ByVal defaultValue As T = Nothing) As T
            If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
            If TypeOf value Is T Then Return DirectCast(value, T)
            Try
                Dim target As Type = If(Nullable.GetUnderlyingType(GetType(T)), GetType(T))
                If target.IsEnum Then Return DirectCast([Enum].ToObject(target, value), T)
                Return DirectCast(Convert.ChangeType(value, target, Globalization.CultureInfo.CurrentCulture), T)
            Catch
                Return defaultValue
            End Try
        End Function
#End Region

    End Class

End Namespace
