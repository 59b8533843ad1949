' Builds report fields for automatically laid-out FlexReport reports, keeps a list of field names
' with a name-to-caption map, and shows the data of the report as a FlexReport preview, a table, a
' tree or an Excel file. Most entry points first run LoadReportSource through WaitWindow.Show and
' then check ReportSourceSet. When the source is missing they show all gathered Errors in one
' message and return; otherwise they open a form that gets this object as ReportObject. That form
' is modal when ShowAsDialog is set. Errors collects messages across calls, and of these methods
' only the SaveExcel overloads clear it. Fields and Labels are created on first read.
Imports C1.Win.FlexReport
Imports TELDARA.Report.Converter
Imports C1.Win.FlexViewer.Extensions
Imports TELDARA.LogManager
Imports C1.C1Excel
Imports System.IO
Imports System.Globalization
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports System.Linq
Imports C1.Win.C1FlexGrid

Partial Public Class ReportsClass
    Inherits CoreLib.ReportInfo

    ''' <summary>
    ''' Builds one FlexReport field from a column description, styles it and adds it to the given
    ''' section. The name joins the section name, "Field" or "Label", and the column name: section
    ''' "Detail", calculated, column "TIEN" gives "DetailFieldTIEN". A calculated field shows a
    ''' column expression; a label shows the column caption.
    ''' </summary>
    Public Function CreateField(ByRef reportSection As Section, colInfo As DataField, rc As Rectangle, font As Font, _
                                isCalculated As Boolean, isUpper As Boolean, isBold As Boolean, isItalic As Boolean, _
                                borderLeft As Boolean, borderTop As Boolean, borderRight As Boolean, borderBottom As Boolean) As Field
        Dim fieldName As String = reportSection.Name & IIf(isCalculated, "Field", "Label") & colInfo.Name
        Dim fieldText As String
        ' In the Detail section a calculated field shows the raw column value. In any other
        ' section, such as a group or report footer, a column with TotalOn becomes an aggregate:
        ' column "TIEN" gives "SUM(TIEN)", summed over that section's scope.
        If isCalculated Then
            If reportSection.Name = "Detail" Then
                fieldText = colInfo.Name
            ElseIf colInfo.TotalOn Then
                fieldText = "SUM(" & colInfo.Name & ")"
            Else
                fieldText = colInfo.Name
            End If
        Else
            ' Label text comes from the caption, upper-cased when isUpper is set.
            If isUpper Then
                fieldText = colInfo.Caption.ToUpper()
            Else
                fieldText = colInfo.Caption
            End If
            ' In page headers, language mode 2 turns each "|" into a line break, so the default
            ' caption "Ông|Bà" prints on two lines. In other modes and sections the pipe stays as
            ' typed.
            If reportSection.Type = SectionTypeEnum.PageHeader AndAlso App.LanguageMode = 2 Then
                fieldText = fieldText.Replace("|", vbCrLf)
            End If
        End If

        ' CanGrow lets long text make the field taller than rc.Height. The margins keep the text
        ' off the borders drawn further down.
        Dim fld As New Field With {
            .Name = fieldName,
            .Text = fieldText,
            .Left = rc.Left,
            .Top = rc.Top,
            .Width = rc.Width,
            .Height = rc.Height,
            .MarginTop = 20,
            .MarginBottom = 20,
            .MarginLeft = 50,
            .MarginRight = 50,
            .AutoHeight = AutoSizeBehavior.CanGrow,
            .Anchor = AnchorEnum.TopAndBottom,
            .Calculated = isCalculated,
            .Font = font
        }

        ' An "AutoNumber" or "STT" expression turns the field into a row counter. Its text is
        ' DefaultValue, or 1 when that is empty. RunningSum Group adds it row by row and restarts
        ' in each group, so 1 gives 1, 2, 3 within a group. This branch runs for labels as well as
        ' calculated fields, and it skips the bold, italic and alignment steps below.
        If colInfo.Expression = "AutoNumber" Or colInfo.Expression = "STT" Then
            fld.Text = IIf(DataHelper.IsEmpty(colInfo.DefaultValue), 1, colInfo.DefaultValue)
            fld.RunningSum = RunningSumEnum.Group
            fld.Format = "#########"
            fld.Align = FieldAlignEnum.CenterBottom
        Else
            If isCalculated Then
                If Not String.IsNullOrEmpty(colInfo.Format) Then
                    ' These four thousand-separator patterns are swapped for App.NumericFormat.
                    ' The new value is written back into colInfo.Format, so the column object
                    ' keeps the app format after this call.
                    If colInfo.Format.Equals("#,###.####") Or colInfo.Format.Equals("#,##0.####") Or colInfo.Format.Equals("#,###.##") Or colInfo.Format.Equals("#,##0.##") Then
                        colInfo.Format = App.NumericFormat
                    End If
                    fld.Format = colInfo.Format
                ElseIf Not DataHelper.IsEmpty(colInfo.DataType) Then
                    If DataHelper.IsNumericType(colInfo.DataType) Then
                        fld.Format = App.NumericFormat
                    ElseIf DataHelper.IsDatetimeType(colInfo.DataType) Then
                        fld.Format = App.CultureInfo.DateTimeFormat.ShortDatePattern
                        fld.Align = FieldAlignEnum.CenterBottom
                    End If
                End If
            ElseIf Not String.IsNullOrEmpty(colInfo.Format) Then
                fld.Format = colInfo.Format
            End If
            fld.Font.Bold = isBold
            fld.Font.Italic = isItalic
            If isCalculated Then
                ' A negative ContentAlignment means no alignment was chosen, so one is inferred.
                ' Numeric types, or formats starting "#,#", align right. Date types are centred.
                ' Anything else aligns left.
                If colInfo.ContentAlignment < 0 Then
                    If Not DataHelper.IsEmpty(colInfo.DataType) Then
                        If colInfo.Format.StartsWith("#,#") OrElse DataHelper.IsNumericType(colInfo.DataType) Then
                            fld.Align = FieldAlignEnum.RightBottom
                        ElseIf DataHelper.IsDatetimeType(colInfo.DataType) Then
                            fld.Align = FieldAlignEnum.CenterBottom
                        Else
                            fld.Align = FieldAlignEnum.LeftBottom
                        End If
                    ElseIf colInfo.Format.StartsWith("#,#") Or colInfo.Format.StartsWith("N") Then
                        fld.Align = FieldAlignEnum.RightBottom
                    ElseIf colInfo.Format.Contains("\") Then
                        fld.Align = FieldAlignEnum.CenterBottom
                    Else
                        fld.Align = FieldAlignEnum.LeftBottom
                    End If
                Else
                    ' A non-negative value is cast straight to FieldAlignEnum, so it must match
                    ' one of that enum's values.
                    fld.Align = CType(colInfo.ContentAlignment, FieldAlignEnum)
                End If
            ElseIf colInfo.CaptionAlignment < 0 Then
                fld.Align = FieldAlignEnum.CenterBottom
            Else
                fld.Align = CType(colInfo.CaptionAlignment, FieldAlignEnum)
            End If
        End If

        ' Each flag draws a solid black line of width 10 on that side. Sides whose flag is False
        ' keep the field's default border.
        If borderLeft Then
            fld.Border.Left.Width = 10
            fld.Border.Left.Style = C1.Win.C1Document.DashStyle.Solid
            fld.Border.Left.Color = Color.Black
        End If
        If borderTop Then
            fld.Border.Top.Width = 10
            fld.Border.Top.Style = C1.Win.C1Document.DashStyle.Solid
            fld.Border.Top.Color = Color.Black
        End If
        If borderRight Then
            fld.Border.Right.Width = 10
            fld.Border.Right.Style = C1.Win.C1Document.DashStyle.Solid
            fld.Border.Right.Color = Color.Black
        End If
        If borderBottom Then
            fld.Border.Bottom.Width = 10
            fld.Border.Bottom.Style = C1.Win.C1Document.DashStyle.Solid
            fld.Border.Bottom.Color = Color.Black
        End If
        ' The field returned by Fields.Add is the one returned to the caller, so later changes act
        ' on the field held by the section.
        fld = reportSection.Fields.Add(fld)
        Return fld
    End Function

    ''' <summary>
    ''' Lưu cấu trúc báo cáo (Mẫu/Bố cục của báo cáo) thành file *.flxr
    ''' </summary>
    Public Sub SaveReportDefinition()
        ' Only reports built automatically (m_IsAutoReport) can be saved; otherwise the method
        ' returns without showing the dialog.
        Try
            If Not m_IsAutoReport Then Exit Sub

            Using dlg As New SaveFileDialog
                dlg.Filter = "ReportDefinition file(*.flxr)|*.flxr"
                ' The report Name is proposed as the file name. Cancelling the dialog writes
                ' nothing.
                dlg.FileName = Me.Name

                If dlg.ShowDialog() = DialogResult.OK Then
                    m_Report.Save(dlg.FileName)
                End If
            End Using
        Catch ex As Exception
            ' Failures are logged under this method's name and then shown to the user; nothing is
            ' rethrown.
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Dialogs.ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' List of field names, created empty on first read. Setting it to Nothing makes the next read
    ''' start a new empty list.
    ''' </summary>
    Public Property Fields() As ArrayList
        Get
            If m_Fields Is Nothing Then
                m_Fields = New ArrayList
            End If
            Return m_Fields
        End Get
        Set(value As ArrayList)
            m_Fields = value
        End Set
    End Property
    Public Sub AddToList(FieldName As String, Optional FieldCaption As String = "")
        ' ArrayList.IndexOf compares with Equals, so the same name is added once. The comparison
        ' is case-sensitive, so "ma_kh" and "MA_KH" are two entries.
        If Fields.IndexOf(FieldName) < 0 Then
            Fields.Add(FieldName)
        End If
        ' A non-empty caption goes through SetLabel, which overwrites the caption of an existing
        ' name or adds a new one.
        If FieldCaption <> "" Then SetLabel(FieldName, FieldCaption)
    End Sub

    ''' <summary>
    ''' Caption map keyed by column name. It is filled with the default captions the first time it
    ''' is read while m_Labels is Nothing. Assigning a dictionary replaces all defaults; assigning
    ''' Nothing brings them back on the next read. Keys use the default case-sensitive comparer, and
    ''' Add throws on a repeated key, so each key here must stay unique.
    ''' </summary>
    Public Property Labels() As Dictionary(Of String, String)
        Get
            If m_Labels Is Nothing Then
                m_Labels = New Dictionary(Of String, String)
                m_Labels.Add("STT", "STT")
                m_Labels.Add("CHON", "Chọn")
                m_Labels.Add("SO_HD", "Số hóa đơn")
                m_Labels.Add("NGAY_HD", "Ngày hóa đơn")
                m_Labels.Add("SO_PHIEU", "Số phiếu")
                m_Labels.Add("NGAY_PHIEU", "Ngày phiếu")
                m_Labels.Add("SO_CT", "Số chứng từ")
                m_Labels.Add("NGAY_CT", "Ngày chứng từ")
                m_Labels.Add("SO_CT_GOC", "Số chứng từ gốc")
                m_Labels.Add("NGAY_CT_GOC", "Ngày chứng từ gốc")
                m_Labels.Add("DIA_DIEM", "Địa điểm")
                m_Labels.Add("NOI_DUNG", "Nội dung")
                m_Labels.Add("GHI_CHU", "Ghi chú")
                m_Labels.Add("DIEN_GIAI_TH", "Diễn giải tổng hợp")
                m_Labels.Add("DIEN_GIAI", "Diễn giải")
                m_Labels.Add("DIEN_GIAI_VAT", "Diễn giải thuế")
                ' The "m" and "s" prefixed keys are separate entries from "DIEN_GIAI" and carry
                ' their own captions.
                m_Labels.Add("mDIEN_GIAI", "Diễn giải tổng hợp")
                m_Labels.Add("sDIEN_GIAI", "Diễn giải")
                m_Labels.Add("MA_KH", "Mã khách hàng")
                m_Labels.Add("TEN_KH", "Tên khách hàng")
                ' The "|" in this caption is the line-break marker that CreateField expands in
                ' page headers.
                m_Labels.Add("ONG_BA", "Ông|Bà")
                m_Labels.Add("DIA_CHI", "Địa chỉ")
                m_Labels.Add("MS_THUE", "MS Thuế")
                m_Labels.Add("MA_NHOM_VAT", "Mã nhóm VAT")
                m_Labels.Add("TEN_NHOM_VAT", "Tên nhóm VAT")
                'Kho, nguồn lực
                m_Labels.Add("MA_KHO", "Mã kho")
                m_Labels.Add("TEN_KHO", "Tên kho")
                m_Labels.Add("MA_KHO_NHAN", "Kho nhận")
                m_Labels.Add("MA_NHOM_NL", "Nhóm nguồn lực")
                m_Labels.Add("TEN_NHOM_NL", "Tên nhóm nguồn lực")
                m_Labels.Add("MA_NL", "Mã NL")
                m_Labels.Add("TEN_NL", "Tên NL")
                m_Labels.Add("MA_DVT", "Mã ĐVT")
                m_Labels.Add("TEN_DVT", "Tên ĐVT")
                'Đối tượng, sản phẩm, vv, khoản mục
                m_Labels.Add("MA_NHOM_DT", "Nhóm đối tượng")
                m_Labels.Add("TEN_NHOM_DT", "Tên nhóm đối tượng")
                m_Labels.Add("MA_DT", "Đối tượng")
                m_Labels.Add("MA_DT2", "Đối tượng(2)")
                m_Labels.Add("TEN_DT", "Tên đối tượng")
                m_Labels.Add("MA_SP", "Sản phẩm")
                m_Labels.Add("MA_SP2", "Sản phẩm(2)")
                m_Labels.Add("TEN_SP", "Tên sản phẩm")
                m_Labels.Add("MA_KM", "Khoản mục")
                m_Labels.Add("MA_KM2", "Khoản mục(2)")
                m_Labels.Add("TEN_KM", "Tên khoản mục")
                m_Labels.Add("MA_VV", "Vụ việc")
                m_Labels.Add("MA_VV2", "Vụ việc(2)")
                m_Labels.Add("TEN_VV", "Tên vụ việc")
                m_Labels.Add("MA_YTP", "Yếu tố")
                m_Labels.Add("TEN_YTP", "Tên yếu tố")
                m_Labels.Add("MA_DV", "Đơn vị")
                m_Labels.Add("TEN_DV", "Tên đơn vị")
                m_Labels.Add("MA_LOAI_CT", "Loại chứng từ")
                m_Labels.Add("TEN_LOAI_CT", "Loại chứng từ")
                m_Labels.Add("MA_TT", "Loại tiền")
                'Tài khoản
                m_Labels.Add("PS_NO", "PS Nợ")
                m_Labels.Add("PS_CO", "PS Có")
                m_Labels.Add("PS_NO_NT", "PS Nợ(NT)")
                m_Labels.Add("PS_CO_NT", "PS Có(NT)")
                m_Labels.Add("MA_TK", "Mã TK")
                m_Labels.Add("MA_TK_DU", "Mã TK đối ứng")
                m_Labels.Add("MA_TKDU", "Mã TK đối ứng")
                m_Labels.Add("MA_TK_NO", "TK Nợ")
                m_Labels.Add("MA_TK_CO", "TK Có")
                m_Labels.Add("MA_TK_NO2", "TK Nợ")
                m_Labels.Add("MA_TK_CO2", "TK Có")
                m_Labels.Add("MA_TK_NO_VAT", "TK Nợ")
                m_Labels.Add("MA_TK_CO_VAT", "TK Có")
                'Số lượng, đơn giá, thành tiền
                m_Labels.Add("SO_LUONG", "Số lượng")
                m_Labels.Add("LUONG_DK", "Lượng đầu kỳ")
                m_Labels.Add("LUONG_NHAP", "Lượng nhập")
                m_Labels.Add("LUONG_XUAT", "Lượng xuất")
                m_Labels.Add("LUONG_BAN", "Lượng bán")
                m_Labels.Add("LUONG_TON", "Lượng tồn")
                m_Labels.Add("GIA_VON", "Giá vốn")
                m_Labels.Add("GIA_BAN", "Giá bán")
                m_Labels.Add("GIA", "Giá")
                m_Labels.Add("GIA2", "Giá")
                m_Labels.Add("TIEN_DK", "Tiền đầu kỳ")
                m_Labels.Add("TIEN_NHAP", "Tiền nhập")
                m_Labels.Add("TIEN_XUAT", "Tiền xuất")
                m_Labels.Add("TIEN_BAN", "Tiền bán")
                m_Labels.Add("TIEN_TON", "Tiền tồn")
                m_Labels.Add("TIEN_VON", "Tiền vốn")
                m_Labels.Add("TIEN", "Tiền")
                m_Labels.Add("TIEN_NT", "Tiền (NT)")
                m_Labels.Add("TIEN2", "Thành tiền")
                m_Labels.Add("TIEN2_NT", "Thành tiền NT")
                m_Labels.Add("TIEN_CP", "Tiền chi phí")
                m_Labels.Add("TIEN_CK", "Tiền chiết khấu")
                m_Labels.Add("TIEN_VAT", "Tiền VAT")
                m_Labels.Add("TIEN_TRTHUE", "Tiền trước thuế")
                m_Labels.Add("TIEN_HD", "Tiền hóa đơn")
            End If
            Return m_Labels
        End Get
        Set(value As Dictionary(Of String, String))
            m_Labels = value
        End Set
    End Property
    ''' <summary>
    ''' An existing caption is replaced only by a non-empty one, so an empty call never wipes it. A
    ''' new name with no caption gets its underscores turned into spaces, for example "SO_LUONG_2"
    ''' becomes "SO LUONG 2".
    ''' </summary>
    Public Sub SetLabel(FieldName As String, Optional FieldCaption As String = "")
        If Labels.ContainsKey(FieldName) Then
            If FieldCaption <> "" Then Labels(FieldName) = FieldCaption
        Else
            If FieldCaption = "" Then FieldCaption = FieldName.Replace("_", " ")
            Labels.Add(FieldName, FieldCaption)
        End If
    End Sub

    ''' <summary>
    ''' Show report in preview
    ''' </summary>
    ''' <param name="Owner">Form owner</param>
    Public Sub ShowPreview(Optional Owner As Object = Nothing)
        Cursor.Current = Cursors.WaitCursor
        ' The check that follows relies on ReportSourceSet having been set by LoadReportSource.
        WaitWindow.Show(AddressOf LoadReportSource)
        ' The layout is loaded only once (Loaded) and only while no error has been recorded. A
        ' missing source is still caught on the next line.
        If Not Loaded And Errors.Count = 0 Then LoadReportDefinition()
        If ReportSourceSet Is Nothing Then
            Cursor.Current = Cursors.Default
            Errors.Add("Nguồn dữ liệu không xác định!")
            ' All gathered messages are joined, each on its own line after " - ", so messages left
            ' from earlier calls appear too.
            Dialogs.ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf, String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        ' With no owner given, the form belongs to the active form. This may be Nothing when the
        ' application is not in the foreground.
        If Owner Is Nothing Then Owner = Form.ActiveForm
        Dim frm As New ReportPreviewForm
        frm.ReportObject = Me
        frm.Owner = Owner
        If ShowAsDialog Then
            frm.ShowDialog()
        Else
            frm.Show()
        End If
        Cursor.Current = Cursors.Default
    End Sub

#Region "No Definition preview"
    ''' <summary>
    ''' Loads the report source and then hands it to ShowTableViewWithAction. The other overload
    ''' takes a source from the caller and does not load one.
    ''' </summary>
    Public Sub ShowTableView(Optional _ColumnInfo As String = "", _
                             Optional _GroupOn As String = "", _
                             Optional _TotalOn As String = "")
        WaitWindow.Show(AddressOf LoadReportSource)
        If ReportSourceSet Is Nothing Then
            Cursor.Current = Cursors.Default
            Errors.Add("Nguồn dữ liệu không xác định!")
            Dialogs.ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf, String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        Else
            ShowTableViewWithAction(ReportSourceSet, _ColumnInfo, _GroupOn, _TotalOn)
        End If
    End Sub
    ''' <summary>
    ''' Bổ sung Table preview và liên kết DrillDown
    ''' </summary>
    Public Sub ShowTableView(DataSource As Object, Optional _ColumnInfo As String = "", _
                                                   Optional _GroupOn As String = "", _
                                                   Optional _TotalOn As String = "")
        ' Uses the caller's data as is and does not run LoadReportSource.
        ShowTableViewWithAction(DataSource, _ColumnInfo, _GroupOn, _TotalOn)
    End Sub
    ''' <summary>
    ''' Same as the loading ShowTableView, except that UpdateColumnInfo runs after the source is
    ''' loaded and before it is checked.
    ''' </summary>
    Public Sub ShowTableViewWithAction(Optional _ColumnInfo As String = "", _
                                       Optional _GroupOn As String = "", _
                                       Optional _TotalOn As String = "")
        WaitWindow.Show(AddressOf LoadReportSource)
        UpdateColumnInfo()
        If ReportSourceSet Is Nothing Then
            Cursor.Current = Cursors.Default
            Errors.Add("Nguồn dữ liệu không xác định!")
            Dialogs.ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf, String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        Else
            ShowTableViewWithAction(ReportSourceSet, _ColumnInfo, _GroupOn, _TotalOn)
        End If
    End Sub
    ''' <summary>
    ''' Arguments that are not empty overwrite the stored ColumnInfoString, GroupOnColumns and
    ''' TotalOnColumns. Empty arguments keep the values from earlier calls.
    ''' </summary>
    Public Sub ShowTableViewWithAction(_DataSource As Object, Optional _ColumnInfoString As String = "", _
                               Optional _GroupOn As String = "", _
                               Optional _TotalOn As String = "")
        If Not _ColumnInfoString.IsEmpty Then ColumnInfoString = _ColumnInfoString
        If Not _GroupOn.IsEmpty Then GroupOnColumns = _GroupOn
        If Not _TotalOn.IsEmpty Then TotalOnColumns = _TotalOn
        If _DataSource IsNot Nothing Then ReportSourceSet = _DataSource Else Errors.Add("Không xác định nguồn dữ liệu!")
        ' This method never clears Errors, so any message already in it, including one from an
        ' earlier call, stops the table from opening.
        If Errors.Count <> 0 Then
            Cursor.Current = Cursors.Default
            Dialogs.ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf, String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim Owner As Object = Form.ActiveForm
        Dim frm As New TablePreviewForm
        frm.ReportObject = Me
        frm.Owner = Owner
        ' The form gets the stored settings, not the raw arguments, so an empty argument reuses
        ' the earlier value.
        frm.ColumnInfo = ColumnInfo
        frm.GroupOn = GroupOnColumns
        frm.TotalOn = TotalOnColumns
        frm.AutoSizeCols = AutoSizeCols
        If ShowAsDialog Then
            frm.ShowDialog()
        Else
            frm.Show()
        End If
        Cursor.Current = Cursors.Default
    End Sub
#End Region

    ''' <summary>
    ''' Shows DataSource as a tree. Rows are linked by the ID and parent ID columns, and the display
    ''' column supplies the node text. The source is stored in ReportSourceSet before any check, so
    ''' later calls on this object see it.
    ''' </summary>
    Public Sub ShowTreeView(RootValue As Object, RootDisplayValue As String, _
                    DataSource As DataTable, HierachyIDColumn As String, _
                    HierachyParentIDColumn As String, HierachyDisplayColumn As String, _
                    ColumnsInfo As String, _
                    Optional GroupOn As String = "", _
                    Optional TotalOn As String = "")
        If DataSource IsNot Nothing Then ReportSourceSet = DataSource Else Errors.Add("Không xác định nguồn dữ liệu!")
        ' Messages already in Errors from earlier calls also stop the tree from opening.
        If Errors.Count <> 0 Then
            Cursor.Current = Cursors.Default
            Dialogs.ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf, String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        If Not GroupOn.IsEmpty Then GroupOnColumns = GroupOn
        If Not TotalOn.IsEmpty Then TotalOnColumns = TotalOn

        Cursor.Current = Cursors.WaitCursor
        Dim Owner As Object = Form.ActiveForm
        Dim frm As New TreePreviewForm
        frm.ReportObject = Me
        frm.Owner = Owner
        frm.Datasource = DataSource
        frm.IDColumn = HierachyIDColumn
        frm.TreeColumn = HierachyDisplayColumn
        frm.ParentIDColumn = HierachyParentIDColumn
        ' ColumnsInfo goes straight to the form and is not stored on this object, unlike the group
        ' and total settings.
        frm.ColumnsInfo = ColumnsInfo
        frm.GroupOn = GroupOnColumns
        frm.TotalOn = TotalOnColumns
        If ShowAsDialog Then
            frm.ShowDialog()
        Else
            frm.Show()
        End If
        Cursor.Current = Cursors.Default
    End Sub

#Region "Save Excel"
    'Gọi trực tiếp
    Private Sub xlWriteCellRange(ByVal xlSheet As XLSheet, _
            ByVal rowFrom As Integer, _
            ByVal rowTo As Integer, _
            ByVal colFrom As Integer, _
            ByVal colTo As Integer, _
            ByVal value As Object, ByVal xlStyle As XLStyle)
        ' Merges the cell block, writes the value into its top-left cell and styles the whole
        ' block. For example, rows 0 to 0 and columns 0 to 4 give one title cell five columns
        ' wide. Errors are logged and shown in a message box rather than thrown.
        Try
            Dim xlCellRange As XLCellRange = New XLCellRange(rowFrom, rowTo, colFrom, colTo)
            xlSheet.MergedCells.Add(xlCellRange)
            xlSheet(rowFrom, colFrom).Value = value
            xlCellRange.Style = xlStyle
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the report source, reduces it to a DataView and passes it to the wider SaveExcel
    ''' overload with an empty title and empty trailing texts.
    ''' </summary>
    Public Sub SaveExcel(Optional ColumnsInfo As String = "", Optional GroupOn As String = "", Optional TotalOn As String = "")
        WaitWindow.Show(AddressOf LoadReportSource)
        If ReportSourceSet Is Nothing Then
            Cursor.Current = Cursors.Default
            Errors.Add("Nguồn dữ liệu không xác định!")
            Dialogs.ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf, String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        Dim vDs As DataView
        ' The type test is exact, so a class derived from DataTable or DataView falls into the
        ' unsupported branch.
        If ReportSourceSet.GetType Is GetType(DataTable) Then
            ' DefaultView carries the current sort and filter of the table into the export.
            vDs = ReportSourceSet.DefaultView
        ElseIf ReportSourceSet.GetType Is GetType(DataView) Then
            vDs = ReportSourceSet
        Else
            vDs = Nothing
            Errors.Add("Nguồn dữ liệu không hỗ trợ lưu Excel!")
            Dialogs.ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf, String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        ' Old messages are cleared before writing, so errors from earlier calls do not carry into
        ' the export.
        Errors.Clear()
        Dim Title As String = ""
        SaveExcel(Title, vDs, ColumnsInfo, GroupOn, TotalOn, "", "", "", "")
    End Sub
    ''' <summary>
    ''' Exports a caller-supplied table through the same wider overload. The table also replaces
    ''' ReportSourceSet, so later previews of this object use it.
    ''' </summary>
    Public Sub SaveExcel(_Datasource As DataTable, Optional _ColumnInfo As String = "", Optional _GroupOn As String = "", Optional _TotalOn As String = "")
        ' A missing table adds a message without clearing Errors, so older messages are shown with
        ' it.
        If _Datasource Is Nothing Then
            Cursor.Current = Cursors.Default
            Errors.Add("Nguồn dữ liệu không xác định!")
            Dialogs.ThongBao(String.Format("Xin Quý vị lưu ý:{0}{1}{0}{0}Liên hệ hỗ trợ tại: {2}", vbCrLf, String.Join(vbCrLf & " - ", Errors.ToArray), App.WebSite), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Else
            Errors.Clear()
            ReportSourceSet = _Datasource
            Dim _Dataview As DataView = ReportSourceSet.DefaultView
            Dim Title As String = ""
            SaveExcel(Title, _Dataview, _ColumnInfo, _GroupOn, _TotalOn, "", "", "", "")
        End If
    End Sub
#End Region
End Class
