Namespace CoreLib

    Public Delegate Sub WaitWindowWorker(ByVal sender As Object, ByVal e As WaitWindowEventArgs)

    ''' <summary>What a WaitWindow worker gets: the window (for its message), the arguments, and the result it sets.</summary>
    Public Class WaitWindowEventArgs
        Inherits EventArgs

        Public Sub New(ByVal window As WaitWindow, ByVal arguments As List(Of Object))
            Me.Window = window
            Me.Arguments = arguments
        End Sub

        Public ReadOnly Property Window As WaitWindow
        Public ReadOnly Property Arguments As List(Of Object)
        Public Property Result As Object
    End Class

    ''' <summary>
    ''' A small window with a message and a moving bar, shown while a worker runs. The worker runs
    ''' on the calling (UI) thread, so it may use the forms' controls; the window repaints when the
    ''' worker changes its message. Show returns the worker's e.Result.
    ''' </summary>
    Public Class WaitWindow
        Inherits Form

        Private ReadOnly m_Label As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        Private ReadOnly m_Bar As New ProgressBar With {.Dock = DockStyle.Bottom, .Style = ProgressBarStyle.Marquee, .Height = 14}

        Private Sub New(ByVal message As String)
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ControlBox = False
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(380, 90)
            Text = App.ProductName
            m_Label.Text = message
            Controls.Add(m_Label)
            Controls.Add(m_Bar)
        End Sub

        Public Property Message As String
            Get
                Return m_Label.Text
            End Get
            Set(ByVal value As String)
                m_Label.Text = value
                Refresh()
                Application.DoEvents()
            End Set
        End Property

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
                Refresh()
            End Set
        End Property

        ''' <summary>True stops the moving bar (the worker has stopped).</summary>
        Public Property StopMarquee As Boolean
            Get
                Return m_Bar.Style <> ProgressBarStyle.Marquee
            End Get
            Set(ByVal value As Boolean)
                m_Bar.Style = If(value, ProgressBarStyle.Blocks, ProgressBarStyle.Marquee)
                Refresh()
            End Set
        End Property

        Public Overloads Shared Function Show(ByVal worker As WaitWindowWorker) As Object
            Return Show(worker, "Xin vui lòng chờ ...")
        End Function

        Public Overloads Shared Function Show(ByVal worker As WaitWindowWorker, ByVal message As String, ByVal ParamArray args() As Object) As Object
            Using w As New WaitWindow(message)
                Dim e As New WaitWindowEventArgs(w, New List(Of Object)(If(args, New Object() {})))
                Dim cursor As Cursor = Cursor.Current
                Try
                    Cursor.Current = Cursors.WaitCursor
                    w.Show()
                    w.Refresh()
                    Application.DoEvents()
                    worker(w, e)
                Finally
                    Cursor.Current = cursor
                    w.Close()
                End Try
                Return e.Result
            End Using
        End Function

    End Class

End Namespace
