Imports System.Runtime.CompilerServices

Partial Class SearchForm
    Inherits TELDARA.CoreLib.FormBase16

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridLineColor(target As Object, value As Color)
        DirectCast(target, TELDARA.Controls.BitsComboBox).GridLineColor = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridLineHorizontal(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.BitsComboBox).GridLineHorizontal = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetGridLineVertical(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.BitsComboBox).GridLineVertical = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBlueColor() As Color
        Return Color.Blue
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHighlightBorderColor(target As Object, value As Color)
        DirectCast(target, TELDARA.Controls.BitsComboBox).HighlightBorderColor = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetHighlightBorderOnMouseEvents(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.BitsComboBox).HighlightBorderOnMouseEvents = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetIsBusy(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.BitsComboBox).IsBusy = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetComboItems(target As Object) As Object
        Return DirectCast(target, ComboBox).Items
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddComboItemsRange(target As Object, value As Object)
        DirectCast(target, ComboBox.ObjectCollection).AddRange(DirectCast(value, Object()))
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLoadingType(target As Object, value As TELDARA.Controls.BitsComboBox.enmDataSourceType)
        DirectCast(target, TELDARA.Controls.BitsComboBox).LoadingType = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLockItem(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.BitsComboBox).LockItem = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetManagingFastMouseMoving(target As Object, value As Boolean)
        DirectCast(target, TELDARA.Controls.BitsComboBox).ManagingFastMouseMoving = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetManagingFastMouseMovingInterval(target As Object, value As Integer)
        DirectCast(target, TELDARA.Controls.BitsComboBox).ManagingFastMouseMovingInterval = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetNormalBorderColor(target As Object, value As Color)
        DirectCast(target, TELDARA.Controls.BitsComboBox).NormalBorderColor = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSelectedBits(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.BitsComboBox).SelectedBits = DirectCast(value, TELDARA.Controls.BitsComboItem)
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSelectedInfo(target As Object, value As Object)
        DirectCast(target, TELDARA.Controls.BitsComboBox).SelectedInfo = DirectCast(value, DataRow)
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelAutoSize(target As Object, value As Boolean)
        DirectCast(target, Label).AutoSize = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLabelText(target As Object, value As Object)
        DirectCast(target, Label).Text = DirectCast(value, String)
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDisplayMember(target As Object, value As Object)
        DirectCast(target, ListControl).DisplayMember = DirectCast(value, String)
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetValueMember(target As Object, value As Object)
        DirectCast(target, ListControl).ValueMember = DirectCast(value, String)
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOpttatca_GD(target As Object) As Object
        Return DirectCast(target, SearchForm).opttatca_GD
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOptChua_GD(target As Object) As Object
        Return DirectCast(target, SearchForm).optChua_GD
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOptCo_GD(target As Object) As Object
        Return DirectCast(target, SearchForm).optCo_GD
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioChecked(target As Object, value As Boolean)
        DirectCast(target, RadioButton).Checked = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetRadioTabStop(target As Object, value As Boolean)
        DirectCast(target, RadioButton).TabStop = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetAllowSpinLoop(target As Object, value As Boolean)
        DirectCast(target, C1.Win.C1Input.C1DateEdit).AllowSpinLoop = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetEmptyAsNull(target As Object, value As Boolean)
        DirectCast(target, C1.Win.C1Input.C1TextBox).EmptyAsNull = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetDateFormatType(target As Object, value As C1.Win.C1Input.FormatTypeEnum)
        DirectCast(target, C1.Win.C1Input.C1DateEdit).FormatType = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetImagePadding(target As Object, value As System.Windows.Forms.Padding)
        DirectCast(target, C1.Win.C1Input.C1DropDownControl).ImagePadding = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetImageTransparentColor(target As Object, value As Color)
        DirectCast(target, C1.Win.C1Input.C1DropDownControl).ImageTransparentColor = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxTag(target As Object, value As Object)
        DirectCast(target, C1.Win.C1Input.C1TextBox).Tag = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetVisibleButtons(target As Object, value As C1.Win.C1Input.DropDownControlButtonFlags)
        DirectCast(target, C1.Win.C1Input.C1DropDownControl).VisibleButtons = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOptTatca_GT(target As Object) As Object
        Return DirectCast(target, SearchForm).optTatca_GT
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOptNu(target As Object) As Object
        Return DirectCast(target, SearchForm).optNu
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOptNam(target As Object) As Object
        Return DirectCast(target, SearchForm).optNam
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtDI_CHI_QQ(target As Object) As Object
        Return DirectCast(target, SearchForm).txtDI_CHI_QQ
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel46(target As Object) As Object
        Return DirectCast(target, SearchForm).Label46
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbhuyen_qq(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbhuyen_qq
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel55(target As Object) As Object
        Return DirectCast(target, SearchForm).Label55
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbTinh_qq(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbTinh_qq
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel54(target As Object) As Object
        Return DirectCast(target, SearchForm).Label54
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtDI_CHI_TT(target As Object) As Object
        Return DirectCast(target, SearchForm).txtDI_CHI_TT
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel45(target As Object) As Object
        Return DirectCast(target, SearchForm).Label45
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbTinh_tt(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbTinh_tt
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbHuyen_tt(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbHuyen_tt
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel59(target As Object) As Object
        Return DirectCast(target, SearchForm).Label59
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel60(target As Object) As Object
        Return DirectCast(target, SearchForm).Label60
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtThongTin(target As Object) As Object
        Return DirectCast(target, SearchForm).txtThongTin
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel50(target As Object) As Object
        Return DirectCast(target, SearchForm).Label50
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHoneydewColor() As Color
        Return Color.Honeydew
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_QLNN(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_QLNN
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel26(target As Object) As Object
        Return DirectCast(target, SearchForm).Label26
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_CTRI(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_CTRI
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel25(target As Object) As Object
        Return DirectCast(target, SearchForm).Label25
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_KLUAT(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_KLUAT
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel24(target As Object) As Object
        Return DirectCast(target, SearchForm).Label24
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_DDUC(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_DDUC
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel23(target As Object) As Object
        Return DirectCast(target, SearchForm).Label23
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_THOC(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_THOC
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel22(target As Object) As Object
        Return DirectCast(target, SearchForm).Label22
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_LHDT(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_LHDT
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel21(target As Object) As Object
        Return DirectCast(target, SearchForm).Label21
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtNam_TN(target As Object) As Object
        Return DirectCast(target, SearchForm).txtNam_TN
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel20(target As Object) As Object
        Return DirectCast(target, SearchForm).Label20
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_TDTAO(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_TDTAO
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel18(target As Object) As Object
        Return DirectCast(target, SearchForm).Label18
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_CBAC(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_CBAC
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel17(target As Object) As Object
        Return DirectCast(target, SearchForm).Label17
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_CMON(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_CMON
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel16(target As Object) As Object
        Return DirectCast(target, SearchForm).Label16
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_HDT(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_HDT
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel15(target As Object) As Object
        Return DirectCast(target, SearchForm).Label15
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_NNGU(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_NNGU
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel14(target As Object) As Object
        Return DirectCast(target, SearchForm).Label14
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_VHOA(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_VHOA
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel13(target As Object) As Object
        Return DirectCast(target, SearchForm).Label13
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_TPBT(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_TPBT
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel12(target As Object) As Object
        Return DirectCast(target, SearchForm).Label12
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbID_TPGD(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbID_TPGD
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel11(target As Object) As Object
        Return DirectCast(target, SearchForm).Label11
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbOPR_NGAY_XUAT_NGU(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbOPR_NGAY_XUAT_NGU
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbOPR_NGAY_NHAP_NGU(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbOPR_NGAY_NHAP_NGU
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel41(target As Object) As Object
        Return DirectCast(target, SearchForm).Label41
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtLy_do_XNgu(target As Object) As Object
        Return DirectCast(target, SearchForm).txtLy_do_XNgu
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel73(target As Object) As Object
        Return DirectCast(target, SearchForm).Label73
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel74(target As Object) As Object
        Return DirectCast(target, SearchForm).Label74
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlLightLightColor() As Color
        Return SystemColors.ControlLightLight
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetC1TextBoxBackColor(target As Object, value As Color)
        DirectCast(target, C1.Win.C1Input.C1TextBox).BackColor = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxBaseBackColor(target As Object, value As Color)
        DirectCast(target, TextBoxBase).BackColor = value
    End Sub
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbOPR_NGAY_VAO_DOAN(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbOPR_NGAY_VAO_DOAN
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtNoi_Vdoan(target As Object) As Object
        Return DirectCast(target, SearchForm).txtNoi_Vdoan
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel29(target As Object) As Object
        Return DirectCast(target, SearchForm).Label29
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel30(target As Object) As Object
        Return DirectCast(target, SearchForm).Label30
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbOPR_NGAY_VAODANG_CT(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbOPR_NGAY_VAODANG_CT
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbOPR_NGAY_VAODANG_DB(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbOPR_NGAY_VAODANG_DB
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtChi_BDang(target As Object) As Object
        Return DirectCast(target, SearchForm).txtChi_BDang
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel72(target As Object) As Object
        Return DirectCast(target, SearchForm).Label72
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtNoi_VDang(target As Object) As Object
        Return DirectCast(target, SearchForm).txtNoi_VDang
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel71(target As Object) As Object
        Return DirectCast(target, SearchForm).Label71
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel27(target As Object) As Object
        Return DirectCast(target, SearchForm).Label27
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel28(target As Object) As Object
        Return DirectCast(target, SearchForm).Label28
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChkChinhXac_Sau(target As Object) As Object
        Return DirectCast(target, SearchForm).chkChinhXac_Sau
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChkChinhXac_Truoc(target As Object) As Object
        Return DirectCast(target, SearchForm).chkChinhXac_Truoc
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLstConditions(target As Object) As Object
        Return DirectCast(target, SearchForm).lstConditions
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtDK(target As Object) As Object
        Return DirectCast(target, SearchForm).txtDK
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtValue2(target As Object) As Object
        Return DirectCast(target, SearchForm).txtValue2
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTxtValue1(target As Object) As Object
        Return DirectCast(target, SearchForm).txtValue1
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbAddConditional(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbAddConditional
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbFOprName(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbFOprName
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCmbFName(target As Object) As Object
        Return DirectCast(target, SearchForm).cmbFName
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel40(target As Object) As Object
        Return DirectCast(target, SearchForm).Label40
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel39(target As Object) As Object
        Return DirectCast(target, SearchForm).Label39
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel38(target As Object) As Object
        Return DirectCast(target, SearchForm).Label38
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel35(target As Object) As Object
        Return DirectCast(target, SearchForm).Label35
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel42(target As Object) As Object
        Return DirectCast(target, SearchForm).Label42
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLabel34(target As Object) As Object
        Return DirectCast(target, SearchForm).Label34
    End Function
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLblDieu_kien(target As Object) As Object
        Return DirectCast(target, SearchForm).lblDieu_kien
    End Function
End Class
