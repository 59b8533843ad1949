' Rebuilds the department tree from BoPhanClass data, emptying both grids first, then re-enables
' the form's controls and the tree.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid
Imports TELDARA.Dictionary
Imports TELDARA.Controls

Partial Public Class QuaTrinhTamUngForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "--- WinForm"
    Private Sub LoadBoPhan(ByVal sender As Object, ByVal e As System.EventArgs)
        GridTamUng.Clear()
        GridQuaTrinh.Clear()
        Dim data As DataTable = New BoPhanClass().GetBoPhan()
        TreeDonVi.Nodes.Clear()
        ' Each row becomes a node labelled with PartName and placed under the row whose Key
        ' matches its ParentID.
        TreeDonVi.AddTreeNode(data, "Key", "PartName", "ParentID", CType(TreeDonVi.SelectedNode, TreeNodeEx))
        ' Leaves no department selected once the tree is rebuilt.
        TreeDonVi.SelectedNode = Nothing
        Call EnableControls(True)
        TreeDonVi.Enabled = True
    End Sub
    Private Sub TreeViewControl1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles TreeDonVi.Paint
    End Sub
#End Region
End Class
