' Wraps one lookup table of code/name items and maps listing, loading, insert, update, delete and
' existence checks onto stored procedures whose names are built from mTableName, with read
' procedures prefixed spd_ and write procedures prefixed sp_. Callers must set TableName and
' mIDColumn before any call that uses them, since no constructor sets mIDColumn. Load fetches one
' row and hands it to GETfromDR, which fills ItemID, ItemCode and ItemName; Insert and Update send
' those same properties back. Each database method catches its own exceptions and logs them
' through LogService, and most also show an alert.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports TELDARA.LogManager
Imports TELDARA.CoreLib
Imports System.Reflection
Imports System.Drawing

Public Class clsDanhmucL1
    '-------------------------------------
    'Biến private của thuộc tính
    '-------------------------------------
    Private mItemID, mItemCode As Object
    Private mItemName As String
    Private mTableName, mTableDescription As String
    '-------------------------------------
    'Biến public của class
    '-------------------------------------
    Public mIDColumn As String
    Public mKeyColumns() As String
    Public mDicInfoTable As DataTable
    '-------------------------------------
    'Lựa chọn giá trị đầu vào cho biến
    '-------------------------------------
    Public Sub New()
        mTableName = ""
        mTableDescription = ""
        mItemID = 0
        mItemCode = ""
        mItemName = ""
    End Sub
    ''' <summary>
    ''' Only the table name is set here; the item fields stay Nothing until loaded or assigned.
    ''' </summary>
    Public Sub New(ByVal _TableName As String)
        mTableName = ""
        mTableDescription = ""
        mTableName = _TableName
    End Sub
    ''' <summary>
    ''' The table name stays empty, so TableName must still be set before any database call.
    ''' </summary>
    Public Sub New(ByVal ItemID As Integer, ByVal ItemCode As String, ByVal ItemName As String)
        mTableName = ""
        mTableDescription = ""
        mItemID = ItemID
        mItemCode = ItemCode
        mItemName = ItemName

    End Sub
    '-------------------------------------
    'Khai báo các phương thức truy xuất giá trị của biến private
    '-------------------------------------
    Public Property TableName() As String
        Get
            Return mTableName
        End Get
        Set(ByVal Value As String)
            mTableName = Value
        End Set
    End Property
    Public Property TableDescription() As String
        Get
            Return mTableDescription
        End Get
        Set(ByVal Value As String)
            mTableDescription = Value
        End Set
    End Property
    Public Property ItemID() As Object
        Get
            Return mItemID
        End Get
        Set(ByVal Value As Object)
            mItemID = Value
        End Set
    End Property
    Public Property ItemCode() As Object
        Get
            Return mItemCode
        End Get
        Set(ByVal Value As Object)
            mItemCode = Value
        End Set
    End Property
    Public Property ItemName() As String
        Get
            Return mItemName
        End Get
        Set(ByVal Value As String)
            mItemName = Value
        End Set
    End Property
    '-------------------------------------
    'Khai báo các phương thức cần thiết
    '-------------------------------------
    'Lấy thông tin của 1 đối tượng dựa vào ID
    Public Sub Load(ByVal _ItemID As Object)
        Dim dtb As DataTable
        ' With mTableName "Department" and mIDColumn "DepartmentID", this runs spd_Department_GET
        ' with the parameter @DepartmentID.
        Dim strQuery As String = "spd_" & mTableName & "_GET"
        Try
            Dim pc(0) As DbParameter
            pc(0) = New DbParameter("@" & mIDColumn, _ItemID, False)
            dtb = Db.LoadTable(strQuery, pc, False)
            ' With no matching row nothing is copied, so the item properties keep whatever they
            ' held before the call.
            If dtb.Rows.Count > 0 Then
                GETfromDR(dtb.Rows(0))
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
    End Sub
    Public Function LoadTable(Optional ByVal strQuery As String = "") As DataTable
        Dim dtb As DataTable
        Dim str As String
        ' An empty argument lists the whole table through spd_ plus the table name; any other text
        ' is used unchanged as the procedure name.
        If strQuery = "" Then
            str = "spd_" & mTableName
        Else
            str = strQuery
        End If
        Try
            dtb = Db.LoadTable(str, False)
            Return dtb
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
        ' Reached only after a failure, so callers must handle a Nothing result.
        Return Nothing
    End Function
    Public Function Insert() As Integer
        Dim numRowEffect As Integer = 0
        Dim strQuery As String = "sp_" & mTableName & "_INS"
        Try
            Dim pc(1) As DbParameter

            ' The new item's code and name come from the properties, not from arguments, so they
            ' must be set first.
            pc(0) = New DbParameter("@ItemCode", ItemCode, False)
            pc(1) = New DbParameter("@ItemName", ItemName, False)
            numRowEffect = Db.Execute(strQuery, pc, False)
            ItemID = Db.ExecuteScalar("" & mTableName, False)
            Application.DoEvents()

            LogHelper.SaveToDB(21, mTableName + " [" + ItemCode.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
        ' Stays 0 if Execute failed; if a later step throws, the row count Execute already
        ' returned is kept.
        Return numRowEffect
    End Function
    Public Function Update() As Integer
        Dim numRowEffect As Integer = 0
        Dim strQuery As String = "sp_" & mTableName & "_UPD"
        Try
            Dim pc(2) As DbParameter

            ' ItemID must already hold the row's key, as Load, GETfromDR or the three-argument
            ' constructor leave it.
            pc(0) = New DbParameter("@" & mIDColumn, ItemID, False)
            pc(1) = New DbParameter("@ItemCode", ItemCode, False)
            pc(2) = New DbParameter("@ItemName", ItemName, False)
            numRowEffect = Db.Execute(strQuery, pc, False)

            LogHelper.SaveToDB(31, mTableName + " [" + ItemCode.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
        Return numRowEffect
    End Function
    ''Delete function with id
    ''ItemID: int
    Public Function Delete(ByVal _ItemID As Object) As Integer
        Dim numRowEffect As Integer = 0
        Dim strQuery As String = "sp_" & mTableName & "" & mIDColumn & "_DEL"
        Try
            Dim pc(0) As DbParameter

            pc(0) = New DbParameter("@" & mIDColumn, _ItemID, False)

            numRowEffect = Db.Execute(strQuery, pc, False)

            LogHelper.SaveToDB(40, mTableName + " [" + ItemCode.ToString(), "", "", "", "")
        Catch ex As Exception
            ' Errors are only logged here, with no alert, so a failed delete shows to the caller
            ' only as a 0 return.
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)

        End Try
        Return numRowEffect
    End Function
    'Kiểm tra sự tồn tại của Danh mục
    Public Function Exist(ByVal _ItemCode As Object) As Boolean
        Dim numRowEffect As Integer = 0
        Dim strQuery As String = "spd_" & mTableName & "_EXIST"
        Try
            Dim pc(0) As DbParameter

            pc(0) = New DbParameter("@ItemCode", _ItemCode, False)
            ' Any positive count means the code is present; an exception falls through to the
            ' final Return False.
            numRowEffect = CInt(Db.ExecuteScalar(strQuery, pc, False))
            If (numRowEffect > 0) Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
        Return False
    End Function

    Public Sub GETfromDR(ByVal _RowInfo As DataRow)
        Try
            ' A DBNull key becomes Nothing rather than DBNull, so callers can test ItemID with Is
            ' Nothing.
            If IsDBNull(_RowInfo("" & mIDColumn)) Then
                ItemID = Nothing
            Else
                ItemID = _RowInfo("" & mIDColumn)
            End If

            ' ToString turns a DBNull code or name into an empty string; a missing column throws,
            ' leaving ItemID already set and the other two unchanged.
            ItemCode = _RowInfo("ItemCode").ToString()
            ItemName = _RowInfo("ItemName").ToString()

        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        End Try
    End Sub

    'Reset giá trị
    Public Sub ResetValue()
        ' Unlike the parameterless constructor, which uses 0 and empty strings, this clears all
        ' three properties to Nothing.
        ItemID = Nothing
        ItemCode = Nothing
        ItemName = Nothing

    End Sub


    Function ExistExID(ByVal ItemCode As Object, ByVal ItemID As Object) As Boolean
        Dim numRowEffect As Integer = 0
        Dim strQuery As String = "spd_" & mTableName & "_EXIST"
        Try
            Dim pc(1) As DbParameter

            ' Calls the same _EXIST procedure as Exist but adds the key parameter; the result is
            ' True only for a positive scalar, and failures are logged without an alert and give
            ' False.
            pc(0) = New DbParameter("@" & mIDColumn, ItemID, False)
            pc(1) = New DbParameter("@ItemCode", ItemCode, False)
            numRowEffect = CInt(Db.ExecuteScalar(strQuery, pc, False))
            If (numRowEffect > 0) Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(MethodInfo.GetCurrentMethod.Name, ex)

        End Try
        Return False
    End Function

End Class
