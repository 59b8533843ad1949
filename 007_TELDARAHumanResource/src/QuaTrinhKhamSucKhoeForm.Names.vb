''' <summary>
''' What QuaTrinhKhamSucKhoeForm's pieces call and no piece writes: the form mode, the user's unit
''' and kind, the column names of the lists, enabling the list buttons, the result and name boxes.
''' </summary>
Partial Public Class QuaTrinhKhamSucKhoeForm
    Friend WithEvents txtHoTen As System.Windows.Forms.TextBox
    Friend WithEvents txtKetQua As System.Windows.Forms.TextBox

    ''' <summary>The form mode: 21 adding, 31 editing (FormBase16's codes), 0 viewing.</summary>
    Private Property Mode As Integer

    Private Sub SetMode(ByVal value As Integer)
        Mode = value
    End Sub

    Private ReadOnly Property GetMode As Integer
        Get
            Return Mode
        End Get
    End Property

    Private Sub SetControlState(ByVal value As Integer)
        SetFormMode(value)
    End Sub

    Private Function GetID_DonViNguoiDung() As Integer
        Return SessionHelper.ID_DV
    End Function

    Private Sub UpdateSubFormControl(ByVal enabled As Boolean, ByVal c1 As Object, ByVal c2 As Object, ByVal c3 As Object, ByVal c4 As Object, ByVal c5 As Object, ByVal c6 As Object, ByVal c7 As Object, ByVal c8 As Object, ByVal c9 As Object)
        EnableControls(enabled, c1, c2, c3, c4, c5, c6, c7, c8, c9)
    End Sub

    ''' <summary>The unit may change only while nothing is being added or edited.</summary>
    Private Function CheckDonVi() As Boolean
        Return Not (Mode = EActionState.actionStateNew OrElse Mode = EActionState.actionStateUpdate)
    End Function

    Private Sub WriteToErrorLog(ByVal source As String, ByVal ex As Exception)
        LogService.Error(source, ex)
    End Sub

    ''' <summary>Shows the picked employee's name in the name box.</summary>
    Private Sub ShowHoTen(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles GridControl.AfterRowColChange
        If GridControl.Row >= GridControl.Rows.Fixed AndAlso GridControl.Cols.Contains(LanguageKey.TEN_DT) Then
            txtHoTen.Text = CStr(IsNull(GridControl.GetData(GridControl.Row, LanguageKey.TEN_DT), ""))
        Else
            txtHoTen.Text = ""
        End If
    End Sub

    ''' <summary>Column names of the department tree and the lists.</summary>
    Private NotInheritable Class LanguageKey
        Public Const TenDonVi As String = "TEN_BP"
        Public Const ID_BP As String = "ID_BP"
        ''' <summary>The tree's parent column.</summary>
        Public Const MaDonVi As String = "ID_BP_ME"
        Public Const ID_DT As String = "ID_DT"
        Public Const ID_NV As String = "MA_DT"
        Public Const TEN_DT As String = "TEN_DT"
    End Class
End Class

Partial Public Class QuaTrinhKhamSucKhoeForm
    ''' <summary>
    ''' Writes the changed rows of the health-check list to the health-check table (DT_QTTTSK, key
    ''' ID_QTTTSK) and returns the number of rows written; the name is the caller's label for the save.
    ''' </summary>
    Private Function UpdateDataTable(ByVal name As String, ByVal table As DataTable, ByVal parameters As Object) As Integer
        Return Db.SaveTable(table, "DT_QTTTSK", "ID_QTTTSK")
    End Function
End Class
