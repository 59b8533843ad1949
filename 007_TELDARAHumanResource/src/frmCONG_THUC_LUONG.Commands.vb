' Edits salary formulas: a formula is a code plus an ordered list of grid rows, each pairing a
' field in column 1 with an expression in column 2. Double-clicking the field and function lists
' fills the selected row, and the up and down buttons swap rows to change their order. Saving
' validates the rows and joins them into one string, then inserts or updates it through the
' business object depending on mMode. It then reloads the combo box and returns to view mode.
' Deleting removes the record held in mID, and all grid edits are ignored while mMode is 0.
Imports TELDARA.CoreLib
Imports TELDARA.ExcelHelper
Imports TELDARA.Dictionary
Imports TELDARA.Controls
Imports TELDARA.Extensions

Partial Public Class frmCONG_THUC_LUONG
  Inherits FormBase16

#Region "Variable"
  ''' <summary>
  ''' A new business object is created at each save or delete, and it supplies the list shown in
  ''' cboCong_Thuc.
  ''' </summary>
  Dim mBusiness As bit1CongThucTinhLuong_Class
  Dim mData As DataTable
  ''' <summary>
  ''' ID of the current formula; Insert sets it on save, and Update and Delete use it.
  ''' </summary>
  Dim mID As Integer
  ''' <summary>
  ''' Cleared while cboCong_Thuc is rebound and set again afterwards.
  ''' </summary>
  Dim mEditing As Boolean
  ''' <summary>
  ''' 21 means a new formula that Insert stores on save, 31 an existing one that Update stores, and
  ''' 0 view only, in which the grid handlers do nothing.
  ''' </summary>
  Private mMode As Integer
#End Region

#Region "Button Event"
  Private Sub cmdSave_Click(sender As Object, e As System.EventArgs)
    Dim nRow As Integer
    Dim sCongThuc As String = ""

    If Trim(txtMa_Cong_Thuc.Text) = "" Then
      ShowMsg("", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.BottomCenter, "", eDefaultButton.Button1)
      txtMa_Cong_Thuc.Focus()
      Exit Sub
    End If
    ' Having only the fixed rows means no formula rows have been added.
    If dtgList.Rows.Count = dtgList.Rows.Fixed Then
      ShowMsg("", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.BottomCenter, "", eDefaultButton.Button1)
      btnAdd.Focus()
      Exit Sub
    End If

    With dtgList
      ' Rows start at 1, past the single fixed row. Rows with either column blank are skipped, and
      ' the first row that fails Valid_Cong_Thuc stops the save before anything is written.
      For nRow = 1 To .Rows.Count - 1
        If Trim(CStr(.Rows(nRow)(1))) <> "" And Trim(CStr(.Rows(nRow)(2))) <> "" Then
          If Not Valid_Cong_Thuc(nRow, Trim(CStr(.Rows(nRow)(1))), Trim(CStr(.Rows(nRow)(2)))) Then Exit Sub
          sCongThuc = sCongThuc & Trim(CStr(dtgList.Rows(nRow)(1))) & "" & Trim(CStr(dtgList.Rows(nRow)(2))) & ""
        End If
      Next
    End With

    If Trim(sCongThuc) = "" Then
      ShowMsg("", MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
      Exit Sub
    End If
    If Strings.Right(Trim(sCongThuc), 1) = "" Then
      sCongThuc = Strings.Left(Trim(sCongThuc), Len(sCongThuc) - 2)
    End If

    mBusiness = New bit1CongThucTinhLuong_Class
    With mBusiness
      .Cong_Thuc = sCongThuc
      .Ma_Cong_Thuc = Trim(txtMa_Cong_Thuc.Text)
      If mMode = 21 Then
        .Insert()
        mID = mBusiness.ID
      End If
      If mMode = 31 Then
        .ID = mID
        .Update()
      End If
    End With

    txtMa_Cong_Thuc.Enabled = False
    cboCong_Thuc.Enabled = True
    ' mEditing stays off while the list is rebound, and mMode goes back to 0 so the grid is
    ' read-only again.
    mEditing = False
    mData = mBusiness.GetData()
    With cboCong_Thuc
      .DataSource = mData
      .DisplayMember = ""
      .ValueMember = ""
      .SelectedValue = mID
    End With
    mEditing = True
    mMode = 0
    SetEditMode(False)
  End Sub

  Private Sub cmdDelete_Click(sender As Object, e As System.EventArgs)
    If Not cboCong_Thuc.Enabled Then Exit Sub
    If cboCong_Thuc.SelectedIndex = -1 Then Exit Sub
    mBusiness = New bit1CongThucTinhLuong_Class
    If ShowMsg("", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then Exit Sub

    ' Deletes by mID, then reloads the list and leaves no selection and an empty grid.
    mBusiness.Delete(mID)
    mData = mBusiness.GetData()
    mEditing = False
    With cboCong_Thuc
      .DataSource = mData
      .DisplayMember = ""
      .ValueMember = ""
      .SelectedIndex = -1
      .Text = ""
    End With
    dtgList.Rows.Count = dtgList.Rows.Fixed
    mEditing = True
  End Sub
#End Region

#Region "Other Event"
  Private Sub dtgFields_DoubleClick(sender As Object, e As System.EventArgs)
    If mMode = 0 Then Exit Sub
    If dtgList.Row < 1 Then Exit Sub
    If dtgFields.Row < 1 Then Exit Sub
    With dtgList
      ' A field is placed only into an empty field cell; an existing field is kept.
      If .Rows(.Row)(1) = "" Then
        .Rows(.Row)(1) = dtgFields.Rows(dtgFields.Row)(1)
      End If
    End With
  End Sub

  Private Sub dtgFunctions_DoubleClick(sender As Object, e As System.EventArgs)
    If mMode = 0 Then Exit Sub
    If dtgList.Row < 1 Then Exit Sub
    If dtgFunctions.Row < 1 Then Exit Sub
    With dtgList
      ' Functions are appended, so repeated double-clicks build up the expression.
      .Rows(.Row)(2) = .Rows(.Row)(2) & dtgFunctions.Rows(dtgFunctions.Row)(1)
    End With
  End Sub
#End Region

#Region "Up Move"
  Private Sub cmdUp_Click(sender As Object, e As System.EventArgs)
    Dim sCot1, sCot2 As String

    ' Row 1 is the first data row, so it cannot move up. For example, with row 3 selected, its two
    ' cells swap with row 2's and the selection follows to row 2.
    If dtgList.Row < 2 Then Exit Sub
    If mMode = 0 Then Exit Sub
    With dtgList
      sCot1 = .Rows(.Row)(1).ToString
      sCot2 = .Rows(.Row)(2).ToString

      .Rows(.Row)(1) = .Rows(.Row - 1)(1).ToString
      .Rows(.Row)(2) = .Rows(.Row - 1)(2).ToString

      .Rows(.Row - 1)(1) = sCot1
      .Rows(.Row - 1)(2) = sCot2
      .Select(.Row - 1, -1)
    End With
  End Sub
#End Region

#Region "Down Move"
  Private Sub cmdDown_Click(sender As Object, e As System.EventArgs)
    Dim sCot1, sCot2 As String

    If dtgList.Row < 1 Then Exit Sub
    ' Fewer than three rows means at most one data row, so there is nothing to swap; the last row
    ' cannot move down either.
    If dtgList.Rows.Count < 3 Then Exit Sub
    If mMode = 0 Then Exit Sub
    If dtgList.Row = dtgList.Rows.Count - 1 Then Exit Sub
    With dtgList
      sCot1 = .Rows(.Row)(1).ToString
      sCot2 = .Rows(.Row)(2).ToString

      .Rows(.Row)(1) = .Rows(.Row + 1)(1).ToString
      .Rows(.Row)(2) = .Rows(.Row + 1)(2).ToString

      .Rows(.Row + 1)(1) = sCot1
      .Rows(.Row + 1)(2) = sCot2
      .Select(.Row + 1, -1)
    End With
  End Sub
#End Region

End Class
