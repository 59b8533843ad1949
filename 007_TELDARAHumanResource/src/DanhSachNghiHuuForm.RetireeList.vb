' Keeps two in-memory lists on the retiree form: m_DSActived, the rows shown in m_Grid with a
' CHO_THOI_VIEC tick column, and m_DSNghiHuu, the people already transferred. LoadDSNghiHuu
' fetches rows from HRM_DSNghiHuu.AddDS_Huu for m_ID_BP and lets the user pick some in a checklist
' dialog. The picked rows are appended to the grid list and taken out of the transferred list.
' ChuyenDSNghiHuu moves the ticked grid rows into the transferred list and deletes them from the
' grid, so each ID sits in only one of the two lists. Both methods do nothing while m_EndLoadUI is
' False, and both end by rebinding the grid and refreshing the record count.
Imports TELDARA.CoreLib
Imports TELDARA.Reports
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports System.Reflection
Partial Public Class DanhSachNghiHuuForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Both methods below return at once while this is False; they set it to False only while the
    ''' grid is being rebound.
    ''' </summary>
    Private m_EndLoadUI As Boolean
    ''' <summary>
    ''' m_DSActived backs the grid and carries the CHO_THOI_VIEC tick column, and m_DSNghiHuu holds
    ''' the transferred rows. After edits, each is replaced by a new view over a copy of its table,
    ''' so a reference held from earlier no longer tracks the current list.
    ''' </summary>
    Private m_DSActived, m_DSNghiHuu As DataView

    Private Sub LoadDSNghiHuu()
        If m_EndLoadUI Then
            Try
                Dim strID As String = ""
                Dim bAdded As Boolean = False
                ' Grid IDs are collected only once the grid has a data source, so on the first
                ' load strID starts empty.
                If m_Grid.DataSource IsNot Nothing Then
                    strID = GetListValue(m_DSActived.ToTable, "ID", "")
                End If
                ' The IDs of both lists are joined with a comma and passed with m_ID_BP to
                ' AddDS_Huu.
                If m_DSNghiHuu.Count > 0 Then
                    If strID <> "" Then
                        strID = strID & "," & GetListValue(m_DSNghiHuu.ToTable, "ID", "")
                    Else
                        strID = GetListValue(m_DSNghiHuu.ToTable, "ID", "")
                    End If
                End If
                Dim TBL As System.Data.DataTable = HRM_DSNghiHuu.AddDS_Huu(m_ID_BP, strID)
                ' Merging the transferred rows back in lets the user pick people already
                ' transferred; the loop further down then deletes them from m_DSNghiHuu.
                TBL.Merge(m_DSNghiHuu.Table)

                Dim sl As New SelectCheckedListClass
                sl.SelectCheckedList(TBL.DefaultView, "Danh sách đối tượng nghỉ hưu", "THONG_TIN_DS_DOI_TUONG_NGHI_HUU")
                ' If the dialog is cancelled, nothing is added, but the grid is still rebound
                ' below.
                If sl.DialogResult = Windows.Forms.DialogResult.OK Then
                    m_Grid.FinishEditing()
                    If sl.CheckedList IsNot Nothing Then
                        m_DSActived.AllowNew = True
                        ' Each checked row becomes a new grid row with its tick cleared, so it is
                        ' not transferred until the user ticks it.
                        For Each R As DataRowView In sl.CheckedList
                            Dim oNewRow As DataRowView = m_DSActived.AddNew()
                            oNewRow.BeginEdit()
                            oNewRow("ID") = R("ID")
                            oNewRow("MA_DT") = R("MA_DT")
                            oNewRow("TEN_DT") = R("TEN_DT")
                            oNewRow("HO_DEM") = R("HO_DEM")
                            oNewRow("TEN") = R("TEN")
                            oNewRow("TEN_BO_PHAN") = R("TEN_BO_PHAN")
                            oNewRow("THOI_DIEM_NGHI") = R("THOI_DIEM_NGHI")
                            oNewRow("CHO_THOI_VIEC") = False
                            oNewRow.EndEdit()
                        Next
                        bAdded = True
                        ' From here m_DSActived is a separate copy, and the grid keeps showing the
                        ' old view until it is rebound below.
                        m_DSActived = m_DSActived.Table.Copy.DefaultView
                        If btnVisa IsNot Nothing AndAlso btnVisa IsNot Nothing Then
                            btnVisa.Enabled = True
                        End If
                    End If
                    m_DSActived.AllowNew = False
                End If

                ' Any ID now in the grid list that is still in m_DSNghiHuu is deleted there. The
                ' view is sorted by ID because Find searches the sort key, and bExist ensures Find
                ' does not return -1.
                If bAdded AndAlso m_DSNghiHuu.Count > 0 Then
                    For Each R As DataRowView In m_DSActived
                        Dim bExist As Boolean = False
                        For Each R2 As DataRowView In m_DSNghiHuu
                            If R("ID") = R2("ID") Then
                                bExist = True
                            End If
                        Next
                        If bExist Then
                            m_DSNghiHuu.AllowEdit = True
                            m_DSNghiHuu.AllowDelete = True
                            m_DSNghiHuu.Sort = "ID"
                            Dim idx As Integer = m_DSNghiHuu.Find(R("ID"))
                            m_DSNghiHuu(idx).Delete()
                            m_DSNghiHuu.AllowEdit = False
                            m_DSNghiHuu.AllowDelete = False
                        End If
                        m_DSNghiHuu = m_DSNghiHuu.Table.Copy.DefaultView
                        bExist = False
                    Next
                End If

                ' The flag stays False during rebinding, so neither method can run again until the
                ' grid is bound and sized.
                m_EndLoadUI = False
                m_Grid.DataSource = m_DSActived
                m_Grid.AutoSizeColWithArrCol(Nothing, AutoSizeModeEnum.All)
                m_EndLoadUI = True
                UpdateStatistic(lblRecordCount)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Debug.WriteLine(ex.StackTrace)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Example: the grid holds IDs 5, 7 and 9 with 7 and 9 ticked, and m_DSNghiHuu holds 9. dv gets
    ''' 7 and 9, and only 7 is added because 9 is already there. m_DSNghiHuu becomes 9 and 7, and
    ''' the grid is left with 5.
    ''' </summary>
    Private Sub ChuyenDSNghiHuu()
        Try
            If Not m_EndLoadUI Then Return
            If m_DSActived.Count <= 0 Then
                ShowNotify("Danh sách đối tượng nghỉ hưu trống.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Return
            End If
            ' Stops with a notice when no row is ticked.
            If Not TrangThaiDaXacNhanTra(m_DSActived, "CHO_THOI_VIEC") Then
                ShowNotify("Chưa chọn đối tượng nào để chuyển.", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                Return
            End If

            ' dv is an empty table with the grid's columns that gathers the ticked rows. Only ID,
            ' HO_DEM, TEN, TEN_BO_PHAN and THOI_DIEM_NGHI are carried over, so MA_DT and TEN_DT
            ' stay empty in the transferred rows.
            Dim dv As DataView = m_DSActived.Table.Copy.DefaultView
            dv.Table.Clear()
            dv.AllowNew = True
            For Each R As DataRowView In m_DSActived
                If CBool(R("CHO_THOI_VIEC")) Then
                    Dim oNewRow As DataRowView = dv.AddNew()
                    oNewRow.BeginEdit()
                    oNewRow("ID") = R("ID")
                    oNewRow("HO_DEM") = R("HO_DEM")
                    oNewRow("TEN") = R("TEN")
                    oNewRow("TEN_BO_PHAN") = R("TEN_BO_PHAN")
                    oNewRow("THOI_DIEM_NGHI") = R("THOI_DIEM_NGHI")
                    oNewRow("CHO_THOI_VIEC") = False
                    oNewRow.EndEdit()
                End If
                dv = dv.Table.Copy.DefaultView
            Next

            ' When m_DSNghiHuu already has rows, each gathered ID is added only if it is absent;
            ' bExist is reset at the end of every pass.
            If m_DSNghiHuu.Count > 0 Then
                Dim bExist As Boolean = False
                For Each R As DataRowView In dv
                    For Each R2 As DataRowView In m_DSNghiHuu
                        If R("ID") = R2("ID") Then
                            bExist = True
                        End If
                    Next
                    If Not bExist Then
                        m_DSNghiHuu.AllowNew = True
                        Dim oNewRow As DataRowView = m_DSNghiHuu.AddNew()
                        oNewRow.BeginEdit()
                        oNewRow("ID") = R("ID")
                        oNewRow("HO_DEM") = R("HO_DEM")
                        oNewRow("TEN") = R("TEN")
                        oNewRow("TEN_BO_PHAN") = R("TEN_BO_PHAN")
                        oNewRow("THOI_DIEM_NGHI") = R("THOI_DIEM_NGHI")
                        oNewRow("CHO_THOI_VIEC") = False
                        oNewRow.EndEdit()
                        m_DSNghiHuu.AllowNew = False
                    End If
                    m_DSNghiHuu = m_DSNghiHuu.Table.Copy.DefaultView
                    bExist = False
                Next
            Else
                ' An empty transferred list takes every gathered row without a duplicate check.
                m_DSNghiHuu.AllowNew = True
                For Each R As DataRowView In dv
                    Dim oNewRow As DataRowView = m_DSNghiHuu.AddNew()
                    oNewRow.BeginEdit()
                    oNewRow("ID") = R("ID")
                    oNewRow("HO_DEM") = R("HO_DEM")
                    oNewRow("TEN") = R("TEN")
                    oNewRow("TEN_BO_PHAN") = R("TEN_BO_PHAN")
                    oNewRow("THOI_DIEM_NGHI") = R("THOI_DIEM_NGHI")
                    oNewRow("CHO_THOI_VIEC") = False
                    oNewRow.EndEdit()
                    m_DSNghiHuu = m_DSNghiHuu.Table.Copy.DefaultView
                Next
                m_DSNghiHuu.AllowNew = False
            End If

            ' Every grid row whose ID is now in m_DSNghiHuu is deleted, including ticked rows that
            ' had already been transferred.
            For Each R As DataRowView In m_DSNghiHuu
                Dim bExist As Boolean = False
                For Each R2 As DataRowView In m_DSActived
                    If R("ID") = R2("ID") Then
                        bExist = True
                    End If
                Next
                If bExist Then
                    m_DSActived.AllowEdit = True
                    m_DSActived.AllowDelete = True
                    m_DSActived.Sort = "ID"
                    Dim idx As Integer = m_DSActived.Find(R("ID"))
                    m_DSActived(idx).Delete()
                    m_DSActived.AllowEdit = False
                    m_DSActived.AllowDelete = False
                End If
                m_DSActived = m_DSActived.Table.Copy.DefaultView
                bExist = False
            Next

            m_EndLoadUI = False
            m_Grid.DataSource = m_DSActived
            m_Grid.AutoSizeColWithArrCol(Nothing, AutoSizeModeEnum.All)
            m_EndLoadUI = True
            UpdateStatistic(lblRecordCount)
        Catch ex As Exception
            ShowNotify(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Logger.WriteLog(MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one row of drv has column s set, and False for Nothing or an
    ''' empty view. CBool raises an InvalidCastException on a DBNull value, which the handler in
    ''' ChuyenDSNghiHuu reports.
    ''' </summary>
    Private Function TrangThaiDaXacNhanTra(ByVal drv As DataView, ByVal s As String) As Boolean
        Dim bResult As Boolean = False
        If drv Is Nothing Then Return bResult
        For Each drowView As DataRowView In drv
            If CBool(drowView(s)) Then
                bResult = True
            End If
        Next
        Return bResult
    End Function
End Class
