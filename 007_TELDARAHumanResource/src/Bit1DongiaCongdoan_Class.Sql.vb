''' <summary>
''' The statements Bit1DongiaCongdoan_Class runs on table Bit1DongiaCongdoan (ID_GIACD, ID_CD, ID_NL,
''' GIA1, GIA2, GHI_CHU, PHU_CAP).
''' </summary>
Partial Public Class Bit1DongiaCongdoan_Class
    Private NotInheritable Class SP_INSERT
        Public Const HR_BIT1_DONGIA_CONGDOAN_ADD As String = "INSERT INTO Bit1DongiaCongdoan (ID_CD, ID_NL, GIA1, GIA2, GHI_CHU, PHU_CAP) VALUES (@ID_CD, @ID_NL, @GIA1, @GIA2, @GHI_CHU, @PHU_CAP); SELECT SCOPE_IDENTITY()"
        Public Const HR_BIT1_DONGIA_CONGDOAN_SUA_GIA As String = "SELECT CASE WHEN @IS_SUA = 1 THEN GIA2 ELSE GIA1 END FROM Bit1DongiaCongdoan WHERE ID_CD = @ID_CD AND ID_NL = @ID_NL"
        Public Const HR_BIT1_DONGIA_CONGDOAN_PHU_CAP As String = "SELECT PHU_CAP FROM Bit1DongiaCongdoan WHERE ID_CD = @ID_CD AND ID_NL = @ID_NL"
    End Class
    Private NotInheritable Class SP_UPDATE
        Public Const HR_BIT1_DONGIA_CONGDOAN_UPDATE As String = "UPDATE Bit1DongiaCongdoan SET ID_CD = @ID_CD, ID_NL = @ID_NL, GIA1 = @GIA1, GIA2 = @GIA2, GHI_CHU = @GHI_CHU, PHU_CAP = @PHU_CAP WHERE ID_GIACD = @ID_GIACD"
    End Class
    Private NotInheritable Class SP_DELETE
        Public Const HR_BIT1_DONGIA_CONGDOAN_DELETE As String = "DELETE FROM Bit1DongiaCongdoan WHERE ID_GIACD = @ID_GIACD"
    End Class
    Private NotInheritable Class SP_SELECT
        Public Const CHECK_EXIST_HR_BIT1_DONGIA_CONGDOAN As String = "SELECT COUNT(*) FROM Bit1DongiaCongdoan WHERE ID_GIACD = @ID_GIACD"
        Public Const SELECT_STATEMENT_HR_BIT1_DONGIA_CONGDOAN As String = "SELECT * FROM Bit1DongiaCongdoan"
        Public Const SELECT_STATEMENT_HR_BIT1_DONGIA_CONGDOAN_ID As String = "SELECT * FROM Bit1DongiaCongdoan WHERE ID_GIACD = @ID_GIACD"
    End Class
End Class
