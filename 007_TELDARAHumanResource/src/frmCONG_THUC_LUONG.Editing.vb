' Backs the salary-formula editor by loading a saved list of formula entries into m_griddata,
' switching between a browse state and an edit state, and checking a formula through a stored
' procedure. m_editCol carries that state: Add New and Edit set it to a nonzero value, Cancel sets
' it back to 0, and the add-row and delete-row handlers do nothing while it is 0.
' LoadLuuoiungCongThuc rebuilds the grid from the text of teldara_superedit1, so Cancel throws
' away grid edits by reloading. Active_Menu(True) is called when editing starts and
' Active_Menu(False) when it is cancelled.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib.Utility

Partial Public Class frmCONG_THUC_LUONG
    Inherits TELDARA.CoreLib.FormBase16

    Private BOCongThucTinhLuong As bit1CongThucTinhLuong_Class
    ''' <summary>
    ''' Holds the 32-row key table built by Init_Grid until a load replaces it with the table
    ''' returned by LoadData.
    ''' </summary>
    Private m_editGrid As DataTable
    ''' <summary>
    ''' Number taken from the selector's text, or 0 when nothing is selected; Cancel reloads using
    ''' it.
    ''' </summary>
    Private m_indexRows As Integer
    Private m_isAddnew As Boolean
    ''' <summary>
    ''' Zero means browse mode; any other value lets rows be added or deleted.
    ''' </summary>
    Private m_editCol As Integer

    Private Sub Init_Grid()
        Dim i As Integer
        Dim colCode As System.Data.DataColumn
        Dim colLabel As System.Data.DataColumn

        Me.m_editGrid = New DataTable

        colCode = New DataColumn
        colCode.ColumnName = "FLD_COL"
        colCode.Caption = "FLD_COL"
        colCode.DataType = GetType(String)
        Me.m_editGrid.Columns.Add(colCode)

        colLabel = New DataColumn
        colLabel.ColumnName = "FLD_LABEL"
        colLabel.Caption = "FLD_LABEL"
        colLabel.DataType = GetType(String)
        Me.m_editGrid.Columns.Add(colLabel)

        ' Rows CT1 to CT16 are added first and TT1 to TT16 after them, giving 32 rows whose
        ' FLD_LABEL stays null.
        For i = 1 To 16 Step 1
            Dim NewRow As DataRow = Me.m_editGrid.NewRow()
            NewRow.Item("FLD_COL") = String.Concat("CT", i.ToString())
            Me.m_editGrid.Rows.Add(NewRow)
        Next

        For i = 1 To 16 Step 1
            Dim NewRow As DataRow = Me.m_editGrid.NewRow()
            NewRow.Item("FLD_COL") = String.Concat("TT", i.ToString())
            Me.m_editGrid.Rows.Add(NewRow)
        Next

        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
        SetCaption("", "")
    End Sub

    Private Sub LoadLuuoiungCongThuc(ByVal index As Integer)
        Dim Cell() As String
        Dim strTagData() As String
        Dim i As Integer
        Dim obj As GridControl

        Me.BOCongThucTinhLuong = New bit1CongThucTinhLuong_Class()
        ' Only the selector's trimmed text picks what is loaded; the index argument is not read
        ' here.
        Me.m_editGrid = Me.BOCongThucTinhLuong.LoadData(Me.teldara_superedit1.Text.Trim())

        If Me.m_editGrid.Rows.Count > 0 Then
            ' An empty FLD_COL in the first row leaves the grid exactly as it was.
            If CStr(Me.m_editGrid.Rows(0).Item("FLD_COL")) <> "" Then

                strTagData = Split(CStr(Me.m_editGrid.Rows(0).Item("FLD_COL")), ",")

                If strTagData.Length > 0 Then
                    obj = DirectCast(Me.m_griddata, TELDARA.Controls.GridControl)

                    ' Sizes the grid to one row per entry below the fixed rows; for example,
                    ' "CT1|Base,TT1|Total" gives two entries, and row 1 gets CT1 and Base while
                    ' row 2 gets TT1 and Total.
                    obj.Rows.Count = obj.Rows.Fixed + strTagData.Length

                    For i = 0 To strTagData.Length - 1 Step 1
                        ' Each entry must contain a pipe, or reading Cell(1) throws
                        ' IndexOutOfRangeException.
                        Cell = Split(strTagData(i), "|")
                        obj.Rows(i + 1).Item(1) = Convert.ToString(Cell(0))
                        obj.Rows(i + 1).Item(2) = Convert.ToString(Cell(1))
                    Next

                    obj = Nothing
                End If
            End If
        Else
            ' When no rows come back, the grid is cut down to its fixed rows only.
            Me.m_griddata.Rows.Count = Me.m_griddata.Rows.Fixed
        End If
    End Sub

    Private Function Valid_Cong_Thuc(ByVal rows As Integer, ByVal CT As String, ByVal TT As String) As Boolean
        Dim comm As System.Data.SqlClient.SqlCommand
        Dim para_CT As SqlParameter
        Dim para_TT As SqlParameter

        comm = CType(GetConnection().CreateCommand(), SqlCommand)
        comm.CommandText = ""
        comm.CommandType = CommandType.StoredProcedure

        para_CT = New System.Data.SqlClient.SqlParameter("@fld_congthuc", SqlDbType.NVarChar)
        ' Each parameter's size equals its string's length, and Len returns 0 for Nothing.
        para_CT.Size = Len(CT)
        para_CT.Value = CT
        comm.Parameters.Add(para_CT)

        para_TT = New System.Data.SqlClient.SqlParameter("@fld_cong_thuc_tinh_luong", SqlDbType.NVarChar)
        para_TT.Size = Len(TT)
        para_TT.Value = TT
        comm.Parameters.Add(para_TT)

        ' Any exception from the call, not only a rejected formula, shows the message and returns
        ' False.
        Try
            comm.ExecuteNonQuery()
        Catch ex As Exception
            ShowErrorMessage(String.Format("Công thức {0} không hợp lệ. {1}", CT, vbCrLf), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return False
        End Try

        Return True
    End Function

#Region "Events"

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.teldara_superedit1.Enabled = False

        With Me.teldara_textedit1
            .Enabled = True
            .Text = ""
            .Focus()
        End With

        Me.m_griddata.Rows.Count = Me.m_griddata.Rows.Fixed
        ' The nonzero value switches on the row add and delete handlers until Cancel resets it.
        Me.m_editCol = 21

        Call Active_Menu(True)
    End Sub

    Private Sub teldara_superedit1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.m_isAddnew Then
            If Me.teldara_superedit1.SelectedIndex > -1 Then
                ' CInt throws when the selected text is not numeric.
                Me.m_indexRows = CInt(Me.teldara_superedit1.Text)
            Else
                Me.m_indexRows = 0
            End If

            Call LoadLuuoiungCongThuc(Me.m_indexRows)
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.teldara_superedit1.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' The text box starts from the selected formula's text so it can be edited.
        Me.teldara_textedit1.Text = Me.teldara_superedit1.SelectedText
        Me.teldara_superedit1.Enabled = False
        Me.teldara_textedit1.Enabled = True
        Me.teldara_textedit1.Focus()

        Me.m_editCol = 31

        Call Active_Menu(True)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Active_Menu(False)

        Me.teldara_textedit1.Enabled = False
        Me.teldara_superedit1.Enabled = True

        ' Reloading from storage throws away any rows added or removed while editing.
        Call LoadLuuoiungCongThuc(Me.m_indexRows)

        Me.m_editCol = 0
    End Sub

    Private Sub btnAddRow_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.m_editCol <> 0 Then
            Me.m_griddata.Rows.Add()
            ' Moves the selection to the first non-fixed column of the new last row.
            Me.m_griddata.Select(Me.m_griddata.Rows.Count - 1, Me.m_griddata.Cols.Fixed)
        End If
    End Sub

    Private Sub btnDeleteRow_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim obj As GridControl

        If Me.m_editCol = 0 Then
            Exit Sub
        End If

        obj = DirectCast(Me.m_griddata, GridControl)

        ' A grid with a single row is left untouched.
        If obj.Rows.Count = 1 Then
            Exit Sub
        End If

        ' A Row of -1 means no row is current, so nothing is removed.
        If obj.Row > -1 Then
            obj.Rows.Remove(obj.Row)
        End If

        obj = Nothing
    End Sub

#End Region

End Class
