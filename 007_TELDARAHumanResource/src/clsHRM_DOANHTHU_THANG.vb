' Maps one row of table HRM_DOANHTHU_THANG, keyed by ID_DTHU, onto five properties and moves it
' between the database, DataRows and C1FlexGrid rows. Load, ImportFromDR and ImportFromC1R fill
' the fields, and Insert, Update and Delete write them back through parameterised SQL. The Exist
' family checks whether rows are present. Several methods take an optional ID that falls back to
' the object's own ID_DTHU when it is zero or negative, so that key is the state shared between
' calls. Apart from the Exist overload taking a date and an ID, the read and copy methods log and
' alert on error and then carry on; Insert, Update and Delete also rethrow.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports System.Windows.Forms
Imports System.Drawing
Imports C1.Win.C1FlexGrid
Public Class clsHRM_DOANHTHU_THANG
#Region "Properties"
    ''' <summary>
    ''' Key of the row. 0 is the value after construction, ResetValue or a failed Load. Methods with
    ''' an optional ID argument use this key whenever the argument is not positive.
    ''' </summary>
    Private _ID_DTHU As Integer
    ''' <summary>
    ''' Date.MinValue is used throughout the class as the "no month" value: after construction,
    ''' after reset, and when the column is DBNull.
    ''' </summary>
    Private _THANG_AP As Date
    Private _DOANH_THU As Double
    Private _HESO_DTHU As Double
    Private _DOANH_THU_GOC As Double
    Public Property ID_DTHU() As Integer
        Get
            Return _ID_DTHU
        End Get
        Set(ByVal Value As Integer)
            _ID_DTHU = Value
        End Set
    End Property
    Public Property THANG_AP() As Date
        Get
            Return _THANG_AP
        End Get
        Set(ByVal Value As Date)
            _THANG_AP = Value
        End Set
    End Property
    Public Property DOANH_THU() As Double
        Get
            Return _DOANH_THU
        End Get
        Set(ByVal Value As Double)
            _DOANH_THU = Value
        End Set
    End Property
    Public Property HESO_DTHU() As Double
        Get
            Return _HESO_DTHU
        End Get
        Set(ByVal Value As Double)
            _HESO_DTHU = Value
        End Set
    End Property
    Public Property DOANH_THU_GOC() As Double
        Get
            Return _DOANH_THU_GOC
        End Get
        Set(ByVal Value As Double)
            _DOANH_THU_GOC = Value
        End Set
    End Property
#End Region

#Region "Contructor"
    ' Constructor
    Public Sub New()
        ' These defaults are the same ones that ResetValue and the DBNull branches of the import
        ' methods use, so a fresh object and a cleared object look alike.
        MyBase.New
        _ID_DTHU = 0
        _THANG_AP = Date.MinValue
        _DOANH_THU = 0
        _HESO_DTHU = 0
        _DOANH_THU_GOC = 0
    End Sub
    ''' <summary>
    ''' Assigns through the properties rather than the fields, so the values land in the same
    ''' backing fields the getters read.
    ''' </summary>
    Public Sub New(ByVal ID_DTHU As Integer, ByVal THANG_AP As DateTime, ByVal DOANH_THU As Double, ByVal HESO_DTHU As Double, ByVal DOANH_THU_GOC As Double)
        Me.ID_DTHU = ID_DTHU
        Me.THANG_AP = THANG_AP
        Me.DOANH_THU = DOANH_THU
        Me.HESO_DTHU = HESO_DTHU
        Me.DOANH_THU_GOC = DOANH_THU_GOC
    End Sub

#End Region

#Region "Reader"
    ''' <summary>
    ''' Loads one row by key. For example, Load(5) queries ID 5, while Load() on an object whose
    ''' ID_DTHU is 12 queries 12.
    ''' </summary>
    Public Sub Load(Optional ByVal ID_DTHU As Integer = 0)
        Dim dt As DataTable
        Dim sSQL As String = "SELECT * FROM HRM_DOANHTHU_THANG WHERE ID_DTHU = @ID_DTHU"
        Try
            Dim arrDbParam(0) As Teldara.CoreLib.DbParameter
            ' IIf picks the key: a positive argument wins, otherwise the current ID_DTHU is used.
            ' With both at 0, the query runs for ID 0.
            arrDbParam(0) = New Teldara.CoreLib.DbParameter("@ID_DTHU", IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU), False)
            dt = CoreLib.Db.LoadTable(sSQL, arrDbParam, False)
            ' Only the first returned row is imported. When no row matches, ResetValue zeroes
            ' every field, ID_DTHU included, so callers can test ID_DTHU = 0 to see that nothing
            ' was found.
            If (dt.Rows.Count > 0) Then
                ImportFromDR(dt.Rows(0))
            Else : ResetValue()
            End If
        Catch ex As Exception
            ' Errors are logged and shown as a 5-second alert, but they are not rethrown, so the
            ' fields keep whatever values they had before the call.
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub


    ''' <summary>
    ''' Returns every row sorted by month ascending. It returns Nothing if the query throws, so
    ''' callers must check for Nothing before using the table.
    ''' </summary>
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        sSQL = "SELECT * FROM HRM_DOANHTHU_THANG order by THANG_AP asc"
        Dim dt As DataTable = Nothing
        Try
            dt = CoreLib.Db.LoadTable(sSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
#End Region

#Region "Writer"
    ''' <summary>
    ''' Returns the result of Db.Execute for the INSERT. The new key is not part of that result; it
    ''' is written into ID_DTHU afterwards.
    ''' </summary>
    Public Function Insert() As Integer
        Dim result As Integer
        ' ID_DTHU is left out of the column list, so its value for the new row comes from the
        ' database and not from this object.
        Dim sSQL As String = "" &
                "INSERT INTO HRM_DOANHTHU_THANG (" &
                "    THANG_AP, DOANH_THU, HESO_DTHU, DOANH_THU_GOC)" &
                " VALUES (" &
                "    @THANG_AP, @DOANH_THU, @HESO_DTHU, @DOANH_THU_GOC)"


        Try
            Dim arrDbParam(3) As Teldara.CoreLib.DbParameter

            arrDbParam(0) = New Teldara.CoreLib.DbParameter("@THANG_AP", Me.THANG_AP, False)

            arrDbParam(1) = New Teldara.CoreLib.DbParameter("@DOANH_THU", Me.DOANH_THU, False)

            arrDbParam(2) = New Teldara.CoreLib.DbParameter("@HESO_DTHU", Me.HESO_DTHU, False)

            arrDbParam(3) = New Teldara.CoreLib.DbParameter("@DOANH_THU_GOC", Me.DOANH_THU_GOC, False)

            result = Teldara.CoreLib.Db.Execute(sSQL, arrDbParam, False)
            ' Reads the new key back through the scalar function HRM_DOANHTHU_THANG_GETNEWID and
            ' stores it. This must come after the Execute so that Update or Delete called later on
            ' the same object target the row just inserted.
            ID_DTHU = CoreLib.Db.ExecuteScalar("SELECT [dbo].HRM_DOANHTHU_THANG_GETNEWID()", False)
            ' Records the insert together with the new key through LogHelper, under code 21.
            LogHelper.SaveToDB(21, "Insert => " & ID_DTHU, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Rethrows as a new Exception that carries only the original message. Callers
            ' therefore see the failure even though an alert has already been shown.
            Throw New Exception(ex.Message)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Rewrites all four data columns of the row whose key equals the current ID_DTHU. If ID_DTHU
    ''' is 0 or does not exist, no row matches. The return value is the result of Db.Execute.
    ''' </summary>
    Public Function Update() As Integer
        Dim result As Integer
        ' ID_DTHU appears both in SET and in WHERE with the same parameter, so the key itself is
        ' never changed by this statement.
        Dim sSQL As String = "" &
                "UPDATE HRM_DOANHTHU_THANG SET" &
                "    ID_DTHU = @ID_DTHU" &
                "    ,THANG_AP = @THANG_AP" &
                "    ,DOANH_THU = @DOANH_THU" &
                "    ,HESO_DTHU = @HESO_DTHU" &
                "    ,DOANH_THU_GOC = @DOANH_THU_GOC" &
                " WHERE ID_DTHU = @ID_DTHU"


        Try
            Dim arrDbParam(4) As Teldara.CoreLib.DbParameter

            arrDbParam(0) = New Teldara.CoreLib.DbParameter("@ID_DTHU", Me.ID_DTHU, False)

            arrDbParam(1) = New Teldara.CoreLib.DbParameter("@THANG_AP", Me.THANG_AP, False)

            arrDbParam(2) = New Teldara.CoreLib.DbParameter("@DOANH_THU", Me.DOANH_THU, False)

            arrDbParam(3) = New Teldara.CoreLib.DbParameter("@HESO_DTHU", Me.HESO_DTHU, False)

            arrDbParam(4) = New Teldara.CoreLib.DbParameter("@DOANH_THU_GOC", Me.DOANH_THU_GOC, False)

            result = Teldara.CoreLib.Db.Execute(sSQL, arrDbParam, False)
            LogHelper.SaveToDB(31, "Update => " & ID_DTHU, "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Deletes by key, choosing the key the same way Load does: a positive argument first,
    ''' otherwise the current ID_DTHU. Errors are rethrown after the log and the alert.
    ''' </summary>
    Public Function Delete(Optional ByVal ID_DTHU As Integer = 0) As Integer
        Dim result As Integer = 0
        Dim sSQL As String = "DELETE FROM HRM_DOANHTHU_THANG WHERE ID_DTHU = @ID_DTHU" &
            " "

        Try
            Dim arrDbParam(0) As Teldara.CoreLib.DbParameter
            arrDbParam(0) = New Teldara.CoreLib.DbParameter("@ID_DTHU", IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU), False)
            result = Teldara.CoreLib.Db.Execute(sSQL, arrDbParam, False)
            ' The logged ID is chosen with the same IIf expression, so the log entry names the row
            ' the DELETE targeted.
            LogHelper.SaveToDB(40, "Delete => " & IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU).ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reports whether a row with the chosen key exists by converting the scalar result to an
    ''' integer and testing it for &gt; 0. Any exception is logged and alerted and leads to False,
    ''' so a failed query looks the same as a missing row.
    ''' </summary>
    Public Function Exist(Optional ByVal ID_DTHU As Integer = 0) As Boolean
        Dim result As Boolean
        Dim sSQL As String = "SELECT ID_DTHU FROM HRM_DOANHTHU_THANG WHERE ID_DTHU = @ID_DTHU"
        Try
            Dim arrDbParam(0) As Teldara.CoreLib.DbParameter
            arrDbParam(0) = New Teldara.CoreLib.DbParameter("@ID_DTHU", IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU), False)
            If CInt(Teldara.CoreLib.Db.ExecuteScalar(sSQL, arrDbParam, False)) > 0 Then
                result = True
                Return result
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        result = False
        Return result
    End Function

    ''' <summary>
    ''' Reports whether the key ID_DTHU exists while excluding ExID_DTHU. Each argument falls back
    ''' to the current ID_DTHU when it is not positive. With both arguments at 0, both parameters
    ''' receive the same value, so the WHERE clause cannot match and the result is False.
    ''' </summary>
    Public Function ExistExID(Optional ByVal ID_DTHU As Integer = 0, Optional ByVal ExID_DTHU As Integer = 0) As Boolean
        Dim result As Boolean
        Dim sSQL As String = "SELECT ID_DTHU FROM HRM_DOANHTHU_THANG WHERE ID_DTHU <> @ExID_DTHU and ID_DTHU = @ID_DTHU"
        Try
            Dim arrDbParam(1) As Teldara.CoreLib.DbParameter
            arrDbParam(0) = New Teldara.CoreLib.DbParameter("@ID_DTHU", IIf(ID_DTHU > 0, ID_DTHU, Me.ID_DTHU), False)
            arrDbParam(1) = New Teldara.CoreLib.DbParameter("@ExID_DTHU", IIf(ExID_DTHU > 0, ExID_DTHU, Me.ID_DTHU), False)
            If CInt(Teldara.CoreLib.Db.ExecuteScalar(sSQL, arrDbParam, False)) > 0 Then
                result = True
                Return result
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        result = False
        Return result
    End Function

#End Region

#Region "Advance Function"
    ''' <summary>
    ''' Copies the five columns of a DataRow into the properties, turning DBNull into 0 or
    ''' Date.MinValue. The columns are read in order, so if one column is missing or cannot be
    ''' converted, the fields before it already hold new values and the rest keep their old ones.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drHRM_DOANHTHU_THANG As DataRow)
        Try
            If IsDBNull(drHRM_DOANHTHU_THANG("ID_DTHU")) Then
                ID_DTHU = 0
            Else
                ID_DTHU = CInt(drHRM_DOANHTHU_THANG("ID_DTHU"))
            End If
            If IsDBNull(drHRM_DOANHTHU_THANG("THANG_AP")) Then
                THANG_AP = Date.MinValue
            Else
                THANG_AP = CDate(drHRM_DOANHTHU_THANG("THANG_AP"))
            End If
            If IsDBNull(drHRM_DOANHTHU_THANG("DOANH_THU")) Then
                DOANH_THU = 0
            Else
                DOANH_THU = CDbl(drHRM_DOANHTHU_THANG("DOANH_THU"))
            End If
            If IsDBNull(drHRM_DOANHTHU_THANG("HESO_DTHU")) Then
                HESO_DTHU = 0
            Else
                HESO_DTHU = CDbl(drHRM_DOANHTHU_THANG("HESO_DTHU"))
            End If
            If IsDBNull(drHRM_DOANHTHU_THANG("DOANH_THU_GOC")) Then
                DOANH_THU_GOC = 0
            Else
                DOANH_THU_GOC = CDbl(drHRM_DOANHTHU_THANG("DOANH_THU_GOC"))
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

    End Sub
    ''' <summary>
    ''' Same mapping as ImportFromDR, but it reads grid row _row by column name. The grid must have
    ''' columns with exactly these five names.
    ''' </summary>
    Public Sub ImportFromC1R(ByVal _row As Integer, ByVal C1Grid As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            If IsDBNull(C1Grid(_row, "ID_DTHU")) Then
                ID_DTHU = 0
            Else
                ID_DTHU = CInt(C1Grid(_row, "ID_DTHU"))
            End If
            If IsDBNull(C1Grid(_row, "THANG_AP")) Then
                THANG_AP = Date.MinValue
            Else
                THANG_AP = CDate(C1Grid(_row, "THANG_AP"))
            End If
            If IsDBNull(C1Grid(_row, "DOANH_THU")) Then
                DOANH_THU = 0
            Else
                DOANH_THU = CDbl(C1Grid(_row, "DOANH_THU"))
            End If
            If IsDBNull(C1Grid(_row, "HESO_DTHU")) Then
                HESO_DTHU = 0
            Else
                HESO_DTHU = CDbl(C1Grid(_row, "HESO_DTHU"))
            End If
            If IsDBNull(C1Grid(_row, "DOANH_THU_GOC")) Then
                DOANH_THU_GOC = 0
            Else
                DOANH_THU_GOC = CDbl(C1Grid(_row, "DOANH_THU_GOC"))
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the properties into a DataRow. Unset values are written as 0 or Date.MinValue, not as
    ''' DBNull, so a row exported from a fresh object holds those defaults.
    ''' </summary>
    Public Sub ExportToDR(ByRef dr As DataRow)
        Try
            dr("ID_DTHU") = Me.ID_DTHU
            dr("THANG_AP") = Me.THANG_AP
            dr("DOANH_THU") = Me.DOANH_THU
            dr("HESO_DTHU") = Me.HESO_DTHU
            dr("DOANH_THU_GOC") = Me.DOANH_THU_GOC
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

    End Sub
    ''' <summary>
    ''' C1Grid is typed as Object, so the indexed assignments are resolved at run time. Any object
    ''' with a (row, column name) default indexer is accepted.
    ''' </summary>
    Public Sub ExportToC1R(ByVal _row As Integer, ByRef C1Grid As Object)
        Try
            C1Grid(_row, "ID_DTHU") = Me.ID_DTHU
            C1Grid(_row, "THANG_AP") = Me.THANG_AP
            C1Grid(_row, "DOANH_THU") = Me.DOANH_THU
            C1Grid(_row, "HESO_DTHU") = Me.HESO_DTHU
            C1Grid(_row, "DOANH_THU_GOC") = Me.DOANH_THU_GOC

        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Puts every field back to the constructor defaults. Load calls it when no row is found.
    ''' </summary>
    Public Sub ResetValue()
        Try
            ID_DTHU = 0
            THANG_AP = Date.MinValue
            DOANH_THU = 0
            HESO_DTHU = 0
            DOANH_THU_GOC = 0
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

    End Sub
#End Region


#Region "Customize Function"

    ''' <summary>
    ''' Checks whether any row has exactly this THANG_AP value. The SQL comparison is an equality,
    ''' so a time part on either side makes the dates differ. Errors are logged and give False.
    ''' </summary>
    Public Function Exist_date(ByVal THANG_AP As Date) As Boolean
        Dim result As Boolean
        Dim sSQL As String

        sSQL = "SELECT * FROM HRM_DOANHTHU_THANG WHERE THANG_AP = @THANG_AP"

        Try
            Dim arrDbParam(0) As Teldara.CoreLib.DbParameter
            arrDbParam(0) = New Teldara.CoreLib.DbParameter("@THANG_AP", THANG_AP, False)
            If CoreLib.Db.LoadTable(sSQL, arrDbParam, False).Rows.Count > 0 Then
                result = True
                Return result
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try

        result = False
        Return result
    End Function


    ''' <summary>
    ''' Overload of Exist that matches on month and key together. Unlike the other checks, it
    ''' neither logs nor alerts; it only rethrows the message, so callers must handle the exception.
    ''' </summary>
    Public Function Exist(ByVal THANG_AP As Date, ByVal ID_DTHU As Integer) As Boolean
        Dim result As Boolean
        Dim sSQL As String = "SELECT * FROM HRM_DOANHTHU_THANG WHERE THANG_AP = @THANG_AP AND ID_DTHU = @ID_DTHU"
        Try
            Dim arrDbParam(1) As Teldara.CoreLib.DbParameter
            arrDbParam(0) = New Teldara.CoreLib.DbParameter("@THANG_AP", THANG_AP, False)
            arrDbParam(1) = New Teldara.CoreLib.DbParameter("@ID_DTHU", ID_DTHU, False)
            If CoreLib.Db.LoadTable(sSQL, arrDbParam, False).Rows.Count > 0 Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Filters on the table's THANG and NAM columns and orders the rows by DOANH_THU_GOC, highest
    ''' first. As with LoadTable, it returns Nothing when the query throws.
    ''' </summary>
    Public Function Load_THANG_NAM(ByVal THANG As Integer, ByVal NAM As Integer) As DataTable
        Dim sSQL As String
        sSQL = "SELECT * FROM HRM_DOANHTHU_THANG WHERE THANG = @THANG AND NAM = @NAM order by DOANH_THU_GOC desc "
        Dim dt As DataTable = Nothing
        Try
            Dim arrDbParam(1) As Teldara.CoreLib.DbParameter
            arrDbParam(0) = New Teldara.CoreLib.DbParameter("@THANG", THANG, False)
            arrDbParam(1) = New Teldara.CoreLib.DbParameter("@NAM", NAM, False)
            dt = CoreLib.Db.LoadTable(sSQL, arrDbParam, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return dt
    End Function
#End Region

End Class
