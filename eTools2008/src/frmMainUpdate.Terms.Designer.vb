Partial Class frmMainUpdate
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbTerms2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbTerms1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents OptFromTerms As System.Windows.Forms.RadioButton
    Friend WithEvents OptAllTerms As System.Windows.Forms.RadioButton
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents chkTerms As System.Windows.Forms.CheckBox
    Friend WithEvents lblTermName As System.Windows.Forms.Label
    Friend WithEvents gbTerms As System.Windows.Forms.GroupBox
End Class
