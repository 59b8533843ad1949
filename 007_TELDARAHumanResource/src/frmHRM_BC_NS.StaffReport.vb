Partial Public Class frmHRM_BC_NS
    Inherits TELDARA.CoreLib.FormBase16

    Public Sub XuLyBC_NhanSu()
        Dim frm As frmReportMain
        Dim data_ns As DataView
        Dim ireport As Integer
        Dim row_find As DataRow

        Dim datasoure As frmReportMain.RPT_DATASOURCE
        Dim flag_get As Boolean
        Dim reporttype As String
        Dim operator_, option_ As String

        m_frmReport = New frmReportMain
        frm = m_frmReport
        If m_dtReport IsNot Nothing Then
            If m_dtReport.Rows.Count > 0 Then
                data_ns = m_dtReport.Copy.DefaultView
                data_ns.Sort = "str_99696"
                ireport = data_ns.Find(m_ReportKey)
                If ireport < 0 Then
                    ShowAlertMessage("str_510340", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    Exit Sub
                End If
                row_find = data_ns(ireport).Row
                m_ReportFile = CStr(row_find("str_99894"))
                m_ReportCode = CStr(row_find("str_99716"))
                m_ReportPath = AppDomain.CurrentDomain.BaseDirectory & "str_510384"
                m_arrPath = Split(m_ReportPath, ",")

                datasoure = New frmReportMain.RPT_DATASOURCE
                flag_get = False

                If m_IsByDonVi Then
                    reporttype = m_ReportCode
                    Select Case reporttype
                        Case "str_510450"
                            m_ReportPath = AppDomain.CurrentDomain.BaseDirectory & "str_510884"
                            datasoure.str = "str_510920" & txtObjList.Value & "str_511060" & txtObjList.Value & "str_511094" & txtObjList.Value & "str_511130" & "str_511154" & "str_511254"
                        Case "str_510508"
                            m_ReportPath = AppDomain.CurrentDomain.BaseDirectory & "str_510884"
                            datasoure.str = "str_179350"
                        Case "str_510564"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_177234"
                            Else
                                datasoure.str = "str_511342" & m_ID_DV
                            End If
                        Case "str_510578"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_177346"
                            Else
                                datasoure.str = "str_511446" & m_ID_DV
                            End If
                        Case "str_510592"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_177416"
                            Else
                                datasoure.str = "str_511546" & m_ID_DV
                            End If
                        Case "str_510632"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_511640"
                            Else
                                datasoure.str = "str_511750" & m_ID_DV
                            End If
                        Case "str_510654"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_511886"
                            Else
                                datasoure.str = "str_512000" & m_ID_DV
                            End If
                        Case "str_510680"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_512140"
                            Else
                                datasoure.str = "str_512252" & m_ID_DV
                            End If
                        Case "str_510704"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_512390"
                            Else
                                datasoure.str = "str_512498" & m_ID_DV
                            End If
                        Case "str_510724"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_512632"
                            Else
                                datasoure.str = "str_512740" & m_ID_DV
                            End If
                        Case "str_510744"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_177416"
                            Else
                                datasoure.str = "str_511546" & m_ID_DV
                            End If
                        Case "str_510786"
                            datasoure.str = "str_512874"
                        Case "str_510816"
                            Exit Sub
                        Case "str_510856"
                            m_ReportCode = "str_512954"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_512988"
                            Else
                                datasoure.str = "str_513054" & m_ID_DV
                            End If
                        Case Else
                            ShowAlertMessage("str_513150", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    End Select
                End If

                If m_IsByBoPhan Then
                    If m_ID_BP = 0 Then
                        ShowAlertMessage("str_513198", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                        Exit Sub
                    End If
                    operator_ = m_ReportCode
                    Select Case operator_
                        Case "str_510450"
                            m_ReportPath = AppDomain.CurrentDomain.BaseDirectory & "str_510884"
                            datasoure.str = "str_513262"
                        Case "str_510508"
                            m_ReportPath = AppDomain.CurrentDomain.BaseDirectory & "str_510884"
                            datasoure.str = "str_179350"
                        Case "str_510564"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_177234"
                            Else
                                datasoure.str = "str_513718" & m_ID_BP
                            End If
                        Case "str_510578"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_177346"
                            Else
                                datasoure.str = "str_513822" & m_ID_BP
                            End If
                        Case "str_513236"
                            If m_ID_DV = 0 Then
                                datasoure.str = "str_513922"
                            Else
                                datasoure.str = "str_513998" & m_ID_DV
                            End If
                        Case "str_510632"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_511640"
                            Else
                                datasoure.str = "str_514104" & m_ID_BP
                            End If
                        Case "str_510654"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_511886"
                            Else
                                datasoure.str = "str_514240" & m_ID_BP
                            End If
                        Case "str_510680"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_512140"
                            Else
                                datasoure.str = "str_514380" & m_ID_BP
                            End If
                        Case "str_510704"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_512390"
                            Else
                                datasoure.str = "str_514518" & m_ID_BP
                            End If
                        Case "str_510724"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_512632"
                            Else
                                datasoure.str = "str_514652" & m_ID_BP
                            End If
                        Case "str_510786"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_512874"
                            Else
                                datasoure.str = "str_514786" & m_ID_BP
                            End If
                        Case "str_510744"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_177416"
                            Else
                                datasoure.str = "str_514896" & m_ID_BP
                            End If
                        Case "str_510816"
                            m_ReportCode = "str_514990"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_515036"
                            Else
                                datasoure.str = "str_515108" & m_ID_BP
                            End If
                        Case "str_510856"
                            m_ReportCode = "str_515210"
                            If m_ID_BP = 0 Then
                                datasoure.str = "str_515244"
                            Else
                                datasoure.str = "str_515310" & m_ID_BP
                            End If
                        Case Else
                            ShowAlertMessage("str_513150", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    End Select
                End If

                If m_IsByDoiTuong Then
                    If m_ReportCode <> "str_510816" And m_ReportCode <> "str_510856" Then
                        If GetSelectedCount() = 0 Then
                            ShowMessageBox("str_515406", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
                            Exit Sub
                        End If
                        m_IdList = NormalizeIdList(m_IdList)
                        If m_dtSelected.Rows.Count <= 0 Then
                            ShowMessageBox("str_515470", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
                            Exit Sub
                        End If
                        If IsAllInList(m_AllIdList, m_IdList) Then
                            flag_get = True
                        End If
                    End If
                    option_ = m_ReportCode
                    Select Case option_
                        Case "str_510450"
                            datasoure.str = "str_513262"
                        Case "str_510508"
                            m_ReportPath = AppDomain.CurrentDomain.BaseDirectory & "str_510884"
                            datasoure.str = "str_179350"
                        Case "str_510564"
                            datasoure.str = "str_515558" & m_IdList & "str_42944"
                        Case "str_510578"
                            datasoure.str = "str_515666" & m_IdList & "str_42944"
                        Case "str_513236"
                            datasoure.str = "str_515770" & m_IdList & "str_42944"
                        Case "str_510632"
                            If flag_get Then
                                datasoure.str = "str_515880" & m_IdList & "str_42944"
                            Else
                                ShowAlertMessage("str_516020", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                                Exit Sub
                            End If
                        Case "str_510654"
                            If flag_get Then
                                datasoure.str = "str_516068" & m_IdList & "str_42944"
                            Else
                                ShowAlertMessage("str_516020", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                                Exit Sub
                            End If
                        Case "str_510680"
                            If flag_get Then
                                datasoure.str = "str_516212" & m_IdList & "str_42944"
                            Else
                                ShowAlertMessage("str_516020", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                                Exit Sub
                            End If
                        Case "str_510704"
                            If flag_get Then
                                datasoure.str = "str_516354" & m_IdList & "str_42944"
                            Else
                                ShowAlertMessage("str_516020", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                                Exit Sub
                            End If
                        Case "str_510724"
                            If flag_get Then
                                datasoure.str = "str_516492" & m_IdList & "str_42944"
                            Else
                                ShowAlertMessage("str_516020", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                                Exit Sub
                            End If
                        Case "str_515550"
                            datasoure.str = "str_516630" & m_IdList & "str_42944"
                        Case "str_510786"
                            datasoure.str = "str_516630" & m_IdList & "str_42944"
                        Case "str_510592"
                            datasoure.str = "str_516744" & m_IdList & "str_42944"
                        Case "str_515530"
                            datasoure.str = "str_516842" & m_IdList & "str_42944"
                        Case "str_510816"
                            ShowAlertMessage("str_517610", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                            Exit Sub
                        Case "str_510856"
                            ShowAlertMessage("str_517610", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                            Exit Sub
                        Case Else
                            ShowAlertMessage("str_513150", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                    End Select
                End If

                If datasoure.str Is Nothing Then Exit Sub

                If m_ReportCode = "str_515530" Then
                    frm.RPT_SQL_COMMAND = datasoure.str
                    frm.IsLandscape = True
                    frm.RPT_FOLDER = m_ReportPath
                    frm.FILE_NAME = m_ReportFile
                    frm.RPT_NAME = m_ReportCode
                    frm.Owner = Me
                    frm.Show()
                Else
                    frm.RPT_TABLE = GetDataset(datasoure.str, False)
                    If m_ReportCode = "str_510508" Or m_ReportCode = "str_517702" Or m_ReportCode = "str_514990" Then
                        frm.IsLandscape = False
                    Else
                        frm.IsLandscape = True
                    End If
                    frm.RPT_FOLDER = m_ReportPath
                    frm.FILE_NAME = m_ReportPath & m_ReportCode & "str_517748"
                    frm.RPT_NAME = m_ReportCode
                    frm.Owner = Me
                    frm.Show()
                End If
            End If
        End If
        frm = Nothing
    End Sub

End Class
