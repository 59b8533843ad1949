Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem

Imports System.Drawing.Imaging
Imports System
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Partial Public Class frmSearch
    Inherits TELDARA.CoreLib.FormBase16

    Private Sub c1List_CellChecked(sender As Object, e As Global.System.EventArgs)

    End Sub

    Private Sub frmSearch_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub
End Class
