' Check-box list of bit1LoaiNguonLuc entries whose checked items combine into one integer of bit
' flags. loadList fills the items and tags each with its BIT_LOAI_NL value. The BIT_LOAI_NL
' property then reads the checks as a sum of those tags or sets them from a mask, so loadList has
' to run before the property is used.
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Partial Public Class LoaiNguonLucListView
    Inherits ListView

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The getter sums the tags of checked items, e.g. checked tags 1 and 4 give 5; a zero-tagged
    ''' item adds nothing.
    ''' </summary>
    Public Property BIT_LOAI_NL As Integer
        Get
            Dim _val As Integer = 0
            For Each _item As ListViewItem In Me.CheckedItems
                _val = _val + Integer.Parse(_item.Tag)
            Next
            Return _val
        End Get
        Set(value As Integer)
            ' An item is checked when all its bits are in value, and zero-tagged items are
            ' unchecked in the loop; afterwards the last item that was zero-tagged or matched gets
            ' checked, e.g. tags 0, 1, 2 with value 0 end with only the zero item checked.
            Dim _idx As Integer = -1
            For i As Integer = 0 To Me.Items.Count - 1
                Dim _tag As Integer = Integer.Parse(Me.Items(i).Tag)
                If _tag = 0 Then
                    _idx = i
                    Me.Items(i).Checked = False
                    Continue For
                End If
                Dim _IsCheck As Boolean = (value And _tag) = _tag
                Me.Items(i).Checked = _IsCheck
                If _IsCheck = True Then
                    _idx = i
                End If
            Next
            If _idx >= 0 AndAlso Me.Items(_idx).Checked = False Then
                Me.Items(_idx).Checked = True
            End If
        End Set
    End Property

    Public Sub loadList()
        Dim dt As DataTable = Nothing
        Try
            Dim sqlSelect As String = "SELECT * FROM bit1LoaiNguonLuc ORDER BY MA_LOAI_NL"
            Dim cacheKey = "ListViewLoaiNguonLuc"
            ' A nonzero CompareChanged result for this key and table reloads the table into
            ' DefaultCache and commits; otherwise the cached table is reused and reloaded only if
            ' the cache holds nothing.
            Dim _lastChanged = Db.CompareChanged(cacheKey, "bit1LoaiNguonLuc")
            If _lastChanged <> 0 Then
                dt = Db.LoadTable(sqlSelect)
                DefaultCache.SetCache(cacheKey, dt)
                DefaultCache.CommitChanged(cacheKey)
            Else
                dt = DefaultCache.GetCache(cacheKey)
                If dt Is Nothing Then
                    dt = Db.LoadTable(sqlSelect)
                    DefaultCache.SetCache(cacheKey, dt)
                    DefaultCache.CommitChanged(cacheKey)
                End If
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            Fx.ThongBao(App.Message_Error & ex.Message)
        End Try
        ' If loading failed, dt is Nothing and the list stays empty; the Finally block still calls
        ' EndUpdate after the early Exit Sub.
        Try
            Me.BeginUpdate()
            Me.Items.Clear()
            Me.View = View.List
            Me.CheckBoxes = True

            If dt Is Nothing Then Exit Sub
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    Dim lvitem As ListViewItem = New ListViewItem(dt.Rows(i)("TEN_LOAI_NL").ToString)
                    ' The tag falls back to 0 when the column gives no value, and the BIT_LOAI_NL
                    ' setter handles zero-tagged items separately.
                    lvitem.Tag = DataHelper.GetValue(dt.Rows(i)("BIT_LOAI_NL"), 0)
                    lvitem.Checked = False
                    Me.Items.Add(lvitem)
                Next
            End If
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod.Name, ex)
            MsgBox(Me.GetType().Name & "loadList:" & vbNewLine & ex.Message)
        Finally
            Me.EndUpdate()
        End Try
    End Sub

End Class
