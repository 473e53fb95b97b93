Partial Class frmreviewp1b_calculator
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Friend WithEvents txt_gph5 As System.Windows.Forms.TextBox
    Friend WithEvents txt_ph5 As System.Windows.Forms.TextBox
    Friend WithEvents txt_goc5 As System.Windows.Forms.TextBox
    Friend WithEvents txt_oc5 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gsp5 As System.Windows.Forms.TextBox
    Friend WithEvents txt_sp5 As System.Windows.Forms.TextBox
    Friend WithEvents txt_psy6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_re6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gph6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_ph6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_goc6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_oc6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gsp6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_sp6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_psy7 As System.Windows.Forms.TextBox
    Friend WithEvents txt_re7 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gph7 As System.Windows.Forms.TextBox
    Friend WithEvents txt_ph7 As System.Windows.Forms.TextBox
    Friend WithEvents txt_goc7 As System.Windows.Forms.TextBox
    Friend WithEvents txt_oc7 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gsp7 As System.Windows.Forms.TextBox
    Friend WithEvents txt_sp7 As System.Windows.Forms.TextBox
#End Region 
End Class
