' Passes opposite Setup_EnableControls flags to two groups of form controls, depending on whether
' the form's TinhTrang state is add or edit.
#Region " Imports "
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1List
Imports System.Data.SqlClient
Imports TELDARA.CoreLib.Utility
#End Region
Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Reads only TinhTrang, so the control settings match whatever state the form holds when this
    ''' is called.
    ''' </summary>
    Private Sub UpdateUIStatus()
        ' Add and edit share one branch; every other state goes to Else.
        If Me.TinhTrang = enmFormState.fsAdd Or Me.TinhTrang = enmFormState.fsEdit Then
            Me.Setup_EnableControls(False, _
                                    Me.txt_Ngay_PV_KTu(), _
                                    Me.cmbNoi_GioiThieu(), _
                                    Me.cmbLoai_NhanVien)
            ' This group always gets the opposite flag to the group above.
            Me.Setup_EnableControls(True, _
                                    Me.txtSoQuyetDinh(), _
                                    Me.cmbLyDo_Nghi())
        Else
            ' Outside add or edit, any text in txtSoQuyetDinh is discarded before its group's flag
            ' is switched.
            Me.txtSoQuyetDinh.Clear()
            Me.Setup_EnableControls(True, _
                                    Me.txt_Ngay_PV_KTu(), _
                                    Me.cmbNoi_GioiThieu(), _
                                    Me.cmbLoai_NhanVien)
            Me.Setup_EnableControls(False, _
                                    Me.txtSoQuyetDinh(), _
                                    Me.cmbLyDo_Nghi())
        End If
    End Sub

End Class
