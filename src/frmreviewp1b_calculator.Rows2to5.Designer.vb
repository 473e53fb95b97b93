Partial Class frmreviewp1b_calculator
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_goc2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_oc2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gsp2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_sp2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_psy3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_re3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gph3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_ph3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_goc3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_oc3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gsp3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_sp3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_psy4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_re4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gph4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_ph4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_goc4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_oc4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gsp4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_sp4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_psy5 As System.Windows.Forms.TextBox
    Friend WithEvents txt_re5 As System.Windows.Forms.TextBox
End Class
