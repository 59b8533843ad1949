Imports C1.Win.C1Input

Partial Public Class GridControl
    Inherits C1.Win.C1FlexGrid.C1FlexGrid

#Region "DateEditor"
    ''' <summary>
    ''' Borderless, with a custom format and no buttons, so it sits inside a grid cell as a plain
    ''' date editor.
    ''' </summary>
    Friend Class BitsC1DateEditor
        Inherits C1.Win.C1Input.C1DateEdit
        Public Sub New()
            MyBase.New()
            MyBase.BorderStyle = BorderStyle.None
            ' Both the editing format and the display format are set to custom, so the same custom
            ' pattern applies whether or not the editor has focus.
            MyBase.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
            MyBase.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
            ' Hides every drop-down and spin button, so only the date text shows in the cell.
            Me.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        End Sub

        ''' <summary>
        ''' Key messages go through this class's ProcessKeyPreview, which calls the base
        ''' ProcessKeyEventArgs; a message the base does not handle yields False, the default
        ''' Boolean result.
        ''' </summary>
        Protected Overrides Function ProcessKeyEventArgs(ByRef m As System.Windows.Forms.Message) As Boolean
            If ProcessKeyPreview(m) Then Return True
        End Function
        ''' <summary>
        ''' Forwards only to the base key-event handling, never to the base preview.
        ''' </summary>
        Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
            If MyBase.ProcessKeyEventArgs(m) Then Return True
        End Function
        Protected Overrides Function IsInputKey(ByVal keydata As System.Windows.Forms.Keys) As Boolean
            If MyBase.IsInputKey(keydata) Then Return True
        End Function
    End Class

#End Region


End Class
