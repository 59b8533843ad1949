''' <summary>
''' What BangChamCongForm calls on the day rows under its own names: a row of its detail grid
''' (LoadChamCongSub: IDChiTiet the row's key, MaCong the shift), the key as ID, and the delete of
''' a person's rows of a month.
''' </summary>
Partial Public Class bit2NhanSuBangChamCongChiTiet_Class
    Public ReadOnly Property ID As Integer
        Get
            Return Me.ID_CONG
        End Get
    End Property

    Public Sub LoadFromRow(ByVal row As DataRow)
        ImportFromDR(row)
        Me.ID_CONG = CInt(IIf(IsDBNull(row("IDChiTiet")), 0, row("IDChiTiet")))
        Me.ID_CA = CInt(IIf(IsDBNull(row("MaCong")), 0, row("MaCong")))
    End Sub

    Public Function XoaTheoThang(ByVal ID_DT As Integer, ByVal THANG_NAM As Date) As Integer
        Return Db.Execute("DELETE FROM bit2NhanSuBangChamCongChiTiet WHERE ID_DT = @ID_DT AND YEAR(NGAY_THANG) = YEAR(@THANG_NAM) AND MONTH(NGAY_THANG) = MONTH(@THANG_NAM)",
                          {New DbParameter("@ID_DT", ID_DT, False), New DbParameter("@THANG_NAM", THANG_NAM, False)}, False)
    End Function
End Class
