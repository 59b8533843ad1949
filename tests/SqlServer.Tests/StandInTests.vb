' Tests of the SQL Server stand-in over MariaDB, through SqlClient as the program uses it.
Public Class StandInTests
    Private Const ConnStr = "Data Source=127.0.0.1,11433;Initial Catalog=TELDARA;User ID=sa;Password=sa"

    Private Shared Function Open() As SqlConnection
        Dim c As New SqlConnection(ConnStr)
        c.Open()
        Return c
    End Function

    Private Shared Sub Exec(c As SqlConnection, sql As String)
        Using cmd As New SqlCommand(sql, c)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub ParametersRoundTripVietnameseTextAndDates()
        Using c = Open()
            Exec(c, "CREATE TABLE tst_NhanVien (ID INT AUTO_INCREMENT PRIMARY KEY, TEN VARCHAR(100), NGAY DATETIME, LUONG DECIMAL(18,2), NU BIT(1))")
            Try
                Dim ngay = New DateTime(2024, 2, 29, 13, 45, 10)
                Using cmd As New SqlCommand("INSERT INTO tst_NhanVien (TEN, NGAY, LUONG, NU) VALUES (@TEN, @NGAY, @LUONG, @NU);SELECT SCOPE_IDENTITY()", c)
                    cmd.Parameters.AddWithValue("@TEN", "Nguyễn Thị Ánh Tuyết")
                    cmd.Parameters.AddWithValue("@NGAY", ngay)
                    cmd.Parameters.AddWithValue("@LUONG", 22345678.9D)
                    cmd.Parameters.AddWithValue("@NU", True)
                    Assert.Equal(1, CInt(cmd.ExecuteScalar()))
                End Using
                Dim dt As New DataTable()
                Using da As New SqlDataAdapter("SELECT * FROM [dbo].[tst_NhanVien] WHERE NGAY = @NGAY AND TEN LIKE N'%' + @Ho + '%'", c)
                    da.SelectCommand.Parameters.AddWithValue("@NGAY", ngay)
                    da.SelectCommand.Parameters.AddWithValue("@Ho", "Ánh")
                    da.Fill(dt)
                End Using
                Assert.Equal(1, dt.Rows.Count)
                Assert.Equal({GetType(Integer), GetType(String), GetType(DateTime), GetType(Decimal), GetType(Boolean)}, dt.Columns.Cast(Of DataColumn).Select(Function(x) x.DataType).ToArray())
                Assert.Equal("Nguyễn Thị Ánh Tuyết", dt.Rows(0)("TEN"))
                Assert.Equal(ngay, dt.Rows(0)("NGAY"))
                Assert.Equal(22345678.9D, CDec(dt.Rows(0)("LUONG")))
                Assert.True(CBool(dt.Rows(0)("NU")))
            Finally
                Exec(c, "DROP TABLE tst_NhanVien")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TSqlFormsAreRewritten()
        Using c = Open()
            Exec(c, "CREATE TABLE tst_Kho (ID_KHO INT AUTO_INCREMENT PRIMARY KEY, MA_KHO VARCHAR(20), GHI_CHU VARCHAR(50))")
            Try
                Using cmd As New SqlCommand("SET NOCOUNT ON; INSERT INTO [tst_Kho] (MA_KHO) VALUES ('K1'); INSERT INTO dbo.tst_Kho (MA_KHO, GHI_CHU) VALUES ('K2', N'Kho hai');SELECT IsNULL(@@IDENTITY,0)", c)
                    Assert.Equal(2, CInt(cmd.ExecuteScalar()))
                End Using
                Using cmd As New SqlCommand("SELECT TOP 1 MA_KHO + ' - ' + ISNULL(GHI_CHU, N'(trống)') AS TEN, LEN(MA_KHO) FROM tst_Kho WITH (NOLOCK) ORDER BY ID_KHO", c)
                    Assert.Equal("K1 - (trống)", cmd.ExecuteScalar())
                End Using
                Using cmd As New SqlCommand("IF EXISTS (SELECT * FROM [tst_Kho] WHERE MA_KHO = @MA) SELECT CAST(1 AS BIT) ELSE SELECT CAST(0 AS BIT)", c)
                    cmd.Parameters.AddWithValue("@MA", "K2")
                    Assert.Equal(True, cmd.ExecuteScalar())
                    cmd.Parameters("@MA").Value = "K9"
                    Assert.Equal(False, cmd.ExecuteScalar())
                End Using
                Using cmd As New SqlCommand("SELECT COUNT(*) FROM tst_Kho WHERE DATEDIFF(day, GETDATE(), DATEADD(day, 1, GETDATE())) = 1", c)
                    Assert.Equal(2, cmd.ExecuteScalar())
                End Using
            Finally
                Exec(c, "DROP TABLE tst_Kho")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ProcedureWithParametersReturnsRows()
        Using c = Open()
            Exec(c, "CREATE TABLE tst_BoPhan (ID_BP INT PRIMARY KEY, TEN_BP VARCHAR(50), ID_DV INT)")
            Exec(c, "CREATE PROCEDURE tst_spBoPhan(IN p_ID_DV INT, IN p_Ten VARCHAR(50), OUT p_Dem INT) BEGIN " &
                    "SELECT ID_BP, TEN_BP FROM tst_BoPhan WHERE ID_DV = p_ID_DV AND TEN_BP LIKE CONCAT(p_Ten, '%') ORDER BY ID_BP; " &
                    "SELECT COUNT(*) INTO p_Dem FROM tst_BoPhan WHERE ID_DV = p_ID_DV; END")
            Try
                Exec(c, "INSERT INTO tst_BoPhan VALUES (1, 'Kế toán', 7), (2, 'Kho', 7), (3, 'Kế hoạch', 8)")
                Using cmd As New SqlCommand("dbo.tst_spBoPhan", c)
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.Parameters.AddWithValue("@Ten", "Kế")
                    cmd.Parameters.AddWithValue("@ID_DV", 7)
                    Dim dem = cmd.Parameters.Add("@Dem", SqlDbType.Int)
                    dem.Direction = ParameterDirection.Output
                    Dim dt As New DataTable()
                    Using da As New SqlDataAdapter(cmd)
                        da.Fill(dt)
                    End Using
                    Assert.Equal(1, dt.Rows.Count)
                    Assert.Equal("Kế toán", dt.Rows(0)("TEN_BP"))
                    Assert.Equal(2, dem.Value)
                End Using
                Using cmd As New SqlCommand("EXEC tst_spBoPhan @ID_DV = 8, @Ten = N'Kế'", c)
                    Assert.Equal(3, cmd.ExecuteScalar())
                End Using
                Using cmd As New SqlCommand("[tst_spBoPhan]" & vbCrLf & "@ID_DV=7, @Ten='Kh'", c)
                    Assert.Equal(2, cmd.ExecuteScalar())
                End Using
            Finally
                Exec(c, "DROP PROCEDURE tst_spBoPhan")
                Exec(c, "DROP TABLE tst_BoPhan")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RolledBackTransactionLeavesNoRow()
        Using c = Open()
            Exec(c, "CREATE TABLE tst_Tran (ID INT PRIMARY KEY) ENGINE=InnoDB")
            Try
                Using tr = c.BeginTransaction()
                    Using cmd As New SqlCommand("INSERT INTO tst_Tran VALUES (@ID)", c, tr)
                        cmd.Parameters.AddWithValue("@ID", 5)
                        Assert.Equal(1, cmd.ExecuteNonQuery())
                    End Using
                    tr.Rollback()
                End Using
                Using cmd As New SqlCommand("SELECT COUNT(*) FROM tst_Tran", c)
                    Assert.Equal(0, cmd.ExecuteScalar())
                End Using
            Finally
                Exec(c, "DROP TABLE tst_Tran")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SqlErrorSurfacesAsSqlException()
        Using c = Open()
            Dim ex = Assert.Throws(Of SqlException)(Sub() Exec(c, "SELECT * FROM tst_KhongCo"))
            Assert.Contains("tst_khongco' doesn't exist", ex.Message)
            Assert.Equal(208, ex.Number)
        End Using
    End Sub
End Class
