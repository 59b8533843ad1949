' Copies saved setting values onto the form's filter-style editors when the setting checkbox is
' ticked. Rows come from the form-level DataSet ds_setting, which is loaded on first use. Each row
' of its first table carries a control name, and a Select Case matches that name to one editor.
' The row's value then goes into that editor's EditValue. Any exception is caught and shown as a
' message instead of reaching the caller.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Cache shared by the partial class; Setting_Show only reads it and calls Setting_Load when it
    ''' is missing or has no tables.
    ''' </summary>
    Dim ds_setting As DataSet
#Region "Ultils"
    ''' <summary>
    ''' Does nothing unless chkSetting is checked, so calling it with the box unticked leaves every
    ''' editor unchanged.
    ''' </summary>
    Public Sub Setting_Show()
        Dim o As String
        Try
            If chkSetting.Checked Then
                ' Lazy load: a DataSet that is Nothing or has zero tables triggers
                ' Setting_Load(False); an already filled cache is reused as is. The loop below
                ' then assumes table 0 exists.
                If ds_setting Is Nothing OrElse ds_setting.Tables.Count <= 0 Then
                    Setting_Load(False)
                End If
                ' Walks every row of the first table in order. When two rows name the same
                ' control, the later row's value is the one left in the editor.
                For i As Integer = 0 To ds_setting.Tables(0).Rows.Count - 1 Step 1
                    ' The row's key is turned into a string so it can be compared against control
                    ' Name properties in the Select Case.
                    o = ds_setting.Tables(0).Rows(i).Item("").ToString
                    ' Matching is by exact Name text. A row whose key matches none of the cases
                    ' falls through with no effect, so unknown or stale names are silently
                    ' skipped.
                    Select Case o
                        Case txtManagerGroupMember.Name
                            ' A null cell is passed through IsNull with a fallback of 0 rather
                            ' than being assigned directly to EditValue.
                            txtManagerGroupMember.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtSaleLevel.Name
                            txtSaleLevel.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txt_Business_type.Name
                            txt_Business_type.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtZones.Name
                            txtZones.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtWard.Name
                            txtWard.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                            txtWard.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtMemberType.Name
                            txtMemberType.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtUnionized.Name
                            txtUnionized.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtTeam.Name
                            txtTeam.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtCN.Name
                            txtCN.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtFunctionType.Name
                            txtFunctionType.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtDepartment.Name
                            txtDepartment.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtNation.Name
                            txtNation.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtStatus.Name
                            txtStatus.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtRelationStatus.Name
                            txtRelationStatus.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtCitizenType.Name
                            txtCitizenType.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtStaffCircle.Name
                            txtStaffCircle.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtQualification.Name
                            txtQualification.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtComputerLevel.Name
                            txtComputerLevel.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtLanguageLevel.Name
                            txtLanguageLevel.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtLanguageQualification.Name
                            txtLanguageQualification.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtLanguageCertificate.Name
                            txtLanguageCertificate.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtDiplomaType.Name
                            txtDiplomaType.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txt_Contract_type.Name
                            txt_Contract_type.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtFuturePlan.Name
                            txtFuturePlan.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtLevel.Name
                            txtLevel.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtSS_Category.Name
                            txtSS_Category.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                        Case txtBusinessField.Name
                            ' New editors only pick up saved settings once a Case for their Name
                            ' is added here.
                            txtBusinessField.EditValue = IsNull(ds_setting.Tables(0).Rows(i).Item(""), 0)
                    End Select
                Next
            End If

        Catch ex As Exception
            ' Reports the full exception text, including the stack trace, to the user through
            ' ShowMessage.
            ShowMessage(ex.ToString, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region
End Class
