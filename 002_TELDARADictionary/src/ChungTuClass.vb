''' <summary>
''' Adds no members of its own; all of its state and behaviour comes from LoaiChungTuClass, which it
''' inherits unchanged.
''' </summary>
Public Class ChungTuClass
    Inherits LoaiChungTuClass

End Class
