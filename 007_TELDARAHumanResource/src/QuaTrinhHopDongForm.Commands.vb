' Command handlers for QuaTrinhHopDongForm: deleting, adding, cancelling and saving records
' through bit2QTrHDLD and the dtHopDong table, plus a key handler, a print stub, a grid
' edit-validation handler and a call that passes two integer ids as DbParameter values. Saving
' walks the changed rows of dtHopDong. Deleted rows go to bit2QTrHDLD.Delete by their original
' key, and the other rows go to one of two write calls chosen by bit2QTrHDLD.Exist(0). The shared
' m_Chon, set through CHON, decides which string StrDK builds, so CHON must be set before StrDK is
' called.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports TELDARA.ExcelHelper
Imports TELDARA.Dictionary
Partial Public Class QuaTrinhHopDongForm
    Inherits FormBase16
    ''' <summary>
    ''' Shared by every instance of the form, so the last value set through CHON by any instance is
    ''' what StrDK reads.
    ''' </summary>
    Private Shared m_Chon As PrintHD

    ''' <summary>
    ''' Deletes one record at once instead of waiting for the save loop: bit2QTrHDLD.Delete runs
    ''' first, then JTRhTPjaF4e6SA5GgLiO and N7vOVIjaXxMfOtdA1taT.
    ''' </summary>
    Private Sub XoaHopDong(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim id As Integer
        ' A negative index leaves before any prompt or delete.
        If Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)) < 0 Then Exit Sub
        ' A True result here also exits before the prompt, so nothing is deleted.
        If yH76OTja60FtGElQV8jX(KcBKENjapHQ5JEmElJTu(d31ZhvjEFYDXIy96gjZh(M8hIsnj9smK6E0s547tx(Me)), Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)))) Then Exit Sub
        id = 0
        ' The key is read from the column bfVVhrj9ZyejxfyoWT8D(372126), the same column the save
        ' loop reads for deleted rows.
        id = rB0DP6jdK3i8ZbOGPiwR(ij8ehvjcbm5MEXP50h1K(pmtF36jcX0cKBd17qdlW(GODW0gjaAT4sjPUE1QRM(KcBKENjapHQ5JEmElJTu(d31ZhvjEFYDXIy96gjZh(M8hIsnj9smK6E0s547tx(Me)), Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me))), bfVVhrj9ZyejxfyoWT8D(372126))), 0))
        ' Button2 is the default, so pressing Enter answers No, and any answer but Yes keeps the
        ' record.
        If XR4UM7jc3NJbZlxVjWdU(bfVVhrj9ZyejxfyoWT8D(619750), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        ' Nothing here catches an exception from Delete, so if it throws, the two calls below
        ' never run.
        Me.bit2QTrHDLD.Delete(id)
        JTRhTPjaF4e6SA5GgLiO(M8hIsnj9smK6E0s547tx(Me), Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)))
        N7vOVIjaXxMfOtdA1taT(dtHopDong)
    End Sub

    Private Sub ThemMoi(ByVal sender As Object, ByVal e As System.EventArgs)
        ' faction is form-wide state: 31 here, 0 on cancel and after a save. ThietLapTrangThai gets it
        ' each time.
        faction = 31
        ThietLapTrangThai(faction)
    End Sub

    ''' <summary>
    ''' When dtHopDong is Nothing, cancelling only clears the other object and resets faction.
    ''' </summary>
    Private Sub HuyThaoTac(ByVal sender As Object, ByVal e As System.EventArgs)
        If dtHopDong IsNot Nothing Then
            N7tbTpjabuHwFjZ09vb2(dtHopDong)
        End If
        fJgJgujaj3DYQRJJyQJL(IKs0Ltj9GGYD8gEfooqA(Me))
        faction = 0
        ThietLapTrangThai(faction)
    End Sub

    ''' <summary>
    ''' KiemTraDuLieu runs only when there are changes, and a False result returns before any write
    ''' and without resetting faction. nhap sums the counts returned by each write; a total of 0
    ''' shows the same message as having nothing to save.
    ''' </summary>
    Private Sub LuuDuLieu(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            d0TD09jaB6CblLYXspn7(M8hIsnj9smK6E0s547tx(Me), False)
            tsxb7hjaPVQsqVqvYeaE(Wk3BZFja8aAs4oRoqMYc(SH1xfcjaRewdTotRRwf4(Me), dtHopDong))
            ' dtChange is Nothing when there are no changes, which takes the Else branch.
            Dim dtChange As DataTable = wGuHC9jauERtfBvKlTal(dtHopDong)
            If dtChange IsNot Nothing Then
                If Not KiemTraDuLieu() Then Return
                Dim nhap As Integer = 0
                Dim idXoa As Integer = 0
                For Each r As DataRow In NRblJKjcT5qqQoPyEhv2(dtChange)
                    If v7Pue3jccrgxXycZnXLZ(r) = DataRowState.Deleted Then
                        ' A Deleted row gives no access to its current values, so reading the key
                        ' from DataRowVersion.Original is required; reading the default version
                        ' would throw.
                        idXoa = rB0DP6jdK3i8ZbOGPiwR(sftUJKjaqWHOw40lGuJY(r, bfVVhrj9ZyejxfyoWT8D(372126), System.Data.DataRowVersion.Original))
                        Kxop6oja4BvO3Mf5rQbj(Me.bit2QTrHDLD, idXoa)
                        nhap = nhap + Me.bit2QTrHDLD.Delete(idXoa)
                    Else
                        ' A row whose column bfVVhrj9ZyejxfyoWT8D(6688) fails this check gets
                        ' m_ID_DT written into it before it is passed to bit2QTrHDLD.
                        If svhwd9jcOntvbsBcOiWQ(pmtF36jcX0cKBd17qdlW(pehvM1jcatlJjsygOddH(r, bfVVhrj9ZyejxfyoWT8D(6688)))) Then
                            CL4p3ajce0rnu2Qc7rRP(r, bfVVhrj9ZyejxfyoWT8D(6688), m_ID_DT)
                        End If
                        z2qL4Bjahy5HEAY0oYBX(Me.bit2QTrHDLD, r)
                        ' Exist(0) chooses the write call. For example, three rows that each
                        ' return 1 give nhap = 3 and the first message.
                        If Me.bit2QTrHDLD.Exist(0) Then
                            nhap = nhap + xA8OBYjasdsREwJAFn1B(Me.bit2QTrHDLD)
                        Else
                            nhap = nhap + k0KKBijaTvvA61jqKt5f(Me.bit2QTrHDLD)
                        End If
                    End If
                Next

                If nhap > 0 Then
                    oE6CFPjcgpnBJFJhOei6(bfVVhrj9ZyejxfyoWT8D(263916), 5, System.Windows.Forms.MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                Else
                    oE6CFPjcgpnBJFJhOei6(bfVVhrj9ZyejxfyoWT8D(263976), 5, System.Windows.Forms.MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                End If
                ' Success ends like a cancel: faction goes back to 0 and ThietLapTrangThai is called
                ' with it.
                XJMdUpkedP1()
                faction = 0
                ThietLapTrangThai(faction)
            Else
                ' Nothing to save still calls ThietLapTrangThai, with faction unchanged.
                oE6CFPjcgpnBJFJhOei6(bfVVhrj9ZyejxfyoWT8D(263976), 5, System.Windows.Forms.MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                ThietLapTrangThai(faction)
            End If
        Catch ex As Exception
            ' Nothing here undoes writes made before the failure, and faction is not reset.
            oE6CFPjcgpnBJFJhOei6(bUVIAYjc2DKfAsu4ruB8(bfVVhrj9ZyejxfyoWT8D(505258), CQGgfyjaIZr7XLnaqVe6(ex)), 5, System.Windows.Forms.MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Yq3Z49jaV8wsjPZCN2gS(utZcJqjarH55slM6h5HN(cdPBZZjafHk2osC9GAXf()), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only on F8 or Delete, and only when both checks on M8hIsnj9smK6E0s547tx(Me) pass and
    ''' neither key-event check is True. A row with an empty or Nothing key is removed without
    ''' asking. A row with a key is removed only after Yes; otherwise qhBby5jcsOaXf0cysweQ is called
    ''' for that row. Unlike XoaHopDong, no bit2QTrHDLD call is made here.
    ''' </summary>
    Private Sub LuoiHopDong_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If DoKHiqjayxLHYNXbAkbU(M8hIsnj9smK6E0s547tx(Me)) Then
                If aTBAD3janYNlCdEhhbYY(M8hIsnj9smK6E0s547tx(Me)) Then
                    If Not FLW2tAjcMTiQwcws7As6(e) Then
                        If Not KOiWFTja5KZKIJQWbdqE(e) Then
                            If YCfrfkjclZksYT2NOT21(e) = Keys.F8 Or YCfrfkjclZksYT2NOT21(e) = Keys.Delete Then
                                If svhwd9jcOntvbsBcOiWQ(pmtF36jcX0cKBd17qdlW(fHMeWRjcQM3VJPnV3GRN(M8hIsnj9smK6E0s547tx(Me), Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)), bfVVhrj9ZyejxfyoWT8D(372126)))) Then
                                    JTRhTPjaF4e6SA5GgLiO(M8hIsnj9smK6E0s547tx(Me), Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)))
                                ElseIf fHMeWRjcQM3VJPnV3GRN(M8hIsnj9smK6E0s547tx(Me), Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)), bfVVhrj9ZyejxfyoWT8D(372126)) Is Nothing Then
                                    JTRhTPjaF4e6SA5GgLiO(M8hIsnj9smK6E0s547tx(Me), Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)))
                                ElseIf XR4UM7jc3NJbZlxVjWdU(qT99eVjcfUEVD4oK09dK(cQMSCqjaSSZYDnwLV437(cQMSCqjaSSZYDnwLV437(nCmqN8jcHUy1TXJ2DkEX(bfVVhrj9ZyejxfyoWT8D(619872), SXgbvmjatXR6M4EZ3VC4(AlsHhJjEQ1erVhpSwajL(Me)), bfVVhrj9ZyejxfyoWT8D(462038)), bv5mQijcFAurSgjh2cHL(QygYWCjcAsWoLAPdoQ2H(PG9vrCj9QKrJhdVvbyd4(Me)), New Object() {bfVVhrj9ZyejxfyoWT8D(47672)}, Nothing)), bfVVhrj9ZyejxfyoWT8D(462048))), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                    JTRhTPjaF4e6SA5GgLiO(M8hIsnj9smK6E0s547tx(Me), Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)))
                                Else
                                    qhBby5jcsOaXf0cysweQ(M8hIsnj9smK6E0s547tx(Me), Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)), cYTUShja7B2ItFvhQty8(M8hIsnj9smK6E0s547tx(Me)))
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex1 As Exception
            ' Errors go only to Yq3Z49jaV8wsjPZCN2gS, with no message box, unlike LuuDuLieu.
            Yq3Z49jaV8wsjPZCN2gS(utZcJqjarH55slM6h5HN(cdPBZZjafHk2osC9GAXf()), ex1)
        End Try
    End Sub

    Private Sub InDanhSach(ByVal sender As Object, ByVal e As System.EventArgs)
        '' IN HỢP ĐỒNG
        InThongTinHopDong()
    End Sub

    Private Sub InThongTinHopDong()
        Dim frm As New frmReportMain()
        Dim rpt As New bit9ReportMain()
        ' The test is > 0, unlike the >= 0 tests in ChayThuTucHopDong, so index 0 shows nothing.
        If Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)) > 0 Then
            oE6CFPjcgpnBJFJhOei6(bfVVhrj9ZyejxfyoWT8D(619978), 5, System.Windows.Forms.MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End If
    End Sub

    ''' <summary>
    ''' Each of the three PrintHD cases combines its own fixed piece with the value of its own
    ''' function; any other m_Chon leaves s empty. On an exception the message is shown and s is
    ''' returned as it stood at that point, which may be empty.
    ''' </summary>
    Public Shared Function StrDK() As String
        Dim s As String = ""
        Try
            Select Case m_Chon
                Case PrintHD.ID_DV ''phòng ban
                    s = bUVIAYjc2DKfAsu4ruB8(bfVVhrj9ZyejxfyoWT8D(620006), OaGH62jaLM4qXDACxb1L().ToString())
                Case PrintHD.ID_DT ''nhóm LV
                    s = bUVIAYjc2DKfAsu4ruB8(bfVVhrj9ZyejxfyoWT8D(620182), WcEfXujaYZFU79unRtF7().ToString())
                Case PrintHD.ID_BP ''bộ phận
                    s = bUVIAYjc2DKfAsu4ruB8(bfVVhrj9ZyejxfyoWT8D(620094), PUSnEKjaNpZ1J5mMxd5w().ToString())
            End Select
            ' The second piece is added only when s differs from "" and GaOwhJjaUPkuC2qgdkRJ() is
            ' non-zero; when the value is 0, s keeps just the first piece.
            If vZFV4Pjc7Wq1wFCY3bcE(j4ystVjcS3JG4FUsyM7D(s), "", False) <> 0 Then
                If GaOwhJjaUPkuC2qgdkRJ() <> 0 Then
                    s = nCmqN8jcHUy1TXJ2DkEX(s, bfVVhrj9ZyejxfyoWT8D(620270), GaOwhJjaUPkuC2qgdkRJ().ToString())
                End If
            End If
        Catch ex As Exception
            oE6CFPjcgpnBJFJhOei6(CQGgfyjaIZr7XLnaqVe6(ex), 5, System.Windows.Forms.MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Yq3Z49jaV8wsjPZCN2gS(utZcJqjarH55slM6h5HN(cdPBZZjafHk2osC9GAXf()), ex)
        End Try
        Return s
    End Function

    Public Shared Property CHON As PrintHD
        Get
            Return m_Chon
        End Get
        Set(value As PrintHD)
            m_Chon = value
        End Set
    End Property

    ''' <summary>
    ''' Empty handler; an event wired to it does nothing.
    ''' </summary>
    Private Sub KhongXuLy(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub LuoiHopDong_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs)
        ' This setting is made first and is undone below only in the one matching case.
        LMtngrjaZk8CB6hrKEMO(QV3FYPjdeFRkJtbmcrnF(QZgOUsjd2V15OIJmIR0L(M8hIsnj9smK6E0s547tx(Me)), bfVVhrj9ZyejxfyoWT8D(372332)), True)
        ' Both comparisons must return 0 (equal); only then is DBNull written into the column
        ' bfVVhrj9ZyejxfyoWT8D(372332) and the setting turned back to False. In every other case
        ' it stays True.
        If vZFV4Pjc7Wq1wFCY3bcE(V7BO2DjaERcXLKPGhxIU(iPKBiXja9btTGsH67qRn(QZgOUsjd2V15OIJmIR0L(M8hIsnj9smK6E0s547tx(Me)), lm55FIjamvdmAhaQmr1E(e))), bfVVhrj9ZyejxfyoWT8D(35588), False) = 0 Then
            If vZFV4Pjc7Wq1wFCY3bcE(j4ystVjcS3JG4FUsyM7D(bkbhkBjadsFYPNbP9AKT(U8CLxRjcJeqaAEt7KZ95(M8hIsnj9smK6E0s547tx(Me)))), bfVVhrj9ZyejxfyoWT8D(591626), False) = 0 Then
                MmG6jKjaaCQVGPKcJDOM(QV3FYPjdeFRkJtbmcrnF(QZgOUsjd2V15OIJmIR0L(M8hIsnj9smK6E0s547tx(Me)), bfVVhrj9ZyejxfyoWT8D(372332)), NGpcUsjacXiobSQQ1ZYv(e), System.DBNull.Value)
                LMtngrjaZk8CB6hrKEMO(QV3FYPjdeFRkJtbmcrnF(QZgOUsjd2V15OIJmIR0L(M8hIsnj9smK6E0s547tx(Me)), bfVVhrj9ZyejxfyoWT8D(372332)), False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' idHD comes from M8hIsnj9smK6E0s547tx(Me) and idDT from IKs0Ltj9GGYD8gEfooqA(Me). Each stays
    ''' 0 when its index is negative.
    ''' </summary>
    Private Sub ChayThuTucHopDong(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim idHD As Integer
        Dim idDT As Integer
        Dim thamSo As System.Collections.Generic.List(Of TELDARA.CoreLib.DbParameter)
        idHD = 0
        If Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)) >= 0 Then
            idHD = rB0DP6jdK3i8ZbOGPiwR(ij8ehvjcbm5MEXP50h1K(pmtF36jcX0cKBd17qdlW(fHMeWRjcQM3VJPnV3GRN(M8hIsnj9smK6E0s547tx(Me), Jdv1G0jc4JN0baO9xKB9(M8hIsnj9smK6E0s547tx(Me)), bfVVhrj9ZyejxfyoWT8D(372126))), 0))
        End If
        idDT = 0
        If Jdv1G0jc4JN0baO9xKB9(IKs0Ltj9GGYD8gEfooqA(Me)) >= 0 Then
            idDT = rB0DP6jdK3i8ZbOGPiwR(ij8ehvjcbm5MEXP50h1K(pmtF36jcX0cKBd17qdlW(fHMeWRjcQM3VJPnV3GRN(IKs0Ltj9GGYD8gEfooqA(Me), Jdv1G0jc4JN0baO9xKB9(IKs0Ltj9GGYD8gEfooqA(Me)), bfVVhrj9ZyejxfyoWT8D(6688))), 0))
        End If
        thamSo = New System.Collections.Generic.List(Of TELDARA.CoreLib.DbParameter)()
        thamSo.Add(New TELDARA.CoreLib.DbParameter(bfVVhrj9ZyejxfyoWT8D(2902), idDT, False))
        thamSo.Add(New TELDARA.CoreLib.DbParameter(bfVVhrj9ZyejxfyoWT8D(367922), idHD, False))
        ' Runs even when both ids are 0, because nothing is checked before the call.
        xFx6KW6fR7jqx0RmmZ.zlFbWIJlHK5nVKl2fP.Wekd8hb79Nt(bfVVhrj9ZyejxfyoWT8D(620306), thamSo)
    End Sub
End Class
