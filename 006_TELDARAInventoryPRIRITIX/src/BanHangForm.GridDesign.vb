' Grid event handlers for the sales form. One blocks leaving a row while the unit price is empty
' or zero. The other fills an empty cell editor with a stored default.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Partial Public Class BanHangForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Grid Design"
    Private Sub GridRangeHandler(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
    End Sub


    ''' <summary>
    ''' A DBNull price is first set to 0, so it then fails the zero check below, shows the alert and
    ''' cancels the row change.
    ''' </summary>
    Private Sub ValidateRowChange(sender As Object, o As C1.Win.C1FlexGrid.RowColEventArgs)
        If IsDBNull(GetTextValue(GetUnitPrice(Me))) Then
            SetC1TextBoxValue(GetUnitPrice(Me), 0)
        End If

        If GetTextValue(GetUnitPrice(Me)) = 0 Then
            ShowAlert(GetResourceString(20686), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            o.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Acts only while a cell editor is open. An empty edit text receives the setting stored under
    ''' the grid name joined to a value read from the column name, for example "grd" and "Qty"
    ''' giving "grdQty", and falls back to an empty string.
    ''' </summary>
    Private Sub ReadRowDetails(sender As Object, o As RowColEventArgs)
        Dim gridName As String
        Dim colName As String

        If sender.Editor Is Nothing Then Exit Sub

        gridName = CStr(sender.Name)
        colName = CStr(CallByName(sender.Cols(o.Col).Name, GetResourceString(18784), CallType.Get))

        If sender.Editor IsNot Nothing AndAlso IsDataEmpty(sender.Editor.EditText) Then
            sender.Editor.EditText = GetDefaultSetting(Me, gridName & colName, "")
        End If
    End Sub


#End Region
End Class
