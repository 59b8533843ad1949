' Binds a typed account code to a row of a database table, keeping three values in step: an
' integer ID, the typed key and a linked display text. The ID getter resolves the ID from the key
' when the base ID is empty, and the ID setter does the reverse lookup. In both lookups the bound
' data source is checked before the table. Setting KeyValue zeroes the stored ID, so an ID left
' from an earlier key is dropped. The picker button and validation both choose a row through the
' model's SelectList, filtered by the account-type property, and store that row's ID and link
' text.
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Extensions
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class TaiKhoanDropDown : Inherits DropDownControl

    Private m_Model As New TaiKhoanClass

    Sub New()
        MyBase.New
        ' These table and field names drive every lookup below. IdField holds the integer ID,
        ' KeyField the typed code, and LinkField the text shown in the linked control.
        Me.TableName = "bit1TaiKhoan"
        Me.IdField = "ID_TK"
        Me.KeyField = "MA_TK"
        Me.LinkField = "TEN_TK"
        Me.ID = 0
        Me.Value = String.Empty
        Me.LinkControlValue = String.Empty
    End Sub

    <Browsable(False)> _
    Public ReadOnly Property Model As TaiKhoanClass
        Get
            Return m_Model
        End Get
    End Property
#Region "Define Custom Properties"
    Private m_BIT_LOAI_TK As eTKA
    <Browsable(False)> _
    Public Property BIT_LOAI_TK As eTKA
        Get
            Return m_BIT_LOAI_TK
        End Get
        Set(ByVal value As eTKA)
            m_BIT_LOAI_TK = value
        End Set
    End Property

    <Browsable(False)>
    Public Overrides Property ID As Integer
        Get
            If Me.DesignMode Then Return MyBase.ID
            ' Select Case True runs only the first case whose condition holds. When the key has a
            ' value and the base ID is not empty, no case matches and the stored ID is returned as
            ' it is.
            Select Case True
                Case IsEmpty(Me.KeyValue)
                    '[1]. Chưa chọn cái gì
                    Me.LinkControlValue = String.Empty : MyBase.ID = 0
                Case IsEmpty(MyBase.ID)
                    '[2]. Nhập liệu #### ID = NULL
                    If Not IsEmpty(Me.KeyValue) Then
                        '[2.1]. Tìm từ DB theo KeyValue
                        Dim row As DataRow = Nothing
                        ' The bound data source is searched first. The table query runs only when
                        ' that search finds no row, and only the first matching row is used.
                        If Me.DataSourceSet IsNot Nothing Then row = Db.GetRowInfo(Me.DataSourceSet, Me.KeyField, Me.KeyValue)
                        If row Is Nothing Then
                            Dim dt() As DataRow = Db.SelectItems(Me.TableName, Me.KeyField, Me.KeyValue)
                            If dt.Length > 0 Then row = dt(0) Else row = Nothing
                        End If
                        If row IsNot Nothing Then
                            '[2.2]. Gán dữ liệu lên control -- Có thiết lập lại ID
                            Me.LinkControlValue = row.Item(Me.LinkField)
                            MyBase.ID = GetValue(row.Item(Me.IdField), 0)
                        Else
                            Me.LinkControlValue = String.Empty
                            MyBase.ID = 0
                        End If
                    Else
                        Me.LinkControlValue = String.Empty
                        MyBase.ID = 0
                    End If
            End Select
            Return MyBase.ID
        End Get
        Set(ByVal value As Integer)
            '[1]. Chế độ thiết kế luôn lấy ID gán vào thuộc tính .ID
            If Me.DesignMode Then MyBase.ID = value : Return
            Select Case True
                ' A nonzero ID is looked up the same way as in the getter. When no row is found,
                ' the control is cleared and a message naming the control and the ID is shown.
                Case value <> 0
                    '[2]. Nếu giá trị ID có dữ liệu
                    '     => Đọc thông tin từ dữ liệu đã có lên control
                    Dim row As DataRow = Nothing
                    If Me.DataSourceSet IsNot Nothing Then row = Db.GetRowInfo(Me.DataSourceSet, Me.IdField, value)
                    If row Is Nothing Then
                        Dim dt() As DataRow = Db.SelectItems(Me.TableName, Me.IdField, value)
                        If dt.Length > 0 Then row = dt(0) Else row = Nothing
                    End If
                    If row IsNot Nothing Then
                        Me.LinkControlValue = row.Item(Me.LinkField)
                        Me.KeyValue = row.Item(Me.KeyField)
                        MyBase.ID = value
                    Else
                        Me.LinkControlValue = String.Empty
                        Me.KeyValue = String.Empty
                        MyBase.ID = 0
                        Alert(String.Format("{0}: Không tìm thấy ID = {1}", Me.Name, value), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    End If
                Case Else
                    '[3]. Xóa thông tin trên control
                    Me.LinkControlValue = String.Empty
                    Me.KeyValue = String.Empty
                    MyBase.ID = 0
            End Select
        End Set
    End Property
    <Browsable(False)>
    Public Overrides Property KeyValue As Object
        Get
            ' Reading KeyValue returns the control's text, while setting it writes Value instead.
            ' The setter also zeroes the base ID so the old ID cannot outlive a changed key.
            Return MyBase.Text
        End Get
        Set(ByVal value As Object)
            MyBase.Value = value : MyBase.ID = 0
        End Set
    End Property
#End Region

    Private Sub Base_ModalButtonClick(sender As Object, e As EventArgs) Handles MyBase.ModalButtonClick
        ' The two field names are joined with a semicolon, giving "ID_TK;MA_TK" here, and that
        ' string is the column list passed to SelectList.
        Dim fld As String = String.Join(";", New String() {Me.IdField, Me.KeyField})
        ' The picker passes Nothing as the search text, whereas Validating passes the typed text.
        Dim row As DataRow = Model.SelectList(Me.OwnerForm, sender, Me.DataSourceSet, fld, Me.KeyField, Nothing, BIT_LOAI_TK)
        If row IsNot Nothing Then
            ' The chosen row is stored as RowInfo, and it supplies both the new ID and the linked
            ' display text.
            Me.RowInfo = row : MyBase.ID = Me.RowInfo.Item(Me.IdField)
            Me.LinkControlValue = Me.RowInfo.Item(Me.LinkField)
        End If
    End Sub
    Private Sub Base_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        Select Case True
            ' Once the text is empty, the ID and the linked text are cleared after validation.
            Case sender.Text = "" : MyBase.ID = 0 : Me.LinkControlValue = String.Empty
        End Select
    End Sub
    Private Sub Base_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        Select Case True
            ' Empty text passes validation unchanged, and the Validated handler then clears it.
            Case sender.Text = ""
            Case Else
                Dim txt As String = sender.Text
                Dim fld As String = String.Join(";", New String() {Me.IdField, Me.KeyField})
                Dim row As DataRow = Model.SelectList(Me.OwnerForm, sender, Me.DataSourceSet, fld, Me.KeyField, txt, BIT_LOAI_TK)
                If row Is Nothing Then
                    ' When no row matches the typed text, cancelling keeps focus on the control,
                    ' and the control's own error message is suppressed.
                    sender.ErrorInfo.ShowErrorMessage = False : e.Cancel = True
                Else
                    Me.RowInfo = row : MyBase.ID = Me.RowInfo.Item(Me.IdField)
                    Me.LinkControlValue = Me.RowInfo.Item(Me.LinkField)
                End If
        End Select
    End Sub
End Class
