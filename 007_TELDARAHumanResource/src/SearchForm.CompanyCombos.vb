' Keeps the search form's filter combo boxes consistent when the company, branch or division
' selection changes. Before the company combo changes, every other filter combo is normalized so
' that a box with nothing selected carries -1 as its value. After a branch or division selection
' changes, Load_Data_Navigate refills the dependent combo, but only once isFormLoaded is True, so
' events raised earlier do nothing. Failures in those refreshes are caught and shown to the user
' instead of escaping the event handler.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports TELDARA.HumanResource.Entity
Imports TELDARA.Controls
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports TELDARA.Extensions
Partial Public Class SearchForm
    Inherits FormBase16

    ''' <summary>
    ''' Gate for the SelectedIndexChanged handlers; while it is False they skip the reload entirely.
    ''' </summary>
    Private isFormLoaded As Boolean

    ''' <summary>
    ''' For each combo, a SelectedIndex of -1 means nothing is picked, so SelectedValue is set to
    ''' -1; otherwise the current value is assigned back unchanged. IIf evaluates both arguments, so
    ''' SelectedValue is read even when the index is -1.
    ''' </summary>
    Private Sub oCboCompany_SelectedIndexChanging(ByVal sender As Object, ByVal e As SelectedIndexChangingEventArgs)
        Me.cboRegion.SelectedValue = IIf(Me.cboRegion.SelectedIndex > -1, Me.cboRegion.SelectedValue, -1)
        Me.cboArea.SelectedValue = IIf(Me.cboArea.SelectedIndex > -1, Me.cboArea.SelectedValue, -1)
        Me.cboBranch.SelectedValue = IIf(Me.cboBranch.SelectedIndex > -1, Me.cboBranch.SelectedValue, -1)
        Me.cboDepartment.SelectedValue = IIf(Me.cboDepartment.SelectedIndex > -1, Me.cboDepartment.SelectedValue, -1)
        Me.cboDiv.SelectedValue = IIf(Me.cboDiv.SelectedIndex > -1, Me.cboDiv.SelectedValue, -1)
        Me.cboGroup.SelectedValue = IIf(Me.cboGroup.SelectedIndex > -1, Me.cboGroup.SelectedValue, -1)
        Me.cboStaffType.SelectedValue = IIf(Me.cboStaffType.SelectedIndex > -1, Me.cboStaffType.SelectedValue, -1)
        Me.cboWorkingLineType.SelectedValue = IIf(Me.cboWorkingLineType.SelectedIndex > -1, Me.cboWorkingLineType.SelectedValue, -1)
        Me.cboRoles.SelectedValue = IIf(Me.cboRoles.SelectedIndex > -1, Me.cboRoles.SelectedValue, -1)
        Me.cboHumanStatus.SelectedValue = IIf(Me.cboHumanStatus.SelectedIndex > -1, Me.cboHumanStatus.SelectedValue, -1)
        Me.cboHumanType.SelectedValue = IIf(Me.cboHumanType.SelectedIndex > -1, Me.cboHumanType.SelectedValue, -1)
        Me.cboPosition.SelectedValue = IIf(Me.cboPosition.SelectedIndex > -1, Me.cboPosition.SelectedValue, -1)
        Me.cboTitle.SelectedValue = IIf(Me.cboTitle.SelectedIndex > -1, Me.cboTitle.SelectedValue, -1)
        Me.cboGender.SelectedValue = IIf(Me.cboGender.SelectedIndex > -1, Me.cboGender.SelectedValue, -1)
        Me.cboNationality.SelectedValue = IIf(Me.cboNationality.SelectedIndex > -1, Me.cboNationality.SelectedValue, -1)
        Me.cboReligion.SelectedValue = IIf(Me.cboReligion.SelectedIndex > -1, Me.cboReligion.SelectedValue, -1)
        Me.cboEthnic.SelectedValue = IIf(Me.cboEthnic.SelectedIndex > -1, Me.cboEthnic.SelectedValue, -1)
        Me.cboEducation.SelectedValue = IIf(Me.cboEducation.SelectedIndex > -1, Me.cboEducation.SelectedValue, -1)
        Me.cboContractType.SelectedValue = IIf(Me.cboContractType.SelectedIndex > -1, Me.cboContractType.SelectedValue, -1)
        Me.cboMaritalStatus.SelectedValue = IIf(Me.cboMaritalStatus.SelectedIndex > -1, Me.cboMaritalStatus.SelectedValue, -1)
        Me.cboProvince.SelectedValue = IIf(Me.cboProvince.SelectedIndex > -1, Me.cboProvince.SelectedValue, -1)
        Me.cboDistrict.SelectedValue = IIf(Me.cboDistrict.SelectedIndex > -1, Me.cboDistrict.SelectedValue, -1)
        Me.cboBank.SelectedValue = IIf(Me.cboBank.SelectedIndex > -1, Me.cboBank.SelectedValue, -1)
        Me.cboShift.SelectedValue = IIf(Me.cboShift.SelectedIndex > -1, Me.cboShift.SelectedValue, -1)
    End Sub

    Private Sub oCboBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Nothing is refreshed until isFormLoaded is True.
        If Me.isFormLoaded Then
            Try
                ' The branch combo is the source and the department combo the target; "@BRANCH_ID"
                ' is passed as the parameter name together with the branch id and name values.
                Load_Data_Navigate(Me.cboBranch, Me.cboDepartment, BRANCH, DEPARTMENT, "@BRANCH_ID", BRANCH_ID, BRANCH_NAME)
            Catch ex As Exception
                Dim oException As Exception = ex
                ' The exception is not rethrown: its message appears as an information alert with
                ' only an OK button, and the branch selection stays as chosen.
                Message.ShowAlertMessage(oException.Message, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
            End Try
        End If
    End Sub

    Private Sub oCboDiv_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.isFormLoaded Then
            Try
                ' The division combo is the source and the group combo the target; the remaining
                ' arguments match the branch handler's.
                Load_Data_Navigate(Me.cboDiv, Me.cboGroup, BRANCH, DEPARTMENT, "@BRANCH_ID", BRANCH_ID, BRANCH_NAME)
            Catch ex As Exception
                Dim oException As Exception = ex
                ' Reported through ShowErrorMessage using the ToMessage text, rather than the
                ' alert with the raw message used by the branch handler.
                Message.ShowErrorMessage(oException.ToMessage)
            End Try
        End If
    End Sub
End Class
