' Adds one public auto-implemented Date property, NGAY_CT, to the partial BanHangForm class.
Imports TELDARA.Dictionary
Imports TELDARA.Inventory
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Transaction
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input

Partial Public Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Properties"

    ''' <summary>
    ''' Being auto-implemented, it holds Date's default value of 1 January 0001 until something
    ''' assigns it.
    ''' </summary>
    Public Property NGAY_CT() As Date

#End Region

End Class
