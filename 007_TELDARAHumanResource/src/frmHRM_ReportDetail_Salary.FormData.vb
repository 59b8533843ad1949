' Part of a report-settings form. SetEnableControls switches the controls between an editable
' state for ReportNumID 21 or 31 and a read-only state otherwise. LoadDataToFormControl and
' FillDataControlToDataSource copy the same set of fields between a bit9ReportMain record and the
' controls, in opposite directions. ValidateDataSource checks the entered name and code, then uses
' the shared cnReportMain and dtReportFields fields to look for a duplicate report code.
Imports TELDARA.Report
''' <summary>
''' <para><![CDATA[Class giao diện báo cáo chi tiết]]></para>
''' </summary>
Partial Public Class frmHRM_ReportDetail_Salary
    Inherits TELDARA.CoreLib.FormBase16


#Region "Khai bao bien"

    '5.Khai báo biến trên Form---------------
    Dim cnReportMain As bit9ReportMain
    ''' <summary>
    ''' Rows that ValidateDataSource searches for the current report code. When ReportNumID is 21 it
    ''' is cleared, so a blank form starts with no rows to match.
    ''' </summary>
    Dim dtReportFields As DataTable

#End Region

#Region "Tạo thêm"

    ''' <summary>
    ''' Calls InitControlsByReportType first, then overrides part of that setup. For 21 or 31 it
    ''' makes the header fields editable, shows the filter instead of the period range, disables the
    ''' template button and the group combo, and unchecks both boxes. Any other value reverses each
    ''' of these.
    ''' </summary>
    Private Sub SetEnableControls(ByVal nLoaiPhieu As Integer)
        Me.InitControlsByReportType(nLoaiPhieu)

        If Me.ReportNumID = 21 Or Me.ReportNumID = 31 Then
            Me.SetControlsVisible(False, Me.lblFromPeriod, Me.eFromPeriod, Me.lblToPeriod, Me.eToPeriod, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(True, Me.lblFilter, Me.eFilter, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsEnabled(False, Me.btnSelectTemplate, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            Me.eReportTitle.ReadOnly = False
            Me.eReportCode.ReadOnly = False
            Me.eTemplateCode.ReadOnly = False
            Me.eReportSubTitle.ReadOnly = False
            Me.eReportName.ReadOnly = False
            Me.chkPrintFilter.Checked = False
            Me.chkDefault.Checked = False
            Me.eGroup.Enabled = False

            ' For 21 the record, the field table and all text boxes are emptied. For 31 the
            ' existing record is kept, and only the group combo is synced from it.
            If Me.ReportNumID = 21 Then
                cnReportMain.Reset()
                dtReportFields.Clear()

                Me.eReportTitle.Text = ""
                Me.eReportCode.Text = ""
                Me.eTemplateCode.Text = ""
                Me.eReportSubTitle.Text = ""
                Me.eReportName.Text = ""
                Me.chkPrintFilter.Checked = False
                Me.chkDefault.Checked = False
            ElseIf Me.ReportNumID = 31 Then
                ' A GroupCode of 0 or less selects -1, so no group is shown as picked.
                If cnReportMain.GroupCode > 0 Then
                    Me.eGroup.SelectedValue = cnReportMain.GroupCode
                Else
                    Me.eGroup.SelectedValue = -1
                    Me.eGroup.SelectedValue = -1
                End If
            End If
        Else
            ' Removes error icons that ValidateDataSource may have attached to the name and code
            ' boxes.
            Me.ErrorProvider1.Clear()

            Me.SetControlsVisible(True, Me.lblFromPeriod, Me.eFromPeriod, Me.lblToPeriod, Me.eToPeriod, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(False, Me.lblFilter, Me.eFilter, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            Me.eReportTitle.ReadOnly = True
            Me.eReportCode.ReadOnly = True
            Me.eTemplateCode.ReadOnly = True
            Me.eReportSubTitle.ReadOnly = True
            Me.eReportName.ReadOnly = True
            Me.chkPrintFilter.Checked = True
            Me.chkDefault.Checked = True
            Me.eGroup.Enabled = True

            Me.SetControlsEnabled(True, Me.btnSelectTemplate, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

#End Region

#Region "Hàm Nạp"

    ''' <summary>
    ''' Writes each record field into its control. FillDataControlToDataSource copies the same
    ''' fields back, so a field added to one method needs adding to the other.
    ''' </summary>
    Private Sub LoadDataToFormControl(ByRef cnDR As bit9ReportMain)
        Me.eGroup.SelectedValue = cnDR.GroupCode

        Me.eReportCode.Text = cnDR.ReportCode
        Me.eReportSubTitle.Text = cnDR.ReportSubTitle

        Me.chkPrintFilter.Checked = cnDR.PrintFilter
        Me.chkDefault.Checked = cnDR.IsDefault

        Me.eReportTitle.Text = cnDR.ReportTitle
        Me.eReportName.Text = cnDR.ReportName
        Me.eTemplateCode.Text = cnDR.TemplateCode
    End Sub


    ''' <summary>
    ''' When nothing is selected in the group combo (SelectedIndex below 0), GroupCode is stored as
    ''' 0. SetEnableControls then maps 0 back to no selection.
    ''' </summary>
    Private Sub FillDataControlToDataSource(ByRef cnDR As bit9ReportMain)

        ' ========================Dành cho Combobox==============================================
        cnDR.GroupCode = CInt(IIf(Me.eGroup.SelectedIndex < 0, 0, Me.eGroup.SelectedValue))

        '=========================================================================================
        cnDR.ReportCode = CStr(IIf(Me.eReportCode.Text = "", "", Me.eReportCode.Text))
        cnDR.ReportSubTitle = CStr(IIf(Me.eReportSubTitle.Text = "", "", Me.eReportSubTitle.Text))

        cnDR.PrintFilter = CBool(IIf(Not Me.chkPrintFilter.Checked, False, Me.chkPrintFilter.Checked))
        cnDR.IsDefault = CBool(IIf(Not Me.chkDefault.Checked, False, Me.chkDefault.Checked))

        cnDR.ReportTitle = CStr(IIf(Me.eReportTitle.Text = "", "", Me.eReportTitle.Text))
        cnDR.ReportName = CStr(IIf(Me.eReportName.Text = "", "", Me.eReportName.Text))
        cnDR.TemplateCode = CStr(IIf(Me.eTemplateCode.Text = "", "", Me.eTemplateCode.Text))

    End Sub

#End Region

#Region "Xử lý dữ liệu"

    'Hàm validate dữ liệu
    Private Function ValidateDataSource() As Integer
        ' Each failed check adds one to the count and attaches a message to its control. A return
        ' of 0 means the input passed.
        Dim nErrors As Integer = 0
        Dim nRow As Integer

        ' Trim makes a name made only of spaces count as empty.
        If Trim(Me.eReportName.Text) = "" Then
            nErrors += 1
            SetErrorProvider(Me.eReportName, Me.ErrorProvider1, FIPb1OXnqXVFoRLd93Gp(543792), ErrorIconAlignment.MiddleLeft)
        End If

        If Trim(Me.eReportCode.Text) = "" Then
            nErrors += 1
            SetErrorProvider(Me.eReportCode, Me.ErrorProvider1, FIPb1OXnqXVFoRLd93Gp(543852), ErrorIconAlignment.MiddleLeft)
        End If

        ' If the code in cnReportMain has no row in dtReportFields, there is nothing to compare
        ' against, so the count so far is returned.
        nRow = FindRowIndex(cnReportMain.ReportCode, FIPb1OXnqXVFoRLd93Gp(99716), dtReportFields)
        If nRow < 0 Then Return nErrors

        ' With 21 any matching row is an error. With 31 it is an error only when IsExistReport
        ' confirms the report from that row's values.
        If Me.ReportNumID = 21 Then
            nErrors += 1
            SetErrorProvider(Me.eReportCode, Me.ErrorProvider1, FIPb1OXnqXVFoRLd93Gp(543898), ErrorIconAlignment.MiddleLeft)
        ElseIf Me.ReportNumID = 31 Then
            If cnReportMain.IsExistReport(CStr(dtReportFields.Rows(nRow)(FIPb1OXnqXVFoRLd93Gp(99716))), CInt(dtReportFields.Rows(nRow)(FIPb1OXnqXVFoRLd93Gp(99696)))) Then
                nErrors += 1
                SetErrorProvider(Me.eReportCode, Me.ErrorProvider1, FIPb1OXnqXVFoRLd93Gp(543898), ErrorIconAlignment.MiddleLeft)
            End If
        End If

        Return nErrors
    End Function

    ''' <summary>
    ''' Has an event-handler signature so it can be attached to control events. Reloads are skipped
    ''' until IsFormLoaded is true.
    ''' </summary>
    Private Sub ReloadData(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.IsFormLoaded Then
            Me.LoadData()
        End If
    End Sub

#End Region

End Class
