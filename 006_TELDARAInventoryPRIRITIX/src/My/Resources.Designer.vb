' The part's My.Resources: only the entry the code reads. Images are not shipped, so the
' button image is a blank bitmap.
Namespace My.Resources

    Friend Module Resources

        Friend ReadOnly Property Cancel() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(16, 16)
            End Get
        End Property

    End Module

End Namespace
