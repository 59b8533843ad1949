''' <summary>
''' A date editor whose Data property commits any typed text first and never returns null.
''' </summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class DateControl
    Inherits C1.Win.C1Input.C1DateEdit

#Region "Public Properties"

    ''' <summary>
    ''' Kết quả chọn ngày
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public Property Data As Date
        Get
            If Not DesignMode Then
                If Text <> "" Then
                    UpdateValueWithCurrentText()
                End If
            End If

            ' A null value, whether flagged or stored as DBNull, comes back as the fixed
            ' DateSerial default instead.
            If ValueIsDbNull OrElse IsDBNull(Value) Then
                Return DateSerial(1900, 1, 1)
            End If
            Return CDate(Value)
        End Get
        Set(value As Date)
            Me.Value = value
        End Set
    End Property

#End Region

End Class
