' Builds an eight-column export table of insurance-payment history and, when the form loads,
' passes it to CapNhatLenForm together with grid data, a localized title, column width and weight
' lists, and the description text. TaoTblExportExcel fetches its rows with
' bit2QtrBHXH.Load_QTBHXH1 for m_ID_BHXH and copies them into typed columns, turning zero amounts
' and empty Column8 text into nulls.
Imports TELDARA.CoreSystem
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Report
Partial Public Class QuaTrinhBHXHForm
    Inherits FormBase16
    ''' <summary>
    ''' dataTblDNV_Bof goes to LoadDataToForm2 and dataEditDMNV to TaoTblExportExcel from the Load
    ''' handler.
    ''' </summary>
    Dim dataTblDNV_Bof, dataEditDMNV As DataTable

    ''' <summary>
    ''' Returns Nothing, not an empty table, when the load gives Nothing or zero rows.
    ''' </summary>
    Private Function TaoTblExportExcel(dt As DataTable) As DataTable
        Dim dtResult, dtExport As DataTable
        Dim col1, col2, col3, col4, col5, col6, col7, col8 As DataColumn
        Dim dr, drNew As DataRow
        dt = bit2QtrBHXH.Load_QTBHXH1(m_ID_BHXH)
        If dt IsNot Nothing Then
            If dt.Rows.Count > 0 Then
                dtExport = New DataTable("ExportTable")
                ' Columns 1–2 are Date, 3, 4, 5 and 7 are Decimal, and 6 and 8 are String, so each
                ' copied source value must convert to its column's type.
                col1 = New DataColumn("Column1", GetType(Date))
                col1.Caption = "Caption1"
                col2 = New DataColumn("Column2", GetType(Date))
                col2.Caption = "Caption2"
                col3 = New DataColumn("Column3", GetType(Decimal))
                col3.Caption = "Caption3"
                col4 = New DataColumn("Column4", GetType(Decimal))
                col4.Caption = "Caption4"
                col5 = New DataColumn("Column5", GetType(Decimal))
                col5.Caption = "Caption5"
                col6 = New DataColumn("Column6", GetType(String))
                col6.Caption = "Caption6"
                col7 = New DataColumn("Column7", GetType(Decimal))
                col7.Caption = "Caption7"
                col8 = New DataColumn("Column8", GetType(String))
                col8.Caption = "Caption8"
                dtExport.Columns.AddRange(New DataColumn() {col1, col2, col3, col4, col5, col6, col7, col8})
                For Each dr In dt.Rows
                    drNew = dtExport.NewRow()
                    drNew("Column1") = IIf(Not IsDBNull(dr("Column1")), dr("Column1"), DBNull.Value)
                    drNew("Column2") = IIf(Not IsDBNull(dr("Column2")), dr("Column2"), DBNull.Value)
                    ' A zero amount is stored as DBNull, so Column3 = 0 ends up the same as a
                    ' missing value.
                    drNew("Column3") = IIf(Not IsDBNull(dr("Column3")) AndAlso dr("Column3") <> 0, dr("Column3"), DBNull.Value)
                    drNew("Column4") = IIf(Not IsDBNull(dr("Column4")) AndAlso dr("Column4") <> 0, dr("Column4"), DBNull.Value)
                    drNew("Column5") = IIf(Not IsDBNull(dr("Column5")) AndAlso dr("Column5") <> 0, dr("Column5"), DBNull.Value)
                    drNew("Column6") = IIf(Not IsDBNull(dr("Column6")), dr("Column6"), DBNull.Value)
                    drNew("Column7") = IIf(Not IsDBNull(dr("Column7")) AndAlso dr("Column7") <> 0, dr("Column7"), DBNull.Value)
                    ' Empty text in Column8 becomes DBNull, while Column6 keeps empty strings as
                    ' they are.
                    drNew("Column8") = IIf(Not IsDBNull(dr("Column8")) AndAlso dr("Column8") <> "", dr("Column8"), DBNull.Value)
                    dtExport.Rows.Add(drNew)
                Next
                dtResult = dtExport
            Else
                dtResult = Nothing
            End If
        Else
            dtResult = Nothing
        End If
        Return dtResult
    End Function

    Private Sub QuaTrinhBHXHForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' flCtlMain2.Current.Row is cast to DataRow, so any failure here is caught below.
            CapNhatLenForm(LoadDataToForm2(CType(flCtlMain2.DataSource, DataTable), CType(flTblCtlMain2.DataSource, DataTable), dataTblDNV_Bof, CType(flCtlMain2.Current.Row, DataRow)), TaoTblExportExcel(dataEditDMNV), "", "", Language("Quá trình đóng BHXH, BHYT, BHTN"), "70,220,70,120,80,85,85,85", "0.2,0.1,0,0.3,0.1,0.1,0.1,0.1", txtDienGiaiVN.Text)
        Catch ex As Exception
            ' The exception is logged and then shown in a message box.
            HandelException(ex)
            ShowMessageBox(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub

End Class
