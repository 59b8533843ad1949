Partial Class frmSearch
    Inherits TELDARA.CoreLib.FormBase16

    Friend WithEvents Label19 As Label

    Friend WithEvents cmbField4 As ComboBox

    Friend WithEvents txtValue4 As TextBox

    Friend WithEvents txtValue3 As TextBox

    Friend WithEvents txtValue2 As TextBox

    Friend WithEvents txtValue1 As TextBox

    Friend WithEvents Label90 As Label

    Friend WithEvents Label9 As Label

    Friend WithEvents cmbValue1 As ComboBox

    Friend WithEvents cmbValue2 As ComboBox

    Friend WithEvents cmbValue3 As ComboBox

    Friend WithEvents cmbValue4 As ComboBox

    Friend WithEvents cmbOperator4 As ComboBox

    Friend WithEvents cmbOperator3 As ComboBox

    Friend WithEvents cmbOperator2 As ComboBox

    Friend WithEvents cmbOperator1 As ComboBox

    Friend WithEvents cmbField3 As ComboBox

    Friend WithEvents chkNT As CheckBox

    Friend WithEvents Label2 As Label

    Friend WithEvents TextBox2 As TextBox

    Friend WithEvents Label3 As Label

    Friend WithEvents TextBox3 As TextBox

    Friend WithEvents txtMA_NT As TextBox

    Friend WithEvents TextBox5 As TextBox

    Friend WithEvents Label1 As Label

    Friend WithEvents TextBox1 As TextBox

    Friend WithEvents Label5 As Label

    Friend WithEvents TextBox6 As TextBox

    Friend WithEvents Label6 As Label

    Friend WithEvents TextBox7 As TextBox
End Class
