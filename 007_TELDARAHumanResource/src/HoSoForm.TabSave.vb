' Save, cancel, close and photo handlers for the tabs of an employee record form. c1DTInd_Save
' looks at the selected tab's name and calls that tab's save function. Each save function catches
' its own exceptions, shows the message, and returns a Boolean. Only a True result leads to the
' confirmation message, a reset of FormStatus to 0, and the SetTabState refresh. The m_bEdit and
' m_id fields are state shared across saves, and c1tpgThongtin_khac_Save uses them to choose
' between adding and updating records. CaptureToolStripMenuItem_Click loads a picture into
' PicImage2 and txtPath, and SaveAnhThe later reads both of them.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports System.IO

Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' When False, the next non-empty salary change is added. When True, bit2QTrTangGiamLuong is
    ''' saved with m_idTangGiamLuong as its ID.
    ''' </summary>
    Dim m_bEditTangGiamLuong As Boolean
    ''' <summary>
    ''' This flag decides between adding and updating an allowance, in the same way that
    ''' m_bEditTangGiamLuong does for salary changes.
    ''' </summary>
    Dim m_bEditPhuCap As Boolean
    Dim m_idPhuCap As Integer
    Dim m_idTangGiamLuong As Integer
    ''' <summary>
    ''' This is the ID written into bit2QTrHDLD.ID_QTHDLD before an existing contract record is
    ''' saved.
    ''' </summary>
    Dim m_idHDLD As Integer
    ''' <summary>
    ''' It returns True only when ExecuteInsertSQL reports more than zero rows. If the grid has no
    ''' changes, liResult stays 0, so the result is False and no success message is shown.
    ''' </summary>
    Public Function c1tpgQHGD_Save() As Boolean
        Try
            Dim liResult As Integer = 0
            Dim idx As Integer
            Dim dt As DataTable = CType(c1FG_QTrHDLD.DataSource, DataTable)
            ' Committing the grid's pending edit first ensures that a row still being typed is
            ' counted by GetChanges and sent to the insert.
            Me.BindingContext(dt).EndCurrentEdit()
            If dt.GetChanges() IsNot Nothing Then
                For idx = 0 To dt.Rows.Count - 1
                    ' Only newly added rows are stamped with the current employee's ID, and rows
                    ' that were already there keep their values.
                    If dt.Rows(idx).RowState = DataRowState.Added Then
                        dt.Rows(idx)("ID_NhanVien") = m_ID_DT
                    End If
                Next
                liResult = CommonLib.ExecuteInsertSQL("QuaTrinhHDLD", dt, Nothing)
            End If
            If liResult > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Messenger.ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return False
        End Try
    End Function

    Public Function c1tpgSoyeu_Save() As Boolean
        Try
            GetDataSoYeu(m_ID_DT)
            If Not HRM_SoYeu.Exist(m_ID_DT) Then
                HRM_SoYeu.Add()
            Else
                HRM_SoYeu.Save()
            End If
        Catch ex As Exception
            Messenger.ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return False
        End Try
        Return True
    End Function

    Public Function c1tpgThongtin_khac_Save() As Boolean
        Try
            ' Outside Add or Edit state, nothing is written, ErrorProvider1 is cleared, and the
            ' function returns True.
            If FormStatus = enmFormState.fsEdit Or FormStatus = enmFormState.fsAdd Then
                ' CheckBHXH must pass before any record is gathered or written.
                If Not CheckBHXH() Then Return False
                GetDataBHXH(m_ID_DT)
                GetDataTangGiamLuong(m_ID_DT)
                GetDataPhuCap(m_ID_DT)
                GetDataHDLD(m_ID_DT)

                ' Whether the insurance record is added or updated depends on whether its own
                ' ID_BHXH already exists.
                If bit2NhanSuBHXH.Exist(bit2NhanSuBHXH.ID_BHXH) Then
                    bit2NhanSuBHXH.Save()
                Else
                    bit2NhanSuBHXH.Add()
                End If

                ' On the first save, a salary change is added only if IsEmptyTangGiamLuong reports
                ' that data was entered, and the coefficient is then required. Setting the flag
                ' after Add makes a later save in the same session update the record instead of
                ' adding it again.
                If Not m_bEditTangGiamLuong Then
                    If Not IsEmptyTangGiamLuong() Then
                        If c1NumHeSoLuong.ValueIsDbNull Then
                            CommonLib.SetErrorProvider(c1NumHeSoLuong, ErrorProvider1, "ERR_TangGiamLuong", ErrorIconAlignment.MiddleLeft)
                            Messenger.Show("ZC00035", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                            c1NumHeSoLuong.Focus()
                            Return False
                        End If
                        bit2QTrTangGiamLuong.Add()
                        m_bEditTangGiamLuong = True
                    End If
                Else
                    ' Once the salary change exists, the coefficient is required on every save,
                    ' even if the other fields are blank.
                    If c1NumHeSoLuong.ValueIsDbNull Then
                        CommonLib.SetErrorProvider(c1NumHeSoLuong, ErrorProvider1, "ERR_TangGiamLuong", ErrorIconAlignment.MiddleLeft)
                        Messenger.Show("ZC00035", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                        c1NumHeSoLuong.Focus()
                        Return False
                    End If
                    bit2QTrTangGiamLuong.ID = m_idTangGiamLuong
                    bit2QTrTangGiamLuong.Save()
                End If

                ' Allowances follow the same add-then-update pattern, with c1NumPhuCap as the
                ' required amount.
                If Not m_bEditPhuCap Then
                    If Not IsEmptyPhuCap() Then
                        If c1NumPhuCap.ValueIsDbNull Then
                            CommonLib.SetErrorProvider(c1NumPhuCap, ErrorProvider1, "ERR_PhuCap", ErrorIconAlignment.MiddleLeft)
                            Messenger.Show("ZC00015", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                            c1NumPhuCap.Focus()
                            Return False
                        End If
                        bit2QTrPhuCap.Add()
                        m_bEditPhuCap = True
                    End If
                Else
                    If c1NumPhuCap.ValueIsDbNull Then
                        CommonLib.SetErrorProvider(c1NumPhuCap, ErrorProvider1, "ERR_PhuCap", ErrorIconAlignment.MiddleLeft)
                        Messenger.Show("ZC00015", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                        c1NumPhuCap.Focus()
                        Return False
                    End If
                    bit2QTrPhuCap.ID = m_idPhuCap
                    bit2QTrPhuCap.Save()
                End If

                ' A zero ID_QTHDLD means no contract record exists yet, so a non-empty contract is
                ' checked and added. Any other value means the contract is checked and then
                ' updated using m_idHDLD.
                If bit2QTrHDLD.ID_QTHDLD = 0 Then
                    If Not IsEmptyHDLD() Then
                        ' The insurance, salary and allowance records above are already written
                        ' when this check runs, so a False result here can follow partial saves.
                        If Not CheckHDLD() Then Return False
                        bit2QTrHDLD.Add()
                    End If
                Else
                    If Not CheckHDLD() Then Return False
                    bit2QTrHDLD.ID_QTHDLD = m_idHDLD
                    bit2QTrHDLD.Save()
                End If
            End If
            ErrorProvider1.Clear()
        Catch ex As Exception
            Messenger.ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Return False
        End Try

        Return True
    End Function


    Private Sub c1DTInd_Save(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bSaveSuccess As Boolean = False
        ' If the selected tab is not one of the four listed, bSaveSuccess stays False and the
        ' method exits without any feedback.
        Select Case tabCtrlMain.SelectedTab.Name
            Case tpgLyLich.Name
                bSaveSuccess = c1tpgLylich_Save()
            Case tpgQHGD.Name
                bSaveSuccess = c1tpgQHGD_Save()
            Case tpgSoYeu.Name
                bSaveSuccess = c1tpgSoyeu_Save()
            Case tpgThongTinKhac.Name
                bSaveSuccess = c1tpgThongtin_khac_Save()
        End Select
        If Not bSaveSuccess Then Exit Sub
        Messenger.ShowMessage("ZC00125", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ErrorProvider1.Clear()
        ToolBarMain.SetButtonState(15)
        ' FormStatus 0 is also the state in which CaptureToolStripMenuItem_Click refuses to pick a
        ' photo.
        FormStatus = 0
        SetTabState(tabCtrlMain.SelectedTab.Name)
    End Sub


    Private Sub c1DTInd_Cancel(ByVal sender As Object, ByVal e As System.EventArgs)
        If FormStatus = enmFormState.fsAdd Or FormStatus = enmFormState.fsEdit Then
            ' Cancelling happens only after a Yes answer. It then re-runs the tab change handler
            ' and SetTabState for the current tab.
            If Messenger.Show(FormText.XacNhan, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            ErrorProvider1.Clear()
            FormStatus = 0
            tabCtrlMain_SelectedIndexChanged(tabCtrlMain, New System.EventArgs())
            SetTabState(tabCtrlMain.SelectedTab.Name)
        End If
    End Sub


    Private Sub c1DTInd_Close(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' If txtPath is blank, nothing is saved. Otherwise the image currently shown in PicImage2 is
    ''' encoded and stored together with the path, and Exist decides between Add and Save.
    ''' </summary>
    Private Sub SaveAnhThe(ByVal idNhanVien As Integer)
        Dim _msTemp As MemoryStream
        Dim _imgBuff() As Byte
        Dim _bit2AnhThe As bit2NhanSuAnhThe
        If txtPath.Text.Trim = "" Then Exit Sub
        ' CheckFileName receives the path split at every "." character.
        CommonLib.CheckFileName(Split(txtPath.Text, ".", -1, CompareMethod.Binary))
        _msTemp = New MemoryStream
        ' The image is encoded in its own RawFormat, so its bytes keep the format of the loaded
        ' file instead of being converted.
        PicImage2.Image.Save(_msTemp, PicImage2.Image.RawFormat)
        _imgBuff = _msTemp.ToArray()
        _msTemp.Close()
        ' A new bit2NhanSuAnhThe replaces the form's field on every call, so no data from a
        ' previous photo save carries over.
        Me.bit2NhanSuAnhThe = New bit2NhanSuAnhThe
        _bit2AnhThe = Me.bit2NhanSuAnhThe
        _bit2AnhThe.ID_NhanVien = idNhanVien
        _bit2AnhThe.DuongDan = txtPath.Text.Trim
        _bit2AnhThe.HinhAnh = _imgBuff
        If Not _bit2AnhThe.Exist(idNhanVien) Then
            _bit2AnhThe.Add()
        Else
            _bit2AnhThe.Save()
        End If
        _bit2AnhThe = Nothing
    End Sub


    Private Sub CaptureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Photos can be changed only while the form is in an add or edit state.
        If FormStatus = 0 Then Exit Sub
        With OpenFileDialog1
            .Title = "Select image"
            .Filter = "JPEG Files|*.jpg|Bitmap Files|*.bmp|All Files|*.*"
            ' FilterIndex is 1-based, so the dialog opens with the Bitmap Files filter selected.
            .FilterIndex = 2
        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Choosing the same file that is already in txtPath leaves the picture untouched.
            If Trim(OpenFileDialog1.FileName) <> "" And txtPath.Text.Trim <> OpenFileDialog1.FileName.Trim Then
                With PicImage2
                    Dim oldImage As Image = .Image
                    .Image = Image.FromFile(OpenFileDialog1.FileName)
                    ' The previous image is disposed only after the new one is assigned, so the
                    ' PictureBox never holds a disposed image.
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                    .SizeMode = PictureBoxSizeMode.StretchImage
                    .BorderStyle = BorderStyle.Fixed3D
                End With
                ' txtPath is set last because SaveAnhThe treats a non-blank path as the sign that
                ' PicImage2 holds a photo to store.
                txtPath.Text = OpenFileDialog1.FileName
            End If
        End If
    End Sub


End Class
