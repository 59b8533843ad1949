' Stand-in for ComponentOne C1List (C1.Win.C1List.FilterDropDown): the small image button that the
' forms place beside a list to drop down its filter; here a flat button showing the first image of
' its ImageList.
Imports System.ComponentModel

Namespace C1.Win.C1List

    Public Class FilterDropDown
        Inherits Button
        Implements ISupportInitialize

        Public Sub New()
            FlatStyle = FlatStyle.Flat
            FlatAppearance.BorderSize = 0
            ImageIndex = 0
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
