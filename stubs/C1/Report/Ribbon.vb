' Stand-in for the ribbon controls (C1.Win.Ribbon), which no registry serves: C1RibbonForm is a plain
' Form; C1Ribbon is a ToolStrip that shows the groups of its first tab as buttons (group captions as
' labels, separators between groups) and rebuilds itself when items change. Only what the program
' and the report viewer use.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace C1.Win.Ribbon

    Public Enum SupportedGroupSizing
        None
        LargeImageOnly
        SmallImageOnly
        TextAlwaysVisible
    End Enum

    Public Class C1RibbonForm
        Inherits Form
    End Class

    <ToolboxItem(False)>
    Public Class RibbonItem
        Inherits Component

        Private m_Text As String = ""
        Private m_Visible As Boolean = True

        Friend Event Changed As EventHandler

        Public Property Text As String
            Get
                Return m_Text
            End Get
            Set(value As String)
                m_Text = value : OnChanged()
            End Set
        End Property

        Public Property ToolTip As String = ""

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value : OnChanged()
            End Set
        End Property

        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RibbonButton
        Inherits RibbonItem

        Public Property SmallImage As Image
        Public Property LargeImage As Image
        Public Property SupportedGroupSizing As SupportedGroupSizing = SupportedGroupSizing.None
        Public Property ShortcutKeys As Keys = Keys.None
        Public Property AllowImageScaling As Boolean = True

        Public Event Click As EventHandler

        Friend Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem
    End Class

    ''' <summary>A collection that tells its owner when an item is added, removed or changed.</summary>
    Public Class RibbonCollection(Of T As RibbonItem)
        Inherits Collection(Of T)

        Friend Event Changed As EventHandler

        Private Sub ItemChanged(sender As Object, e As EventArgs)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            AddHandler item.Changed, AddressOf ItemChanged
            ItemChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            RemoveHandler Me(index).Changed, AddressOf ItemChanged
            MyBase.RemoveItem(index)
            ItemChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            RemoveHandler Me(index).Changed, AddressOf ItemChanged
            MyBase.SetItem(index, item)
            AddHandler item.Changed, AddressOf ItemChanged
            ItemChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each it In Me : RemoveHandler it.Changed, AddressOf ItemChanged : Next
            MyBase.ClearItems()
            ItemChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RibbonItemCollection
        Inherits RibbonCollection(Of RibbonItem)
    End Class

    Public Class RibbonGroup
        Inherits RibbonItem

        Public Sub New()
            AddHandler Items.Changed, Sub(s, e) OnChanged()
        End Sub

        Public ReadOnly Property Items As New RibbonItemCollection
    End Class

    Public Class RibbonGroupCollection
        Inherits RibbonCollection(Of RibbonGroup)

        Public Overloads Function Add(text As String) As RibbonGroup
            Dim g As New RibbonGroup With {.Text = text}
            Add(g)
            Return g
        End Function
    End Class

    Public Class RibbonTab
        Inherits RibbonItem

        Public Sub New()
            AddHandler Groups.Changed, Sub(s, e) OnChanged()
        End Sub

        Public ReadOnly Property Groups As New RibbonGroupCollection
    End Class

    Public Class RibbonTabCollection
        Inherits RibbonCollection(Of RibbonTab)
    End Class

    Public Class RibbonQat
        Public Property Visible As Boolean
    End Class

    Public Class RibbonApplicationMenu
        Public ReadOnly Property RightPaneItems As New RibbonItemCollection
    End Class

    ''' <summary>The ribbon bar: shows the first tab's groups; F-key shortcuts of its buttons run their Click.</summary>
    <ToolboxItem(False)>
    Public Class C1Ribbon
        Inherits ToolStrip

        Private m_Dirty As Boolean

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            GripStyle = ToolStripGripStyle.Hidden
            Dock = DockStyle.Top
            AddHandler Tabs.Changed, AddressOf TabsChanged
        End Sub

        Public ReadOnly Property Tabs As New RibbonTabCollection
        Public ReadOnly Property Qat As New RibbonQat
        Public ReadOnly Property ApplicationMenu As New RibbonApplicationMenu

        Private Sub TabsChanged(sender As Object, e As EventArgs)
            If m_Dirty Then Return
            m_Dirty = True
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Rebuild)) Else Rebuild()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Rebuild()
        End Sub

        ''' <summary>Buttons of every visible group of the first tab.</summary>
        Friend Iterator Function Buttons() As IEnumerable(Of RibbonButton)
            If Tabs.Count = 0 Then Return
            For Each g As RibbonGroup In Tabs(0).Groups
                If Not g.Visible Then Continue For
                For Each it In g.Items.OfType(Of RibbonButton)()
                    If it.Visible Then Yield it
                Next
            Next
        End Function

        Friend Sub Rebuild()
            m_Dirty = False
            SuspendLayout()
            Items.Clear()
            If Tabs.Count > 0 Then
                For Each g As RibbonGroup In Tabs(0).Groups
                    If Not g.Visible Then Continue For
                    If Items.Count > 0 Then Items.Add(New ToolStripSeparator())
                    For Each it As RibbonItem In g.Items
                        If Not it.Visible Then Continue For
                        If TypeOf it Is RibbonSeparator Then
                            Items.Add(New ToolStripSeparator())
                        ElseIf TypeOf it Is RibbonButton Then
                            Dim rb As RibbonButton = DirectCast(it, RibbonButton)
                            Dim b As New ToolStripButton(rb.Text, rb.SmallImage) With {.ToolTipText = If(rb.ToolTip <> "", rb.ToolTip, rb.Text)}
                            b.DisplayStyle = If(rb.SmallImage Is Nothing, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
                            AddHandler b.Click, Sub(s, e) rb.PerformClick()
                            Items.Add(b)
                        End If
                    Next
                Next
            End If
            ResumeLayout()
        End Sub

        ''' <summary>Runs the button whose ShortcutKeys match; True when one did.</summary>
        Friend Function RunShortcut(keyData As Keys) As Boolean
            Dim b As RibbonButton = Buttons().FirstOrDefault(Function(x) x.ShortcutKeys <> Keys.None AndAlso x.ShortcutKeys = keyData)
            If b Is Nothing Then Return False
            b.PerformClick()
            Return True
        End Function
    End Class

End Namespace
