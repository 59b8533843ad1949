' Lets the user pick an Excel workbook, choose one of its sheets, view it in grdList and choose
' two of its columns: a lookup column and a value column. OpenFile or btnLoadData fills the sheet
' list through LoadSelectedSheet, then LoadDataSheetSource loads the grid and binds both column
' combos. btnApply saves both choices and closes the form with OK. The caller then reads
' LookupField, ValueField and DataGrid. IsBusy is set while the sheet list is rebuilt, so the
' combo's change event does not trigger a second grid load.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.ExcelHelper

Public Class LoadBangCongForm
    Private _ExcelEx As ExcelEx
    Public Sub New()
        _ExcelEx = New ExcelEx
        _LookupField = String.Empty
        _ValueField = String.Empty
        InitializeComponent()
    End Sub

#Region "Property"
    ''' <summary>
    ''' Cache for LookupField, so the getter can return the last set value while no combo item is
    ''' selected.
    ''' </summary>
    Private _LookupField As String
    Public Property LookupField As String
        Get
            If Me.cmbLookupField.SelectedIndex >= 0 Then
                _LookupField = Me.cmbLookupField.SelectedValue
            End If
            Return _LookupField
        End Get
        Set(value As String)
            _LookupField = value
            cmbLookupField.SelectedValue = _LookupField
        End Set
    End Property
    Private _ValueField As String
    Public Property ValueField As String
        Get
            If cmbSoCongField.SelectedIndex >= 0 Then
                _ValueField = cmbSoCongField.SelectedValue
            End If
            Return _ValueField
        End Get
        Set(value As String)
            _ValueField = value
            cmbSoCongField.SelectedValue = _ValueField
        End Set
    End Property
    Public ReadOnly Property DataGrid
        Get
            Return grdList
        End Get
    End Property
#End Region

#Region "events"
    ''' <summary>
    ''' Apply stays disabled until a sheet has been loaded into the grid.
    ''' </summary>
    Public Overrides Function ActionLoadSettings() As Boolean
        Me.btnApply.Enabled = False

        Me.WindowState = FormWindowState.Maximized
        Return MyBase.ActionLoadSettings()
    End Function
    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        OpenFile()
    End Sub
    Private Sub c1ddFilePath_ModalButtonClick(sender As System.Object, e As System.EventArgs) Handles c1ddFilePath.ModalButtonClick
        OpenFile()
    End Sub
    Private Sub OpenFile()
        ' Apply is disabled first, so a cancelled dialog leaves it off until another load
        ' succeeds.
        Me.btnApply.Enabled = False
        Using openFileDialog As New OpenFileDialog
            If openFileDialog.ShowDialog() = DialogResult.OK Then
                Me.c1ddFilePath.Text = openFileDialog.FileName
                LoadSelectedSheet()
                LoadDataSheetSource()
            End If
        End Using

    End Sub

    Private Sub btnLoadData_Click(sender As Object, e As EventArgs) Handles btnLoadData.Click
        LoadSelectedSheet()
        LoadDataSheetSource()
    End Sub
    Private Sub LoadSelectedSheet()
        Me.IsBusy = True
        _ExcelEx.LoadBook(Me.c1ddFilePath.Text)
        ' The sheet list is cleared only when the new book has sheets; otherwise the old names
        ' stay listed.
        If _ExcelEx.Book.Sheets.Count > 0 Then
            Me.cmbDataSheet.Items.Clear()
            For Each sheet As C1.C1Excel.XLSheet In _ExcelEx.Book.Sheets
                Me.cmbDataSheet.Items.Add(sheet.Name)
            Next
        End If
        If Me.cmbDataSheet.Items.Count > 0 Then
            ' This can raise SelectedIndexChanged, which IsBusy suppresses; callers then call
            ' LoadDataSheetSource themselves.
            Me.cmbDataSheet.SelectedIndex = 0
        End If
        Me.IsBusy = False
    End Sub
    Private Sub cmbDataSheet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDataSheet.SelectedIndexChanged
        If IsBusy Then Return

        LoadDataSheetSource()

    End Sub
    Private Sub LoadDataSheetSource()
        If cmbDataSheet.SelectedIndex < 0 Then
            Fx.ThongBao("Chưa chọn sheet dữ liệu.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return
        End If

        ' SelectedItem holds the sheet name, which is used to index Sheets.
        _ExcelEx.LoadToFlexGrid(grdList, _ExcelEx.Book.Sheets(cmbDataSheet.SelectedItem), 0, True)
        LoadDataSheet()
        Me.btnApply.Enabled = True
    End Sub
    Private Sub LoadDataSheet()
        Dim scbSO_CONG As Dictionary(Of String, String)
        Dim intStart, intEnd As Integer
        scbSO_CONG = New Dictionary(Of String, String)(StringComparer.InvariantCultureIgnoreCase)
        ' Fixed columns are skipped. For example, with 1 fixed column and 5 columns in total,
        ' columns 1 to 4 are offered.
        intStart = grdList.Cols.Fixed
        intEnd = grdList.Cols.Count - 1
        For intCol As Integer = intStart To intEnd
            ' Names are keys compared case-insensitively, so two columns whose names differ only
            ' in case make Add throw.
            scbSO_CONG.Add(grdList.Cols(intCol).Name, grdList.Cols(intCol).Caption)
        Next
        ' Each combo gets its own BindingSource so that each keeps its own current item; with a
        ' shared source, choosing in one would move the other.
        cmbLookupField.DataSource = New BindingSource(scbSO_CONG, Nothing)
        cmbLookupField.DisplayMember = "Value"
        cmbLookupField.ValueMember = "Key"
        ' Restores the column saved under this control's name by btnApply, or an empty value if
        ' none was saved.
        cmbLookupField.SelectedValue = GetDefaultValue(cmbLookupField.Name, String.Empty)
        cmbSoCongField.DataSource = New BindingSource(scbSO_CONG, Nothing)
        cmbSoCongField.DisplayMember = "Value"
        cmbSoCongField.ValueMember = "Key"
        cmbSoCongField.SelectedValue = GetDefaultValue(cmbSoCongField.Name, String.Empty)
    End Sub

    Private Sub btnApply_Click(sender As System.Object, e As System.EventArgs) Handles btnApply.Click
        ' Or evaluates both getters, which refresh the cached values from the combos; if either
        ' field is empty, the message is shown instead.
        If Not (String.IsNullOrEmpty(Me.LookupField) Or String.IsNullOrEmpty(Me.ValueField)) Then
            SetDefaultValue(cmbLookupField.Name, cmbLookupField.SelectedValue)
            SetDefaultValue(cmbSoCongField.Name, cmbSoCongField.SelectedValue)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else

            Fx.ThongBao("Cần thiết lập giá trị trước khi load dữ liệu.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End If
    End Sub
#End Region

End Class
