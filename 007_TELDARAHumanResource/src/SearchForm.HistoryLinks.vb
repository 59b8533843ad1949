' Opens a record's detail form from the search grid and provides a refresh handler and
' grid-counting helpers. A link click first checks that the grid has data, then calls
' GetCurrentID. It then passes m_ID_DT, m_ID_BP and m_ID_DV to the form chosen by the link's Tag,
' and ShowForm displays it.
Imports TELDARA.CoreLib
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Partial Public Class SearchForm
    Inherits FormBase16

#Region "Variables"
#End Region

#Region "Private functions"

#End Region

    Private Sub lnkOpen_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim frm As Object
        Dim key As String
        ' Stops when the grid holds only fixed rows, so there is no data row to read.
        If grdSearch.Rows.Count <= grdSearch.Rows.Fixed Then
            Exit Sub
        End If
        ' Only row 1 is tested here, not the selected row; an ID of zero there also stops the
        ' open.
        If CInt(grdSearch.Rows(1)("ID")) = 0 Then
            Exit Sub
        End If
        GetCurrentID()
        ' Each link label carries its key in Tag, read late-bound from sender.
        key = sender.Tag.ToString()
        Select Case key
            Case "HSNV"
                frm = New HoSoForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHDAOTAO"
                frm = New QuaTrinhDaoTaoForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHTHANGLUONG"
                frm = New QuaTrinhLuongForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHTHANGGIAMCAP"
                frm = New QuaTrinhThangGiamCapForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHCONGTAC"
                frm = New QuaTrinhCongTacForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHTHUYENCHUYEN"
                frm = New QuaTrinhThuyenChuyenForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHPHUCAP"
                frm = New QuaTrinhPhuCapForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHNGHIPHEP"
                frm = New QuaTrinhNghiPhepForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHKHAMSUCKHOE"
                frm = New QuaTrinhKhamSucKhoeForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUANHEMORONG"
                frm = New QuanHeMoRongForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHKYLUAT"
                frm = New QuaTrinhKyLuatForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHKHENTHUONG"
                frm = New QuaTrinhKhenThuongForm(m_ID_DT, m_ID_BP, m_ID_DV)
            Case "QUATRINHHOPDONG"
                frm = New QuaTrinhHopDongForm(m_ID_DT, m_ID_BP, m_ID_DV)
            ' An unmatched key still opens a form, just a blank one.
            Case Else
                frm = New Form()
        End Select
        ShowForm(frm)
    End Sub

    Private Sub ShowForm(frm As Object)
        frm = CType(frm, Form)
        ' When m_ID_BP is zero, an information message is shown, but the form below is still
        ' displayed afterwards.
        If m_ID_BP = 0 Then
            ShowMessage("Hiện tại chức năng này chưa được phát triển trên phần mềm.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End If
        frm.Show()
    End Sub

    Private Sub OnRefresh(sender As Object, e As EventArgs)
        LoadData()
    End Sub

#Region "internal functions"
    Private Function CountVisibleColumns() As Integer
        Dim count As Integer = 0
        Dim i As Integer
        ' Starts at column 1, so column 0 is never counted; with columns 1 to 4 and one hidden,
        ' the result is 3.
        For i = 1 To grdSearch.Cols.Count - 1
            If grdSearch.Cols(i).Visible Then
                count += 1
            End If
        Next
        CountVisibleColumns = count
    End Function

    Private Function CountZeroRows() As Integer
        Dim count As Integer = 0
        Dim i As Integer
        ' Starts at row 1 and compares each row's ID with zero, adding one per match.
        For i = 1 To grdSearch.Rows.Count - 1
            If grdSearch.Rows(i)("ID") = 0 Then
                count += 1
            End If
        Next
        CountZeroRows = count
    End Function
#End Region

End Class
