' Shows a staff record's ID photo and fills a details grid on this personnel list form. The grid
' gets one row per column of a catalogue query's first row. The photo is loaded from the database
' by record ID, swapped for a user-picked file, saved back as bytes, or deleted after
' confirmation. Two tags carry state between these steps: picAnhThe.Tag marks what is stored, and
' txt_AnhThe.Tag marks the file the user chose, so saving writes only when the two differ.
' Handlers acting on the current record call GetCurrentID_DT first, then read bNhanSuHoSo.ID_DT.
Imports C1.Win.C1Command
Imports TELDARA.CoreLib
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid
Imports TELDARA.Report.Common
Imports TELDARA.Controls
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class DanhSachForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Supplies the catalogue table that Grid2_Header turns into grid rows.
    ''' </summary>
    Dim bNhanSu As New ThongTinNhanSuClass
    ''' <summary>
    ''' Holds the current record's ID_DT and TEN_DT, which the photo handlers read after calling
    ''' GetCurrentID_DT.
    ''' </summary>
    Dim bNhanSuHoSo As New bit2NhanSuHoSo

    ''' <summary>
    ''' Turns the first data row sideways: each column becomes a grid row named and captioned by the
    ''' column name, with its value in GiaTri. For example, columns MaNV and NgaySinh give two rows,
    ''' and the NgaySinh row gets the Grid_Header style because its type name matches Date's. An
    ''' empty table leaves only the fixed rows.
    ''' </summary>
    Private Sub Grid2_Header(ByVal ID_DM As Integer)
        Dim r As C1.Win.C1FlexGrid.Row
        Dim rge As C1.Win.C1FlexGrid.CellRange
        Dim dt As DataTable
        Try
            ' Drops earlier data rows so repeated calls replace the grid instead of appending to
            ' it.
            Me.G2.Rows.Count = Me.G2.Rows.Fixed
            dt = Me.bNhanSu.bGrid2_DanhMucSelect(ID_DM)
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Columns.Count - 1
                    r = Me.G2.Rows.Add()
                    r.Name = dt.Columns(i).ColumnName
                    r.Caption = dt.Columns(i).ColumnName
                    r("GiaTri") = dt.Rows(0)(i)
                    rge = Me.G2.GetCellRange(r.Index, Me.G2.Cols("GiaTri").Index)
                    If dt.Columns(i).DataType IsNot Nothing AndAlso dt.Columns(i).DataType.ToString() = GetType(Date).ToString() Then
                        rge.Style = Me.G2.Styles("Grid_Header")
                    Else
                        rge.Style = Me.G2.Styles("Grid_Header2")
                    End If
                Next
            End If
        Catch ex As Exception
            ' If the GiaTri column or a style is missing, the grid is left partly filled and the
            ' error text is shown.
            MyLib.ShowMsg(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only while the large picture is shown. It mirrors the small image, or the small box's
    ''' InitialImage when there is none. It then aligns the large picture's top with pnlThongTin and
    ''' its right edge with that panel's width.
    ''' </summary>
    Public Sub AnhThe_ShowActualSize()
        If Me.picAnhTheLon.Visible Then
            If Me.picAnhThe.Image IsNot Nothing Then
                Me.picAnhTheLon.Image = Me.picAnhThe.Image
            Else
                Me.picAnhTheLon.Image = Me.picAnhThe.InitialImage
            End If
            Me.picAnhTheLon.Top = Me.pnlThongTin.Top
            Me.picAnhTheLon.Left = Me.pnlThongTin.Width - Me.picAnhTheLon.Width
        End If
    End Sub
    Private Sub mnu_ChiTiet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.pnlChiTiet.Visible = sender.Checked
    End Sub
    ''' <summary>
    ''' Toggles the large picture and then refreshes its image and position. The best-fit handler
    ''' below only toggles, so it keeps whatever image and position the large picture last had.
    ''' </summary>
    Private Sub mnu_AnhThe_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.picAnhTheLon.Visible = Not Me.picAnhTheLon.Visible
        Me.AnhThe_ShowActualSize()
    End Sub
    Private Sub mnu_AnhThe_BestFit(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.picAnhTheLon.Visible = Not Me.picAnhTheLon.Visible
    End Sub
    Private Sub mnu_AnhThe_ZoomIn(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Places the large picture 5 pixels right of the photo group; does nothing while it is
        ' hidden.
        If Me.picAnhTheLon.Visible Then Me.picAnhTheLon.Left = Me.grpAnhThe.Right + 5
    End Sub
    Private Sub mnu_AnhThe_ZoomOut(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Pulls the large picture back to the small picture's right edge.
        If Me.picAnhTheLon.Visible Then Me.picAnhTheLon.Left = Me.picAnhThe.Right
    End Sub
    ''' <summary>
    ''' The photo panel follows the menu check. Checking reloads the current record's photo;
    ''' unchecking also hides the large picture.
    ''' </summary>
    Private Sub mnu_AnhThe_Show(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.pnlAnhThe.Visible = sender.Checked
        If sender.Checked Then
            Me.GetCurrentID_DT()
            Me.sAnhThe_Refresh(Me.bNhanSuHoSo.ID_DT)
        Else
            Me.picAnhTheLon.Visible = Me.pnlAnhThe.Visible
        End If
    End Sub

    Private Sub mnu_AnhThe_Browse(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim f As OpenFileDialog = New OpenFileDialog
            f.Filter = "*.jpg*|*.jpg|*.png*|*.png"
            f.FilterIndex = 3
            If f.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If f.FileName <> "" Then
                    Dim old As Image = Me.picAnhThe.Image
                    ' Reading the bytes first means the image does not keep the file open. The
                    ' memory stream stays undisposed because Image.FromStream needs its stream for
                    ' the image's lifetime.
                    Me.picAnhThe.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(f.FileName)))
                    ' Repoints the large picture before the old image is disposed, so it never
                    ' shows a disposed image.
                    If Me.picAnhTheLon.Image Is old Then Me.picAnhTheLon.Image = Me.picAnhThe.Image
                    If old IsNot Nothing Then old.Dispose()
                    ' The chosen path marks an unsaved change for sAnhThe_Addnew.
                    Me.txt_AnhThe.Tag = f.FileName
                End If
            End If
        Catch ex As Exception
            MyLib.ShowMsg(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only when a file path was chosen and it differs from picAnhThe.Tag. The image is
    ''' re-encoded in its own format, then updated if a row exists for the ID and inserted
    ''' otherwise. Setting picAnhThe.Tag to the path afterwards makes a second save a no-op. For
    ''' example, browsing photo.jpg and saving writes once; saving again finds equal tags and skips.
    ''' </summary>
    Private Sub sAnhThe_Addnew(ByVal ID_NhanSu As Integer)
        Dim s As IO.MemoryStream
        Dim b() As Byte
        Dim objbit2NhanSuAnhThe As bit2NhanSuAnhThe
        If Not DataHelper.IsEmpty(ID_NhanSu) Then
            Try
                ' Appending "" turns a Nothing tag into an empty string, so "no file chosen" skips
                ' the save.
                Dim FileName As String = Me.txt_AnhThe.Tag & ""
                If FileName <> "" Then
                    If FileName <> Me.picAnhThe.Tag & "" Then
                        s = New IO.MemoryStream()
                        Me.picAnhThe.Image.Save(s, Me.picAnhThe.Image.RawFormat)
                        b = s.ToArray()
                        s.Dispose()
                        objbit2NhanSuAnhThe = New bit2NhanSuAnhThe
                        objbit2NhanSuAnhThe.ID_NhanSu = ID_NhanSu
                        objbit2NhanSuAnhThe.TenFile = IO.Path.GetFileName(FileName)
                        objbit2NhanSuAnhThe.AnhThe = b
                        If objbit2NhanSuAnhThe.Exist(ID_NhanSu) Then
                            objbit2NhanSuAnhThe.Update()
                        Else
                            objbit2NhanSuAnhThe.AddNew()
                        End If
                        objbit2NhanSuAnhThe = Nothing
                        Me.picAnhThe.Tag = FileName
                        Me.AnhThe_ShowActualSize()
                        MyLib.ShowMsg(MyLib.Msg_LuuThanhCong, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    End If
                End If
            Catch ex As Exception
                MyLib.ShowMsg(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' An empty ID clears the picture. Otherwise it loads the first stored row for the ID, shows
    ''' its bytes as a bitmap and sets the name label.
    ''' </summary>
    Private Sub sAnhThe_Refresh(ByVal ID_NhanSu As Integer)
        Dim odt As DataTable
        Dim bytes() As Byte
        Dim s As IO.MemoryStream
        Try
            If DataHelper.IsEmpty(ID_NhanSu) Then
                Me.picAnhThe.Image = Nothing
                Me.picAnhThe.Tag = ""
            Else
                Me.lbl_HoTen.Text = Me.bNhanSuHoSo.TEN_DT
                Dim objbit2NhanSuAnhThe As bit2NhanSuAnhThe = New bit2NhanSuAnhThe()
                odt = objbit2NhanSuAnhThe.LoadID_DT(ID_NhanSu)
                If odt.Rows.Count > 0 Then
                    bytes = odt.Rows(0)("AnhThe")
                    s = New IO.MemoryStream(bytes)
                    Me.picAnhThe.Image = System.Drawing.Bitmap.FromStream(s)
                    Me.picAnhThe.Tag = odt.Rows(0)("AnhThe").ToString()
                    s.Dispose()
                Else
                    Me.picAnhThe.Image = Nothing
                    Me.picAnhThe.Tag = ""
                End If
                ' Copying the stored marker into txt_AnhThe.Tag makes the tags equal, so saving
                ' does nothing until a new file is browsed.
                Me.txt_AnhThe.Tag = Me.picAnhThe.Tag
                Me.AnhThe_ShowActualSize()
            End If
        Catch ex As Exception
            MyLib.ShowMsg(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the current ID before saving, so the photo goes to the selected record.
    ''' </summary>
    Private Sub LuuAnhThe_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.GetCurrentID_DT()
        Me.sAnhThe_Addnew(Me.bNhanSuHoSo.ID_DT)
    End Sub

    ''' <summary>
    ''' Asks for confirmation, showing the person's name, before deleting the stored photo by ID. It
    ''' then clears both tags so a later save is skipped until a new file is browsed.
    ''' </summary>
    Private Sub XoaAnhThe_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.GetCurrentID_DT()
        If Not DataHelper.IsEmpty(Me.bNhanSuHoSo.ID_DT) Then
            If Not IsNothing(Me.picAnhThe.Tag) Then
                If MyLib.ShowMsgBox("Bạn có chắc muốn xóa ảnh thẻ của " & Me.lbl_HoTen.Text & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    Dim objbit2NhanSuAnhThe As bit2NhanSuAnhThe = New bit2NhanSuAnhThe()
                    objbit2NhanSuAnhThe.Delete(Me.bNhanSuHoSo.ID_DT)
                    Me.picAnhThe.Image = Nothing
                    Me.picAnhThe.Tag = ""
                    Me.txt_AnhThe.Tag = ""
                    Me.AnhThe_ShowActualSize()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cancels the selection change while the form is in add or edit mode, so the user cannot leave
    ''' an unfinished entry.
    ''' </summary>
    Private Sub Ctrl_DangCanCong(ByVal sender As Object, ByVal e As C1.Win.C1Command.SelectedIndexChangingEventArgs)
        If Me.FrameFormType = enmFormState.fsAdd Or Me.FrameFormType = enmFormState.fsEdit Then
            MyLib.ShowMsg("Không sử được chức năng này!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Only warns when no department ID is set; it takes no other action.
    ''' </summary>
    Private Sub btnBoPhan_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.ID_BP <= 0 Then
            MyLib.ShowMsgBox("Chưa chọn bộ phận!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End If
    End Sub
    ''' <summary>
    ''' Buttons, menu items and links all pass their sender to one DoAction dispatcher.
    ''' </summary>
    Private Sub btnAction_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DoAction(sender)
    End Sub
    Private Sub mnuAction_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DoAction(sender)
    End Sub
    Private Sub lnkAction_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Me.DoAction(sender)
    End Sub
End Class
