' Handles events of the list grid on this form. When editing is allowed, each row change copies
' the selected row's ColumnID_DT value into m_ID_DT. Edit validation rejects empty editor text,
' showing an error that names the column.
Imports TELDARA.CoreLib

Imports TELDARA.Common
Imports TELDARA.HumanResource.Common
Imports TELDARA.Controls
Imports TELDARA.Controls.GridControl

Imports C1.Win.C1FlexGrid

Imports System.Resources
Partial Public Class DanhSachNghiViecForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Gates the row-change handler; while False, m_ID_DT keeps whatever value it last had.
    ''' </summary>
    Private m_isAllowEdit As Boolean

#Region "Events"
    Private Sub c1gDanhSach_NghiViec_RowColChange(sender As Object, e As EventArgs) Handles grdDanhSach.RowColChange
        If m_isAllowEdit Then
            If grdDanhSach.Row <> -1 Then
                ' Skips grids holding only fixed rows, e.g. Rows.Count 1 with 1 fixed row gives 0.
                If grdDanhSach.Rows.Count - grdDanhSach.Rows.Fixed > 0 Then
                    m_ID_DT = CType(Me.grdDanhSach.Rows(grdDanhSach.Row)(ColumnID_DT), Integer)
                End If
            End If
        End If
    End Sub
    Private Sub c1gDanhSach_NghiViec_SetupEditor(sender As Object, e As RowColEventArgs) Handles grdDanhSach.SetupEditor
    End Sub
    Private Sub C1gDanhSach_NghiViec_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles grdDanhSach.ValidateEdit
        Dim s As String = ""
        ' This compares the editor's text, so a cell holding only spaces is not treated as blank.
        If Me.grdDanhSach.Editor IsNot Nothing AndAlso Me.grdDanhSach.Editor.Text = s Then
            MyBase.ShowError("hrs.Col_Cannot_Empty", grdDanhSach.Cols(e.Col).Caption)
            ' Cancelling keeps the cell in edit mode until a non-empty value is entered.
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "Designer"
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
#End Region


End Class
