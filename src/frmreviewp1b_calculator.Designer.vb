Partial Class frmreviewp1b_calculator
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lbl_p1b = New System.Windows.Forms.TextBox
        Me.lbl_dt = New System.Windows.Forms.Label
        Me.lbl_dt1 = New System.Windows.Forms.Label
        Me.lbl_dt2 = New System.Windows.Forms.Label
        Me.lbl_dt3 = New System.Windows.Forms.Label
        Me.lbl_dt4 = New System.Windows.Forms.Label
        Me.lbl_dt5 = New System.Windows.Forms.Label
        Me.lbl_dt6 = New System.Windows.Forms.Label
        Me.lbl_dt7 = New System.Windows.Forms.Label
        Me.lbl_sp1 = New System.Windows.Forms.Label
        Me.lbl_re1 = New System.Windows.Forms.Label
        Me.lbl_ph1 = New System.Windows.Forms.Label
        Me.lbl_oc1 = New System.Windows.Forms.Label
        Me.lbl_psy1 = New System.Windows.Forms.Label
        Me.lbl_sp2 = New System.Windows.Forms.Label
        Me.lbl_oc2 = New System.Windows.Forms.Label
        Me.lbl_ph2 = New System.Windows.Forms.Label
        Me.lbl_re2 = New System.Windows.Forms.Label
        Me.lbl_psy2 = New System.Windows.Forms.Label
        Me.lbl_sp3 = New System.Windows.Forms.Label
        Me.lbl_sp4 = New System.Windows.Forms.Label
        Me.lbl_oc4 = New System.Windows.Forms.Label
        Me.lbl_oc3 = New System.Windows.Forms.Label
        Me.lbl_ph4 = New System.Windows.Forms.Label
        Me.lbl_ph3 = New System.Windows.Forms.Label
        Me.txt_sp1 = New System.Windows.Forms.TextBox
        Me.txt_gsp1 = New System.Windows.Forms.TextBox
        Me.txt_oc1 = New System.Windows.Forms.TextBox
        Me.txt_goc1 = New System.Windows.Forms.TextBox
        Me.txt_ph1 = New System.Windows.Forms.TextBox
        Me.txt_gph1 = New System.Windows.Forms.TextBox
        Me.txt_re1 = New System.Windows.Forms.TextBox
        Me.txt_psy1 = New System.Windows.Forms.TextBox
        Me.txt_psy2 = New System.Windows.Forms.TextBox
        Me.txt_re2 = New System.Windows.Forms.TextBox
        Me.txt_gph2 = New System.Windows.Forms.TextBox
        Me.txt_ph2 = New System.Windows.Forms.TextBox
        Me.txt_goc2 = New System.Windows.Forms.TextBox
        Me.txt_oc2 = New System.Windows.Forms.TextBox
        Me.txt_gsp2 = New System.Windows.Forms.TextBox
        Me.txt_sp2 = New System.Windows.Forms.TextBox
        Me.txt_psy3 = New System.Windows.Forms.TextBox
        Me.txt_re3 = New System.Windows.Forms.TextBox
        Me.txt_gph3 = New System.Windows.Forms.TextBox
        Me.txt_ph3 = New System.Windows.Forms.TextBox
        Me.txt_goc3 = New System.Windows.Forms.TextBox
        Me.txt_oc3 = New System.Windows.Forms.TextBox
        Me.txt_gsp3 = New System.Windows.Forms.TextBox
        Me.txt_sp3 = New System.Windows.Forms.TextBox
        Me.txt_psy4 = New System.Windows.Forms.TextBox
        Me.txt_re4 = New System.Windows.Forms.TextBox
        Me.txt_gph4 = New System.Windows.Forms.TextBox
        Me.txt_ph4 = New System.Windows.Forms.TextBox
        Me.txt_goc4 = New System.Windows.Forms.TextBox
        Me.txt_oc4 = New System.Windows.Forms.TextBox
        Me.txt_gsp4 = New System.Windows.Forms.TextBox
        Me.txt_sp4 = New System.Windows.Forms.TextBox
        Me.txt_psy5 = New System.Windows.Forms.TextBox
        Me.txt_re5 = New System.Windows.Forms.TextBox
        Me.txt_gph5 = New System.Windows.Forms.TextBox
        Me.txt_ph5 = New System.Windows.Forms.TextBox
        Me.txt_goc5 = New System.Windows.Forms.TextBox
        Me.txt_oc5 = New System.Windows.Forms.TextBox
        Me.txt_gsp5 = New System.Windows.Forms.TextBox
        Me.txt_sp5 = New System.Windows.Forms.TextBox
        Me.txt_psy6 = New System.Windows.Forms.TextBox
        Me.txt_re6 = New System.Windows.Forms.TextBox
        Me.txt_gph6 = New System.Windows.Forms.TextBox
        Me.txt_ph6 = New System.Windows.Forms.TextBox
        Me.txt_goc6 = New System.Windows.Forms.TextBox
        Me.txt_oc6 = New System.Windows.Forms.TextBox
        Me.txt_gsp6 = New System.Windows.Forms.TextBox
        Me.txt_sp6 = New System.Windows.Forms.TextBox
        Me.txt_psy7 = New System.Windows.Forms.TextBox
        Me.txt_re7 = New System.Windows.Forms.TextBox
        Me.txt_gph7 = New System.Windows.Forms.TextBox
        Me.txt_ph7 = New System.Windows.Forms.TextBox
        Me.txt_goc7 = New System.Windows.Forms.TextBox
        Me.txt_oc7 = New System.Windows.Forms.TextBox
        Me.txt_gsp7 = New System.Windows.Forms.TextBox
        Me.txt_sp7 = New System.Windows.Forms.TextBox
        Me.txt_psy8 = New System.Windows.Forms.TextBox
        Me.txt_re8 = New System.Windows.Forms.TextBox
        Me.txt_ph8 = New System.Windows.Forms.TextBox
        Me.txt_oc8 = New System.Windows.Forms.TextBox
        Me.txt_sp8 = New System.Windows.Forms.TextBox
        Me.txt_psy9 = New System.Windows.Forms.TextBox
        Me.txt_re9 = New System.Windows.Forms.TextBox
        Me.txt_ph9 = New System.Windows.Forms.TextBox
        Me.txt_oc9 = New System.Windows.Forms.TextBox
        Me.txt_sp9 = New System.Windows.Forms.TextBox
        Me.lbl_p1b2 = New System.Windows.Forms.TextBox
        Me.lbl_dt8 = New System.Windows.Forms.Label
        Me.lbl_dt9 = New System.Windows.Forms.Label
        Me.btn_clear = New System.Windows.Forms.Button
        Me.btn_sp = New System.Windows.Forms.Button
        Me.btn_oc = New System.Windows.Forms.Button
        Me.btn_ph = New System.Windows.Forms.Button
        Me.btn_re = New System.Windows.Forms.Button
        Me.btn_psy = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(525, 338)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(77, 24)
        Me.btnCancel.TabIndex = 102
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.AutoSize = True
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(442, 338)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(77, 24)
        Me.btnOK.TabIndex = 101
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lbl_p1b
        '
        Me.lbl_p1b.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_p1b.Location = New System.Drawing.Point(4, 2)
        Me.lbl_p1b.Name = "lbl_p1b"
        Me.lbl_p1b.ReadOnly = True
        Me.lbl_p1b.Size = New System.Drawing.Size(276, 13)
        Me.lbl_p1b.TabIndex = 1
        Me.lbl_p1b.Text = "Enter Minutes of Therapy for Each Applicable Date Below"
        '
        'lbl_dt
        '
        Me.lbl_dt.AutoSize = True
        Me.lbl_dt.Location = New System.Drawing.Point(2, 28)
        Me.lbl_dt.Name = "lbl_dt"
        Me.lbl_dt.Size = New System.Drawing.Size(30, 13)
        Me.lbl_dt.TabIndex = 9
        Me.lbl_dt.Text = "Date"
        '
        'lbl_dt1
        '
        Me.lbl_dt1.AutoSize = True
        Me.lbl_dt1.Location = New System.Drawing.Point(2, 80)
        Me.lbl_dt1.Name = "lbl_dt1"
        Me.lbl_dt1.Size = New System.Drawing.Size(36, 13)
        Me.lbl_dt1.TabIndex = 10
        Me.lbl_dt1.Text = "Date1"
        '
        'lbl_dt2
        '
        Me.lbl_dt2.AutoSize = True
        Me.lbl_dt2.Location = New System.Drawing.Point(2, 93)
        Me.lbl_dt2.Name = "lbl_dt2"
        Me.lbl_dt2.Size = New System.Drawing.Size(36, 13)
        Me.lbl_dt2.TabIndex = 11
        Me.lbl_dt2.Text = "Date2"
        '
        'lbl_dt3
        '
        Me.lbl_dt3.AutoSize = True
        Me.lbl_dt3.Location = New System.Drawing.Point(2, 106)
        Me.lbl_dt3.Name = "lbl_dt3"
        Me.lbl_dt3.Size = New System.Drawing.Size(36, 13)
        Me.lbl_dt3.TabIndex = 12
        Me.lbl_dt3.Text = "Date3"
        '
        'lbl_dt4
        '
        Me.lbl_dt4.AutoSize = True
        Me.lbl_dt4.Location = New System.Drawing.Point(2, 119)
        Me.lbl_dt4.Name = "lbl_dt4"
        Me.lbl_dt4.Size = New System.Drawing.Size(36, 13)
        Me.lbl_dt4.TabIndex = 13
        Me.lbl_dt4.Text = "Date4"
        '
        'lbl_dt5
        '
        Me.lbl_dt5.AutoSize = True
        Me.lbl_dt5.Location = New System.Drawing.Point(2, 132)
        Me.lbl_dt5.Name = "lbl_dt5"
        Me.lbl_dt5.Size = New System.Drawing.Size(36, 13)
        Me.lbl_dt5.TabIndex = 14
        Me.lbl_dt5.Text = "Date5"
        '
        'lbl_dt6
        '
        Me.lbl_dt6.AutoSize = True
        Me.lbl_dt6.Location = New System.Drawing.Point(2, 145)
        Me.lbl_dt6.Name = "lbl_dt6"
        Me.lbl_dt6.Size = New System.Drawing.Size(36, 13)
        Me.lbl_dt6.TabIndex = 15
        Me.lbl_dt6.Text = "Date6"
        '
        'lbl_dt7
        '
        Me.lbl_dt7.AutoSize = True
        Me.lbl_dt7.Location = New System.Drawing.Point(2, 158)
        Me.lbl_dt7.Name = "lbl_dt7"
        Me.lbl_dt7.Size = New System.Drawing.Size(36, 13)
        Me.lbl_dt7.TabIndex = 16
        Me.lbl_dt7.Text = "Date7"
        '
        'lbl_sp1
        '
        Me.lbl_sp1.AutoSize = True
        Me.lbl_sp1.Location = New System.Drawing.Point(66, 28)
        Me.lbl_sp1.Name = "lbl_sp1"
        Me.lbl_sp1.Size = New System.Drawing.Size(44, 13)
        Me.lbl_sp1.TabIndex = 17
        Me.lbl_sp1.Text = "Speech"
        '
        'lbl_re1
        '
        Me.lbl_re1.AutoSize = True
        Me.lbl_re1.Location = New System.Drawing.Point(448, 28)
        Me.lbl_re1.Name = "lbl_re1"
        Me.lbl_re1.Size = New System.Drawing.Size(60, 13)
        Me.lbl_re1.TabIndex = 18
        Me.lbl_re1.Text = "Respiratory"
        '
        'lbl_ph1
        '
        Me.lbl_ph1.AutoSize = True
        Me.lbl_ph1.Location = New System.Drawing.Point(322, 28)
        Me.lbl_ph1.Name = "lbl_ph1"
        Me.lbl_ph1.Size = New System.Drawing.Size(46, 13)
        Me.lbl_ph1.TabIndex = 19
        Me.lbl_ph1.Text = "Physical"
        '
        'lbl_oc1
        '
        Me.lbl_oc1.AutoSize = True
        Me.lbl_oc1.Location = New System.Drawing.Point(200, 28)
        Me.lbl_oc1.Name = "lbl_oc1"
        Me.lbl_oc1.Size = New System.Drawing.Size(70, 13)
        Me.lbl_oc1.TabIndex = 20
        Me.lbl_oc1.Text = "Occupational"
        '
        'lbl_psy1
        '
        Me.lbl_psy1.AutoSize = True
        Me.lbl_psy1.Location = New System.Drawing.Point(509, 28)
        Me.lbl_psy1.Name = "lbl_psy1"
        Me.lbl_psy1.Size = New System.Drawing.Size(72, 13)
        Me.lbl_psy1.TabIndex = 21
        Me.lbl_psy1.Text = "Psychological"
        '
        'lbl_sp2
        '
        Me.lbl_sp2.AutoSize = True
        Me.lbl_sp2.Location = New System.Drawing.Point(66, 41)
        Me.lbl_sp2.Name = "lbl_sp2"
        Me.lbl_sp2.Size = New System.Drawing.Size(46, 13)
        Me.lbl_sp2.TabIndex = 22
        Me.lbl_sp2.Text = "Therapy"
        '
        'lbl_oc2
        '
        Me.lbl_oc2.AutoSize = True
        Me.lbl_oc2.Location = New System.Drawing.Point(200, 41)
        Me.lbl_oc2.Name = "lbl_oc2"
        Me.lbl_oc2.Size = New System.Drawing.Size(46, 13)
        Me.lbl_oc2.TabIndex = 23
        Me.lbl_oc2.Text = "Therapy"
        '
        'lbl_ph2
        '
        Me.lbl_ph2.AutoSize = True
        Me.lbl_ph2.Location = New System.Drawing.Point(322, 41)
        Me.lbl_ph2.Name = "lbl_ph2"
        Me.lbl_ph2.Size = New System.Drawing.Size(46, 13)
        Me.lbl_ph2.TabIndex = 24
        Me.lbl_ph2.Text = "Therapy"
        '
        'lbl_re2
        '
        Me.lbl_re2.AutoSize = True
        Me.lbl_re2.Location = New System.Drawing.Point(448, 41)
        Me.lbl_re2.Name = "lbl_re2"
        Me.lbl_re2.Size = New System.Drawing.Size(46, 13)
        Me.lbl_re2.TabIndex = 25
        Me.lbl_re2.Text = "Therapy"
        '
        'lbl_psy2
        '
        Me.lbl_psy2.AutoSize = True
        Me.lbl_psy2.Location = New System.Drawing.Point(509, 41)
        Me.lbl_psy2.Name = "lbl_psy2"
        Me.lbl_psy2.Size = New System.Drawing.Size(46, 13)
        Me.lbl_psy2.TabIndex = 26
        Me.lbl_psy2.Text = "Therapy"
        '
        'lbl_sp3
        '
        Me.lbl_sp3.AutoSize = True
        Me.lbl_sp3.Location = New System.Drawing.Point(70, 54)
        Me.lbl_sp3.Name = "lbl_sp3"
        Me.lbl_sp3.Size = New System.Drawing.Size(40, 13)
        Me.lbl_sp3.TabIndex = 27
        Me.lbl_sp3.Text = "Normal"
        '
        'lbl_sp4
        '
        Me.lbl_sp4.AutoSize = True
        Me.lbl_sp4.Location = New System.Drawing.Point(131, 54)
        Me.lbl_sp4.Name = "lbl_sp4"
        Me.lbl_sp4.Size = New System.Drawing.Size(36, 13)
        Me.lbl_sp4.TabIndex = 28
        Me.lbl_sp4.Text = "Group"
        '
        'lbl_oc4
        '
        Me.lbl_oc4.AutoSize = True
        Me.lbl_oc4.Location = New System.Drawing.Point(269, 54)
        Me.lbl_oc4.Name = "lbl_oc4"
        Me.lbl_oc4.Size = New System.Drawing.Size(36, 13)
        Me.lbl_oc4.TabIndex = 30
        Me.lbl_oc4.Text = "Group"
        '
        'lbl_oc3
        '
        Me.lbl_oc3.AutoSize = True
        Me.lbl_oc3.Location = New System.Drawing.Point(200, 54)
        Me.lbl_oc3.Name = "lbl_oc3"
        Me.lbl_oc3.Size = New System.Drawing.Size(40, 13)
        Me.lbl_oc3.TabIndex = 29
        Me.lbl_oc3.Text = "Normal"
        '
        'lbl_ph4
        '
        Me.lbl_ph4.AutoSize = True
        Me.lbl_ph4.Location = New System.Drawing.Point(383, 54)
        Me.lbl_ph4.Name = "lbl_ph4"
        Me.lbl_ph4.Size = New System.Drawing.Size(36, 13)
        Me.lbl_ph4.TabIndex = 32
        Me.lbl_ph4.Text = "Group"
        '
        'lbl_ph3
        '
        Me.lbl_ph3.AutoSize = True
        Me.lbl_ph3.Location = New System.Drawing.Point(328, 54)
        Me.lbl_ph3.Name = "lbl_ph3"
        Me.lbl_ph3.Size = New System.Drawing.Size(40, 13)
        Me.lbl_ph3.TabIndex = 31
        Me.lbl_ph3.Text = "Normal"
        '
        'txt_sp1
        '
        Me.txt_sp1.AccessibleName = ""
        Me.txt_sp1.Location = New System.Drawing.Point(69, 73)
        Me.txt_sp1.MaxLength = 4
        Me.txt_sp1.Name = "txt_sp1"
        Me.txt_sp1.Size = New System.Drawing.Size(68, 20)
        Me.txt_sp1.TabIndex = 2
        '
        'txt_gsp1
        '
        Me.txt_gsp1.AccessibleName = ""
        Me.txt_gsp1.Location = New System.Drawing.Point(134, 73)
        Me.txt_gsp1.MaxLength = 4
        Me.txt_gsp1.Name = "txt_gsp1"
        Me.txt_gsp1.Size = New System.Drawing.Size(68, 20)
        Me.txt_gsp1.TabIndex = 3
        '
        'txt_oc1
        '
        Me.txt_oc1.AccessibleName = ""
        Me.txt_oc1.Location = New System.Drawing.Point(198, 73)
        Me.txt_oc1.MaxLength = 4
        Me.txt_oc1.Name = "txt_oc1"
        Me.txt_oc1.Size = New System.Drawing.Size(68, 20)
        Me.txt_oc1.TabIndex = 21
        '
        'txt_goc1
        '
        Me.txt_goc1.AccessibleName = ""
        Me.txt_goc1.Location = New System.Drawing.Point(265, 73)
        Me.txt_goc1.MaxLength = 4
        Me.txt_goc1.Name = "txt_goc1"
        Me.txt_goc1.Size = New System.Drawing.Size(68, 20)
        Me.txt_goc1.TabIndex = 22
        '
        'txt_ph1
        '
        Me.txt_ph1.AccessibleName = ""
        Me.txt_ph1.Location = New System.Drawing.Point(325, 73)
        Me.txt_ph1.MaxLength = 4
        Me.txt_ph1.Name = "txt_ph1"
        Me.txt_ph1.Size = New System.Drawing.Size(68, 20)
        Me.txt_ph1.TabIndex = 40
        '
        'txt_gph1
        '
        Me.txt_gph1.AccessibleName = ""
        Me.txt_gph1.Location = New System.Drawing.Point(386, 73)
        Me.txt_gph1.MaxLength = 4
        Me.txt_gph1.Name = "txt_gph1"
        Me.txt_gph1.Size = New System.Drawing.Size(68, 20)
        Me.txt_gph1.TabIndex = 41
        '
        'txt_re1
        '
        Me.txt_re1.AccessibleName = ""
        Me.txt_re1.Location = New System.Drawing.Point(451, 73)
        Me.txt_re1.MaxLength = 4
        Me.txt_re1.Name = "txt_re1"
        Me.txt_re1.Size = New System.Drawing.Size(68, 20)
        Me.txt_re1.TabIndex = 60
        '
        'txt_psy1
        '
        Me.txt_psy1.AccessibleName = ""
        Me.txt_psy1.Location = New System.Drawing.Point(513, 73)
        Me.txt_psy1.MaxLength = 4
        Me.txt_psy1.Name = "txt_psy1"
        Me.txt_psy1.Size = New System.Drawing.Size(68, 20)
        Me.txt_psy1.TabIndex = 70
        '
        'txt_psy2
        '
        Me.txt_psy2.AccessibleName = ""
        Me.txt_psy2.Location = New System.Drawing.Point(513, 93)
        Me.txt_psy2.MaxLength = 4
        Me.txt_psy2.Name = "txt_psy2"
        Me.txt_psy2.Size = New System.Drawing.Size(68, 20)
        Me.txt_psy2.TabIndex = 71
        '
        'txt_re2
        '
        Me.txt_re2.AccessibleName = ""
        Me.txt_re2.Location = New System.Drawing.Point(451, 93)
        Me.txt_re2.MaxLength = 4
        Me.txt_re2.Name = "txt_re2"
        Me.txt_re2.Size = New System.Drawing.Size(68, 20)
        Me.txt_re2.TabIndex = 61
        '
        'txt_gph2
        '
        Me.txt_gph2.AccessibleName = ""
        Me.txt_gph2.Location = New System.Drawing.Point(386, 93)
        Me.txt_gph2.MaxLength = 4
        Me.txt_gph2.Name = "txt_gph2"
        Me.txt_gph2.Size = New System.Drawing.Size(68, 20)
        Me.txt_gph2.TabIndex = 43
        '
        'txt_ph2
        '
        Me.txt_ph2.AccessibleName = ""
        Me.txt_ph2.Location = New System.Drawing.Point(325, 93)
        Me.txt_ph2.MaxLength = 4
        Me.txt_ph2.Name = "txt_ph2"
        Me.txt_ph2.Size = New System.Drawing.Size(68, 20)
        Me.txt_ph2.TabIndex = 42
        '
        'txt_goc2
        '
        Me.txt_goc2.AccessibleName = ""
        Me.txt_goc2.Location = New System.Drawing.Point(265, 93)
        Me.txt_goc2.MaxLength = 4
        Me.txt_goc2.Name = "txt_goc2"
        Me.txt_goc2.Size = New System.Drawing.Size(68, 20)
        Me.txt_goc2.TabIndex = 24
        '
        'txt_oc2
        '
        Me.txt_oc2.AccessibleName = ""
        Me.txt_oc2.Location = New System.Drawing.Point(198, 93)
        Me.txt_oc2.MaxLength = 4
        Me.txt_oc2.Name = "txt_oc2"
        Me.txt_oc2.Size = New System.Drawing.Size(68, 20)
        Me.txt_oc2.TabIndex = 23
        '
        'txt_gsp2
        '
        Me.txt_gsp2.AccessibleName = ""
        Me.txt_gsp2.Location = New System.Drawing.Point(134, 93)
        Me.txt_gsp2.MaxLength = 4
        Me.txt_gsp2.Name = "txt_gsp2"
        Me.txt_gsp2.Size = New System.Drawing.Size(68, 20)
        Me.txt_gsp2.TabIndex = 5
        '
        'txt_sp2
        '
        Me.txt_sp2.AccessibleName = ""
        Me.txt_sp2.Location = New System.Drawing.Point(69, 93)
        Me.txt_sp2.MaxLength = 4
        Me.txt_sp2.Name = "txt_sp2"
        Me.txt_sp2.Size = New System.Drawing.Size(68, 20)
        Me.txt_sp2.TabIndex = 4
        '
        'txt_psy3
        '
        Me.txt_psy3.AccessibleName = ""
        Me.txt_psy3.Location = New System.Drawing.Point(513, 112)
        Me.txt_psy3.MaxLength = 4
        Me.txt_psy3.Name = "txt_psy3"
        Me.txt_psy3.Size = New System.Drawing.Size(68, 20)
        Me.txt_psy3.TabIndex = 72
        '
        'txt_re3
        '
        Me.txt_re3.AccessibleName = ""
        Me.txt_re3.Location = New System.Drawing.Point(451, 112)
        Me.txt_re3.MaxLength = 4
        Me.txt_re3.Name = "txt_re3"
        Me.txt_re3.Size = New System.Drawing.Size(68, 20)
        Me.txt_re3.TabIndex = 62
        '
        'txt_gph3
        '
        Me.txt_gph3.AccessibleName = ""
        Me.txt_gph3.Location = New System.Drawing.Point(386, 112)
        Me.txt_gph3.MaxLength = 4
        Me.txt_gph3.Name = "txt_gph3"
        Me.txt_gph3.Size = New System.Drawing.Size(68, 20)
        Me.txt_gph3.TabIndex = 45
        '
        'txt_ph3
        '
        Me.txt_ph3.AccessibleName = ""
        Me.txt_ph3.Location = New System.Drawing.Point(325, 112)
        Me.txt_ph3.MaxLength = 4
        Me.txt_ph3.Name = "txt_ph3"
        Me.txt_ph3.Size = New System.Drawing.Size(68, 20)
        Me.txt_ph3.TabIndex = 44
        '
        'txt_goc3
        '
        Me.txt_goc3.AccessibleName = ""
        Me.txt_goc3.Location = New System.Drawing.Point(265, 112)
        Me.txt_goc3.MaxLength = 4
        Me.txt_goc3.Name = "txt_goc3"
        Me.txt_goc3.Size = New System.Drawing.Size(68, 20)
        Me.txt_goc3.TabIndex = 26
        '
        'txt_oc3
        '
        Me.txt_oc3.AccessibleName = ""
        Me.txt_oc3.Location = New System.Drawing.Point(198, 112)
        Me.txt_oc3.MaxLength = 4
        Me.txt_oc3.Name = "txt_oc3"
        Me.txt_oc3.Size = New System.Drawing.Size(68, 20)
        Me.txt_oc3.TabIndex = 25
        '
        'txt_gsp3
        '
        Me.txt_gsp3.AccessibleName = ""
        Me.txt_gsp3.Location = New System.Drawing.Point(134, 112)
        Me.txt_gsp3.MaxLength = 4
        Me.txt_gsp3.Name = "txt_gsp3"
        Me.txt_gsp3.Size = New System.Drawing.Size(68, 20)
        Me.txt_gsp3.TabIndex = 7
        '
        'txt_sp3
        '
        Me.txt_sp3.AccessibleName = ""
        Me.txt_sp3.Location = New System.Drawing.Point(69, 112)
        Me.txt_sp3.MaxLength = 4
        Me.txt_sp3.Name = "txt_sp3"
        Me.txt_sp3.Size = New System.Drawing.Size(68, 20)
        Me.txt_sp3.TabIndex = 6
        '
        'txt_psy4
        '
        Me.txt_psy4.AccessibleName = ""
        Me.txt_psy4.Location = New System.Drawing.Point(513, 132)
        Me.txt_psy4.MaxLength = 4
        Me.txt_psy4.Name = "txt_psy4"
        Me.txt_psy4.Size = New System.Drawing.Size(68, 20)
        Me.txt_psy4.TabIndex = 73
        '
        'txt_re4
        '
        Me.txt_re4.AccessibleName = ""
        Me.txt_re4.Location = New System.Drawing.Point(451, 132)
        Me.txt_re4.MaxLength = 4
        Me.txt_re4.Name = "txt_re4"
        Me.txt_re4.Size = New System.Drawing.Size(68, 20)
        Me.txt_re4.TabIndex = 63
        '
        'txt_gph4
        '
        Me.txt_gph4.AccessibleName = ""
        Me.txt_gph4.Location = New System.Drawing.Point(386, 132)
        Me.txt_gph4.MaxLength = 4
        Me.txt_gph4.Name = "txt_gph4"
        Me.txt_gph4.Size = New System.Drawing.Size(68, 20)
        Me.txt_gph4.TabIndex = 47
        '
        'txt_ph4
        '
        Me.txt_ph4.AccessibleName = ""
        Me.txt_ph4.Location = New System.Drawing.Point(325, 132)
        Me.txt_ph4.MaxLength = 4
        Me.txt_ph4.Name = "txt_ph4"
        Me.txt_ph4.Size = New System.Drawing.Size(68, 20)
        Me.txt_ph4.TabIndex = 46
        '
        'txt_goc4
        '
        Me.txt_goc4.AccessibleName = ""
        Me.txt_goc4.Location = New System.Drawing.Point(265, 132)
        Me.txt_goc4.MaxLength = 4
        Me.txt_goc4.Name = "txt_goc4"
        Me.txt_goc4.Size = New System.Drawing.Size(68, 20)
        Me.txt_goc4.TabIndex = 28
        '
        'txt_oc4
        '
        Me.txt_oc4.AccessibleName = ""
        Me.txt_oc4.Location = New System.Drawing.Point(198, 132)
        Me.txt_oc4.MaxLength = 4
        Me.txt_oc4.Name = "txt_oc4"
        Me.txt_oc4.Size = New System.Drawing.Size(68, 20)
        Me.txt_oc4.TabIndex = 27
        '
        'txt_gsp4
        '
        Me.txt_gsp4.AccessibleName = ""
        Me.txt_gsp4.Location = New System.Drawing.Point(134, 132)
        Me.txt_gsp4.MaxLength = 4
        Me.txt_gsp4.Name = "txt_gsp4"
        Me.txt_gsp4.Size = New System.Drawing.Size(68, 20)
        Me.txt_gsp4.TabIndex = 9
        '
        'txt_sp4
        '
        Me.txt_sp4.AccessibleName = ""
        Me.txt_sp4.Location = New System.Drawing.Point(69, 132)
        Me.txt_sp4.MaxLength = 4
        Me.txt_sp4.Name = "txt_sp4"
        Me.txt_sp4.Size = New System.Drawing.Size(68, 20)
        Me.txt_sp4.TabIndex = 8
        '
        'txt_psy5
        '
        Me.txt_psy5.AccessibleName = ""
        Me.txt_psy5.Location = New System.Drawing.Point(513, 151)
        Me.txt_psy5.MaxLength = 4
        Me.txt_psy5.Name = "txt_psy5"
        Me.txt_psy5.Size = New System.Drawing.Size(68, 20)
        Me.txt_psy5.TabIndex = 74
        '
        'txt_re5
        '
        Me.txt_re5.AccessibleName = ""
        Me.txt_re5.Location = New System.Drawing.Point(451, 151)
        Me.txt_re5.MaxLength = 4
        Me.txt_re5.Name = "txt_re5"
        Me.txt_re5.Size = New System.Drawing.Size(68, 20)
        Me.txt_re5.TabIndex = 64
        '
        'txt_gph5
        '
        Me.txt_gph5.AccessibleName = ""
        Me.txt_gph5.Location = New System.Drawing.Point(386, 151)
        Me.txt_gph5.MaxLength = 4
        Me.txt_gph5.Name = "txt_gph5"
        Me.txt_gph5.Size = New System.Drawing.Size(68, 20)
        Me.txt_gph5.TabIndex = 49
        '
        'txt_ph5
        '
        Me.txt_ph5.AccessibleName = ""
        Me.txt_ph5.Location = New System.Drawing.Point(325, 151)
        Me.txt_ph5.MaxLength = 4
        Me.txt_ph5.Name = "txt_ph5"
        Me.txt_ph5.Size = New System.Drawing.Size(68, 20)
        Me.txt_ph5.TabIndex = 48
        '
        'txt_goc5
        '
        Me.txt_goc5.AccessibleName = ""
        Me.txt_goc5.Location = New System.Drawing.Point(265, 151)
        Me.txt_goc5.MaxLength = 4
        Me.txt_goc5.Name = "txt_goc5"
        Me.txt_goc5.Size = New System.Drawing.Size(68, 20)
        Me.txt_goc5.TabIndex = 30
        '
        'txt_oc5
        '
        Me.txt_oc5.AccessibleName = ""
        Me.txt_oc5.Location = New System.Drawing.Point(198, 151)
        Me.txt_oc5.MaxLength = 4
        Me.txt_oc5.Name = "txt_oc5"
        Me.txt_oc5.Size = New System.Drawing.Size(68, 20)
        Me.txt_oc5.TabIndex = 29
        '
        'txt_gsp5
        '
        Me.txt_gsp5.AccessibleName = ""
        Me.txt_gsp5.Location = New System.Drawing.Point(134, 151)
        Me.txt_gsp5.MaxLength = 4
        Me.txt_gsp5.Name = "txt_gsp5"
        Me.txt_gsp5.Size = New System.Drawing.Size(68, 20)
        Me.txt_gsp5.TabIndex = 11
        '
        'txt_sp5
        '
        Me.txt_sp5.AccessibleName = ""
        Me.txt_sp5.Location = New System.Drawing.Point(69, 151)
        Me.txt_sp5.MaxLength = 4
        Me.txt_sp5.Name = "txt_sp5"
        Me.txt_sp5.Size = New System.Drawing.Size(68, 20)
        Me.txt_sp5.TabIndex = 10
        '
        'txt_psy6
        '
        Me.txt_psy6.AccessibleName = ""
        Me.txt_psy6.Location = New System.Drawing.Point(513, 168)
        Me.txt_psy6.MaxLength = 4
        Me.txt_psy6.Name = "txt_psy6"
        Me.txt_psy6.Size = New System.Drawing.Size(68, 20)
        Me.txt_psy6.TabIndex = 75
        '
        'txt_re6
        '
        Me.txt_re6.AccessibleName = ""
        Me.txt_re6.Location = New System.Drawing.Point(451, 168)
        Me.txt_re6.MaxLength = 4
        Me.txt_re6.Name = "txt_re6"
        Me.txt_re6.Size = New System.Drawing.Size(68, 20)
        Me.txt_re6.TabIndex = 65
        '
        'txt_gph6
        '
        Me.txt_gph6.AccessibleName = ""
        Me.txt_gph6.Location = New System.Drawing.Point(386, 168)
        Me.txt_gph6.MaxLength = 4
        Me.txt_gph6.Name = "txt_gph6"
        Me.txt_gph6.Size = New System.Drawing.Size(68, 20)
        Me.txt_gph6.TabIndex = 51
        '
        'txt_ph6
        '
        Me.txt_ph6.AccessibleName = ""
        Me.txt_ph6.Location = New System.Drawing.Point(325, 168)
        Me.txt_ph6.MaxLength = 4
        Me.txt_ph6.Name = "txt_ph6"
        Me.txt_ph6.Size = New System.Drawing.Size(68, 20)
        Me.txt_ph6.TabIndex = 50
        '
        'txt_goc6
        '
        Me.txt_goc6.AccessibleName = ""
        Me.txt_goc6.Location = New System.Drawing.Point(265, 168)
        Me.txt_goc6.MaxLength = 4
        Me.txt_goc6.Name = "txt_goc6"
        Me.txt_goc6.Size = New System.Drawing.Size(68, 20)
        Me.txt_goc6.TabIndex = 32
        '
        'txt_oc6
        '
        Me.txt_oc6.AccessibleName = ""
        Me.txt_oc6.Location = New System.Drawing.Point(198, 168)
        Me.txt_oc6.MaxLength = 4
        Me.txt_oc6.Name = "txt_oc6"
        Me.txt_oc6.Size = New System.Drawing.Size(68, 20)
        Me.txt_oc6.TabIndex = 31
        '
        'txt_gsp6
        '
        Me.txt_gsp6.AccessibleName = ""
        Me.txt_gsp6.Location = New System.Drawing.Point(134, 168)
        Me.txt_gsp6.MaxLength = 4
        Me.txt_gsp6.Name = "txt_gsp6"
        Me.txt_gsp6.Size = New System.Drawing.Size(68, 20)
        Me.txt_gsp6.TabIndex = 13
        '
        'txt_sp6
        '
        Me.txt_sp6.AccessibleName = ""
        Me.txt_sp6.Location = New System.Drawing.Point(69, 168)
        Me.txt_sp6.MaxLength = 4
        Me.txt_sp6.Name = "txt_sp6"
        Me.txt_sp6.Size = New System.Drawing.Size(68, 20)
        Me.txt_sp6.TabIndex = 12
        '
        'txt_psy7
        '
        Me.txt_psy7.AccessibleName = ""
        Me.txt_psy7.Location = New System.Drawing.Point(513, 194)
        Me.txt_psy7.MaxLength = 4
        Me.txt_psy7.Name = "txt_psy7"
        Me.txt_psy7.Size = New System.Drawing.Size(68, 20)
        Me.txt_psy7.TabIndex = 76
        '
        'txt_re7
        '
        Me.txt_re7.AccessibleName = ""
        Me.txt_re7.Location = New System.Drawing.Point(451, 194)
        Me.txt_re7.MaxLength = 4
        Me.txt_re7.Name = "txt_re7"
        Me.txt_re7.Size = New System.Drawing.Size(68, 20)
        Me.txt_re7.TabIndex = 66
        '
        'txt_gph7
        '
        Me.txt_gph7.AccessibleName = ""
        Me.txt_gph7.Location = New System.Drawing.Point(386, 194)
        Me.txt_gph7.MaxLength = 4
        Me.txt_gph7.Name = "txt_gph7"
        Me.txt_gph7.Size = New System.Drawing.Size(68, 20)
        Me.txt_gph7.TabIndex = 53
        '
        'txt_ph7
        '
        Me.txt_ph7.AccessibleName = ""
        Me.txt_ph7.Location = New System.Drawing.Point(325, 194)
        Me.txt_ph7.MaxLength = 4
        Me.txt_ph7.Name = "txt_ph7"
        Me.txt_ph7.Size = New System.Drawing.Size(68, 20)
        Me.txt_ph7.TabIndex = 52
        '
        'txt_goc7
        '
        Me.txt_goc7.AccessibleName = ""
        Me.txt_goc7.Location = New System.Drawing.Point(265, 194)
        Me.txt_goc7.MaxLength = 4
        Me.txt_goc7.Name = "txt_goc7"
        Me.txt_goc7.Size = New System.Drawing.Size(68, 20)
        Me.txt_goc7.TabIndex = 34
        '
        'txt_oc7
        '
        Me.txt_oc7.AccessibleName = ""
        Me.txt_oc7.Location = New System.Drawing.Point(198, 194)
        Me.txt_oc7.MaxLength = 4
        Me.txt_oc7.Name = "txt_oc7"
        Me.txt_oc7.Size = New System.Drawing.Size(68, 20)
        Me.txt_oc7.TabIndex = 33
        '
        'txt_gsp7
        '
        Me.txt_gsp7.AccessibleName = ""
        Me.txt_gsp7.Location = New System.Drawing.Point(134, 194)
        Me.txt_gsp7.MaxLength = 4
        Me.txt_gsp7.Name = "txt_gsp7"
        Me.txt_gsp7.Size = New System.Drawing.Size(68, 20)
        Me.txt_gsp7.TabIndex = 15
        '
        'txt_sp7
        '
        Me.txt_sp7.AccessibleName = ""
        Me.txt_sp7.Location = New System.Drawing.Point(69, 194)
        Me.txt_sp7.MaxLength = 4
        Me.txt_sp7.Name = "txt_sp7"
        Me.txt_sp7.Size = New System.Drawing.Size(68, 20)
        Me.txt_sp7.TabIndex = 14
        '
        'txt_psy8
        '
        Me.txt_psy8.AccessibleName = ""
        Me.txt_psy8.Location = New System.Drawing.Point(513, 247)
        Me.txt_psy8.MaxLength = 16
        Me.txt_psy8.Name = "txt_psy8"
        Me.txt_psy8.ReadOnly = True
        Me.txt_psy8.Size = New System.Drawing.Size(68, 20)
        Me.txt_psy8.TabIndex = 77
        '
        'txt_re8
        '
        Me.txt_re8.AccessibleName = ""
        Me.txt_re8.Location = New System.Drawing.Point(451, 247)
        Me.txt_re8.MaxLength = 16
        Me.txt_re8.Name = "txt_re8"
        Me.txt_re8.ReadOnly = True
        Me.txt_re8.Size = New System.Drawing.Size(68, 20)
        Me.txt_re8.TabIndex = 67
        '
        'txt_ph8
        '
        Me.txt_ph8.AccessibleName = ""
        Me.txt_ph8.Location = New System.Drawing.Point(325, 247)
        Me.txt_ph8.MaxLength = 16
        Me.txt_ph8.Name = "txt_ph8"
        Me.txt_ph8.ReadOnly = True
        Me.txt_ph8.Size = New System.Drawing.Size(68, 20)
        Me.txt_ph8.TabIndex = 54
        '
        'txt_oc8
        '
        Me.txt_oc8.AccessibleName = ""
        Me.txt_oc8.Location = New System.Drawing.Point(198, 247)
        Me.txt_oc8.MaxLength = 16
        Me.txt_oc8.Name = "txt_oc8"
        Me.txt_oc8.ReadOnly = True
        Me.txt_oc8.Size = New System.Drawing.Size(68, 20)
        Me.txt_oc8.TabIndex = 35
        '
        'txt_sp8
        '
        Me.txt_sp8.AccessibleName = ""
        Me.txt_sp8.Location = New System.Drawing.Point(69, 247)
        Me.txt_sp8.MaxLength = 16
        Me.txt_sp8.Name = "txt_sp8"
        Me.txt_sp8.ReadOnly = True
        Me.txt_sp8.Size = New System.Drawing.Size(68, 20)
        Me.txt_sp8.TabIndex = 16
        '
        'txt_psy9
        '
        Me.txt_psy9.AccessibleName = ""
        Me.txt_psy9.Location = New System.Drawing.Point(513, 264)
        Me.txt_psy9.MaxLength = 16
        Me.txt_psy9.Name = "txt_psy9"
        Me.txt_psy9.ReadOnly = True
        Me.txt_psy9.Size = New System.Drawing.Size(68, 20)
        Me.txt_psy9.TabIndex = 78
        '
        'txt_re9
        '
        Me.txt_re9.AccessibleName = ""
        Me.txt_re9.Location = New System.Drawing.Point(451, 264)
        Me.txt_re9.MaxLength = 16
        Me.txt_re9.Name = "txt_re9"
        Me.txt_re9.ReadOnly = True
        Me.txt_re9.Size = New System.Drawing.Size(68, 20)
        Me.txt_re9.TabIndex = 68
        '
        'txt_ph9
        '
        Me.txt_ph9.AccessibleName = ""
        Me.txt_ph9.Location = New System.Drawing.Point(325, 264)
        Me.txt_ph9.MaxLength = 16
        Me.txt_ph9.Name = "txt_ph9"
        Me.txt_ph9.ReadOnly = True
        Me.txt_ph9.Size = New System.Drawing.Size(68, 20)
        Me.txt_ph9.TabIndex = 55
        '
        'txt_oc9
        '
        Me.txt_oc9.AccessibleName = ""
        Me.txt_oc9.Location = New System.Drawing.Point(198, 264)
        Me.txt_oc9.MaxLength = 16
        Me.txt_oc9.Name = "txt_oc9"
        Me.txt_oc9.ReadOnly = True
        Me.txt_oc9.Size = New System.Drawing.Size(68, 20)
        Me.txt_oc9.TabIndex = 36
        '
        'txt_sp9
        '
        Me.txt_sp9.AccessibleName = ""
        Me.txt_sp9.Location = New System.Drawing.Point(69, 264)
        Me.txt_sp9.MaxLength = 16
        Me.txt_sp9.Name = "txt_sp9"
        Me.txt_sp9.ReadOnly = True
        Me.txt_sp9.Size = New System.Drawing.Size(68, 20)
        Me.txt_sp9.TabIndex = 17
        '
        'lbl_p1b2
        '
        Me.lbl_p1b2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_p1b2.Location = New System.Drawing.Point(2, 326)
        Me.lbl_p1b2.Name = "lbl_p1b2"
        Me.lbl_p1b2.ReadOnly = True
        Me.lbl_p1b2.Size = New System.Drawing.Size(276, 13)
        Me.lbl_p1b2.TabIndex = 99
        Me.lbl_p1b2.Text = "* Assessment Reference Date"
        '
        'lbl_dt8
        '
        Me.lbl_dt8.AutoSize = True
        Me.lbl_dt8.Location = New System.Drawing.Point(2, 250)
        Me.lbl_dt8.Name = "lbl_dt8"
        Me.lbl_dt8.Size = New System.Drawing.Size(58, 13)
        Me.lbl_dt8.TabIndex = 106
        Me.lbl_dt8.Text = "Total Days"
        '
        'lbl_dt9
        '
        Me.lbl_dt9.AutoSize = True
        Me.lbl_dt9.Location = New System.Drawing.Point(2, 267)
        Me.lbl_dt9.Name = "lbl_dt9"
        Me.lbl_dt9.Size = New System.Drawing.Size(71, 13)
        Me.lbl_dt9.TabIndex = 107
        Me.lbl_dt9.Text = "Total Minutes"
        '
        'btn_clear
        '
        Me.btn_clear.AutoSize = True
        Me.btn_clear.BackColor = System.Drawing.SystemColors.Control
        Me.btn_clear.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_clear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_clear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_clear.Location = New System.Drawing.Point(4, 338)
        Me.btn_clear.Name = "btn_clear"
        Me.btn_clear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_clear.Size = New System.Drawing.Size(77, 24)
        Me.btn_clear.TabIndex = 100
        Me.btn_clear.Text = "Clear All"
        Me.btn_clear.UseVisualStyleBackColor = False
        '
        'btn_sp
        '
        Me.btn_sp.AutoSize = True
        Me.btn_sp.BackColor = System.Drawing.SystemColors.Control
        Me.btn_sp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_sp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_sp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_sp.Location = New System.Drawing.Point(69, 290)
        Me.btn_sp.Name = "btn_sp"
        Me.btn_sp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_sp.Size = New System.Drawing.Size(60, 24)
        Me.btn_sp.TabIndex = 18
        Me.btn_sp.Text = "Clear"
        Me.btn_sp.UseVisualStyleBackColor = False
        '
        'btn_oc
        '
        Me.btn_oc.AutoSize = True
        Me.btn_oc.BackColor = System.Drawing.SystemColors.Control
        Me.btn_oc.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_oc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_oc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_oc.Location = New System.Drawing.Point(198, 290)
        Me.btn_oc.Name = "btn_oc"
        Me.btn_oc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_oc.Size = New System.Drawing.Size(60, 24)
        Me.btn_oc.TabIndex = 37
        Me.btn_oc.Text = "Clear"
        Me.btn_oc.UseVisualStyleBackColor = False
        '
        'btn_ph
        '
        Me.btn_ph.AutoSize = True
        Me.btn_ph.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ph.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ph.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ph.Location = New System.Drawing.Point(325, 290)
        Me.btn_ph.Name = "btn_ph"
        Me.btn_ph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ph.Size = New System.Drawing.Size(60, 24)
        Me.btn_ph.TabIndex = 56
        Me.btn_ph.Text = "Clear"
        Me.btn_ph.UseVisualStyleBackColor = False
        '
        'btn_re
        '
        Me.btn_re.AutoSize = True
        Me.btn_re.BackColor = System.Drawing.SystemColors.Control
        Me.btn_re.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_re.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_re.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_re.Location = New System.Drawing.Point(451, 290)
        Me.btn_re.Name = "btn_re"
        Me.btn_re.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_re.Size = New System.Drawing.Size(60, 24)
        Me.btn_re.TabIndex = 69
        Me.btn_re.Text = "Clear"
        Me.btn_re.UseVisualStyleBackColor = False
        '
        'btn_psy
        '
        Me.btn_psy.AutoSize = True
        Me.btn_psy.BackColor = System.Drawing.SystemColors.Control
        Me.btn_psy.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_psy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_psy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_psy.Location = New System.Drawing.Point(514, 290)
        Me.btn_psy.Name = "btn_psy"
        Me.btn_psy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_psy.Size = New System.Drawing.Size(60, 24)
        Me.btn_psy.TabIndex = 79
        Me.btn_psy.Text = "Clear"
        Me.btn_psy.UseVisualStyleBackColor = False
        '
        'frmreviewp1b_calculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(603, 374)
        Me.Controls.Add(Me.btn_psy)
        Me.Controls.Add(Me.btn_re)
        Me.Controls.Add(Me.btn_ph)
        Me.Controls.Add(Me.btn_oc)
        Me.Controls.Add(Me.btn_sp)
        Me.Controls.Add(Me.btn_clear)
        Me.Controls.Add(Me.lbl_dt9)
        Me.Controls.Add(Me.lbl_dt8)
        Me.Controls.Add(Me.lbl_p1b2)
        Me.Controls.Add(Me.txt_psy9)
        Me.Controls.Add(Me.txt_re9)
        Me.Controls.Add(Me.txt_ph9)
        Me.Controls.Add(Me.txt_oc9)
        Me.Controls.Add(Me.txt_sp9)
        Me.Controls.Add(Me.txt_psy8)
        Me.Controls.Add(Me.txt_re8)
        Me.Controls.Add(Me.txt_ph8)
        Me.Controls.Add(Me.txt_oc8)
        Me.Controls.Add(Me.txt_sp8)
        Me.Controls.Add(Me.txt_psy7)
        Me.Controls.Add(Me.txt_re7)
        Me.Controls.Add(Me.txt_gph7)
        Me.Controls.Add(Me.txt_ph7)
        Me.Controls.Add(Me.txt_goc7)
        Me.Controls.Add(Me.txt_oc7)
        Me.Controls.Add(Me.txt_gsp7)
        Me.Controls.Add(Me.txt_sp7)
        Me.Controls.Add(Me.txt_psy6)
        Me.Controls.Add(Me.txt_re6)
        Me.Controls.Add(Me.txt_gph6)
        Me.Controls.Add(Me.txt_ph6)
        Me.Controls.Add(Me.txt_goc6)
        Me.Controls.Add(Me.txt_oc6)
        Me.Controls.Add(Me.txt_gsp6)
        Me.Controls.Add(Me.txt_sp6)
        Me.Controls.Add(Me.txt_psy5)
        Me.Controls.Add(Me.txt_re5)
        Me.Controls.Add(Me.txt_gph5)
        Me.Controls.Add(Me.txt_ph5)
        Me.Controls.Add(Me.txt_goc5)
        Me.Controls.Add(Me.txt_oc5)
        Me.Controls.Add(Me.txt_gsp5)
        Me.Controls.Add(Me.txt_sp5)
        Me.Controls.Add(Me.txt_psy4)
        Me.Controls.Add(Me.txt_re4)
        Me.Controls.Add(Me.txt_gph4)
        Me.Controls.Add(Me.txt_ph4)
        Me.Controls.Add(Me.txt_goc4)
        Me.Controls.Add(Me.txt_oc4)
        Me.Controls.Add(Me.txt_gsp4)
        Me.Controls.Add(Me.txt_sp4)
        Me.Controls.Add(Me.txt_psy3)
        Me.Controls.Add(Me.txt_re3)
        Me.Controls.Add(Me.txt_gph3)
        Me.Controls.Add(Me.txt_ph3)
        Me.Controls.Add(Me.txt_goc3)
        Me.Controls.Add(Me.txt_oc3)
        Me.Controls.Add(Me.txt_gsp3)
        Me.Controls.Add(Me.txt_sp3)
        Me.Controls.Add(Me.txt_psy2)
        Me.Controls.Add(Me.txt_re2)
        Me.Controls.Add(Me.txt_gph2)
        Me.Controls.Add(Me.txt_ph2)
        Me.Controls.Add(Me.txt_goc2)
        Me.Controls.Add(Me.txt_oc2)
        Me.Controls.Add(Me.txt_gsp2)
        Me.Controls.Add(Me.txt_sp2)
        Me.Controls.Add(Me.txt_psy1)
        Me.Controls.Add(Me.txt_re1)
        Me.Controls.Add(Me.txt_gph1)
        Me.Controls.Add(Me.txt_ph1)
        Me.Controls.Add(Me.txt_goc1)
        Me.Controls.Add(Me.txt_oc1)
        Me.Controls.Add(Me.txt_gsp1)
        Me.Controls.Add(Me.txt_sp1)
        Me.Controls.Add(Me.lbl_ph4)
        Me.Controls.Add(Me.lbl_ph3)
        Me.Controls.Add(Me.lbl_oc4)
        Me.Controls.Add(Me.lbl_oc3)
        Me.Controls.Add(Me.lbl_sp4)
        Me.Controls.Add(Me.lbl_sp3)
        Me.Controls.Add(Me.lbl_psy2)
        Me.Controls.Add(Me.lbl_re2)
        Me.Controls.Add(Me.lbl_ph2)
        Me.Controls.Add(Me.lbl_oc2)
        Me.Controls.Add(Me.lbl_sp2)
        Me.Controls.Add(Me.lbl_psy1)
        Me.Controls.Add(Me.lbl_oc1)
        Me.Controls.Add(Me.lbl_ph1)
        Me.Controls.Add(Me.lbl_re1)
        Me.Controls.Add(Me.lbl_sp1)
        Me.Controls.Add(Me.lbl_dt7)
        Me.Controls.Add(Me.lbl_dt6)
        Me.Controls.Add(Me.lbl_dt5)
        Me.Controls.Add(Me.lbl_dt4)
        Me.Controls.Add(Me.lbl_dt3)
        Me.Controls.Add(Me.lbl_dt2)
        Me.Controls.Add(Me.lbl_dt1)
        Me.Controls.Add(Me.lbl_dt)
        Me.Controls.Add(Me.lbl_p1b)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmreviewp1b_calculator"
        Me.Text = "Review P1B Calculator Window"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
