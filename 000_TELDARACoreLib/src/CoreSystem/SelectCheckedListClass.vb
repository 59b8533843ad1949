Namespace CoreSystem

    ''' <summary>
    ''' Lets the user tick rows of a list. SelectCheckedList(view, a, b) shows the rows of the view
    ''' (b, or a, whichever is a column of it, as the text; the other text, when not a column, as
    ''' the title) in a modal window; ShowDialog afterwards returns the same answer without asking
    ''' again. The ticked rows are in CheckedRows (and the other list names), the ticked values of
    ''' the key column (a, when a column) in ArrayString.
    ''' </summary>
    Public Class SelectCheckedListClass
        Inherits Form

        Private ReadOnly m_List As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True, .IntegralHeight = False}
        Private ReadOnly m_Rows As New List(Of DataRowView)
        Private m_Checked As List(Of DataRowView)
        Private m_KeyColumn As String = ""
        Private m_Answered As Boolean

        Public Sub New()
            Text = CoreLib.App.ProductName
            StartPosition = FormStartPosition.CenterParent
            Size = New Size(420, 480)
            MinimizeBox = False
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
            Dim ok As New Button With {.Text = "Đồng ý", .DialogResult = DialogResult.OK}
            Dim cancel As New Button With {.Text = "Hủy", .DialogResult = DialogResult.Cancel}
            Dim all As New CheckBox With {.Text = "Chọn tất cả", .AutoSize = True}
            AddHandler all.CheckedChanged, Sub()
                                               For i As Integer = 0 To m_List.Items.Count - 1
                                                   m_List.SetItemChecked(i, all.Checked)
                                               Next
                                           End Sub
            panel.Controls.AddRange(New Control() {cancel, ok, all})
            Controls.Add(m_List)
            Controls.Add(panel)
            AcceptButton = ok
            CancelButton = cancel
        End Sub

        Public Sub SelectCheckedList(ByVal view As DataView, ByVal first As String, ByVal second As String)
            Dim cols As DataColumnCollection = view.Table.Columns
            Dim display As String = If(cols.Contains(second), second, If(cols.Contains(first), first, cols(0).ColumnName))
            m_KeyColumn = If(cols.Contains(first) AndAlso first <> display, first, display)
            Dim title As String = If(Not cols.Contains(second), second, If(Not cols.Contains(first), first, ""))
            If title <> "" Then Text = title
            m_Rows.Clear()
            m_List.Items.Clear()
            For Each r As DataRowView In view
                m_Rows.Add(r)
                m_List.Items.Add(Convert.ToString(r(display)))
            Next
            Dim result As DialogResult = MyBase.ShowDialog(Form.ActiveForm)
            m_Answered = True
            m_Checked = If(result = DialogResult.OK, m_List.CheckedIndices.Cast(Of Integer)().Select(Function(i) m_Rows(i)).ToList(), Nothing)
        End Sub

        ''' <summary>The answer given in SelectCheckedList (shows the list only when it was not shown yet).</summary>
        Public Shadows Function ShowDialog() As DialogResult
            If Not m_Answered Then
                MyBase.ShowDialog(Form.ActiveForm)
                m_Answered = True
                m_Checked = If(DialogResult = DialogResult.OK, m_List.CheckedIndices.Cast(Of Integer)().Select(Function(i) m_Rows(i)).ToList(), Nothing)
            End If
            Return DialogResult
        End Function

        Public ReadOnly Property KetQua_Dialog As DialogResult
            Get
                Return DialogResult
            End Get
        End Property

        Public ReadOnly Property CheckedRows As List(Of DataRowView)
            Get
                Return m_Checked
            End Get
        End Property

        Public ReadOnly Property CheckedList As List(Of DataRowView)
            Get
                Return m_Checked
            End Get
        End Property

        Public ReadOnly Property CheckedListRows As List(Of DataRowView)
            Get
                Return m_Checked
            End Get
        End Property

        Public ReadOnly Property CheckedIDList As List(Of DataRowView)
            Get
                Return m_Checked
            End Get
        End Property

        Public ReadOnly Property CheckedItems As List(Of DataRowView)
            Get
                Return m_Checked
            End Get
        End Property

        Public ReadOnly Property SelectedRows As List(Of DataRowView)
            Get
                Return m_Checked
            End Get
        End Property

        Public ReadOnly Property DataList As List(Of DataRowView)
            Get
                Return m_Checked
            End Get
        End Property

        ''' <summary>The key column's values of the ticked rows.</summary>
        Public ReadOnly Property ArrayString As String()
            Get
                If m_Checked Is Nothing Then Return Nothing
                Return m_Checked.Select(Function(r) Convert.ToString(r(m_KeyColumn))).ToArray()
            End Get
        End Property

        Public ReadOnly Property SelectedValueMember As List(Of Object)
            Get
                If m_Checked Is Nothing Then Return Nothing
                Return m_Checked.Select(Function(r) r(m_KeyColumn)).ToList()
            End Get
        End Property

    End Class

End Namespace
