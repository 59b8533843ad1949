''' <summary>
''' Extends a list view item with two extra slots, a data row and a key value, that stay with the
''' item. Every constructor only forwards to the base item. Clone carries both slots over to the
''' copy.
''' </summary>
Public Class ListViewItemEx
	Inherits ListViewItem

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(Text As String)
		MyBase.New(Text)
	End Sub

	Public Sub New(Text As String, ImageIndex As Integer)
		MyBase.New(Text, ImageIndex)
	End Sub

	Public Sub New(Items As String())
		MyBase.New(Items)
	End Sub

	Public Sub New(Items As String(), ImageIndex As Integer)
		MyBase.New(Items, ImageIndex)
	End Sub

	Public Sub New(Items As String(), ImageIndex As Integer, ForceColor As Color, BackColor As Color, Font As Font)
		MyBase.New(Items, ImageIndex, ForceColor, BackColor, Font)
	End Sub

	Public Sub New(CASubItems As ListViewItem.ListViewSubItem(), ImageIndex As Integer)
		MyBase.New(CASubItems, ImageIndex)
	End Sub

	Dim mRowInfo As DataRow

	Public Property RowInfo As DataRow
		Get
			Return mRowInfo
		End Get
		Set(value As DataRow)
			mRowInfo = value
		End Set
	End Property

	Dim mKeyValue As Object

	Public Property KeyValue As Object
		Get
			Return mKeyValue
		End Get
		Set(value As Object)
			mKeyValue = value
		End Set
	End Property

	Public Overrides Function Clone() As Object
		' The cast relies on the base clone returning an instance of this type. The two slots are
		' then assigned, so the copy points at the same row and key object.
		Dim fl As ListViewItemEx = MyBase.Clone
		fl.RowInfo = RowInfo
		fl.KeyValue = KeyValue
		Return fl
	End Function

End Class
