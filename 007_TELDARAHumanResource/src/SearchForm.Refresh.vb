' Refreshes the search form for the chosen language, storing the constants checkbox state and the
' language before handing off to a per-language refresh.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Report.Common
Imports C1.Win.C1FlexGrid

Partial Public Class SearchForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Function"

    Private Sub RefreshData(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            IsConstant = chkConstants.Checked
            Me.LANGUAGETYPE = Me.SearchLanguageType

            ' Any language other than these two leaves the data unrefreshed.
            Select Case Me.LANGUAGETYPE
                Case "Việt"
                    RefreshDataW()
                    ' Only the Vietnamese branch also updates the search control's unfocused-label
                    ' setting and its find text.
                    Me.SearchGridControl.SearchControl.DisplayLabelWhenUnFocused = Me.DisplayLabelWhenUnFocused
                    Me.SearchGridControl.SearchControl.SearchOptionsFindText = CorItem.Lang0("Tìm", "Search")
                Case "English"
                    RefreshDataE()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

#End Region

End Class
