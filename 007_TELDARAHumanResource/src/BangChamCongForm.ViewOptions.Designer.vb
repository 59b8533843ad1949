Partial Public Class BangChamCongForm
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optWeekView As System.Windows.Forms.RadioButton
    Friend WithEvents optMonthView As System.Windows.Forms.RadioButton
    Friend WithEvents optDayView As System.Windows.Forms.RadioButton

End Class
