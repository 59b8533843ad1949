' Stand-in for ComponentOne C1Command (C1.Win.C1Command): C1DockingTab and C1DockingTabPage, a tab
' control whose page change can be refused in SelectedIndexChanging.
Namespace C1.Win.C1Command

    Public Enum TabStyleEnum
        [Default] = 0
        Classic = 1
        Rounded = 2
        ShadedTabs = 3
        Bitmap = 4
    End Enum

    Public Enum VisualStyle
        Custom = 0
        System = 1
        Office2007Blue = 2
        Office2010Blue = 3
        Office2013White = 4
        Office2016Colorful = 5
    End Enum

    Public Class SelectedIndexChangingEventArgs
        Inherits System.ComponentModel.CancelEventArgs
        Friend Sub New(newIndex As Integer)
            Me.NewIndex = newIndex
        End Sub
        Public ReadOnly Property NewIndex As Integer
    End Class

    Public Delegate Sub SelectedIndexChangingEventHandler(sender As Object, e As SelectedIndexChangingEventArgs)

    Public Class C1DockingTab
        Inherits TabControl
        Implements System.ComponentModel.ISupportInitialize

        ''' <summary>The designers' BeginInit/EndInit: nothing to defer.</summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>Space between tabs, in pixels.</summary>
        Public Property TabsSpacing As Integer
        ''' <summary>Look settings kept for the designer; the tabs draw as standard ones.</summary>
        Public Property TabStyle As TabStyleEnum = TabStyleEnum.Default
        Public Property VisualStyle As VisualStyle = VisualStyle.System
        Public Property VisualStyleBase As VisualStyle = VisualStyle.System
        Public Property BoldTextOnChecked As Boolean
        Public Property BorderStyle As BorderStyle = BorderStyle.None

        ''' <summary>The pages (C1DockingTabPage) in tab order.</summary>
        Public ReadOnly Property Pages As TabPageCollection
            Get
                Return TabPages
            End Get
        End Property

        Public Event SelectedIndexChanging As SelectedIndexChangingEventHandler

        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            Dim a As New SelectedIndexChangingEventArgs(e.TabPageIndex)
            RaiseEvent SelectedIndexChanging(Me, a)
            If a.Cancel Then e.Cancel = True
            ' A disabled page's tab cannot be chosen.
            If e.TabPage IsNot Nothing AndAlso Not e.TabPage.Enabled Then e.Cancel = True
            MyBase.OnSelecting(e)
        End Sub
    End Class

    Public Class C1DockingTabPage
        Inherits TabPage

        Private _hiddenFrom As TabControl
        Private _hiddenAt As Integer

        ''' <summary>Colour of the page's tab, kept for the designer.</summary>
        Public Property TabBackColor As Color = Color.Empty

        ''' <summary>False takes the page's tab out of the tab control; True puts it back in its place.</summary>
        Public Property TabVisible As Boolean
            Get
                Return _hiddenFrom Is Nothing
            End Get
            Set(value As Boolean)
                If Not value AndAlso _hiddenFrom Is Nothing Then
                    Dim tc As TabControl = TryCast(Parent, TabControl)
                    If tc Is Nothing Then Return
                    _hiddenAt = tc.TabPages.IndexOf(Me)
                    _hiddenFrom = tc
                    tc.TabPages.Remove(Me)
                ElseIf value AndAlso _hiddenFrom IsNot Nothing Then
                    _hiddenFrom.TabPages.Insert(Math.Min(_hiddenAt, _hiddenFrom.TabPages.Count), Me)
                    _hiddenFrom = Nothing
                End If
            End Set
        End Property
    End Class

End Namespace
