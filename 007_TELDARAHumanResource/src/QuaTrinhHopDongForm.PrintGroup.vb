' Adds to this form class a public integer enum whose four members run from 0 to 3.
Imports TELDARA.CoreLib
Partial Public Class QuaTrinhHopDongForm
    Inherits TELDARA.CoreLib.FormBase16
#Region "Element"

#End Region

#Region "Enum"

    Public Enum PrintHD As Integer
        ''' <summary>
        ''' NONE is zero, so an unassigned PrintHD variable holds NONE by default.
        ''' </summary>
        NONE = 0
        ID_DV = 1
        ID_BP = 2
        ID_DT = 3
    End Enum

#End Region

End Class
