' Holds one record of sixteen Double coefficients C1 to C16 plus THUONG, PHAT and BP_CON, keyed by
' ID_BP, THANG and NAM, and moves it to and from the database through the bsp2CongThucLuongBP_*
' stored procedures. Load, Exist and Delete send the three keys, taking the object's own property
' wherever an argument is zero or less, while Insert and Update send all twenty-two values. Load
' fills the object by passing the first returned row to GETfromDR. Every database method catches
' its own exceptions, writes the message to a log file and shows an alert rather than rethrowing,
' so callers only see 0, False, Nothing or an unchanged object. Option Strict Off lets the Object
' results of IIf be used with the & operator in Delete and Delete_all.
Option Strict Off
Imports TELDARA.CoreLib


''' <summary>
''' The properties act as shared state between the methods: the key properties are the fallback
''' parameters for Load, Exist, Delete and Delete_all, and all properties together are the parameter
''' set for Insert and Update.
''' </summary>
Public Class bit2CongThucLuongBP

#Region " Member variables "
    ''' <summary>
    ''' Together with _THANG and _NAM, identifies the record the stored procedures read, update or
    ''' delete.
    ''' </summary>
    Private _ID_BP As Integer
    Private _THANG As Integer
    Private _NAM As Integer

    ''' <summary>
    ''' The sixteen coefficients are stored and sent as plain values; this class does no arithmetic
    ''' on them.
    ''' </summary>
    Private _C1 As Double
    Private _C2 As Double
    Private _C3 As Double
    Private _C4 As Double
    Private _C5 As Double
    Private _C6 As Double
    Private _C7 As Double
    Private _C8 As Double
    Private _C9 As Double
    Private _C10 As Double
    Private _C11 As Double
    Private _C12 As Double
    Private _C13 As Double
    Private _C14 As Double
    Private _C15 As Double
    Private _C16 As Double

    Private _THUONG As Double
    Private _PHAT As Double

    ''' <summary>
    ''' The only String field; GETfromDR reads it without a DBNull check, so a null column becomes
    ''' an empty string.
    ''' </summary>
    Private _BP_CON As String

#End Region

#Region " 	Constructors "

    ''' <summary>
    ''' Leaves every key at 0, so a later Load, Exist or Delete with no arguments sends zeros for
    ''' all three keys to the procedure.
    ''' </summary>
    Public Sub New()
        _ID_BP = 0
        _THANG = 0
        _NAM = 0
        _C1 = 0
        _C2 = 0
        _C3 = 0
        _C4 = 0
        _C5 = 0
        _C6 = 0
        _C7 = 0
        _C8 = 0
        _C9 = 0
        _C10 = 0
        _C11 = 0
        _C12 = 0
        _C13 = 0
        _C14 = 0
        _C15 = 0
        _C16 = 0
        _THUONG = 0
        _PHAT = 0
        _BP_CON = ""
    End Sub

    ''' <summary>
    ''' Arguments are taken in the same order as the Insert and Update parameter arrays, from ID_BP
    ''' through BP_CON, so a row can be built and saved in one step.
    ''' </summary>
    Public Sub New(ByVal ID_BP As Integer, ByVal THANG As Integer, ByVal NAM As Integer, ByVal C1 As Double, ByVal C2 As Double, ByVal C3 As Double, ByVal C4 As Double, ByVal C5 As Double, ByVal C6 As Double, ByVal C7 As Double, ByVal C8 As Double, ByVal C9 As Double, ByVal C10 As Double, ByVal C11 As Double, ByVal C12 As Double, ByVal C13 As Double, ByVal C14 As Double, ByVal C15 As Double, ByVal C16 As Double, ByVal THUONG As Double, ByVal PHAT As Double, ByVal BP_CON As String)

        Me._ID_BP = ID_BP
        Me._THANG = THANG
        Me._NAM = NAM
        Me._C1 = C1
        Me._C2 = C2
        Me._C3 = C3
        Me._C4 = C4
        Me._C5 = C5
        Me._C6 = C6
        Me._C7 = C7
        Me._C8 = C8
        Me._C9 = C9
        Me._C10 = C10
        Me._C11 = C11
        Me._C12 = C12
        Me._C13 = C13
        Me._C14 = C14
        Me._C15 = C15
        Me._C16 = C16
        Me._THUONG = THUONG
        Me._PHAT = PHAT

        Me._BP_CON = BP_CON


    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' The setter has no validation; any value, including 0 or a negative number, is sent as is
    ''' when a method falls back to this property.
    ''' </summary>
    Public Property ID_BP() As Integer
        Get
            Return Me._ID_BP
        End Get
        Set(ByVal Value As Integer)
            Me._ID_BP = Value
        End Set
    End Property

    Public Property THANG() As Integer
        Get
            Return Me._THANG
        End Get
        Set(ByVal Value As Integer)
            Me._THANG = Value
        End Set
    End Property

    Public Property NAM() As Integer
        Get
            Return Me._NAM
        End Get
        Set(ByVal Value As Integer)
            Me._NAM = Value
        End Set
    End Property

    Public Property C1() As Double
        Get
            Return Me._C1
        End Get
        Set(ByVal Value As Double)
            Me._C1 = Value
        End Set
    End Property

    Public Property C2() As Double
        Get
            Return Me._C2
        End Get
        Set(ByVal Value As Double)
            Me._C2 = Value
        End Set
    End Property

    Public Property C3() As Double
        Get
            Return Me._C3
        End Get
        Set(ByVal Value As Double)
            Me._C3 = Value
        End Set
    End Property

    Public Property C4() As Double
        Get
            Return Me._C4
        End Get
        Set(ByVal Value As Double)
            Me._C4 = Value
        End Set
    End Property

    Public Property C5() As Double
        Get
            Return Me._C5
        End Get
        Set(ByVal Value As Double)
            Me._C5 = Value
        End Set
    End Property

    Public Property C6() As Double
        Get
            Return Me._C6
        End Get
        Set(ByVal Value As Double)
            Me._C6 = Value
        End Set
    End Property

    Public Property C7() As Double
        Get
            Return Me._C7
        End Get
        Set(ByVal Value As Double)
            Me._C7 = Value
        End Set
    End Property

    Public Property C8() As Double
        Get
            Return Me._C8
        End Get
        Set(ByVal Value As Double)
            Me._C8 = Value
        End Set
    End Property

    Public Property C9() As Double
        Get
            Return Me._C9
        End Get
        Set(ByVal Value As Double)
            Me._C9 = Value
        End Set
    End Property

    Public Property C10() As Double
        Get
            Return Me._C10
        End Get
        Set(ByVal Value As Double)
            Me._C10 = Value
        End Set
    End Property

    Public Property C11() As Double
        Get
            Return Me._C11
        End Get
        Set(ByVal Value As Double)
            Me._C11 = Value
        End Set
    End Property

    Public Property C12() As Double
        Get
            Return Me._C12
        End Get
        Set(ByVal Value As Double)
            Me._C12 = Value
        End Set
    End Property

    Public Property C13() As Double
        Get
            Return Me._C13
        End Get
        Set(ByVal Value As Double)
            Me._C13 = Value
        End Set
    End Property

    Public Property C14() As Double
        Get
            Return Me._C14
        End Get
        Set(ByVal Value As Double)
            Me._C14 = Value
        End Set
    End Property

    Public Property C15() As Double
        Get
            Return Me._C15
        End Get
        Set(ByVal Value As Double)
            Me._C15 = Value
        End Set
    End Property

    Public Property C16() As Double
        Get
            Return Me._C16
        End Get
        Set(ByVal Value As Double)
            Me._C16 = Value
        End Set
    End Property

    Public Property THUONG() As Double
        Get
            Return Me._THUONG
        End Get
        Set(ByVal Value As Double)
            Me._THUONG = Value
        End Set
    End Property

    Public Property PHAT() As Double
        Get
            Return Me._PHAT
        End Get
        Set(ByVal Value As Double)
            Me._PHAT = Value
        End Set
    End Property

    Public Property BP_CON() As String
        Get
            Return Me._BP_CON
        End Get
        Set(ByVal Value As String)
            Me._BP_CON = Value
        End Set
    End Property

#End Region

#Region " 	Public methods "
    Public Sub Load(Optional ByVal ID_BP As Integer = 0, Optional ByVal THANG As Integer = 0, Optional ByVal NAM As Integer = 0)
        Dim sSQL As String = "bsp2CongThucLuongBP_Load"
        Dim arParam(2) As TELDARA.CoreLib.DbParameter
        Dim dt As DataTable
        Try
            ' IIf evaluates both branches and returns Object; here both branches are plain values,
            ' so nothing is evaluated twice with side effects.
            arParam(0) = New TELDARA.CoreLib.DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            arParam(1) = New TELDARA.CoreLib.DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG), False)
            arParam(2) = New TELDARA.CoreLib.DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM), False)

            ' If the procedure returns no rows the object keeps whatever values it already had;
            ' nothing is reset to zero, so callers who need to know whether a row was found should
            ' call Exist first.
            dt = Db.LoadTable(sSQL, arParam, False)
            If dt.Rows.Count > 0 Then
                ' Only the first row is used even if the procedure returns more than one.
                GETfromDR(dt.Rows(0))
            End If
        Catch ex As Exception
            ' GETfromDR catches its own errors, so this handler only sees failures from the
            ' database call or from building parameters.
            LogHelper.SaveToFile(ex.Message, "Load", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Calls the same procedure as Load but through the overload without parameters, so no key
    ''' values are sent.
    ''' </summary>
    Public Function LoadTable() As DataTable
#If DEBUG Then
        Dim sSQL As String = "bsp2CongThucLuongBP_Load"
#Else
        Dim sSQL As String
        sSQL = "bsp2CongThucLuongBP_Load"
#End If
        Dim dt As DataTable
        dt = Nothing
        Try

            dt = Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "LoadTable", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Callers must check for Nothing, because a failure is reported only through the log
            ' file and the alert.
            Return Nothing
        End Try
        Return dt
    End Function


    ''' <summary>
    ''' Returns the value from Db.Execute, or 0 if anything throws, in which case no audit entry is
    ''' written.
    ''' </summary>
    Public Function Insert() As Integer

#If DEBUG Then
        Dim sSQL As String = "bsp2CongThucLuongBP_Insert"
#Else
        Dim sSQL As String
        sSQL = "bsp2CongThucLuongBP_Insert"
#End If
        Dim iRecordsAffected As Integer = 0
        Try
            ' arParam(21) declares twenty-two slots, indexes 0 to 21; each parameter name must
            ' match the stored procedure's parameter list.
            Dim arParam(21) As TELDARA.CoreLib.DbParameter
            arParam(0) = New TELDARA.CoreLib.DbParameter("@ID_BP", Me.ID_BP, False)
            arParam(1) = New TELDARA.CoreLib.DbParameter("@THANG", Me.THANG, False)
            arParam(2) = New TELDARA.CoreLib.DbParameter("@NAM", Me.NAM, False)
            arParam(3) = New TELDARA.CoreLib.DbParameter("@C1", Me.C1, False)
            arParam(4) = New TELDARA.CoreLib.DbParameter("@C2", Me.C2, False)
            arParam(5) = New TELDARA.CoreLib.DbParameter("@C3", Me.C3, False)
            arParam(6) = New TELDARA.CoreLib.DbParameter("@C4", Me.C4, False)
            arParam(7) = New TELDARA.CoreLib.DbParameter("@C5", Me.C5, False)
            arParam(8) = New TELDARA.CoreLib.DbParameter("@C6", Me.C6, False)
            arParam(9) = New TELDARA.CoreLib.DbParameter("@C7", Me.C7, False)
            arParam(10) = New TELDARA.CoreLib.DbParameter("@C8", Me.C8, False)
            arParam(11) = New TELDARA.CoreLib.DbParameter("@C9", Me.C9, False)
            arParam(12) = New TELDARA.CoreLib.DbParameter("@C10", Me.C10, False)
            arParam(13) = New TELDARA.CoreLib.DbParameter("@C11", Me.C11, False)
            arParam(14) = New TELDARA.CoreLib.DbParameter("@C12", Me.C12, False)
            arParam(15) = New TELDARA.CoreLib.DbParameter("@C13", Me.C13, False)
            arParam(16) = New TELDARA.CoreLib.DbParameter("@C14", Me.C14, False)
            arParam(17) = New TELDARA.CoreLib.DbParameter("@C15", Me.C15, False)
            arParam(18) = New TELDARA.CoreLib.DbParameter("@C16", Me.C16, False)
            arParam(19) = New TELDARA.CoreLib.DbParameter("@THUONG", Me.THUONG, False)
            arParam(20) = New TELDARA.CoreLib.DbParameter("@PHAT", Me.PHAT, False)
            arParam(21) = New TELDARA.CoreLib.DbParameter("@BP_CON", Me.BP_CON, False)

            iRecordsAffected = Db.Execute(sSQL, arParam, False)
            ' Runs only after Execute returns without throwing; the audit text contains only NAM,
            ' not the ID_BP or THANG of the saved row.
            LogHelper.SaveToDB(21, "+ Thêm công thức tính lương phòng ban tháng - " & Me.NAM, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Insert", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iRecordsAffected
    End Function

    ''' <summary>
    ''' Sends the same twenty-two parameters as Insert; which existing row is changed is decided by
    ''' the stored procedure from the values sent.
    ''' </summary>
    Public Function Update() As Integer

#If DEBUG Then
        Dim sSQL As String = "bsp2CongThucLuongBP_Update"
#Else
        Dim sSQL As String
        sSQL = "bsp2CongThucLuongBP_Update"
#End If
        Dim iRecordsAffected As Integer = 0
        Try
            Dim arParam(21) As TELDARA.CoreLib.DbParameter
            arParam(0) = New TELDARA.CoreLib.DbParameter("@ID_BP", Me.ID_BP, False)
            arParam(1) = New TELDARA.CoreLib.DbParameter("@THANG", Me.THANG, False)
            arParam(2) = New TELDARA.CoreLib.DbParameter("@NAM", Me.NAM, False)
            arParam(3) = New TELDARA.CoreLib.DbParameter("@C1", Me.C1, False)
            arParam(4) = New TELDARA.CoreLib.DbParameter("@C2", Me.C2, False)
            arParam(5) = New TELDARA.CoreLib.DbParameter("@C3", Me.C3, False)
            arParam(6) = New TELDARA.CoreLib.DbParameter("@C4", Me.C4, False)
            arParam(7) = New TELDARA.CoreLib.DbParameter("@C5", Me.C5, False)
            arParam(8) = New TELDARA.CoreLib.DbParameter("@C6", Me.C6, False)
            arParam(9) = New TELDARA.CoreLib.DbParameter("@C7", Me.C7, False)
            arParam(10) = New TELDARA.CoreLib.DbParameter("@C8", Me.C8, False)
            arParam(11) = New TELDARA.CoreLib.DbParameter("@C9", Me.C9, False)
            arParam(12) = New TELDARA.CoreLib.DbParameter("@C10", Me.C10, False)
            arParam(13) = New TELDARA.CoreLib.DbParameter("@C11", Me.C11, False)
            arParam(14) = New TELDARA.CoreLib.DbParameter("@C12", Me.C12, False)
            arParam(15) = New TELDARA.CoreLib.DbParameter("@C13", Me.C13, False)
            arParam(16) = New TELDARA.CoreLib.DbParameter("@C14", Me.C14, False)
            arParam(17) = New TELDARA.CoreLib.DbParameter("@C15", Me.C15, False)
            arParam(18) = New TELDARA.CoreLib.DbParameter("@C16", Me.C16, False)
            arParam(19) = New TELDARA.CoreLib.DbParameter("@THUONG", Me.THUONG, False)
            arParam(20) = New TELDARA.CoreLib.DbParameter("@PHAT", Me.PHAT, False)
            arParam(21) = New TELDARA.CoreLib.DbParameter("@BP_CON", Me.BP_CON, False)

            iRecordsAffected = Db.Execute(sSQL, arParam, False)
            ' Written with audit code 31, after Execute completes without an exception, whatever
            ' row count it returned.
            LogHelper.SaveToDB(31, "- Sửa công thức tính lương phòng ban tháng - " & Me.NAM, "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Update", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iRecordsAffected
    End Function


    ''' <summary>
    ''' Uses the same fallback rule as Load: an argument of zero or less is replaced by the matching
    ''' property.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_BP As Integer = 0, Optional ByVal THANG As Integer = 0, Optional ByVal NAM As Integer = 0) As Integer

#If DEBUG Then
        Dim sSQL As String = "bsp2CongThucLuongBP_Delete"
#Else
        Dim sSQL As String
        sSQL = "bsp2CongThucLuongBP_Delete"
#End If
        Dim iRowsAffected As Integer = 0
        Try
            Dim arParam(2) As TELDARA.CoreLib.DbParameter
            arParam(0) = New TELDARA.CoreLib.DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            arParam(1) = New TELDARA.CoreLib.DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG), False)
            arParam(2) = New TELDARA.CoreLib.DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM), False)

            iRowsAffected = Db.Execute(sSQL, arParam, False)
            ' Repeats the year IIf so the audit text names the same year that was sent as @NAM.
            LogHelper.SaveToDB(40, "- Xóa công thức tính lương phòng ban tháng - " & IIf(NAM > 0, NAM, Me.NAM), "", "", "", "")
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Delete", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iRowsAffected
    End Function

    ''' <summary>
    ''' Reuses the Load procedure but only counts the rows; the object's properties are never
    ''' changed.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_BP As Integer = 0, Optional ByVal THANG As Integer = 0, Optional ByVal NAM As Integer = 0) As Boolean

#If DEBUG Then
        Dim sSQL As String = "bsp2CongThucLuongBP_Load"
#Else
        Dim sSQL As String
        sSQL = "bsp2CongThucLuongBP_Load"
#End If
        Try
            Dim arParam(2) As TELDARA.CoreLib.DbParameter

            arParam(0) = New TELDARA.CoreLib.DbParameter("@ID_BP", IIf(ID_BP > 0, ID_BP, Me.ID_BP), False)
            arParam(1) = New TELDARA.CoreLib.DbParameter("@THANG", IIf(THANG > 0, THANG, Me.THANG), False)
            arParam(2) = New TELDARA.CoreLib.DbParameter("@NAM", IIf(NAM > 0, NAM, Me.NAM), False)
            ' Any row returned counts as existing.
            If Db.LoadTable(sSQL, arParam, False).Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(ex.Message, "Exist", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        ' Returned both when no row matches and after a caught error, so the result alone cannot
        ' tell the two apart.
        Return False
    End Function
    ''' <summary>
    ''' Each column except BP_CON is copied only when it is not DBNull, so a null column leaves the
    ''' value from an earlier load or assignment in place.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstThiet_Lap_Luong_BP As System.Data.DataRow)
        Try
            ' Item throws if the column is missing from the row; the catch below then stops the
            ' copy, so fields assigned before the missing column keep their new values and later
            ' ones keep their old values.
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("ID_BP")) Then
                ' CType converts the column value to Int32 and throws if it cannot.
                ID_BP = CType((drlstThiet_Lap_Luong_BP.Item("ID_BP")), Int32)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("THANG")) Then
                THANG = CType((drlstThiet_Lap_Luong_BP.Item("THANG")), Int32)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("NAM")) Then
                NAM = CType((drlstThiet_Lap_Luong_BP.Item("NAM")), Int32)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C1")) Then
                C1 = CType((drlstThiet_Lap_Luong_BP.Item("C1")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C2")) Then
                C2 = CType((drlstThiet_Lap_Luong_BP.Item("C2")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C3")) Then
                C3 = CType((drlstThiet_Lap_Luong_BP.Item("C3")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C4")) Then
                C4 = CType((drlstThiet_Lap_Luong_BP.Item("C4")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C5")) Then
                C5 = CType((drlstThiet_Lap_Luong_BP.Item("C5")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C6")) Then
                C6 = CType((drlstThiet_Lap_Luong_BP.Item("C6")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C7")) Then
                C7 = CType((drlstThiet_Lap_Luong_BP.Item("C7")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C8")) Then
                C8 = CType((drlstThiet_Lap_Luong_BP.Item("C8")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C9")) Then
                C9 = CType((drlstThiet_Lap_Luong_BP.Item("C9")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C10")) Then
                C10 = CType((drlstThiet_Lap_Luong_BP.Item("C10")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C11")) Then
                C11 = CType((drlstThiet_Lap_Luong_BP.Item("C11")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C12")) Then
                C12 = CType((drlstThiet_Lap_Luong_BP.Item("C12")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C13")) Then
                C13 = CType((drlstThiet_Lap_Luong_BP.Item("C13")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C14")) Then
                C14 = CType((drlstThiet_Lap_Luong_BP.Item("C14")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C15")) Then
                C15 = CType((drlstThiet_Lap_Luong_BP.Item("C15")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("C16")) Then
                C16 = CType((drlstThiet_Lap_Luong_BP.Item("C16")), Double)
            End If

            ' THUONG and PHAT follow the same null rule as the coefficients.
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("THUONG")) Then
                THUONG = CType((drlstThiet_Lap_Luong_BP.Item("THUONG")), Double)
            End If
            If Not IsDBNull(drlstThiet_Lap_Luong_BP.Item("PHAT")) Then
                PHAT = CType((drlstThiet_Lap_Luong_BP.Item("PHAT")), Double)
            End If
            ' DBNull.ToString returns an empty string, so a null BP_CON clears the property rather
            ' than keeping its old value.
            BP_CON = drlstThiet_Lap_Luong_BP.Item("BP_CON").ToString

        Catch ex As Exception
            ' Errors are not rethrown, so Load still treats a failed copy as a completed call.
            LogHelper.SaveToFile(ex.Message, "GETfromDR", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes by month and year only, with no ID_BP parameter; each argument of zero or less is
    ''' replaced by THANG or NAM from the object.
    ''' </summary>
    Public Function Delete_all(ByVal thang As Integer, ByVal nam As Integer) As Integer
#If DEBUG Then
        Dim sSQL As String = "bsp2CongThucLuongBP_Delete_All"
#Else
        Dim sSQL As String
        sSQL = "bsp2CongThucLuongBP_Delete_All"
#End If
        Dim iRowsAffected As Integer = 0
        Try
            ' arParam(1) declares two slots, for @THANG and @NAM.
            Dim arParam(1) As TELDARA.CoreLib.DbParameter
            arParam(0) = New TELDARA.CoreLib.DbParameter("@THANG", IIf(thang > 0, thang, Me.THANG), False)
            arParam(1) = New TELDARA.CoreLib.DbParameter("@NAM", IIf(nam > 0, nam, Me.NAM), False)
            iRowsAffected = Db.Execute(sSQL, arParam, False)
            ' Uses the same audit code, 40, and the same message text as the single-row Delete, so
            ' the two kinds of delete look alike in the database log.
            LogHelper.SaveToDB(40, "- Xóa công thức tính lương phòng ban tháng - " & IIf(nam > 0, nam, Me.NAM), "", "", "", "")
        Catch ex As Exception
            ' Logged under the name "Delete", the same name the single-row Delete uses in the log
            ' file.
            LogHelper.SaveToFile(ex.Message, "Delete", "")
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return iRowsAffected
    End Function

#End Region


End Class
