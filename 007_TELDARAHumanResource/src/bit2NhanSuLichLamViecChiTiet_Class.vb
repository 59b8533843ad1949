' Maps one record of a detail table, made of an ID, an ID_LICH_LV link, a GHI_CHU note and
' thirty-one string columns NGAY1 to NGAY31, onto one object and moves it to and from the
' database. Load and ImportFromDR fill the properties from a row, Insert and Update send the
' properties as named parameters, and Delete and Exist pick a key. Every SQL text comes from a
' SQLCauTruyVan constant and runs through Db. Insert writes the new key into ID, so calling
' Update, Delete or Exist without an argument afterwards targets that record. Read methods log,
' alert and swallow errors, while Insert, Update and Delete log, alert and rethrow.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

''' <summary>
''' Each instance holds the state of a single record, and every method reads or writes these shared
''' properties rather than passing values around.
''' </summary>
Public Class bit2NhanSuLichLamViecChiTiet_Class
    ''' <summary>
    ''' Serves as the key for Update, and as the fallback key for Load, Delete and Exist when they
    ''' get no positive argument. Insert overwrites it with the scalar the insert query returns.
    ''' </summary>
    Public Property ID As Integer
    ''' <summary>
    ''' Insert and Update send it as given. ImportFromDR sets it to 0 when the column holds DBNull.
    ''' </summary>
    Public Property ID_LICH_LV As Integer
    Public Property GHI_CHU As String
    ''' <summary>
    ''' NGAY1 to NGAY31 are parallel columns handled in the same order by both constructors, Insert,
    ''' Update, ImportFromDR and ResetValue. Adding, removing or renaming one means editing all six
    ''' places and the matching SQLCauTruyVan statements.
    ''' </summary>
    Public Property NGAY1 As String
    Public Property NGAY2 As String
    Public Property NGAY3 As String
    Public Property NGAY4 As String
    Public Property NGAY5 As String
    Public Property NGAY6 As String
    Public Property NGAY7 As String
    Public Property NGAY8 As String
    Public Property NGAY9 As String
    Public Property NGAY10 As String
    Public Property NGAY11 As String
    Public Property NGAY12 As String
    Public Property NGAY13 As String
    Public Property NGAY14 As String
    Public Property NGAY15 As String
    Public Property NGAY16 As String
    Public Property NGAY17 As String
    Public Property NGAY18 As String
    Public Property NGAY19 As String
    Public Property NGAY20 As String
    Public Property NGAY21 As String
    Public Property NGAY22 As String
    Public Property NGAY23 As String
    Public Property NGAY24 As String
    Public Property NGAY25 As String
    Public Property NGAY26 As String
    Public Property NGAY27 As String
    Public Property NGAY28 As String
    Public Property NGAY29 As String
    Public Property NGAY30 As String
    Public Property NGAY31 As String

    ''' <summary>
    ''' Leaves the object in the same state ResetValue produces, so a new instance and a reset one
    ''' look alike to callers.
    ''' </summary>
    Public Sub New()
        ' Assigning Nothing to an Integer gives 0. The _ID > 0 tests in Load, Delete and Exist
        ' then treat this as no usable key.
        ID = Nothing
        ID_LICH_LV = Nothing
        GHI_CHU = ""
        NGAY1 = ""
        NGAY2 = ""
        NGAY3 = ""
        NGAY4 = ""
        NGAY5 = ""
        NGAY6 = ""
        NGAY7 = ""
        NGAY8 = ""
        NGAY9 = ""
        NGAY10 = ""
        NGAY11 = ""
        NGAY12 = ""
        NGAY13 = ""
        NGAY14 = ""
        NGAY15 = ""
        NGAY16 = ""
        NGAY17 = ""
        NGAY18 = ""
        NGAY19 = ""
        NGAY20 = ""
        NGAY21 = ""
        NGAY22 = ""
        NGAY23 = ""
        NGAY24 = ""
        NGAY25 = ""
        NGAY26 = ""
        NGAY27 = ""
        NGAY28 = ""
        NGAY29 = ""
        NGAY30 = ""
        NGAY31 = ""
End Sub

    ''' <summary>
    ''' Copies every argument unchanged, with no Nothing-to-empty replacement. A Nothing passed here
    ''' stays Nothing and is what Insert or Update later sends as the parameter value.
    ''' </summary>
    Public Sub New(ByVal _ID As Integer, ByVal _ID_LICH_LV As Integer, ByVal _GHI_CHU As String, ByVal _NGAY1 As String, ByVal _NGAY2 As String, ByVal _NGAY3 As String, ByVal _NGAY4 As String, ByVal _NGAY5 As String, ByVal _NGAY6 As String, ByVal _NGAY7 As String, ByVal _NGAY8 As String, ByVal _NGAY9 As String, ByVal _NGAY10 As String, ByVal _NGAY11 As String, ByVal _NGAY12 As String, ByVal _NGAY13 As String, ByVal _NGAY14 As String, ByVal _NGAY15 As String, ByVal _NGAY16 As String, ByVal _NGAY17 As String, ByVal _NGAY18 As String, ByVal _NGAY19 As String, ByVal _NGAY20 As String, ByVal _NGAY21 As String, ByVal _NGAY22 As String, ByVal _NGAY23 As String, ByVal _NGAY24 As String, ByVal _NGAY25 As String, ByVal _NGAY26 As String, ByVal _NGAY27 As String, ByVal _NGAY28 As String, ByVal _NGAY29 As String, ByVal _NGAY30 As String, ByVal _NGAY31 As String)
        ID = _ID
        ID_LICH_LV = _ID_LICH_LV
        GHI_CHU = _GHI_CHU
        NGAY1 = _NGAY1
        NGAY2 = _NGAY2
        NGAY3 = _NGAY3
        NGAY4 = _NGAY4
        NGAY5 = _NGAY5
        NGAY6 = _NGAY6
        NGAY7 = _NGAY7
        NGAY8 = _NGAY8
        NGAY9 = _NGAY9
        NGAY10 = _NGAY10
        NGAY11 = _NGAY11
        NGAY12 = _NGAY12
        NGAY13 = _NGAY13
        NGAY14 = _NGAY14
        NGAY15 = _NGAY15
        NGAY16 = _NGAY16
        NGAY17 = _NGAY17
        NGAY18 = _NGAY18
        NGAY19 = _NGAY19
        NGAY20 = _NGAY20
        NGAY21 = _NGAY21
        NGAY22 = _NGAY22
        NGAY23 = _NGAY23
        NGAY24 = _NGAY24
        NGAY25 = _NGAY25
        NGAY26 = _NGAY26
        NGAY27 = _NGAY27
        NGAY28 = _NGAY28
        NGAY29 = _NGAY29
        NGAY30 = _NGAY30
        NGAY31 = _NGAY31
    End Sub

    ''' <summary>
    ''' Fills this object from the first row matching the key, or resets it when nothing matches. An
    ''' exception is logged and alerted but not rethrown, so the properties keep whatever they held
    ''' before and the caller gets no signal of failure.
    ''' </summary>
    Public Sub Load(Optional _ID As Integer = 0)
        Dim sql As String = SQLCauTruyVan.SQL_bit2NhanSuLichLamViecChiTiet_Load_On_ID
        Try
            Dim args As New List(Of DbParameter)
            ' IIf evaluates both branches and returns Object. For example, Load(7) queries ID 7,
            ' while Load() or Load(-3) falls back to Me.ID, and Me.ID is 0 on a fresh instance.
            args.Add(New DbParameter("ID", IIf(_ID > 0, _ID, Me.ID), False))
            Dim dt = Db.LoadTable(sql, args, False)
            ' If the query returns several rows, only the first is imported and the rest are
            ' ignored.
            If dt.Rows.Count > 0 Then
                ImportFromDR(dt.Rows(0))
            Else
                ' Clearing on a miss keeps values from a previously loaded record from appearing
                ' to belong to the requested key.
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the whole result set as a DataTable without touching the instance properties. If the
    ''' load throws, the method returns Nothing, so callers must check for Nothing before using the
    ''' table.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sql As String
        sql = SQLCauTruyVan.SQL_bit2NhanSuLichLamViecChiTiet_Load_All
        Dim result As DataTable = Nothing
        Try
            result = Db.LoadTable(sql, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends every column except ID, which is taken from the scalar the insert query returns. On
    ''' success the method returns 1, and the new key must be read from the ID property instead.
    ''' </summary>
    Public Function Insert() As Integer
        Dim result As Integer = 0
        Dim sql As String = SQLCauTruyVan.SQL_bit2NhanSuLichLamViecChiTiet_Insert
        Try
            Dim args As New List(Of DbParameter)
            args.Add(New DbParameter("ID_LICH_LV", Me.ID_LICH_LV, False))
            args.Add(New DbParameter("GHI_CHU", Me.GHI_CHU, False))
            args.Add(New DbParameter("NGAY1", Me.NGAY1, False))
            args.Add(New DbParameter("NGAY2", Me.NGAY2, False))
            args.Add(New DbParameter("NGAY3", Me.NGAY3, False))
            args.Add(New DbParameter("NGAY4", Me.NGAY4, False))
            args.Add(New DbParameter("NGAY5", Me.NGAY5, False))
            args.Add(New DbParameter("NGAY6", Me.NGAY6, False))
            args.Add(New DbParameter("NGAY7", Me.NGAY7, False))
            args.Add(New DbParameter("NGAY8", Me.NGAY8, False))
            args.Add(New DbParameter("NGAY9", Me.NGAY9, False))
            args.Add(New DbParameter("NGAY10", Me.NGAY10, False))
            args.Add(New DbParameter("NGAY11", Me.NGAY11, False))
            args.Add(New DbParameter("NGAY12", Me.NGAY12, False))
            args.Add(New DbParameter("NGAY13", Me.NGAY13, False))
            args.Add(New DbParameter("NGAY14", Me.NGAY14, False))
            args.Add(New DbParameter("NGAY15", Me.NGAY15, False))
            args.Add(New DbParameter("NGAY16", Me.NGAY16, False))
            args.Add(New DbParameter("NGAY17", Me.NGAY17, False))
            args.Add(New DbParameter("NGAY18", Me.NGAY18, False))
            args.Add(New DbParameter("NGAY19", Me.NGAY19, False))
            args.Add(New DbParameter("NGAY20", Me.NGAY20, False))
            args.Add(New DbParameter("NGAY21", Me.NGAY21, False))
            args.Add(New DbParameter("NGAY22", Me.NGAY22, False))
            args.Add(New DbParameter("NGAY23", Me.NGAY23, False))
            args.Add(New DbParameter("NGAY24", Me.NGAY24, False))
            args.Add(New DbParameter("NGAY25", Me.NGAY25, False))
            args.Add(New DbParameter("NGAY26", Me.NGAY26, False))
            args.Add(New DbParameter("NGAY27", Me.NGAY27, False))
            args.Add(New DbParameter("NGAY28", Me.NGAY28, False))
            args.Add(New DbParameter("NGAY29", Me.NGAY29, False))
            args.Add(New DbParameter("NGAY30", Me.NGAY30, False))
            args.Add(New DbParameter("NGAY31", Me.NGAY31, False))
            ' CInt turns a Nothing scalar into 0, while a DBNull or non-numeric scalar throws
            ' InvalidCastException, which goes to the catch block below.
            result = CInt(Db.ExecuteScalar(sql, args, False))
            ' Storing the key before result is replaced is what lets later Update or Delete calls
            ' find this record. For example, a scalar of 42 leaves ID = 42 and Insert returns 1.
            Me.ID = result
            result = 1
            ' Writes the audit entry only after the execute call has returned, tagged with the new
            ' ID and the code this method passes to LogHelper.SaveToDB.
            LogHelper.SaveToDB(21, "Insert bit2NhanSuLichLamViecChiTiet ID: " & ID.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Callers receive a plain Exception that carries only the message, so the original
            ' exception type and stack trace are not available for them to catch on. The user has
            ' already seen the alert by the time it propagates.
            Throw New System.Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Always keys on Me.ID and takes no override argument, so ID must already be set by Insert,
    ''' Load, ImportFromDR or the full constructor. Returns whatever Db.Execute returns, and returns
    ''' nothing at all when an exception is rethrown.
    ''' </summary>
    Public Function Update() As Integer
        Dim result As Integer = 0
        Dim sql As String = SQLCauTruyVan.SQL_bit2NhanSuLichLamViecChiTiet_Update
        Try
            Dim args As New List(Of DbParameter)
            ' ID comes first, followed by the data columns in the same order Insert uses. The
            ' parameter names must match those in the Update SQL text.
            args.Add(New DbParameter("ID", Me.ID, False))
            args.Add(New DbParameter("ID_LICH_LV", Me.ID_LICH_LV, False))
            args.Add(New DbParameter("GHI_CHU", Me.GHI_CHU, False))
            args.Add(New DbParameter("NGAY1", Me.NGAY1, False))
            args.Add(New DbParameter("NGAY2", Me.NGAY2, False))
            args.Add(New DbParameter("NGAY3", Me.NGAY3, False))
            args.Add(New DbParameter("NGAY4", Me.NGAY4, False))
            args.Add(New DbParameter("NGAY5", Me.NGAY5, False))
            args.Add(New DbParameter("NGAY6", Me.NGAY6, False))
            args.Add(New DbParameter("NGAY7", Me.NGAY7, False))
            args.Add(New DbParameter("NGAY8", Me.NGAY8, False))
            args.Add(New DbParameter("NGAY9", Me.NGAY9, False))
            args.Add(New DbParameter("NGAY10", Me.NGAY10, False))
            args.Add(New DbParameter("NGAY11", Me.NGAY11, False))
            args.Add(New DbParameter("NGAY12", Me.NGAY12, False))
            args.Add(New DbParameter("NGAY13", Me.NGAY13, False))
            args.Add(New DbParameter("NGAY14", Me.NGAY14, False))
            args.Add(New DbParameter("NGAY15", Me.NGAY15, False))
            args.Add(New DbParameter("NGAY16", Me.NGAY16, False))
            args.Add(New DbParameter("NGAY17", Me.NGAY17, False))
            args.Add(New DbParameter("NGAY18", Me.NGAY18, False))
            args.Add(New DbParameter("NGAY19", Me.NGAY19, False))
            args.Add(New DbParameter("NGAY20", Me.NGAY20, False))
            args.Add(New DbParameter("NGAY21", Me.NGAY21, False))
            args.Add(New DbParameter("NGAY22", Me.NGAY22, False))
            args.Add(New DbParameter("NGAY23", Me.NGAY23, False))
            args.Add(New DbParameter("NGAY24", Me.NGAY24, False))
            args.Add(New DbParameter("NGAY25", Me.NGAY25, False))
            args.Add(New DbParameter("NGAY26", Me.NGAY26, False))
            args.Add(New DbParameter("NGAY27", Me.NGAY27, False))
            args.Add(New DbParameter("NGAY28", Me.NGAY28, False))
            args.Add(New DbParameter("NGAY29", Me.NGAY29, False))
            args.Add(New DbParameter("NGAY30", Me.NGAY30, False))
            args.Add(New DbParameter("NGAY31", Me.NGAY31, False))
            ' The return value of Db.Execute is passed straight back to the caller unchanged.
            result = Db.Execute(sql, args, False)
            LogHelper.SaveToDB(31, "Update bit2NhanSuLichLamViecChiTiet ID: " & ID.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New System.Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Chooses its key the same way Load does: a positive argument wins, otherwise Me.ID is used.
    ''' The instance properties are left untouched after the delete.
    ''' </summary>
    Public Function Delete(Optional _ID As Integer = 0) As Integer
        Dim result As Integer = 0
        Dim sql As String = SQLCauTruyVan.SQL_bit2NhanSuLichLamViecChiTiet_Delete_On_ID
        Try
            Dim args As New List(Of DbParameter)
            args.Add(New DbParameter("ID", IIf(_ID > 0, _ID, Me.ID), False))
            ' The result of Db.Execute becomes the return value. As with Update, failures are
            ' rethrown rather than returned as 0.
            result = Db.Execute(sql, args, False)
            LogHelper.SaveToDB(40, "Delete bit2NhanSuLichLamViecChiTiet ID: " & ID.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New System.Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns True only when the scalar converts to a positive integer. A zero or Nothing scalar,
    ''' and any exception, all give False, so a database failure looks the same as a missing record.
    ''' </summary>
    Public Function Exist(Optional _ID As Integer = 0) As Boolean
        Dim sql As String = SQLCauTruyVan.SQL_bit2NhanSuLichLamViecChiTiet_Exist_On_ID
        Try
            Dim args As New List(Of DbParameter)
            ' Uses the same key selection as Load and Delete. For example, Exist(0) checks Me.ID,
            ' and Exist(12) checks 12.
            args.Add(New DbParameter("ID", IIf(_ID > 0, _ID, Me.ID), False))
            If CInt(Db.ExecuteScalar(sql, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Passes ExID under the parameter name ID, with no fallback to Me.ID. The default 0 is sent as
    ''' 0, so what it matches depends on the Exist_On_ExID SQL text.
    ''' </summary>
    Public Function ExistExID(Optional ExID As Integer = 0) As Boolean
        Dim sql As String = SQLCauTruyVan.SQL_bit2NhanSuLichLamViecChiTiet_Exist_On_ExID
        Try
            Dim args As New List(Of DbParameter)
            args.Add(New DbParameter("ID", ExID, False))
            ' A positive count means a match. Errors are logged and alerted, then the method falls
            ' through to False.
            If CInt(Db.ExecuteScalar(sql, args, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Requires a row that has every column the code reads, under exactly these names, and it never
    ''' resets fields on its own. A missing column makes the indexer throw, the catch block only
    ''' logs and alerts, and the fields read so far hold new values while the rest keep their old
    ''' ones.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2NhanSuLichLamViecChiTiet As DataRow)
        Try
            ' DBNull maps to 0 for the two integer columns and to an empty string for the text
            ' columns, which matches the defaults set by the constructor and ResetValue.
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("ID")) Then
                ID = 0
            Else
                ' CInt converts numeric values of other types too. A value that cannot be
                ' converted throws and stops the import at this field.
                ID = CInt(drbit2NhanSuLichLamViecChiTiet("ID"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("ID_LICH_LV")) Then
                ID_LICH_LV = 0
            Else
                ID_LICH_LV = CInt(drbit2NhanSuLichLamViecChiTiet("ID_LICH_LV"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("GHI_CHU")) Then
                GHI_CHU = ""
            Else
                ' CStr converts non-string column values into text. For example, a numeric 8
                ' becomes "8".
                GHI_CHU = CStr(drbit2NhanSuLichLamViecChiTiet("GHI_CHU"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY1")) Then
                NGAY1 = ""
            Else
                ' The same null-to-empty pattern repeats for each day column. Keep the column name
                ' and the property in step when editing any of the thirty-one blocks.
                NGAY1 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY1"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY2")) Then
                NGAY2 = ""
            Else
                NGAY2 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY2"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY3")) Then
                NGAY3 = ""
            Else
                NGAY3 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY3"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY4")) Then
                NGAY4 = ""
            Else
                NGAY4 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY4"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY5")) Then
                NGAY5 = ""
            Else
                NGAY5 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY5"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY6")) Then
                NGAY6 = ""
            Else
                NGAY6 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY6"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY7")) Then
                NGAY7 = ""
            Else
                NGAY7 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY7"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY8")) Then
                NGAY8 = ""
            Else
                NGAY8 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY8"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY9")) Then
                NGAY9 = ""
            Else
                NGAY9 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY9"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY10")) Then
                NGAY10 = ""
            Else
                NGAY10 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY10"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY11")) Then
                NGAY11 = ""
            Else
                NGAY11 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY11"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY12")) Then
                NGAY12 = ""
            Else
                NGAY12 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY12"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY13")) Then
                NGAY13 = ""
            Else
                NGAY13 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY13"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY14")) Then
                NGAY14 = ""
            Else
                NGAY14 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY14"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY15")) Then
                NGAY15 = ""
            Else
                NGAY15 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY15"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY16")) Then
                NGAY16 = ""
            Else
                NGAY16 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY16"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY17")) Then
                NGAY17 = ""
            Else
                NGAY17 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY17"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY18")) Then
                NGAY18 = ""
            Else
                NGAY18 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY18"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY19")) Then
                NGAY19 = ""
            Else
                NGAY19 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY19"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY20")) Then
                NGAY20 = ""
            Else
                NGAY20 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY20"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY21")) Then
                NGAY21 = ""
            Else
                NGAY21 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY21"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY22")) Then
                NGAY22 = ""
            Else
                NGAY22 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY22"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY23")) Then
                NGAY23 = ""
            Else
                NGAY23 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY23"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY24")) Then
                NGAY24 = ""
            Else
                NGAY24 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY24"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY25")) Then
                NGAY25 = ""
            Else
                NGAY25 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY25"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY26")) Then
                NGAY26 = ""
            Else
                NGAY26 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY26"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY27")) Then
                NGAY27 = ""
            Else
                NGAY27 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY27"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY28")) Then
                NGAY28 = ""
            Else
                NGAY28 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY28"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY29")) Then
                NGAY29 = ""
            Else
                NGAY29 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY29"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY30")) Then
                NGAY30 = ""
            Else
                NGAY30 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY30"))
            End If
            If IsDBNull(drbit2NhanSuLichLamViecChiTiet("NGAY31")) Then
                NGAY31 = ""
            Else
                NGAY31 = CStr(drbit2NhanSuLichLamViecChiTiet("NGAY31"))
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the defaults used by the parameterless constructor. Load calls it when no row
    ''' matches, and callers can use it before filling an instance for a new record, so that Insert
    ''' does not resend old values.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ' Setting ID to 0 makes later Load, Delete and Exist calls without an argument query
            ' key 0, unless a new ID is assigned first.
            ID = Nothing
            ID_LICH_LV = Nothing
            GHI_CHU = ""
            NGAY1 = ""
            NGAY2 = ""
            NGAY3 = ""
            NGAY4 = ""
            NGAY5 = ""
            NGAY6 = ""
            NGAY7 = ""
            NGAY8 = ""
            NGAY9 = ""
            NGAY10 = ""
            NGAY11 = ""
            NGAY12 = ""
            NGAY13 = ""
            NGAY14 = ""
            NGAY15 = ""
            NGAY16 = ""
            NGAY17 = ""
            NGAY18 = ""
            NGAY19 = ""
            NGAY20 = ""
            NGAY21 = ""
            NGAY22 = ""
            NGAY23 = ""
            NGAY24 = ""
            NGAY25 = ""
            NGAY26 = ""
            NGAY27 = ""
            NGAY28 = ""
            NGAY29 = ""
            NGAY30 = ""
            NGAY31 = ""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

End Class
