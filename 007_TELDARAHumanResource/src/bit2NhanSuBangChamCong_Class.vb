' Maps one row of a table keyed by ID_DT and THANG_NAM, holding 31 decimal values VALUE1 through
' VALUE31, to and from the database, a DataRow or a grid row. Each instance carries one row in
' private fields. Insert and Update send all 33 properties as parameters, while Delete, DeleteBP
' and Exist take their key from arguments, with Exist falling back to the instance's own key. The
' full constructor, ImportFromDR or ImportFromC1R fill the instance before a write, and ResetValue
' returns it to the empty state. The load methods return DataTables built from SQL text stored in
' shared members of _bit2NhanSuBangChamCong_Class, and setStyleLoaiCa attaches a cached CODE/NAME
' lookup to a grid column. Failures are logged and shown in an alert; the write methods also
' rethrow, while the load, Exist and import methods swallow the error.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports TELDARA.Report
Imports C1.C1Excel
Imports TELDARA.ExcelHelper
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.LogManager
Imports TELDARA.OpenXML
Imports TELDARA.Controls

Partial Public Class bit2NhanSuBangChamCong_Class
    ''' <summary>
    ''' Backing fields hold the row state that Insert and Update send as parameters and that the
    ''' import methods and ResetValue overwrite; no setter validates or transforms, so any value,
    ''' including zero and negatives, is stored as given.
    ''' </summary>
    Private mID_DT As Integer
    ''' <summary>
    ''' An unset Date is Nothing, which for a Date means the minimum DateTime value; Exist treats
    ''' that value as "not supplied", and the import methods and ResetValue produce it for a missing
    ''' month.
    ''' </summary>
    Private mTHANG_NAM As Date
    ''' <summary>
    ''' VALUE1 to VALUE31 default to 0, the same value the import methods write for a DBNull cell,
    ''' so after an import a stored 0 and a missing value cannot be told apart.
    ''' </summary>
    Private mVALUE1 As Decimal
    Private mVALUE2 As Decimal
    Private mVALUE3 As Decimal
    Private mVALUE4 As Decimal
    Private mVALUE5 As Decimal
    Private mVALUE6 As Decimal
    Private mVALUE7 As Decimal
    Private mVALUE8 As Decimal
    Private mVALUE9 As Decimal
    Private mVALUE10 As Decimal
    Private mVALUE11 As Decimal
    Private mVALUE12 As Decimal
    Private mVALUE13 As Decimal
    Private mVALUE14 As Decimal
    Private mVALUE15 As Decimal
    Private mVALUE16 As Decimal
    Private mVALUE17 As Decimal
    Private mVALUE18 As Decimal
    Private mVALUE19 As Decimal
    Private mVALUE20 As Decimal
    Private mVALUE21 As Decimal
    Private mVALUE22 As Decimal
    Private mVALUE23 As Decimal
    Private mVALUE24 As Decimal
    Private mVALUE25 As Decimal
    Private mVALUE26 As Decimal
    Private mVALUE27 As Decimal
    Private mVALUE28 As Decimal
    Private mVALUE29 As Decimal
    Private mVALUE30 As Decimal
    Private mVALUE31 As Decimal

    ''' <summary>
    ''' Leaves every field at its type default, the same state ResetValue produces: ID_DT 0,
    ''' THANG_NAM Nothing and all 31 values 0.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Assigns each argument through its property in declaration order, so the instance is ready
    ''' for Insert or Update without a separate import; all 31 values share the Decimal type, so an
    ''' argument shifted by one position still compiles and silently lands in the wrong property.
    ''' </summary>
    Public Sub New(ID_DT As Integer, THANG_NAM As Date, VALUE1 As Decimal, VALUE2 As Decimal, VALUE3 As Decimal, VALUE4 As Decimal, VALUE5 As Decimal, VALUE6 As Decimal, VALUE7 As Decimal, VALUE8 As Decimal, VALUE9 As Decimal, VALUE10 As Decimal, VALUE11 As Decimal, VALUE12 As Decimal, VALUE13 As Decimal, VALUE14 As Decimal, VALUE15 As Decimal, VALUE16 As Decimal, VALUE17 As Decimal, VALUE18 As Decimal, VALUE19 As Decimal, VALUE20 As Decimal, VALUE21 As Decimal, VALUE22 As Decimal, VALUE23 As Decimal, VALUE24 As Decimal, VALUE25 As Decimal, VALUE26 As Decimal, VALUE27 As Decimal, VALUE28 As Decimal, VALUE29 As Decimal, VALUE30 As Decimal, VALUE31 As Decimal)
        Me.ID_DT = ID_DT
        Me.THANG_NAM = THANG_NAM
        Me.VALUE1 = VALUE1
        Me.VALUE2 = VALUE2
        Me.VALUE3 = VALUE3
        Me.VALUE4 = VALUE4
        Me.VALUE5 = VALUE5
        Me.VALUE6 = VALUE6
        Me.VALUE7 = VALUE7
        Me.VALUE8 = VALUE8
        Me.VALUE9 = VALUE9
        Me.VALUE10 = VALUE10
        Me.VALUE11 = VALUE11
        Me.VALUE12 = VALUE12
        Me.VALUE13 = VALUE13
        Me.VALUE14 = VALUE14
        Me.VALUE15 = VALUE15
        Me.VALUE16 = VALUE16
        Me.VALUE17 = VALUE17
        Me.VALUE18 = VALUE18
        Me.VALUE19 = VALUE19
        Me.VALUE20 = VALUE20
        Me.VALUE21 = VALUE21
        Me.VALUE22 = VALUE22
        Me.VALUE23 = VALUE23
        Me.VALUE24 = VALUE24
        Me.VALUE25 = VALUE25
        Me.VALUE26 = VALUE26
        Me.VALUE27 = VALUE27
        Me.VALUE28 = VALUE28
        Me.VALUE29 = VALUE29
        Me.VALUE30 = VALUE30
        Me.VALUE31 = VALUE31
    End Sub

    ''' <summary>
    ''' First key part used by every keyed call: Insert and Update send it at parameter index 0, and
    ''' Exist falls back to it when its own argument is 0 or negative.
    ''' </summary>
    Public Property ID_DT As Integer
        Get
            Return mID_DT
        End Get
        Set(value As Integer)
            mID_DT = value
        End Set
    End Property

    ''' <summary>
    ''' Second key part, sent at parameter index 1; its Nothing value, the minimum date, is the
    ''' "unset" marker that Exist checks for.
    ''' </summary>
    Public Property THANG_NAM As Date
        Get
            Return mTHANG_NAM
        End Get
        Set(value As Date)
            mTHANG_NAM = value
        End Set
    End Property

    ''' <summary>
    ''' Each VALUEn property is a plain get/set over mVALUEn, and Insert and Update send VALUEn at
    ''' parameter index n+1.
    ''' </summary>
    Public Property VALUE1 As Decimal
        Get
            Return mVALUE1
        End Get
        Set(value As Decimal)
            mVALUE1 = value
        End Set
    End Property

    Public Property VALUE2 As Decimal
        Get
            Return mVALUE2
        End Get
        Set(value As Decimal)
            mVALUE2 = value
        End Set
    End Property

    Public Property VALUE3 As Decimal
        Get
            Return mVALUE3
        End Get
        Set(value As Decimal)
            mVALUE3 = value
        End Set
    End Property

    Public Property VALUE4 As Decimal
        Get
            Return mVALUE4
        End Get
        Set(value As Decimal)
            mVALUE4 = value
        End Set
    End Property

    Public Property VALUE5 As Decimal
        Get
            Return mVALUE5
        End Get
        Set(value As Decimal)
            mVALUE5 = value
        End Set
    End Property

    Public Property VALUE6 As Decimal
        Get
            Return mVALUE6
        End Get
        Set(value As Decimal)
            mVALUE6 = value
        End Set
    End Property

    Public Property VALUE7 As Decimal
        Get
            Return mVALUE7
        End Get
        Set(value As Decimal)
            mVALUE7 = value
        End Set
    End Property

    Public Property VALUE8 As Decimal
        Get
            Return mVALUE8
        End Get
        Set(value As Decimal)
            mVALUE8 = value
        End Set
    End Property

    Public Property VALUE9 As Decimal
        Get
            Return mVALUE9
        End Get
        Set(value As Decimal)
            mVALUE9 = value
        End Set
    End Property

    Public Property VALUE10 As Decimal
        Get
            Return mVALUE10
        End Get
        Set(value As Decimal)
            mVALUE10 = value
        End Set
    End Property

    Public Property VALUE11 As Decimal
        Get
            Return mVALUE11
        End Get
        Set(value As Decimal)
            mVALUE11 = value
        End Set
    End Property

    Public Property VALUE12 As Decimal
        Get
            Return mVALUE12
        End Get
        Set(value As Decimal)
            mVALUE12 = value
        End Set
    End Property

    Public Property VALUE13 As Decimal
        Get
            Return mVALUE13
        End Get
        Set(value As Decimal)
            mVALUE13 = value
        End Set
    End Property

    Public Property VALUE14 As Decimal
        Get
            Return mVALUE14
        End Get
        Set(value As Decimal)
            mVALUE14 = value
        End Set
    End Property

    Public Property VALUE15 As Decimal
        Get
            Return mVALUE15
        End Get
        Set(value As Decimal)
            mVALUE15 = value
        End Set
    End Property

    Public Property VALUE16 As Decimal
        Get
            Return mVALUE16
        End Get
        Set(value As Decimal)
            mVALUE16 = value
        End Set
    End Property

    Public Property VALUE17 As Decimal
        Get
            Return mVALUE17
        End Get
        Set(value As Decimal)
            mVALUE17 = value
        End Set
    End Property

    Public Property VALUE18 As Decimal
        Get
            Return mVALUE18
        End Get
        Set(value As Decimal)
            mVALUE18 = value
        End Set
    End Property

    Public Property VALUE19 As Decimal
        Get
            Return mVALUE19
        End Get
        Set(value As Decimal)
            mVALUE19 = value
        End Set
    End Property

    Public Property VALUE20 As Decimal
        Get
            Return mVALUE20
        End Get
        Set(value As Decimal)
            mVALUE20 = value
        End Set
    End Property

    Public Property VALUE21 As Decimal
        Get
            Return mVALUE21
        End Get
        Set(value As Decimal)
            mVALUE21 = value
        End Set
    End Property

    Public Property VALUE22 As Decimal
        Get
            Return mVALUE22
        End Get
        Set(value As Decimal)
            mVALUE22 = value
        End Set
    End Property

    Public Property VALUE23 As Decimal
        Get
            Return mVALUE23
        End Get
        Set(value As Decimal)
            mVALUE23 = value
        End Set
    End Property

    Public Property VALUE24 As Decimal
        Get
            Return mVALUE24
        End Get
        Set(value As Decimal)
            mVALUE24 = value
        End Set
    End Property

    Public Property VALUE25 As Decimal
        Get
            Return mVALUE25
        End Get
        Set(value As Decimal)
            mVALUE25 = value
        End Set
    End Property

    Public Property VALUE26 As Decimal
        Get
            Return mVALUE26
        End Get
        Set(value As Decimal)
            mVALUE26 = value
        End Set
    End Property

    Public Property VALUE27 As Decimal
        Get
            Return mVALUE27
        End Get
        Set(value As Decimal)
            mVALUE27 = value
        End Set
    End Property

    Public Property VALUE28 As Decimal
        Get
            Return mVALUE28
        End Get
        Set(value As Decimal)
            mVALUE28 = value
        End Set
    End Property

    Public Property VALUE29 As Decimal
        Get
            Return mVALUE29
        End Get
        Set(value As Decimal)
            mVALUE29 = value
        End Set
    End Property

    Public Property VALUE30 As Decimal
        Get
            Return mVALUE30
        End Get
        Set(value As Decimal)
            mVALUE30 = value
        End Set
    End Property

    Public Property VALUE31 As Decimal
        Get
            Return mVALUE31
        End Get
        Set(value As Decimal)
            mVALUE31 = value
        End Set
    End Property


    ''' <summary>
    ''' Runs the stored load query with no parameters and returns the whole result; on any failure
    ''' the error is logged and alerted, and the method returns Nothing instead of throwing, so
    ''' callers must check for Nothing before reading rows.
    ''' </summary>
    Public Function LoadTable() As DataTable
        ' The SQL text is not built here but read from a shared member of
        ' _bit2NhanSuBangChamCong_Class, so changing the query means editing that member, not this
        ' method.
        Dim sql As String = _bit2NhanSuBangChamCong_Class.bit2NhanSuBangChamCong_LoadTable
        Dim Table As DataTable = Nothing
        Try
            Table = Db.LoadTable(sql, False)
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
        Return Table
    End Function

    ''' <summary>
    ''' Writes the current instance as a new row and passes back whatever Db.Execute returns; any
    ''' failure rethrows, so the return statement is reached only after a successful execute.
    ''' </summary>
    Public Function Insert() As Integer
        Dim Id As Integer = 0

        ' The parameter names taken from _ID_DT, _THANG_NAM and _VALUE1 to _VALUE31 must match the
        ' placeholders in this stored SQL text.
        Dim sql As String = _bit2NhanSuBangChamCong_Class.bit2NhanSuBangChamCong_Insert

        Try
            ' Params(32) declares 33 slots, indexes 0 to 32: the two key parts first, then VALUEn
            ' at index n+1, so VALUE15 sits at index 16 and VALUE31 at index 32; another column
            ' needs a larger bound, since assigning past it throws IndexOutOfRangeException.
            Dim Params(32) As DbParameter
            Params(0) = New DbParameter(_ID_DT, ID_DT, False)
            Params(1) = New DbParameter(_THANG_NAM, THANG_NAM, False)
            Params(2) = New DbParameter(_VALUE1, VALUE1, False)
            Params(3) = New DbParameter(_VALUE2, VALUE2, False)
            Params(4) = New DbParameter(_VALUE3, VALUE3, False)
            Params(5) = New DbParameter(_VALUE4, VALUE4, False)
            Params(6) = New DbParameter(_VALUE5, VALUE5, False)
            Params(7) = New DbParameter(_VALUE6, VALUE6, False)
            Params(8) = New DbParameter(_VALUE7, VALUE7, False)
            Params(9) = New DbParameter(_VALUE8, VALUE8, False)
            Params(10) = New DbParameter(_VALUE9, VALUE9, False)
            Params(11) = New DbParameter(_VALUE10, VALUE10, False)
            Params(12) = New DbParameter(_VALUE11, VALUE11, False)
            Params(13) = New DbParameter(_VALUE12, VALUE12, False)
            Params(14) = New DbParameter(_VALUE13, VALUE13, False)
            Params(15) = New DbParameter(_VALUE14, VALUE14, False)
            Params(16) = New DbParameter(_VALUE15, VALUE15, False)
            Params(17) = New DbParameter(_VALUE16, VALUE16, False)
            Params(18) = New DbParameter(_VALUE17, VALUE17, False)
            Params(19) = New DbParameter(_VALUE18, VALUE18, False)
            Params(20) = New DbParameter(_VALUE19, VALUE19, False)
            Params(21) = New DbParameter(_VALUE20, VALUE20, False)
            Params(22) = New DbParameter(_VALUE21, VALUE21, False)
            Params(23) = New DbParameter(_VALUE22, VALUE22, False)
            Params(24) = New DbParameter(_VALUE23, VALUE23, False)
            Params(25) = New DbParameter(_VALUE24, VALUE24, False)
            Params(26) = New DbParameter(_VALUE25, VALUE25, False)
            Params(27) = New DbParameter(_VALUE26, VALUE26, False)
            Params(28) = New DbParameter(_VALUE27, VALUE27, False)
            Params(29) = New DbParameter(_VALUE28, VALUE28, False)
            Params(30) = New DbParameter(_VALUE29, VALUE29, False)
            Params(31) = New DbParameter(_VALUE30, VALUE30, False)
            Params(32) = New DbParameter(_VALUE31, VALUE31, False)

            ' The statement runs before the log call, so the log records only statements that did
            ' not throw.
            Id = Db.Execute(sql, Params, False)

            ' The log text is built from the month only, so it does not show which ID_DT was
            ' inserted; if SaveToDB throws, the catch below treats it like a failed insert and
            ' rethrows, although the row was already written.
            LogHelper.SaveToDB(21, App.Message_Info_Insert & THANG_NAM.ToString, "", "", "", "")

        Catch ex As Exception
            ' The error is logged and shown, then rethrown as a new plain Exception carrying only
            ' the message, so callers lose the original exception type and stack trace and must
            ' catch Exception in general.
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return Id
    End Function

    ''' <summary>
    ''' Mirrors Insert except for the SQL text and the log code: the same 33 parameters in the same
    ''' order, so any change to the parameter list must be made in both methods.
    ''' </summary>
    Public Function Update() As Integer
        Dim Id As Integer = 0

        Dim sql As String = _bit2NhanSuBangChamCong_Class.bit2NhanSuBangChamCong_Update

        Try
            Dim Params(32) As DbParameter
            Params(0) = New DbParameter(_ID_DT, ID_DT, False)
            Params(1) = New DbParameter(_THANG_NAM, THANG_NAM, False)
            Params(2) = New DbParameter(_VALUE1, VALUE1, False)
            Params(3) = New DbParameter(_VALUE2, VALUE2, False)
            Params(4) = New DbParameter(_VALUE3, VALUE3, False)
            Params(5) = New DbParameter(_VALUE4, VALUE4, False)
            Params(6) = New DbParameter(_VALUE5, VALUE5, False)
            Params(7) = New DbParameter(_VALUE6, VALUE6, False)
            Params(8) = New DbParameter(_VALUE7, VALUE7, False)
            Params(9) = New DbParameter(_VALUE8, VALUE8, False)
            Params(10) = New DbParameter(_VALUE9, VALUE9, False)
            Params(11) = New DbParameter(_VALUE10, VALUE10, False)
            Params(12) = New DbParameter(_VALUE11, VALUE11, False)
            Params(13) = New DbParameter(_VALUE12, VALUE12, False)
            Params(14) = New DbParameter(_VALUE13, VALUE13, False)
            Params(15) = New DbParameter(_VALUE14, VALUE14, False)
            Params(16) = New DbParameter(_VALUE15, VALUE15, False)
            Params(17) = New DbParameter(_VALUE16, VALUE16, False)
            Params(18) = New DbParameter(_VALUE17, VALUE17, False)
            Params(19) = New DbParameter(_VALUE18, VALUE18, False)
            Params(20) = New DbParameter(_VALUE19, VALUE19, False)
            Params(21) = New DbParameter(_VALUE20, VALUE20, False)
            Params(22) = New DbParameter(_VALUE21, VALUE21, False)
            Params(23) = New DbParameter(_VALUE22, VALUE22, False)
            Params(24) = New DbParameter(_VALUE23, VALUE23, False)
            Params(25) = New DbParameter(_VALUE24, VALUE24, False)
            Params(26) = New DbParameter(_VALUE25, VALUE25, False)
            Params(27) = New DbParameter(_VALUE26, VALUE26, False)
            Params(28) = New DbParameter(_VALUE27, VALUE27, False)
            Params(29) = New DbParameter(_VALUE28, VALUE28, False)
            Params(30) = New DbParameter(_VALUE29, VALUE29, False)
            Params(31) = New DbParameter(_VALUE30, VALUE30, False)
            Params(32) = New DbParameter(_VALUE31, VALUE31, False)

            Id = Db.Execute(sql, Params, False)

            ' Logged only after the statement succeeded; a failing log call is handled like a
            ' failing update and rethrown.
            LogHelper.SaveToDB(31, App.Message_Info_Update & THANG_NAM.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return Id
    End Function

    ''' <summary>
    ''' Deletes by the key passed in, not by the instance fields, so the instance may be in any
    ''' state; the two slots hold ID_DT at index 0 and THANG_NAM at index 1.
    ''' </summary>
    Public Function Delete(ID_DT As Integer, THANG_NAM As Date) As Integer
        Dim Id As Integer = 0
        Dim sql As String = _bit2NhanSuBangChamCong_Class.bit2NhanSuBangChamCong_Delete
        Try
            Dim Params(1) As DbParameter
            Params(0) = New DbParameter(_ID_DT, ID_DT, False)
            Params(1) = New DbParameter(_THANG_NAM, THANG_NAM, False)
            Id = Db.Execute(sql, Params, False)

            ' Delete and DeleteBP write the same log code and message, so the log alone does not
            ' show whether one row or a whole group was removed.
            LogHelper.SaveToDB(40, App.Message_Info_Delete & THANG_NAM.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return Id
    End Function

    ''' <summary>
    ''' Returns True only when the stored count query yields a value above 0; zero, a negative value
    ''' or any failure ends in False, with the error alerted but not rethrown.
    ''' </summary>
    Public Function Exist(ID_DT As Integer, THANG_NAM As Date) As Boolean
        Dim sql As String = _bit2NhanSuBangChamCong_Class.bit2NhanSuBangChamCong_Exist
        Try
            Dim Params(1) As DbParameter
            ' Arguments of 0 or below fall back to the instance's own ID_DT: Exist(0, Nothing)
            ' checks the key already loaded into the instance, while Exist(5, Nothing) checks ID 5
            ' with the instance's month; IIf evaluates both branches, which only reads values
            ' here.
            Params(0) = New DbParameter(_ID_DT, IIf(ID_DT > 0, ID_DT, Me.ID_DT), False)
            ' A Date compared with Nothing is compared with the minimum DateTime value, so any
            ' real date counts as supplied and only the default date falls back to Me.THANG_NAM.
            Params(1) = New DbParameter(_THANG_NAM, IIf(THANG_NAM > Nothing, THANG_NAM, Me.THANG_NAM), False)
            ' CInt throws when the scalar is not numeric; that path is caught below and the method
            ' returns False.
            If (CInt(Db.ExecuteScalar(sql, Params, False)) > 0) Then
                Return True
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies one DataRow into the instance, reading each column by the name held in _ID_DT,
    ''' _THANG_NAM and _VALUEn; DBNull becomes 0 for numbers and Nothing for the month, so an empty
    ''' column imports exactly as ResetValue would leave it.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit2NhanSuBangChamCong As DataRow)
        Try
            ' Columns are read in declaration order and assigned at once, so if a column is
            ' missing or a cast fails partway, earlier fields hold the new row and later ones keep
            ' their old values; the error is alerted, not rethrown, so the caller cannot tell a
            ' partial import from a full one.
            If Not IsDBNull(drbit2NhanSuBangChamCong(_ID_DT)) Then
                Me.ID_DT = CInt(drbit2NhanSuBangChamCong(_ID_DT))
            Else
                Me.ID_DT = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_THANG_NAM)) Then
                ' CDate accepts a Date or a convertible string; anything else throws and ends the
                ' import at this column.
                Me.THANG_NAM = CDate(drbit2NhanSuBangChamCong(_THANG_NAM))
            Else
                ' Nothing for a Date field is the minimum date, the value Exist treats as "no
                ' month supplied".
                Me.THANG_NAM = Nothing
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE1)) Then
                ' CDec converts numeric values and numeric strings; text that is not a number
                ' throws and ends the import at this column, leaving the remaining values
                ' untouched.
                Me.VALUE1 = CDec(drbit2NhanSuBangChamCong(_VALUE1))
            Else
                Me.VALUE1 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE2)) Then
                Me.VALUE2 = CDec(drbit2NhanSuBangChamCong(_VALUE2))
            Else
                Me.VALUE2 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE3)) Then
                Me.VALUE3 = CDec(drbit2NhanSuBangChamCong(_VALUE3))
            Else
                Me.VALUE3 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE4)) Then
                Me.VALUE4 = CDec(drbit2NhanSuBangChamCong(_VALUE4))
            Else
                Me.VALUE4 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE5)) Then
                Me.VALUE5 = CDec(drbit2NhanSuBangChamCong(_VALUE5))
            Else
                Me.VALUE5 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE6)) Then
                Me.VALUE6 = CDec(drbit2NhanSuBangChamCong(_VALUE6))
            Else
                Me.VALUE6 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE7)) Then
                Me.VALUE7 = CDec(drbit2NhanSuBangChamCong(_VALUE7))
            Else
                Me.VALUE7 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE8)) Then
                Me.VALUE8 = CDec(drbit2NhanSuBangChamCong(_VALUE8))
            Else
                Me.VALUE8 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE9)) Then
                Me.VALUE9 = CDec(drbit2NhanSuBangChamCong(_VALUE9))
            Else
                Me.VALUE9 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE10)) Then
                Me.VALUE10 = CDec(drbit2NhanSuBangChamCong(_VALUE10))
            Else
                Me.VALUE10 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE11)) Then
                Me.VALUE11 = CDec(drbit2NhanSuBangChamCong(_VALUE11))
            Else
                Me.VALUE11 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE12)) Then
                Me.VALUE12 = CDec(drbit2NhanSuBangChamCong(_VALUE12))
            Else
                Me.VALUE12 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE13)) Then
                Me.VALUE13 = CDec(drbit2NhanSuBangChamCong(_VALUE13))
            Else
                Me.VALUE13 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE14)) Then
                Me.VALUE14 = CDec(drbit2NhanSuBangChamCong(_VALUE14))
            Else
                Me.VALUE14 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE15)) Then
                Me.VALUE15 = CDec(drbit2NhanSuBangChamCong(_VALUE15))
            Else
                Me.VALUE15 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE16)) Then
                Me.VALUE16 = CDec(drbit2NhanSuBangChamCong(_VALUE16))
            Else
                Me.VALUE16 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE17)) Then
                Me.VALUE17 = CDec(drbit2NhanSuBangChamCong(_VALUE17))
            Else
                Me.VALUE17 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE18)) Then
                Me.VALUE18 = CDec(drbit2NhanSuBangChamCong(_VALUE18))
            Else
                Me.VALUE18 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE19)) Then
                Me.VALUE19 = CDec(drbit2NhanSuBangChamCong(_VALUE19))
            Else
                Me.VALUE19 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE20)) Then
                Me.VALUE20 = CDec(drbit2NhanSuBangChamCong(_VALUE20))
            Else
                Me.VALUE20 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE21)) Then
                Me.VALUE21 = CDec(drbit2NhanSuBangChamCong(_VALUE21))
            Else
                Me.VALUE21 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE22)) Then
                Me.VALUE22 = CDec(drbit2NhanSuBangChamCong(_VALUE22))
            Else
                Me.VALUE22 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE23)) Then
                Me.VALUE23 = CDec(drbit2NhanSuBangChamCong(_VALUE23))
            Else
                Me.VALUE23 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE24)) Then
                Me.VALUE24 = CDec(drbit2NhanSuBangChamCong(_VALUE24))
            Else
                Me.VALUE24 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE25)) Then
                Me.VALUE25 = CDec(drbit2NhanSuBangChamCong(_VALUE25))
            Else
                Me.VALUE25 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE26)) Then
                Me.VALUE26 = CDec(drbit2NhanSuBangChamCong(_VALUE26))
            Else
                Me.VALUE26 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE27)) Then
                Me.VALUE27 = CDec(drbit2NhanSuBangChamCong(_VALUE27))
            Else
                Me.VALUE27 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE28)) Then
                Me.VALUE28 = CDec(drbit2NhanSuBangChamCong(_VALUE28))
            Else
                Me.VALUE28 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE29)) Then
                Me.VALUE29 = CDec(drbit2NhanSuBangChamCong(_VALUE29))
            Else
                Me.VALUE29 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE30)) Then
                Me.VALUE30 = CDec(drbit2NhanSuBangChamCong(_VALUE30))
            Else
                Me.VALUE30 = 0
            End If
            If Not IsDBNull(drbit2NhanSuBangChamCong(_VALUE31)) Then
                Me.VALUE31 = CDec(drbit2NhanSuBangChamCong(_VALUE31))
            Else
                Me.VALUE31 = 0
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
    End Sub

    ''' <summary>
    ''' Same mapping and defaults as ImportFromDR, but each cell is read as C1Grid(_row, column
    ''' name) through late binding, since C1Grid is typed Object; nothing is checked at compile
    ''' time, so a wrong object type fails only at run time and is caught and alerted like a bad
    ''' cell.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As Object)
        Try
            ' A cell holding Nothing instead of DBNull passes this test, and VB conversion of
            ' Nothing yields 0 for CInt and CDec and the minimum date for CDate, so such cells
            ' still import as the defaults.
            If Not IsDBNull(C1Grid(_row, _ID_DT)) Then
                Me.ID_DT = CInt(C1Grid(_row, _ID_DT))
            Else
                Me.ID_DT = 0
            End If
            If Not IsDBNull(C1Grid(_row, _THANG_NAM)) Then
                ' As in ImportFromDR, a cell that cannot be converted stops the import here,
                ' leaving the fields after it with their previous values.
                Me.THANG_NAM = CDate(C1Grid(_row, _THANG_NAM))
            Else
                Me.THANG_NAM = Nothing
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE1)) Then
                Me.VALUE1 = CDec(C1Grid(_row, _VALUE1))
            Else
                Me.VALUE1 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE2)) Then
                Me.VALUE2 = CDec(C1Grid(_row, _VALUE2))
            Else
                Me.VALUE2 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE3)) Then
                Me.VALUE3 = CDec(C1Grid(_row, _VALUE3))
            Else
                Me.VALUE3 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE4)) Then
                Me.VALUE4 = CDec(C1Grid(_row, _VALUE4))
            Else
                Me.VALUE4 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE5)) Then
                Me.VALUE5 = CDec(C1Grid(_row, _VALUE5))
            Else
                Me.VALUE5 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE6)) Then
                Me.VALUE6 = CDec(C1Grid(_row, _VALUE6))
            Else
                Me.VALUE6 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE7)) Then
                Me.VALUE7 = CDec(C1Grid(_row, _VALUE7))
            Else
                Me.VALUE7 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE8)) Then
                Me.VALUE8 = CDec(C1Grid(_row, _VALUE8))
            Else
                Me.VALUE8 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE9)) Then
                Me.VALUE9 = CDec(C1Grid(_row, _VALUE9))
            Else
                Me.VALUE9 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE10)) Then
                Me.VALUE10 = CDec(C1Grid(_row, _VALUE10))
            Else
                Me.VALUE10 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE11)) Then
                Me.VALUE11 = CDec(C1Grid(_row, _VALUE11))
            Else
                Me.VALUE11 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE12)) Then
                Me.VALUE12 = CDec(C1Grid(_row, _VALUE12))
            Else
                Me.VALUE12 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE13)) Then
                Me.VALUE13 = CDec(C1Grid(_row, _VALUE13))
            Else
                Me.VALUE13 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE14)) Then
                Me.VALUE14 = CDec(C1Grid(_row, _VALUE14))
            Else
                Me.VALUE14 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE15)) Then
                Me.VALUE15 = CDec(C1Grid(_row, _VALUE15))
            Else
                Me.VALUE15 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE16)) Then
                Me.VALUE16 = CDec(C1Grid(_row, _VALUE16))
            Else
                Me.VALUE16 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE17)) Then
                Me.VALUE17 = CDec(C1Grid(_row, _VALUE17))
            Else
                Me.VALUE17 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE18)) Then
                Me.VALUE18 = CDec(C1Grid(_row, _VALUE18))
            Else
                Me.VALUE18 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE19)) Then
                Me.VALUE19 = CDec(C1Grid(_row, _VALUE19))
            Else
                Me.VALUE19 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE20)) Then
                Me.VALUE20 = CDec(C1Grid(_row, _VALUE20))
            Else
                Me.VALUE20 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE21)) Then
                Me.VALUE21 = CDec(C1Grid(_row, _VALUE21))
            Else
                Me.VALUE21 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE22)) Then
                Me.VALUE22 = CDec(C1Grid(_row, _VALUE22))
            Else
                Me.VALUE22 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE23)) Then
                Me.VALUE23 = CDec(C1Grid(_row, _VALUE23))
            Else
                Me.VALUE23 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE24)) Then
                Me.VALUE24 = CDec(C1Grid(_row, _VALUE24))
            Else
                Me.VALUE24 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE25)) Then
                Me.VALUE25 = CDec(C1Grid(_row, _VALUE25))
            Else
                Me.VALUE25 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE26)) Then
                Me.VALUE26 = CDec(C1Grid(_row, _VALUE26))
            Else
                Me.VALUE26 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE27)) Then
                Me.VALUE27 = CDec(C1Grid(_row, _VALUE27))
            Else
                Me.VALUE27 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE28)) Then
                Me.VALUE28 = CDec(C1Grid(_row, _VALUE28))
            Else
                Me.VALUE28 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE29)) Then
                Me.VALUE29 = CDec(C1Grid(_row, _VALUE29))
            Else
                Me.VALUE29 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE30)) Then
                Me.VALUE30 = CDec(C1Grid(_row, _VALUE30))
            Else
                Me.VALUE30 = 0
            End If
            If Not IsDBNull(C1Grid(_row, _VALUE31)) Then
                Me.VALUE31 = CDec(C1Grid(_row, _VALUE31))
            Else
                Me.VALUE31 = 0
            End If
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
    End Sub

    ''' <summary>
    ''' Returns the instance to the state the parameterless constructor gives, so one object can be
    ''' reused across rows; afterwards Exist with arguments 0 and Nothing would look up ID 0 with
    ''' the minimum date.
    ''' </summary>
    Public Sub ResetValue()
        Try
            Me.ID_DT = 0
            Me.THANG_NAM = Nothing
            Me.VALUE1 = 0
            Me.VALUE2 = 0
            Me.VALUE3 = 0
            Me.VALUE4 = 0
            Me.VALUE5 = 0
            Me.VALUE6 = 0
            Me.VALUE7 = 0
            Me.VALUE8 = 0
            Me.VALUE9 = 0
            Me.VALUE10 = 0
            Me.VALUE11 = 0
            Me.VALUE12 = 0
            Me.VALUE13 = 0
            Me.VALUE14 = 0
            Me.VALUE15 = 0
            Me.VALUE16 = 0
            Me.VALUE17 = 0
            Me.VALUE18 = 0
            Me.VALUE19 = 0
            Me.VALUE20 = 0
            Me.VALUE21 = 0
            Me.VALUE22 = 0
            Me.VALUE23 = 0
            Me.VALUE24 = 0
            Me.VALUE25 = 0
            Me.VALUE26 = 0
            Me.VALUE27 = 0
            Me.VALUE28 = 0
            Me.VALUE29 = 0
            Me.VALUE30 = 0
            Me.VALUE31 = 0
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
    End Sub

    ' ==== CUSTOM ====

    Public Function LoadChamCong(ID_BP As Integer, THANG_NAM As Date) As DataTable
        ' Loads rows for one ID_BP in the given month; unlike the base methods, the alert shows
        ' the raw exception message without the App.Message_Error prefix, and on failure the
        ' method returns Nothing.
        Dim sql As String = _bit2NhanSuBangChamCong_Class.bit2NhanSuBangChamCong_LoadChamCong

        Dim Table As DataTable = Nothing
        Try
            Dim Params(1) As DbParameter

            ' The name constant _ID_BP must match a placeholder in the stored LoadChamCong SQL,
            ' just as the key names do in the base queries.
            Params(0) = New DbParameter(_ID_BP, ID_BP, False)
            Params(1) = New DbParameter(_THANG_NAM, THANG_NAM, False)

            Table = Db.LoadTable(sql, Params, False)
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
        Return Table
    End Function

    ''' <summary>
    ''' Loads rows for one ID_BP between TU_NGAY and DEN_NGAY; the optional ID_DT narrows the result
    ''' by appending a condition to the SQL text instead of adding a parameter, and failures return
    ''' Nothing after an alert.
    ''' </summary>
    Public Function LoadChamCongSub(ID_BP As Integer, TU_NGAY As Date, DEN_NGAY As Date, Optional ByVal ID_DT As Integer = 0) As DataTable
        Dim Table As DataTable = Nothing
        Dim sql As String = _bit2NhanSuBangChamCong_Class.bit2NhanSuBangChamCong_LoadChamCongSub

        ' Whether the filter is appended is decided by the IsEmpty extension applied to the
        ' integer argument.
        If (Not ID_DT.IsEmpty) Then
            ' The stored SQL must end where an AND clause may follow and must have THANH_PHAN in
            ' scope; for ID_DT = 17 the text gains " AND THANH_PHAN.ID_DT = 17", and since ID_DT
            ' is an Integer the appended text is only digits with an optional minus sign.
            sql += " AND THANH_PHAN.ID_DT = " & ID_DT
        End If

        Try
            ' Three slots cover the fixed parameters; the appended ID_DT filter uses none, so the
            ' array size does not change with the optional argument.
            Dim Params(2) As DbParameter

            Params(0) = New DbParameter(_ID_BP, ID_BP, False)
            Params(1) = New DbParameter(_TU_NGAY, TU_NGAY, False)
            Params(2) = New DbParameter(_DEN_NGAY, DEN_NGAY, False)

            Table = Db.LoadTable(sql, Params, False)
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
        Return Table
    End Function

    ''' <summary>
    ''' Loads rows between TU_NGAY and DEN_NGAY with two parameters; errors are logged and alerted,
    ''' and the result is then Nothing.
    ''' </summary>
    Public Function LoadLichNghi(TU_NGAY As Date, DEN_NGAY As Date) As DataTable

        Dim sql As String = _bit2NhanSuBangChamCong_Class.bit2NhanSuBangChamCong_LoadLichNghi

        Dim Table As DataTable = Nothing
        Try
            Dim Params(1) As DbParameter

            Params(0) = New DbParameter(_TU_NGAY, TU_NGAY, False)
            Params(1) = New DbParameter(_DEN_NGAY, DEN_NGAY, False)

            Table = Db.LoadTable(sql, Params, False)
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
        Return Table

    End Function

    ''' <summary>
    ''' Like Delete, but keyed on ID_BP and the month instead of ID_DT, so one call removes every
    ''' row the stored SQL matches for that ID_BP; it rethrows on failure like the other write
    ''' methods.
    ''' </summary>
    Public Function DeleteBP(ID_BP As Integer, THANG_NAM As Date) As Integer
        Dim Id As Integer = 0
        Dim sql As String = _bit2NhanSuBangChamCong_Class.bit2NhanSuBangChamCong_DeleteBP
        Try
            Dim Params(1) As DbParameter
            Params(0) = New DbParameter(_ID_BP, ID_BP, False)
            Params(1) = New DbParameter(_THANG_NAM, THANG_NAM, False)
            Id = Db.Execute(sql, Params, False)

            LogHelper.SaveToDB(40, App.Message_Info_Delete & THANG_NAM.ToString, "", "", "", "")
        Catch ex As Exception
            LogService.[Error](System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.[Alert](App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return Id
    End Function

    ''' <summary>
    ''' Gives column _ColName a cell style named "_styleCaNgay" whose DataMap translates stored CODE
    ''' values through a CODE/NAME table; the style is created on the first call for a grid and
    ''' reused afterwards, so every column passed in on the same grid shares one style object and
    ''' one lookup table.
    ''' </summary>
    Public Function setStyleLoaiCa(ByVal _ColName As String, ByVal _DataGrid As C1FlexGrid) As CellStyle
        Dim _styleCaNgay As CellStyle
        Dim _tbl As DataTable
        Dim _keys As String()

        ' When the named lookup gives Nothing, a style with that name is added, so a later call on
        ' the same grid finds and reuses it.
        _styleCaNgay = _DataGrid.Styles("_styleCaNgay")
        If _styleCaNgay Is Nothing Then
            _styleCaNgay = _DataGrid.Styles.Add("_styleCaNgay")
        End If

        ' UserData marks whether the lookup table was already loaded: the database is queried only
        ' while it is Nothing, later calls keep the existing DataMap, and clearing UserData forces
        ' a reload on the next call.
        If _styleCaNgay.UserData Is Nothing Then
            ' This load runs outside any Try block, so a database error here propagates to the
            ' caller instead of being alerted as in the other methods.
            _tbl = Db.LoadTable(_bit2Ca_Class.bit2Ca_LoadCombo, False)
            _keys = {"CODE", "NAME"}
            ' The dictionary is keyed on CODE and lists CODE and NAME; the last argument 0 selects
            ' the first listed column, CODE, as the shown one.
            _styleCaNgay.DataMap = New MultiColumnDictionary(_tbl, "CODE", _keys, 0)
            _styleCaNgay.UserData = _tbl
        End If

        ' The returned style is the same instance now attached to the column, so changes the
        ' caller makes to it affect every column that uses it.
        _DataGrid.Cols(_ColName).Style = _styleCaNgay
        Return _styleCaNgay
    End Function

End Class
