' Builds a complete FlexReport layout in code from the column list in ColumnInfo and the report's
' descriptive properties. It first picks a paper size and orientation from the total visible
' column width. It then rescales every visible column so the widths add up to the printable width,
' and gathers columns that share a HeaderGroup into combined caption entries. Those scaled widths
' then drive, in order, the report header with title and optional balance rows, the two-row column
' captions, the detail row, one band per group-on column, the page number and the footer with
' grand totals and signatures. Any error is logged and shown to the user rather than raised.
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports TELDARA.CoreLib
Imports C1.Win.FlexReport
Imports TELDARA.Extensions
Imports TELDARA.LogManager
Imports Newtonsoft.Json

Partial Public Class ReportsClass
    Inherits ReportInfo

    ''' <summary>
    ''' Rebuilds m_Report from scratch on every call, because it starts with m_Report.Clear(). It
    ''' changes the WidthInTwips of the visible ColumnInfo entries in place, so those columns keep
    ''' their scaled widths after the call. It also rewrites Caption, Description and DefaultValue
    ''' on the SignatureList items.
    ''' </summary>
    Private Sub BuildReportDefinition()
        ' Every step shares one Try, so an exception stops the build partway and leaves m_Report
        ' only partly defined; m_IsAutoReport is then not set.
        Try
            ' Printable width in twips, which is the page width minus the left and right margins.
            ' It is filled inside the layout block and then used for column scaling, full-width
            ' header and footer fields, right-aligned balance values and signature slots.
            Dim PageWidth As Decimal = 0
            'Create Fonts we will be using
            Dim TitleFont As Font = New Font(App.FontHeading1, FontStyle.Bold),
                ColumnHeaderFont As Font = New Font(App.FontNormal, FontStyle.Bold),
                DetailsFont As Font = CType(App.FontNormal.Clone(), Font),
                FooterFont As Font = CType(App.FontNormal.Clone(), Font),
                GroupFont As Font = CType(App.FontNormal.Clone(), Font)
            'Create FieldLibrary for reuse on report
            Dim fieldLibrary As New Dictionary(Of String, DataField)
            'Group columns
            Dim lstGOCol As New List(Of DataField),
                ContentColumns As New List(Of DataField)

            'Create the ColorBand we will be using through the report
            Dim ColorBand As New List(Of Color)
            ' Index 0 colours the page header (column captions). Indexes 1 to 5 colour group
            ' header bands by nesting level, and every level from the sixth down reuses index 5.
            ColorBand.Add(Color.Lavender)
            ColorBand.Add(Color.AliceBlue)
            ColorBand.Add(Color.GhostWhite)
            ColorBand.Add(Color.Ivory)
            ColorBand.Add(Color.WhiteSmoke)
            ColorBand.Add(Color.White)
            'Creat general Fields

            Dim fldNumeric0 As Field = New Field() With
            {.Name = "NumericField0",
             .Text = "123456789",
             .Left = 0,
             .Top = 0,
             .Width = 300,
             .Height = 300,
             .MarginTop = 20,
             .MarginBottom = 20,
             .MarginLeft = 50,
             .MarginRight = 50,
             .Font = GroupFont,
             .Align = FieldAlignEnum.RightBottom,
             .Format = CoreLib.App.NumericFormat,
             .AutoHeight = AutoSizeBehavior.CanGrow,
             .Calculated = True
            }

            ' fldNumeric0, fldDate0 and fldString0 are calculated templates, so their Text is read
            ' as a report expression; fldStringLabel0 is not calculated, so its Text prints as
            ' written. Each use below clones a template and then overrides name, text and
            ' position.
            Dim fldDate0 As Field = New Field() With
            {.Name = "DateTimeField0",
             .Text = "01/01/2018",
             .Format = "Short Date",
             .Left = 0,
             .Top = 0,
             .Width = 300,
             .Height = 300,
             .MarginTop = 20,
             .MarginBottom = 20,
             .MarginLeft = 50,
             .MarginRight = 50,
             .Font = GroupFont,
             .Align = FieldAlignEnum.CenterBottom,
             .AutoHeight = AutoSizeBehavior.CanGrow,
             .Calculated = True
            }

            Dim fldString0 As Field = New Field() With
            {.Name = "StringField0",
             .Text = "String",
             .Left = 0,
             .Top = 0,
             .Width = 300,
             .Height = 300,
             .MarginTop = 20,
             .MarginBottom = 20,
             .MarginLeft = 50,
             .MarginRight = 50,
             .Font = GroupFont,
             .Align = FieldAlignEnum.LeftBottom,
             .AutoHeight = AutoSizeBehavior.CanGrow,
             .Calculated = True
            }

            ' Used for balance captions, where the text is a plain description followed by ": "
            ' and must not be evaluated as an expression.
            Dim fldStringLabel0 As Field = New Field() With
            {.Name = "StringLabelField0",
             .Text = "StringLabel",
             .Left = 0,
             .Top = 0,
             .Width = 300,
             .Height = 300,
             .MarginTop = 20,
             .MarginBottom = 20,
             .MarginLeft = 50,
             .MarginRight = 50,
             .Font = GroupFont,
             .Align = FieldAlignEnum.LeftBottom,
             .AutoHeight = AutoSizeBehavior.CanGrow,
             .Calculated = False
            }

            'Reset report
            m_Report.Clear()
            ' Clear() removes every section field, group and setting left from an earlier build,
            ' which is why the method can be run again without fields piling up.
            m_Report.ReportName = Me.Name
            m_Report.ReportInfo.Author = "Report Designer(designer@mail.example)"
            m_Report.ReportInfo.Creator = "Report Designer"

            'Good practice to know what the Connection String is for the data we will be reporting upon
            m_Report.DataSource.ConnectionString = "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=True;User ID=sa;Initial Catalog=TELDARA_ERP;Data Source=(local)"
            ' A minimal two-field query, so the report definition has a record source even though
            ' its rows come from elsewhere.
            m_Report.DataSource.RecordSource = "SELECT 1 As Field1, 2 As Field2"
            m_Report.Font = New Font(App.FontNormal, FontStyle.Regular)

            'Set margin
            'Calculate Report Width
            Dim lngTotalTwips As Decimal = 0
            ' Only visible columns count toward the width. For example, visible columns of 3000,
            ' 4000 and 5000 twips with one hidden column give lngTotalTwips = 12000.
            For Each clm As DataField In ColumnInfo
                If (clm.Visible) Then lngTotalTwips += clm.WidthInTwips
            Next

            'Standard Page Layout:
            '1440 twips = 1 inch
            'A4 paper is 210 mm x 297 mm => ~8.3 x 11.7 inches
            'A3 paper is 297 mm x 420 mm => ~11.7 x 16.5 inches
            'A2 paper is 420 mm x 594 mm => ~16.5 x 23.4 inches
            'A1 paper is 594 mm x 841 mm => ~23.4 x 33.1 inches
            With m_Report.Layout
                ' Paper widths in twips: A4 11952, A3 16848, A2 23760, A1 33696, and cntDef 1440
                ' (one inch). cntDef serves both as the portrait tolerance and as the margin base.
                Const cntA4 As Double = 8.3 * 1440 '//~210 mm
                Const cntA3 As Double = 11.7 * 1440 '//~297 mm
                Const cntA2 As Double = 16.5 * 1440 '//~420 mm
                Const cntA1 As Double = 23.4 * 1440 '//~594 mm
                Const cntDef As Double = 1440 '//~25.4 mm

                ' A paper size is used while the content fits within the width of the next larger
                ' sheet, because turning the smaller sheet to landscape gives that much width. For
                ' example, 15000 twips is at most 16848, so the report uses A4; it is above 13392
                ' (11952 + 1440), so it is landscape.
                If lngTotalTwips <= cntA3 Then
                    .PaperSize = Printing.PaperKind.A4

                    If lngTotalTwips <= cntA4 + cntDef Then
                        .Orientation = C1.Win.FlexReport.OrientationEnum.Portrait

                    Else
                        .Orientation = C1.Win.FlexReport.OrientationEnum.Landscape
                    End If

                ElseIf lngTotalTwips <= cntA2 Then
                    ' For example, 20000 twips is above 16848 but at most 23760, so the report
                    ' uses A3; it is above 18288, so it is landscape.
                    .PaperSize = Printing.PaperKind.A3

                    ' A3 is portrait up to 18288 (cntA3 + cntDef), and landscape above that.
                    If lngTotalTwips <= cntA3 + cntDef Then
                        .Orientation = C1.Win.FlexReport.OrientationEnum.Portrait

                    Else
                        .Orientation = C1.Win.FlexReport.OrientationEnum.Landscape
                    End If

                ElseIf lngTotalTwips <= cntA1 Then
                    .PaperSize = Printing.PaperKind.A2

                    ' A2 is portrait up to 25200 (cntA2 + cntDef), and landscape above that.
                    If lngTotalTwips <= cntA2 + cntDef Then
                        .Orientation = C1.Win.FlexReport.OrientationEnum.Portrait

                    Else
                        .Orientation = C1.Win.FlexReport.OrientationEnum.Landscape
                    End If

                Else
                    'Custom paper size: content width + Paper Margin (left and right)
                    'Trong mọi trường hợp nằm ngang (Landscape) khi thừa size
                    .PaperSize = Printing.PaperKind.Custom
                    ' Content wider than A1's long side gets a sheet of A1 height whose width is
                    ' the content plus one inch per side. For example, 40000 twips gives
                    ' CustomWidth 42880 and CustomHeight 33696.
                    .CustomHeight = cntA1
                    .CustomWidth = lngTotalTwips + CDec(cntDef * 2)
                    .Orientation = C1.Win.FlexReport.OrientationEnum.Landscape
                End If

                ' Reads back the orientation chosen above, so the margins follow it. Landscape
                ' gets left 1080, right 748.8, top 1440 and bottom 1080; portrait gets left 1440,
                ' right 748.8, top 1080 and bottom 1080.
                If .Orientation = C1.Win.FlexReport.OrientationEnum.Landscape Then
                    .MarginLeft = cntDef * 0.75
                    .MarginRight = cntDef * 0.52
                    .MarginTop = cntDef
                    .MarginBottom = cntDef * 0.75

                Else
                    .MarginLeft = cntDef
                    .MarginRight = cntDef * 0.52
                    .MarginTop = cntDef * 0.75
                    .MarginBottom = cntDef * 0.75
                End If

                'Set PageWidth
                .Width = .PageSize.Width - (.MarginLeft + .MarginRight)
                ' PageSize already reflects the paper and orientation set above, so this value is
                ' the usable width that every later placement relies on.
                PageWidth = m_Report.Layout.PageSize.Width - (.MarginLeft + .MarginRight)
            End With

            ' A positive difference shrinks the columns and a negative one widens them. Each
            ' visible column changes in proportion to its share of the total, so afterwards the
            ' visible widths add up to PageWidth. For example, with a total of 12000 and a
            ' PageWidth of 10000 the difference is 2000, and a 3000 column becomes 3000 -
            ' 3000/12000*2000 = 2500.
            Dim cntCalcDiffTwips As Decimal = lngTotalTwips - PageWidth
            ' The lngTotalTwips check avoids dividing by zero when no column is visible or all
            ' visible columns have zero width.
            If cntCalcDiffTwips <> 0 And lngTotalTwips <> 0 Then
                'Thêm giải pháp thu gọn từng cột trong TH thừa size
                For Each clm As DataField In ColumnInfo
                    If (clm.Visible) Then clm.WidthInTwips -= (clm.WidthInTwips / lngTotalTwips * cntCalcDiffTwips)
                Next

            End If

            'Tạo group info theo nhóm
            fieldLibrary = New Dictionary(Of String, DataField)
            ' These collections are built only after scaling, so the group captions below add up
            ' the already-scaled widths.
            lstGOCol = New List(Of DataField)
            ContentColumns = New List(Of DataField)

            ' ContentColumns keeps ColumnInfo order, and every x position in the header, detail,
            ' group and footer sections is found by walking this list from the left.
            For Each clm As DataField In ColumnInfo
                If (clm.Visible) Then
                    ContentColumns.Add(clm)

                    'NOTE: Những trường tính tổng: Sẽ bỏ nhóm nên sẽ không thêm vào danh sách này
                    If (clm.GroupOn) Then lstGOCol.Add(clm)

                    ' Columns with the same HeaderGroup share one library entry keyed by its slug.
                    ' The entry's widths are the sum of its members' widths and ExtData maps each
                    ' member name to its column. For example, members of 1500 and 2000 give a
                    ' caption 3500 wide.
                    If Not (String.IsNullOrEmpty(clm.HeaderGroup)) Then
                        Dim groupName As String = clm.HeaderGroup.ToSlugString("_")
                        ' The first member creates the entry with its own widths, and later
                        ' members add theirs. A column name repeated within a group overwrites its
                        ' ExtData slot without a second entry.
                        If (Not fieldLibrary.ContainsKey(groupName)) Then
                            Dim itmx As New DataField With {
                                .Name = groupName,
                                .Caption = clm.HeaderGroup,
                                .Width = clm.Width,
                                .WidthInTwips = clm.WidthInTwips
                            }
                            itmx.ExtData(clm.Name) = clm
                            fieldLibrary.Add(itmx.Name, itmx)
                        Else
                            With fieldLibrary(groupName)
                                .Width += clm.Width
                                .WidthInTwips += clm.WidthInTwips
                            End With
                            fieldLibrary(groupName).ExtData(clm.Name) = clm
                        End If
                    End If

                End If
            Next

            'Create header information
            With m_Report.Sections(SectionTypeEnum.Header)
                .Visible = True
                ' This 2200 is only a starting value; the height is set again from cntTop once all
                ' header fields are placed.
                .Height = 2200
                .AutoHeight = AutoSizeBehavior.CanGrow

                ' cntTop stacks the header rows from the top. Each new row goes below the previous
                ' field's height plus a gap: 10 twips between the lines, 250 before the title and
                ' 5 between balance rows.
                Dim cntTop As Double = 0
                Dim fldText As Field = CType(fldString0.Clone(), Field)
                fldText.Name = "varTenDonVi"
                fldText.Text = varTenDonVi
                fldText.Top = cntTop
                fldText.Width = PageWidth
                fldText.Font = GroupFont
                fldText.Font.Bold = True
                .Fields.Add(fldText)
                cntTop += fldText.Height + 10

                fldText = CType(fldString0.Clone(), Field)
                fldText.Name = "varDiaChiDonVi"
                fldText.Text = varDiaChiDonVi
                fldText.Top = cntTop
                fldText.Width = PageWidth
                fldText.Font = GroupFont
                fldText.Font.Italic = True
                .Fields.Add(fldText)

                '===================== TITLE =====================
                cntTop += fldText.Height + 250
                fldText = CType(fldString0.Clone(), Field)
                fldText.Name = "Title"
                fldText.Text = Title
                fldText.Top = cntTop
                fldText.Width = PageWidth
                fldText.Height = 400
                fldText.Font = TitleFont
                fldText.Align = FieldAlignEnum.CenterBottom
                .Fields.Add(fldText)

                ' The date subtitle and the free subtitle are each optional. Each one present adds
                ' a row under whatever was last placed, and fldText always holds that last field.
                If Not DataHelper.IsEmpty(varSubTitleNgayThang) Then
                    cntTop += fldText.Height + 10

                    fldText = CType(fldString0.Clone(), Field)
                    fldText.Name = "varSubTitleNgayThang"
                    fldText.Text = varSubTitleNgayThang
                    fldText.Top = cntTop
                    fldText.Width = PageWidth
                    fldText.Align = FieldAlignEnum.CenterBottom
                    .Fields.Add(fldText)
                End If

                If Not DataHelper.IsEmpty(varSubTitle) Then
                    cntTop += fldText.Height + 10

                    fldText = CType(fldString0.Clone(), Field)
                    fldText.Name = "varSubTitle"
                    fldText.Text = varSubTitle
                    fldText.Top = cntTop
                    fldText.Width = PageWidth
                    fldText.Align = FieldAlignEnum.CenterBottom
                    .Fields.Add(fldText)
                End If
                '===================== End TITLE =====================

                If (HasOpeningValue) And Not (ShowSummaryInDetail) Then
                    ' The balance value is carried by a hidden field whose Tag holds OpeningValue
                    ' and whose expression returns that Tag. The visible field then prints Abs of
                    ' it, so the sign is dropped in the header.
                    Dim strName As String = "varDAU_KY"
                    Dim cntOpeningTop As Double = cntTop + fldText.Height + 10
                    cntTop = cntOpeningTop
                    fldText = CType(fldNumeric0.Clone(), Field)
                    fldText.Name = strName
                    fldText.Text = strName & ".Tag"
                    fldText.Top = cntTop
                    fldText.Width = 600
                    fldText.Tag = OpeningValue
                    fldText.Visible = False
                    .Fields.Add(fldText)

                    fldText = CType(fldNumeric0.Clone(), Field)
                    fldText.Name = .Name & "Field" & strName
                    fldText.Text = "Abs(" & strName & ".Tag)"
                    ' The value sits exactly over the last content column, so this block needs at
                    ' least one visible column, and two when ShowValue2 is set.
                    fldText.Left = PageWidth - ContentColumns(ContentColumns.Count - 1).WidthInTwips
                    fldText.Top = cntTop
                    fldText.Width = ContentColumns(ContentColumns.Count - 1).WidthInTwips
                    fldText.Font = GroupFont
                    fldText.Font.Bold = True
                    .Fields.Add(fldText)

                    ' colWidth2 is computed but the label below reads the same width directly from
                    ' ContentColumns.
                    Dim colWidth2 As Double = If(ShowValue2, CDbl(ContentColumns(ContentColumns.Count - 2).WidthInTwips), 0)
                    fldText = CType(fldStringLabel0.Clone(), Field)
                    fldText.Name = .Name & "Label" & strName
                    fldText.Text = $"{OpeningValueDescription}: "
                    fldText.Top = cntTop
                    'NOTE: Để trống nếu nằm cột giá trị 1
                    fldText.Left = CDbl(IIf(ShowValue2, PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips), 0))
                    fldText.Width = CDbl(IIf(ShowValue2, ContentColumns(ContentColumns.Count - 2).WidthInTwips, PageWidth - ContentColumns(ContentColumns.Count - 1).WidthInTwips))
                    fldText.Font = GroupFont
                    With fldText
                        .Font.Bold = True
                        .Align = FieldAlignEnum.RightBottom
                    End With
                    .Fields.Add(fldText)

                    ' LeftColumn and RightColumn hold data column names, and each present one adds
                    ' a row with SUM over that column under the balance and a label taken from its
                    ' description.
                    strName = LeftColumn
                    If Not (DataHelper.IsEmpty(strName)) Then
                        cntTop += fldText.Height + 5
                        fldText = CType(fldNumeric0.Clone(), Field)
                        fldText.Name = .Name & "Field" & strName
                        fldText.Text = "SUM(" & strName & ")"
                        fldText.Left = PageWidth - ContentColumns(ContentColumns.Count - 1).WidthInTwips
                        fldText.Top = cntTop
                        fldText.Width = ContentColumns(ContentColumns.Count - 1).WidthInTwips
                        fldText.Font = GroupFont
                        fldText.Font.Bold = True
                        .Fields.Add(fldText)

                        fldText = CType(fldStringLabel0.Clone(), Field)
                        fldText.Name = .Name & "Label" & strName
                        fldText.Text = $"{LeftColumnDescription}: "
                        fldText.Top = cntTop
                        'NOTE: Để trống nếu nằm cột giá trị 1
                        fldText.Left = CDbl(IIf(ShowValue2, PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips), 0))
                        fldText.Width = CDbl(IIf(ShowValue2, ContentColumns(ContentColumns.Count - 2).WidthInTwips, PageWidth - ContentColumns(ContentColumns.Count - 1).WidthInTwips))
                        fldText.Font = GroupFont
                        With fldText
                            .Font.Bold = True
                            .Align = FieldAlignEnum.RightBottom
                        End With
                        .Fields.Add(fldText)
                    End If

                    strName = RightColumn
                    If Not (DataHelper.IsEmpty(strName)) Then
                        cntTop += fldText.Height + 5
                        fldText = CType(fldNumeric0.Clone(), Field)
                        fldText.Name = .Name & "Field" & strName
                        fldText.Text = "SUM(" & strName & ")"
                        fldText.Left = PageWidth - ContentColumns(ContentColumns.Count - 1).WidthInTwips
                        fldText.Top = cntTop
                        fldText.Width = ContentColumns(ContentColumns.Count - 1).WidthInTwips
                        fldText.Font = GroupFont
                        fldText.Font.Bold = True
                        .Fields.Add(fldText)

                        fldText = CType(fldStringLabel0.Clone(), Field)
                        fldText.Name = .Name & "Label" & strName
                        fldText.Text = $"{RightColumnDescription}: "
                        fldText.Top = cntTop
                        'NOTE: Để trống nếu nằm cột giá trị 1
                        fldText.Left = CDbl(IIf(ShowValue2, PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips), 0))
                        fldText.Width = CDbl(IIf(ShowValue2, ContentColumns(ContentColumns.Count - 2).WidthInTwips, PageWidth - ContentColumns(ContentColumns.Count - 1).WidthInTwips))
                        fldText.Font = GroupFont
                        With fldText
                            .Font.Bold = True
                            .Align = FieldAlignEnum.RightBottom
                        End With
                        .Fields.Add(fldText)
                    End If

                    ' The closing-balance row appears only when both LeftColumn and RightColumn
                    ' are set. Its value comes from varCUOI_KY through the same hidden Tag field
                    ' and Abs display used for the opening balance.
                    If Not (DataHelper.IsEmpty(LeftColumn) Or DataHelper.IsEmpty(RightColumn)) Then
                        cntTop += fldText.Height + 5
                        strName = "varCUOI_KY"
                        fldText = CType(fldNumeric0.Clone(), Field)
                        fldText.Name = strName
                        fldText.Text = strName & ".Tag"
                        fldText.Top = cntTop
                        fldText.Width = 600
                        fldText.Tag = varCUOI_KY
                        fldText.Visible = False
                        .Fields.Add(fldText)

                        fldText = CType(fldNumeric0.Clone(), Field)
                        fldText.Name = .Name & "Field" & strName
                        fldText.Text = "Abs(" & strName & ".Tag)"
                        fldText.Left = PageWidth - ContentColumns(ContentColumns.Count - 1).WidthInTwips
                        fldText.Top = cntTop
                        fldText.Width = ContentColumns(ContentColumns.Count - 1).WidthInTwips
                        fldText.Font = GroupFont
                        fldText.Font.Bold = True
                        .Fields.Add(fldText)

                        fldText = CType(fldStringLabel0.Clone(), Field)
                        fldText.Name = .Name & "Label" & strName
                        fldText.Text = $"{ClosingValueDescription}: "
                        fldText.Top = cntTop
                        'NOTE: Để trống nếu nằm cột giá trị 1
                        fldText.Left = CDbl(IIf(ShowValue2, PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips), 0))
                        fldText.Width = CDbl(IIf(ShowValue2, ContentColumns(ContentColumns.Count - 2).WidthInTwips, PageWidth - ContentColumns(ContentColumns.Count - 1).WidthInTwips))
                        fldText.Font = GroupFont
                        With fldText
                            .Font.Bold = True
                            .Align = FieldAlignEnum.RightBottom
                        End With
                        .Fields.Add(fldText)

                        ' The second set of balances restarts at the opening row's top, so it
                        ' prints side by side with the first set on the same lines. Its values sit
                        ' in the third column from the right and its labels take all the width to
                        ' the left of that column. This needs at least three visible columns.
                        If (ShowValue2) Then
                            cntTop = cntOpeningTop

                            strName = "varDAU_KY_NT"
                            fldText = CType(fldNumeric0.Clone(), Field)
                            fldText.Name = strName
                            fldText.Text = strName & ".Tag"
                            fldText.Tag = OpeningValue2
                            fldText.Top = cntTop
                            ' This hidden holder only needs a unique name and Tag, so its position
                            ' does not affect the printed output.
                            fldText.Left = 600
                            fldText.Width = 600
                            fldText.Visible = False
                            .Fields.Add(fldText)

                            fldText = CType(fldNumeric0.Clone(), Field)
                            fldText.Name = .Name & "Field" & strName
                            fldText.Text = "Abs(" & strName & ".Tag)"
                            ' The start of the third column from the right. For example, with
                            ' PageWidth 10000 and the last three columns at 1500 each, values
                            ' start at 5500 and labels span 0 to 5500.
                            fldText.Left = PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips + ContentColumns(ContentColumns.Count - 3).WidthInTwips)
                            fldText.Top = cntTop
                            fldText.Width = ContentColumns(ContentColumns.Count - 3).WidthInTwips
                            fldText.Font = GroupFont
                            fldText.Font.Bold = True
                            .Fields.Add(fldText)

                            fldText = CType(fldStringLabel0.Clone(), Field)
                            fldText.Name = .Name & "Label" & strName
                            fldText.Text = $"{OpeningValue2Description}: "
                            fldText.Top = cntTop
                            fldText.Width = PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips + ContentColumns(ContentColumns.Count - 3).WidthInTwips)
                            fldText.Font = GroupFont
                            With fldText
                                .Font.Bold = True
                                .Align = FieldAlignEnum.RightBottom
                            End With
                            .Fields.Add(fldText)

                            strName = LeftColumn2
                            If Not (DataHelper.IsEmpty(strName)) Then
                                cntTop += fldText.Height + 5
                                fldText = CType(fldNumeric0.Clone(), Field)
                                fldText.Name = .Name & "Field" & strName
                                fldText.Text = "SUM(" & strName & ")"
                                fldText.Left = PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips + ContentColumns(ContentColumns.Count - 3).WidthInTwips)
                                fldText.Top = cntTop
                                fldText.Width = ContentColumns(ContentColumns.Count - 3).WidthInTwips
                                fldText.Font = GroupFont
                                fldText.Font.Bold = True
                                .Fields.Add(fldText)

                                fldText = CType(fldStringLabel0.Clone(), Field)
                                fldText.Name = .Name & "Label" & strName
                                fldText.Text = $"{LeftColumn2Description}: "
                                fldText.Top = cntTop
                                fldText.Width = PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips + ContentColumns(ContentColumns.Count - 3).WidthInTwips)
                                fldText.Font = GroupFont
                                With fldText
                                    .Font.Bold = True
                                    .Align = FieldAlignEnum.RightBottom
                                End With
                                .Fields.Add(fldText)
                            End If

                            strName = RightColumn2
                            If Not (DataHelper.IsEmpty(strName)) Then
                                cntTop += fldText.Height + 5
                                fldText = CType(fldNumeric0.Clone(), Field)
                                fldText.Name = .Name & "Field" & strName
                                fldText.Text = "SUM(" & strName & ")"
                                fldText.Left = PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips + ContentColumns(ContentColumns.Count - 3).WidthInTwips)
                                fldText.Top = cntTop
                                fldText.Width = ContentColumns(ContentColumns.Count - 3).WidthInTwips
                                fldText.Font = GroupFont
                                fldText.Font.Bold = True
                                .Fields.Add(fldText)

                                fldText = CType(fldStringLabel0.Clone(), Field)
                                fldText.Name = .Name & "Label" & strName
                                fldText.Text = $"{RightColumn2Description}: "
                                fldText.Top = cntTop
                                fldText.Width = PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips + ContentColumns(ContentColumns.Count - 3).WidthInTwips)
                                fldText.Font = GroupFont
                                With fldText
                                    .Font.Bold = True
                                    .Align = FieldAlignEnum.RightBottom
                                End With
                                .Fields.Add(fldText)
                            End If

                            ' The second closing row uses the same LeftColumn and RightColumn
                            ' condition as the first, and takes its value from varCUOI_KY_NT.
                            If Not (DataHelper.IsEmpty(LeftColumn) Or DataHelper.IsEmpty(RightColumn)) Then
                                cntTop += fldText.Height + 5
                                strName = "varCUOI_KY_NT"
                                fldText = CType(fldNumeric0.Clone(), Field)
                                fldText.Name = strName
                                fldText.Text = strName & ".Tag"
                                fldText.Top = cntTop
                                fldText.Width = 600
                                fldText.Tag = varCUOI_KY_NT
                                fldText.Visible = False
                                .Fields.Add(fldText)

                                fldText = CType(fldNumeric0.Clone(), Field)
                                fldText.Name = .Name & "Field" & strName
                                fldText.Text = "Abs(" & strName & ".Tag)"
                                fldText.Left = PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips + ContentColumns(ContentColumns.Count - 3).WidthInTwips)
                                fldText.Top = cntTop
                                fldText.Width = ContentColumns(ContentColumns.Count - 3).WidthInTwips
                                fldText.Font = GroupFont
                                fldText.Font.Bold = True
                                .Fields.Add(fldText)

                                fldText = CType(fldStringLabel0.Clone(), Field)
                                fldText.Name = .Name & "Label" & strName
                                fldText.Text = $"{ClosingValue2Description}: "
                                fldText.Top = cntTop
                                fldText.Width = PageWidth - (ContentColumns(ContentColumns.Count - 1).WidthInTwips + ContentColumns(ContentColumns.Count - 2).WidthInTwips + ContentColumns(ContentColumns.Count - 3).WidthInTwips)
                                fldText.Font = GroupFont
                                With fldText
                                    .Font.Bold = True
                                    .Align = FieldAlignEnum.RightBottom
                                End With
                                .Fields.Add(fldText)
                            End If
                        End If
                    End If
                End If

                ' fldText is the last field placed, so the header ends 100 twips below its bottom
                ' edge whichever optional rows were added.
                cntTop += fldText.Height + 100
                .Height = cntTop
            End With

            'Actual Rendering
            'HEADING
            Dim secPageHeader As Section = m_Report.Sections(SectionTypeEnum.PageHeader)
            With secPageHeader
                .Visible = True
                ' Leaves twice the room for captions when any header group exists, because grouped
                ' columns split this height into a group caption row and a member caption row.
                .Height = IIf(fieldLibrary.Count > 0, 700, 400) * App.ScaleFactor
                .AutoHeight = AutoSizeBehavior.CanGrow
                .BackColor = ColorBand(0)
                .Border.Width = 10
                .Border.Style = C1.Win.C1Document.DashStyle.Solid
            End With
            Dim secDetail As Section = m_Report.Sections(SectionTypeEnum.Detail)
            With secDetail
                .Visible = True
                .Height = 300
                .AutoHeight = AutoSizeBehavior.CanGrow
                .Border.Width = 10
                .Border.Style = C1.Win.C1Document.DashStyle.Solid
            End With
            ' cRight walks left to right across the column positions and moves only after each
            ' detail field, so a page-header caption for an ungrouped column uses the same x as
            ' its detail field. cLeft tracks the position for grouped captions.
            Dim cLeft As New Rectangle(0, 0, 0, m_Report.Sections(SectionTypeEnum.Header).Height / 2)
            Dim cRight As New Rectangle(0, 0, 0, secDetail.Height)
            Dim placedGroups As New HashSet(Of String)
            For Each clm As DataField In ContentColumns
                If (clm.Visible) Then
                    With secPageHeader

                        ' An ungrouped column's caption takes the full page-header height at the
                        ' column's x position.
                        If String.IsNullOrEmpty(clm.HeaderGroup) Then
                            cRight.Height = .Height
                            cRight.Width = clm.WidthInTwips
                            CreateField(secPageHeader, clm, cRight, ColumnHeaderFont, False, False, True, False, IIf(clm.VisibleIndex > 0, True, False), False, False, False).Format = String.Empty

                        Else
                            Dim groupName As String = clm.HeaderGroup.ToSlugString("_")
                            ' A group missing from placedGroups has no caption yet. The first
                            ' member places the caption and stores the group's x position in
                            ' Left.
                            If Not placedGroups.Contains(groupName) Then
                                'First col
                                cLeft = New Rectangle(cRight.Left, 0, fieldLibrary(groupName).WidthInTwips, .Height / 2)
                                ' The group's x position is stored on its library entry. Its
                                ' caption takes the top half across the whole group width, and the
                                ' first member's caption takes the bottom half under it.
                                fieldLibrary(groupName).Left = cRight.Left
                                placedGroups.Add(groupName)
                                Dim fld1 As Field = CreateField(secPageHeader, fieldLibrary(groupName), cLeft, ColumnHeaderFont, False, False, True, False, IIf(clm.VisibleIndex > 0, True, False), False, False, False)
                                fld1.Format = String.Empty
                                fld1.Anchor = AnchorEnum.TopLeft

                                'Second col
                                cLeft.Offset(0, .Height / 2)
                                cLeft.Width = clm.WidthInTwips
                                fld1 = CreateField(secPageHeader, clm, cLeft, ColumnHeaderFont, False, False, True, False, IIf(clm.VisibleIndex > 0, True, False), True, False, False)
                                fld1.Format = String.Empty
                                fld1.Anchor = AnchorEnum.BottomLeft
                            Else
                                ' At this point cRight.Width still holds the previous column's
                                ' width from its detail step, so cLeft moves right by exactly that
                                ' column, and member captions line up when a group's members sit
                                ' next to each other.
                                cLeft.Offset(cRight.Width, 0)
                                cLeft.Width = clm.WidthInTwips
                                Dim fld1 As Field = CreateField(secPageHeader, clm, cLeft, ColumnHeaderFont, False, False, True, False, IIf(clm.VisibleIndex > 0, True, False), True, False, False)
                                fld1.Format = String.Empty
                                fld1.Anchor = AnchorEnum.BottomLeft
                            End If
                        End If
                    End With

                    With secDetail
                        cRight.Height = .Height
                        cRight.Width = clm.WidthInTwips

                        ' Numeric columns use FooterFont and the rest use DetailsFont; both are
                        ' clones of App.FontNormal.
                        If (DataHelper.IsNumericType(clm.DataType)) Then
                            CreateField(secDetail, clm, cRight, FooterFont, True, False, False, False, IIf(clm.VisibleIndex > 0, True, False), False, False, False)
                        Else
                            CreateField(secDetail, clm, cRight, DetailsFont, True, False, False, False, IIf(clm.VisibleIndex > 0, True, False), False, False, False)
                        End If
                        ' This is the only place cRight advances during the column walk, so every
                        ' section placed in this loop follows the detail row's x positions.
                        cRight.Offset(cRight.Width, 0)
                    End With
                End If
            Next

            ' Builds an OnPrint script that sets each detail field's bold state from a data column
            ' for each row. It uses BoldStateColumn, falls back to UserDataColumn, and does
            ' nothing when neither is set.
            If Not BoldStateColumn.IsEmpty(False) Or (HasOpeningValue And m_HasUserDataColumn) Then
                Dim strBStateColumn As String = BoldStateColumn
                If (strBStateColumn.IsEmpty(False)) Then strBStateColumn = UserDataColumn
                If Not (strBStateColumn.IsEmpty(False)) Then
                    Dim conditBExpression As String = ""
                    For r As Integer = 0 To secDetail.Fields.Count - 1
                        With secDetail
                            ' Only fields whose names start with the section name followed by
                            ' Field or Label are included. For example, field 2 with the column
                            ' IS_BOLD produces the line Detail.Fields(2).Font.Bold =
                            ' CBool(IS_BOLD).
                            If (.Fields(r).Name.StartsWith(.Name & "Field")) Or
                                    (.Fields(r).Name.StartsWith(.Name & "Label")) Then
                                conditBExpression += String.Format("Detail.Fields({0}).Font.Bold = CBool({1})", r, strBStateColumn) & vbNewLine
                            End If
                        End With
                    Next
                    secDetail.OnPrint = conditBExpression
                End If
            End If

            Dim cRHeight As Integer = secDetail.Height
            ' Adds one group per group-on column in ContentColumns order, with no sorting applied,
            ' so the rows must already arrive grouped in that order.
            If Not (DataHelper.IsEmpty(GroupOnColumns)) Then
                cRight = New Rectangle(0, 0, 0, cRHeight)
                For n As Integer = 0 To lstGOCol.Count - 1
                    Dim col As DataField = lstGOCol(n)
                    ' Each group band starts over at x 0. The group's own column value is placed
                    ' there, and then the inner walk puts total fields at every TotalOn column's
                    ' usual x position.
                    cRight.X = 0
                    cRight.Width = col.WidthInTwips
                    With m_Report.Groups.Add("Group" & col.Name, col.Name, SortEnum.NoSort)
                        .SectionHeader.Height = cRight.Height
                        .SectionHeader.Visible = True
                        .SectionHeader.Border.Width = 10
                        .SectionHeader.Border.Style = C1.Win.C1Document.DashStyle.Solid
                        CreateField(.SectionHeader, col, cRight, GroupFont, True, False, True, False, False, False, False, False)
                        ' The first group level uses colour index 1, the fifth uses index 5, and
                        ' any deeper level reuses index 5, so the lookup never goes past the six
                        ' colours.
                        If ((n + 1) > 5) Then
                            .SectionHeader.BackColor = ColorBand(5)
                        Else
                            .SectionHeader.BackColor = ColorBand(n + 1)
                        End If

                        'Trả kết quả theo nhóm hiện tại
                        For r As Integer = 0 To ContentColumns.Count - 1
                            Dim colChild As DataField = ContentColumns(r)
                            cRight.Width = colChild.WidthInTwips
                            If (colChild.TotalOn) Then
                                Dim fldGrpCol As Field = CreateField(.SectionHeader, colChild, cRight, FooterFont, True, False, True, False, IIf(r > 0, True, False), False, False, False)
                            End If
                            cRight.Offset(cRight.Width, 0)
                        Next
                    End With
                Next
            End If

            ' The page number line spans the printable width and is calculated, so the Page and
            ' Pages counters are filled in at render time.
            With m_Report.Sections(SectionTypeEnum.PageFooter)
                .Height = 300
                .Visible = True
                .AutoHeight = AutoSizeBehavior.CanGrow

                Dim fldLine As Field = New Field() With {
                    .Name = .Name & "Field" & "PageNumber",
                    .Text = """Trang "" & Page & "" / "" & Pages",
                    .Left = 0,
                    .Top = 0,
                    .Width = PageWidth,
                    .Height = 300,
                    .Font = GroupFont,
                    .Align = FieldAlignEnum.RightBottom,
                    .AutoHeight = AutoSizeBehavior.CanGrow,
                    .Calculated = True
                }
                fldLine.Font.Italic = True
                .Fields.Add(fldLine)
            End With

            Dim secFooter As Section = m_Report.Sections(SectionTypeEnum.Footer)
            With secFooter
                .Visible = True
                .Height = 2200
                .AutoHeight = AutoSizeBehavior.CanGrow

                Dim fRight As Field = Nothing
                Dim cLeft2 As Double = -1
                ' The grand-total row is added only when HasGrandTotal is set and TotalOnColumns
                ' is not empty. Each TotalOn column gets a total field in its own slot, and
                ' columns to the right of the first total get empty cells so the row's borders
                ' continue.
                If (HasGrandTotal) And Not (DataHelper.IsEmpty(TotalOnColumns)) Then
                    cRight = New Rectangle(0, 0, 0, secDetail.Height)
                    ' Fills the default caption back into GrandTotalDescription itself, so later
                    ' reads of that property see it too.
                    If (String.IsNullOrEmpty(GrandTotalDescription)) Then GrandTotalDescription = "Tổng cộng"
                    Dim fldT2 As New DataField With {
                        .Name = "GrandTotal",
                        .Caption = GrandTotalDescription
                    }

                    ' The caption field is created first and then widened once the total columns
                    ' are known.
                    Dim fldR2 As Field = CreateField(secFooter, fldT2, cRight, GroupFont, False, False, True, False, True, False, True, True)
                    For r As Integer = 0 To ContentColumns.Count - 1
                        Dim col As DataField = ContentColumns(r)
                        cRight.Width = col.WidthInTwips
                        If (col.TotalOn) Then
                            fRight = CreateField(secFooter, col, cRight, FooterFont, True, False, True, False, False, False, True, True)

                            'Tính vị trí bắt đầu (left) cột tổng
                            If (cLeft2 < 0) Then cLeft2 = cRight.Left
                        ElseIf (cLeft2 > 0) Then
                            Dim fldE2 As New DataField With {
                                .Name = $"EmptyCol{r}",
                                .Caption = String.Empty
                            }
                            CreateField(secFooter, fldE2, cRight, GroupFont, False, False, True, False, True, False, True, True)
                        End If
                        cRight.Offset(cRight.Width, 0)
                    Next

                    ' The caption spans from the left edge to the first total column. For example,
                    ' with columns of 2000 and 3000 before a total column, it is 5000 wide; if no
                    ' column totals, it falls back to 200.
                    If (cLeft2 < 0) Then cLeft2 = 200
                    fldR2.Width = cLeft2
                End If

                ' When the grand-total row was built, cRight.Height is the detail height, so the
                ' signature date starts 100 twips below that row.
                Dim cFooterTop As Decimal = cRight.Height + 100
                If Not (DataHelper.IsEmpty(SignatureDate)) Then
                    Dim strBottomName As String = "SignatureDate"

                    Dim fldBottom As Field = New Field() With {
                     .Name = .Name & "Field" & strBottomName,
                    .Text = SignatureDate,
                     .Left = 0,
                    .Top = cFooterTop,
                     .Width = PageWidth,
                     .Height = 300,
                    .Font = GroupFont,
                     .Align = FieldAlignEnum.RightBottom,
                     .AutoHeight = AutoSizeBehavior.CanGrow,
                     .Calculated = True
                    }
                    fldBottom.Font.Italic = True
                    .Fields.Add(fldBottom)
                    cFooterTop += fldBottom.Height + 50
                End If

                If (SignatureList.Count > 0) Then
                    ' The signatures split the printable width equally. For example, PageWidth
                    ' 10000 with four signatures gives slots 2500 wide, one after another left to
                    ' right.
                    Dim cntDefWidthHBL As Decimal = PageWidth / SignatureList.Count
                    cRight = New Rectangle(0, cFooterTop + 50, cntDefWidthHBL, 300)

                    For Each itmx As CoreLib.DataField In SignatureList
                        ' GetVar looks up stored values for the signature, and any non-empty
                        ' VarValue or VarDescription replaces the item's caption or description
                        ' before printing.
                        ReportVars.GetVar(itmx.Name, itmx.DefaultValue, itmx.Description)
                        If Not (String.IsNullOrEmpty(ReportVars.VarValue)) Then itmx.Caption = ReportVars.VarValue
                        If Not (String.IsNullOrEmpty(ReportVars.VarDescription)) Then itmx.Description = ReportVars.VarDescription

                        ' The bold caption sits at the top of the slot, with the description under
                        ' it in italics.
                        Dim fldBottom As Field = New Field() With {
                         .Name = .Name & "Field" & itmx.Name,
                        .Text = itmx.Caption,
                         .Left = cRight.Left + 50,
                         .Top = cRight.Top + 10,
                         .Width = cRight.Width,
                         .Height = cRight.Height,
                        .Font = GroupFont,
                         .Align = FieldAlignEnum.CenterBottom,
                         .AutoHeight = AutoSizeBehavior.CanGrow,
                        .Calculated = True
                    }
                        fldBottom.Font.Bold = True
                        .Fields.Add(fldBottom)

                        cFooterTop += fldBottom.Height
                        If Not (DataHelper.IsEmpty(itmx.Description)) Then
                            fldBottom = New Field() With {
                                 .Name = .Name & "Field" & itmx.Name,
                                .Text = itmx.Description,
                                 .Left = cRight.Left + 50,
                                 .Top = cRight.Top + fldBottom.Height,
                                 .Width = cRight.Width,
                                 .Height = cRight.Height,
                                .Font = GroupFont,
                                 .Align = FieldAlignEnum.CenterBottom,
                                 .AutoHeight = AutoSizeBehavior.CanGrow,
                                .Calculated = True
                            }
                            fldBottom.Font.Italic = True
                            .Fields.Add(fldBottom)
                        End If

                        ' The default value prints 1800 twips under the slot top, leaving room to
                        ' sign above the name. The footer grows when that line would run past its
                        ' bottom.
                        If Not (DataHelper.IsEmpty(itmx.DefaultValue)) Then
                            'NOTE: Replace abuse variable bind
                            If (String.Equals(itmx.DefaultValue, "UserFullName", StringComparison.OrdinalIgnoreCase)) Then itmx.DefaultValue = SessionHelper.UserFullName

                            fldBottom = New Field() With {
                                 .Name = .Name & "Field" & itmx.Name,
                                .Text = CType(itmx.DefaultValue, String),
                                 .Left = cRight.Left + 50,
                                 .Top = cRight.Top + 1800,
                                 .Width = cRight.Width,
                                 .Height = cRight.Height,
                                .Font = GroupFont,
                                 .Align = FieldAlignEnum.CenterBottom,
                                 .AutoHeight = AutoSizeBehavior.CanGrow,
                                .Calculated = True
                            }
                            fldBottom.Font.Bold = True
                            .Fields.Add(fldBottom)
                            If (secFooter.Height < cRight.Top + fldBottom.Height) Then _
                                secFooter.Height = cRight.Top + fldBottom.Height
                        End If
                        cRight.Offset(cRight.Width, 0)
                    Next
                End If
            End With

            ' Removing before adding means repeated builds never attach the script-object handler
            ' twice.
            RemoveHandler m_Report.GetScriptObject, AddressOf GetScriptObject_Handle
            AddHandler m_Report.GetScriptObject, AddressOf GetScriptObject_Handle

            ' Set only after every section is built, so a build that failed partway leaves the
            ' flag unchanged.
            m_IsAutoReport = True

        Catch ex As Exception
            ' The error is logged under this method's name and its message is shown in a dialog,
            ' and the method then returns normally.
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

End Class
