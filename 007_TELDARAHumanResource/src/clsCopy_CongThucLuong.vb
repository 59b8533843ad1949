' Shows a modal form for copying salary formulas and records what the user picked.
' Copy_CongThucLuong gives the form the source view, the field-and-caption string, the title text
' and the Owner form, then waits for the form to close. It keeps the form's DialogResult in
' KetQua_Dialog. When the result is OK, CheckedItems exposes the view bound to the form's
' selected-list grid. Owner must be set before the call if the dialog should have a parent form.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Public Class clsCopy_CongThucLuong
    Private mTenDanhMuc As String

    ''' <summary>
    ''' mCheckedItems is set only by Copy_CongThucLuong: the selected-list grid's view after OK, or
    ''' Nothing after any other result or an exception.
    ''' </summary>
    Private mDataSource, mCheckedItems As DataView
    Private mRowInfo As DataRow
    Private mDefaultValue As String = ""
    Private mSQLRefresh As String = ""
    Private mDefaultSearchColumn As Integer = 0
    Private mCacTruongHienThi As String = ""
    ''' <summary>
    ''' Stays No until a dialog has run; after that it holds the last dialog's result.
    ''' </summary>
    Private mKetQua_Dialog As DialogResult = DialogResult.No
    Private mOwner As Form
    Private mFilterString As String = ""

    Public Sub New()
    End Sub

    ''' <summary>
    ''' A table's DefaultView is one shared view, so sorting or filtering done through it elsewhere
    ''' also affects mDataSource.
    ''' </summary>
    Public Sub New(ByRef dtDataSource As DataTable, Optional ByVal DefailtValue As String = "", Optional ByVal DefaultSearchColumn As Integer = 0)
        mDataSource = dtDataSource.DefaultView
        mDefaultValue = DefailtValue
        mDefaultSearchColumn = DefaultSearchColumn
    End Sub

    Public Sub New(ByRef dvDataSource As DataView, Optional ByVal DefailtValue As String = "", Optional ByVal DefaultSearchColumn As Integer = 0)
        mDataSource = dvDataSource
        mDefaultValue = DefailtValue
        mDefaultSearchColumn = DefaultSearchColumn
    End Sub

    Public Sub New(ByVal SQL_String As String, Optional ByVal DefailtValue As String = "", Optional ByVal DefaultSearchColumn As Integer = 0)
    End Sub

    Public Property Owner() As Form
        Get
            Return mOwner
        End Get
        Set(ByVal Value As Form)
            mOwner = Value
        End Set
    End Property
    Public ReadOnly Property SourceDataView() As DataView
        Get
            Return mDataSource
        End Get
    End Property
    Public ReadOnly Property CheckedItems() As DataView
        Get
            Return mCheckedItems
        End Get
    End Property
    Public Property DefaultValue() As String
        Get
            Return mDefaultValue
        End Get
        Set(ByVal Value As String)
            mDefaultValue = Value
        End Set
    End Property
    Public Property DefaultSearchColumn() As Integer
        Get
            Return mDefaultSearchColumn
        End Get
        Set(ByVal Value As Integer)
            mDefaultSearchColumn = Value
        End Set
    End Property
    Public Property FilterString() As String
        Get
            Return mFilterString
        End Get
        Set(ByVal Value As String)
            mFilterString = Value
        End Set
    End Property
    Public Property TenDanhMuc() As String
        Get
            Return mTenDanhMuc
        End Get
        Set(ByVal Value As String)
            mTenDanhMuc = Value
        End Set
    End Property
    Public Property SQLRefresh() As String
        Get
            Return mSQLRefresh
        End Get
        Set(ByVal Value As String)
            mSQLRefresh = Value
        End Set
    End Property
    Public Property KetQua_Dialog() As DialogResult
        Get
            Return mKetQua_Dialog
        End Get
        Set(ByVal Value As DialogResult)
            mKetQua_Dialog = Value
        End Set
    End Property
    Public ReadOnly Property RowInfo() As DataRow
        Get
            Return mRowInfo
        End Get
    End Property
    Public Function Show(ByRef dvDataSource As DataView, ByVal TieuDeForm As String, ByVal CacTruongHienThi As String, Optional ByVal DefaultValue As String = "", Optional ByVal DefaultSearchColumn As Integer = 0) As Boolean
    End Function
    ''' <summary>
    ''' Returns True only when the form closes with OK. A Nothing view returns False at once,
    ''' without opening the form or touching CheckedItems.
    ''' </summary>
    Public Function Copy_CongThucLuong(ByRef dvDataSource As DataView, ByVal FieldAndCaption As String, ByVal TieuDeForm As String) As Boolean
        Try
            If dvDataSource Is Nothing Then
                mDataSource = Nothing
                Return False
            End If
            Dim frm As New frmCopy_CongThucLuong()
            'Gán các thuộc tính truyền vào
            frm.mDataSource = dvDataSource
            frm.mFieldAndCaption = FieldAndCaption
            ' mOwner is Nothing unless the Owner property was set, and then the form has no owner.
            frm.Owner = mOwner
            frm.varTITLE.Text = TieuDeForm
            frm.ShowDialog()
            ' The result is read before Dispose, because the form is no longer usable afterwards.
            mKetQua_Dialog = frm.DialogResult
            If frm.DialogResult <> DialogResult.OK Then
                mCheckedItems = Nothing
            Else
                ' The grid's view is kept by reference, so the caller receives the form's selected
                ' rows themselves rather than a copy of their values.
                mCheckedItems = CType(frm.c1gSelectedList.DataSource, DataView)
            End If
            frm.Dispose()
            Return mKetQua_Dialog = DialogResult.OK
        Catch ex As Exception
            mCheckedItems = Nothing
            ' The Catch has no Return, so after the message the function ends with the Boolean
            ' default, False, and KetQua_Dialog keeps its earlier value.
            Fx.ThongBao(App.Message_Error + ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Function
End Class
