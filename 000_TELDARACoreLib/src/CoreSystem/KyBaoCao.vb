Namespace CoreSystem

    ''' <summary>
    ''' The accounting period in use (bit1KyKeToan row with DANG_HT = 1), read by
    ''' LoadKyKeToanDangChon; the calendar year when there is none.
    ''' </summary>
    Public NotInheritable Class FinanceYear

        Public Shared Property ID_KKT As Integer
        Public Shared Property TU_NGAY As Date = New Date(Date.Today.Year, 1, 1)
        Public Shared Property DEN_NGAY As Date = New Date(Date.Today.Year, 12, 31)

        Public Shared Sub LoadKyKeToanDangChon()
            Dim t As DataTable = CoreLib.Db.LoadTable("SELECT TOP 1 ID_KKT, TU_NGAY, DEN_NGAY FROM bit1KyKeToan WHERE DANG_HT = 1 ORDER BY TU_NGAY DESC")
            If t.Rows.Count = 0 Then
                ID_KKT = 0
                TU_NGAY = New Date(Date.Today.Year, 1, 1)
                DEN_NGAY = New Date(Date.Today.Year, 12, 31)
            Else
                ID_KKT = CoreLib.Db.GetValue(t.Rows(0)("ID_KKT"), 0)
                TU_NGAY = CoreLib.Db.GetValue(t.Rows(0)("TU_NGAY"), New Date(Date.Today.Year, 1, 1))
                DEN_NGAY = CoreLib.Db.GetValue(t.Rows(0)("DEN_NGAY"), New Date(Date.Today.Year, 12, 31))
            End If
        End Sub

    End Class

    ''' <summary>
    ''' The report period the user works with: its dates, and the list of periods to choose from
    ''' (the months, quarters and whole of the accounting period's year).
    ''' </summary>
    Public NotInheritable Class KyBaoCao

        Public Shared Property TU_NGAY As Date = New Date(Date.Today.Year, Date.Today.Month, 1)
        Public Shared Property DEN_NGAY As Date = New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(1).AddDays(-1)
        ''' <summary>The row of DataSource last chosen.</summary>
        Public Shared Property SelectedIndex As Integer = 0

        ''' <summary>ID_KBC, TEN_KBC, TU_NGAY, DEN_NGAY: a custom range (0), months 1-12, quarters 13-16, the year 17.</summary>
        Public Shared ReadOnly Property DataSource As DataTable
            Get
                Dim y As Integer = FinanceYear.TU_NGAY.Year
                Dim t As New DataTable("KyBaoCao")
                t.Columns.Add("ID_KBC", GetType(Integer))
                t.Columns.Add("TEN_KBC", GetType(String))
                t.Columns.Add("TU_NGAY", GetType(Date))
                t.Columns.Add("DEN_NGAY", GetType(Date))
                t.Rows.Add(0, "Tùy chọn", TU_NGAY, DEN_NGAY)
                For m As Integer = 1 To 12
                    Dim d As New Date(y, m, 1)
                    t.Rows.Add(m, "Tháng " & m, d, d.AddMonths(1).AddDays(-1))
                Next
                Dim q As String() = {"I", "II", "III", "IV"}
                For i As Integer = 0 To 3
                    Dim d As New Date(y, i * 3 + 1, 1)
                    t.Rows.Add(13 + i, "Quý " & q(i), d, d.AddMonths(3).AddDays(-1))
                Next
                t.Rows.Add(17, "Cả năm", New Date(y, 1, 1), New Date(y, 12, 31))
                Return t
            End Get
        End Property

        Public Shared Sub SaveDate(ByVal tuNgay As Date, ByVal denNgay As Date)
            TU_NGAY = tuNgay
            DEN_NGAY = denNgay
        End Sub

        ''' <summary>Puts the period's dates into two date editors (their Value).</summary>
        Public Shared Sub ShowDate(ByVal tuNgayEditor As Object, ByVal denNgayEditor As Object)
            tuNgayEditor.Value = TU_NGAY
            denNgayEditor.Value = DEN_NGAY
        End Sub

    End Class

End Namespace
