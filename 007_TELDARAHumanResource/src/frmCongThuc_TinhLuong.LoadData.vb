' Switches the formula screen between view and input modes and moves the formula text and date
' between the shared m_objCongThuc_TinhLuong_Main object and the controls. Load_Data stores the
' state, fills the controls via Load_toForm, then toggles buttons and grids; Load_toData copies
' edits back, so that object must be set first.
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports C1.Win.C1Input

Partial Public Class frmCongThuc_TinhLuong
    Inherits TELDARA.CoreLib.FormBase16

    Private m_objCongThuc_TinhLuong_Main As clsHRM_CongThuc_TinhLuong_Main
    Private m_dtb As DataTable

    ''' <summary>
    ''' e is a cFormState value, stored before Load_toForm so the mode checks below read the new
    ''' state.
    ''' </summary>
    Private Sub Load_Data(ByVal e As Integer)

        Me.FormState = e

        Load_toForm()

        If Me.FormState = cFormState.Insert Or Me.FormState = cFormState.Edit Then
            B_Display_Input_Mode(Me, False, btnThem, btnSua, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            B_Display_Input_Mode(Me, True, btnLuu, btnHuy, btnKiemTra, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            txtCongThuc.Enabled = True
            btnThamSo.Enabled = True
            c1dNGAY_LAP.ReadOnly = False

            txtCongThuc.Focus()

            ' An empty table gets one blank row so input mode starts with a row to edit; m_dtb
            ' must already exist here.
            If m_dtb.Rows.Count <= 0 Then
                m_dtb.Rows.Add(m_dtb.NewRow())
            End If

            grdThamSo.AllowEditing = True
            grdData.Enabled = False
        Else
            btnDong.Select()

            B_Display_Input_Mode(Me, True, btnThem, btnSua, btnXoa, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            B_Display_Input_Mode(Me, False, btnLuu, btnHuy, btnKiemTra, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            txtCongThuc.Enabled = False
            btnThamSo.Enabled = True
            c1dNGAY_LAP.ReadOnly = False

            grdThamSo.AllowEditing = False
            grdData.Enabled = True
        End If

    End Sub

    Private Sub Load_toForm()

        txtCongThuc.Text = m_objCongThuc_TinhLuong_Main.CongThuc
        c1dNGAY_LAP.Value = m_objCongThuc_TinhLuong_Main.NgayThucHien

    End Sub

    Private Sub Load_toData()

        m_objCongThuc_TinhLuong_Main.CongThuc = CStr(IIf(txtCongThuc.Text = "", "", txtCongThuc.Text))
        ' An empty date control is stored as DateTime.MinValue rather than a null.
        m_objCongThuc_TinhLuong_Main.NgayThucHien = CDate(If(c1dNGAY_LAP.ValueIsDbNull, DateTime.MinValue, CDate(c1dNGAY_LAP.Value)))

    End Sub

End Class
