' Opens a history view for the record in the grid's current row, chosen by the key of the command
' that fired. DoAction reads the ID from the selected row. It then either passes a listed key to
' ShowQuaTrinh, or strips a prefix from the key and opens it through QuaTrinhModule.OpenQuaTrinh.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.SystemLibrary
Imports TELDARA.Dictionary
Imports TELDARA.Report
Imports C1.Win.C1Command
Imports C1.Win.C1List

Partial Public Class DanhSachForm
    Inherits CoreLib.FormBase16

#Region "Cac Control toolStripMenu"
#End Region

#Region "ControlInPanelImage"
#End Region

#Region "ControlInPanelOption"
#End Region

#Region "ToolStrip"
#End Region

#Region "Commands"

    ''' <summary>
    ''' The sender is late-bound, so it must expose a Key property or the call fails at run time.
    ''' </summary>
    Public Sub DoAction(ByVal sender As Object)
        Dim ID As Integer
        Dim key As String
        ' Stops when the grid holds only fixed rows, so the row reads below never index a grid
        ' with no data rows.
        If Me.dgList.Rows.Count <= Me.dgList.Rows.Fixed Then Exit Sub
        ' Also stops when row 1 holds zero in the same column that supplies the ID.
        If CInt(Me.dgList.Rows(1)("UNREADABLE_COLUMN")) = 0 Then Exit Sub
        ' The ID comes from the cursor row dgList.Row, not from row 1.
        ID = CInt(Me.dgList.Rows(Me.dgList.Row)("UNREADABLE_COLUMN"))
        key = CStr(sender.Key & "")
        Select Case key
            ' Each listed key goes to ShowQuaTrinh unchanged.
            Case "btnQuaTrinhBHXH"
                ShowQuaTrinh("btnQuaTrinhBHXH", ID)
            Case "UNREADABLE_KEY_2"
                ShowQuaTrinh("UNREADABLE_KEY_2", ID)
            Case "UNREADABLE_KEY_3"
                ShowQuaTrinh("UNREADABLE_KEY_3", ID)
            Case "UNREADABLE_KEY_4"
                ShowQuaTrinh("UNREADABLE_KEY_4", ID)
            Case "UNREADABLE_KEY_5"
                ShowQuaTrinh("UNREADABLE_KEY_5", ID)
            Case "UNREADABLE_KEY_6"
                ShowQuaTrinh("UNREADABLE_KEY_6", ID)
            Case "UNREADABLE_KEY_7"
                ShowQuaTrinh("UNREADABLE_KEY_7", ID)
            Case "UNREADABLE_KEY_8"
                ShowQuaTrinh("UNREADABLE_KEY_8", ID)
            Case "UNREADABLE_KEY_9"
                ShowQuaTrinh("UNREADABLE_KEY_9", ID)
            Case Else
                ' Any other key has the prefix removed. It is then passed with the ID, ID_BP and
                ' 0.
                QuaTrinhModule.OpenQuaTrinh(Replace(key, "UNREADABLE_PREFIX", ""), ID, ID_BP, 0)
        End Select
    End Sub

#End Region
End Class
