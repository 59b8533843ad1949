' Counts DataTable rows while treating Nothing as empty, and handles a click by opening another
' instance of this same form type through CommonModule.OpenForm with m_ID_DT.
Imports TELDARA.CoreLib

Partial Public Class QuaTrinhPhuCapForm
    Inherits TELDARA.CoreLib.FormBase16

    Private Function GetRowCount(ByVal dt As DataTable) As Integer
        ' A Nothing table counts as zero rows, so callers need no null check of their own.
        If dt Is Nothing Then
            Return 0
        End If
        Return dt.Rows.Count
    End Function

    Private Function GetTableRowCount(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then
            Return 0
        End If
        Return dt.Rows.Count
    End Function

    ''' <summary>
    ''' There is no Handles clause, so this runs only once it is attached with AddHandler.
    ''' </summary>
    Private Sub OpenRelatedForm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CommonModule.OpenForm(GetType(QuaTrinhPhuCapForm).FullName, m_ID_DT, 0, 0)
    End Sub

End Class
