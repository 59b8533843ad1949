' Checks cell edits in two name columns against a lookup list, and opens two other forms that take
' over this form's three current identifiers. An edit in either name column is kept only when the
' lookup returns a row. Edits in any other column are not checked.
Imports TELDARA.WordHelper
Imports System.Runtime.Versioning
Imports TELDARA.Controls.View.ExportControl
Imports C1.C1Excel
Imports TELDARA.Controls.View.ListDictionary
Imports TELDARA.Controls.Services
Imports TELDARA.Controls
Imports TELDARA.LogManager
Imports TELDARA.Report.Common
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls.Commons
Imports TELDARA.Extensions
Imports TELDARA.Dictionary
Imports C1.C1Report
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports TELDARA.Shared.Commons

Partial Public Class QuaTrinhThuyenChuyenForm
    Inherits FormBase16


    ''' <summary> 
    ''' Bảng lưu giữ danh sách cá nhân 
    ''' </summary> 
    ''' <remarks></remarks> 
    Private m_TableList As DataTable
    ''' <summary>
    ''' Bảng lưu giữ danh sách bộ phận 
    ''' </summary>
    ''' <remarks></remarks>
    Private m_bpDictionary As BoPhanClass
    Private Sub grid_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        ' The column is read from CurrentCol, not from the event arguments, so the check follows
        ' the column the form reports as current.
        Dim _col As String = GridHelper.GetColumnName(CurrentCol)
        If _col = c_ten_bo_phan Then
            Dim _row = m_bpDictionary.SelectList(Me, sender, m_TableList, c_id_bo_phan, c_ten_bo_phan, GridHelper.GetColumnName(CurrentCol), False)
            ' When the lookup returns Nothing, the edit is cancelled, so typed text with no
            ' matching id is not committed.
            If _row Is Nothing Then
                e.Cancel = True
            End If
        ElseIf _col = c_ten_chuc_danh Then
            ' This is the same lookup as the branch above, but keyed on the title id and name
            ' columns.
            Dim _row = m_bpDictionary.SelectList(Me, sender, m_TableList, c_id_chuc_danh, c_ten_chuc_danh, GridHelper.GetColumnName(CurrentCol), False)
            If _row Is Nothing Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub Qua_trinh_thang_giam_cap_Form_Click(sender As Object, e As EventArgs)
        Dim item = New QuaTrinhThangGiamCapForm()
        ' The three ids are copied before docking and showing, so the new form opens with the same
        ' selection as this one.
        item.m_ID_DV = m_ID_DV
        item.m_ID_BP = m_ID_BP
        item.m_ID_DT = m_ID_DT
        AddfrmToDockPanel(item, Me)
        ShowDialog(item)
    End Sub

    ''' <summary>
    ''' This does the same steps as the handler above, but opens a different form.
    ''' </summary>
    Private Sub Qua_trinh_cong_tac_Form_Click(sender As Object, e As EventArgs)
        Dim item = New QuaTrinhCongTacForm()
        item.m_ID_DV = m_ID_DV
        item.m_ID_BP = m_ID_BP
        item.m_ID_DT = m_ID_DT
        AddfrmToDockPanel(item, Me)
        ShowDialog(item)
    End Sub
End Class
