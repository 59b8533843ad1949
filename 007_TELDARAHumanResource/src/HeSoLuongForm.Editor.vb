' Editor half of the form: one bit1HeSoLuong object acts as the edit buffer between the grid and
' the input controls. A grid row change copies that row into the buffer, and DisPlayHSL pushes the
' buffer into the two combos and the numeric box. LoadHSL reads the controls back, using 0 when
' nothing is selected. Load_Data_To_DevelopSystem checks the controls, marking bad ones through
' erHoSo, and returns False if any check fails.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid

Partial Public Class HeSoLuongForm
    Inherits TELDARA.CoreLib.FormBase16
#Region "Field"
    ''' <summary>
    ''' Dereferenced without a Nothing check by every method here, so it must be assigned before any
    ''' of them runs.
    ''' </summary>
    Private DTNGACHLUONG As bit1HeSoLuong
    Private DangSua As Boolean

    Friend WithEvents ttHoSo As System.Windows.Forms.ToolTip
    Friend WithEvents erHoSo As System.Windows.Forms.ErrorProvider
#End Region

#Region "Private Method"
    ''' <summary>
    ''' Loads the picked row into the editor (not while the list is being loaded), only when the grid
    ''' moves to a different data row.
    ''' </summary>
    Private Sub ThiepNhan_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdDetail.AfterRowColChange
        If Me.IsNotFunction = False Then Exit Sub
        If Me.State = eSTATE.Adding Then Exit Sub
        ' A move within the same row only changes column, so TopRow stays equal; for example,
        ' going from row 3 col 1 to row 3 col 2 exits here.
        If e.OldRange.TopRow = e.NewRange.TopRow Then Exit Sub
        ' With one fixed row and no data rows, Count - 1 = 0 < 1, so an empty grid never reaches
        ' Rows(Row).
        If Me.grdDetail.Rows.Count - 1 < Me.grdDetail.Rows.Fixed Then Exit Sub
        With Me.DTNGACHLUONG
            ' The buffer is filled first because DisPlayHSL reads only the buffer, not the grid.
            .GetFromGridHSL(Me.grdDetail.Rows(Me.grdDetail.Row))
        End With
        DisPlayHSL()
    End Sub

#End Region

#Region "Form Methods"
    Private Sub DisPlayHSL()
        Me.cmbNgach.SelectedValue = Me.DTNGACHLUONG.ID_NGACH
        Me.cmbID_BAC_LUONG.SelectedValue = Me.DTNGACHLUONG.ID_BAC_LUONG
        txtHE_SO_LUONG.Value = Me.DTNGACHLUONG.HE_SO_LUONG

    End Sub

    Private Sub LoadHSL()
        ' 0 stands for no selection, the same value the validation treats as missing.
        Me.DTNGACHLUONG.ID_NGACH = CInt(IIf(Me.cmbNgach.SelectedIndex = -1, 0, Me.cmbNgach.SelectedValue))
        Me.DTNGACHLUONG.ID_BAC_LUONG = CInt(IIf(Me.cmbID_BAC_LUONG.SelectedIndex = -1, 0, Me.cmbID_BAC_LUONG.SelectedValue))
        Me.DTNGACHLUONG.HE_SO_LUONG = CDbl(IIf(Me.txtHE_SO_LUONG.ValueIsDbNull, 0, Me.txtHE_SO_LUONG.Value))

    End Sub

    Private Function Load_Data_To_DevelopSystem() As Boolean
        Dim fRet As Boolean, iErrorCount As Integer
        Dim chuoi As String
        Dim ObjectSender As Object
        iErrorCount = 0
        chuoi = ""
        ObjectSender = Nothing
        ' The ElseIf chain flags at most one combo per call, and the duplicate check runs only
        ' when both combos hold nonzero values.
        If Me.cmbID_BAC_LUONG.SelectedValue = 0 Then
            iErrorCount += 1
            Me.erHoSo.SetError(Me.cmbID_BAC_LUONG, "")
            If ObjectSender Is Nothing Then ObjectSender = Me.cmbID_BAC_LUONG
        ElseIf Me.cmbNgach.SelectedValue = 0 Then
            iErrorCount += 1
            Me.erHoSo.SetError(Me.cmbNgach, "")
            If ObjectSender Is Nothing Then ObjectSender = Me.cmbNgach
        ElseIf Me.DTNGACHLUONG.CheckExist(CInt(Me.cmbNgach.SelectedValue), CInt(Me.cmbID_BAC_LUONG.SelectedValue)) Then
            ' A duplicate scale and grade is an error when adding, or when a record other than the
            ' edited one holds the pair; an edited entry keeping its pair matches only its own record.
            If Me.State = eSTATE.Adding OrElse Me.DTNGACHLUONG.LoadTable_HSL(CInt(Me.cmbNgach.SelectedValue), CInt(Me.cmbID_BAC_LUONG.SelectedValue)).Select("ID_HE_SO_LUONG <> " & Me.DTNGACHLUONG.ID).Length > 0 Then
                iErrorCount += 1
                Me.erHoSo.SetError(Me.cmbID_BAC_LUONG, "")
                If ObjectSender Is Nothing Then ObjectSender = Me.cmbID_BAC_LUONG
            End If
        End If
        ' This check runs independently of the combo checks, so one call can count two errors
        ' while ObjectSender keeps the first flagged control.
        If Me.txtHE_SO_LUONG.Text = "" Then
            iErrorCount += 1
            Me.erHoSo.SetError(Me.txtHE_SO_LUONG, "")
            If ObjectSender Is Nothing Then ObjectSender = Me.txtHE_SO_LUONG
        Else
            ' The buffer gets the value even when an earlier check failed.
            Me.DTNGACHLUONG.HE_SO_LUONG = CDbl(Me.txtHE_SO_LUONG.Value)
        End If
        ' True only when every check passed.
        If iErrorCount > 0 Then
            If chuoi <> "" Then
                MessageBoxEx.Show("" & chuoi, MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            If Not ObjectSender Is Nothing Then
                CallByName(ObjectSender, "", CallType.Method)
            End If
            fRet = False
        Else
            fRet = True
        End If
        Return fRet
    End Function

#End Region

End Class
