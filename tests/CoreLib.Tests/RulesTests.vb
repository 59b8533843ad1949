' Rules of CoreLib that need no database: payroll formulas, voucher numbering.
Public Class RulesTests

    <Fact>
    Public Sub FormulaTakesTheGivenValuesOfItsVariables()
        Dim c As New TELDARA.CoreLib.MathEngine.Caculator With {.StrEquation = "LUONG_CB * HE_SO / 26 + [PHU CAP]"}
        c.Parse()
        Dim ps = c.GetPara().Cast(Of TELDARA.CoreLib.MathEngine.ParaSymbol)().ToList()
        Assert.Equal({"LUONG_CB", "HE_SO", "PHU CAP"}, ps.Select(Function(p) p.m_name).ToArray())
        ps(0).m_value = 2600000 : ps(1).m_value = 2.5 : ps(2).m_value = 100
        c.Listparams = New ArrayList(ps)
        c.Init()
        Assert.Equal(250100.0, CDbl(c.Caculate()), 6)
    End Sub

    <Fact>
    Public Sub NextCodeRaisesTheNumberOfTheChosenPartKeepingItsWidth()
        Assert.Equal("PX-0010-2024", Db.AutoCode("PX-0009-2024", "-"c, 1))
        Assert.Equal("HD1", Db.AutoCode("HD", "-"c, 0))
    End Sub

End Class
