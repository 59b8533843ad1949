Partial Public Class bit1TonGiao
    ''' <summary>
    ''' Puts the record back to empty (no ID, empty code and name); the constructors start from here.
    ''' </summary>
    Public Sub Clear()
        mvarID_TGIAO = 0
        mvarMA_TGIAO = ""
        mvarTEN_TGIAO = ""
    End Sub
End Class
