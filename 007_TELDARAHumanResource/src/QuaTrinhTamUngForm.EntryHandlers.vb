' Runs the entry workflow for the records tied to m_ID_DT on this form, using fEDIT_MODE values 0,
' 21 and 31. N0MdAnNy29X enters mode 21: it clears the controls and fills in starting values from
' a query on m_ID_DT. y4MdAuCt7qm enters mode 31 and loads the record held in fLAN. SeXdABWSC3p
' validates, writes lstTU, reloads the grid QX3T8ZbHuQqP1FwiBTRn and returns to mode 0. fLAN
' carries the current row ID between these handlers, and the value of yTKCBxbHG6Y5Yfpq1qv9 decides
' which of them act.
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports TELDARA.ExcelHelper
Imports C1.C1Excel
Imports System.Data.SqlClient

Partial Public Class QuaTrinhTamUngForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Each failed check shows a message, moves focus to the control that failed and exits, leaving
    ''' fEDIT_MODE unchanged so the edit can continue.
    ''' </summary>
    Private Sub SeXdABWSC3p(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim rowID As Integer

        If vXXSuQbeij4jlyxS66h7(iPyrXDbHRydv3pN402b8(Me)) Then
            vpKwksb3u8CVEaAQO48J(dFBvJWbHN63GAKfXXkMJ(585440), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            yHHMf4b3hlvIQ1pkOjqx(iPyrXDbHRydv3pN402b8(Me))
            Exit Sub
        End If

        ' With the FdUegcbHrlZJHCOoh0uV flag set, both fHpwnebHnfBwx2rKeXGZ and
        ' dqVluObHSCqhvLAXvbAI must compare unequal to an empty string. The AF75HDbHOQVBDdbaJDh3
        ' flag below needs only E2PqFWbHVhOfpxVAmdrE. These are the fields that Uo5dAMuNA8X and
        ' xeCdAOEYGoA enable for each flag.
        If nhN5tCbeDZB2mk9ndf4X(FdUegcbHrlZJHCOoh0uV(Me)) Then
            If xQQjC5beCfGEACG3mJvO(c4m07nb3s2jSDpYePV0g(eEWhLrbel8gjvw2UH7w0(fHpwnebHnfBwx2rKeXGZ(Me))), "", False) = 0 Then
                vpKwksb3u8CVEaAQO48J(dFBvJWbHN63GAKfXXkMJ(585504), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                yHHMf4b3hlvIQ1pkOjqx(fHpwnebHnfBwx2rKeXGZ(Me))
                Exit Sub
            End If
            If xQQjC5beCfGEACG3mJvO(c4m07nb3s2jSDpYePV0g(eEWhLrbel8gjvw2UH7w0(dqVluObHSCqhvLAXvbAI(Me))), "", False) = 0 Then
                vpKwksb3u8CVEaAQO48J(dFBvJWbHN63GAKfXXkMJ(585554), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                yHHMf4b3hlvIQ1pkOjqx(dqVluObHSCqhvLAXvbAI(Me))
                Exit Sub
            End If
        End If

        If nhN5tCbeDZB2mk9ndf4X(AF75HDbHOQVBDdbaJDh3(Me)) Then
            If xQQjC5beCfGEACG3mJvO(c4m07nb3s2jSDpYePV0g(eEWhLrbel8gjvw2UH7w0(E2PqFWbHVhOfpxVAmdrE(Me))), "", False) = 0 Then
                vpKwksb3u8CVEaAQO48J(dFBvJWbHN63GAKfXXkMJ(585504), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                yHHMf4b3hlvIQ1pkOjqx(E2PqFWbHVhOfpxVAmdrE(Me))
                Exit Sub
            End If
        End If

        lstTU = New bit2QTrTamUng
        ' A non-positive m_ID_DT stops here after validation, so nothing is written and the mode
        ' and controls stay as they were.
        If Me.m_ID_DT <= 0 Then
            Exit Sub
        End If
        xbVdA5Zvhs9(Me.m_ID_DT)

        ' Mode 21 writes through QswG0ab3TbHQtRDjAhdJ and takes rowID from FNVSh1b3qo8ec7wr2knH.
        ' Mode 31 writes only when fLAN > 0, calling Y5CWXdb34Zwfad3xWAIc before
        ' URhLyxb3CJ9NBZRLms4J. In any other case rowID stays 0.
        If Me.fEDIT_MODE = 21 Then
            QswG0ab3TbHQtRDjAhdJ(lstTU)
            rowID = FNVSh1b3qo8ec7wr2knH(lstTU)
        ElseIf Me.fEDIT_MODE = 31 Then
            If fLAN > 0 Then
                Y5CWXdb34Zwfad3xWAIc(lstTU, fLAN)
                URhLyxb3CJ9NBZRLms4J(lstTU)
                rowID = fLAN
            End If
        End If

        Wv3yZaboyZe592UFEOFV(yTKCBxbHG6Y5Yfpq1qv9(Me), 0)
        Me.JtuL16beFfvZk8hAQnIE(XuhN0ybotuAAetJ7cWo8(Me), True)
        Me.JtuL16beFfvZk8hAQnIE(nKVAy2bHhekB3T2fIJuw(Me), True)
        Me.JtuL16beFfvZk8hAQnIE(QX3T8ZbHuQqP1FwiBTRn(Me), True)
        Me.YqddAwEO8Af(True)
        Me.ycRdAWMDoEL(True, True, True)
        ' From here the form is back in mode 0. m_TamUngLoaded stays False while the grid is
        ' refilled and a row reselected, and becomes True only at the end.
        fEDIT_MODE = 0
        Me.m_TamUngLoaded = False
        yHHMf4b3hlvIQ1pkOjqx(nKVAy2bHhekB3T2fIJuw(Me))
        ' The later handlers start from a fresh instance, not the one just written.
        lstTU = New bit2QTrTamUng
        m_dtTamUng = w78TptbehHHKyytpOpRn(XQkkVjbe75vS7KoufUEP(dFBvJWbHN63GAKfXXkMJ(585162), WaLLk5beQUHkPBc1gAIJ(Me.m_ID_DT)), False)
        b8ZdAanSObO(m_dtTamUng)
        YgLeCBbe0ExGAhWaOQi9(QX3T8ZbHuQqP1FwiBTRn(Me), m_dtTamUng)
        E9iyerbeGHEtMduoBdcs(QX3T8ZbHuQqP1FwiBTRn(Me), Nothing, AutoSizeModeEnum.AllCells)
        ' Example: mode 31 with fLAN = 7 keeps fLAN at 7 and selects the row index the lookup
        ' returns for 7. If the lookup result is not positive, as can happen when rowID is 0, row
        ' 1 is selected.
        fLAN = rowID
        If tovyxBb3QTh59T1qslK8(QX3T8ZbHuQqP1FwiBTRn(Me), rowID, 1, 2, False) > 0 Then
            C9Wd8tbenabOGAOv3q6y(QX3T8ZbHuQqP1FwiBTRn(Me), tovyxBb3QTh59T1qslK8(QX3T8ZbHuQqP1FwiBTRn(Me), rowID, 1, 2, False), -1)
        Else
            C9Wd8tbenabOGAOv3q6y(QX3T8ZbHuQqP1FwiBTRn(Me), 1, -1)
        End If
        Me.m_TamUngLoaded = True
    End Sub
    Private Sub DK9dAAs6AN5(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' With yTKCBxbHG6Y5Yfpq1qv9 at 1 in mode 0, fills the entry controls and locks the list
    ''' controls. The values come from the query on m_ID_DT when fLAN is 0, or from record fLAN
    ''' otherwise. In mode 21 it only repeats the query-based fill. Otherwise it locks the list
    ''' controls during an edit or unlocks them in mode 0.
    ''' </summary>
    Private Sub MBfdAmEXU6p(ByVal sender As Object, ByVal e As System.EventArgs)
        If yN0Ui6b3PBUSUnj6t4wT(yTKCBxbHG6Y5Yfpq1qv9(Me)) = 1 And fEDIT_MODE = 0 Then
            If Me.fLAN = 0 Then
                Me.i8tdAH0yOqB()
                ' This query, the first-row read and the flag choice also appear in the mode-21
                ' branch below and in N0MdAnNy29X, so a change here needs the same change in both.
                Me.m_dtTamUng = w78TptbehHHKyytpOpRn(tmAYY5beIosqivdYkdhn(dFBvJWbHN63GAKfXXkMJ(585608), WaLLk5beQUHkPBc1gAIJ(Me.m_ID_DT), dFBvJWbHN63GAKfXXkMJ(42944)), False)
                ' If the query returns rows, its first row sets m_SoTien and decides which of
                ' the two flags starts set. If it returns none, AF75HDbHOQVBDdbaJDh3 is set.
                If SFMMHMbeNVrhBY77JeLY(h9YNu0beLeW3WJGtul4q(Me.m_dtTamUng)) > 0 Then
                    Me.m_SoTien = GAG1D9bed163IdDE988q(R3mdDubeE5QKHeMTTIbH(CcTW2Ebe9qOknM0Bwpj3(h9YNu0beLeW3WJGtul4q(Me.m_dtTamUng), 0), dFBvJWbHN63GAKfXXkMJ(26256)))
                    If TXBHH2beHuvniL8cR5Hs(R3mdDubeE5QKHeMTTIbH(CcTW2Ebe9qOknM0Bwpj3(h9YNu0beLeW3WJGtul4q(Me.m_dtTamUng), 0), dFBvJWbHN63GAKfXXkMJ(417372)), False, False) Then
                        Me.yu9xKKbeoSXZ85GUhtHJ(AF75HDbHOQVBDdbaJDh3(Me), True)
                    Else
                        Me.yu9xKKbeoSXZ85GUhtHJ(FdUegcbHrlZJHCOoh0uV(Me), True)
                    End If
                Else
                    Me.yu9xKKbeoSXZ85GUhtHJ(AF75HDbHOQVBDdbaJDh3(Me), True)
                End If
            Else
                ' A non-zero fLAN means a row is current, so its stored values go into the
                ' controls instead of the query-based values.
                Me.lstTU = New bit2QTrTamUng
                Me.Get_value_controls(Me.lstTU.LoadID_QTTU(fLAN))
            End If
            Me.JtuL16beFfvZk8hAQnIE(XuhN0ybotuAAetJ7cWo8(Me), False)
            Me.JtuL16beFfvZk8hAQnIE(nKVAy2bHhekB3T2fIJuw(Me), False)
            Me.JtuL16beFfvZk8hAQnIE(QX3T8ZbHuQqP1FwiBTRn(Me), False)
        ElseIf yN0Ui6b3PBUSUnj6t4wT(yTKCBxbHG6Y5Yfpq1qv9(Me)) = 1 And fEDIT_MODE = 21 Then
            Me.m_dtTamUng = w78TptbehHHKyytpOpRn(tmAYY5beIosqivdYkdhn(dFBvJWbHN63GAKfXXkMJ(585608), WaLLk5beQUHkPBc1gAIJ(Me.m_ID_DT), dFBvJWbHN63GAKfXXkMJ(42944)), False)
            If SFMMHMbeNVrhBY77JeLY(h9YNu0beLeW3WJGtul4q(Me.m_dtTamUng)) > 0 Then
                Me.m_SoTien = GAG1D9bed163IdDE988q(R3mdDubeE5QKHeMTTIbH(CcTW2Ebe9qOknM0Bwpj3(h9YNu0beLeW3WJGtul4q(Me.m_dtTamUng), 0), dFBvJWbHN63GAKfXXkMJ(26256)))
                If TXBHH2beHuvniL8cR5Hs(R3mdDubeE5QKHeMTTIbH(CcTW2Ebe9qOknM0Bwpj3(h9YNu0beLeW3WJGtul4q(Me.m_dtTamUng), 0), dFBvJWbHN63GAKfXXkMJ(417372)), False, False) Then
                    Me.yu9xKKbeoSXZ85GUhtHJ(AF75HDbHOQVBDdbaJDh3(Me), True)
                Else
                    Me.yu9xKKbeoSXZ85GUhtHJ(FdUegcbHrlZJHCOoh0uV(Me), True)
                End If
            Else
                Me.yu9xKKbeoSXZ85GUhtHJ(AF75HDbHOQVBDdbaJDh3(Me), True)
            End If
        ElseIf fEDIT_MODE <> 0 Then
            Me.JtuL16beFfvZk8hAQnIE(XuhN0ybotuAAetJ7cWo8(Me), False)
            Me.JtuL16beFfvZk8hAQnIE(nKVAy2bHhekB3T2fIJuw(Me), False)
            Me.JtuL16beFfvZk8hAQnIE(QX3T8ZbHuQqP1FwiBTRn(Me), False)
        Else
            Me.JtuL16beFfvZk8hAQnIE(XuhN0ybotuAAetJ7cWo8(Me), True)
            Me.JtuL16beFfvZk8hAQnIE(nKVAy2bHhekB3T2fIJuw(Me), True)
            Me.JtuL16beFfvZk8hAQnIE(QX3T8ZbHuQqP1FwiBTRn(Me), True)
        End If
    End Sub
    ''' <summary>
    ''' Sets mode 21 before anything else. It runs the query-based fill only when
    ''' yTKCBxbHG6Y5Yfpq1qv9 is 1, and ends with focus on iPyrXDbHRydv3pN402b8, the first control
    ''' SeXdABWSC3p checks.
    ''' </summary>
    Private Sub N0MdAnNy29X(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.fEDIT_MODE = 21

        Me.i8tdAH0yOqB()
        If Me.yN0Ui6b3PBUSUnj6t4wT(yTKCBxbHG6Y5Yfpq1qv9(Me)) = 1 Then
            Me.m_dtTamUng = w78TptbehHHKyytpOpRn(tmAYY5beIosqivdYkdhn(dFBvJWbHN63GAKfXXkMJ(585608), WaLLk5beQUHkPBc1gAIJ(Me.m_ID_DT), dFBvJWbHN63GAKfXXkMJ(42944)), False)
            If SFMMHMbeNVrhBY77JeLY(h9YNu0beLeW3WJGtul4q(Me.m_dtTamUng)) > 0 Then
                Me.m_SoTien = GAG1D9bed163IdDE988q(R3mdDubeE5QKHeMTTIbH(CcTW2Ebe9qOknM0Bwpj3(h9YNu0beLeW3WJGtul4q(Me.m_dtTamUng), 0), dFBvJWbHN63GAKfXXkMJ(26256)))
                If TXBHH2beHuvniL8cR5Hs(R3mdDubeE5QKHeMTTIbH(CcTW2Ebe9qOknM0Bwpj3(h9YNu0beLeW3WJGtul4q(Me.m_dtTamUng), 0), dFBvJWbHN63GAKfXXkMJ(417372)), False, False) Then
                    Me.yu9xKKbeoSXZ85GUhtHJ(AF75HDbHOQVBDdbaJDh3(Me), True)
                Else
                    Me.yu9xKKbeoSXZ85GUhtHJ(FdUegcbHrlZJHCOoh0uV(Me), True)
                End If
            Else
                Me.yu9xKKbeoSXZ85GUhtHJ(AF75HDbHOQVBDdbaJDh3(Me), True)
            End If
        End If
        Me.YqddAwEO8Af(False)
        yHHMf4b3hlvIQ1pkOjqx(iPyrXDbHRydv3pN402b8(Me))
    End Sub
    ''' <summary>
    ''' Returns to mode 0 without writing. It reaches the same control state SeXdABWSC3p leaves but
    ''' does not reload the grid or change fLAN.
    ''' </summary>
    Private Sub M7YdAcLgJ33(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.fEDIT_MODE = 0
        Me.YqddAwEO8Af(True)
        Me.JtuL16beFfvZk8hAQnIE(XuhN0ybotuAAetJ7cWo8(Me), True)
        Me.JtuL16beFfvZk8hAQnIE(nKVAy2bHhekB3T2fIJuw(Me), True)
        Me.JtuL16beFfvZk8hAQnIE(QX3T8ZbHuQqP1FwiBTRn(Me), True)
        Me.Wv3yZaboyZe592UFEOFV(yTKCBxbHG6Y5Yfpq1qv9(Me), 0)
    End Sub
    ''' <summary>
    ''' Sets mode 31 and puts yTKCBxbHG6Y5Yfpq1qv9 at 1, the value MBfdAmEXU6p, Uo5dAMuNA8X and
    ''' xeCdAOEYGoA test for. With fLAN at 0 there is no record to load, so the controls are cleared
    ''' and the AF75HDbHOQVBDdbaJDh3 flag is set instead.
    ''' </summary>
    Private Sub y4MdAuCt7qm(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.fEDIT_MODE = 31
        Me.Wv3yZaboyZe592UFEOFV(yTKCBxbHG6Y5Yfpq1qv9(Me), 1)
        If Me.fLAN = 0 Then
            Me.i8tdAH0yOqB()
            Me.yu9xKKbeoSXZ85GUhtHJ(AF75HDbHOQVBDdbaJDh3(Me), True)
        Else
            Me.lstTU = New bit2QTrTamUng
            Me.Get_value_controls(Me.lstTU.LoadID_QTTU(fLAN))
        End If
        Me.YqddAwEO8Af(False)
        yHHMf4b3hlvIQ1pkOjqx(iPyrXDbHRydv3pN402b8(Me))
    End Sub
    ''' <summary>
    ''' Acts only when yTKCBxbHG6Y5Yfpq1qv9 is 1 and the AF75HDbHOQVBDdbaJDh3 flag is set. It
    ''' enables E2PqFWbHVhOfpxVAmdrE, the one field validation requires for that flag, and disables
    ''' the other three.
    ''' </summary>
    Private Sub Uo5dAMuNA8X(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.yN0Ui6b3PBUSUnj6t4wT(yTKCBxbHG6Y5Yfpq1qv9(Me)) <> 1 Then
            Exit Sub
        End If
        If Not nhN5tCbeDZB2mk9ndf4X(AF75HDbHOQVBDdbaJDh3(Me)) Then
            Exit Sub
        End If
        Me.JtuL16beFfvZk8hAQnIE(E2PqFWbHVhOfpxVAmdrE(Me), True)
        Me.JtuL16beFfvZk8hAQnIE(fHpwnebHnfBwx2rKeXGZ(Me), False)
        Me.JtuL16beFfvZk8hAQnIE(dqVluObHSCqhvLAXvbAI(Me), False)
        Me.JtuL16beFfvZk8hAQnIE(VqsQghbHQKt7CnoABUNs(Me), False)
    End Sub
    ''' <summary>
    ''' Counterpart of Uo5dAMuNA8X for the FdUegcbHrlZJHCOoh0uV flag. It enables the two fields
    ''' validation requires for that flag and disables E2PqFWbHVhOfpxVAmdrE, while
    ''' VqsQghbHQKt7CnoABUNs keeps its current state.
    ''' </summary>
    Private Sub xeCdAOEYGoA(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.yN0Ui6b3PBUSUnj6t4wT(yTKCBxbHG6Y5Yfpq1qv9(Me)) = 1 Then
            If nhN5tCbeDZB2mk9ndf4X(FdUegcbHrlZJHCOoh0uV(Me)) Then
                Me.JtuL16beFfvZk8hAQnIE(E2PqFWbHVhOfpxVAmdrE(Me), False)
                Me.JtuL16beFfvZk8hAQnIE(fHpwnebHnfBwx2rKeXGZ(Me), True)
                Me.JtuL16beFfvZk8hAQnIE(dqVluObHSCqhvLAXvbAI(Me), True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Receives key presses but has an empty body, so it neither filters nor handles any key.
    ''' </summary>
    Private Sub QGGdArJGcYH(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub


End Class
