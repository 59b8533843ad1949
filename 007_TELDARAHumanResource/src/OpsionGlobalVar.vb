''' <summary>
''' The program-wide options frmThiet_lap_tinh_luong sets: the current payroll period (month and
''' year), one instance for the whole session.
''' </summary>
Public NotInheritable Class OpsionGlobalVar
    Public Shared ReadOnly Instance As New OpsionGlobalVar

    Public Property CurrenPeriod_MM As Integer = Today.Month
    Public Property CurrenPeriod_YYYY As Integer = Today.Year

    Private Sub New()
    End Sub
End Class
