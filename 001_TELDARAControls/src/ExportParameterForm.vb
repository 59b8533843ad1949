' Turns the form's checkboxes into a C1FlexGrid FileFlags value for exporting a grid. Clicking OK
' runs CalculateFlags, and callers then read the combined result through Flags.
Imports C1.Win.C1FlexGrid
Public Class ExportParameterForm
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Nothing for an enum is its zero value, so the form starts with no flags set.
        _flags = Nothing
    End Sub
    Private _flags As FileFlags

    Public Property Flags() As FileFlags
        Get
            Return _flags
        End Get
        Set(ByVal value As FileFlags)
            _flags = value
        End Set
    End Property

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        CalculateFlags()
    End Sub

    ''' <summary>
    ''' Bits are added to whatever _flags already holds, so values set through Flags or by an
    ''' earlier call stay set unless no box is checked.
    ''' </summary>
    Public Sub CalculateFlags()
        Dim isDefault As Boolean = True
        If chkAsDisplayed.Checked = True Then
            _flags = _flags Or FileFlags.AsDisplayed
            isDefault = False
        End If
        If chkIncludeFixedCells.Checked = True Then
            _flags = _flags Or FileFlags.IncludeFixedCells
            isDefault = False
        End If
        If chkNoFreezing.Checked = True Then
            _flags = _flags Or FileFlags.NoFreezing
            isDefault = False
        End If
        If chkOpenXml.Checked = True Then
            _flags = _flags Or FileFlags.OpenXml
            isDefault = False
        End If
        If chkSaveMergedRanges.Checked = True Then
            _flags = _flags Or FileFlags.SaveMergedRanges
            isDefault = False
        End If
        If chkSelectedRowsOnly.Checked = True Then
            _flags = _flags Or FileFlags.SelectedRowsOnly
            isDefault = False
        End If
        If chkVisibleOnly.Checked = True Then
            _flags = _flags Or FileFlags.VisibleOnly
            isDefault = False
        End If
        ' With no box checked, the whole value, including earlier bits, becomes None.
        If isDefault Then
            _flags = FileFlags.None
        End If
    End Sub

End Class
