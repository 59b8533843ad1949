' Ribbon handlers for the salary-formula grid: one appends chosen keys to the current row's
' Content, two open related forms, and the rest copy rows into the main formula table. Copy, mark,
' cut and paste share state through In_luong codes. Mark and cut set every row of a paste table to
' 0 and flag the selected rows 3. Paste then adds each row flagged 3 to the main table with code
' 2, and copying from the dialog also adds rows with code 2. Grid row numbers run one above table
' row numbers, so handlers subtract 1 before indexing a table.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem.Enums
Imports TELDARA.CoreSystem
Imports TELDARA.Controls.EnumTypes
Imports C1.Win.C1FlexGrid
Imports TELDARA.ExcelHelper
Partial Public Class frmCongThuc_TinhLuong
    Inherits FormBase16

    ''' <summary>
    ''' Table that copy and paste append rows to; the handlers treat grid row n as its row n-1.
    ''' </summary>
    Private _tableCongThucTinhLuong As DataTable
    ''' <summary>
    ''' Source for paste, where rows with In_luong 3 are pasted. After mark it is the same object as
    ''' the main table; after cut it is a separate copy.
    ''' </summary>
    Private _TableCongThucTinhLuong_Paste As DataTable

    Private Sub RibbonButton34_Click(ByVal e As Object, ByVal i As EventArgs)
        Dim _table As DataTable
        Dim _data As String
        Dim _class As SelectCheckedListClass

        _data = ""
        ' Tag acts as a first-item flag: it is 1 until the first selected key is appended, then 2.
        group_congthuc.Tag = 1

        ' A row without a Key gets no formula, so the dialog is never shown for it.
        If IsDBNull(grvCongThucTinhLuong(grvCongThucTinhLuong.Row, "Key")) Then
            Exit Sub
        End If

        If IsDBNull(grvCongThucTinhLuong(grvCongThucTinhLuong.Row, "Content")) Then
            _data = ""
        Else
            _data = grvCongThucTinhLuong(grvCongThucTinhLuong.Row, "Content")
        End If

        _table = New bit1CongThucTinhLuong().LoadTable()
        _class = New SelectCheckedListClass
        _class.SelectCheckedList(_table.DefaultView, "Key", "Content")

        If _class.ShowDialog() = DialogResult.OK Then
            If _class.SelectedRows Is Nothing Then
                Exit Sub
            End If
            'Lay du lieu
            For Each dtr As DataRowView In _class.SelectedRows
                ' Only the first key checks kiem_tra_CT on the existing text to decide whether a
                ' "+" is needed; every later key gets one. For example, content "A" with keys B
                ' and C selected gives "A+B+C" when kiem_tra_CT("A") is false.
                If group_congthuc.Tag = 1 Then
                    If kiem_tra_CT(_data) Then
                        _data &= dtr("Key")
                    Else
                        _data &= "+" & dtr("Key")
                    End If
                    group_congthuc.Tag = 2
                Else
                    _data &= "+" & dtr("Key")
                    group_congthuc.Tag = 2
                End If
            Next

            grvCongThucTinhLuong(grvCongThucTinhLuong.Row, "Content") = _data
            grvCongThucTinhLuong.Refresh()
        End If

    End Sub

    Private Sub txtNhapCongThuc_KeyDown1(ByVal e As Object, ByVal i As System.Windows.Forms.KeyEventArgs)
        If i.KeyCode = Keys.Enter Or i.KeyCode = Keys.Tab Then
            grvCongThucTinhLuong.Focus()
            ' Enter or Tab jumps to the Key cell of the last grid row.
            grvCongThucTinhLuong.Select(grvCongThucTinhLuong.Rows.Count - 1, grvCongThucTinhLuong.Cols("Key").Index)
        End If
    End Sub

    Private Sub RibbonButton44_Click(ByVal e As Object, ByVal i As EventArgs)

        Dim _frm As New CongThucTinhLuongForm
        ShowDialogForm(_frm)

    End Sub

    Private Sub RibbonButton_BaoCaoThuNhap_Click(sender As Object, e As EventArgs)
        FormManager.ShowForm(New frmCongThucLuong_BoPhan, Me, "", False, FormStartPosition.CenterScreen)
    End Sub

    Private Sub Rbtn_CreateContent_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub RibbonButton_CopyTieuThucTinhLuong_Click(sender As Object, e As EventArgs)
        Dim _table As DataTable
        Dim _row As DataRow

        ' Row -1 means no grid row is current, so nothing is copied.
        If grvCongThucTinhLuong.Row = -1 Then
            Exit Sub
        End If

        _table = New clsHRM_CongThuc_TinhLuong_Main().LoadTable_Main_Sub(0)
        Dim _class As New clsCopy_CongThucLuong
        _class.Copy_CongThucLuong(_table.DefaultView, "Key", "Key_Sub")
        If _class.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If _class.SelectedRows Is Nothing Then
                Exit Sub
            End If
            For Each dtr As DataRowView In _class.SelectedRows
                _row = _tableCongThucTinhLuong.NewRow
                _row("Name") = dtr("Name")
                _row("Key") = dtr("Key")
                _row("Content") = dtr("Content")
                ' Code 2 marks rows added by copy or paste, and it keeps them out of paste, which
                ' only takes rows flagged 3.
                _row("In_luong") = 2
                _tableCongThucTinhLuong.Rows.Add(_row)
            Next
            grvCongThucTinhLuong.Refresh()
        End If
    End Sub

    Private Sub RibbonButton9_Click(sender As Object, e As EventArgs)
        Dim _row_index_bd As Integer
        Dim _row_index_kt As Integer

        Dim _stt As Integer
        Dim _row_count As Integer

        ' This assigns the reference rather than a copy, so the 0 and 3 marks below are written
        ' into the main table itself.
        _TableCongThucTinhLuong_Paste = _tableCongThucTinhLuong
        _row_index_bd = grvCongThucTinhLuong.Selection.TopRow
        _row_index_kt = grvCongThucTinhLuong.Selection.BottomRow

        For _stt = 0 To _TableCongThucTinhLuong_Paste.Rows.Count - 1
            _TableCongThucTinhLuong_Paste.Rows(_stt).Item("In_luong") = 0
        Next

        ' Grid rows start one above table rows, so a selection of grid rows 1 to 3 marks table
        ' rows 0 to 2.
        _row_index_bd -= 1
        _row_index_kt -= 1
        For _row_count = _row_index_bd To _row_index_kt
            _TableCongThucTinhLuong_Paste.Rows(_row_count).Item("In_luong") = 3
        Next

    End Sub

    Private Sub RibbonButton12_Click(sender As Object, e As EventArgs)
        Dim _row As DataRow

        ' Nothing happens until mark or cut has run. The paste table is not cleared afterwards, so
        ' each further paste adds the flagged rows again.
        If _TableCongThucTinhLuong_Paste IsNot Nothing Then
            For Each dtr As DataRowView In _TableCongThucTinhLuong_Paste.DefaultView
                If dtr("In_luong") = 3 Then
                    _row = _tableCongThucTinhLuong.NewRow
                    _row("Name") = dtr("Name")
                    _row("Key") = dtr("Key")
                    _row("Content") = dtr("Content")
                    _row("In_luong") = 2
                    _tableCongThucTinhLuong.Rows.Add(_row)
                End If
            Next
        End If
    End Sub

    Private Sub RibbonButton14_Click(sender As Object, e As EventArgs)
        Dim _row_index_bd As Integer
        Dim _row_index_kt As Integer

        Dim _stt As Integer
        Dim _row_index As Integer
        Dim _row_count As Integer

        ' Unlike mark, cut keeps a copy for paste: the main table's rows keep their -1 cut mark and
        ' are hidden, while the copy's rows are marked 3.
        _TableCongThucTinhLuong_Paste = _tableCongThucTinhLuong.Copy()
        _row_index_bd = grvCongThucTinhLuong.Selection.TopRow
        _row_index_kt = grvCongThucTinhLuong.Selection.BottomRow

        For _stt = 0 To _TableCongThucTinhLuong_Paste.Rows.Count - 1
            _TableCongThucTinhLuong_Paste.Rows(_stt).Item("In_luong") = 0
        Next

        ' Cut marks and hides rows by grid index, while the copy below is indexed one lower, the
        ' same offset the mark handler uses.
        For _row_count = _row_index_bd To _row_index_kt
            grvCongThucTinhLuong(_row_count, "In_luong") = -1
            ' Cut rows are only hidden, not removed. They are marked 3 in the copy below so paste
            ' can still copy them.
            grvCongThucTinhLuong.Rows(_row_count).Visible = False
        Next

        For _row_index = _row_index_bd - 1 To _row_index_kt - 1
            _TableCongThucTinhLuong_Paste.Rows(_row_index).Item("In_luong") = 3
        Next
    End Sub

End Class
