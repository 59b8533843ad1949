' Fills employee fields on the leave-history form for the employee id in m_ID_DT, and switches the
' form between an editing layout and a browsing layout. Each loader returns early when m_ID_DT is
' 0, calls a data-layer object, and writes the first result row into text boxes or a date picker.
' ControlBase changes the buttons, grids and detail inputs together. HienThiThongTin copies one
' grid row into the shared _qtNghiPhepController field.
Imports TELDARA.CoreLib
Imports TELDARA.Common
Imports TELDARA.CoreSystem

Partial Public Class QuaTrinhNghiPhepForm
	Inherits FormBase16

#Region "Declare - Khai báo"
	''' <summary>
	''' HienThiThongTin rebuilds this on every call, so it holds only the last row copied.
	''' </summary>
	Private _qtNghiPhepController As bit2NhanSuNgayPhep
#End Region

#Region "Load Dữ liệu - Hiển thị"
	Private Sub Load_InforNS()
		Dim dtNgayPhep As DataTable
		Dim dtBHXH As DataTable
		Dim soNam As Integer
		Dim soThang As Integer

		If m_ID_DT = 0 Then Return
		dtNgayPhep = New bit2NhanSuNgayPhep().LoadFunc_NamCT(m_ID_DT)
		dtBHXH = New bit2QTrBHXH().LoadTable_QTrBHXH(m_ID_DT)
		If dtNgayPhep.Rows.Count = 0 Then
			Tb_TongSoNgayPhep.Text = "0"
			Tb_SoThangBHXH.Text = "0"
			Return
		End If
		' When no insurance rows come back, both text boxes keep whatever they showed before.
		If dtBHXH IsNot Nothing AndAlso dtBHXH.Rows.Count <> 0 Then
			' Each insurance row counts as one month, so 27 rows give soNam = 2 and soThang = 3.
			soNam = dtBHXH.Rows.Count \ 12
			soThang = dtBHXH.Rows.Count - soNam * 12
			If Not IsDBNull(dtNgayPhep.Rows(0)("SoNgayPhepNam")) Then
				If dtNgayPhep.Rows(0)("SoNgayPhepNam") <> 0 Then
					' The whole years are added to the yearly leave days. A stored 0 stays 0 and
					' gets no bonus, and a null leaves the box unchanged.
					Tb_TongSoNgayPhep.Text = CStr(CInt(dtNgayPhep.Rows(0)("SoNgayPhepNam")) + soNam)
				Else
					Tb_TongSoNgayPhep.Text = "0"
				End If
			End If
			If Not IsDBNull(dtNgayPhep.Rows(0)("SoThangPhep")) Then
				If dtNgayPhep.Rows(0)("SoThangPhep") <> 0 Then
					' The leftover months are added to SoThangPhep by the same rules.
					Tb_SoThangBHXH.Text = CStr(CInt(dtNgayPhep.Rows(0)("SoThangPhep")) + soThang)
				Else
					Tb_SoThangBHXH.Text = "0"
				End If
			End If
		End If
	End Sub

	Private Sub LoadHSLuong()
		If (m_ID_DT = 0) Then Return
		Dim bOrg = New bit2NhanSuBHXH
		Dim data = bOrg.Load_HSLuong(m_ID_DT)
		If (data.Rows.Count > 0) Then
			Tb_HeSoLuong.Text = (data.Rows(0).Item("HeSoLuong")).ToString
		Else
			Tb_HeSoLuong.Text = ""
		End If
	End Sub
	Private Sub NgayVaoLamd()
		If (m_ID_DT = 0) Then Return
		Dim bOrg = New bit2NhanSuBHXH
		Dim data = bOrg.Load_NgayVaoLam(m_ID_DT)
		If (data.Rows.Count > 0) Then
			Dte_NgayVaoLam.Value = CDate(data.Rows(0).Item("NgayVaoLam"))
		Else
			Dte_NgayVaoLam.Value = ""
		End If
	End Sub

#End Region

#Region "Event's Controls"

	Public Sub Clear()
		Dim i As Integer
		' Starts at row 1, so row 0 is left untouched. Hidden rows are shown again and their cell
		' styles removed.
		For i = 1 To C1NSNghiPhep.Rows.Count - 1
			If Not C1NSNghiPhep.Rows(i).Visible Then
				C1NSNghiPhep.Rows(i).Visible = True
			End If
			C1NSNghiPhep.Rows(i).Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
		Next i
	End Sub

#End Region

#Region "Subs - Functions"

	Private Sub ControlBase(ByVal type As Integer)
		ControlToolBar(type)
		' Modes 21 and 31 turn on the editing layout. Any other mode restores the read-only layout
		' and clears validation errors.
		If Me.Mode = 21 Or Me.Mode = 31 Then
			Btn_Them.Enabled = False
			Btn_Xoa.Enabled = False
			C1NSNghiPhep.AllowEditing = True
			C1NSNghiPhep.AllowAddNew = True
			C1FlexChiTiet.AllowEditing = True
			C1FlexChiTiet.AllowAddNew = True
			C1NSNghiPhep.Focus()
			' Places the cursor two columns past the fixed columns in the current row.
			C1NSNghiPhep.Select(C1NSNghiPhep.Row, C1NSNghiPhep.Cols.Fixed + 2)
			SetEnableControls(False, Tb_SoPhuLuc, Tb_NgayHieuLucPL, Ddtb_CoDuyetDK)
			SetEnableControls(True, Tb_SoNgayPhepCongThem, Tb_GhiChu)
		Else
			Btn_Them.Enabled = True
			Btn_Xoa.Enabled = True
			C1NSNghiPhep.AllowEditing = False
			C1NSNghiPhep.AllowAddNew = False
			C1FlexChiTiet.AllowEditing = False
			C1FlexChiTiet.AllowAddNew = False
			ErrorProvider1.Clear()
			SetEnableControls(True, Tb_SoPhuLuc, Tb_NgayHieuLucPL, Ddtb_CoDuyetDK)
			SetEnableControls(False, Tb_SoNgayPhepCongThem, Tb_GhiChu)
		End If
	End Sub

	Private Sub HienThiThongTin(rFlex As Integer, idDT As Integer)
		_qtNghiPhepController = New bit2NhanSuNgayPhep()
		' Errors while reading cells are logged and not rethrown, so the controller may be left
		' partly filled.
		Try
			With _qtNghiPhepController
				.ID_DT = idDT
				.Loai = C1NSNghiPhep(rFlex, "Loai")
				.SoNgayPhepCongThem = C1NSNghiPhep(rFlex, "SoNgayPhepCongThem")
				.GhiChu = C1NSNghiPhep(rFlex, "GhiChu")
			End With
		Catch ex As Exception
			Utilities.Class_LogHelperEx.GetInFor().Logger.Error(ex)
		End Try
	End Sub

#End Region

End Class
