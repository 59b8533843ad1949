<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrint_Luong_BP
    Inherits TELDARA.CoreLib.FormBase16

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpDieukien As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbtuthang As Controls.BitsComboBox
    Friend WithEvents cmbQui As Controls.BitsComboBox
    Friend WithEvents cmbdenthang As Controls.BitsComboBox
    Friend WithEvents cmbThang As Controls.BitsComboBox
    Friend WithEvents optqui As System.Windows.Forms.RadioButton
    Friend WithEvents opttuthang As System.Windows.Forms.RadioButton
    Friend WithEvents optthang As System.Windows.Forms.RadioButton
    Friend WithEvents cmbNam As Controls.BitsComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grpBophan As System.Windows.Forms.GroupBox
    Friend WithEvents C1Bophan As Controls.GridControl
    Friend WithEvents BtnBochon As System.Windows.Forms.Button
    Friend WithEvents BtnChon As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnIn As System.Windows.Forms.Button
End Class
