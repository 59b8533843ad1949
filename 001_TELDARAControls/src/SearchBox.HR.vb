''' <summary>Settings the HR part's (007) designers give the search box, and members its code calls.</summary>
Partial Public Class SearchBox

    ' Kept as the designers set them; the control's drawing and loading do not depend on them.
    Public Property AutoProcess As Object
    Public Property CodeSearch As Boolean
    Public Property Column3Code As Boolean
    Public Property ColumnCurrency As Integer
    Public Property ColumnDescription As Integer
    Public Property ColumnTernaryValue As Integer
    Public Property CurrentColumn2Value As String
    Public Property CurrentColumn3Value As Object
    Public Property CurrentColumnDescriptionValue As String
    Public Property CurrentColumnNo As Integer
    Public Property CurrentColumnValue As String
    Public Property DisableFilterMode As Boolean
    Public Property DisabledFilter As Boolean
    Public Property DisplayColumns As Object
    Public Property EntryMode As Boolean
    Public Property FilterCol1 As String
    Public Property FilterCol2 As String
    Public Property FilterCol3 As String
    Public Property FilterColDescription As String
    Public Property FilterColumn As String
    Public Property LinkColorLeft As Color
    Public Property LinkColorRight As Color
    Public Property LoDParent As Object
    Public Property MergeID As Boolean
    Public Property NoFilterMoving As Object
    Public Property ParentSubList As Object
    Public Property Parity As DataSet
    Public Property PopupWidth As Integer
    Public Property PopupWindow As Integer
    Public Property RelationFilterMode As Object
    Public Property ReturnObjects As Object
    Public Property ScreenId As Object
    Public Property SearchOnEnter As Boolean
    Public Property SearchOnSpace As Boolean
    Public Property Searching As DataSet
    Public Property SqlColumnNo As Object
    Public Property SubList As Object
    Public Property SuppressCheck As Boolean
    Public Property SwitchViewMode As Object
    Public Property TableNumber As Object
    Public Property UseGrid As Boolean
    Public Property UseSourceArchitect As Boolean

End Class
