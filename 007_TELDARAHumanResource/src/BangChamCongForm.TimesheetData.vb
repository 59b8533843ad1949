Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports TELDARA.Extensions

Partial Public Class BangChamCongForm
    Inherits TELDARA.CoreLib.FormBase16

    Private _dtChamCong As DataTable
    Private _dtBoPhan As DataTable

    ''' <summary>
    ''' Returns the first non-zero value in columns "VALUE1" to "VALUE31" of row _r, not its day
    ''' number, or 0 if every day is zero. All 31 columns must exist.
    ''' </summary>
    Public Function CheckValue(_r As Integer) As Integer
        Dim _day As Decimal = 0
        For _i As Integer = 1 To 31
            _day = CDec(_day + IsNull(_dtChamCong.Rows(_r)("VALUE" & _i), 0))
            If _day <> 0 Then
                Exit For
            End If
        Next

        ' CInt rounds half to even, so 0.5 returns 0 and 1.5 returns 2.
        Return CInt(_day)
    End Function

    Private Sub LoadBoPhan()

        Dim _idDonVi As Integer
        _idDonVi = 0
        ' With no unit selected, 0 is passed as the unit ID.
        If cbxDonVi.SelectedIndex <> -1 Then
            _idDonVi = CInt(cbxDonVi.SelectedValue)
        Else
            _idDonVi = 0
        End If
        _dtBoPhan = New BoPhanClass().GetTableBoPhan(_idDonVi)
        treeView1.Nodes.Clear()
        treeView1.AddTreeNode(_dtBoPhan, "ID", "TenBoPhan", "IDDonVi")
        treeView1.ExpandAll()
        LoadData()
    End Sub
End Class
