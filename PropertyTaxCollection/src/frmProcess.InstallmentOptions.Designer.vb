Partial Class frmProcess
    Inherits System.Windows.Forms.Form

    Friend WithEvents optSixthInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents optOtherAmount As System.Windows.Forms.RadioButton
    Friend WithEvents lblPayFifthInstallment As System.Windows.Forms.Label
    Friend WithEvents lblPayFourthInstallment As System.Windows.Forms.Label
    Friend WithEvents optFifthInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents optFourthInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents chkCredit As System.Windows.Forms.CheckBox
    Friend WithEvents PMD As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
