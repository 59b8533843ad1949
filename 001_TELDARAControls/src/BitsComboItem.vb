''' <summary>
''' A list-view item holding four string columns, the first also shown as its Text, plus an optional
''' data row. BitsAssigned tells whether the item counts as filled, and CompareTo lets sorting order
''' items by Text, ignoring case.
''' </summary>
Public Class BitsComboItem
    Inherits ListViewItem
    Implements IComparable

    Public Col1 As String    ' Giá trị
    Public Col2 As String
    Public Col3 As String    ' Số ký tự
    Public Col4 As String    ' Cách đặt dấu .
    Private mRowInfo As DataRow = Nothing
    Private mBitsAssigned As Boolean = False
    
    Public Sub New(ByVal C1 As String, Optional ByVal C2 As String = "", Optional ByVal C3 As String = "", Optional ByVal C4 As String = "")
        Col1 = C1
        Col2 = C2
        Col3 = C3
        Col4 = C4
        Me.Text = C1
        mBitsAssigned = True
    End Sub
    
    Public Sub New()
        mBitsAssigned = True
    End Sub
    
    Public Property RowInfo As DataRow
        Get
            Return mRowInfo
        End Get
        Set(value As DataRow)
            mRowInfo = value
        End Set
    End Property
    
    Public ReadOnly Property BitsAssigned As Boolean
        Get
            ' Reading this with no RowInfo clears the flag for good, so assigning RowInfo
            ' afterwards does not bring back True.
            If mRowInfo Is Nothing Then
                mBitsAssigned = False
            End If
            Return mBitsAssigned
        End Get
    End Property
    
    
    Private Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If (obj Is Nothing) Then Return 1
        Dim strCompare As BitsComboItem = CType(obj, BitsComboItem)
        ' Case-insensitive text order, so "abc" against "ABD" gives -1; an argument that is not a
        ' BitsComboItem makes the CType throw.
        Return StrComp(Me.Text, strCompare.Text, CompareMethod.Text)
    End Function
End Class
