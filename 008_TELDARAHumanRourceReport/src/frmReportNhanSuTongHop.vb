Imports TELDARA.CoreLib
Imports TELDARA.Extensions.DataHelper

''' <summary>
''' Collects a date range, an optional department and category filter, a language choice and a
''' title, then opens a preview of one report definition chosen by a form type code. m_FormType is
''' set by the caller or read from Parameters when the form is shown; loadReportType maps it to
''' m_ReportName, which btnOK_Click reads to pick the .rpt file. The department and category boxes
''' keep their selected key in Tag, and the filter is built from Tag.
''' </summary>
Public Class frmReportNhanSuTongHop
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' A caller may assign this before showing the form. If it is still empty when the form is
    ''' shown, loadReportType reads it from Parameters instead.
    ''' </summary>
    Public m_FormType As String = ""

    ''' <summary>
    ''' Written only by loadReportType and read only by btnOK_Click. A form type code outside the
    ''' Select Case list leaves this unchanged, so btnOK_Click then matches whichever block fits the
    ''' current value.
    ''' </summary>
    Public m_ReportName As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' F12 runs the same code as clicking OK and Escape closes the form. Any other key goes to
    ''' Fx.HandleNextTAB. The KeyEventArgs is passed on as the click's EventArgs, which those
    ''' handlers do not read.
    ''' </summary>
    Private Sub frmDanhBaNhanSu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 Then
            btnOK_Click(Me.btnOK, e)
        ElseIf e.KeyCode = Keys.Escape Then
            btnClose_Click(Me.btnClose, e)
        Else
            Fx.HandleNextTAB(sender, e)
        End If
    End Sub

#Region " Page Load "

    ''' <summary>
    ''' Default dates are set before the report type is resolved. Because this runs on Shown and not
    ''' in the constructor, a caller can set m_FormType after New and before Show.
    ''' </summary>
    Private Sub frmDanhBaNhanSu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Fx.SetDateDefault(Me.c1dTU_NGAY, Me.c1dDEN_NGAY)
        loadReportType()
        Me.rdTIENG_VIET.Checked = True
    End Sub

#End Region
#Region "Báo cáo"
    ''' <summary>
    ''' Each listed code maps to a report name of the same text, so the Select Case acts as a list
    ''' of accepted codes. Parameters is read only when m_FormType is still empty, so a value set by
    ''' the caller wins.
    ''' </summary>
    Public Sub loadReportType()
        If m_FormType = "" Then
            If Me.Parameters("") IsNot Nothing Then
                m_FormType = Me.Parameters("").ToString()
            End If
        End If
        Select Case m_FormType
            Case "00020"
                m_ReportName = "00020"
            Case "00021"
                m_ReportName = "00021"
            Case "00022"
                m_ReportName = "00022"
            Case "00023"
                m_ReportName = "00023"
            Case ""
                m_ReportName = ""
            Case "00024"
                m_ReportName = "00024"
        End Select
    End Sub
#End Region

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub


    ''' <summary>
    ''' The If blocks are independent, not ElseIf. Their literals are all distinct, so at most one
    ''' runs, and none runs for any other m_ReportName. Every block follows the same steps: show a
    ''' wait cursor, build the filter string, configure a new ReportsClass, restore the cursor, and
    ''' open the preview. A change to the shared filter logic has to be made in each block.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If m_ReportName = "00020" Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Dim strWhere As String = ""
                ' The filter always starts from both dates, formatted by Fx.ConvertStringToDate,
                ' before any optional condition is appended.
                strWhere = "" & Fx.ConvertStringToDate(Me.c1dTU_NGAY.Value) & "" & Fx.ConvertStringToDate(Me.c1dDEN_NGAY.Value) & ""
                ' A Tag of 0 adds no department condition. The Validated handler sets 0 when the
                ' box is emptied. The Tag value is appended to the string as it stands.
                If GetValue(Me.c1ddMA_BP.Tag, 0) <> 0 Then strWhere &= " and tblDMDonVi.sMA_BP = " & Me.c1ddMA_BP.Tag
                ' The category key is appended the same way, only when its Tag is not 0.
                If GetValue(Me.c1ddMA_DT.Tag, 0) <> 0 Then strWhere &= "" & Me.c1ddMA_DT.Tag
                Dim objReports As TELDARA.Report.Common.ReportsClass
                objReports = New TELDARA.Report.Common.ReportsClass
                objReports.DefinitionFile = App.ReportFolder & "rptDanhBaDonVi.rpt"
                If Me.rdENGLISH.Checked Then objReports.Name = ""
                If Me.rdTIENG_VIET.Checked Then objReports.Name = ""
                objReports.Title = Me.txtTITLE.Text
                ' CDate throws if the picker value cannot be converted. The Catch below then
                ' resets the cursor and shows the message.
                objReports.varTU_NGAY = CDate(Me.c1dTU_NGAY.Value)
                objReports.varDEN_NGAY = CDate(Me.c1dDEN_NGAY.Value)
                objReports.ReportSource = strWhere
                ' The cursor is reset before ShowPreview, so it is back to normal while the
                ' preview is open.
                Me.Cursor = Cursors.Default
                objReports.ShowPreview(Me)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End Try
        End If
        ' Unlike the other blocks, this one filters the department on HR_NHANSU_PHUCAP_HI.MA_BP
        ' rather than tblDMDonVi.sMA_BP, and it loads rptDanhBaToanCty.rpt.
        If m_ReportName = "00021" Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Dim strWhere As String = ""
                strWhere = "" & Fx.ConvertStringToDate(Me.c1dTU_NGAY.Value) & "" & Fx.ConvertStringToDate(Me.c1dDEN_NGAY.Value) & ""
                If GetValue(Me.c1ddMA_BP.Tag, 0) <> 0 Then strWhere &= " and HR_NHANSU_PHUCAP_HI.MA_BP = " & Me.c1ddMA_BP.Tag
                If GetValue(Me.c1ddMA_DT.Tag, 0) <> 0 Then strWhere &= "" & Me.c1ddMA_DT.Tag
                Dim objReports As TELDARA.Report.Common.ReportsClass
                objReports = New TELDARA.Report.Common.ReportsClass
                objReports.DefinitionFile = App.ReportFolder & "rptDanhBaToanCty.rpt"
                If Me.rdENGLISH.Checked Then objReports.Name = ""
                If Me.rdTIENG_VIET.Checked Then objReports.Name = ""
                objReports.Title = Me.txtTITLE.Text
                objReports.varTU_NGAY = CDate(Me.c1dTU_NGAY.Value)
                objReports.varDEN_NGAY = CDate(Me.c1dDEN_NGAY.Value)
                objReports.ReportSource = strWhere
                Me.Cursor = Cursors.Default
                objReports.ShowPreview(Me)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End Try
        End If
        ' Same steps as the first block, with rptDanhSachDangKyPhuCap.rpt as the definition file.
        If m_ReportName = "00022" Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Dim strWhere As String = ""
                strWhere = "" & Fx.ConvertStringToDate(Me.c1dTU_NGAY.Value) & "" & Fx.ConvertStringToDate(Me.c1dDEN_NGAY.Value) & ""
                If GetValue(Me.c1ddMA_BP.Tag, 0) <> 0 Then strWhere &= " and tblDMDonVi.sMA_BP = " & Me.c1ddMA_BP.Tag
                If GetValue(Me.c1ddMA_DT.Tag, 0) <> 0 Then strWhere &= "" & Me.c1ddMA_DT.Tag
                Dim objReports As TELDARA.Report.Common.ReportsClass
                objReports = New TELDARA.Report.Common.ReportsClass
                objReports.DefinitionFile = App.ReportFolder & "rptDanhSachDangKyPhuCap.rpt"
                If Me.rdENGLISH.Checked Then objReports.Name = ""
                If Me.rdTIENG_VIET.Checked Then objReports.Name = ""
                objReports.Title = Me.txtTITLE.Text
                objReports.varTU_NGAY = CDate(Me.c1dTU_NGAY.Value)
                objReports.varDEN_NGAY = CDate(Me.c1dDEN_NGAY.Value)
                objReports.ReportSource = strWhere
                Me.Cursor = Cursors.Default
                objReports.ShowPreview(Me)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End Try
        End If
        ' Same steps, with rptDanhSachDangKyPhuCapToanCty.rpt as the definition file.
        If m_ReportName = "00023" Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Dim strWhere As String = ""
                strWhere = "" & Fx.ConvertStringToDate(Me.c1dTU_NGAY.Value) & "" & Fx.ConvertStringToDate(Me.c1dDEN_NGAY.Value) & ""
                If GetValue(Me.c1ddMA_BP.Tag, 0) <> 0 Then strWhere &= " and tblDMDonVi.sMA_BP = " & Me.c1ddMA_BP.Tag
                If GetValue(Me.c1ddMA_DT.Tag, 0) <> 0 Then strWhere &= "" & Me.c1ddMA_DT.Tag
                Dim objReports As TELDARA.Report.Common.ReportsClass
                objReports = New TELDARA.Report.Common.ReportsClass
                objReports.DefinitionFile = App.ReportFolder & "rptDanhSachDangKyPhuCapToanCty.rpt"
                If Me.rdENGLISH.Checked Then objReports.Name = ""
                If Me.rdTIENG_VIET.Checked Then objReports.Name = ""
                objReports.Title = Me.txtTITLE.Text
                objReports.varTU_NGAY = CDate(Me.c1dTU_NGAY.Value)
                objReports.varDEN_NGAY = CDate(Me.c1dDEN_NGAY.Value)
                objReports.ReportSource = strWhere
                Me.Cursor = Cursors.Default
                objReports.ShowPreview(Me)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End Try
        End If
        ' Same steps, with rptROLLCALLCard.rpt as the definition file.
        If m_ReportName = "00024" Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Dim strWhere As String = ""
                strWhere = "" & Fx.ConvertStringToDate(Me.c1dTU_NGAY.Value) & "" & Fx.ConvertStringToDate(Me.c1dDEN_NGAY.Value) & ""
                If GetValue(Me.c1ddMA_BP.Tag, 0) <> 0 Then strWhere &= " and tblDMDonVi.sMA_BP = " & Me.c1ddMA_BP.Tag
                If GetValue(Me.c1ddMA_DT.Tag, 0) <> 0 Then strWhere &= "" & Me.c1ddMA_DT.Tag
                Dim objReports As TELDARA.Report.Common.ReportsClass
                objReports = New TELDARA.Report.Common.ReportsClass
                objReports.DefinitionFile = App.ReportFolder & "rptROLLCALLCard.rpt"
                If Me.rdENGLISH.Checked Then objReports.Name = ""
                If Me.rdTIENG_VIET.Checked Then objReports.Name = ""
                objReports.Title = Me.txtTITLE.Text
                objReports.varTU_NGAY = CDate(Me.c1dTU_NGAY.Value)
                objReports.varDEN_NGAY = CDate(Me.c1dDEN_NGAY.Value)
                objReports.ReportSource = strWhere
                Me.Cursor = Cursors.Default
                objReports.ShowPreview(Me)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End Try
        End If
        ' This block loads the same definition file as the 00023 block and filters in the same
        ' way.
        If m_ReportName = "" Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Dim strWhere As String = ""
                strWhere = "" & Fx.ConvertStringToDate(Me.c1dTU_NGAY.Value) & "" & Fx.ConvertStringToDate(Me.c1dDEN_NGAY.Value) & ""
                If GetValue(Me.c1ddMA_BP.Tag, 0) <> 0 Then strWhere &= " and tblDMDonVi.sMA_BP = " & Me.c1ddMA_BP.Tag
                If GetValue(Me.c1ddMA_DT.Tag, 0) <> 0 Then strWhere &= "" & Me.c1ddMA_DT.Tag
                Dim objReports As TELDARA.Report.Common.ReportsClass
                objReports = New TELDARA.Report.Common.ReportsClass
                objReports.DefinitionFile = App.ReportFolder & "rptDanhSachDangKyPhuCapToanCty.rpt"
                If Me.rdENGLISH.Checked Then objReports.Name = ""
                If Me.rdTIENG_VIET.Checked Then objReports.Name = ""
                objReports.Title = Me.txtTITLE.Text
                objReports.varTU_NGAY = CDate(Me.c1dTU_NGAY.Value)
                objReports.varDEN_NGAY = CDate(Me.c1dDEN_NGAY.Value)
                objReports.ReportSource = strWhere
                Me.Cursor = Cursors.Default
                objReports.ShowPreview(Me)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Empty text skips the lookup so that Validated can clear the selection. Otherwise the
    ''' control's current value is passed to BoPhanClass.SelectList, which searches m_dtBoPhan on
    ''' key column sMA_BP and name column sTEN_BP. It returns the matching row or Nothing.
    ''' </summary>
    Private Sub c1ddSO_HIEU_BP_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_BP.Validating
        If sender.Text = "" Then Exit Sub
        Dim rowData As DataRow
        Dim objList As New TELDARA.Dictionary.BoPhanClass
        Dim objValue As Object = CallByName(sender, "", CallType.Get)
        rowData = objList.SelectList(Me, sender, m_dtBoPhan, "sMA_BP", "sTEN_BP", objValue, False, 0)
        ' The value is written back to the control after SelectList has run with it.
        CallByName(sender, "", CallType.Let, objValue)
        If rowData IsNot Nothing Then
            ' On a match, the name from the returned row is shown beside the code box.
            Me.txtTEN_BP.Text = rowData("")
        Else
            CallByName(CallByName(sender, "", CallType.Get), "", CallType.Let, False)
            ' Cancelling keeps focus in the box and stops Validated from firing. An unknown code
            ' therefore cannot be left in place with an old Tag still feeding the filter.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing the box resets Tag to 0, which btnOK_Click treats as no department filter, and
    ''' clears the shown name.
    ''' </summary>
    Private Sub c1ddMA_BP_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1ddMA_BP.Validated
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_BP.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens the same department lookup with no starting value. The returned row is not used here.
    ''' </summary>
    Private Sub c1ddSO_HIEU_BP_ModalButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1ddMA_BP.ModalButtonClick
        Dim objList As New TELDARA.Dictionary.BoPhanClass
        objList.SelectList(Me, sender, m_dtBoPhan, "sMA_BP", "sTEN_BP", Nothing, False, 0)
    End Sub

    ''' <summary>
    ''' Shared lookup table for both department handlers. It is passed to every SelectList call, and
    ''' nothing in this class assigns it.
    ''' </summary>
    Private m_dtBoPhan As System.Data.DataTable
    ''' <summary>
    ''' Category lookup through bit2NhanSuHoSo_Class on columns sMA_DT and sTEN_DT. This overload
    ''' takes one argument fewer than the department one.
    ''' </summary>
    Private Sub c1ddMA_DT_ModalButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.ModalButtonClick
        Dim objList As New bit2NhanSuHoSo_Class
        objList.SelectList(Me, sender, m_dtDoiTuong, "sMA_DT", "sTEN_DT", Nothing, False)

    End Sub

    ''' <summary>
    ''' Shared lookup table for the category handlers. It is passed to each call in the same way as
    ''' m_dtBoPhan.
    ''' </summary>
    Private m_dtDoiTuong As System.Data.DataTable

    ''' <summary>
    ''' Mirrors the department Validating handler for the category box. An unmatched code cancels
    ''' validation, and a match fills txtTEN_DT.
    ''' </summary>
    Private Sub c1ddMA_DT_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c1ddMA_DT.Validating
        If sender.Text = "" Then Exit Sub
        Dim rowData As DataRow
        Dim objList As New bit2NhanSuHoSo_Class
        Dim objValue As Object = CallByName(sender, "", CallType.Get)
        rowData = objList.SelectList(Me, sender, m_dtDoiTuong, "sMA_DT", "sTEN_DT", objValue, False)
        CallByName(sender, "", CallType.Let, objValue)
        If rowData IsNot Nothing Then
            Me.txtTEN_DT.Text = rowData("")
        Else
            CallByName(CallByName(sender, "", CallType.Get), "", CallType.Let, False)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Emptying the category box sets its Tag to 0, which removes the category condition from the
    ''' filter, and clears txtTEN_DT.
    ''' </summary>
    Private Sub c1ddMA_DT_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1ddMA_DT.Validated
        If sender.Text = "" Then
            sender.Tag = 0
            Me.txtTEN_DT.Text = ""
        End If
    End Sub

End Class
