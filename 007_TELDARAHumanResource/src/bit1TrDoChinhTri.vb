' Maps one record, an integer ID_CTRI with a code and a name, onto an object and wraps the stored
' procedures that read, create, change, remove and look up such records. Load and GETfromDR fill
' the three fields from a database row, GetFromList fills them from a ListView row, and Insert and
' Update send the current field values back. Insert, Update and Delete each return the value from
' CoreLib.Db.Execute and then write an audit entry through LogHelper.SaveToDB. Most methods catch
' errors, log them to file and show an alert, then return a default instead of throwing.
Imports System.Windows.Forms
Imports System.Data
Imports TELDARA.CoreLib

Public Class bit1TrDoChinhTri
    ''' <summary>
    ''' Backing fields for the three properties. ID_CTRI stays 0 until a constructor, Load,
    ''' GETfromDR, GetFromList or Insert sets it.
    ''' </summary>
    Private _ID_CTRI As Integer
    Private _MA_CTRI As String
    Private _TEN_CTRI As String
#Region " Contructor "
#Region " Description "
    ' Description: receive parameter values on class bit1TrDoChinhTri
    'Initialization of bit1TrDoChinhTri
#End Region
#Region " Code "
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Sets all three fields directly. Nothing is read from the database here.
    ''' </summary>
    Public Sub New(ByVal ID_CTRI As Integer, ByVal MA_CTRI As String, ByVal TEN_CTRI As String)
        _ID_CTRI = ID_CTRI
        _MA_CTRI = MA_CTRI
        _TEN_CTRI = TEN_CTRI
    End Sub
#End Region
#End Region

#Region " Method "
#Region "Properties "
    Public Property ID_CTRI() As Integer
        Get
            Return _ID_CTRI
        End Get
        Set(ByVal Value As Integer)
            _ID_CTRI = Value
        End Set
    End Property
    Public Property MA_CTRI() As String
        Get
            Return _MA_CTRI
        End Get
        Set(ByVal Value As String)
            _MA_CTRI = Value
        End Set
    End Property
    Public Property TEN_CTRI() As String
        Get
            Return _TEN_CTRI
        End Get
        Set(ByVal Value As String)
            _TEN_CTRI = Value
        End Set
    End Property

#End Region
#Region " Load Object "
#Region " Description "
    'Load values from the database
    'Return values for the variables of the class
#End Region
#Region " Code "
    ''' <summary>
    ''' Fills this object from the first row the select procedure returns for the given ID. If no
    ''' row matches or the call fails, the fields keep their earlier values and no error reaches the
    ''' caller.
    ''' </summary>
    Public Sub Load(ByVal ID_CTRI As Integer)

        Try
            Dim _DbParams(0) As CoreLib.DbParameter
            Dim sSQL As String
            Dim tbl As DataTable

            sSQL = "Proc_Select_bit1TrDoChinhTri"
            _DbParams(0) = New CoreLib.DbParameter("@ID_CTRI", ID_CTRI, False)

            tbl = CoreLib.Db.LoadTable(sSQL, _DbParams, False)
            If tbl.Rows.Count > 0 Then
                GETfromDR(tbl.Rows(0))
            End If
        Catch vErr As Exception
            LogHelper.SaveToFile(vErr.Message, "... ", " ")
            Fx.Alert(vErr.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
#End Region
#End Region

#Region " Load Table "
#Region " Description "
    'View DATA
#End Region
#Region " Code "
    Public Function LoadTable() As DataTable
        Dim sSQL As String
        Dim tbl As DataTable

        tbl = Nothing
        sSQL = "Proc_Select_bit1TrDoChinhTri"

        Try
            tbl = CoreLib.Db.LoadTable(sSQL, False)

        Catch vErr As Exception
            LogHelper.SaveToFile(vErr.Message, "... ", " ")
            Fx.Alert(vErr.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return tbl
    End Function
#End Region
#End Region

#Region " Insert Object "
#Region " Description "
    'Create new information in the database of class bit1TrDoChinhTri
#End Region
#Region " Code "
    ''' <summary>
    ''' Inserts MA_CTRI and TEN_CTRI without an ID, then reads the new ID back into the ID_CTRI
    ''' property. The return value is whatever Execute gives, and it stays 0 if Execute throws.
    ''' </summary>
    Public Function Insert() As Integer

        Dim _Result As Integer = 0
        Dim sSQL As String

        sSQL = "Proc_Insert_bit1TrDoChinhTri"

        Try
            Dim _DbParams(1) As CoreLib.DbParameter

            _DbParams(0) = New CoreLib.DbParameter("@MA_CTRI", MA_CTRI, False)
            _DbParams(1) = New CoreLib.DbParameter("@TEN_CTRI", TEN_CTRI, False)

            _Result = CoreLib.Db.Execute(sSQL, _DbParams, False)

            ' A second, separate procedure call supplies the ID. If this call throws after the
            ' insert succeeded, _Result still holds Execute's value, but ID_CTRI keeps its old
            ' value.
            ID_CTRI = CInt(CoreLib.Db.ExecuteScalar("Proc_Select_CTRI_From_ID", False))
            ' Lets the UI message loop process pending events before the audit write.
            Application.DoEvents()

            ' The audit entry is written only after the ID is read, so the logged text carries the
            ' new ID.
            LogHelper.SaveToDB(21, "Create new Nguồn gốc hồ sơ : " & CStr(ID_CTRI), "", "", "", "")

        Catch vErr As Exception
            LogHelper.SaveToFile(vErr.Message, "... ", " ")
            Fx.Alert(vErr.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return _Result
    End Function
#End Region
#End Region

#Region " Update Object "
#Region " Description "
    'Update information in the database for the class bit1TrDoChinhTri
#End Region
#Region " Code "
    ''' <summary>
    ''' Sends all three current fields. The row changed is chosen by ID_CTRI, so the object should
    ''' have been loaded or inserted first.
    ''' </summary>
    Public Function Update() As Integer

        Dim _Result As Integer = 0
        Dim sSQL As String

        sSQL = "Proc_Update_bit1TrDoChinhTri"

        Try
            Dim _DbParams(2) As CoreLib.DbParameter

            _DbParams(0) = New CoreLib.DbParameter("@ID_CTRI", ID_CTRI, False)
            _DbParams(1) = New CoreLib.DbParameter("@MA_CTRI", MA_CTRI, False)
            _DbParams(2) = New CoreLib.DbParameter("@TEN_CTRI", TEN_CTRI, False)

            _Result = CoreLib.Db.Execute(sSQL, _DbParams, False)

            LogHelper.SaveToDB(31, "Update Nguồn gốc hồ sơ : " & CStr(ID_CTRI), "", "", "", "")

        Catch vErr As Exception
            LogHelper.SaveToFile(vErr.Message, "... ", " ")
            Fx.Alert(vErr.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return _Result
    End Function

#End Region
#End Region

#Region " Delete "
    ''' <summary>
    ''' The parameter shadows the property, so the ID passed in is deleted and this object's fields
    ''' are left unchanged.
    ''' </summary>
    Public Function Delete(ByVal ID_CTRI As Integer) As Integer
        Dim _Result As Integer = 0
        Dim sSQL As String

        sSQL = "Proc_Delete_bit1TrDoChinhTri"

        Try
            Dim _DbParams(0) As CoreLib.DbParameter

            _DbParams(0) = New CoreLib.DbParameter("@ID_CTRI", ID_CTRI, False)

            _Result = CoreLib.Db.Execute(sSQL, _DbParams, False)

            LogHelper.SaveToDB(40, "Delete Nguồn gốc hồ sơ : " & CStr(ID_CTRI), "", "", "", "")
        Catch vErr As Exception
            LogHelper.SaveToFile(vErr.Message, "... ", " ")
            Fx.Alert(vErr.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
        Return _Result
    End Function
#End Region

#Region " Get values from Datarow "
#Region " Description "
    'Get value from datarow into Class properties
#End Region
#Region " Code "
    ''' <summary>
    ''' Copies one DataRow into the properties. The row must have ID_CTRI, MA_CTRI and TEN_CTRI
    ''' columns, or an exception is alerted and the remaining fields are skipped.
    ''' </summary>
    Public Sub GETfromDR(ByVal drlstCTRI As DataRow)
        Try
            ' A DBNull ID gives "" from ToString, so ID_CTRI is left unchanged instead of failing
            ' the conversion.
            If drlstCTRI("ID_CTRI").ToString <> "" Then
                ID_CTRI = CType(drlstCTRI("ID_CTRI").ToString, Integer)
            End If
            MA_CTRI = drlstCTRI("MA_CTRI").ToString()
            TEN_CTRI = drlstCTRI("TEN_CTRI").ToString()

        Catch vErr As Exception
            LogHelper.SaveToFile(vErr.Message, "... ", " ")
            Fx.Alert(vErr.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End Try
    End Sub
#End Region
#End Region

#Region " Get values from Listview "
#Region " Description "
    'Get value from listview into Class properties
#End Region
#Region " Code "
    ''' <summary>
    ''' Expects the item text to be the code, subitem 1 the name and subitem 2 the ID. This method
    ''' has no handler, so a bad Index or a non-numeric ID throws to the caller.
    ''' </summary>
    Public Sub GetFromList(ByVal fListView As ListView, ByVal Index As Integer)
        MA_CTRI = fListView.Items(Index).Text.ToString()
        TEN_CTRI = fListView.Items(Index).SubItems.Item(1).Text.ToString()
        ID_CTRI = CInt(fListView.Items(Index).SubItems.Item(2).Text.ToString())
    End Sub
#End Region
#End Region

#Region " Exist Object "
#Region " Description "
    'Check the existence of a record with the given code
#End Region
#Region " Code "
    ''' <summary>
    ''' Returns True when the procedure returns at least one row for the code. On error it alerts
    ''' and returns False.
    ''' </summary>
    Public Function Exist(ByVal MA_CTRI As String) As Boolean

        Dim _sSQL As String
        Dim _DbParams(0) As CoreLib.DbParameter

        _sSQL = "Proc_Exist_bit1TrDoChinhTri"
        _DbParams(0) = New CoreLib.DbParameter("@MA_CTRI", MA_CTRI, False)

        Try

            If CoreLib.Db.LoadTable(_sSQL, _DbParams, False).Rows.Count > 0 Then
                Return True
            End If

        Catch vErr As Exception
            LogHelper.SaveToFile(vErr.Message, "... ", " ")
            Fx.Alert(vErr.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Same check, but it also passes the ID as a string. Unlike the one-argument form, errors are
    ''' rethrown rather than alerted.
    ''' </summary>
    Public Function Exist(ByVal MA_CTRI As String, ByVal ID_CTRI As Integer) As Boolean
        Dim _sSQL As String
        Dim _DbParams(1) As CoreLib.DbParameter

        _sSQL = "Proc_Exist_bit1TrDoChinhTri"
        _DbParams(0) = New CoreLib.DbParameter("@MA_CTRI", MA_CTRI, False)
        _DbParams(1) = New CoreLib.DbParameter("@ID_CTRI", CStr(ID_CTRI), False)

        Try

            If CoreLib.Db.LoadTable(_sSQL, _DbParams, False).Rows.Count > 0 Then
                Return True
            End If

        Catch vErr As Exception
            ' The new exception keeps only the message, so the original exception type and stack
            ' trace are lost to the caller.
            Throw New Exception(vErr.Message)
        End Try

        Return False

    End Function
#End Region
#End Region

#End Region

End Class
