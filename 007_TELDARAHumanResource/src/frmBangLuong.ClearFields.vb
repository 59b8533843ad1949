' Clears one of twenty-three text fields on the form when a ribbon item is clicked. The click
' handler reads a name string from the sender and compares it against the labels "Case01" through
' "Case23". It then empties the text box whose two-digit suffix matches that label. Each label
' maps to exactly one box, so one click clears at most one field and leaves every other field as
' it was. A name outside that set matches no case, and the handler returns without changing
' anything.
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.Common
Imports TELDARA.ExcelHelper
Imports TELDARA.CoreLib
Imports System.Data.SqlClient
Imports C1.Win.C1List
Imports TELDARA.Report.Common
Imports TELDARA.OpenXML
Imports C1.Win.C1Report
Imports TELDARA.Extensions

Partial Public Class frmBangLuong
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' The e argument is never read; the whole decision rests on the string taken from the sender.
    ''' </summary>
    Private Sub C1Ribbon1_ItemClicked(sender As Object, e As System.EventArgs)

        ' PropertyName is looked up through late binding on an Object, so a sender without that
        ' member raises a runtime error, and a Nothing value makes ToString throw. For example, a
        ' sender whose PropertyName is "Case07" gives sTag "Case07".
        Dim sTag As String = sender.PropertyName.ToString()

        ' Matching is by whole-string equality, so "Case7" without the leading zero matches no
        ' case and nothing is cleared.
        Select Case sTag
            Case "Case01"
                ' The box is only assigned when it holds text, so an already-empty box is left
                ' alone; either way the box ends up empty.
                If Not String.IsNullOrEmpty(txtField01.Text) Then
                    txtField01.Text = ""
                End If
            Case "Case02"
                If Not String.IsNullOrEmpty(txtField02.Text) Then
                    txtField02.Text = ""
                End If
            Case "Case03"
                If Not String.IsNullOrEmpty(txtField03.Text) Then
                    txtField03.Text = ""
                End If
            Case "Case04"
                If Not String.IsNullOrEmpty(txtField04.Text) Then
                    txtField04.Text = ""
                End If
            Case "Case05"
                If Not String.IsNullOrEmpty(txtField05.Text) Then
                    txtField05.Text = ""
                End If
            Case "Case06"
                If Not String.IsNullOrEmpty(txtField06.Text) Then
                    txtField06.Text = ""
                End If
            Case "Case07"
                If Not String.IsNullOrEmpty(txtField07.Text) Then
                    txtField07.Text = ""
                End If
            Case "Case08"
                If Not String.IsNullOrEmpty(txtField08.Text) Then
                    txtField08.Text = ""
                End If
            Case "Case09"
                If Not String.IsNullOrEmpty(txtField09.Text) Then
                    txtField09.Text = ""
                End If
            Case "Case10"
                If Not String.IsNullOrEmpty(txtField10.Text) Then
                    txtField10.Text = ""
                End If
            Case "Case11"
                If Not String.IsNullOrEmpty(txtField11.Text) Then
                    txtField11.Text = ""
                End If
            Case "Case12"
                If Not String.IsNullOrEmpty(txtField12.Text) Then
                    txtField12.Text = ""
                End If
            Case "Case13"
                If Not String.IsNullOrEmpty(txtField13.Text) Then
                    txtField13.Text = ""
                End If
            Case "Case14"
                If Not String.IsNullOrEmpty(txtField14.Text) Then
                    txtField14.Text = ""
                End If
            Case "Case15"
                If Not String.IsNullOrEmpty(txtField15.Text) Then
                    txtField15.Text = ""
                End If
            Case "Case16"
                If Not String.IsNullOrEmpty(txtField16.Text) Then
                    txtField16.Text = ""
                End If
            Case "Case17"
                If Not String.IsNullOrEmpty(txtField17.Text) Then
                    txtField17.Text = ""
                End If
            Case "Case18"
                If Not String.IsNullOrEmpty(txtField18.Text) Then
                    txtField18.Text = ""
                End If
            Case "Case19"
                If Not String.IsNullOrEmpty(txtField19.Text) Then
                    txtField19.Text = ""
                End If
            Case "Case20"
                If Not String.IsNullOrEmpty(txtField20.Text) Then
                    txtField20.Text = ""
                End If
            Case "Case21"
                If Not String.IsNullOrEmpty(txtField21.Text) Then
                    txtField21.Text = ""
                End If
            Case "Case22"
                If Not String.IsNullOrEmpty(txtField22.Text) Then
                    txtField22.Text = ""
                End If
            ' "Case23" is the highest label handled, so a sender named "Case24" falls through the
            ' Select with no effect.
            Case "Case23"
                If Not String.IsNullOrEmpty(txtField23.Text) Then
                    txtField23.Text = ""
                End If
        End Select


    End Sub

    Private Sub C1Ribbon1_ItemClicked2(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

    End Sub
End Class
