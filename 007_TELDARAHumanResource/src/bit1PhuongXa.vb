' Holds one ListPXA_Master row (ID_PXA, MA_PXA, TEN_PXA, ID_HUYEN) and moves it to and from the
' database through Db stored-procedure and SQL calls. Load and GETfromDR fill the fields from a
' row, while Insert, Update and Delete send the fields back. Each write is followed by a
' LogHelper.SaveToDB entry. Most methods catch their own errors, write them to a log file, show an
' Fx.Alert and return a default of 0, Nothing or False, so callers cannot tell a failure from an
' empty result.
Imports TELDARA.CoreLib
Imports TELDARA.ExcelHelper

Public Class bit1PhuongXa
    Private _nID_PXA As Integer
    Private _cMA_PXA As String
    Private _cTEN_PXA As String
    Private _nID_HUYEN As Integer

    ''' <summary>
    ''' Assigning Nothing to an Integer stores 0. A new object therefore has ID_PXA 0, and Load,
    ''' Delete and Exist fall back to that 0 when called without an argument.
    ''' </summary>
    Public Sub New()
        _nID_PXA = Nothing
        _cMA_PXA = ""
        _cTEN_PXA = ""
        _nID_HUYEN = Nothing
    End Sub
    ''' <summary>
    ''' Calls New() first so every field starts at its default, then overwrites all four fields.
    ''' </summary>
    Public Sub New(ID_PXA As Integer, MA_PXA As String, TEN_PXA As String, ID_HUYEN As Integer)
        Me.New()
        Me._nID_PXA = ID_PXA
        Me._cMA_PXA = MA_PXA
        Me._cTEN_PXA = TEN_PXA
        Me._nID_HUYEN = ID_HUYEN
    End Sub

    Public Property ID_PXA As Integer
        Get
            Return Me._nID_PXA
        End Get
        Set(Value As Integer)
            Me._nID_PXA = Value
        End Set
    End Property
    Public Property MA_PXA As [String]
        Get
            Return Me._cMA_PXA
        End Get
        Set(Value As [String])
            Me._cMA_PXA = Value
        End Set
    End Property
    Public Property TEN_PXA As [String]
        Get
            Return Me._cTEN_PXA
        End Get
        Set(Value As [String])
            Me._cTEN_PXA = Value
        End Set
    End Property
    Public Property ID_HUYEN As Integer
        Get
            Return Me._nID_HUYEN
        End Get
        Set(Value As Integer)
            Me._nID_HUYEN = Value
        End Set
    End Property


#Region "Method Functions"
    ''' <summary>
    ''' Fills this object from the first row returned for the given ID. If no row comes back, the
    ''' fields keep their current values.
    ''' </summary>
    Public Sub Load(Optional ID_PXA As Int64 = 0)
        Dim q As String = "tblDMHUYENDAO_GetData"
        Try
            Dim dt As DataTable
            Dim arrPara(0) As DbParameter
            ' An argument above 0 wins; otherwise the object's own ID is used. For example,
            ' Load(15) queries 15, while Load() on an object with ID_PXA 7 queries 7. IIf
            ' evaluates both branches and returns Object.
            arrPara(0) = New DbParameter("@ID_PXA", IIf(ID_PXA > 0, ID_PXA, Me.ID_PXA), False)
            dt = Db.LoadTable(q, arrPara, False)
            If dt.Rows.Count() > 0 Then
                Me.GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            ' Errors are logged to file and shown to the user, not rethrown. Callers see only the
            ' unchanged object.
            LogHelper.SaveToFile(ex.Message, "Load", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the list procedure with no parameters. It returns Nothing if the call throws.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim q As String = "ListPXA_ThuongTru_GetData"
        Dim _rc As DataTable = Nothing
        Try
            _rc = Db.LoadTable(q, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LoadTable", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _rc
    End Function
    ''' <summary>
    ''' Returns whatever Db.Execute reports for the insert, or 0 on error. On success it also sets
    ''' ID_PXA to the new row's key.
    ''' </summary>
    Public Function Insert() As Integer
        Dim _rc As Integer
        _rc = 0
        Dim query As String = "ListPXA_Them"
        Try
            Dim arrPara(2) As DbParameter
            arrPara(0) = New DbParameter("@MA_PXA", MA_PXA, False)
            arrPara(1) = New DbParameter("@TEN_PXA", TEN_PXA, False)
            arrPara(2) = New DbParameter("@ID_HUYEN", ID_HUYEN, False)
            _rc = Db.Execute(query, arrPara, False)

            ' The new key is found by looking up MA_PXA, so this relies on the code matching a
            ' single row. The same parameter array is reused and supplies the @MA_PXA value.
            ID_PXA = CInt(Db.ExecuteScalar("SELECT ID_PXA FROM [ListPXA_Master] WHERE [MA_PXA] = @MA_PXA ", arrPara, False))
            Application.DoEvents()

            LogHelper.SaveToDB(21,
                           "Them(" & MA_PXA,
                           "",
                           "",
                           "",
                           "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Insert", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _rc
    End Function

    ''' <summary>
    ''' Matches the row by the current ID_PXA, so ID_PXA must be loaded or set before calling this.
    ''' </summary>
    Public Function Update() As Integer
        Dim _rc As Integer
        _rc = 0
        Dim query As String = "ListPXA_Sua"

        Try
            Dim arrPara(3) As DbParameter
            arrPara(0) = New DbParameter("@ID_PXA", ID_PXA, False)
            arrPara(1) = New DbParameter("@MA_PXA", MA_PXA, False)
            arrPara(2) = New DbParameter("@TEN_PXA", TEN_PXA, False)
            arrPara(3) = New DbParameter("@ID_HUYEN", ID_HUYEN, False)
            _rc = Db.Execute(query, arrPara, False)
            LogHelper.SaveToDB(31,
                           "Sua(" & MA_PXA,
                           "",
                           "",
                           "",
                           "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Update", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _rc
    End Function

    ''' <summary>
    ''' The log entry uses this object's MA_PXA even when an explicit ID argument selects a
    ''' different row.
    ''' </summary>
    Public Function Delete(Optional ID_PXA As Int64 = 0) As Integer
        Dim _rc As Integer
        _rc = 0
        Dim query As String = "ListPXA_Xoa"
        Try
            Dim arrPara(0) As DbParameter
            arrPara(0) = New DbParameter("@ID_PXA", IIf(ID_PXA > 0, ID_PXA, Me.ID_PXA), False)

            _rc = Db.Execute(query, arrPara, False)
            LogHelper.SaveToDB(40,
                           "Xoa(" & MA_PXA,
                           "",
                           "",
                           "",
                           "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Delete", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return _rc
    End Function

    ''' <summary>
    ''' Returns True when the lookup for the chosen ID yields at least one row, and False on no rows
    ''' or on error.
    ''' </summary>
    Public Function Exist(Optional ID_PXA As Int64 = 0) As Boolean
        Dim q As String = "tblDMHUYENDAO_GetData"
        Try
            Dim arrPara(0) As DbParameter
            arrPara(0) = New DbParameter("@ID_PXA", IIf(ID_PXA > 0, ID_PXA, Me.ID_PXA), False)
            If Db.LoadTable(q, arrPara, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exist", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Null ID columns leave the matching fields unchanged.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstPXA As DataRow)
        Try
            If Not IsDBNull(drlstPXA("ID_PXA")) Then
                Me.ID_PXA = CInt(drlstPXA("ID_PXA"))
            End If

            ' A DBNull column turns into an empty string through ToString.
            Me.MA_PXA = (drlstPXA("MA_PXA")).ToString()

            Me.TEN_PXA = (drlstPXA("TEN_PXA")).ToString()

            If Not IsDBNull(drlstPXA("ID_HUYEN")) Then
                Me.ID_HUYEN = CInt(drlstPXA("ID_HUYEN"))
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "GETfromDR", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Public Function LoadPXA(Optional ID_HUYEN As Integer = 0) As DataTable
        Dim _rc As DataTable
        Dim q As String
        q = "ListPXA_GetData"
        _rc = Nothing
        Try
            ' The district goes to the procedure as its parameter; 0 lists every district's wards.
            _rc = Db.LoadTable(q, {New DbParameter("@ID_HUYEN", ID_HUYEN, False)}, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LoadPXA", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' Nothing is returned when the load throws.
        Return _rc
    End Function
    Public Function Exist(MA_PXA As [String]) As Boolean
        Dim _rc As Boolean
        Dim q As String
        ' The code is placed directly into the SQL text with single quotes doubled, so O'Ha
        ' becomes 'O''Ha'.
        q = "SELECT * FROM [ListPXA_Master] T1 WHERE [MA_PXA] = '" & Replace(MA_PXA, "'", "''") & "'"
        Try

            If Db.LoadTable(q, False).Rows.Count > 0 Then
                _rc = True
                Return _rc
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exist", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Checks whether another row already uses this code, skipping the row with the given ID. For
    ''' example, code P01 with ID 7 returns True only if some row other than 7 has P01.
    ''' </summary>
    Public Function Exist(MA_PXA As [String], ID_PXA As Integer) As Boolean
        Dim _rc As Boolean
        Dim q As String
        q = "SELECT * FROM [ListPXA_Master] T1 WHERE [MA_PXA] = '" & Replace(MA_PXA, "'", "''") & "' AND [ID_PXA] <>" & ID_PXA
        Try

            If Db.LoadTable(q, False).Rows.Count > 0 Then
                _rc = True
                Return _rc
            End If
        Catch ex As Exception
            ' Unlike the other methods, this one rethrows. The new exception keeps only the
            ' message and drops the original stack trace and type.
            Throw New Exception(ex.Message)
        End Try
        Return False
    End Function
#End Region
End Class
