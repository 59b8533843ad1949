' Gathers the codes the user picked on the print-options form into arrays supplied by the caller.
' LoadData picks its source from the TUY_CHON value: the tree tvwDV, the tree tvwBP, or the grid
' flgDT. For the trees it calls GetData_RecursiveTN, which walks every node depth-first and
' collects the checked nodes flagged LA_PHONG. LoadData then reads a code tag from each collected
' node. Any exception is logged and shown rather than rethrown.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports System.Reflection

Partial Public Class frmTuyChonIn
    Inherits FormBase16
    Private arrDataHR() As String
    Private Sub LoadData(ByVal setfilter As TUY_CHON,
                         Optional ByRef ArrDV As String() = Nothing,
                         Optional ByRef ArrBP As String() = Nothing,
                         Optional ByRef ArrNV As String() = Nothing,
                         Optional ByRef ArrColCHL As String(,) = Nothing)
        Try
            Select Case setfilter
                ' The recursive walk grows this empty array; when no node qualifies, ArrDV is left
                ' as the caller passed it.
                Case TUY_CHON.ID_DV : Dim X(-1) As TreeNode
                    For Each e As TreeNode In tvwDV.Nodes
                        Call GetData_RecursiveTN(e, X)
                    Next
                    If X.Length > 0 Then
                        ReDim ArrDV(X.Length - 1)
                        Dim MyInt As Integer = 0
                        For Each a As TreeNode In X
                            ' MyInt keeps ArrDV in the walk's pre-order, so a checked A holding a
                            ' checked B gives A's code, then B's.
                            AddtoArr(ArrDV, CType(a, TreeNodeEx).GetTagValue(KEY_TN.MA_DV).ToString, MyInt)
                            MyInt += 1
                        Next
                        X = Nothing
                        MyInt = 0
                    End If
                Case TUY_CHON.ID_BP : Dim X(-1) As TreeNode
                    For Each e As TreeNode In tvwBP.Nodes
                        Call GetData_RecursiveTN(e, X)
                    Next
                    If X.Length > 0 Then
                        ReDim ArrBP(X.Length - 1)
                        Dim MyInt As Integer = 0
                        For Each a As TreeNode In X
                            AddtoArr(ArrBP, CType(a, TreeNodeEx).GetTagValue(KEY_TN.MA_BP).ToString, MyInt)
                            MyInt += 1
                        Next
                        X = Nothing
                        MyInt = 0
                    End If
                Case TUY_CHON.ID_DT : Dim MyInt As Integer = 0 : Dim X(-1) As String
                    For Each ROD As C1.Win.C1FlexGrid.Row In flgDT.Rows
                        ' Index 0 is skipped, so the grid's first row is never read as data.
                        If ROD.Index > 0 Then
                            If ROD(KEY_DT.IS_DT_DAC_BIET) = True Then
                                ' X grows by one slot before each code is stored at index MyInt,
                                ' so no slot stays empty.
                                ReDim Preserve X(X.Length)
                                AddtoArr(X, ROD(KEY_DT.MA_NV).ToString, MyInt)
                                MyInt += 1
                            End If
                        End If
                    Next
                    ' ArrNV is replaced only when at least one row is marked.
                    If X.Length > 0 Then ArrNV = X
                    MyInt = 0
            End Select
        Catch ex As Exception
            SaveErrLog(MethodBase.GetCurrentMethod().Name, ex)
            ShowMsg(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Private Sub GetData_RecursiveTN(ByVal Node As TreeNode, _
                                    ByRef arrResult() As TreeNode)
        If Node Is Nothing Then Return
        If Node.Checked Then
            If CType(Node, TreeNodeEx).GetTagValue(KEY_TN.LA_PHONG) Then
                ReDim Preserve arrResult(arrResult.Length)
                AddtoArr(arrResult, Node, arrResult.Length - 1)
            End If
        End If
        ' Children are visited even when this node is unchecked, so checked nodes under an
        ' unchecked parent are still collected.
        For Each item As TreeNode In Node.Nodes
            GetData_RecursiveTN(item, arrResult)
        Next
    End Sub
End Class
