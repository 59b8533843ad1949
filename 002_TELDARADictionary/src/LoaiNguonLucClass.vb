' Holds one bit1LoaiNguonLuc row as two fields, ID_LOAI_NL and TEN_LOAI_NL, and moves them between
' the object, the database, DataRows and C1FlexGrid rows. Load, Delete and Exist take an optional
' ID and use the object's own ID when the argument is 0 or less, while Insert and Update always
' write the current field values. Each method catches its own exceptions, logs them through
' LogService and reports the message, so no exception reaches the caller; the functions then
' return 0, False or Nothing.
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.frmListTemplate
Imports TELDARA.CoreLib.ucTreeTemplate
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Public Class LoaiNguonLucClass
    ''' <summary>
    ''' A new object starts at ID 0 with an empty name, the same state ResetValue sets.
    ''' </summary>
    Sub New()
        mID_LOAI_NL = 0
        mTEN_LOAI_NL = ""
    End Sub

    Sub New(ID_LOAI_NL As Integer, TEN_LOAI_NL As String)
        mID_LOAI_NL = ID_LOAI_NL
        mTEN_LOAI_NL = TEN_LOAI_NL
    End Sub

    Public Property ID_LOAI_NL() As Integer
        Get
            Return mID_LOAI_NL
        End Get
        Set(ByVal value As Integer)
            mID_LOAI_NL = value
        End Set
    End Property
    Public Property TEN_LOAI_NL() As String
        Get
            Return mTEN_LOAI_NL
        End Get
        Set(ByVal value As String)
            mTEN_LOAI_NL = value
        End Set
    End Property

    ''' <summary>
    ''' Load data
    ''' </summary>
    ''' <param name="ID_LOAI_NL"></param>
    ''' <remarks></remarks>
    Public Sub Load(Optional ID_LOAI_NL As Integer = 0)
        ' Reads the row with the given ID, or with the current ID when the argument is 0 or less;
        ' e.g. Load() on an object with ID 5 queries ID 5, while Load(7) queries 7 and overwrites
        ' both fields.
        Dim pStrSql As String = "SELECT * FROM [bit1LoaiNguonLuc] WHERE (ID_LOAI_NL = @ID_LOAI_NL)"
        Try
            Dim pPara(0 To 0) As DbParameter
            pPara(0) = New DbParameter("@ID_LOAI_NL", IIf(ID_LOAI_NL > 0, ID_LOAI_NL, Me.ID_LOAI_NL))
            Dim tblbit1LoaiNguonLuc As DataTable
            tblbit1LoaiNguonLuc = Db.LoadTable(pStrSql, pPara)
            ' The first row found fills the fields; no row resets them to 0 and empty, so after a
            ' miss the object no longer holds the ID it had.
            If tblbit1LoaiNguonLuc.Rows.Count > 0 Then
                ImportFromDR(tblbit1LoaiNguonLuc.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            ' On failure the fields keep their previous values.
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Load data
    ''' </summary>
    ''' <remarks></remarks>
    Public Function LoadTable() As DataTable
        ' Returns every row unfiltered, or Nothing if loading throws.
        Dim pStrSql As String = "SELECT * FROM [bit1LoaiNguonLuc]"
        Try
            Dim tblbit1LoaiNguonLuc As DataTable
            tblbit1LoaiNguonLuc = Db.LoadTable(pStrSql)
            Return tblbit1LoaiNguonLuc
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return Nothing
    End Function

    Public Function Insert() As Integer
        ' The ID comes from the object and is written explicitly; this statement does not generate
        ' one.
        Dim pStrSql As String = "INSERT INTO [bit1LoaiNguonLuc] " & _
              "(ID_LOAI_NL, TEN_LOAI_NL) " & _
             " VALUES (@ID_LOAI_NL, @TEN_LOAI_NL)"
        Try
            Dim pPara(0 To 1) As DbParameter
            pPara(0) = New DbParameter("@ID_LOAI_NL", ID_LOAI_NL)
            pPara(1) = New DbParameter("@TEN_LOAI_NL", TEN_LOAI_NL)
            ' Returns Db.Execute's result; if anything throws, the function value stays at
            ' Integer's default 0 and no log entry is written.
            Insert = Db.Execute(pStrSql, pPara)
            LogHelper.SaveToDB(21, "Thêm m?i b?n ghi ID_LOAI_NL=" & ID_LOAI_NL)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
    End Function

    Public Function Update() As Integer
        ' The same parameter feeds both SET and WHERE, so the row selected by the object's ID
        ' keeps that ID and only TEN_LOAI_NL changes.
        Dim pStrSql As String = "UPDATE [bit1LoaiNguonLuc]" & _
                " SET " & _
                " ID_LOAI_NL = @ID_LOAI_NL, " & _
                " TEN_LOAI_NL = @TEN_LOAI_NL " & _
                " WHERE " & _
                "(ID_LOAI_NL = @ID_LOAI_NL)"

        Try
            Dim pPara(0 To 1) As DbParameter
            pPara(0) = New DbParameter("@ID_LOAI_NL", ID_LOAI_NL)
            pPara(1) = New DbParameter("@TEN_LOAI_NL", TEN_LOAI_NL)
            ' As with Insert, 0 is returned when an exception is caught, and the log line runs
            ' only after Execute returns.
            Update = Db.Execute(pStrSql, pPara)
            LogHelper.SaveToDB(31, "S?a b?n ghi ID_LOAI_NL=" & ID_LOAI_NL)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Delete record
    ''' </summary>
    ''' <param name="ID_LOAI_NL"></param>
    ''' <remarks></remarks>
    Public Function Delete(Optional ID_LOAI_NL As Integer = 0) As Integer
        Dim pstrSQL As String = "DELETE FROM [bit1LoaiNguonLuc] WHERE (ID_LOAI_NL = @ID_LOAI_NL)"
        Try
            Dim pPara(0 To 0) As DbParameter
            ' Deletes the given ID, or the current one when the argument is 0 or less.
            pPara(0) = New DbParameter("@ID_LOAI_NL", IIf(ID_LOAI_NL > 0, ID_LOAI_NL, Me.ID_LOAI_NL))
            Delete = Db.Execute(pstrSQL, pPara)
            ' The logged ID uses the same choice as the parameter, so it names the row that was
            ' targeted.
            LogHelper.SaveToDB(40, "Xóa b?n ghi ID_LOAI_NL=" & If(ID_LOAI_NL > 0, ID_LOAI_NL, Me.ID_LOAI_NL))
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
            Fx.Alert(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Check Record exist
    ''' </summary>
    ''' <param name="ID_LOAI_NL"></param>
    ''' <remarks></remarks>
    Public Function Exist(Optional ID_LOAI_NL As Integer = 0) As Boolean
        Dim pStrSQL As String = "SELECT Count(*) FROM [bit1LoaiNguonLuc] WHERE (ID_LOAI_NL = @ID_LOAI_NL)"
        Try
            Dim pPara(0 To 0) As DbParameter
            pPara(0) = New DbParameter("@ID_LOAI_NL", IIf(ID_LOAI_NL > 0, ID_LOAI_NL, Me.ID_LOAI_NL))
            ' True only when the count is above zero; a failed query is logged and returns False,
            ' the same as not found.
            If CInt(Db.ExecuteScalar(pStrSQL, pPara)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        Return False
    End Function

    Public Sub ImportFromDR(drbit1LoaiNguonLuc As DataRow)
        Try
            ' DBNull columns become 0 and an empty string, matching ResetValue.
            If Not IsDBNull(drbit1LoaiNguonLuc("ID_LOAI_NL")) Then
                ID_LOAI_NL = drbit1LoaiNguonLuc("ID_LOAI_NL")
            Else
                ID_LOAI_NL = 0
            End If
            If Not IsDBNull(drbit1LoaiNguonLuc("TEN_LOAI_NL")) Then
                TEN_LOAI_NL = drbit1LoaiNguonLuc("TEN_LOAI_NL")
            Else
                TEN_LOAI_NL = ""
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    Public Sub ImportFromC1R(_row As Integer, C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            ' Reads the same two columns by name from the given grid row, with the same DBNull
            ' handling as ImportFromDR.
            If Not IsDBNull(C1Grid(_row, "ID_LOAI_NL")) Then
                ID_LOAI_NL = C1Grid(_row, "ID_LOAI_NL")
            Else
                ID_LOAI_NL = 0
            End If
            If Not IsDBNull(C1Grid(_row, "TEN_LOAI_NL")) Then
                TEN_LOAI_NL = C1Grid(_row, "TEN_LOAI_NL")
            Else
                TEN_LOAI_NL = ""
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the fields into an existing row, which must already have both columns; a missing
    ''' column raises an error that is logged and reported.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_LOAI_NL") = ID_LOAI_NL
            dr("TEN_LOAI_NL") = TEN_LOAI_NL
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    Public Sub ExportToC1R(_row As Integer, ByRef C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            ' Writes into the given grid row by column name, with the same error handling.
            C1Grid(_row, "ID_LOAI_NL") = ID_LOAI_NL
            C1Grid(_row, "TEN_LOAI_NL") = TEN_LOAI_NL
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the constructor's defaults.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_LOAI_NL = 0
            TEN_LOAI_NL = ""
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Backing field for ID_LOAI_NL, used by Load, Delete and Exist whenever their argument is 0 or
    ''' less.
    ''' </summary>
    Private mID_LOAI_NL As Integer

    ''' <summary>
    ''' Backing field for TEN_LOAI_NL; the constructor, ResetValue and DBNull imports set it to an
    ''' empty string.
    ''' </summary>
    Private mTEN_LOAI_NL As String


End Class
