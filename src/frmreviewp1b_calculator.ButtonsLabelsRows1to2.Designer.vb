Partial Class frmreviewp1b_calculator
    Inherits System.Windows.Forms.Form

    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lbl_p1b As System.Windows.Forms.TextBox
    Friend WithEvents lbl_dt As System.Windows.Forms.Label
    Friend WithEvents lbl_dt1 As System.Windows.Forms.Label
    Friend WithEvents lbl_dt2 As System.Windows.Forms.Label
    Friend WithEvents lbl_dt3 As System.Windows.Forms.Label
    Friend WithEvents lbl_dt4 As System.Windows.Forms.Label
    Friend WithEvents lbl_dt5 As System.Windows.Forms.Label
    Friend WithEvents lbl_dt6 As System.Windows.Forms.Label
    Friend WithEvents lbl_dt7 As System.Windows.Forms.Label
    Friend WithEvents lbl_sp1 As System.Windows.Forms.Label
    Friend WithEvents lbl_re1 As System.Windows.Forms.Label
    Friend WithEvents lbl_ph1 As System.Windows.Forms.Label
    Friend WithEvents lbl_oc1 As System.Windows.Forms.Label
    Friend WithEvents lbl_psy1 As System.Windows.Forms.Label
    Friend WithEvents lbl_sp2 As System.Windows.Forms.Label
    Friend WithEvents lbl_oc2 As System.Windows.Forms.Label
    Friend WithEvents lbl_ph2 As System.Windows.Forms.Label
    Friend WithEvents lbl_re2 As System.Windows.Forms.Label
    Friend WithEvents lbl_psy2 As System.Windows.Forms.Label
    Friend WithEvents lbl_sp3 As System.Windows.Forms.Label
    Friend WithEvents lbl_sp4 As System.Windows.Forms.Label
    Friend WithEvents lbl_oc4 As System.Windows.Forms.Label
    Friend WithEvents lbl_oc3 As System.Windows.Forms.Label
    Friend WithEvents lbl_ph4 As System.Windows.Forms.Label
    Friend WithEvents lbl_ph3 As System.Windows.Forms.Label
    Friend WithEvents txt_sp1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gsp1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_oc1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_goc1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_ph1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gph1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_re1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_psy1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_psy2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_re2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_gph2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_ph2 As System.Windows.Forms.TextBox
End Class
