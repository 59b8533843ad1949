' Db, SessionHelper, the permission check and LogHelper.SaveToDB against the seeded stand-in
' database (database/000_TELDARACoreLib.sql). One class, so the shared session is never used by
' two tests at once.
Public Class CoreLibTests

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
    End Sub

    Private Shared Function Marker() As String
        Return "test " & Guid.NewGuid().ToString("N")
    End Function

    <Fact>
    Public Sub ExecuteAndLoadTableCarryParameters()
        Dim name = Marker()
        Try
            Assert.Equal(1, Db.Execute("INSERT INTO sysSetting (ID_DV, SECTION, NAME, FIELD, VALUE) VALUES (0, 'TEST', @NAME, 'Value', @VALUE)",
                                       New DbParameter() {New DbParameter("@NAME", name), New DbParameter("@VALUE", "Đồng Việt Nam")}))
            Dim t = Db.LoadTable("SELECT VALUE FROM sysSetting WHERE SECTION = 'TEST' AND NAME = @NAME", New DbParameter("@NAME", name))
            Assert.Equal("Đồng Việt Nam", t.Rows.Cast(Of DataRow).Single()("VALUE"))
        Finally
            Db.Execute("DELETE FROM sysSetting WHERE SECTION = 'TEST' AND NAME = @NAME", New DbParameter("@NAME", name))
        End Try
    End Sub

    <Fact>
    Public Sub RollBackUndoesTheTransactionsWrites()
        Dim name = Marker()
        Db.BeginTransaction()
        Db.Execute("INSERT INTO sysSetting (ID_DV, SECTION, NAME, FIELD, VALUE) VALUES (0, 'TEST', @NAME, 'Value', '1')", New DbParameter("@NAME", name))
        Assert.Equal(1, CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM sysSetting WHERE NAME = @NAME", New DbParameter("@NAME", name))))
        Db.RollBack()
        Assert.Equal(0, CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM sysSetting WHERE NAME = @NAME", New DbParameter("@NAME", name))))
    End Sub

    <Fact>
    Public Sub SessionLoadsTheSeededAdminAndUnit()
        SessionHelper.Load("admin", 1)
        Assert.True(SessionHelper.UserID > 0)
        Assert.True(SessionHelper.IsAdmin)
        Assert.Equal("DV01", SessionHelper.MA_DV)
        Assert.Equal(SessionHelper.TEN_DV, SessionHelper.TEN_DVQL)
        Assert.Equal(1, SessionHelper.CurrencyID)
    End Sub

    ''' <summary>A form whose class name the rights name (KhoForm_READ …).</summary>
    Private Class KhoForm
        Inherits FormBase16
        Public ReadOnly BtnAdd As New Button()
        Public ReadOnly BtnDelete As New Button()
    End Class

    <Fact>
    Public Sub PermissionFollowsTheUsersRights()
        Dim user = "u" & Guid.NewGuid().ToString("N").Substring(0, 12)
        Db.Execute("INSERT INTO sysUser (USER_NAME, FULL_NAME, PASSWORD, IS_ADMIN) VALUES (@U, 'Người thử', 'x', 0)", New DbParameter("@U", user))
        Dim id = CInt(Db.ExecuteScalar("SELECT USER_ID FROM sysUser WHERE USER_NAME = @U", New DbParameter("@U", user)))
        Try
            Dim ex = Assert.Throws(Of UnauthorizedAccessException)(Sub() SessionHelper.Load(user, 1))
            Db.Execute("INSERT INTO sysUserDonVi (USER_ID, ID_DV) VALUES (@ID, 1)", New DbParameter("@ID", id))
            SessionHelper.Load(user, 1)
            Using f As New KhoForm()
                Assert.False(f.SetPermission(f, f.BtnAdd, Nothing, f.BtnDelete))
                Db.Execute("INSERT INTO sysUserRight (USER_ID, RIGHT_CODE) VALUES (@ID, 'KhoForm_READ'), (@ID, 'KhoForm_DELETE')", New DbParameter("@ID", id))
                SessionHelper.Load(user, 1)
                Assert.True(f.SetPermission(f, f.BtnAdd, Nothing, f.BtnDelete))
                Assert.False(f.BtnAdd.Enabled)
                Assert.True(f.BtnDelete.Enabled)
            End Using
        Finally
            For Each t In {"sysUserRight", "sysUserDonVi", "sysUser"}
                Db.Execute("DELETE FROM " & t & " WHERE USER_ID = @ID", New DbParameter("@ID", id))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub SaveToDBWritesTheSessionsLogRow()
        SessionHelper.Load("admin", 1)
        Dim text = Marker()
        LogHelper.SaveToDB(LogHelper.ActionType.Delete, text, "bit1Kho", "5")
        Dim t = Db.LoadTable("SELECT ACTION_ID, USER_ID, ID_DV, TABLE_NAME FROM sysLog WHERE NOI_DUNG = @T", New DbParameter("@T", text))
        Dim r = t.Rows.Cast(Of DataRow).Single()
        Assert.Equal(40, CInt(r("ACTION_ID")))
        Assert.Equal(SessionHelper.UserID, CInt(r("USER_ID")))
        Assert.Equal(1, CInt(r("ID_DV")))
        Assert.Equal("bit1Kho", r("TABLE_NAME"))
    End Sub

End Class
