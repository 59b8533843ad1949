' Validates the employee record form, drives cascading combo boxes, and saves a health record for
' an employee ID. KiemTraDuLieu checks the required text boxes and, in add or edit mode, asks
' bit2NhanSuHoSo whether the employee code or record number is already taken. Each combo handler
' refills its dependent combo through _Functions.LoadCbo, keyed on the parent's selected value.
' All four handlers do nothing while _IsLoadded is False. LuuSucKhoe builds a bit2NhanSuSucKhoe
' from the health text boxes and updates or inserts it depending on whether a row for the ID
' exists.
Imports TELDARA.CoreLib
Imports TELDARA.Report.Common
Imports TELDARA.Extensions
Imports TELDARA.ExcelHelper
Imports System.Net.Mime.MediaTypeNames
Imports C1.Win.C1FlexGrid

Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    Private _IsLoadded As Boolean
    Private _Functions As ThongKeNhanSu

    ''' <summary>
    ''' Counts failed checks in i and joins messages in o, returning True only when i stays 0. Every
    ''' failure sets an error icon and takes focus, so the last failing check in source order keeps
    ''' focus; with blank record number and name, i is 2 and txtHoTen ends focused.
    ''' </summary>
    Private Function KiemTraDuLieu() As Boolean
        Dim e As Boolean
        Dim i As Integer
        Dim o As String
        o = ""
        i = 0
        If Trim(txtSoHoSo.Text) = "" Then
            i += 1
            SetErrorProvider(txtSoHoSo, ErrorProvider1, "", ErrorIconAlignment.MiddleLeft)
            txtSoHoSo.Focus()
            o = o & ""
        End If
        If Trim(txtMaNhanVien.Text) = "" Then
            i += 1
            SetErrorProvider(txtMaNhanVien, ErrorProvider1, "", ErrorIconAlignment.MiddleLeft)
            txtMaNhanVien.Focus()
            o = o & ""
        End If
        If Trim(txtHoTen.Text) = "" Then
            i += 1
            SetErrorProvider(txtHoTen, ErrorProvider1, "", ErrorIconAlignment.MiddleLeft)
            txtHoTen.Focus()
            o = o & ""
        End If
        ' Uniqueness is checked only in add or edit mode. Add mode passes 0 as the second argument
        ' and edit mode passes m_ID_DT.
        If Me.FormMode = enmFormState.fsAdd Then
            If bit2NhanSuHoSo.ExistExID(Trim(txtMaNhanVien.Text), 0) And Trim(txtMaNhanVien.Text) <> "" Then
                i += 1
                SetErrorProvider(txtMaNhanVien, ErrorProvider1, "" & Trim(txtMaNhanVien.Text) & "", ErrorIconAlignment.MiddleLeft)
                txtMaNhanVien.Focus()
                o = o & "" & Trim(txtMaNhanVien.Text) & ""
            End If
            If bit2NhanSuHoSo.ExistHOSO(Trim(txtSoHoSo.Text), 0) And Trim(txtSoHoSo.Text) <> "" Then
                i += 1
                SetErrorProvider(txtSoHoSo, ErrorProvider1, "" & Trim(txtSoHoSo.Text) & "", ErrorIconAlignment.MiddleLeft)
                txtSoHoSo.Focus()
                o = o & "" & Trim(txtSoHoSo.Text) & ""
            End If
        ElseIf Me.FormMode = enmFormState.fsEdit Then
            If Trim(txtMaNhanVien.Text) <> "" And bit2NhanSuHoSo.ExistExID(Trim(txtMaNhanVien.Text), m_ID_DT) Then
                i += 1
                SetErrorProvider(txtMaNhanVien, ErrorProvider1, "" & Trim(txtMaNhanVien.Text) & "", ErrorIconAlignment.MiddleLeft)
                txtMaNhanVien.Focus()
                o = o & "" & Trim(txtMaNhanVien.Text) & ""
            End If
            If Trim(txtSoHoSo.Text) <> "" And bit2NhanSuHoSo.ExistHOSO(Trim(txtSoHoSo.Text), m_ID_DT) Then
                i += 1
                SetErrorProvider(txtSoHoSo, ErrorProvider1, "" & Trim(txtSoHoSo.Text) & "", ErrorIconAlignment.MiddleLeft)
                txtSoHoSo.Focus()
                o = o & "" & Trim(txtSoHoSo.Text) & ""
            End If
        End If
        ' The result is False whenever any check failed, whether or not the message box is shown.
        If i > 0 Then
            If o <> "" Then
                MessageBoxEx.Show("" & o, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            e = False
        Else
            e = True
        End If
        Return e
    End Function

    ''' <summary>
    ''' Builds a two-level cascade from cboDonViQuanLy to cboKiHu to cboKiHuChiTiet.
    ''' </summary>
    Private Sub cboDonViQuanLy_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Not _IsLoadded Then Exit Sub
        With Me
            ' A selected value of 5 reloads cboKiHu with 5. A missing or non-numeric value reloads
            ' both lower levels with 0.
            If IsNumeric(CStr(.cboDonViQuanLy.SelectedValue)) Then
                _Functions.LoadCbo(.cboKiHu, "DVQL_ID", "ID", "VALUECOL", "NAME", CInt(.cboDonViQuanLy.SelectedValue))
            Else
                _Functions.LoadCbo(.cboKiHu, "DVQL_ID", "ID", "VALUECOL", "NAME", 0)
                _Functions.LoadCbo(.cboKiHuChiTiet, "KIHU_ID", "ID", "VALUECOL", "NAME", 0)
            End If
        End With
    End Sub

    Private Sub cboKiHu_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Not _IsLoadded Then Exit Sub
        With Me
            If IsNumeric(CStr(.cboKiHu.SelectedValue)) Then
                _Functions.LoadCbo(.cboKiHuChiTiet, "KIHU_ID", "ID", "VALUECOL", "NAME", CInt(.cboKiHu.SelectedValue))
            Else
                _Functions.LoadCbo(.cboKiHuChiTiet, "KIHU_ID", "ID", "VALUECOL", "NAME", 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Follows the same two-level pattern from cboNgoaiNgu to cboTinHoc to cboTinHocChiTiet, with
    ''' the same arguments as the cboDonViQuanLy cascade.
    ''' </summary>
    Private Sub cboNgoaiNgu_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Not _IsLoadded Then Exit Sub
        With Me
            If IsNumeric(CStr(.cboNgoaiNgu.SelectedValue)) Then
                _Functions.LoadCbo(.cboTinHoc, "DVQL_ID", "ID", "VALUECOL", "NAME", CInt(.cboNgoaiNgu.SelectedValue))
            Else
                _Functions.LoadCbo(.cboTinHoc, "DVQL_ID", "ID", "VALUECOL", "NAME", 0)
                _Functions.LoadCbo(.cboTinHocChiTiet, "KIHU_ID", "ID", "VALUECOL", "NAME", 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reloads only cboTinHocChiTiet. It uses 0 when nothing numeric is selected.
    ''' </summary>
    Private Sub cboTinHoc_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Not _IsLoadded Then Exit Sub
        With Me
            If IsNumeric(CStr(.cboTinHoc.SelectedValue)) Then
                _Functions.LoadCbo(.cboTinHocChiTiet, "KIHU_ID", "ID", "VALUECOL", "NAME", CInt(.cboTinHoc.SelectedValue))
            Else
                _Functions.LoadCbo(.cboTinHocChiTiet, "KIHU_ID", "ID", "VALUECOL", "NAME", 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Saves height, weight, blood group and health status for the given employee ID as one record.
    ''' </summary>
    Private Sub LuuSucKhoe(ID As Integer)
        Dim bitNhanSuSucKhoe As bit2NhanSuSucKhoe
        ' The sucKhoe field is replaced with a fresh instance even when the ID check below exits
        ' without saving.
        sucKhoe = New bit2NhanSuSucKhoe()
        If ID <= 0 Then Exit Sub
        bitNhanSuSucKhoe = sucKhoe
        bitNhanSuSucKhoe.id = ID
        ' A blank or non-numeric height or weight is stored as 0.
        If IsNumeric(Trim(txtChieuCao.Text)) Then
            ' The test uses trimmed text, but CDbl converts the raw text, which it also accepts
            ' with surrounding spaces; " 170.5 " gives 170.5.
            bitNhanSuSucKhoe.ChieuCao = CDbl(txtChieuCao.Text)
        Else
            bitNhanSuSucKhoe.ChieuCao = 0
        End If
        If IsNumeric(Trim(txtCanNang.Text)) Then
            bitNhanSuSucKhoe.CanNang = CDbl(txtCanNang.Text)
        Else
            bitNhanSuSucKhoe.CanNang = 0
        End If
        bitNhanSuSucKhoe.NhomMau = Trim(txtNhomMau.Text)
        bitNhanSuSucKhoe.TinhTrang = Trim(txtTinhTrangSucKhoe.Text)
        ' Exist(ID) chooses between Update and Insert, so calling this again for the same ID
        ' updates rather than duplicates.
        If bitNhanSuSucKhoe.Exist(ID) Then
            bitNhanSuSucKhoe.Update()
        Else
            bitNhanSuSucKhoe.Insert()
        End If
        ' Only the local is cleared here. The sucKhoe field still refers to the saved instance.
        bitNhanSuSucKhoe = Nothing
    End Sub
End Class
