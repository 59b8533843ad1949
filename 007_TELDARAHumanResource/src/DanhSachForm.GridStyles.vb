' Registers the named cell styles used by the form's grids. initC1gStyle adds typed styles (date,
' number, integer, boolean and text) to the result, detail, summary and filter grids. Two helpers
' attach a per-column "InputFilter_" style to a column of any grid. The language helper also gives
' that style a lookup map loaded from the language table. Later calls for the same column reuse
' the style and its map.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.Enums
Imports TELDARA.Dictionary
Imports TELDARA.Extensions

Partial Public Class DanhSachForm
    Inherits FormBase16

    ''' <summary>
    ''' The grid is passed as Object, so Styles and Cols are resolved at run time rather than
    ''' checked at compile time.
    ''' </summary>
    Sub setStyleID_NNGU(_ColName As String, _DataGrid As Object)
        Dim tStyleNNgu As CellStyle
        ' The style is named per column, e.g. column "NN" gets "InputFilter_NN". Looking it up
        ' first lets repeat calls reuse it instead of adding it again.
        tStyleNNgu = _DataGrid.Styles("InputFilter_" & _ColName)
        If tStyleNNgu Is Nothing Then
            tStyleNNgu = _DataGrid.Styles.Add("InputFilter_" & _ColName)
        End If
        ' The language table is only loaded while the style has no map, so the query runs once per
        ' style however often this is called.
        If tStyleNNgu.DataMap Is Nothing Then
            Dim dtNNgu As DataTable = New bit1TrDoNgoaiNgu().LoadTable()
            Dim ars() As String = {ngu_ma_ngon_ngu, ngu_ma_ngu_vi}

            ' The map is keyed on ngu_ten_ngon_ngu and lists the two columns in ars. The 0 picks
            ' the first of them as the text shown in the cell.
            tStyleNNgu.DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(dtNNgu, ngu_ten_ngon_ngu, ars, 0)
        End If
        _DataGrid.Cols(_ColName).Style = tStyleNNgu
    End Sub

    ''' <summary>
    ''' Uses the same per-column style lookup but sets no map, so any DataMap already on the style
    ''' is kept.
    ''' </summary>
    Sub setStyleID_TINH(_ColName As String, _DataGrid As Object)
        Dim tStyleTinh As CellStyle
        tStyleTinh = _DataGrid.Styles("InputFilter_" & _ColName)
        If tStyleTinh Is Nothing Then
            tStyleTinh = _DataGrid.Styles.Add("InputFilter_" & _ColName)
        End If
        _DataGrid.Cols(_ColName).Style = tStyleTinh
    End Sub

    ''' <summary>
    ''' The date styles on the result, detail and summary grids all share the one c1dteNgay editor
    ''' control.
    ''' </summary>
    Sub initC1gStyle()
        c1grdKetQua.Styles.Normal.Font = SystemFonts.DefaultFont

        With c1grdLoc.Styles.Add("Bool1")
            .DataType = GetType(Boolean)
            ' An empty Format means no format string is applied to these values.
            .Format = ""
            .ImageAlign = ImageAlignEnum.CenterCenter
        End With
        With c1grdLoc.Styles.Add("Bool2")
            .DataType = GetType(Boolean)
            .Format = ""
            .ImageAlign = ImageAlignEnum.CenterCenter
        End With

        With c1grdKetQua.Styles.Add("Date")
            .DataType = GetType(Date)
            .Editor = c1dteNgay
            .Format = ""
            .TextAlign = TextAlignEnum.LeftCenter
        End With
        With c1grdKetQua.Styles.Add("Number")
            .DataType = GetType(Decimal)
            .TextAlign = TextAlignEnum.RightCenter
            .Format = ""
        End With
        With c1grdKetQua.Styles.Add("Bool1")
            .DataType = GetType(Boolean)
            .Format = ""
            .ImageAlign = ImageAlignEnum.CenterCenter
        End With
        With c1grdKetQua.Styles.Add("Bool2")
            .DataType = GetType(Boolean)
            .Format = ""
            .ImageAlign = ImageAlignEnum.CenterCenter
        End With
        With c1grdKetQua.Styles.Add("Text")
            .DataType = GetType(String)
            .TextAlign = TextAlignEnum.LeftCenter
        End With
        With c1grdKetQua.Styles.Add("TextInput")
            .DataType = GetType(String)
            ' An empty ComboList gives a plain text editor with no drop-down list.
            .ComboList = ""
            .TextAlign = TextAlignEnum.LeftCenter
        End With

        c1grdChiTiet.Styles.Normal.Font = SystemFonts.DefaultFont

        With c1grdChiTiet.Styles.Add("Bool3")
            .DataType = GetType(Boolean)
            .Format = ""
            .ImageAlign = ImageAlignEnum.CenterCenter
        End With
        With c1grdChiTiet.Styles.Add("Date")
            .DataType = GetType(Date)
            .Editor = c1dteNgay
            .Format = ""
            .TextAlign = TextAlignEnum.LeftCenter
        End With
        ' Whole numbers here are left-aligned, while the result grid's Decimal "Number" style is
        ' right-aligned.
        With c1grdChiTiet.Styles.Add("Int")
            .DataType = GetType(Integer)
            .Format = ""
            .TextAlign = TextAlignEnum.LeftCenter
        End With
        With c1grdChiTiet.Styles.Add("Text")
            .DataType = GetType(String)
            .TextAlign = TextAlignEnum.LeftCenter
        End With
        With c1grdChiTiet.Styles.Add("TextInput")
            .DataType = GetType(String)
            .ComboList = ""
            .TextAlign = TextAlignEnum.LeftCenter
        End With

        ' The summary grid gets only date and text styles.
        c1grdTongHop.Styles.Normal.Font = SystemFonts.DefaultFont

        With c1grdTongHop.Styles.Add("Date")
            .DataType = GetType(Date)
            .Editor = c1dteNgay
            .Format = ""
            .TextAlign = TextAlignEnum.LeftCenter
        End With
        With c1grdTongHop.Styles.Add("Text")
            .DataType = GetType(String)
            .TextAlign = TextAlignEnum.LeftCenter
        End With
    End Sub
End Class
