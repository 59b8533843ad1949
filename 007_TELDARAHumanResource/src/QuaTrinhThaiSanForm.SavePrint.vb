' Saves, prints and guards edits on a form that keeps its rows in the DataTable xQNSWPeonp. Saving
' works in a fixed order: it first syncs the table via rfWq6EAnbLMTCrgNTxOs and stops if there are
' no changes or pTBKH3uy6d refuses. It then stamps m_ID_DT into qualifying rows, writes the table,
' and reloads through HybKX6D6dC on success. The form state from ANitAmAy5qJ7ivtc6gtr, where 21 or
' 31 mark a special mode, and the flag SSBSLGy4LA decide how Escape and tab changes behave.
Imports TELDARA.ExcelHelper
Imports TELDARA.Report.Common
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary.CommonFunctions
Imports TELDARA.LogManager

Partial Public Class QuaTrinhThaiSanForm
    Inherits TELDARA.CoreLib.FormBase16

     ''' <summary>
     ''' Working table that btnGhi_Click inspects for changes, fills and passes to
     ''' SLlY9IAnRNIKfdNFidhV.
     ''' </summary>
     Private xQNSWPeonp As DataTable

     ''' <summary>
     ''' Flag that only TabControl_SelectedIndexChanging reads; when False, tab changes are never
     ''' blocked.
     ''' </summary>
     Private SSBSLGy4LA As Boolean


     Private Sub btnGhi_Click(ByVal e As System.Object, ByVal i As System.EventArgs)
         Dim o As Integer
         Dim s As Integer

         T0xI2iAnAS0fLt4ECBNO(nQfBomAfztteNSCoAmrg(Me), False)
         rfWq6EAnbLMTCrgNTxOs(xwLLlmAnXC9cxiYPf3Zp(EfRKY2AnFH77eDuXWa5o(Me), xQNSWPeonp))
         ' With no pending changes it reports through the same message key as a failed save and
         ' returns without writing.
         If (xQNSWPeonp.GetChanges() Is Nothing) Then
             UyS2X0AyolH3uQ0dAR79(OygnxUArjAlPVej10AqI(263976), 5, System.Windows.Forms.MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
             QeMK1fLuva(ANitAmAy5qJ7ivtc6gtr(Me))
             Return
         End If
         ' pTBKH3uy6d acts as a gate; a False result aborts the save with the table left
         ' unwritten.
         If Not pTBKH3uy6d() Then
             Return
         End If

         ' o is the last row index, so the loop covers indexes 0 through o; with zero rows o is -1
         ' and the body never runs.
         o = X2JsxvAyBAnG7Z3ggFVQ(PBI6MqAyjYorfMSAOwri(xQNSWPeonp)) - 1
         s = 0
         While s <= o
             ' Deleted rows are skipped, since their column values cannot be read or set in the
             ' usual way.
             If (WMgpKUAyY4D3xpbQcUQA(nrFKfAAyCbOITbVgKoq2(PBI6MqAyjYorfMSAOwri(xQNSWPeonp), s)) <> DataRowState.Deleted) Then
                 ' Only rows whose keyed column passes ERaaiFAy4smw1fqm4P6Z are given the current
                 ' m_ID_DT, and other rows keep their value.
                 If ERaaiFAy4smw1fqm4P6Z(GBmn7ZAyUSRfE2qmjYyv(o8ywkUAyQejRyZb8GrFc(nrFKfAAyCbOITbVgKoq2(PBI6MqAyjYorfMSAOwri(xQNSWPeonp), s), OygnxUArjAlPVej10AqI(6688)))) Then
                     peoHYIAnBT1OS7PeZgU5(nrFKfAAyCbOITbVgKoq2(PBI6MqAyjYorfMSAOwri(xQNSWPeonp), s), OygnxUArjAlPVej10AqI(6688), m_ID_DT)
                 End If
             End If
             s += 1
         End While

         ' A positive return counts as success; zero or less takes the failure message branch and
         ' skips the reload.
         If (SLlY9IAnRNIKfdNFidhV(OygnxUArjAlPVej10AqI(462218), xQNSWPeonp, Nothing) > 0) Then
             UyS2X0AyolH3uQ0dAR79(OygnxUArjAlPVej10AqI(263916), 5, System.Windows.Forms.MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
             HybKX6D6dC()
         Else
             UyS2X0AyolH3uQ0dAR79(OygnxUArjAlPVej10AqI(263976), 5, System.Windows.Forms.MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
         End If
         ' Both outcomes end here, resetting with 0 and then refreshing by the current state.
         uHsYNAynie24yIp8SfS(Me, 0)
         QeMK1fLuva(ANitAmAy5qJ7ivtc6gtr(Me))

     End Sub

     Private Sub QuaTrinhThaiSanForm_KeyDown(ByVal e As System.Object, ByVal i As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

         ' VB's And evaluates both operands, so the enable check runs even when the key does not
         ' match.
         If qYI0eBAygXDPAPCgDnXm(i) = Keys.F12 And wKu96aAn8MQvQ2eev7Jx(zTcrAyAV15B8UG9BctcI(Me)) Then
             btnGhi_Click(zTcrAyAV15B8UG9BctcI(Me), i)
         ElseIf qYI0eBAygXDPAPCgDnXm(i) = Keys.F10 And wKu96aAn8MQvQ2eev7Jx(vu7CobAViNiyCq8fhFvC(Me)) Then
             BuyKklfPQw(vu7CobAViNiyCq8fhFvC(Me), i)
         ElseIf qYI0eBAygXDPAPCgDnXm(i) = Keys.F8 And wKu96aAn8MQvQ2eev7Jx(INelWQAVz4bvKAn2MICf(Me)) Then
             rgFKy0Wpjy(INelWQAVz4bvKAn2MICf(Me), i)
         ElseIf qYI0eBAygXDPAPCgDnXm(i) = Keys.F3 And wKu96aAn8MQvQ2eev7Jx(SgCh9yAOktKQ7o4N0Fjg(Me)) Then
             lFoK3BjDwK(SgCh9yAOktKQ7o4N0Fjg(Me), i)
         ElseIf qYI0eBAygXDPAPCgDnXm(i) = Keys.Escape Then
             ' In states 21 and 31, Escape acts only when the lookup on nQfBomAfztteNSCoAmrg
             ' returns Nothing, and otherwise does the same as F10.
             If (ANitAmAy5qJ7ivtc6gtr(Me) = 21 Or ANitAmAy5qJ7ivtc6gtr(Me) = 31) Then
                 If FaPmgRAnPdIT2bJv1WVS(nQfBomAfztteNSCoAmrg(Me)) Is Nothing Then
                     plUKBqZ7h8(fewPogAVKWsxyBdekXm9(Me), i)
                 End If
             Else
                 BuyKklfPQw(vu7CobAViNiyCq8fhFvC(Me), i)
             End If
         End If
     End Sub

     Private Sub btnPrintRecordInfo_Click(ByVal e As System.Object, ByVal i As System.EventArgs)
         ' A positive m_ID_DT builds the data source around that id, and otherwise a fixed source
         ' is used; both paths share the title and report type.
         If (m_ID_DT > 0) Then
             i5ueGOAn04RHiTY0H3Yi(Me, aWGK2rAnunDtcOA0WqC0())
             Dim object_1 = New frmBaoCao1 With {.strDataSource = OygnxUArjAlPVej10AqI(462250) & nPHGxXAOKnS6mEnyL820(m_ID_DT) & OygnxUArjAlPVej10AqI(40402),
                                          .Tieude = HEov9LAyEYiefiElVaXY(LAS6ffAywWYaIRpa6Mbi(WBhPe5ArKWh58qht4jdw(Me))),
                                          .Loai_bao_cao = OygnxUArjAlPVej10AqI(462336)}

             Bk6Sk1AnGBQEbftOSKOe(object_1)
             i5ueGOAn04RHiTY0H3Yi(Me, GUeo0SAnh2sWB6kWAbec())
         Else
             i5ueGOAn04RHiTY0H3Yi(Me, aWGK2rAnunDtcOA0WqC0())
             Dim object_2 = New frmBaoCao1 With {.strDataSource = OygnxUArjAlPVej10AqI(462348),
                                          .Tieude = HEov9LAyEYiefiElVaXY(LAS6ffAywWYaIRpa6Mbi(WBhPe5ArKWh58qht4jdw(Me))),
                                          .Loai_bao_cao = OygnxUArjAlPVej10AqI(462336)}

             Bk6Sk1AnGBQEbftOSKOe(object_2)
             i5ueGOAn04RHiTY0H3Yi(Me, GUeo0SAnh2sWB6kWAbec())
         End If
     End Sub

     Private Sub ReloadData_Click(ByVal e As System.Object, ByVal i As System.EventArgs)
         HybKX6D6dC()
     End Sub

     Private Sub TabControl_SelectedIndexChanging(ByVal e As System.Object, ByVal i As C1.Win.C1Command.SelectedIndexChangingEventArgs)

         ' The block applies only when the flag is set and the state is 21 or 31, and then True is
         ' passed to the event arguments after the message.
         If (SSBSLGy4LA) Then
             If (ANitAmAy5qJ7ivtc6gtr(Me) = 21 Or ANitAmAy5qJ7ivtc6gtr(Me) = 31) Then
                 UyS2X0AyolH3uQ0dAR79(OygnxUArjAlPVej10AqI(462408), 5, System.Windows.Forms.MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                 wjXBUnAnssdELmvdVfQA(i, True)
             End If
         End If
     End Sub

End Class
