' 007's HR dictionaries (Danh mục nhân sự) through their own forms and classes, against the stand-in database.

Public Class DictionaryFormsTests
    Implements IDisposable

    Private ReadOnly Key As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 5)

    Public Sub New()
        Db.ConnectionString = "Data Source=127.0.0.1,11433;Initial Catalog=" &
            If(Environment.GetEnvironmentVariable("TELDARA_TEST_CATALOG"), "TELDARA") & ";User ID=sa;Password=sa"
        SessionHelper.Load("admin", 1)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Execute("DELETE FROM tblDMBIENCHE WHERE MA_BCHE LIKE @K", {New DbParameter("@K", Key & "%", False)}, False)
    End Sub

    Private Function AddBienChe(suffix As String) As bit1BienChe
        Dim b As New bit1BienChe(0, Key & suffix, "Biên chế " & suffix)
        Assert.True(b.Insert() > 0)
        b.ID_BCHE = CInt(Db.ExecuteScalar("SELECT ID_BCHE FROM tblDMBIENCHE WHERE MA_BCHE = @M", {New DbParameter("@M", Key & suffix, False)}, False))
        Return b
    End Function

    <Fact>
    Public Sub SecondStaffingCategoryIsAddedAndKeepsTheFirstOnesKey()
        Dim first = AddBienChe("A"), second = AddBienChe("B")
        Assert.NotEqual(first.ID_BCHE, second.ID_BCHE)
        second.Delete(second.ID_BCHE)
        Assert.False(second.Exist(second.MA_BCHE))
        Assert.True(first.Exist(first.MA_BCHE))
    End Sub

    <Fact>
    Public Sub DuplicateCodeIsAnotherRowsCodeNotTheRowsOwn()
        Dim first = AddBienChe("A"), second = AddBienChe("B")
        Assert.False(first.Exist(first.MA_BCHE, first.ID_BCHE))
        Assert.True(first.Exist(second.MA_BCHE, first.ID_BCHE))
    End Sub

    <Fact>
    Public Sub StaffingCategoryFormListsTheTablesRows()
        AddBienChe("A") : AddBienChe("B")
        Dim rows = CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM tblDMBIENCHE", False))
        Using f As New frmBCHE()
            f.Show()
            Application.DoEvents()
            Dim list = CType(f.Controls.Find("lsvList", True)(0), ListView)
            Assert.Equal(rows, list.Items.Count)
            Assert.Contains(list.Items.Cast(Of ListViewItem)(), Function(i) i.Text = Key & "B")
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(frmTCHAT_HD), "Hru_TinhChatHopDong")>
    <InlineData(GetType(frmQHE), "dcQHGD")>
    Public Sub DictionaryFormListsItsTable(form As Type, table As String)
        Using f = CType(Activator.CreateInstance(form), Form)
            f.Show()
            Application.DoEvents()
            Assert.Equal(CInt(Db.ExecuteScalar("SELECT COUNT(*) FROM " & table, False)), CType(f.Controls.Find("lsvList", True)(0), ListView).Items.Count)
        End Using
    End Sub
End Class
